' Loads and displays slip search results for purchase-type slips and keeps the search-condition
' controls filled. sub237仕入伝票_SQL_Make builds a grouped SELECT into mstrSQL from the range
' controls. The two Data procedures copy the rows of mdtbData into the mrsDENP grid while driving
' the CntFP progress display. Setup procedures fill the supplier and slip-number range boxes from
' gintIn仕入先 and gintIn伝票番号, and subHead_Disp_区分 picks the category combo range from gintInDenpNo
' and gintIn区分. The slip-number boxes share mblnFromTo and mblnChk_Cancel: KeyDown sets the first
' and the From box's LostFocus consumes it, while each LostFocus sets the cancel flag again when a
' box reports an error value, so a later LostFocus skips normalization.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.MultiRow
Imports cntFkeyPanel86
Imports clsCommDB
Imports clsTENPO
Imports clsTANTO
Imports clsBUMON
Imports clsSIIRE

Partial Public Class mFrmDENP_GET
    Inherits System.Windows.Forms.Form

    '==============================
    '=====  共通メンバー変数  =====
    '==============================

    '------------------------------------------------------------

    '_____________________________
    ' SQL文格納用領域
    '_____________________________
    '-----------
    'キャンセル
    '-----------

    Private Sub sub37仕入伝票_Data()

        ' One editor of each kind is created per fill and assigned to every row's button cell, so
        ' all rows share the labels 選択 and 表示.
        Dim clmbtnSEL   As New GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        Dim clmbtnMEISAI As New GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        Dim dtrData     As DataRow
        Dim i           As Integer
        Dim lngMAX      As Integer

        ' Index of the last data row; with no rows it is -1, the loop body never runs and the grid
        ' is left empty.
        lngMAX = mdtbData.Rows.Count - 1

        '-----------------------
        'ボタンセルコントロール
        '-----------------------
        clmbtnSEL.Text = "選択"
        clmbtnMEISAI.Text = "表示"

        '----------------------------
        'Free表示用メッセージクリア
        '----------------------------
        CntFP.mcntFPstrMsg = ""

        '----------------
        'FREE情報表示
        '----------------
        CntFP.cntsubFP_Disp(5)

        '--------------------------------
        'マルチロー部分の表示方法を設定
        '--------------------------------
        mrsDENP.Visible = False
        ' The grid is hidden and its row count set to 0 before the fill; adding rows is allowed
        ' only while the loop writes cells by row index, and is turned off again after the loop.
        mrsDENP.MaxMRows = 0
        mrsDENP.AllowUserToAddMRows = True

        '-----------
        'File情報表示
        '-----------
        CntFP.mcntFPintPbar(0) = lngMAX
        ' mcntFPintPbar(0) holds the last index and (1) the current one, and cntsubFP_Disp(6)
        ' redraws on every row, so 3 rows show progress 0, 1 and 2 against a maximum of 2.
        CntFP.mcntFPintPbar(1) = 0
        For i = 0 To lngMAX
            CntFP.mcntFPintPbar(1) = i
            CntFP.cntsubFP_Disp(6)

            dtrData = mdtbData.Rows(i)

            mrsDENP(i, "KUBNNM").Value = Fnc37KUBN_To_Name(dtrData("KUBN"))
            ' Dates are stored as 8-digit integers and the mask inserts the slashes, so 12345678
            ' displays as 1234/56/78; every column passed to CInt must hold a number, not DBNull.
            mrsDENP(i, "SDATE").Value = Format(CInt(dtrData("SDATE")), "0000/00/00")            '処理日付
            mrsDENP(i, "TENPO").Value = Format(CInt(dtrData("TENPO")), "####0")                 '店舗CD
            mrsDENP(i, "TENPONM").Value = fncTENPO_Get(dtrData("TENPO"))                        '店舗名称
            ' The mask groups thousands and keeps at least one digit, so 1234567 shows as
            ' 1,234,567 and 0 shows as 0.
            mrsDENP(i, "KOSU").Value = Format(CInt(dtrData("TKOSU")), "####,##0")               '個数
            mrsDENP(i, "TANTONM").Value = FncTANTO_Get(dtrData("TANTO"))                        '担当者名称
            mrsDENP(i, "DENP").Value = Format(CInt(dtrData("DENP")), "#######0")                '伝票番号
            mrsDENP(i, "DDATE").Value = Format(CInt(dtrData("DDATE")), "0000/00/00")            '伝票日付
            mrsDENP(i, "SUB").Value = Format(CInt(dtrData("SIIRE")), "#####0")                  '仕入先コード
            mrsDENP(i, "SUBNM").Value = FncSIIRE_Get(dtrData("SIIRE"))                          '仕入先名称
            mrsDENP(i, "KEI").Value = Format(CInt(dtrData("TDKEIN")), "###,###,##0")
            mrsDENP(i, "BIKO").Value = CStr(dtrData("MEMO"))                                    '備考
            mrsDENP(i, "btnMEISAI").Editor = clmbtnMEISAI                                       '明細ボタン
            ' The select button is attached only when gintInMode is 1; in any other mode rows
            ' carry only the detail button.
            If gintInMode = 1 Then
                mrsDENP(i, "btnSELECT").Editor = clmbtnSEL                                      '選択ボタン
            End If

        Next i

        '-----------
        'マルチロー表示
        '-----------
        mrsDENP.AllowUserToAddMRows = False
        ' The grid is shown and focused only after every row has been written.
        mrsDENP.Visible = True
        mrsDENP.Focus()

        ' Setting the maximum back to 0 and redrawing once more clears the progress display.
        CntFP.mcntFPintPbar(0) = 0
        CntFP.cntsubFP_Disp(6)

    End Sub

    ''' <summary>
    ''' Assembles the query text in mstrSQL and executes nothing; the caller runs it.
    ''' </summary>
    Private Sub sub237仕入伝票_SQL_Make()

        mstrSQL = ""
        ' Each fragment starts with its keyword, so later lines only append column lists or
        ' conditions.
        mstrSQL_Main = " SELECT "
        mstrSQL_From = " FROM "
        mstrSQL_Where = " WHERE "
        mstrSQL_Order = " ORDER BY "
        mstrSQL_Group = " GROUP BY "

        '========
        'SELECT部
        '========
        mstrSQL_Main = mstrSQL_Main & "  NVL(A.SEQ      , 0 ) AS SEQ   "
        ' Rows are grouped by SEQ: code columns take MAX and the quantity and amount columns are
        ' summed, with NVL turning nulls into 0 before aggregation.
        mstrSQL_Main = mstrSQL_Main & " ,MAX(NVL(A.TENPO    , 0 )) AS TENPO "
        mstrSQL_Main = mstrSQL_Main & " ,MAX(NVL(A.KUBN     , 0 )) AS KUBN "
        mstrSQL_Main = mstrSQL_Main & " ,MAX(NVL(A.DENP     , 0 )) AS DENP  "
        mstrSQL_Main = mstrSQL_Main & " ,MAX(NVL(A.TANTO    , 0 )) AS TANTO "
        mstrSQL_Main = mstrSQL_Main & " ,SUM(NVL(A.TKOSU    , 0 )) AS TKOSU  "
        mstrSQL_Main = mstrSQL_Main & " ,SUM(NVL(A.TDKEIN   , 0 )) AS TDKEIN "

        '============
        'FROM部
        '============
        mstrSQL_From = mstrSQL_From & " SITZT A "

        '===================================================
        'WHERE部(会社固定 + 締日付 + 伝票区分)
        '===================================================
        mstrSQL_Where = mstrSQL_Where & "       A.KAISYA   = " & gintIni会社
        ' Only rows whose DELDATE is 0 or 99999999 qualify.
        mstrSQL_Where = mstrSQL_Where & " 　AND A.DELDATE IN ( 0, 99999999 ) "
        '区分
        mstrSQL_Where = mstrSQL_Where & "   AND A.KUBN BETWEEN " & Fnc37IDX_KUBN(cboKUBN_F.SelectedIndex)
        ' The category bounds come from the combo indexes through Fnc37IDX_KUBN, and
        ' subHead_Disp_区分 sets those indexes.
        mstrSQL_Where = mstrSQL_Where & "       AND " & Fnc37IDX_KUBN(cboKUBN_T.SelectedIndex)
        '処理日付
        mstrSQL_Where = mstrSQL_Where & "   AND A.S_DATE BETWEEN " & CInt(Replace(txtSDate_F.Text, "/", ""))
        ' Slashes are stripped before CInt, so 1234/56/78 compares as 12345678; empty or
        ' non-numeric text makes CInt throw.
        mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(Replace(txtSDate_T.Text, "/", ""))
        '仕入日付
        mstrSQL_Where = mstrSQL_Where & "   AND A.DDATE BETWEEN " & CInt(Replace(txtDDate_F.Text, "/", ""))
        mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(Replace(txtDDate_T.Text, "/", ""))
        '店舗
        If CInt(txtTenpo_F.Text) = 0 And CInt(txtTenpo_T.Text) >= 99999 Then
            'すべての検索は不要
        Else
            ' The store condition is left out for the full range 0 to 99999 or more; a range of 0
            ' to 500 adds "AND A.TENPO BETWEEN 0 AND 500".
            mstrSQL_Where = mstrSQL_Where & "   AND A.TENPO BETWEEN " & CInt(txtTenpo_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtTenpo_T.Text)
        End If
        '仕入先
        If CInt(txtCond1_F.Text) = 0 And CInt(txtCond1_T.Text) >= 999999 Then
            'すべての検索は不要
        Else
            ' Left out for 0 to 999999, which is exactly what subSIIRE_Syori writes when gintIn仕入先
            ' is 0.
            mstrSQL_Where = mstrSQL_Where & "   AND A.SIIRE BETWEEN " & CInt(txtCond1_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtCond1_T.Text)
        End If
        '担当者
        If CLng(txtTANTO_F.Text) = 0 And CLng(txtTANTO_T.Text) >= 9999999999999 Then
            'すべての検索は不要
        Else
            ' CLng is used because the upper limit 9999999999999 does not fit in an Integer.
            mstrSQL_Where = mstrSQL_Where & "   AND A.TANTO BETWEEN " & CLng(txtTANTO_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CLng(txtTANTO_T.Text)
        End If
        '伝票
        If CInt(txtDENP_F.Text) = 0 And CInt(txtDENP_T.Text) >= 99999999 Then
        Else
            ' Left out for 0 to 99999999, the defaults subHead_Disp_伝票番号 writes when gintIn伝票番号 is
            ' 0.
            mstrSQL_Where = mstrSQL_Where & "   AND A.DENP  BETWEEN " & CInt(txtDENP_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtDENP_T.Text)
        End If

        '===========================
        ' ORDER部
        '===========================
        mstrSQL_Order = mstrSQL_Order & " A.SEQ  DESC "
        '============================================
        ' GROUP部
        '============================================
        mstrSQL_Group = mstrSQL_Group & " A.SEQ "

        ' GROUP BY is joined before ORDER BY because SQL requires that order; results come newest
        ' SEQ first.
        mstrSQL = mstrSQL_Main & mstrSQL_From & mstrSQL_Where & mstrSQL_Group & mstrSQL_Order

    End Sub

    ''' <summary>
    ''' Works like sub37仕入伝票_Data but reads only the columns sub237仕入伝票_SQL_Make selects, so no
    ''' date, supplier name or memo is written and SUB is blanked.
    ''' </summary>
    Private Sub sub仕入伝票_Data_237()

        Dim clmbtnSEL As New GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        Dim clmbtnMEISAI As New GrapeCity.Win.ElTabelle.Editors.ButtonEditor

        Dim dtrData As DataRow
        Dim i As Integer
        Dim lngMAX As Integer

        lngMAX = mdtbData.Rows.Count - 1

        '-----------------------
        'ボタンセルコントロール
        '-----------------------
        clmbtnSEL.Text = "選択"
        clmbtnMEISAI.Text = "表示"

        '----------------------------
        'Free表示用メッセージクリア
        '----------------------------
        CntFP.mcntFPstrMsg = ""

        '----------------
        'FREE情報表示
        '----------------
        CntFP.cntsubFP_Disp(5)

        '--------------------------------
        'マルチロー部分の表示方法を設定
        '--------------------------------
        mrsDENP.Visible = False
        mrsDENP.MaxMRows = 0
        mrsDENP.AllowUserToAddMRows = True

        '-----------
        'File情報表示
        '-----------
        CntFP.mcntFPintPbar(0) = lngMAX
        CntFP.mcntFPintPbar(1) = 0
        For i = 0 To lngMAX
            CntFP.mcntFPintPbar(1) = i
            CntFP.cntsubFP_Disp(6)

            dtrData = mdtbData.Rows(i)

            mrsDENP(i, "KUBNNM").Value = Fnc37KUBN_To_Name(dtrData("KUBN"))
            mrsDENP(i, "TENPO").Value = Format(CInt(dtrData("TENPO")), "####0")                 '店舗CD
            mrsDENP(i, "TENPONM").Value = fncTENPO_Get(dtrData("TENPO"))                        '店舗名称

            ' The quantity keeps two decimals through CDec, so 1234.5 shows as 1,234.50.
            mrsDENP(i, "KOSU").Value = Format(CDec(dtrData("TKOSU")), "#,##0.00")
            mrsDENP(i, "TANTONM").Value = FncTANTO_Get(dtrData("TANTO"))                        '担当者名称
            mrsDENP(i, "DENP").Value = Format(CInt(dtrData("DENP")), "#######0")                '伝票番号
            ' The grouped query has no supplier column, so the cell is written empty.
            mrsDENP(i, "SUB").Value = ""
            mrsDENP(i, "KEI").Value = Format(CInt(dtrData("TDKEIN")), "###,###,##0")
            mrsDENP(i, "btnMEISAI").Editor = clmbtnMEISAI                                       '明細ボタン
            If gintInMode = 1 Then
                mrsDENP(i, "btnSELECT").Editor = clmbtnSEL         '選択ボタン
            End If

        Next i

        '-----------
        'マルチロー表示
        '-----------
        mrsDENP.AllowUserToAddMRows = False
        mrsDENP.Visible = True
        mrsDENP.Focus()

        CntFP.mcntFPintPbar(0) = 0
        CntFP.cntsubFP_Disp(6)

    End Sub

    ''' <summary>
    ''' Supplier 0 gives the full range 0 to 999999 with blank names; any other code fixes both ends
    ''' to that supplier and shows its name on both labels.
    ''' </summary>
    Private Sub subSIIRE_Syori()
        '-----------------
        'コンポーネント設定
        '-----------------
        If gintIn仕入先 = 0 Then
            txtCond1_F.Text = Format(0, "#####0")
            lblCond1_F_Nm.Text = ""
            txtCond1_T.Text = Format(999999, "#####0")
            lblCond1_T_Nm.Text = ""
        Else
            txtCond1_F.Text = Format(gintIn仕入先, "#####0")
            lblCond1_F_Nm.Text = FncSIIRE_Get(gintIn仕入先)
            txtCond1_T.Text = Format(gintIn仕入先, "#####0")
            lblCond1_T_Nm.Text = FncSIIRE_Get(gintIn仕入先)
        End If

    End Sub

    ''' <summary>
    ''' Rows.Find searches the primary key of gdtbSIIRE, so that table must have one; an unknown
    ''' code returns an empty string.
    ''' </summary>
    Private Function FncSIIRE_Get(ByVal intSIIRE As Integer) As String
        Dim DR As System.Data.DataRow
        '-----------------
        '仕入先名取得
        '-----------------
        DR = gdtbSIIRE.Rows.Find(intSIIRE)
        If DR Is Nothing Then
            Return ""
        Else
            ' Mid keeps at most the first 20 characters, and shorter names come back whole.
            Return Mid(CStr(DR("NM")), 1, 20)
        End If

    End Function

    ''' <summary>
    ''' Slip number 0 gives the full range 0 to 99999999, which adds no SQL condition; any other
    ''' number pins both ends to it.
    ''' </summary>
    Private Sub subHead_Disp_伝票番号()
        '----------------
        '伝票番号設定
        '----------------
        If gintIn伝票番号 = 0 Then
            txtDENP_F.Text = Format(0, "#######0")
            txtDENP_T.Text = Format(99999999, "#######0")
        Else
            txtDENP_F.Text = Format(gintIn伝票番号, "#######0")
            txtDENP_T.Text = Format(gintIn伝票番号, "#######0")
        End If

    End Sub

    ''' <summary>
    ''' Enter or Tab sets mblnFromTo when str伝票番号(8) is "1", so the coming LostFocus copies the From
    ''' number into the To box.
    ''' </summary>
    Private Sub txtDENP_F_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDENP_F.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            If str伝票番号(8) = "1" Then
                mblnFromTo = True
            End If
        End If
    End Sub

    Private Sub txtDENP_F_LostFocus(sender As Object, e As System.EventArgs) Handles txtDENP_F.LostFocus

        Dim lngDENP As Integer

        'キャンセルボタン）押下チェック
        If mblnChk_Cancel Or txtDENP_F.NnsErrValue Then
        Else
            ' Empty text becomes 0; otherwise the text converts to Integer implicitly under Option
            ' Strict Off and is written back through the mask.
            If txtDENP_F.Text = Nothing Then
                lngDENP = 0
            Else
                lngDENP = txtDENP_F.Text
            End If

            txtDENP_F.Text = Format(lngDENP, "#######0")
        End If

        ' The flag is cleared and then set again only when this box holds an error value, so the
        ' To box's LostFocus then skips normalization.
        mblnChk_Cancel = False
        If txtDENP_F.NnsErrValue Then
            mblnChk_Cancel = True
        End If

        ' With the flag set and a nonzero From value, the To box gets the same number, so 123
        ' gives 123 to 123; clearing the flag limits copying to a LostFocus right after Enter or
        ' Tab.
        If mblnFromTo AndAlso Val(txtDENP_F.Text) <> 0 Then
            txtDENP_T.Text = txtDENP_F.Text
        End If
        mblnFromTo = False

    End Sub

    Private Sub txtDENP_T_LostFocus(sender As Object, e As System.EventArgs) Handles txtDENP_T.LostFocus
        Dim lngDENP As Integer

        '-------------------
        'Free表示クリア
        '-------------------
        CntFP.mcntFPstrMsg = ""
        ' Clears any earlier range message before the boxes are checked again.
        CntFP.cntsubFP_Disp(5)


        '-------------------
        'キャンセルボタン押下チェック
        '-------------------
        If mblnChk_Cancel Or txtDENP_T.NnsErrValue Then
        Else
            If txtDENP_T.Text = Nothing Then
                ' Empty text becomes 99999999, the same upper default subHead_Disp_伝票番号 uses.
                lngDENP = 99999999
            Else
                lngDENP = txtDENP_T.Text
            End If

            txtDENP_T.Text = Format(lngDENP, "#######0")

            ' When From exceeds To, message 0/16 is shown prefixed with the label text; the values
            ' are kept as entered.
            If CLng(txtDENP_F.Text) > CLng(txtDENP_T.Text) Then
                gobjCommDB.FncGET_MSG(0, 16)
                CntFP.mcntFPstrMsg = lblDENP.Text & "の" & gobjCommDB.mstrMsg_2
                CntFP.cntsubFP_Disp(5)
            End If
        End If

        mblnChk_Cancel = False
        If txtDENP_F.NnsErrValue Then
            mblnChk_Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Sets the category combos for the slip type in gintInDenpNo; a type not listed gets only the
    ''' reset below.
    ''' </summary>
    Private Sub subHead_Disp_区分()

        ' Reset first, because types 38 and up hide lbl_1 and cboKUBN_T, and 337 locks cboKUBN_T, and
        ' this would otherwise carry over to a later call.
        lbl_1.Visible = True
        cboKUBN_T.Visible = True
        cboKUBN_T.Enabled = True
        lbl_1.Text = ""


        '=============================
        '区分設定（戻り用）
        '=============================
        Select Case gintInDenpNo

            '支払伝票
            Case 32
                ' For type 32, value 0 spans indexes 0 to 2 and values 1 to 3 each select a single
                ' index.
                cboKUBN_F.Enabled = True
                lbl_1.Text = "～"
                Select Case gintIn区分
                    Case 0         'すべて
                        cboKUBN_F.SelectedIndex = 0
                        cboKUBN_T.SelectedIndex = 2
                    Case 1         '入力中
                        cboKUBN_F.SelectedIndex = 0
                        cboKUBN_T.SelectedIndex = 0
                    Case 2         '修正中
                        cboKUBN_F.SelectedIndex = 1
                        cboKUBN_T.SelectedIndex = 1
                    Case 3         '売上中
                        cboKUBN_F.SelectedIndex = 2
                        cboKUBN_T.SelectedIndex = 2
                End Select

                '相殺伝票
            Case 33
                cboKUBN_F.Enabled = True
                lbl_1.Text = "～"
                Select Case gintIn区分
                    Case 0         'すべて
                        cboKUBN_F.SelectedIndex = 0
                        cboKUBN_T.SelectedIndex = 1
                    Case 1         '入力中
                        cboKUBN_F.SelectedIndex = 0
                        cboKUBN_T.SelectedIndex = 0
                    Case 2         '修正中
                        cboKUBN_F.SelectedIndex = 1
                        cboKUBN_T.SelectedIndex = 1
                End Select

                '仕入伝票(自動仕入)
                '仕入伝票(店間移動)
            Case 35, 235
                cboKUBN_F.Enabled = True
                lbl_1.Text = "～"
                Select Case gintIn区分
                    Case 0          'すべて
                        cboKUBN_F.SelectedIndex = 0
                        cboKUBN_T.SelectedIndex = 3
                    Case 1          '入力中
                        cboKUBN_F.SelectedIndex = 0
                        cboKUBN_T.SelectedIndex = 0
                    Case 2          '修正中
                        cboKUBN_F.SelectedIndex = 1
                        cboKUBN_T.SelectedIndex = 1
                    Case 11         '仕入中
                        cboKUBN_F.SelectedIndex = 2
                        cboKUBN_T.SelectedIndex = 2
                    Case 12
                        cboKUBN_F.SelectedIndex = 3
                        cboKUBN_T.SelectedIndex = 3
                    ' Values 3 to 10 leave the combo selections unchanged.
                    Case 3 To 10
                End Select

                '移動伝票
                '売上伝票(自動転送) 
            Case 37, 237, 337

                cboKUBN_F.Enabled = True
                ' Type 337 locks both combos, while the selection below is still applied.
                If gintInDenpNo = 337 Then
                    cboKUBN_F.Enabled = False
                    cboKUBN_T.Enabled = False
                End If

                lbl_1.Text = "～"
                Select Case gintIn区分
                    Case 0          'すべて
                        cboKUBN_F.SelectedIndex = 0
                        cboKUBN_T.SelectedIndex = 5
                    Case 1          '入力中
                        cboKUBN_F.SelectedIndex = 0
                        cboKUBN_T.SelectedIndex = 0
                    Case 2          '修正中
                        cboKUBN_F.SelectedIndex = 1
                        cboKUBN_T.SelectedIndex = 1
                    Case 3          '入荷中
                        cboKUBN_F.SelectedIndex = 2
                        cboKUBN_T.SelectedIndex = 2
                    Case 4          '店間移動中
                        cboKUBN_F.SelectedIndex = 3
                        cboKUBN_T.SelectedIndex = 3
                    Case 11         '売上中
                        cboKUBN_F.SelectedIndex = 4
                        cboKUBN_T.SelectedIndex = 4
                    Case 12
                        cboKUBN_F.SelectedIndex = 5
                        cboKUBN_T.SelectedIndex = 5
                    Case 5 To 10
                End Select


                '返品伝票(単独)
            Case 38
                ' Type 38 locks the From combo; for values 1, 3, 11 and 12 it hides the separator
                ' and To combo and selects index 0, while 0 and the other values change nothing.
                cboKUBN_F.Enabled = False
                Select Case gintIn区分
                    Case 0          'すべて
                    Case 1          '入力中
                        lbl_1.Visible = False
                        cboKUBN_T.Visible = False
                        cboKUBN_F.SelectedIndex = 0
                    Case 3          '返品中
                        lbl_1.Visible = False
                        cboKUBN_T.Visible = False
                        cboKUBN_F.SelectedIndex = 0
                    Case 11         '仕入中
                        lbl_1.Visible = False
                        cboKUBN_T.Visible = False
                        cboKUBN_F.SelectedIndex = 0
                    Case 12
                        lbl_1.Visible = False
                        cboKUBN_T.Visible = False
                        cboKUBN_F.SelectedIndex = 0
                    Case 2, 4 To 10
                End Select

                '仕入取消(店間返品) 
                '伝票一覧(支払データ) 
                '伝票一覧(売上データ) 
                '仕入取消(単独返品)
                '棚卸伝票(新規)
            Case 39, 40, 41, 72, 151, 81
                ' These types always use index 0 with the From combo locked and the To side
                ' hidden.
                cboKUBN_F.Enabled = False
                lbl_1.Visible = False
                cboKUBN_T.Visible = False
                cboKUBN_F.SelectedIndex = 0

        End Select

    End Sub

End Class
