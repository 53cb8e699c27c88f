' Fills and checks the search-condition header of a slip lookup form, and loads the found
' receivable-payment slips into the mrsDENP grid. Each condition is a From/To pair, either an open
' range or a single value pinned by a global setting. Store and staff codes can be typed, picked
' from a narrow combo, or copied From to To, and each code gets a name label from a cached
' DataTable. The LostFocus handlers share mblnChk_Cancel and mblnFromTo, so KeyDown has to set the
' copy flag before the matching LostFocus reads and clears it. The grid loader reports progress
' through CntFP while it writes one grid row per mdtbData row.
Imports GrapeCity.Win.MultiRow
Imports GrapeCity.Win.BaseGrid
Imports GrapeCity.Win.ElTabelle
Imports GrapeCity.Win.ElTabelle.Editors

Partial Public Class mFrmDENP_GET
    Inherits System.Windows.Forms.Form

#Region "メソッド"
    ''' <summary>
    ''' Turns the customer range typed in txtCond1_F/T into internal customer codes, returned
    ''' through both ByRef arguments. The Text-to-Long conversion is implicit, so the boxes must
    ''' already hold numeric text.
    ''' </summary>
    Private Sub sub顧客CCD_TO_CD( _
        ByRef lngFrom As Long, _
        ByRef lngTo As Long _
        )
        ''顧客のCCDから顧客CDを取得し設定
        lngFrom = txtCond1_F.Text ''from
        lngTo = txtCond1_T.Text ''to

        ' Each lookup clears gobjKmf first, so mudtKMF(0) holds only that lookup's result when it
        ' is read back.
        With gobjKmf
            .mintKaisya = gintIni会社

            ' A From value of 0 is the open lower bound and is returned unchanged.
            If lngFrom <> 0 Then ''ＣＣＤが入力されている場合
                .sub顧客_Clear_All()    ''初期化
                .fncGetByCCD(lngFrom)
                lngFrom = .mudtKMF(0).mlngCD
            End If
            ' The To value 9999999999999 is the open upper bound and is passed through as is.
            ' Anything smaller is looked up.
            If lngTo < 9999999999999 Then ''ＣＣＤが入力されている場合
                .sub顧客_Clear_All()    ''初期化
                .fncGetByCCD(lngTo)
                lngTo = .mudtKMF(0).mlngCD
            End If

        End With

    End Sub


    ''' <summary>
    ''' Clears mrsDENP and writes one row for each row of mdtbData, then shows and focuses the grid.
    ''' Columns with no source here (KOSU, DDATE) are set to empty text.
    ''' </summary>
    Private Sub sub売掛入金伝票_Data_40()

        Dim Drw As System.Data.DataRow

        Dim int行 As Integer
        Dim intmax行 As Integer

        intmax行 = mdtbData.Rows.Count - 1


        ' One editor instance of each kind is shared by every row it is assigned to.
        Dim btnSelect As New ButtonEditor
        btnSelect.Text = "選択"

        Dim btnMeisai As New ButtonEditor
        btnMeisai.Text = "表示"

        ' The grid stays hidden while it is filled. MaxMRows = 0 empties it, and row additions are
        ' allowed only until the loop ends (re-disabled after the loop).
        mrsDENP.Visible = False
        mrsDENP.MaxMRows = 0
        mrsDENP.AllowUserToAddMRows = True

        ' Slot 0 holds the progress maximum and slot 1 the current row. cntsubFP_Disp(6) redraws
        ' the bar from them.
        CntFP.mcntFPintPbar(0) = intmax行
        CntFP.mcntFPintPbar(1) = 0
        For int行 = 0 To intmax行
            ''ProcessBarの処理
            CntFP.mcntFPintPbar(1) = int行
            CntFP.cntsubFP_Disp(6)

            Drw = mdtbData.Rows(int行)

            mrsDENP(int行, "KUBNNM").Value = "売掛入金"
            ' The eight-digit yyyyMMdd integer gets slashes inserted by the digit placeholders,
            ' giving yyyy/MM/dd.
            mrsDENP(int行, "SDATE").Value = Format(CInt(Drw("SDATE")), "0000/00/00")
            mrsDENP(int行, "TENPO").Value = Format(CInt(Drw("TENPO")), "####0")


            mrsDENP(int行, "TENPONM").Value = fncTENPO_Get(Drw("TENPO"))
            mrsDENP(int行, "KOSU").Value = ""

            mrsDENP(int行, "TANTONM").Value = FncTANTO_Get(Drw("TANTO"))
            mrsDENP(int行, "DENP").Value = Format(CInt(Drw("DENP")), "#######0")
            mrsDENP(int行, "DDATE").Value = ""


            ' Thirteen placeholders with a final 0, so a code of 0 shows as "0" rather than empty.
            mrsDENP(int行, "SUB").Value = Format(CLng(Drw("KMF")), "############0")
            mrsDENP(int行, "SUBNM").Value = FncKMF_Get(Drw("KMF"))

            ' Thousands are grouped, e.g. 1234567 is shown as "1,234,567".
            mrsDENP(int行, "KEI").Value = Format(CInt(Drw("TDATA1")), "###,###,##0")
            mrsDENP(int行, "BIKO").Value = CStr(Drw("MEMO"))

            mrsDENP(int行, "btnMEISAI").Editor = btnMeisai

            ' The select button is attached only when gintInMode is 1. In other modes only the
            ' detail button appears.
            If gintInMode = 1 Then
                mrsDENP(int行, "btnSELECT").Editor = btnSelect
            End If

        Next int行

        ' Clears the message line and resets the progress maximum to 0, then redraws so the bar no
        ' longer shows.
        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)

        mrsDENP.AllowUserToAddMRows = False

        mrsDENP.Visible = True
        mrsDENP.Focus()

        CntFP.mcntFPintPbar(0) = 0
        CntFP.cntsubFP_Disp(6)
    End Sub


#End Region

#Region "  店舗 "
    ''' <summary>
    ''' Mode 0 takes its store from gintIni処理店舗. Any other mode tries gintIn店舗 first and falls back
    ''' to the mode-0 rule when that is 0.
    ''' </summary>
    Private Sub subHead_Disp_店舗()

        ''初期処理
        If gintInMode = 0 Then
            ''MODE0
            subTENPO_Syori_Mode0()
        Else
            ''修正or照会
            subTENPO_Syori_Mode1()
        End If

    End Sub

    ''' <summary>
    ''' 99999 means the store is not fixed, giving the full range 0 to 99999 with empty names. Any
    ''' other value pins From and To to that store and disables both text boxes and combos.
    ''' </summary>
    Private Sub subTENPO_Syori_Mode0()
        ''MODE0

        ''店舗初期処理:ﾕｰｻﾞｰが店舗指定できない店舗
        If gintIni処理店舗 = 99999 Then
            txtTenpo_F.Text = Format(0, "####0")           ''店舗コード(FROM)
            lblTENPO_F_Nm.Text = ""                      ''店舗名称(FROM)
            txtTenpo_T.Text = Format(99999, "####0")      ''店舗コード(TO)
            lblTENPO_T_Nm.Text = ""                      ''店舗名称(TO)
        Else
            txtTenpo_F.Text = Format(gintIni処理店舗, "####0")   ''店舗コード(FROM)
            lblTENPO_F_Nm.Text = fncTENPO_Get(gintIni処理店舗)

            txtTenpo_F.Enabled = False
            cboTenpo_F.Enabled = False

            txtTenpo_T.Text = Format(gintIni処理店舗, "####0")    ''店舗コード(TO)
            lblTENPO_T_Nm.Text = fncTENPO_Get(gintIni処理店舗)

            txtTenpo_T.Enabled = False
            cboTenpo_T.Enabled = False

        End If
    End Sub

    Private Sub subTENPO_Syori_Mode1()
        ''MODE1

        ''店舗初期処理:ﾕｰｻﾞｰが店舗指定できない店舗
        If gintIn店舗 = 0 Then
            ' A passed-in store of 0 means none was given, so the mode-0 defaults apply.
            Call subTENPO_Syori_Mode0()
        Else
            txtTenpo_F.Text = Format(gintIn店舗, "####0")           ''店舗コード(FROM)
            lblTENPO_F_Nm.Text = fncTENPO_Get(gintIn店舗)

            txtTenpo_F.Enabled = False
            cboTenpo_F.Enabled = False

            txtTenpo_T.Text = Format(gintIn店舗, "####0")           ''店舗コード(TO)
            lblTENPO_T_Nm.Text = fncTENPO_Get(gintIn店舗)

            txtTenpo_T.Enabled = False
            cboTenpo_T.Enabled = False
        End If

    End Sub


    Private Sub subTENPO_Out_Syori()
        ''出荷先初期処理

    End Sub

    ''' <summary>
    ''' Uses the same store-range pattern but on the Cond1 fields, and it leaves them enabled.
    ''' </summary>
    Private Sub subTENPO_In_Syori()
        ''仕入先初期処理
        If gintIn店舗in = 0 Then    '''店舗初期処理:ﾕｰｻﾞｰが店舗指定できない店舗
            txtCond1_F.Text = Format(0, "####0")           ''店舗コード(FROM)
            lblCond1_F_Nm.Text = ""                      ''店舗名称(FROM)
            txtCond1_T.Text = Format(99999, "####0")      ''店舗コード(TO)
            lblCond1_T_Nm.Text = ""                      ''店舗名称(TO)
        Else
            txtCond1_F.Text = Format(gintIn店舗in, "####0")   ''店舗コード(FROM)
            lblCond1_F_Nm.Text = fncTENPO_Get(gintIn店舗in)
            txtCond1_T.Text = Format(gintIn店舗in, "####0")    ''店舗コード(TO)
            lblCond1_T_Nm.Text = fncTENPO_Get(gintIn店舗in)

        End If

    End Sub
    Private Sub txtTenpo_F_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTenpo_F.GotFocus

        If mclDate.Visible = True Then
            mclDate.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Enter or Tab sets mblnFromTo when flag character 8 of str店舗 is "1". The LostFocus handler
    ''' that follows reads and clears it.
    ''' </summary>
    Private Sub txtTenpo_F_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTenpo_F.KeyDown
        ''入力＋ファンクションキー制御
        If e.KeyCode = Keys.Enter Or _
            e.KeyCode = Keys.Tab Then
            If str店舗(8) = "1" Then
                mblnFromTo = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' A pending cancel, or an error value in the box, skips the lookup. The cancel flag is then
    ''' re-derived from txtDENP_F so the next field's handler sees it.
    ''' </summary>
    Private Sub txtTenpo_F_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTenpo_F.LostFocus

        If mblnChk_Cancel = True Or txtTenpo_F.NnsErrValue Then
            ''処理なし
        Else
            Call subTENPO_F_IN()
        End If
        ''2005/12/28
        mblnChk_Cancel = False
        If txtDENP_F.NnsErrValue Then
            mblnChk_Cancel = True
        End If
        ' With copy mode on and a non-zero From, the code and its name are copied to To. A From of
        ' 0 leaves To untouched.
        If mblnFromTo Then
            If Val(txtTenpo_F.Text) <> 0 Then
                txtTenpo_T.Text = txtTenpo_F.Text
                lblTENPO_T_Nm.Text = lblTENPO_F_Nm.Text
            End If
        End If
        mblnFromTo = False

    End Sub

    ''' <summary>
    ''' Normalizes the From store box. Empty text compares equal to Nothing in VB string comparison,
    ''' so an empty box becomes 0.
    ''' </summary>
    Private Sub subTENPO_F_IN()
        Dim intTENPO_CD As Integer

        If txtTenpo_F.Text = Nothing Then
            intTENPO_CD = 0                                     ''店舗コード(FROM)


            lblTENPO_F_Nm.Text = ""                             ''店舗名称(FROM)
        Else
            intTENPO_CD = txtTenpo_F.Text                  ''店舗コード(FROM)
        End If

        txtTenpo_F.Text = Format(intTENPO_CD, "####0")


        ' Looked up again after formatting, so the label always matches the code now in the box.
        lblTENPO_F_Nm.Text = fncTENPO_Get(intTENPO_CD)

    End Sub

    ''' <summary>
    ''' The cancel flag is set and then reset to False below, so only the txtDENP_F error state
    ''' carries forward.
    ''' </summary>
    Private Sub txtTenpo_T_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTenpo_T.LostFocus
        If mblnChk_Cancel = True Or txtTenpo_T.NnsErrValue Then
            mblnChk_Cancel = True
        Else
            subTENPO_T_In()
        End If

        ''2005/12/28
        mblnChk_Cancel = False
        If txtDENP_F.NnsErrValue Then
            mblnChk_Cancel = True
        End If

    End Sub
    ''' <summary>
    ''' Normalizes the To store box (empty means 99999) and checks the range. The message line is
    ''' cleared first so an earlier range error does not linger.
    ''' </summary>
    Private Sub subTENPO_T_In()
        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)

        Dim intTENPO_CD As Integer

        If txtTenpo_T.Text = Nothing Then
            intTENPO_CD = 99999                                 ''店舗コード(TO)

            lblTENPO_T_Nm.Text = ""                             ''店舗名称(TO)
        Else
            intTENPO_CD = txtTenpo_T.Text                       ''店舗コード(TO)
        End If

        txtTenpo_T.Text = Format(intTENPO_CD, "####0")

        lblTENPO_T_Nm.Text = fncTENPO_Get(intTENPO_CD)

        With gobjCommDB
            ' When From is greater than To, message (0,16) is shown prefixed by the store label,
            ' and focus goes back to To.
            If CInt(txtTenpo_F.Text) > CInt(txtTenpo_T.Text) Then
                .FncGET_MSG(0, 16)     ''(-16) " " & lblTenpo.Text & "の"
                CntFP.mcntFPstrMsg = lblTENPO.Text & "の" & .mstrMsg_2
                CntFP.cntsubFP_Disp(5)
                txtTenpo_T.Focus()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Rows.Find needs a primary key on gdtbTENPO, keyed by store code. An unknown code gives "",
    ''' and names are cut to at most 20 characters.
    ''' </summary>
    Private Function fncTENPO_Get(ByVal intTENPO As Integer) As String

        Dim drwData As System.Data.DataRow ''行オブジェクト

        drwData = gdtbTENPO.Rows.Find(intTENPO)
        If drwData Is Nothing Then
            fncTENPO_Get = ""
        Else
            fncTENPO_Get = Mid(drwData("NM"), 1, 20)
        End If

    End Function


    ''' <summary>
    ''' Passes 1 for the store From box. The To box passes 2, and the staff boxes pass 5 and 6.
    ''' </summary>
    Private Sub txtTenpo_F_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTenpo_F.DoubleClick

        ''スマートウィンドウ表示
        Call subHome_Key_Down(1)

    End Sub

    Private Sub txtTenpo_T_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTenpo_T.DoubleClick

        ''スマートウィンドウ表示
        Call subHome_Key_Down(2)

    End Sub

    ''' <summary>
    ''' Both combos bind to the same table object, so on one form they share a single position in
    ''' the form's binding context.
    ''' </summary>
    Private Sub subCboTenpo_FT_Set() ''店舗
        ''Cboにコードを紐付けます。
        cboTenpo_F.DataSource = gdtbTENPO
        cboTenpo_F.DisplayMember = "NM"

        cboTenpo_T.DataSource = gdtbTENPO
        cboTenpo_T.DisplayMember = "NM"
    End Sub


    ''' <summary>
    ''' The combo widens to 170 so names are readable, then shrinks back to 20 when it closes.
    ''' </summary>
    Private Sub cboTenpo_F_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTenpo_F.DropDown
        cboTenpo_F.Width = 170
        cboTenpo_F.MaxDropDownItems = 10
    End Sub


    Private Sub cboTenpo_F_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTenpo_F.DropDownClosed
        cboTenpo_F.Width = 20
        txtTenpo_T.Focus()
    End Sub

    Private Sub cboTenpo_F_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTenpo_F.SelectionChangeCommitted

        Dim drw_Tenpo As DataRow

        ' SelectedIndex is used as a row index into the table, which relies on the combo list
        ' following the table's row order.
        drw_Tenpo = gdtbTENPO.Rows(cboTenpo_F.SelectedIndex())
        cboTenpo_F.Width = 20

        txtTenpo_F.Text = Format(CInt(drw_Tenpo.Item("CD")), "####0")
        ' The name is copied in full here, while fncTENPO_Get cuts it to 20 characters.
        lblTENPO_F_Nm.Text = drw_Tenpo.Item("NM")

        txtTenpo_F.Focus()

    End Sub

    Private Sub cboTenpo_T_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTenpo_T.DropDown
        cboTenpo_T.Width = 170
        cboTenpo_T.MaxDropDownItems = 10

    End Sub

    Private Sub cboTenpo_T_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTenpo_T.DropDownClosed
        cboTenpo_T.Width = 20
        txtTenpo_T.Focus()
    End Sub

    Private Sub cboTenpo_T_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTenpo_T.SelectionChangeCommitted

        Dim drw_Tenpo As DataRow

        drw_Tenpo = gdtbTENPO.Rows(cboTenpo_T.SelectedIndex())
        cboTenpo_T.Width = 20

        txtTenpo_T.Text = Format(CInt(drw_Tenpo.Item("CD")), "####0")
        lblTENPO_T_Nm.Text = drw_Tenpo.Item("NM")
        ' Picking a To store runs the same range check as typing one. Focus moves on to txtCond1_F
        ' only when the range is valid.
        If CInt(txtTenpo_F.Text) > CInt(txtTenpo_T.Text) Then
            gobjCommDB.FncGET_MSG(0, 16)     ''(-16) " " & lblTenpo.Text & "の"
            CntFP.mcntFPstrMsg = lblTENPO.Text & "の" & gobjCommDB.mstrMsg_2
            CntFP.cntsubFP_Disp(5)
            txtTenpo_T.Focus()
        Else
            txtCond1_F.Focus()
        End If

    End Sub

#End Region

#Region "  担当者 "
    ''' <summary>
    ''' A staff code of 0 means open: From 0 and To 9999999999999 with empty names. Otherwise both
    ''' ends are pinned to that staff member, and unlike the store fields they stay editable.
    ''' </summary>
    Private Sub subHead_Disp_担当者()

        ''初期処理
        If glngIn担当者 = 0 Then    '''担当者初期処理:ﾕｰｻﾞｰが担当者指定できない担当者
            txtTANTO_F.Text = Format(0, "############0")           ''担当者コード(FROM)
            lblTANTO_F_Nm.Text = ""                      ''担当者名称(FROM)
            txtTANTO_T.Text = Format(9999999999999, "############0")      ''担当者コード(TO)
            lblTANTO_T_Nm.Text = ""                      ''担当者名称(TO)
        Else
            txtTANTO_F.Text = Format(glngIn担当者, "############0")   ''担当者コード(FROM)
            lblTANTO_F_Nm.Text = FncTANTO_Get(glngIn担当者)
            txtTANTO_T.Text = Format(glngIn担当者, "############0")    ''担当者コード(TO)
            lblTANTO_T_Nm.Text = FncTANTO_Get(glngIn担当者)
        End If

    End Sub

    ''' <summary>
    ''' Same copy-flag rule as the store From box, using flag character 8 of str担当者.
    ''' </summary>
    Private Sub txtTANTO_F_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTANTO_F.KeyDown
        ''入力＋ファンクションキー制御
        If e.KeyCode = Keys.Enter Or _
            e.KeyCode = Keys.Tab Then
            If str担当者(8) = "1" Then
                mblnFromTo = True
            End If
        End If

    End Sub

    Private Sub txtTANTO_F_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTANTO_F.LostFocus

        If mblnChk_Cancel = True Or txtTANTO_F.NnsErrValue Then
            ''処理なし
        Else
            Call subTANTO_F_IN()
        End If

        ''2005/12/28
        mblnChk_Cancel = False
        If txtDENP_F.NnsErrValue Then
            mblnChk_Cancel = True
        End If

        ' Copies From to To only for a non-zero From, then always clears the flag so it cannot
        ' leak into a later field.
        If mblnFromTo Then
            If Val(txtTANTO_F.Text) <> 0 Then
                txtTANTO_T.Text = txtTANTO_F.Text
                lblTANTO_T_Nm.Text = lblTANTO_F_Nm.Text
            End If
        End If
        mblnFromTo = False
    End Sub

    ''' <summary>
    ''' Staff codes are Long because they can reach 13 digits. Empty text becomes 0.
    ''' </summary>
    Private Sub subTANTO_F_IN()
        Dim lngTANTO_CD As Long

        If txtTANTO_F.Text = Nothing Then
            lngTANTO_CD = 0     ''担当者コード(FROM)

            lblTANTO_F_Nm.Text = ""                             ''担当者名称(FROM)
        Else
            lngTANTO_CD = txtTANTO_F.Text                  ''担当者コード(FROM)
        End If

        txtTANTO_F.Text = Format(lngTANTO_CD, "############0")


        lblTANTO_F_Nm.Text = FncTANTO_Get(lngTANTO_CD)


    End Sub

    Private Sub txtTANTO_T_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTANTO_T.LostFocus
        If mblnChk_Cancel = True Or txtTANTO_T.NnsErrValue Then
            ''処理なし
        Else
            Call subTANTO_T_In()
        End If
        ''2005/12/28
        mblnChk_Cancel = False
        If txtDENP_F.NnsErrValue Then
            mblnChk_Cancel = True
        End If

    End Sub
    ''' <summary>
    ''' Empty To means the open bound 9999999999999. A From greater than To shows message (0,16)
    ''' prefixed by the staff label and returns focus to To.
    ''' </summary>
    Private Sub subTANTO_T_In()
        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)

        Dim lngTANTO_CD As Long

        If txtTANTO_T.Text = Nothing Then
            lngTANTO_CD = 9999999999999                                 ''担当者コード(TO)

            lblTANTO_T_Nm.Text = ""                             ''担当者名称(TO)
        Else
            lngTANTO_CD = txtTANTO_T.Text                       ''担当者コード(TO)
        End If

        txtTANTO_T.Text = Format(lngTANTO_CD, "############0")

        lblTANTO_T_Nm.Text = FncTANTO_Get(lngTANTO_CD)

        If CLng(txtTANTO_F.Text) > CLng(txtTANTO_T.Text) Then
            gobjCommDB.FncGET_MSG(0, 16)     ''(-16) " " & lblTANTO.Text & "の"
            CntFP.mcntFPstrMsg = lblTANTO.Text & "の" & gobjCommDB.mstrMsg_2
            CntFP.cntsubFP_Disp(5)
            txtTANTO_T.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same lookup rules as fncTENPO_Get: keyed by staff code on gdtbTANTO's primary key, "" when
    ''' not found, name cut to 20 characters.
    ''' </summary>
    Private Function FncTANTO_Get(ByVal lngTANTO As Long) As String

        Dim drwData As System.Data.DataRow ''行オブジェクト

        drwData = gdtbTANTO.Rows.Find(lngTANTO)
        If drwData Is Nothing Then
            FncTANTO_Get = ""
        Else
            FncTANTO_Get = Mid(drwData("NM"), 1, 20)
        End If

    End Function


    Private Sub txtTANTO_F_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTANTO_F.DoubleClick
        ''スマートウィンドウ表示
        Call subHome_Key_Down(5)
    End Sub

    Private Sub txtTANTO_T_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTANTO_T.DoubleClick
        ''スマートウィンドウ表示
        Call subHome_Key_Down(6)
    End Sub

    Private Sub subCboTanto_FT_Set() ''担当者
        ''Cboにコードを紐付けます。
        cboTanto_F.DataSource = gdtbTANTO
        cboTanto_F.DisplayMember = "NM"

        cboTanto_T.DataSource = gdtbTANTO
        cboTanto_T.DisplayMember = "NM"
    End Sub

    Private Sub cboTanto_F_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTanto_F.DropDown
        cboTanto_F.Width = 170
        cboTanto_F.MaxDropDownItems = 10

    End Sub

    Private Sub cboTanto_F_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTanto_F.DropDownClosed
        cboTanto_F.Width = 20
        txtTANTO_T.Focus()
    End Sub

    Private Sub cboTanto_F_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTanto_F.SelectionChangeCommitted

        Dim drw_TANTO As DataRow

        ' The index is mapped to a table row, so list order must match row order.
        drw_TANTO = gdtbTANTO.Rows(cboTanto_F.SelectedIndex())
        cboTanto_F.Width = 20

        txtTANTO_F.Text = Format(CLng(drw_TANTO.Item("CD")), "#############0")
        lblTANTO_F_Nm.Text = drw_TANTO.Item("NM")

        txtTANTO_T.Focus()

    End Sub

    Private Sub cboTanto_T_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTanto_T.DropDown
        cboTanto_T.Width = 170
        cboTanto_T.MaxDropDownItems = 10
    End Sub

    Private Sub cboTanto_T_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTanto_T.DropDownClosed
        cboTanto_T.Width = 20
        txtTANTO_T.Focus()
    End Sub

    Private Sub cboTanto_T_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTanto_T.SelectionChangeCommitted

        Dim drw_TANTO As DataRow

        drw_TANTO = gdtbTANTO.Rows(cboTanto_T.SelectedIndex())
        cboTanto_T.Width = 20

        txtTANTO_T.Text = Format(CLng(drw_TANTO.Item("CD")), "############0")
        lblTANTO_T_Nm.Text = drw_TANTO.Item("NM")
        ' On a valid range focus moves to txtDENP_F, otherwise back to To after the message.
        If CLng(txtTANTO_F.Text) > CLng(txtTANTO_T.Text) Then
            gobjCommDB.FncGET_MSG(0, 16)     ''(-16) " " & lblTANTO.Text & "の"
            CntFP.mcntFPstrMsg = lblTANTO.Text & "の" & gobjCommDB.mstrMsg_2
            CntFP.cntsubFP_Disp(5)
            txtTANTO_T.Focus()
        Else
            txtDENP_F.Focus()
        End If
    End Sub

#End Region
#Region "  振替 "
    ''' <summary>
    ''' Fills Cond1 with a subject-code range: open (0 to 9999999999) when glngIn振替Sub is 0,
    ''' otherwise pinned to that code with names from FncSName_Get.
    ''' </summary>
    Private Sub subFURIKAE_Syori()
        If glngIn振替Sub = 0 Then
            txtCond1_F.Text = Format(0, "####0")           ''科目コード(FROM)
            lblCond1_F_Nm.Text = ""                      ''科目名称(FROM)
            txtCond1_T.Text = Format(9999999999, "#########0")      ''科目コード(TO)
            lblCond1_T_Nm.Text = ""                      ''科目名称(TO)
        Else
            txtCond1_F.Text = Format(glngIn振替Sub, "#########0")   ''科目コード(FROM)
            lblCond1_F_Nm.Text = FncSName_Get(glngIn振替Sub)
            txtCond1_T.Text = Format(glngIn振替Sub, "#########0")    ''科目コード(TO)
            lblCond1_T_Nm.Text = FncSName_Get(glngIn振替Sub)
        End If

    End Sub
    ''' <summary>
    ''' The lookup key is (kind, code), so gdtbSNAME needs a two-column primary key in that order.
    ''' Kind is 9 for 11 and 10 for 12. Any other gintIn区分 leaves it 0.
    ''' </summary>
    Private Function FncSName_Get(ByVal lngSUB As Long) As String
        Dim intSUBKBN As Integer
        Dim strTemp(1) As Object
        Dim drwData As System.Data.DataRow ''行オブジェクト
        ''科目取得
        If gintIn区分 = 11 Then
            intSUBKBN = 9
        End If
        If gintIn区分 = 12 Then
            intSUBKBN = 10

        End If
        strTemp(0) = intSUBKBN
        strTemp(1) = lngSUB
        drwData = gdtbSNAME.Rows.Find(strTemp)
        If drwData Is Nothing Then
            FncSName_Get = ""
        Else
            FncSName_Get = Mid(drwData("NM"), 1, 20)
        End If

    End Function

#End Region

#Region "  処理日付 "
    ''' <summary>
    ''' 99999999 opens the range fully. 0 sets one month back to today. Any other value is a single
    ''' yyyyMMdd day used for both ends.
    ''' </summary>
    Private Sub subHead_Disp_処理日付()
        ''日付初期処理
        If gintIn処理日付 = 99999999 Then
            txtSDate_F.Text = "0000/00/00"
            txtSDate_T.Text = "9999/99/99"
        ElseIf gintIn処理日付 = 0 Then
            txtSDate_F.Text = Format(Now.AddMonths(-1), "yyyy/MM/dd")
            txtSDate_T.Text = Format(Now, "yyyy/MM/dd")
        Else
            txtSDate_F.Text = Format(gintIn処理日付, "0000/00/00")
            txtSDate_T.Text = Format(gintIn処理日付, "0000/00/00")
        End If

    End Sub

#End Region

#Region "  伝票日付 "
    ''' <summary>
    ''' Slip number 237 forces the open date range by overwriting gintIn伝票日付. Slip number 39 fills
    ''' the terminal-number range instead of dates, where 0 means 0 to 9999.
    ''' </summary>
    Private Sub subHead_Disp_伝票日付()

        ''伝票日付初期処理
        If gintInDenpNo = 237 Then
            gintIn伝票日付 = 99999999
        End If
        If gintInDenpNo = 39 Then
            If gintIn端末番号 = 0 Then
                txtHTNO_F.Text = "0"
                txtHTNO_T.Text = "9999"

            Else
                txtHTNO_F.Text = Format(gintIn端末番号, "###0")
                txtHTNO_T.Text = Format(gintIn端末番号, "###0")
            End If
        Else
            If gintIn伝票日付 = 99999999 Then
                txtDDate_F.Text = "0000/00/00"
                txtDDate_T.Text = "9999/99/99"
            ElseIf gintIn伝票日付 = 0 Then
                txtDDate_F.Text = Format(Now.AddMonths(-1), "yyyy/MM/dd")
                txtDDate_T.Text = Format(Now, "yyyy/MM/dd")
            Else
                txtDDate_F.Text = Format(gintIn伝票日付, "0000/00/00")
                txtDDate_T.Text = Format(gintIn伝票日付, "0000/00/00")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reads the system record for the current company and returns the first allowed date as
    ''' yyyyMMdd, which is the lock date plus one day. It also stores the raw lock value in a global
    ''' as a side effect.
    ''' </summary>
    Private Function FncHead_Disp_禁止日付() As Integer
        Dim int禁止日付 As Integer
        Dim dtm禁止日付 As Date

        With gobjSystm
            .subシステム_Clear_All()
            .mudtSYSTM(0).mintKAISYA = gintIni会社
            .fncシステム_get()
            '禁止日付
            If gintInDenpNo = 35 Then
                gintUri_LockDate = .mudtSYSTM(0).mintURILOCK


                ' The stored integer is formatted as yyyy/MM/dd and tested. A value such as 0
                ' gives "0000/00/00", which is not a date, so 0 is returned.
                If IsDate(Format(.mudtSYSTM(0).mintURILOCK, "0000/00/00")) Then
                    dtm禁止日付 = Format(.mudtSYSTM(0).mintURILOCK, "0000/00/00")
                    ' AddDays handles month and year rollover, so a lock on the last day of a
                    ' month yields the first day of the next.
                    int禁止日付 = Format(dtm禁止日付.AddDays(1), "yyyyMMdd")
                Else
                    int禁止日付 = 0
                End If
            Else
                gintSiire_LockDate = .mudtSYSTM(0).mintSIRLOCK

                If IsDate(Format(.mudtSYSTM(0).mintSIRLOCK, "0000/00/00")) Then
                    dtm禁止日付 = Format(.mudtSYSTM(0).mintSIRLOCK, "0000/00/00")
                    int禁止日付 = Format(dtm禁止日付.AddDays(1), "yyyyMMdd")
                Else
                    int禁止日付 = 0
                End If

            End If

        End With

        Return int禁止日付
    End Function
    Private Sub txtSDate_F_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSDate_F.KeyDown
        ''処理日付
        ''入力＋ファンクションキー制御
        If e.KeyCode = Keys.Enter Or _
                e.KeyCode = Keys.Tab Then
            ' The processing-date flag is read at index 12, unlike the fixed index 8 used for
            ' store and staff.
            If str処理日付(12) = "1" Then
                mblnFromTo = True
            End If
        End If
    End Sub

#End Region

End Class
