' Checks the date and slip-number range boxes of the search form, then builds the stocktaking slip
' query and fills the result grid. Each From date box's LostFocus tests the date against a lock
' date when gintInMode is 1. If mblnFromTo was set by a Return or Tab KeyDown, it also copies From
' into To. Each To box's LostFocus repeats the lock test and then reports a From later than To.
' The date boxes share mblnChk_Cancel: a box left holding an error value sets it, so the next date
' box's LostFocus skips its checks and then clears it. sub39棚卸伝票_SQL_Make writes the query text
' into mstrSQL, and sub39棚卸伝票_Data writes the rows of mdtbData into the grid mrsDENP.
Option Strict Off
Option Explicit On

Imports clsCommDB.mclsCommDB

Partial Public Class mFrmDENP_GET
    Inherits System.Windows.Forms.Form

    'SQL文

    '日付期間(伝票日付) LostFocus
    '(改訂履歴)
    '2004.02.09
    '　　　　　　　　（仕入、移動、検品、返品、発注のＬｏｃｋ月（レコード更新月）の制御を追加）
    '2009.09.29    No.507 Upd.'04/05/31 
    Private Sub txtSDate_F_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSDate_F.LostFocus
        ' The lock checks run only when the previous date box did not leave mblnChk_Cancel set and
        ' the To box holds no error value. Dates are compared as numbers with the slashes removed,
        ' so 2004/02/09 becomes 20040209, which is refused when the lock date is 20040229.
        If Not (mblnChk_Cancel Or txtSDate_T.NnsErrValue) Then
            'Ｌｏｃｋ月チェック '2004.02.09
            If gintInMode = 1 Then
                ' When gintInDenpNo is 35 the date is checked against gintUri_LockDate with
                ' message 51; any other value uses gintSiire_LockDate with message 52. A lock date
                ' of 0 turns the check off.
                If gintInDenpNo = 35 Then
                    If gintUri_LockDate <> 0 Then
                        If CInt(Replace(txtSDate_F.Text, "/", "")) <= gintUri_LockDate Then
                            gobjCommDB.FncGET_MSG(0, 51)
                            MsgBox(lblSDate.Text & "は" & gobjCommDB.mstrMsg_2, vbOKOnly, "注意")
                            ' Clearing mblnFromTo on refusal stops the refused From date from
                            ' being copied into To further down.
                            mblnFromTo = False
                            txtSDate_F.Focus()
                        End If
                    End If
                Else
                    'No.507 Upd.'04/05/31 
                    If gintSiire_LockDate <> 0 Then
                        If CInt(Replace(txtSDate_F.Text, "/", "")) <= gintSiire_LockDate Then
                            gobjCommDB.FncGET_MSG(0, 52)
                            MsgBox(lblSDate.Text & "は" & gobjCommDB.mstrMsg_2, vbOKOnly, "注意")
                            mblnFromTo = False
                            txtSDate_F.Focus()
                        End If
                    End If
                End If
            End If
        End If

        ' mblnChk_Cancel is reset here and set again only if this box holds an error value, so the
        ' next date box's LostFocus skips its lock check.
        mblnChk_Cancel = False
        If txtSDate_F.NnsErrValue Then mblnChk_Cancel = True
        'FROM期間入力後TAB押して期間TOまで入力されない場合自動で入れる処理
        If mblnFromTo = True Then
            ' Only a real date is copied: 20040209 formats back to 2004/02/09 and passes IsDate,
            ' while 20041332 gives 2004/13/32 and is not copied.
            If IsDate(Format(Val(Replace(txtSDate_F.Text, "/", "")), "0000/00/00")) Then
                txtSDate_T.Text = txtSDate_F.Text
            End If
        End If
        ' The flag is good for one exit only, whether or not the copy happened.
        mblnFromTo = False
    End Sub

    Private Sub txtSDate_T_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSDate_T.GotFocus
        If mclDate.Visible = True Then mclDate.Visible = False
    End Sub

    Private Sub txtSDate_T_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSDate_T.LostFocus
        '有効日付チェック
        If Not (mblnChk_Cancel Or txtSDate_T.NnsErrValue) Then
            'Ｌｏｃｋ月チェック '2004.02.09
            If gintInMode = 1 Then
                ' The lock rules are the same as for the From box, but a refusal leaves at once.
                ' The range check and the mblnChk_Cancel reset below then do not run.
                If gintInDenpNo = 35 Then
                    If gintUri_LockDate <> 0 Then
                        If CInt(Replace(txtSDate_T.Text, "/", "")) <= gintUri_LockDate Then
                            gobjCommDB.FncGET_MSG(0, 51)
                            MsgBox(lblSDate.Text & "は" & gobjCommDB.mstrMsg_2, vbOKOnly, "注意")
                            mblnFromTo = False
                            txtSDate_T.Focus()
                            Exit Sub
                        End If
                    End If
                Else
                    'No.507 Upd.'04/05/31 
                    If gintSiire_LockDate <> 0 Then
                        If CInt(Replace(txtSDate_T.Text, "/", "")) <= gintSiire_LockDate Then
                            gobjCommDB.FncGET_MSG(0, 52)
                            MsgBox(lblSDate.Text & "は" & gobjCommDB.mstrMsg_2, vbOKOnly, "注意")
                            mblnFromTo = False
                            txtSDate_T.Focus()
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' The message area is cleared before the range check, so an earlier range error is not
            ' left on show once the range is corrected.
            CntFP.mcntFPstrMsg = ""
            CntFP.cntsubFP_Disp(5)

            With gobjCommDB
                ' A From later than To, such as 20040301 to 20040209, puts message 16 after the
                ' label into the CntFP message area rather than a dialog, and sends focus back to
                ' To.
                If CInt(Replace(txtSDate_F.Text, "/", "")) > CInt(Replace(txtSDate_T.Text, "/", "")) Then
                    gobjCommDB.FncGET_MSG(0, 16)
                    CntFP.mcntFPstrMsg = lblSDate.Text & "の" & gobjCommDB.mstrMsg_2
                    CntFP.cntsubFP_Disp(5)
                    txtSDate_T.Focus()
                End If
            End With
        End If

        mblnChk_Cancel = False
        If txtSDate_T.NnsErrValue Then mblnChk_Cancel = True
    End Sub

    Private Sub txtDDate_F_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDDate_F.GotFocus
        If mclDate.Visible = True Then mclDate.Visible = False
    End Sub

    Private Sub txtDDate_F_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtDDate_F.KeyDown
        '＊＊この処理(起こし後TABで抜けた時でも入力として判断)
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Return Or _
        eventArgs.KeyCode = System.Windows.Forms.Keys.Tab Then
            ' Index 12 of str伝票日付 is "1" when a From value should be copied into To on
            ' Return or Tab.
            If str伝票日付(12) = "1" Then
                mblnFromTo = True
            End If
        End If
    End Sub

    '日付期間(伝票日付) LostFocus
    Private Sub txtDDate_F_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDDate_F.LostFocus
        ' The lock-month rules here match those of the SDate range, with lblDDate used in the
        ' message.
        If Not (mblnChk_Cancel Or txtDDate_T.NnsErrValue) Then
            'Ｌｏｃｋ月チェック '2004.02.09
            If gintInMode = 1 Then
                If gintInDenpNo = 35 Then
                    If gintUri_LockDate <> 0 Then
                        If CInt(Replace(txtDDate_F.Text, "/", "")) <= gintUri_LockDate Then
                            gobjCommDB.FncGET_MSG(0, 51)
                            MsgBox(lblDDate.Text & "は" & gobjCommDB.mstrMsg_2, vbOKOnly, "注意")
                            mblnFromTo = False
                            txtDDate_F.Focus()
                        End If
                    End If
                Else
                    'No.507 Upd.'04/05/31 
                    If gintSiire_LockDate <> 0 Then
                        If CInt(Replace(txtDDate_F.Text, "/", "")) <= gintSiire_LockDate Then
                            gobjCommDB.FncGET_MSG(0, 52)
                            MsgBox(lblDDate.Text & "は" & gobjCommDB.mstrMsg_2, vbOKOnly, "注意")
                            mblnFromTo = False
                            txtDDate_F.Focus()
                        End If
                    End If
                End If
            End If
        End If

        mblnChk_Cancel = False
        If txtDDate_F.NnsErrValue Then mblnChk_Cancel = True

        'FROM期間入力後TAB押して期間TOまで入力されない場合自動で入れる処理
        If mblnFromTo = True Then
            ' The same real-date test as for the SDate box guards the copy of From into To.
            If IsDate(Format(Val(Replace(txtDDate_F.Text, "/", "")), "0000/00/00")) Then
                txtDDate_T.Text = txtDDate_F.Text
            End If
        End If
        mblnFromTo = False
    End Sub

    Private Sub txtDDate_T_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDDate_T.GotFocus
        If mclDate.Visible = True Then mclDate.Visible = False
    End Sub

    Private Sub txtDDate_T_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDDate_T.LostFocus
        '有効日付チェック
        If Not (mblnChk_Cancel Or txtDDate_T.NnsErrValue) Then
            'Ｌｏｃｋ月チェック '2004.02.09
            If gintInMode = 1 Then
                If gintInDenpNo = 35 Then
                    If gintUri_LockDate <> 0 Then
                        If CInt(Replace(txtDDate_T.Text, "/", "")) <= gintUri_LockDate Then
                            gobjCommDB.FncGET_MSG(0, 51)
                            MsgBox(lblDDate.Text & "は" & gobjCommDB.mstrMsg_2, vbOKOnly, "注意")
                            txtDDate_T.Focus()
                            Exit Sub
                        End If
                    End If
                Else
                    'No.507 Upd.'04/05/31 
                    If gintSiire_LockDate <> 0 Then
                        If CInt(Replace(txtDDate_T.Text, "/", "")) <= gintSiire_LockDate Then
                            gobjCommDB.FncGET_MSG(0, 52)
                            MsgBox(lblDDate.Text & "は" & gobjCommDB.mstrMsg_2, vbOKOnly, "注意")
                            txtDDate_T.Focus()
                            Exit Sub
                        End If
                    End If
                End If
            End If

            CntFP.mcntFPstrMsg = ""
            CntFP.cntsubFP_Disp(5)

            With gobjCommDB
                ' This is the same From-after-To check as for the SDate range, reported with the
                ' lblDDate label.
                If CInt(Replace(txtDDate_F.Text, "/", "")) > CInt(Replace(txtDDate_T.Text, "/", "")) Then
                    .FncGET_MSG(0, 16)
                    CntFP.mcntFPstrMsg = lblDDate.Text & "の" & .mstrMsg_2
                    CntFP.cntsubFP_Disp(5)
                    txtDDate_T.Focus()
                End If
            End With
        End If

        mblnChk_Cancel = False
        If txtDDate_T.NnsErrValue Then mblnChk_Cancel = True
    End Sub

    ''' <summary>
    ''' Return or Tab sets the flag for the From-to-To copy done in txtHTNO_F_LostFocus.
    ''' </summary>
    Private Sub txtHTNO_F_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtHTNO_F.KeyDown
        '＊＊この処理(起こし後TABで抜けた時でも入力として判断)
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Return Or _
          eventArgs.KeyCode = System.Windows.Forms.Keys.Tab Then
            If str伝票日付(12) = "1" Then
                mblnFromTo = True
            End If
        End If
    End Sub

    Private Sub txtHTNO_F_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHTNO_F.LostFocus
        ' Only a nonzero number is copied. Val gives 0 for an empty box or for "0", so To keeps
        ' its own value then.
        If mblnFromTo = True Then
            If Val(txtHTNO_F.Text) <> 0 Then
                txtHTNO_T.Text = txtHTNO_F.Text
            End If
        End If
        mblnFromTo = False
    End Sub

    Private Sub txtHTNO_T_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHTNO_T.LostFocus
        With gobjCommDB
            ' The ends are compared as integers, so 12 against 9 is an error even though "12"
            ' sorts before "9" as text.
            If CInt(txtHTNO_F.Text) > CInt(txtHTNO_T.Text) Then
                .FncGET_MSG(0, 16)
                CntFP.mcntFPstrMsg = lblDDate.Text & "の" & .mstrMsg_2
                CntFP.cntsubFP_Disp(5)
                txtHTNO_T.Focus()
            End If
        End With
    End Sub


    ''' <summary>
    ''' On double-click each date box passes its own code to subHome_Key_Down: 81 and 82 for the
    ''' SDate range, 83 and 84 for the DDate range.
    ''' </summary>
    Private Sub txtSDate_F_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSDate_F.DoubleClick
        Call subHome_Key_Down(81)
    End Sub

    Private Sub txtSDate_T_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSDate_T.DoubleClick
        Call subHome_Key_Down(82)
    End Sub

    Private Sub txtDDate_F_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDDate_F.DoubleClick
        Call subHome_Key_Down(83)
    End Sub

    Private Sub txtDDate_T_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDDate_T.DoubleClick
        Call subHome_Key_Down(84)
    End Sub

    '............................................................
    '.機能    : 棚ヘッダーＴＹＰＥの処理(開始・終了棚)
    '.返り値  : 無し
    Private Sub subTna_SYORI()
        ' A value of 0 opens the range to 0 through 99999999 and clears both name labels, and
        ' sub39棚卸伝票_SQL_Make treats exactly that range as no TANA filter. Any other value sets
        ' both ends to that one number and leaves the name labels as they were.
        If gintIn棚番号 = 0 Then
            txtCond1_F.Text = Format(0, "#######0")
            lblCond1_F_Nm.Text = ""
            txtCond1_T.Text = Format(99999999, "#######0")
            lblCond1_T_Nm.Text = ""
        Else
            txtCond1_F.Text = Format(gintIn棚番号, "#######0")
            txtCond1_T.Text = Format(gintIn棚番号, "#######0")
        End If
    End Sub

    '機能：棚卸伝票データＳＱＬ文の作成
    Private Sub sub39棚卸伝票_SQL_Make()

        ' The query is built in six parts, each seeded with its keyword, and joined into mstrSQL
        ' at the end.
        mstrSQL = ""
        mstrSQL_Main = " SELECT "
        mstrSQL_From = " FROM "
        mstrSQL_Where = " WHERE "
        mstrSQL_Group = " GROUP BY "
        mstrSQL_Order = " ORDER BY "

        ' One row is returned per TENPO, HTNO and SEQ. The other columns are reduced with MIN, and
        ' NVL turns nulls into 0.
        mstrSQL_Main = mstrSQL_Main & "  NVL(A.TENPO    , 0 ) AS TENPO "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.HTNO     , 0 ) AS HTNO  "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.SEQ      , 0 ) AS SEQ   "
        mstrSQL_Main = mstrSQL_Main & " ,MIN(NVL(A.SDATE    , 0 )) AS SDATE "
        mstrSQL_Main = mstrSQL_Main & " ,MIN(NVL(A.KUBN     , 0 )) AS KUBN "
        mstrSQL_Main = mstrSQL_Main & " ,MIN(NVL(A.DENP     , 0 )) AS DENP  "
        mstrSQL_Main = mstrSQL_Main & " ,MIN(NVL(A.TANTO    , 0 )) AS TANTO "
        mstrSQL_Main = mstrSQL_Main & " ,MIN(NVL(A.SKUBN    , 0 )) AS SKUBN  "

        mstrSQL_From = mstrSQL_From & " TNATZ A "

        ' Only rows of company gintIni会社 are read, and only those with DELDATE 0, BGYO 0 and KUBN
        ' 1.
        mstrSQL_Where = mstrSQL_Where & "       A.KAISYA   = " & gintIni会社
        mstrSQL_Where = mstrSQL_Where & " 　AND A.DELDATE  = 0 "
        mstrSQL_Where = mstrSQL_Where & " 　AND A.BGYO     = 0 "
        mstrSQL_Where = mstrSQL_Where & " 　AND A.KUBN     = 1 "  '通常棚

        '入力期間（From - To）
        mstrSQL_Where = mstrSQL_Where & "   AND A.SDATE  BETWEEN " & CInt(Replace(txtSDate_F.Text, "/", ""))
        mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(Replace(txtSDate_T.Text, "/", ""))
        ' Each optional range adds a BETWEEN filter unless From is 0 and To is at or above its
        ' all-data ceiling. The ceilings are 9999 for HTNO, 99999 for TENPO, 99999999 for TANA and
        ' DENP, and 9999999999999 for TANTO. A From of 0 with a To of 500 still filters.
        If CInt(txtHTNO_F.Text) = 0 And CInt(txtHTNO_T.Text) >= 9999 Then
            '全データ
        Else
            '入力伝票番号（From - To）
            mstrSQL_Where = mstrSQL_Where & "   AND A.HTNO  BETWEEN " & CInt(txtHTNO_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtHTNO_T.Text)
        End If
        If CInt(txtTenpo_F.Text) = 0 And CInt(txtTenpo_T.Text) >= 99999 Then
            '全データ
        Else
            mstrSQL_Where = mstrSQL_Where & "   AND A.TENPO BETWEEN " & CInt(txtTenpo_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtTenpo_T.Text)
        End If
        If CInt(txtCond1_F.Text) = 0 And CInt(txtCond1_T.Text) >= 99999999 Then
            '全データ
        Else
            '入力棚番号（From - To）
            mstrSQL_Where = mstrSQL_Where & "   AND A.TANA  BETWEEN " & CInt(txtCond1_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtCond1_T.Text)
        End If
        ' CLng is used here because the TANTO ceiling of 9999999999999 lies beyond the Integer
        ' range.
        If CLng(txtTANTO_F.Text) = 0 And CLng(txtTANTO_T.Text) >= 9999999999999 Then
            '全データ
        Else
            '担当者コード（From - To）
            mstrSQL_Where = mstrSQL_Where & "   AND A.TANTO BETWEEN " & CLng(txtTANTO_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CLng(txtTANTO_T.Text)
        End If
        If CInt(txtDENP_F.Text) = 0 And CInt(txtDENP_T.Text) >= 99999999 Then
            '全データ
        Else
            '入力区分（From - To）
            mstrSQL_Where = mstrSQL_Where & "   AND A.DENP  BETWEEN " & CInt(txtDENP_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtDENP_T.Text)
        End If

        ' Grouping by these three columns matches the select-list columns that are not wrapped in
        ' MIN.
        mstrSQL_Group = mstrSQL_Group & " A.TENPO , A.HTNO , A.SEQ "

        'ORDER BY              
        mstrSQL_Order = mstrSQL_Order & "  MIN(A.SDATE)  DESC , A.TENPO , A.SEQ DESC "

        ' Rows are sorted with the latest start date first, then by TENPO ascending and SEQ
        ' descending.
        mstrSQL = mstrSQL_Main & mstrSQL_From & mstrSQL_Where & mstrSQL_Group & mstrSQL_Order

    End Sub


    Private Function Fnc39IDX_KUBN(ByVal intIndex As Integer) As Integer
        ' Index 0 maps to kind 1; any other index leaves the Integer result at its default of 0.
        Select Case intIndex
            Case 0 '通常棚卸
                Fnc39IDX_KUBN = 1
            Case Else
        End Select
    End Function

    Private Function Fnc39KUBN_To_Name(ByVal intKubn As Integer) As String
        Dim strKubn_Name As String
        ' An unknown kind gives a single space rather than an empty string.
        strKubn_Name = " "
        Select Case intKubn
            Case 1
                strKubn_Name = "通常棚卸"
            Case Else
        End Select

        Fnc39KUBN_To_Name = strKubn_Name

    End Function

    Private Function Fnc39SKUBN_To_Name(ByVal intKubn As Integer) As String
        Dim strKubn_Name As String
        strKubn_Name = " "
        ' Only SKUBN values 0, 1 and 2 have names; any other value gives a single space.
        Select Case intKubn
            Case 0
                strKubn_Name = "棚卸伝票入力"
            Case 1
                strKubn_Name = "ＨＴ入力"
            Case 2
                strKubn_Name = "棚卸記入表入力"
            Case Else
        End Select

        Fnc39SKUBN_To_Name = strKubn_Name

    End Function

    '機能：棚卸伝票の取得データを画面に表示
    Private Sub sub39棚卸伝票_Data()
        Dim btnEditor1 As GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        Dim btnEditor2 As GrapeCity.Win.ElTabelle.Editors.ButtonEditor

        Dim i As Integer
        Dim dtRow As DataRow
        Dim Max_Count As Integer

        ' Max_Count is the last row index. An empty table gives -1, so the loop never runs and the
        ' grid is shown empty.
        Max_Count = mdtbData.Rows.Count - 1

        ' The same two button editor objects are attached to every row.
        btnEditor1 = New GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        btnEditor1.Text = "選択"

        btnEditor2 = New GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        btnEditor2.Text = "表示"

        ' The grid is hidden while rows are written and shown again after the loop.
        mrsDENP.Visible = False
        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)

        ' The row count is cleared to zero, and adding rows is allowed while each row i is
        ' written; it is turned off again after the loop.
        mrsDENP.MaxMRows = 0
        mrsDENP.AllowUserToAddMRows = True

        ' CntFP progress slot 0 holds the last index and slot 1 the current one, and mode 6
        ' redraws it on each row.
        CntFP.mcntFPintPbar(0) = Max_Count
        CntFP.mcntFPintPbar(1) = 0

        For i = 0 To Max_Count
            CntFP.mcntFPintPbar(1) = i
            CntFP.cntsubFP_Disp(6)

            ' Numeric columns are formatted as they are written, so an SDATE of 20040209 shows as
            ' 2004/02/09.
            dtRow = mdtbData.Rows.Item(i)

            '区分
            mrsDENP(i, "KUBNNM").Value = Fnc39KUBN_To_Name(CInt(dtRow("KUBN")))
            '開始日付
            mrsDENP(i, "SDATE").Value = Format(CInt(dtRow("SDATE")), "0000/00/00")
            '店舗
            mrsDENP(i, "TENPO").Value = Format(CInt(dtRow("TENPO")), "####0")       'Ver2.0.0 ADD
            mrsDENP(i, "TENPONM").Value = fncTENPO_Get(CInt(dtRow("TENPO")))
            '担当者
            mrsDENP(i, "TANTONM").Value = FncTANTO_Get(CLng(dtRow("TANTO")))
            '伝票№         
            mrsDENP(i, "DENP").Value = Format(CInt(dtRow("DENP")), "#######0")
            '連番           
            mrsDENP(i, "SUB").Value = Format(CInt(dtRow("HTNO")), "#####0")
            '連番区分           
            mrsDENP(i, "SUBNM").Value = Fnc39SKUBN_To_Name(CInt(dtRow("SKUBN")))


            mrsDENP(i, "btnMEISAI").Editor = btnEditor2

            ' The select button is added only when gintInMode is 1; the detail button goes on
            ' every row.
            If gintInMode = 1 Then
                mrsDENP(i, "btnSELECT").Editor = btnEditor1
            End If

        Next i

        mrsDENP.AllowUserToAddMRows = False

        mrsDENP.Visible = True
        mrsDENP.Focus()
        ' Setting the progress maximum back to 0 and redrawing ends the progress display.
        CntFP.mcntFPintPbar(0) = 0
        CntFP.cntsubFP_Disp(6)

    End Sub

End Class
