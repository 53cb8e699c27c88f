' Builds and shows a search over slips in the TRTZT table on a search form. sub72取置伝票_SQL_Make
' resets the shared mstrSQL_* fragments and rebuilds them from the on-screen From/To range boxes,
' then joins them into mstrSQL. sub取置伝票_Data_72 writes each row of mdtbData into the multi-row
' grid mrsDENP, updating the CntFP progress display as it goes. sub商品組替_SYORI presets the
' condition-1 range from glngIn振替Sub and gintInMode, and locks that range when needed.
Option Strict On

Imports System.Xml.Serialization
Imports GrapeCity.Win.BaseGrid
Imports GrapeCity.Win.ElTabelle
Imports GrapeCity.Win.ElTabelle.Editors
Imports GrapeCity.Win.MultiRow

Imports clsCommDB.mclsCommDB

Imports clsTENPO.mclsTENPO
Imports clsTANTO.mclsTANTO
Imports clsSIIRE.mclsSIIRE
Imports clsKMF.mclsKMF
Imports clsBUMON.mclsBUMON
Imports clsSNAME.mclsSNAME
Imports clsSYSTM.mclsSYSTM
Imports clsSYOHN.mclsSYOHN

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class mFrmDENP_GET
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナーで必要です。"

    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtHTNO_F As NnsTextBox.NnsTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents mclDate As System.Windows.Forms.MonthCalendar
    Friend WithEvents cboTenpo_T As System.Windows.Forms.ComboBox
    Friend WithEvents cboTanto_T As System.Windows.Forms.ComboBox
    Friend WithEvents cboCond1_T As System.Windows.Forms.ComboBox
    Friend WithEvents cboTanto_F As System.Windows.Forms.ComboBox
    Friend WithEvents cboCond1_F As System.Windows.Forms.ComboBox
    Friend WithEvents cboTenpo_F As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtHINBAN As NnsTextBox.NnsTextBox
    Friend WithEvents lblHINBAN As System.Windows.Forms.Label
#End Region

    '呼び出し元が使用するプロパティ
    '0:照会 1:NOREPLYにて検索画面にて、1件選択して戻り 1):初期選択1で起動
    '2:複数選択可   [gobjret()に選択対象を設定している
    '3:検索st(空でも検索画面表示)       9999:(保留)
    '4:検索1(空でも検索画面表示)       ※条件を指定

    Public gblnOutFlag As Boolean
    Public gintOut区分, gintOut処理日付, gintOut伝票日付, gintOut店舗, gintOut連番, gintOut伝票番号, gintOut店舗in As Integer
    Public gintOut端末番号 As Integer

    'INIファイルより取得する値
    Public gintIni会社, gintIni店舗 As Integer
    Public gstrIni名称 As String
    Public gintIni端末 As Integer
    Public gstrIni端末名称 As String
    Public glngIni担当者 As Long
    Public gintInt複数起動 As Integer
    Public gstrIniオラクル As String        '起動時にiniファイルからオラクル情報取得
    Public gstrIniCSV_READ_PATH As String, gstrIniCSV_READ_PATHLast As String, gintIniCSV_READ_Last As Integer
    Public gstrIniCSV_WRITE_PATH As String, gstrIniCSV_WRITE_PATHLast As String, gintIniCSV_WRITE_Last As Integer
    Public gstrIniEXCEL_PATH As String
    Public gstrIniPDF_PATH As String

    Public gstrIniLOG_PATH As String
    Public gstrIniLOG As String
    Public gintIni端末Level As Integer
    Public gintIni担当Level As Integer
    Public gintIniメンテMode As Integer
    Public gblnIni実行chk As Boolean
    Public gintIniSuperPassWord As Integer
    Public gintIniPrintNo As Integer
    Public gintIni検索 As Integer  '連続検索1 連続検索2 検索後終了
    Public gintIni処理店舗 As Integer

    '環境設定用XML読込 書込
    Public strXml_File As String '環境設定 Fine Name(フルパス)
    Public gstrAPL_PATH As String
    Public gintSTART_Date As Integer
    Public gintSTART_Time As Integer
    Public gintUri_LockDate As Integer
    Public gintSiire_LockDate As Integer

#Region " 伝票入力用名称定義 "

#End Region

    '変数設定
    Private mint伝票No As Integer
    Private mstrCD As String
    Private mintSearchMode As Integer
    Private mstrSearch1 As String
    Private mstrSearch2 As String
    ''' <summary>
    ''' These fragments are shared form state. Each SQL builder must reset them before appending,
    ''' and the final statement is their concatenation, so any stale text left in them would end up
    ''' in the next query.
    ''' </summary>
    Private mstrSQL, mstrSQL_Main, mstrSQL_From, mstrSQL_From_Sub, mstrSQL_FromH, mstrSQL_Where, mstrSQL_WhereH, mstrSQL_Group, mstrSQL_Order As String

    Private blnDataGrid_set As Boolean  'DBから読込データがある場合にDataGridview表示設定が実行されている時にTrue
    Private mlngCond1_From As Long
    Private mlngCond1_To As Long
    Private mlngCond2_From As Long
    Private mlngCond2_To As Long
    Private mlngCond3_From As Long
    Private mlngCond3_To As Long
    Private mblnFromTo As Boolean

    Private mblnDBOpen As Boolean        'DBオープンチェック用フラグ
    Private mblnChk_Cancel As Boolean    'チェックを−する キャンセルを+する

    'FKEY定数
    Private Const C_終了 As Integer = 1
    Private Const C_中止 As Integer = 3
    Private Const C_印刷 As Integer = 5
    Private Const C_即印刷 As Integer = 6
    Private Const C_ＰＤＦ As Integer = 7
    Private Const C_ＣＳＶ As Integer = 8
    Private Const C_検索 As Integer = 11
    Private Const C_選択 As Integer = 12

    'プログラムID
    Private Const mstrPGMID As String = "FrmDENP_GET"



    '------------------------------------------------------------------------------------
    'データオブジェクト【取置票】
    '------------------------------------------------------------------------------------
    Private Sub sub72取置伝票_SQL_Make()
        ' Each fragment restarts with its own keyword, so repeated searches do not pile up
        ' conditions. Later WHERE clauses start with AND because the first condition follows the
        ' bare " WHERE ".
        mstrSQL = ""        '画面表示データ取得用SQL
        mstrSQL_Main = " SELECT "
        mstrSQL_From = " FROM "
        mstrSQL_Where = " WHERE "
        mstrSQL_Order = " ORDER BY "

        ' NVL turns NULL columns into 0 or a blank. Without it, the CInt, CLng and CStr calls in
        ' the grid routine would fail on DBNull values.
        mstrSQL_Main &= "  NVL(A.S_DATE   , 0 ) AS SDATE "         ' 伝票日付
        mstrSQL_Main &= " ,NVL(A.TENPO    , 0 ) AS TENPO "         ' 店舗
        mstrSQL_Main &= " ,NVL(A.KUBN     , 0 ) AS KUBN "          ' 作成対象区分 
        mstrSQL_Main &= " ,NVL(A.REGNO    , 0 ) AS REG "           ' レジ 
        mstrSQL_Main &= " ,NVL(A.CCD      , 0 ) AS KMF   "         ' 科目コード
        mstrSQL_Main &= " ,NVL(A.DDATE    , 0 ) AS DDATE "         ' 読込日付
        mstrSQL_Main &= " ,NVL(A.DENP     , 0 ) AS DENP  "         ' 伝票番号
        mstrSQL_Main &= " ,NVL(A.TANTO    , 0 ) AS TANTO "         ' 担当者
        mstrSQL_Main &= " ,NVL(A.DATA2    , 0 ) AS TKOSU  "        ' 個数
        mstrSQL_Main &= " ,NVL(A.DATA3    , 0 ) AS TUKEIN "        ' 合計
        mstrSQL_Main &= " ,NVL(A.MEMO1    ,' ') AS MEMO  "         ' メモ
        mstrSQL_From &= " TRTZT A "

        ' The company number is concatenated straight into the text as a literal. It is the only
        ' WHERE condition without a leading AND.
        mstrSQL_Where &= "       A.KAISYA   = " & gintIni会社
        mstrSQL_Where &= " 　AND A.DELDATE IN ( 0, 99999999 ) "
        mstrSQL_Where &= " 　AND A.DKUBN    = 0 "                                  ' 表示処理用の対象件数をセット

        ' The combo index is mapped to a stored division code. Index 0 gives 1, and every other
        ' index gives 0.
        mstrSQL_Where &= "   AND A.KUBN     = " & Fnc72IDX_KUBN(Me.cboKUBN_F.SelectedIndex)      ' 伝票区分


        ' The slashes are stripped so that yyyy/mm/dd text becomes an eight-digit integer. CInt
        ' raises an error if the box holds anything non-numeric after stripping.
        mstrSQL_Where &= "   AND A.S_DATE BETWEEN " & CInt(Replace(Me.txtSDate_F.Text, "/", ""))
        mstrSQL_Where &= "       AND " & CInt(Replace(Me.txtSDate_T.Text, "/", ""))

        ' The range 0 to 99999 or more means "all stores", so no condition is added. For example,
        ' 0–99999 adds nothing, while 1–99999 adds BETWEEN 1 AND 99999. VB's And does not
        ' short-circuit, so both boxes are converted either way and each must hold a number.
        If CInt(txtTenpo_F.Text) = 0 And CInt(txtTenpo_T.Text) >= 99999 Then
        Else
            mstrSQL_Where &= "   AND A.TENPO BETWEEN " & CInt(Me.txtTenpo_F.Text)               ' 店舗
            mstrSQL_Where &= "       AND " & CInt(Me.txtTenpo_T.Text)                           ' 
        End If

        ' This uses the same all-range rule with a 13-digit upper bound. CLng is used because such
        ' codes exceed the Integer range.
        If CLng(txtCond1_F.Text) = 0 And CLng(txtCond1_T.Text) >= 9999999999999 Then
        Else
            mstrSQL_Where &= "   AND A.CCD BETWEEN " & CLng(Me.txtCond1_F.Text)             ' 科目コード 
            mstrSQL_Where &= "       AND " & CLng(Me.txtCond1_T.Text)                          ' 
        End If

        ' The staff range follows the same rule as the account code. Only 0 up to at least the
        ' 13-digit maximum skips the filter.
        If CLng(txtTANTO_F.Text) = 0 And CLng(txtTANTO_T.Text) >= 9999999999999 Then
        Else
            mstrSQL_Where &= "   AND A.TANTO BETWEEN " & CLng(Me.txtTANTO_F.Text)               ' 担当者
            mstrSQL_Where &= "       AND " & CLng(Me.txtTANTO_T.Text)                           ' 
        End If

        ' A slip-number range of 0 to 99999999 or more means no filter. Both boxes go through
        ' CInt.
        If CInt(txtDENP_F.Text) = 0 And CInt(txtDENP_T.Text) >= 99999999 Then
        Else
            mstrSQL_Where &= "   AND A.DENP  BETWEEN " & CInt(Me.txtDENP_F.Text)      '伝票番号
            mstrSQL_Where &= "       AND " & CInt(Me.txtDENP_T.Text)                   '
        End If

        'ORDER文作成
        mstrSQL_Order &= "  A.S_DATE  DESC , A.TENPO , A.DENP DESC "

        ' The pieces are joined in SELECT, FROM, WHERE, ORDER BY order. Each piece supplies its
        ' own keyword.
        mstrSQL = mstrSQL_Main & mstrSQL_From & mstrSQL_Where & mstrSQL_Order
    End Sub

    '作成・作業対象区分をIDXに変換 
    Private Function Fnc72IDX_KUBN(ByVal intIndex As Integer) As Integer
        ' Any index other than 0 returns 0.
        Fnc72IDX_KUBN = 0
        Select Case intIndex
            Case 0 : Fnc72IDX_KUBN = 1    ' 取置
        End Select
        Return Fnc72IDX_KUBN
    End Function

    '区分から名称を返す 
    Private Function Fnc72KUBN_To_Name(ByVal intKubn As Integer) As String
        ' A division other than 1 returns a single space, not an empty string.
        Fnc72KUBN_To_Name = " "
        Select Case intKubn
            Case 1 : Fnc72KUBN_To_Name = "取置"    ' 取置
        End Select
        Return Fnc72KUBN_To_Name
    End Function
    '------------------------------------------------------------------------------------
    'データグリッド 表示データセット【取置表】
    '------------------------------------------------------------------------------------
    Private Sub sub取置伝票_Data_72()
        ' cntBalCnt is the last row index, so with no rows it is -1 and the loop below never runs.
        Dim cntBalCnt, cntintCnt As Integer

        cntBalCnt = mdtbData.Rows.Count - 1         '表示件数取得

        'ボタン
        Dim btnEdit72Select As New ButtonEditor()
        btnEdit72Select.Text = "選択"
        Dim btnEdit72DISP As New ButtonEditor()
        btnEdit72DISP.Text = "表示"

        ' The grid is hidden while it is filled. MaxMRows is set to 0 and adding rows stays
        ' allowed while cells are written by row index. Adding is turned off again after the loop.
        mrsDENP.Visible = False                    'チラツキボタン回避のため非表示に切り替え
        mrsDENP.MaxMRows = 0
        mrsDENP.AllowUserToAddMRows = True

        '台帳行数分繰り返し
        CntFP.mcntFPintPbar(0) = cntBalCnt
        CntFP.mcntFPintPbar(1) = 0
        For cntintCnt = 0 To cntBalCnt
            CntFP.mcntFPintPbar(1) = cntintCnt
            CntFP.cntsubFP_Disp(6)                         'プログレスバー更新 

            With mdtbData.Rows(cntintCnt)
                ' Each column is converted from the NVL'd row value. Format with "0000/00/00"
                ' inserts slashes into the eight-digit integer, so 12345678 becomes "1234/56/78".
                mrsDENP.Item(cntintCnt, "KUBNNM").Value = Fnc72KUBN_To_Name(CInt(.Item("KUBN")))  ' 区分
                mrsDENP.Item(cntintCnt, "SDATE").Value = Format(CInt(.Item("SDATE")), "0000/00/00")     ' 伝票日付
                '* パラメータの書式指定子 "0" は数字のプレースホルダーであり、定義された場所に数値がない場合は "0" (ゼロ) を表示します。 
                'そのため、代わりに Microsoft.VisualBasic.Format$(123,"000000")などの記述を使用すると、桁数が揃わなかった場合には先頭に0が付加されます。
                mrsDENP.Item(cntintCnt, "TENPO").Value = Format(CInt(.Item("TENPO")), "####0") ' 店舗
                ' Store, staff and account names are looked up one row at a time from the codes in
                ' the row.
                mrsDENP.Item(cntintCnt, "TENPONM").Value = fncTENPO_Get(CInt(.Item("TENPO")))
                mrsDENP.Item(cntintCnt, "KOSU").Value = Format(CInt(.Item("TKOSU")), "####,##0")
                mrsDENP.Item(cntintCnt, "TANTONM").Value = FncTANTO_Get(CLng(.Item("TANTO")))
                mrsDENP.Item(cntintCnt, "DENP").Value = Format(CInt(.Item("DENP")), "#######0")
                mrsDENP.Item(cntintCnt, "DDATE").Value = ""
                mrsDENP.Item(cntintCnt, "SUB").Value = Format(CLng(.Item("KMF")), "############0")
                mrsDENP.Item(cntintCnt, "SUBNM").Value = FncKMF_Get(CLng(.Item("KMF")))
                mrsDENP.Item(cntintCnt, "KEI").Value = Format(CInt(.Item("TUKEIN")), "###,###,##0")
                mrsDENP.Item(cntintCnt, "BIKO").Value = CStr(.Item("MEMO"))


                'ボタンコントロール 
                mrsDENP.Item(cntintCnt, "btnMEISAI").Editor = btnEdit72DISP
                If gintInMode = 1 Then
                    mrsDENP.Item(cntintCnt, "btnSELECT").Editor = btnEdit72Select
                End If
            End With

        Next
        ' After the loop, the message is cleared and shown with mode 5. The bar maximum is then
        ' reset to 0 and redrawn with mode 6.
        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)

        ' Adding rows is forbidden again before the grid is shown, so the user cannot append blank
        ' rows.
        mrsDENP.AllowUserToAddMRows = False             'マルチロー行追加の禁止
        mrsDENP.Visible = True                          '表示切換 
        mrsDENP.Focus()
        CntFP.mcntFPintPbar(0) = 0
        CntFP.cntsubFP_Disp(6)                         'プログレスバー更新 

    End Sub

    Private Sub sub商品組替_SYORI()

        If Me.gintInMode = 0 Then
        Else
        End If

        ' With glngIn振替Sub at 0, the range is set to 1–2, which covers both codes. Otherwise both
        ' ends are pinned to that code, and in mode 1 the boxes and combos are disabled so the
        ' caller's value cannot be changed.
        If glngIn振替Sub = 0 Then
            Me.txtCond1_F.Text = Format(1, "0")
            Me.txtCond1_T.Text = Format(2, "0")
        Else
            Me.txtCond1_F.Text = Format(glngIn振替Sub, "0")
            Me.txtCond1_T.Text = Format(glngIn振替Sub, "0")
            If gintInMode = 1 Then
                Me.txtCond1_F.Enabled = False
                Me.txtCond1_T.Enabled = False
                Me.cboCond1_F.Enabled = False
                Me.cboCond1_T.Enabled = False
            Else
                Me.txtCond1_F.Enabled = True
                Me.txtCond1_T.Enabled = True
                Me.cboCond1_F.Enabled = True
                Me.cboCond1_T.Enabled = True
            End If

        End If

        ' The text is converted back with CInt to pick the label names. Codes other than 1 or 2
        ' give an empty label.
        Me.lblCond1_F_Nm.Text = Fnc商品組替_NM_Get(CInt(Me.txtCond1_F.Text))
        Me.lblCond1_T_Nm.Text = Fnc商品組替_NM_Get(CInt(Me.txtCond1_T.Text))
    End Sub

    ''' <summary>
    ''' There is no Return statement, so the result is whatever was last assigned to the function
    ''' name: "" by default, or one of the two names.
    ''' </summary>
    Private Function Fnc商品組替_NM_Get(ByVal intCD As Integer) As String
        Fnc商品組替_NM_Get = ""
        Select Case intCD
            Case 1 : Fnc商品組替_NM_Get = "商品分解"
            Case 2 : Fnc商品組替_NM_Get = "商品統合"
        End Select
    End Function
End Class
