' Starts up, configures and shuts down the slip search form, and routes its keys. On load, the
' form either opens the database through gobjCommDB or reuses an mcnnMate that is already open. It
' then hands that connection and gobjCommDB to every lookup object and copies the Xml初期設定 values
' into globals. On close it writes three of those values back, and it closes the connection only
' if this form opened it. Shown sets up the CntFP function panel and fills cboDENP. Depending on
' gintInMode, it then either waits for the user to pick a slip type or preselects one from
' gintInDenpNo and searches at once. F1 to F24 go to CntFP.cntFkey_Down_Chk, and the panel's
' cntFkey_Down event is handled by CntFP_cntFkey_Down.
Option Strict Off
Option Explicit On

Imports frmDENP_GET.CLS_DENP_INOUT
Imports System.IO.StreamReader

Imports GrapeCity.Win.MultiRow
Imports GrapeCity.Win.BaseGrid
Imports GrapeCity.Win.MultiRow.GcMultiRow

Partial Public Class mFrmDENP_GET

#Region "宣言等"

    Inherits System.Windows.Forms.Form

#End Region

#Region "コントロール常駐処理・その他初期処理"

    '----------------------------------------------------------------------
    '機能      :終了処理
    '返り値    :なし
    '機能説明  :Commit処理後終了
    '　　　　　　コントロール常駐処理
    '　　　　　　フォーム全体でのキー操作
    '----------------------------------------------------------------------
    Private Sub mFrmDENP_GET_FormClosed(
    sender As Object,
    e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Writes the operator, level and last CSV write path back into the XML settings before
        ' psb共通終了 runs. The "00000" format pads the operator to five digits, so 42 becomes
        ' "00042", while "0" leaves the level as plain digits.
        gobjCommDB.Xml初期設定.Xml担当者 = Format(glngIni担当者, "00000")
        gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")
        gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast


        'Common -----------　全プログラム記述
        gobjCommDB.psb共通終了()
        '------------------------------------
        If mblnDBOpen = True Then
            ' The connection is closed only when mfrm_Load opened it here. When the form found
            ' mcnnMate already open, mblnDBOpen is False and the connection is left open.
            gobjCommDB.mcnnMate.Close()
        End If

    End Sub

    '----------------------------------------------------------------------
    '機能      :フォームロード時処理
    '返り値    :なし
    '機能説明  :DBオープン
    '　　　　　　コントロール値設定
    '----------------------------------------------------------------------
    Private Sub mfrm_Load(
    sender As Object,
    e As EventArgs) Handles MyBase.Load

        gstrVER = Me.ProductVersion()
        Me.Text = "伝票検索処理(" + gstrVER + ")"

        'カレントパスの設定
        gstrAPL_PATH = Application.StartupPath
        ' The startup path is given to gobjCommDB before pfc共通開始 and pfcDBOpen are called below.
        gobjCommDB.mstrPATH = gstrAPL_PATH

        'Common -----------　全プログラム記述
        '開始処理
        If mcnnMate.State = System.Data.ConnectionState.Closed Then
            ' Common start-up and the DB open run only when the form's own connection is closed.
            ' On either failure a message is shown and the form is closed, and Exit Sub stops the
            ' rest of Load from touching controls or an unopened connection.
            If gobjCommDB.pfc共通開始(Nothing) = False Then
                MsgBox("プログラム開始できませんでした。強制終了いたします。")
                Call Me.Close()
                Exit Sub
            End If
            'DB接続
            If gobjCommDB.pfcDBOpen() = False Then
                MsgBox("データベースに接続できませんでした。強制終了いたします。")
                ' mbln強制終了 is set only on the DB-open failure path, not when pfc共通開始 fails.
                mbln強制終了 = True
                '↓ここでコントロールが破棄されるため、Event呼出をしない
                Call Me.Close()
                Exit Sub
            End If
            ' The newly opened connection is kept in mcnnMate, and mblnDBOpen is set True so that
            ' FormClosed will close it.
            mcnnMate = gobjCommDB.mcnnMate
            mblnDBOpen = True
        Else
            ' The connection was already open, so it is copied into gobjCommDB instead. mblnDBOpen
            ' stays False, so this form will not close it.
            gobjCommDB.mcnnMate = mcnnMate
            mblnDBOpen = False

        End If
        ''''クラスに接続情報を設定
        gobjTenpo.mcnnMate = gobjCommDB.mcnnMate   '店舗
        ' Every lookup object receives the one connection resolved above, whichever branch
        ' supplied it.
        gobjTanto.mcnnMate = gobjCommDB.mcnnMate   '担当者
        gobjSiire.mcnnMate = gobjCommDB.mcnnMate   '仕入先
        gobjKmf.mcnnMate = gobjCommDB.mcnnMate     'ＫＭＦ
        gobjBumon.mcnnMate = gobjCommDB.mcnnMate   '部門
        gobjSName.mcnnMate = gobjCommDB.mcnnMate   '商品
        gobjSystm.mcnnMate = gobjCommDB.mcnnMate   'システム
        gobjSyohn.mcnnMate = gobjCommDB.mcnnMate   'プロファイル:消費者凡例名称
        gobjMs_Get.mcnnMate = gobjCommDB.mcnnMate '発行元/請求先 - マスター検索

        '''''Common 変数にCommClass.を追加します。       2005/11/24
        gobjTenpo.mobjcommDB = gobjCommDB     '店舗
        ' Each object also gets a reference to the same gobjCommDB. gobjMs_Get receives it through
        ' a member named mobjCmn rather than mobjcommDB.
        gobjTanto.mobjcommDB = gobjCommDB     '担当者
        gobjSiire.mobjcommDB = gobjCommDB     '仕入先
        gobjKmf.mobjcommDB = gobjCommDB       'KMF
        gobjBumon.mobjcommDB = gobjCommDB     '部門
        gobjSName.mobjcommDB = gobjCommDB     '商品 :add 2008-10-15
        gobjSystm.mobjcommDB = gobjCommDB     'システム
        gobjSyohn.mobjcommDB = gobjCommDB     'プロファイル:消費者凡例
        gobjMs_Get.mobjCmn = gobjCommDB       '発行元/請求先 - マスター検索

        'READ XML データファイル
        gobjCommDB.pfcGetSysdate()
        ' The values read right after pfcGetSysdate are kept as the start date and time.
        gintSTART_Date = gobjCommDB.mintSYSDATE
        gintSTART_Time = gobjCommDB.mintSYSDATE_Time


        ' Copies each XML setting into a global. glngIni担当者, gintIni担当Level and
        ' gstrIniCSV_WRITE_PATHLast are the ones FormClosed writes back, so their values at close
        ' time are what gets stored.
        gintIni会社 = gobjCommDB.Xml初期設定.Xml会社
        gintIni店舗 = gobjCommDB.Xml初期設定.Xml店舗
        gstrIni名称 = gobjCommDB.Xml初期設定.Xml名称
        gintIni端末 = gobjCommDB.Xml初期設定.Xml端末
        gstrIni端末名称 = gobjCommDB.Xml初期設定.Xml端末名称
        glngIni担当者 = gobjCommDB.Xml初期設定.Xml担当者

        gintInt複数起動 = gobjCommDB.Xml初期設定.Xml複数起動
        gstrIniオラクル = gobjCommDB.Xml初期設定.Xmlオラクル
        gstrIniCSV_READ_PATH = gobjCommDB.Xml初期設定.XmlCSV_READ_PATH
        gstrIniCSV_READ_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_READ_PATHLast
        gintIniCSV_READ_Last = gobjCommDB.Xml初期設定.XmlCSV_READ_Last
        gstrIniCSV_WRITE_PATH = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATH
        gstrIniCSV_WRITE_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast
        gintIniCSV_WRITE_Last = gobjCommDB.Xml初期設定.XmlCSV_WRITE_Last

        gstrIniEXCEL_PATH = gobjCommDB.Xml初期設定.XmlEXCEL_PATH
        gstrIniPDF_PATH = gobjCommDB.Xml初期設定.XmlPDF_PATH
        gstrIniLOG_PATH = gobjCommDB.Xml初期設定.XmlLOG_PATH
        gstrIniLOG = gobjCommDB.Xml初期設定.XmlLOG

        gintIni端末Level = gobjCommDB.Xml初期設定.Xml端末Level
        gintIni担当Level = gobjCommDB.Xml初期設定.Xml担当Level
        gintIniメンテMode = gobjCommDB.Xml初期設定.XmlメンテMode
        gblnIni実行chk = gobjCommDB.Xml初期設定.Xml実行チェック
        gintIniSuperPassWord = gobjCommDB.Xml初期設定.XmlSuperPassWord
        gintIniPrintNo = gobjCommDB.Xml初期設定.XmlPrintNo

        gintIni検索 = gobjCommDB.Xml初期設定.Xml検索
        gintIni処理店舗 = gobjCommDB.Xml初期設定.Xml処理店舗

        ' Reached only when start-up and the DB open succeeded or the connection was already open,
        ' because both failure paths exit earlier.
        mfrm_Load_Sub()

    End Sub

    '----------------------------------------------------------------------
    '機能      :フォームロード時処理
    '返り値    :なし
    '機能説明  :
    '----------------------------------------------------------------------
    Private Sub mfrm_Load_Sub()

        With Me
            ' KeyPreview lets mfrm_KeyDown see function keys and Home even while a child control
            ' has focus.
            .KeyPreview = True '画面・コントロールのキー入力
            .StartPosition = FormStartPosition.CenterScreen   'フォームの表示位置を決める
            .MaximizeBox = False        '最大化
            .MinimizeBox = False        '最小化
            ' The fixed border and the missing maximize and minimize buttons keep the form at its
            ' designed size.
            .FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D 'フォームの境界線の形
        End With

        With mrsDENP
            ' Column widths cannot be resized, and only a vertical scroll bar is shown.
            .ColumnHeaders.AllowResize = GrapeCity.Win.ElTabelle.DirectionMode.None
            .ScrollBars = ScrollBars.Vertical
            Dim colors(1) As Color
            colors(0) = Color.White
            ' Dim colors(1) declares indexes 0 and 1, so grid rows alternate between white and
            ' light cyan.
            colors(1) = Color.FromArgb(192, 255, 255)
            .AlternateMRowColor = True
            .MRowColorPattern = colors
        End With


    End Sub

    '----------------------------------------------------------------------
    '機能      :初期表示後処理
    '返り値    :なし
    '機能説明  :DBオープン
    '　　　　　　コントロール値設定
    '----------------------------------------------------------------------
    Private Sub mfrm_Shown(
    sender As Object,
    e As EventArgs) Handles Me.Shown

        ' Set True for requested types that cannot be searched, which are 151 without gbln経費伝票 and
        ' 81 without gbln商品組替. The form then shows a message and closes instead of searching.
        Dim blnF12XMode As Boolean = False

        'コントロール常駐処理
        CntFP.mcntFP_Init()

        ' Index 0 is enabled too. The copy loop below starts at 1, so Fkey(0) is not filled from
        ' it.
        CntFP.mcntFPintF_FUNC(0) = True
        CntFP.mcntFPintF_FUNC(C_終了) = True             '終了/戻る
        CntFP.mcntFPstrL_NAME(C_終了) = "F1"             '終了/戻る
        ' The F1 label depends on gintInMode: it reads 終了 when the mode is 0 and 戻る otherwise.
        If gintInMode = 0 Then
            CntFP.mcntFPstrB_NAME(C_終了) = "終了"
        Else
            CntFP.mcntFPstrB_NAME(C_終了) = "戻る"
        End If

        CntFP.mcntFPcolBColor(C_終了) = System.Drawing.Color.LightCoral
        CntFP.mcntFPcolFColor(C_終了) = System.Drawing.Color.Black

        CntFP.mcntFPintF_FUNC(C_中止) = True             '中断
        CntFP.mcntFPstrL_NAME(C_中止) = "F3"
        CntFP.mcntFPstrB_NAME(C_中止) = "中止"
        CntFP.mcntFPcolBColor(C_中止) = System.Drawing.Color.LightPink
        CntFP.mcntFPcolFColor(C_中止) = System.Drawing.Color.Red

        ' Only 終了, 中止 and index 0 start enabled. The other keys are labelled but stay disabled
        ' until Fkey is changed and subFkey_Function applies it.
        CntFP.mcntFPintF_FUNC(C_印刷) = False            'プレヴュー印字
        CntFP.mcntFPstrL_NAME(C_印刷) = "F5"
        CntFP.mcntFPstrB_NAME(C_印刷) = "表示"
        CntFP.mcntFPcolBColor(C_印刷) = System.Drawing.Color.LightGray
        CntFP.mcntFPcolFColor(C_印刷) = System.Drawing.Color.Black

        CntFP.mcntFPintF_FUNC(C_即印刷) = False            '※仮※
        CntFP.mcntFPstrL_NAME(C_即印刷) = "F6"
        CntFP.mcntFPstrB_NAME(C_即印刷) = "即印字"
        CntFP.mcntFPcolBColor(C_即印刷) = System.Drawing.Color.LightGray
        CntFP.mcntFPcolFColor(C_即印刷) = System.Drawing.Color.Black

        '0709　修正 F7に"ＰＤＦ"メニュー追加
        '**************************************

        CntFP.mcntFPintF_FUNC(C_ＰＤＦ) = False            'ＰＤＦ*******
        CntFP.mcntFPstrL_NAME(C_ＰＤＦ) = "F7"             'Button7をＰＤＦに
        CntFP.mcntFPstrB_NAME(C_ＰＤＦ) = "ＰＤＦ"
        CntFP.mcntFPcolBColor(C_ＰＤＦ) = System.Drawing.Color.LightGray
        CntFP.mcntFPcolFColor(C_ＰＤＦ) = System.Drawing.Color.Black

        '**************************************

        CntFP.mcntFPintF_FUNC(C_ＣＳＶ) = False            'ＣＳＶ
        CntFP.mcntFPstrL_NAME(C_ＣＳＶ) = "F8"             'Button8をＣＳＶに
        CntFP.mcntFPstrB_NAME(C_ＣＳＶ) = "ＣＳＶ"
        CntFP.mcntFPcolBColor(C_ＣＳＶ) = System.Drawing.Color.LightGray
        CntFP.mcntFPcolFColor(C_ＣＳＶ) = System.Drawing.Color.Black


        CntFP.mcntFPintF_FUNC(C_検索) = False                '検索
        CntFP.mcntFPstrL_NAME(C_検索) = "F11"
        CntFP.mcntFPstrB_NAME(C_検索) = "検索"
        CntFP.mcntFPcolBColor(C_検索) = System.Drawing.Color.LightGray
        CntFP.mcntFPcolFColor(C_検索) = System.Drawing.Color.Black

        CntFP.mcntFPintF_FUNC(C_選択) = False               '選択
        CntFP.mcntFPstrL_NAME(C_選択) = "F12"
        CntFP.mcntFPstrB_NAME(C_選択) = "選択"
        CntFP.mcntFPcolBColor(C_選択) = System.Drawing.Color.WhiteSmoke
        CntFP.mcntFPcolFColor(C_選択) = System.Drawing.Color.DarkGreen

        ' Copies the panel's enabled flags for F1 to F24 into Fkey, so later key-state changes can
        ' be made on Fkey and pushed back with subFkey_Function.
        For intI As Integer = 1 To 24
            Fkey(intI) = CntFP.mcntFPintF_FUNC(intI)
        Next

        ' Called before cboDENP is filled from str種別 and before gbln経費伝票 and gbln商品組替 are tested.
        subLOCAL_XML_Get()

        ' Entries 0 to 11 are replaced by index, so cboDENP must already hold at least 12 items.
        For intI As Integer = 0 To 11
            cboDENP.Items(intI) = str種別(intI)
        Next
        If gbln経費伝票 = True Then
            ' MaxDropDownItems grows with the list: 12 items by default, 13 with 経費 and 14 with
            ' 商品組替, so the whole list shows without scrolling.
            cboDENP.MaxDropDownItems = 13         '19990809 add
            ' The added item lands at index 12, and its text is then replaced with str種別(12).
            cboDENP.Items.Add("経費")          '19990809 add
            cboDENP.Items(12) = str種別(12) '19990809 add
        End If

        If gbln商品組替 = True Then
            cboDENP.MaxDropDownItems = 14         '20040220 add
            cboDENP.Items.Add("商品組替")          '20040220 add
            cboDENP.Items(13) = str種別(13) '20040220 add
        End If

        ' Argument 1 redraws the function keys, while argument 5 elsewhere shows mcntFPstrMsg.
        CntFP.cntsubFP_Disp(1) 'ファンクションキー表示

        ' Mode 0 lets the user choose the type. Every input is disabled except cboDENP, so
        ' subEnable_False must run before cboDENP is re-enabled.
        If gintInMode = 0 Then
            subMF_Index_Get()               '取込 From Index   '1115 Mod
            subMF_Index_To_DENP_Disp()      '種別表示

            subCboTenpo_FT_Set()
            subCboTanto_FT_Set()

            cboDENP.Focus()

            subEnable_False()
            cboDENP.Enabled = True

        Else
            ' Only mode 11 reloads the index; other nonzero modes go straight to the type display.
            If gintInMode = 11 Then '検索
                subMF_Index_Get()               '取込 From Index   '1115 Mod
            End If

            subMF_Index_To_DENP_Disp()      '種別表示

            subCboTenpo_FT_Set()
            subCboTanto_FT_Set()

            subEnable_True()

            ' Maps the requested slip code to both mint伝票No and the combo index. For example, 38
            ' with gintIn区分 3 selects index 4, and 235 and 237 reuse indexes 1 and 2 like 35 and
            ' 37. An unlisted code, or 38 with an unlisted 区分, changes nothing and still leads to
            ' a search with the current selection.
            Select Case gintInDenpNo
                Case 32
                    mint伝票No = 8
                    cboDENP.SelectedIndex = 8
                Case 33
                    mint伝票No = 0
                    cboDENP.SelectedIndex = 0
                Case 35
                    mint伝票No = 1
                    cboDENP.SelectedIndex = 1
                Case 37
                    mint伝票No = 2
                    cboDENP.SelectedIndex = 2

                Case 38
                    Select Case gintIn区分
                        Case 1
                            mint伝票No = 3
                            cboDENP.SelectedIndex = 3
                        Case 3
                            mint伝票No = 4
                            cboDENP.SelectedIndex = 4
                        Case 11
                            mint伝票No = 5
                            cboDENP.SelectedIndex = 5
                        Case 12
                            mint伝票No = 6
                            cboDENP.SelectedIndex = 6
                        Case Else
                    End Select

                Case 39
                    mint伝票No = 7
                    cboDENP.SelectedIndex = 7
                Case 40
                    mint伝票No = 9
                    cboDENP.SelectedIndex = 9

                Case 41 'A-12 ADD
                    mint伝票No = 10
                    cboDENP.SelectedIndex = 10

                Case 72
                    mint伝票No = 11
                    cboDENP.SelectedIndex = 11

                Case 151
                    If gbln経費伝票 = False Then
                        blnF12XMode = True  '19990812被り
                    Else
                        mint伝票No = 12                         '19990812被り
                        cboDENP.SelectedIndex = 12  '19990812被り
                    End If

                Case 81
                    If gbln商品組替 = False Then
                        blnF12XMode = True
                    Else
                        mint伝票No = 13                         '20040220 add
                        cboDENP.SelectedIndex = 13  '20040220 add
                    End If

                Case 235
                    mint伝票No = 1
                    cboDENP.SelectedIndex = 1

                Case 237  '1998/08/07
                    mint伝票No = 2
                    cboDENP.SelectedIndex = 2

                ' Code 337 selects index 2 like 37, but it locks both 区分 range combos and shows
                ' txtHINBAN, emptied, at Label6's height in place of Label6.
                Case 337  '"F12x" 1999/06/18 Add
                    mint伝票No = 2
                    cboDENP.SelectedIndex = 2
                    cboKUBN_F.Enabled = False
                    cboKUBN_T.Enabled = False
                    lblHINBAN.Visible = True
                    Me.txtHINBAN.Visible = True
                    Me.Label6.Visible = False
                    lblHINBAN.Top = Label6.Top
                    txtHINBAN.Top = Label6.Top
                    txtHINBAN.Text = ""
            End Select

            If blnF12XMode = False Then

                ' The type combo is locked before the header is built, so the type cannot change
                ' under the search. The steps then run in order: 区分 setup, header items, header
                ' display, wait message, SQL build, then execution.
                cboDENP.Enabled = False

                subCboKUBN_Set()         '納品になった時の区分セット

                subHEAD_項目_Set()              '長さによる表示項目の切り替え
                subHEAD_Disp_Main()             'Head部

                ' Message 37 is fetched through FncGET_MSG and shown on the panel with Disp(5)
                ' while the query runs.
                gobjCommDB.FncGET_MSG(37, 0)                '抽出中 xxxxxx しばらくお待ち下さい。
                CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                CntFP.cntsubFP_Disp(5)

                subSQL_Make()                   'SQL文を作成する

                ' blnDataGrid_set is reset before FncGet_Exec runs.
                blnDataGrid_set = False         '1999/07/09

                ' On success focus moves to the grid; otherwise it returns to the start 区分 combo
                ' so the range can be changed.
                If FncGet_Exec() = True Then
                    mrsDENP.Select()
                Else
                    cboKUBN_F.Focus()
                End If

            Else
                ' The message names the unavailable type, and the form closes without searching.
                Select Case gintInDenpNo
                    Case 151
                        MsgBox("経費伝票は検索できません。")
                    Case 81
                        MsgBox("商品組替伝票は検索できません。")
                End Select

                Me.Close()

            End If

        End If

    End Sub

    '----------------------------------------------------------------------
    '機能   :ファンクション キーブロックイベント(cntFkey)
    '返り値 :なし
    '機能説明  :　
    '   
    '----------------------------------------------------------------------
    Private Sub subFkey_Function()
        ' Pushes the Fkey flags for F1 to F24 onto the panel and redraws it. Call this after
        ' changing any Fkey entry.
        Dim intI As Integer

        For intI = 1 To 24
            CntFP.mcntFPintF_FUNC(intI) = Fkey(intI)
        Next

        CntFP.cntsubFP_Disp(1)

    End Sub


    '----------------------------------------------------------------------
    '機能      :フォーム キー処理
    '返り値    :なし
    '機能説明  :コントロール外でのキーが押されたときの処理
    '           画面内　全てのキーのプレビュー　
    '           F1...終了
    '----------------------------------------------------------------------
    Private Sub mfrm_KeyDown(
    sender As Object,
    e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim intTAG As Integer

        ' Keys.F1 through Keys.F24 are consecutive codes, so the distance from Keys.F1 plus one
        ' gives the panel key number 1 to 24 that Fkey and mcntFPintF_FUNC use. F11 becomes 11.
        If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F24 Then
            CntFP.cntFkey_Down_Chk(e.KeyCode - Keys.F1 + 1)
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Home Then
            ' Under Option Strict Off, the active control's Tag is converted to Integer, and a
            ' control with no Tag gives 0. Only a positive tag is passed to subHome_Key_Down.
            intTAG = Me.ActiveControl.Tag
            If intTAG > 0 Then subHome_Key_Down(intTAG)
        End If

    End Sub

    Private Sub mFrmDENP_GET_DoubleClick(
    sender As Object,
    e As System.EventArgs) Handles Me.DoubleClick

        Dim intTAG As Integer

        ' A double-click on the form follows the same Tag rule as the Home key.
        intTAG = Me.ActiveControl.Tag
        If intTAG > 0 Then subHome_Key_Down(intTAG)

    End Sub

    '----------------------------------------------------------------------
    '機能      :ファンクション キーブロックイベント(cntFkey)
    '返り値    :なし
    '機能説明  :　
    '   
    '----------------------------------------------------------------------
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down

        ' e is the panel key number, which the C_ constants name.
        Select Case e
            Case C_終了
                ' gblnOutFlag is cleared and the grid rows are emptied before the form closes.
                gblnOutFlag = False
                mrsDENP.MaxMRows = 0       '行ｸﾘｱ　   contorol ver 30  00/07/11
                Me.Close()

            Case C_中止  '取消し
                ' After cancelling, 選択 is disabled through Fkey and the panel is redrawn with
                ' subFkey_Function.
                subProc_Cancel()
                Fkey(C_選択) = False
                subFkey_Function()

            Case C_印刷  'プレビュー印字
                MsgBox("プレヴュー印字")

            Case C_即印刷  '即印字
                MsgBox("即印字")

            Case C_ＰＤＦ  'PDF
                MsgBox("ＰＤＦ")
            Case C_ＣＳＶ  'CSV

            Case C_検索 '抽出実行
                ' Reruns the same search path as Shown: wait message, SQL build, then FncGet_Exec.
                ' The result is not checked here, so focus is left where it was.
                gobjCommDB.FncGET_MSG(37, 0)  '抽出中 xxxxxx しばらくお待ち下さい。
                CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                CntFP.cntsubFP_Disp(5)
                subSQL_Make()                   'SQL文を作成する
                FncGet_Exec()
                e = 0

            Case C_選択
                subF12_Key_Syori()

        End Select

        e = 0

    End Sub

    '----------------------------------------------------------------------
    '機能      :終了ボタンClick
    '返り値    :なし
    '機能説明  :　終了の場合Mainメニュー
    '　　　　　　戻る・・・・前画面
    '----------------------------------------------------------------------
    Private Sub cmdExit_Click(
    sender As System.Object,
    e As System.EventArgs)
        ' Clears gblnOutFlag and closes like F1, but it leaves the grid rows as they are.
        gblnOutFlag = False '使用無し(終了)
        Me.Close()

    End Sub

    Private Sub cmdCancel_Click(
    sender As Object,
    e As System.EventArgs)
        subProc_Cancel()

    End Sub

    ''' <summary>
    ''' Empties and hides the grid and clears the panel message. In mode 0 the type combo is
    ''' re-enabled so another type can be chosen. In other modes the type stays fixed, so focus goes
    ''' to the start 区分 combo.
    ''' </summary>
    Private Sub subProc_Cancel()

        mrsDENP.MaxMRows = 0
        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)

        mrsDENP.Visible = False

        If gintInMode = 0 Then
            cboDENP.Enabled = True
            cboDENP.Focus()
        Else
            cboKUBN_F.Focus()
        End If


    End Sub

#End Region

End Class
