' Handles the first search condition (condition 1) on this form as a From/To code range, using two
' text boxes, their name labels and two narrow combo boxes beside them. When a text box loses
' focus, the code fills an empty box with a default bound and shows the name found for the typed
' code, choosing the lookup by mint伝票No; the To handler then rejects a From greater than To. The
' subCond1_..._Set routines fill the combo boxes, and picking an entry writes its code and name
' back into the matching text box, choosing by gintInDenpNo and gintIn区分 instead. Two flags are
' shared between handlers: mblnChk_Cancel skips one round of checks and is re-armed from
' txtDENP_F's error state, and mblnFromTo lets one From entry be copied into To once.
#Region "Import文は、namespaceブロックでしか宣言できません。それ以外の場所で宣言すると無視されます。"
Imports clsCommDB
Imports clsCommDB.clsCommDB
Imports clsTENPO
Imports clsTANTO
Imports clsSIIRE
Imports clsKMF
Imports clsBUMON
Imports Nns.mdlNnsMain
Imports clsSNAME
Imports clsSYSTM
Imports clsSYOHN
Imports frmMASTER_GET.mFrmMASTER_GET
Imports System.Data.OracleClient
Imports System.Windows.Forms
#End Region
Partial Public Class mFrmDENP_GET
    Inherits System.Windows.Forms.Form


#Region "Windows フォーム デザイナで必要です。"
#End Region

#Region "条件区分-1    From"
    ''' <summary>
    ''' Normalises txtCond1_F after editing: an empty box becomes the lowest bound "0" (or "1" for
    ''' case 13), and the name label is filled from the lookup that suits mint伝票No. Values of
    ''' mint伝票No not listed leave the text and label untouched.
    ''' </summary>
    Private Sub txtCond1_F_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCond1_F.LostFocus

        ' While mblnChk_Cancel is set or txtTenpo_T reports an error, all defaulting and lookup is
        ' skipped for this one focus loss; the flag is cleared below in either case.
        If mblnChk_Cancel = True Or txtTenpo_T.NnsErrValue = True Then
        Else
            'LostFocusの場合
            Select Case mint伝票No
                ' An empty box gets 0 so that the range check in txtCond1_T_LostFocus always has a
                ' number to compare.
                Case 0, 2, 8, 10            '発注伝票No(0) 2:ChkDen  入庫伝票No(2),8:伝票統計_仕入(10),
                    If txtCond1_F.Text = vbNullString Then
                        lblCond1_F_Nm.Text = ""
                        txtCond1_F.Text = Format(0, "0")
                    Else
                        lblCond1_F_Nm.Text = FncSIIRE_Get(CInt(txtCond1_F.Text))
                    End If
                Case 1, 9  '売上伝票No(1) 、伝票統計_販売(9)
                    If txtCond1_F.Text = vbNullString Then

                        lblCond1_F_Nm.Text = ""
                        txtCond1_F.Text = Format(0, "0")
                    Else
                        ' Cases 1, 9, 5 and 6 parse with CLng rather than CInt, matching their
                        ' longer codes (the To defaults are 13 and 10 digits wide).
                        lblCond1_F_Nm.Text = FncKMF_Get(CLng(txtCond1_F.Text))
                    End If
                Case 3              '（日次MENについて：日次(3)）
                    If txtCond1_F.Text = vbNullString Then
                        lblCond1_F_Nm.Text = ""
                        txtCond1_F.Text = Format(0, "0")
                    Else
                        lblCond1_F_Nm.Text = fncTENPO_Get(CInt(txtCond1_F.Text))
                    End If
                Case 4              '部門日計表(4)
                    If txtCond1_F.Text = vbNullString Then
                        lblCond1_F_Nm.Text = ""
                        txtCond1_F.Text = Format(0, "0")
                    Else
                        lblCond1_F_Nm.Text = FncBUMON_Get(CInt(txtCond1_F.Text))
                    End If
                Case 5, 6   '担当者MEN（組織マスター(5),決算チェックリスト仕入(6)
                    If txtCond1_F.Text = vbNullString Then
                        lblCond1_F_Nm.Text = ""
                        txtCond1_F.Text = Format(0, "0")
                    Else
                        lblCond1_F_Nm.Text = FncSName_Get(CLng(txtCond1_F.Text))
                    End If
                ' Case 7 has no name lookup, so the label is always cleared, even when a code was
                ' typed.
                Case 7   '入力カード
                    If txtCond1_F.Text = vbNullString Then
                        txtCond1_F.Text = Format(0, "0")
                    End If
                    lblCond1_F_Nm.Text = ""
                ' Case 13 is a two-value choice whose codes 1 and 2 match the two combo entries
                ' added by subCond1_商品組替_Set; an empty From defaults to 1, the first entry.
                Case 13
                    If txtCond1_F.Text = vbNullString Then
                        txtCond1_F.Text = "1"
                    End If
                    lblCond1_F_Nm.Text = Fnc商品組替_NM_Get(CInt(txtCond1_F.Text)) '商品組替NM取得

            End Select
        End If
        ' The flag is cleared before being recomputed, so a cancel suppresses only one LostFocus.
        ' It is set again when txtDENP_F is in error, so the next condition handler also skips its
        ' checks.
        mblnChk_Cancel = False

        If txtDENP_F.NnsErrValue = True Then
            mblnChk_Cancel = True
        End If

        ' When mblnFromTo is set and From holds a nonzero code, To is copied from From, so a
        ' single code becomes a one-value range; e.g. From 120 gives To 120 with the same name. A
        ' From of 0, the empty default, leaves To alone.
        If mblnFromTo = True AndAlso Val(txtCond1_F.Text) <> 0 Then
            txtCond1_T.Text = txtCond1_F.Text
            lblCond1_T_Nm.Text = lblCond1_F_Nm.Text
        End If

        ' mblnFromTo applies to one focus loss only.
        mblnFromTo = False
    End Sub
#End Region

#Region "条件区分-2    To"
    ''' <summary>
    ''' Normalises txtCond1_T the way the From handler does, except that an empty To becomes the
    ''' largest code of that kind; the range is then checked.
    ''' </summary>
    Private Sub txtCond1_T_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCond1_T.LostFocus

        If mblnChk_Cancel = True Or txtTenpo_T.NnsErrValue = True Then
        Else
            'LostFocusの場合
            CntFP.mcntFPstrMsg = ""
            ' Shows the emptied message through cntsubFP_Disp(5), the same call used below to show
            ' a range error, so an earlier error text does not stay visible.
            CntFP.cntsubFP_Disp(5)

            Select Case mint伝票No
                Case 0, 2, 8, 10            '発注伝票No(0) 2:ChkDen  入庫伝票No(2),8:伝票統計_仕入(10),
                    If txtCond1_T.Text = vbNullString Then
                        lblCond1_T_Nm.Text = ""
                        ' The upper default is all nines of the code width, so an empty To covers
                        ' every code from From upward; Format with "#####0" simply writes 999999.
                        txtCond1_T.Text = Format(999999, "#####0")
                    Else
                        lblCond1_T_Nm.Text = FncSIIRE_Get(CInt(txtCond1_T.Text))
                    End If
                Case 1, 9  '売上伝票No(1) 、伝票統計_販売(9)
                    If txtCond1_T.Text = vbNullString Then
                        lblCond1_T_Nm.Text = ""
                        ' Thirteen nines exceed the Integer range, which is why this case is
                        ' parsed with CLng.
                        txtCond1_T.Text = Format(9999999999999, "############0")
                    Else
                        lblCond1_T_Nm.Text = FncKMF_Get(CLng(txtCond1_T.Text))
                    End If
                Case 3              '（日次MENについて：日次(3)）
                    If txtCond1_T.Text = vbNullString Then
                        lblCond1_T_Nm.Text = ""
                        txtCond1_T.Text = Format(99999, "####0")
                    Else
                        lblCond1_T_Nm.Text = fncTENPO_Get(CInt(txtCond1_T.Text))
                    End If
                Case 4              '部門日計表(4)
                    If txtCond1_T.Text = vbNullString Then
                        lblCond1_T_Nm.Text = ""
                        txtCond1_T.Text = Format(9999, "###0")
                    Else
                        lblCond1_T_Nm.Text = FncBUMON_Get(CInt(txtCond1_T.Text))
                    End If
                Case 5, 6  '担当者MEN（組織マスター(5),決算チェックリスト仕入(6)
                    If txtCond1_T.Text = vbNullString Then
                        lblCond1_T_Nm.Text = ""
                        txtCond1_T.Text = Format(9999999999, "#########0")
                    Else
                        lblCond1_T_Nm.Text = FncSName_Get(CLng(txtCond1_T.Text))
                    End If
                Case 7   '入力カード
                    If txtCond1_T.Text = vbNullString Then
                        txtCond1_T.Text = Format(99999999, "#######0")
                    End If
                    lblCond1_T_Nm.Text = ""
                Case 13
                    If txtCond1_T.Text = vbNullString Then
                        ' An empty To in case 13 becomes 2, so the default range covers both
                        ' entries 1 and 2.
                        txtCond1_T.Text = "2"
                    End If
                    lblCond1_T_Nm.Text = Fnc商品組替_NM_Get(CInt(txtCond1_T.Text)) '商品組替NM取得

            End Select

            With gobjCommDB
                ' Both bounds are compared as Long numbers, not as strings: From "9" with To "10"
                ' passes, while From 500 with To 300 shows the correction message built from
                ' lblCond.Text and message (0,16) and returns focus to To.
                If CLng(txtCond1_F.Text) > CLng(txtCond1_T.Text) Then
                    .FncGET_MSG(0, 16) '訂正入力をしてください
                    CntFP.mcntFPstrMsg = lblCond.Text & "の" & .mstrMsg_2
                    CntFP.cntsubFP_Disp(5)
                    txtCond1_T.Focus()
                End If
            End With
        End If

        ' Uses the same one-shot cancel handling as the From handler.
        mblnChk_Cancel = False

        If txtDENP_F.NnsErrValue = True Then
            mblnChk_Cancel = True
        End If
    End Sub
#End Region

#Region "条件区分① From ｾｰﾀｰﾓｰﾄﾞ"

    'テキスト該当してからＳｈｉｆｔ＋Ｆ１
    Private Sub txtCond1_F_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCond1_F.DoubleClick
        ' A double-click passes 3 to subHome_Key_Down for the From box; the To box passes 4.
        subHome_Key_Down(3)
    End Sub

#End Region

#Region "条件区分① To ｾｰﾀｰﾓｰﾄﾞ"

    Private Sub txtCond1_T_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCond1_T.DoubleClick
        subHome_Key_Down(4)

    End Sub

#End Region

#Region "From-Toｾｯｯﾄ"
    'コンボボックスセット
    Private Sub subCond1_SIIRE_FT_Set()

        ' Both combos share one DataTable, so SelectedIndex equals the row index in gdtbSIIRE that
        ' the selection handlers read back; the store and department setters below work the same
        ' way.
        cboCond1_F.DataSource = gdtbSIIRE
        cboCond1_F.DisplayMember = "NM"

        cboCond1_T.DataSource = gdtbSIIRE
        cboCond1_T.DisplayMember = "NM"

    End Sub

    Private Sub subCond1_Tenpo_FT_Set()

        cboCond1_F.DataSource = gdtbTENPO
        cboCond1_F.DisplayMember = "NM"

        cboCond1_T.DataSource = gdtbTENPO
        cboCond1_T.DisplayMember = "NM"

    End Sub
    Private Sub subCond1_Bumon_FT_Set()

        cboCond1_F.DataSource = gdtbBUMON
        cboCond1_F.DisplayMember = "NM"

        cboCond1_T.DataSource = gdtbBUMON
        cboCond1_T.DisplayMember = "NM"

    End Sub
    Private Sub subCond1_SName9_FT_Set()
        Dim drDr As DataRow         'sNameレコード
        Dim i As Integer
        Dim mintMainMax As Integer  'gdtbSNAMEの最大件数
        mintMainMax = gdtbSNAME.Rows.Count - 1

        ' DataSource must be removed before Items can be cleared or added, because WinForms does
        ' not allow changing Items on a data-bound combo.
        cboCond1_F.DataSource = Nothing
        cboCond1_T.DataSource = Nothing


        cboCond1_F.Items.Clear()
        cboCond1_T.Items.Clear()

        ' Rows with MAIN 9 are added in table order. The selection handlers rely on this order,
        ' counting MAIN 9 rows to map a selected index back to its row.
        For i = 0 To mintMainMax
            drDr = gdtbSNAME.Rows.Item(i)
            If CInt(drDr("MAIN")) = 9 Then

                cboCond1_F.Items.Add(CStr(drDr("NM")))
                cboCond1_T.Items.Add(CStr(drDr("NM")))

            End If
        Next

    End Sub

    Private Sub subCond1_SName10_FT_Set()
        Dim drDr As DataRow         'sNameレコード
        Dim i As Integer
        Dim mintMainMax As Integer  'gdtbSNAMEの最大件数
        mintMainMax = gdtbSNAME.Rows.Count - 1

        cboCond1_F.DataSource = Nothing
        cboCond1_T.DataSource = Nothing

        cboCond1_F.Items.Clear()
        cboCond1_T.Items.Clear()
        For i = 0 To mintMainMax

            drDr = gdtbSNAME.Rows.Item(i)
            ' Same filter as above but for MAIN 10; the case 12 selection branch counts these rows
            ' in the same order.
            If CInt(drDr("MAIN")) = 10 Then

                cboCond1_F.Items.Add(CStr(drDr("NM")))
                cboCond1_T.Items.Add(CStr(drDr("NM")))

            End If
        Next

    End Sub

    Private Sub subCond1_商品組替_Set()
        cboCond1_F.DataSource = Nothing
        cboCond1_T.DataSource = Nothing

        cboCond1_F.Items.Clear()
        cboCond1_T.Items.Clear()

        ' The two entries are positional: in the case 81 selection branch, index 0 maps to code 1
        ' and index 1 to code 2.
        cboCond1_F.Items.Add("商品分解")
        cboCond1_T.Items.Add("商品分解")
        cboCond1_F.Items.Add("商品統合")
        cboCond1_T.Items.Add("商品統合")


    End Sub

    'From ------------------------------------------------
    'マウスクリック時
    Private Sub cboCond1_F_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCond1_F.DropDown
        ' The combo stays 20 pixels wide so that only its arrow shows. It widens to 170 while open
        ' so names can be read, and DropDownClosed shrinks it again.
        cboCond1_F.Width = 170
        cboCond1_F.MaxDropDownItems = 10
    End Sub
    Private Sub cboCond1_F_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCond1_F.DropDownClosed
        cboCond1_F.Width = 20   '元に戻す
        txtCond1_T.Focus()    '次のコントロールにFocusを Set
    End Sub

    'キー流し時
    Private Sub cboCond1_F_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCond1_F.SelectionChangeCommitted
        ' Writes the code and name of the picked entry into the From box. The branch is chosen by
        ' gintInDenpNo and, for 38, by gintIn区分; these must match how the combo was filled.
        Dim drDr As DataRow
        Dim mintCb_Now As Integer   'mintCb_Now への検索条件を設定する項目のIndex 番号
        Dim mintNo2 As Integer      'Mainの数を計測する
        Dim i As Integer
        Dim mintMainMax As Integer  'gdtbSNAMEの最大件数
        mintMainMax = gdtbSNAME.Rows.Count - 1

        ' The width is restored here as well, since a selection can be committed without the list
        ' having been widened.
        cboCond1_F.Width = 20

        Select Case gintInDenpNo
            Case 33, 37, 41, 337 'ｼｮｯﾋﾟｸﾞｾﾝﾀｰ仕入伝票訂正(33)、シｮｯﾋﾟﾝｸﾞｾﾝﾀｰ仕入伝票検索(37)、外部仕入伝票訂正(41)  , '800000 番台   INSERT INTO ADCPDENP
                ' SelectedIndex indexes gdtbSIIRE directly, which holds only because
                ' subCond1_SIIRE_FT_Set bound this same table.
                drDr = gdtbSIIRE.Rows(cboCond1_F.SelectedIndex)
                txtCond1_F.Text = Format(CInt(drDr("CD")), "#########0")
                lblCond1_F_Nm.Text = CStr(drDr("NM"))

            Case 38 '日次MENについて
                Select Case gintIn区分
                    Case 0, 1
                        drDr = gdtbTENPO.Rows(cboCond1_F.SelectedIndex)
                        txtCond1_F.Text = Format(CInt(drDr("CD")), "#########0")
                        lblCond1_F_Nm.Text = CStr(drDr("NM"))
                    Case 3
                        drDr = gdtbBUMON.Rows(cboCond1_F.SelectedIndex)
                        txtCond1_F.Text = Format(CInt(drDr("CD")), "#########0")
                        lblCond1_F_Nm.Text = CStr(drDr("NM"))
                    Case 11
                        ' The combo holds only MAIN 9 rows, so the selected index is a position
                        ' among those rows, and mintNo2 counts them starting from -1. E.g. with
                        ' MAIN values 9, 10, 9 and index 1: row 0 makes the count 0, row 1 is
                        ' skipped, and row 2 makes it 1, so row 2's SUB and NM are taken.
                        mintCb_Now = cboCond1_F.SelectedIndex
                        mintNo2 = -1

                        For i = 0 To mintMainMax

                            drDr = gdtbSNAME.Rows.Item(i)
                            If CInt(drDr("MAIN")) = 9 Then  'その他の場合（客層）
                                mintNo2 = mintNo2 + 1
                                If mintNo2 = mintCb_Now Then
                                    txtCond1_F.Text = Format(CLng(drDr("SUB")), "#########0")
                                    lblCond1_F_Nm.Text = CStr(drDr("NM"))
                                    Exit For
                                End If

                            End If
                        Next

                    ' These sub-kinds change nothing, and the text box keeps its value.
                    Case 2, 4, 5, 6, 7, 8, 9, 10

                    ' Uses the same counting as case 11, but over MAIN 10 rows.
                    Case 12
                        mintCb_Now = cboCond1_F.SelectedIndex
                        mintNo2 = -1

                        For i = 0 To mintMainMax

                            drDr = gdtbSNAME.Rows.Item(i)
                            If CInt(drDr("MAIN")) = 10 Then  'その他の場合（担当者）
                                mintNo2 = mintNo2 + 1
                                If mintNo2 = mintCb_Now Then
                                    txtCond1_F.Text = Format(CLng(drDr("SUB")), "#########0")
                                    lblCond1_F_Nm.Text = CStr(drDr("NM"))
                                    Exit For
                                End If

                            End If
                        Next

                End Select

            Case 81
                ' Entry index 0 or 1 becomes code 1 or 2, the codes the LostFocus handlers pass to
                ' Fnc商品組替_NM_Get.
                mintCb_Now = cboCond1_F.SelectedIndex + 1
                txtCond1_F.Text = Format(mintCb_Now, "0")
                lblCond1_F_Nm.Text = Fnc商品組替_NM_Get(CInt(txtCond1_F.Text))

        End Select
        txtCond1_T.Focus()    '次のコントロールにFocusを Set
    End Sub


    'To ------------------------------------------------
    'マウスクリック時
    Private Sub cboCond1_T_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCond1_T.DropDown
        cboCond1_T.Width = 170
        cboCond1_T.MaxDropDownItems = 10

    End Sub
    Private Sub cboCond1_T_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCond1_T.DropDownClosed
        cboCond1_T.Width = 20   '元に戻す
        ' Unlike the From combo, closing this one returns focus to its own To box; the next box is
        ' reached only through the selection handler.
        txtCond1_T.Focus()    '次のコントロールにFocusを Set
    End Sub


    'キー流し時
    Private Sub cboCond1_T_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCond1_T.SelectionChangeCommitted
        ' Mirrors the From selection handler for the To box, then runs the range check here as
        ' well.
        Dim drDr As DataRow
        Dim mintCb_Now As Integer   'mintCb_Now への検索条件を設定する項目のIndex 番号
        Dim mintNo2 As Integer      'Mainの数を計測する
        Dim i As Integer
        Dim mintMainMax As Integer  'gdtbSNAMEの最大件数
        mintMainMax = gdtbSNAME.Rows.Count - 1

        cboCond1_T.Width = 20

        Select Case gintInDenpNo
            Case 33, 37, 41, 337 'ｼｮｯﾋﾟｸﾞｾﾝﾀｰ仕入伝票訂正(33)、シｮｯﾋﾟﾝｸﾞｾﾝﾀｰ仕入伝票検索(37)、外部仕入伝票訂正(41)  , '800000 番台   INSERT INTO ADCPDENP
                drDr = gdtbSIIRE.Rows(cboCond1_T.SelectedIndex)
                txtCond1_T.Text = Format(CInt(drDr("CD")), "#########0")
                lblCond1_T_Nm.Text = CStr(drDr("NM"))
            Case 38 '日次MENについて
                Select Case gintIn区分
                    Case 0, 1
                        drDr = gdtbTENPO.Rows(cboCond1_T.SelectedIndex)
                        txtCond1_T.Text = Format(CInt(drDr("CD")), "#########0")
                        lblCond1_T_Nm.Text = CStr(drDr("NM"))
                    Case 3
                        drDr = gdtbBUMON.Rows(cboCond1_T.SelectedIndex)
                        txtCond1_T.Text = Format(CInt(drDr("CD")), "#########0")
                        lblCond1_T_Nm.Text = CStr(drDr("NM"))
                    Case 11
                        mintCb_Now = cboCond1_T.SelectedIndex
                        mintNo2 = -1

                        For i = 0 To mintMainMax

                            drDr = gdtbSNAME.Rows.Item(i)
                            If CInt(drDr("MAIN")) = 9 Then  'その他の場合（客層）
                                mintNo2 = mintNo2 + 1
                                If mintNo2 = mintCb_Now Then
                                    txtCond1_T.Text = Format(CLng(drDr("SUB")), "#########0")
                                    lblCond1_T_Nm.Text = CStr(drDr("NM"))
                                    Exit For
                                End If

                            End If
                        Next

                    Case 2, 4, 5, 6, 7, 8, 9, 10

                    Case 12
                        mintCb_Now = cboCond1_T.SelectedIndex
                        mintNo2 = -1

                        For i = 0 To mintMainMax

                            drDr = gdtbSNAME.Rows.Item(i)
                            If CInt(drDr("MAIN")) = 10 Then  'その他の場合（担当者）
                                mintNo2 = mintNo2 + 1
                                If mintNo2 = mintCb_Now Then
                                    txtCond1_T.Text = Format(CLng(drDr("SUB")), "#########0")
                                    lblCond1_T_Nm.Text = CStr(drDr("NM"))
                                    Exit For
                                End If

                            End If
                        Next

                End Select
            Case 81
                mintCb_Now = cboCond1_T.SelectedIndex + 1
                txtCond1_T.Text = Format(mintCb_Now, "0")
                lblCond1_T_Nm.Text = Fnc商品組替_NM_Get(CInt(txtCond1_T.Text))

        End Select
        ' If From exceeds To, the correction message is shown and focus stays on To; otherwise
        ' focus moves on to txtTANTO_F.
        If CLng(txtCond1_F.Text) > CLng(txtCond1_T.Text) Then
            gobjCommDB.FncGET_MSG(0, 16) '訂正入力をしてください
            CntFP.mcntFPstrMsg = lblCond.Text & "の" & gobjCommDB.mstrMsg_2
            CntFP.cntsubFP_Disp(5)
            txtCond1_T.Focus()
        Else
            txtTANTO_F.Focus()    '次のコントロールにFocusを Set
        End If

    End Sub


#End Region

End Class
