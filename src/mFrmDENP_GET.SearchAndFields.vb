' Builds, runs and shows a slip search for the slip type held in gintInDenpNo. subSQL_Make picks
' the query builder for that type. FncGet_Exec runs the query text through FncSQL_DataTable_EXEC
' into the working table mdtbData, checks for an empty or oversized result, and then hands off to
' the grid filler for the same type. The Fkey array records which function keys are live, and each
' change to it is pushed to the CntFP key panel by a redraw call. subEnable_True and
' subEnable_False switch the search inputs between editable and locked, and the Shared In and Out
' fields hold one copy for every instance of the form.
Option Strict Off
Option Explicit On
Imports System.Xml.Serialization
Imports System.Text
Imports NnsTextBox.NnsTextBox
Imports GrapeCity.Win.MultiRow
Imports clsCommDB
Imports clsTENPO
Imports clsTANTO
Imports clsSIIRE
Imports clsKMF
Imports clsBUMON
Imports clsSNAME
Imports clsSYSTM
Imports clsSYOHN
Imports frmMASTER_GET
Imports frmDENP_DISP
Partial Public Class mFrmDENP_GET
    Inherits System.Windows.Forms.Form

#Region "デリゲートの使用"

    ''' <summary>
    ''' Chooses the query builder by slip type. A number that is not listed, for example 36, matches
    ''' no case, so no builder runs and nothing here changes the query text.
    ''' </summary>
    Private Sub subSQL_Make()

        'SQL文作成

        Select Case gintInDenpNo

            Case 32                         '発注ファイル
                Call sub32発注ファイル_SQL_Make()
            Case 33                         '発注伝票
                Call sub33発注伝票_SQL_Make()
            Case 35                         '売上伝票
                Call sub35売上伝票_SQL_Make()
            Case 37                         '仕入伝票
                Call sub37仕入伝票_SQL_Make()
            Case 38                         '移動伝票
                Call sub38移動伝票_SQL_Make()
            Case 39                         '棚卸伝票
                Call sub39棚卸伝票_SQL_Make()
            Case 40                         '売掛入金伝票
                Call sub40売掛入金伝票_SQL_Make()
            Case 41                         '買掛支払伝票
                Call sub41買掛支払伝票_SQL_Make()
            Case 72                         '取置伝票
                Call sub72取置伝票_SQL_Make()
            Case 151                        '経費伝票
                Call sub151経費伝票_SQL_Make()
            Case 81                        '商品組替伝票
                Call sub81商品組替伝票_SQL_Make()
            ' Types 235, 237 and 337 have their own builders, separate from 35 and 37, although
            ' subCboKUBN_Set gives them the same category lists.
            Case 235
                Call sub235売上伝票_SQL_Make()
            Case 237
                Call sub237仕入伝票_SQL_Make()
            Case 337
                Call sub337仕入伝票_SQL_Make()
        End Select

    End Sub

    ''' <summary>
    ''' Returns False when the query fails (logged), no rows match or the user declines the large
    ''' result. The function leaves with the select key off in the last two cases.
    ''' </summary>
    Private Function FncGet_Exec() As Boolean

        '----------------------------------------
        '   機能：　SQL実行　　　　　    
        '----------------------------------------
        FncGet_Exec = False

        ' Forces a repaint before the query runs on the UI thread, so the screen is current while
        ' the reader works.
        Me.Refresh()

        'SQL文実行
        If FncSQL_DataTable_EXEC(mstrSQL) = False Then Return False
        ' A failed query has already returned above, before any key or grid state changed. From
        ' here the grid's MaxMRows is zeroed and select is turned off until the result has been
        ' checked.
        mrsDENP.MaxMRows = 0
        Fkey(C_選択) = False


        'ボタン設定
        subFkey_Function()
        ' The slip type combo stays locked after a search; subEnable_True turns it back on.
        cboDENP.Enabled = False

        'データグリッド設定

        'データが無い場合は
        If mdtbData.Rows.Count = 0 Then

            Fkey(C_選択) = False
            'レコードなしで戻すときの処理
            MsgBox("対象データは見つかりませんでした")
            ' An empty message plus the refresh clears any earlier count from the status line.
            CntFP.mcntFPstrMsg = ""
            CntFP.cntsubFP_Disp(5)
            ' Focus goes back to the first category box so the user can change the conditions.
            cboKUBN_F.Focus()

            ' Exit Function leaves the return value at the False set on entry.
            Exit Function
        End If

        ' The threshold is inclusive, so exactly 2000 rows already triggers the prompt. The count
        ' is shown zero-padded to seven digits, so 2345 rows appears as 0002345.
        If (mdtbData.Rows.Count >= 2000) Then

            ' Loads message pair 18 and 19 into mstrMsg_1 and mstrMsg_2, which the prompt below
            ' places before and after the count.
            Call gobjCommDB.FncGET_MSG(18, 19)

            If vbYes <> MsgBox(gobjCommDB.mstrMsg_1 & vbCrLf & vbCrLf & "抽出データ数は  : " & Format(mdtbData.Rows.Count, "0000000") & vbCrLf & "２０００行を超えました。 " & gobjCommDB.mstrMsg_2 & vbCrLf & vbCrLf & "このまま表示しますか？？  ", vbYesNo, "！！警告！！") Then

                ' Any answer other than Yes hands cleanup to subProc_Cancel and returns False
                ' without filling the grid.
                Call subProc_Cancel()
                Exit Function
            End If
        End If

        ' When blnDataGrid_set is True, both the fill and the count message are skipped, yet the
        ' function still focuses the grid and returns True.
        If blnDataGrid_set = False Then                     '描画中ではないとき

            ' Uses the same slip type numbers as subSQL_Make. A type with no case here calls no
            ' filler even when rows were found.
            Select Case gintInDenpNo
                Case 32                             '発注ファイル
                    Call sub発注ファイル_Data_32()
                Case 33                             'TFA
                    Call sub発注伝票_Data_33()
                Case 35                             '売上伝票
                    Call sub売上伝票_Data_35()
                Case 37
                    Call sub37仕入伝票_Data()
                Case 38
                    Call sub38移動伝票_Data()
                Case 39
                    Call sub39棚卸伝票_Data()
                Case 40
                    Call sub売掛入金伝票_Data_40()
                Case 41
                    Call sub買掛支払伝票_Data_41()
                Case 72
                    Call sub取置伝票_Data_72()
                Case 151
                    Call sub経費伝票_Data_151()
                Case 81
                    Call sub商品組替伝票_Data_81()
                Case 235
                    Call sub売上伝票_Data_235()
                Case 237
                    Call sub仕入伝票_Data_237()
                Case 337
                    Call sub仕入伝票_Data_337()
            End Select


            ' Loads message pair 45 and 46, which frame the row count on the status line.
            Call gobjCommDB.FncGET_MSG(45, 46)
            ' The count is written without padding, so 57 rows gives message 45, a space, "57",
            ' then message 46.
            CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1 & " " & Format(mdtbData.Rows.Count, "######0") & gobjCommDB.mstrMsg_2
            CntFP.cntsubFP_Disp(5)

        End If

        mrsDENP.Focus()

        'ボタン設定
        If gintInMode = 1 Then
            ' Select is offered only in mode 1. In search mode 0 it stays off, as set after the
            ' query.
            Fkey(C_選択) = True
        End If

        ' Redraws the keys once more so the select state chosen just above takes effect.
        subFkey_Function()

        Return True

    End Function

    ''' <summary>
    ''' Runs one query and loads all its rows into mdtbData through a data reader on the form's
    ''' command and connection. The connection must already be open, because ExecuteReader does not
    ''' open it.
    ''' </summary>
    Private Function FncSQL_DataTable_EXEC(ByVal mstrSQL As String) As Boolean
        '-----------------------------------------------------------------------
        '機能：SQL実行関数 
        '    　
        '引数：引数１ ＞＞＞   SQL
        '       
        '       
        '戻値：True >>> 正常終了、　False >>> 異常終了
        '備考：
        '-----------------------------------------------------------------------
        FncSQL_DataTable_EXEC = True

        Dim mdtbReader As OracleClient.OracleDataReader = Nothing

        ' Rows are cleared before the query runs, so on failure the table is left empty rather
        ' than holding the previous result. Clear keeps the existing columns, and Load adds any
        ' new reader columns beside them.
        Call mdtbData.Clear()

        Try

            With mcmdMate
                .CommandText = mstrSQL
                .Connection = mcnnMate

            End With

            ' The text run is the argument passed in, which takes precedence over any member of
            ' the same name inside this function.
            mdtbReader = mcmdMate.ExecuteReader()

            'データ 
            Call mdtbData.Load(mdtbReader, LoadOption.OverwriteChanges)

        Catch ex As Exception

            ' Any exception, including one thrown during Load, is logged with the program ID and
            ' the SQL text and turns the result to False. It is not rethrown.
            Call gobjCommDB.psbログ出力ERR(mstrPGMID, mstrSQL, Nothing)

            FncSQL_DataTable_EXEC = False

        End Try

        ' The close comes after the Try, so it runs both on success and when Load fails. When
        ' ExecuteReader itself throws, the reader is still Nothing and there is nothing to close.
        If mdtbReader Is Nothing = False Then

            mdtbReader.Close()
        End If

    End Function
#End Region

#Region " 定数・構造体 "
    '**********************************定数・構造体***************************************
#End Region

#Region " フィールド "
    '*****************************フィールド**********************************************
    '-------------------------
    '   exe/dll関連 
    '------------------------
    Public Shared gintInMode As Integer = 0        '0-検索モード、1- テーブル更新モード
    ''' <summary>
    ''' Slip type number read by both dispatches and by subCboKUBN_Set. It is 337 until a caller
    ''' sets another value.
    ''' </summary>
    Public Shared gintInDenpNo As Integer = 337
    Public Shared gintInIKaisya As Integer = 1      '    会社番号
    Public Shared gintIn区分 As Integer = 0
    Public Shared gintIn処理日付 As Integer = 0    'from〜to
    Public Shared gintIn伝票日付 As Integer = 0
    Public Shared gintIn店舗 As Integer = 0    ' 0〜9999
    Public Shared glngIn担当者 As Long = 0
    Public Shared gintIn伝票番号 As Integer = 0   '0〜999999
    Public Shared gintIn店舗in As Integer = 0
    Public Shared gintIn仕入先 As Integer = 0   '0〜999999
    Public Shared gintIn部門 As Integer = 0
    Public Shared glngIn振替Sub As Long = 0
    Public Shared glngIn顧客 As Long = 0    '0〜999999
    Public Shared gintIn棚番号 As Integer = 0
    Public Shared gintIn端末番号 As Integer = 0

    Public Shared gintOut仕入先 As Integer = 0
    Public Shared glngOut顧客 As Long = 0
    Public Shared gintOut部門 As Integer = 0
    Public Shared glngOut振替 As Long = 0
    Public Shared gintOutレジ番号 As Integer = 0

    ''' <summary>
    ''' These Shared tables are single copies for every instance of the form, created empty.
    ''' </summary>
    Public Shared gdtbTENPO As New DataTable
    Public Shared gdtbSIIRE As New DataTable
    Public Shared gdtbTANTO As New DataTable
    Public Shared gdtbBUMON As New DataTable
    Public Shared gdtbSNAME As New DataTable
    ''' <summary>
    ''' Working table refilled by every query. Its row count drives the empty check, the 2000-row
    ''' check and the status count.
    ''' </summary>
    Private mdtbData As New DataTable       '　ワーキングデータセット

    Public Shared gstrName As String = "NNS_MATE"
    Public Shared gstrVER As String = ""
    Public Shared gstrPGMID As String = "DENP_GET"

    '-------------------------------
    '   エンコード定義 
    '-------------------------------
    'Unicode      ：   System.Text.Encoding.Unicode
    'ASCII        ：　 System.Text.Encoding.ASCII
    'JIS          :　  System.Text.Encoding.GetEncoding(50220)
    'Shift_JIS    :　  System.Text.Encoding.GetEncoding("Shift_JIS")
    Public Shared Shift_JIS As Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

    Public Shared Xml設定 As New XmlData

    Public Shared serializer As New XmlSerializer(GetType(XmlData))

    ''' <summary>
    ''' Supplies the message text through FncGET_MSG and the error logging through psbログ出力ERR that
    ''' this file uses.
    ''' </summary>
    Public gobjCommDB As New clsCommDB.mclsCommDB

    'DBコネクション
    Public mcnnMate As OracleClient.OracleConnection = New OracleClient.OracleConnection

    'コマンド
    Public mcmdMate As OracleClient.OracleCommand = New OracleClient.OracleCommand

    Public gbln経費伝票 As Boolean = False
    Public gbln商品組替 As Boolean = False

    Public gobjTenpo As New clsTENPO.mclsTENPO
    Public gobjTanto As New clsTANTO.mclsTANTO
    Public gobjSiire As New clsSIIRE.mclsSIIRE
    Public gobjKmf As New clsKMF.mclsKMF
    Public gobjBumon As New clsBUMON.mclsBUMON
    Public gobjSName As New clsSNAME.mclsSNAME
    Public gobjSystm As New clsSYSTM.mclsSYSTM
    Public gobjSyohn As New clsSYOHN.mclsSYOHN
    Public gobjMs_Get As New frmMASTER_GET.mfrmMASTER_GET

    ''' <summary>
    ''' The title array and the label arrays after it each have 14 entries, indexed 0 to 13.
    ''' </summary>
    Public strタイトル() As String = {"発注明細伝票検索", "売上明細伝票検索", "仕入明細伝票検索", _
                                      "移動(店間移動)伝票検索", "移動(部門振替)伝票検索", "移動(振替－)伝票検索", "移動(振替＋)伝票検索", _
                                      "棚卸伝票検索", "発注ファイル検索", "取置伝票検索", "経費伝票検索", "", "", "0"}

    ''' <summary>
    ''' subCboKUBN_Set reads this array by fixed index. For example, gintIn区分 = 3 on slip 38 gives
    ''' the item " 3:移動部門".
    ''' </summary>
    Public str種別() As String = {"発注明細", "売上明細", "仕入明細", "移動明細", _
                                  "移動部門", "移動振替(－)", "移動振替(＋)", "棚卸", "発注ファイル", "取置ファイル", "経費", "", "", "0"}

    Public str伝票区分() As String = {"伝票区分*:", "伝票区分*:", "伝票区分*:", "伝票区分*:", _
                                      "伝票区分*:", "伝票区分*:", "伝票区分*:", "伝票区分*:", "伝票区分", "伝票区分", "", "", "", ""}

    Public str処理日付() As String = {"処理日付*:", "処理日付*:", "処理日付*:", "処理日付*:", _
                                      "処理日付*:", "処理日付*:", "処理日付*:", "棚卸日付*:", "取置日付*:", "処理日付*:", "", "0", "", ""}

    Public str伝票日付() As String = {"伝票日付*:", "伝票日付*:", "伝票日付*:", "伝票日付*:", _
                                      "伝票日付*:", "処理日付*:", "処理日付*:", "端末番号*:", "完了日付*:", "　　　　", "", "0", "", ""}

    Public str店舗() As String = {"発注店舗*:", "売上店舗*:", "仕入店舗*:", "出荷店舗*:", _
                                  "振替店舗*:", "振替店舗*:", "振替店舗*:", "棚卸店舗*:", "取置店舗*:", "    部署*:", "", "0", "", ""}

    Public strその他() As String = {"  発注先*:", "  得意先*:", "  仕入先*:", "入荷店舗*:", _
                                      "  元部門*:", "振替種別*:", "振替種別*:", "  棚番号 :", "", "", "", "0", "", ""}

    Public str担当者() As String = {"  担当者*:", "  担当者*:", "  担当者*:", "  担当者*:", _
                                  "  担当者*:", "  担当者*:", "  担当者*:", "  担当者*:", "  担当者*:", "  担当者*:", "", "0", "", ""}

    Public str伝票番号() As String = {"伝票番号 :", "伝票番号 :", "伝票番号 :", "伝票番号 :", _
                                      "伝票番号 :", "伝票番号 :", "伝票番号 :", "伝票番号 :", "伝票番号 :", "伝票番号 :", "", "0", "", ""}

    ''' <summary>
    ''' Each strET array holds 17 column captions indexed 0 to 16. Positions 5 to 8 are 担当者, 明細, 選択
    ''' and 伝票番号 in every array; the other positions vary by slip type.
    ''' </summary>
    Public strET_01() As String = {"処理区分", "発注日付", "店舗", "", "発注数", "担当者", _
                                    "明細", "選択", "伝票番号", "納入日付", "発注先", "納品数", "    ", "備考", "", "", ""}

    Public strET_02() As String = {"処理区分", "処理日付", "店舗", "", "売上個数", "担当者", _
                                    "明細", "選択", "伝票番号", "伝票日付", "得意先", "売上金額", "", "備考", "", "", ""}

    Public strET_03() As String = {"処理区分", "処理日付", "店舗", "", "仕入個数", "担当者", _
                                    "明細", "選択", "伝票番号", "伝票日付", "仕入先", "仕入金額", "", "備考", "", "", ""}

    Public strET_04() As String = {"処理区分", "処理日付", "出荷店舗", "", "入荷日付", "担当者", _
                                    "明細", "選択", "伝票番号", "伝票日付", "入荷店舗", "", "作成区分", "備考", "", "", ""}

    Public strET_05() As String = {"処理区分", "処理日付", "店舗", "", " 明細数 ", "担当者", _
                                    "明細", "選択", "伝票番号", "伝票日付", "    ", "", "作成区分", "備考", "", "", ""}

    Public strET_06() As String = {"処理区分", "処理日付", "　店舗　", "", " 明細数 ", "担当者", _
                                    "明細", "選択", "伝票番号", "伝票日付", "振替種別", "", "作成区分", "備考", "", "", ""}

    Public strET_07() As String = {"処理区分", "棚卸日付", "店舗", "", "　　　", "担当者", _
                                    "明細", "選択", "伝票番号", "　　　　", "端末番号", "　　　", "　　　", "　　", "", "", ""}

    Public strET_08() As String = {"処理区分", "棚卸日付", "店舗", "", "　　　", "担当者", _
                                    "明細", "選択", "伝票番号", "　　　　", "端末番号", "　　　", "　　　", "　　", "", "", ""}

    Public strET_09() As String = {"取置区分", "棚卸日付", "店舗", "", "　　　", "担当者", _
                                    "明細", "選択", "伝票番号", "　　　　", "端末番号", "　　　", "　　　", "　　", "", "", ""}

    Public strET_10() As String = {"処理区分", "棚卸日付", "店舗", "", "　　　", "担当者", _
                                    "明細", "選択", "伝票番号", "　　　　", "        ", "　　　", "　　　", "　　", "", "", ""}

    Public strET_11() As String = {"処理区分", "棚卸日付", "店舗", "", "　　　", "担当者", _
                                    "明細", "選択", "伝票番号", "　　　　", "        ", "　　　", "　　　", "　　", "", "", ""}

    Public strET_12() As String = {"処理区分", "棚卸日付", "店舗", "", "　　　", "担当者", _
                                    "明細", "選択", "伝票番号", "　　　　", "        ", "　　　", "　　　", "　　", "", "", ""}

    Public strET_13() As String = {"処理区分", "伝票日付", "部署", "", "　　　", "担当者", _
                                    "明細", "選択", "伝票番号", "　　　　", "        ", "　　　", "　　　", "　　", "", "", ""}

    Public strET_14() As String = {"処理区分", "組替日付", "組替店舗", "", "　　　", "担当者", _
                                    "明細", "選択", "伝票番号", "　　　　", "組替種別", "作成区分", "作成区分", "備考", "", "", ""}

    ''' <summary>
    ''' Indexes 1 to 24 match F1 to F24 and are the entries Fkey_Function copies. Index 0 is
    ''' declared but never copied.
    ''' </summary>
    Public Fkey(24) As Boolean          'F1〜F24キーのマスク処理用

    Private mbln強制終了 As Boolean = False

#End Region

    Public Sub New()

        InitializeComponent()

    End Sub

#Region " プロパティ "
    '***************************プロパティ************************************************
#End Region

#Region " イベントプロシージャ "
    '***************************イベントプロシージャ**************************************
    Private Sub CntFP_cntFkey_Mouse(ByVal e As Boolean, ByVal intI As Integer) Handles CntFP.cntFkey_Mouse

        ' A True flag on the finish or cancel key turns off the shared NnsTextBox exit check and
        ' marks a cancel. A True flag on any other key changes nothing, so both flags keep their
        ' earlier values.
        If e Then

            If intI = C_終了 Or intI = C_中止 Then
                NnsTextBox.NnsTextBox.NnsExitCheckSh = False
                mblnChk_Cancel = True
            End If

        Else    'F1キーは使用不可(テーブル更新時)

            ' A False flag always restores both: the exit check goes back on and the cancel mark
            ' goes off.
            NnsTextBox.NnsTextBox.NnsExitCheckSh = True
            mblnChk_Cancel = False

        End If

    End Sub

#End Region

#Region " メソッス・関数 "

    '-------------------------------------------------------------------------------前に戻すとき
    Private Sub subEnable_True()
        ' Unlocks the slip type combo, the key panel and every range box, and shows the grid
        ' again.
        cboDENP.Enabled = True
        CntFP.Enabled = True
        cboKUBN_F.Enabled = True
        cboKUBN_T.Enabled = True
        txtSDate_F.Enabled = True
        txtSDate_T.Enabled = True
        txtDDate_F.Enabled = True
        txtDDate_T.Enabled = True
        txtHTNO_F.Enabled = True
        txtHTNO_T.Enabled = True
        txtTenpo_F.Enabled = True
        txtTenpo_T.Enabled = True
        txtCond1_F.Enabled = True
        txtCond1_T.Enabled = True
        txtTANTO_F.Enabled = True
        txtTANTO_T.Enabled = True
        txtDENP_F.Enabled = True
        txtDENP_T.Enabled = True
        mrsDENP.Visible = True

        ' The search key change appears on the panel only through the redraw that follows.
        Fkey(C_検索) = True         '   ファンクションキーの設定
        Call Fkey_Function()        '   ファンクションキーの描画

    End Sub
    '-----------------------------------------------------------------------------------------
    Private Sub subEnable_False()
        ' Keeps the slip type combo and the key panel usable while the range boxes and their
        ' pickers are locked.
        cboDENP.Enabled = True
        CntFP.Enabled = True
        cboKUBN_F.Enabled = False
        cboKUBN_T.Enabled = False
        txtSDate_F.Enabled = False
        txtSDate_T.Enabled = False
        txtDDate_F.Enabled = False
        txtDDate_T.Enabled = False
        txtHTNO_F.Enabled = False
        txtHTNO_T.Enabled = False
        txtTenpo_F.Enabled = False
        txtTenpo_T.Enabled = False
        txtCond1_F.Enabled = False
        txtCond1_T.Enabled = False
        txtTANTO_F.Enabled = False
        txtTANTO_T.Enabled = False
        txtDENP_F.Enabled = False
        txtDENP_T.Enabled = False
        cboTenpo_F.Enabled = False
        cboTenpo_T.Enabled = False
        cboCond1_F.Enabled = False
        cboCond1_T.Enabled = False
        cboTanto_F.Enabled = False
        cboTanto_T.Enabled = False
        ' Hides the grid and clears the status line in the same step, so no old count stays beside
        ' an empty screen.
        mrsDENP.Visible = False

        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)

        '   ファンクションキーの設定
        Fkey(C_検索) = False
        ' Both search and select go off, so neither is offered until subEnable_True or FncGet_Exec
        ' turns one back on.
        Fkey(C_選択) = False
        Call Fkey_Function()        '   ファンクションキーの描画
    End Sub

    '------------------------------------------
    '   機能：　ファンクションキー設定 
    '   引数：
    '   戻値：
    '   備考：
    '------------------------------------------
    Private Sub Fkey_Function()

        Dim intI As Integer = 0

        ' Copies flags 1 to 24 into the panel's own array and then asks the panel to redraw. A
        ' change to Fkey appears only after this call.
        For intI = 1 To 24
            CntFP.mcntFPintF_FUNC(intI) = Fkey(intI)
        Next

        CntFP.cntsubFP_Disp(1)

    End Sub
    '----------------------------------------------------------
    Private Sub subCboKUBN_Set()

        ' Both lists are emptied first, so repeated calls never stack duplicate items.
        cboKUBN_F.Items.Clear()          'コンボボックスをクリア
        cboKUBN_T.Items.Clear()
        'コンボボックスに処理区分を表示
        Select Case gintInDenpNo
            ' Types 32, 33, 35/235 and 37/237/337 enable the From box and load the same code:name
            ' list into both boxes, so a range such as 1 to 12 can be picked.
            Case 32     '発注
                cboKUBN_F.Enabled = True
                'コンボボックスに処理区分を表示
                cboKUBN_F.Items.Add(" 1:発注伝票")
                cboKUBN_F.Items.Add(" 2:発注ＥＯＳ")
                cboKUBN_F.Items.Add(" 3:発注ＦＡＸ")
                cboKUBN_T.Items.Add(" 1:発注伝票")
                cboKUBN_T.Items.Add(" 2:発注ＥＯＳ")
                cboKUBN_T.Items.Add(" 3:発注ＦＡＸ")
            Case 33 'TFA
                cboKUBN_F.Enabled = True
                'コンボボックスに処理区分を表示
                cboKUBN_F.Items.Add(" 1:仕入単品")
                cboKUBN_F.Items.Add(" 2:返品単品")
                cboKUBN_T.Items.Add(" 1:仕入単品")
                cboKUBN_T.Items.Add(" 2:返品単品")
            Case 35, 235     '売上
                cboKUBN_F.Enabled = True
                'コンボボックスに処理区分を表示
                cboKUBN_F.Items.Add(" 1:売上")
                cboKUBN_F.Items.Add(" 2:返品")
                cboKUBN_F.Items.Add("11:売上取消")
                cboKUBN_F.Items.Add("12:返品取消")
                cboKUBN_T.Items.Add(" 1:売上")
                cboKUBN_T.Items.Add(" 2:返品")
                cboKUBN_T.Items.Add("11:売上取消")
                cboKUBN_T.Items.Add("12:返品取消")
            ' All three purchase slip types share one six-item list.
            Case 37, 237, 337
                cboKUBN_F.Enabled = True
                'コンボボックスに処理区分を表示
                cboKUBN_F.Items.Add(" 1:仕入")
                cboKUBN_F.Items.Add(" 2:返品")
                cboKUBN_F.Items.Add(" 3:値引")
                cboKUBN_F.Items.Add(" 4:売価変更")
                cboKUBN_F.Items.Add("11:現金仕入")
                cboKUBN_F.Items.Add("12:現金返品")
                cboKUBN_T.Items.Add(" 1:仕入")
                cboKUBN_T.Items.Add(" 2:返品")
                cboKUBN_T.Items.Add(" 3:値引")
                cboKUBN_T.Items.Add(" 4:売価変更")
                cboKUBN_T.Items.Add("11:現金仕入")
                cboKUBN_T.Items.Add("12:現金返品")
            Case 38 '移動
                ' From here on, each slip type locks the From box and gives it one item built from
                ' str種別, while the To box stays empty.
                cboKUBN_F.Enabled = False
                ' Movement slips take the category from gintIn区分. A value other than 1, 3, 11 or
                ' 12 leaves the From list empty.
                Select Case gintIn区分
                    Case 1
                        cboKUBN_F.Items.Add(" 1:" & str種別(3))
                    Case 3
                        cboKUBN_F.Items.Add(" 3:" & str種別(4))
                    Case 11
                        cboKUBN_F.Items.Add("11:" & str種別(5))
                    Case 12
                        cboKUBN_F.Items.Add("12:" & str種別(6))
                    Case Else
                End Select
            Case 39 '棚卸
                ' The inventory slip uses index 7 of str種別, which gives " 1:棚卸".
                cboKUBN_F.Enabled = False
                cboKUBN_F.Items.Add(" 1:" & str種別(7))
            Case 40 '売掛金
                cboKUBN_F.Enabled = False
                ' Types 40 and 41 use indexes 9 and 10, which give " 1:取置ファイル" and " 1:経費".
                cboKUBN_F.Items.Add(" 1:" & str種別(9))
            Case 41 '買掛金
                cboKUBN_F.Enabled = False
                cboKUBN_F.Items.Add(" 1:" & str種別(10))
            Case 72 '取置
                cboKUBN_F.Enabled = False
                ' Indexes 11 to 13 of str種別 hold "", "" and "0", so types 72, 151 and 81 get the
                ' items " 1:", " 1:" and " 1:0".
                cboKUBN_F.Items.Add(" 1:" & str種別(11))
            Case 151 '経費伝票
                cboKUBN_F.Enabled = False
                cboKUBN_F.Items.Add(" 1:" & str種別(12))
            Case 81 '商品組替伝票
                cboKUBN_F.Enabled = False
                cboKUBN_F.Items.Add(" 1:" & str種別(13))
        End Select


    End Sub


#End Region

End Class
