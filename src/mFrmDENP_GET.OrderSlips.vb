' Builds Oracle queries and fills the mrsDENP grid for two order listings: one grouped per slip
' from HACYU and one per record from HACFL. Each SQL_Make routine resets the shared mstrSQL
' fragment fields, appends filters taken from the form's range text boxes and combo boxes, and
' joins the fragments into mstrSQL. Each Data routine walks mdtbData row by row, formats each
' column for display and looks up names through helper functions, keeping the grid hidden until
' every row is written. The KUBN_To_Name helpers turn stored codes into the labels shown in the
' KUBNNM column.
Option Strict Off
Option Explicit On
Imports System.Data.OracleClient

Partial Public Class mFrmDENP_GET
    Inherits System.Windows.Forms.Form


    Private Sub sub33発注伝票_SQL_Make()

        ' Every fragment is reset first because these fields are shared with sub32発注ファイル_SQL_Make,
        ' and leftover text would otherwise be joined into the next query.
        mstrSQL = ""
        mstrSQL_Main = " SELECT "
        mstrSQL_From = " FROM "
        mstrSQL_Where = " WHERE "
        mstrSQL_Group = " GROUP BY "
        mstrSQL_Order = " ORDER BY "

        mstrSQL_Main &= "  NVL(A.S_DATE   , 0 ) AS SDATE "
        mstrSQL_Main &= " ,NVL(A.TENPO    , 0 ) AS TENPO "
        mstrSQL_Main &= " ,NVL(A.KUBN     , 0 ) AS KUBN "
        mstrSQL_Main &= " ,NVL(A.SIIRE    , 0 ) AS SIIRE "
        mstrSQL_Main &= " ,NVL(A.DENP     , 0 ) AS DENP  "

        ' Columns outside the five grouped keys use MAX or SUM, so several HACYU rows that share
        ' S_DATE, TENPO, KUBN, SIIRE and DENP come back as one row with summed KOSU and SIKOSU.
        mstrSQL_Main &= " ,MAX(NVL(A.NDATE    , 0 )) AS NDATE "
        mstrSQL_Main &= " ,MAX(NVL(A.TANTO    , 0 )) AS TANTO "

        mstrSQL_Main &= " ,SUM(NVL(A.KOSU     , 0 )) AS KOSU   "
        mstrSQL_Main &= " ,SUM(NVL(A.SIKOSU   , 0 )) AS SIKOSU "
        mstrSQL_Main &= " ,MAX(NVL(A.MEMO1    ,' ')) AS MEMO "

        mstrSQL_From &= " HACYU A "

        mstrSQL_Where &= "       A.KAISYA   = " & gintIni会社
        mstrSQL_Where &= " 　AND A.DELDATE IN ( 0, 99999999 ) "

        ' The combo indices are mapped to stored codes, so index 0 gives 1 and index 1 gives 2;
        ' with both combos at index 1 the filter becomes BETWEEN 2 AND 2.
        mstrSQL_Where &= "   AND A.KUBN BETWEEN " & Fnc33IDX_KUBN(cboKUBN_F.SelectedIndex)
        mstrSQL_Where &= "       AND " & Fnc33IDX_KUBN(cboKUBN_T.SelectedIndex)

        ' Slashes are stripped so the date text becomes an eight-digit integer compared against
        ' S_DATE; CInt throws on empty or non-numeric text, so the boxes must hold a valid value
        ' before this runs.
        mstrSQL_Where &= "   AND A.S_DATE BETWEEN " & CInt(Replace(txtSDate_F.Text, "/", ""))
        mstrSQL_Where &= "       AND " & CInt(Replace(txtSDate_T.Text, "/", ""))

        mstrSQL_Where &= "   AND A.NDATE BETWEEN " & CInt(Replace(txtDDate_F.Text, "/", ""))
        mstrSQL_Where &= "       AND " & CInt(Replace(txtDDate_T.Text, "/", ""))

        ' A full range is treated as no filter: 0 and 99999 add no TENPO clause, while 1 and 99999
        ' add BETWEEN 1 AND 99999. The same pattern repeats for SIIRE, TANTO and DENP with their
        ' own upper limits.
        If CInt(txtTenpo_F.Text) = 0 And CInt(txtTenpo_T.Text) >= 99999 Then
        Else
            mstrSQL_Where &= "   AND A.TENPO BETWEEN " & CInt(txtTenpo_F.Text)
            mstrSQL_Where &= "       AND " & CInt(txtTenpo_T.Text)
        End If

        If CInt(txtCond1_F.Text) = 0 And CInt(txtCond1_T.Text) >= 999999 Then
        Else
            mstrSQL_Where &= "   AND A.SIIRE BETWEEN " & CInt(txtCond1_F.Text)
            mstrSQL_Where &= "       AND " & CInt(txtCond1_T.Text)
        End If

        ' CLng is used here because 9999999999999 is beyond the Integer maximum of 2147483647.
        If CLng(txtTANTO_F.Text) = 0 And CLng(txtTANTO_T.Text) >= 9999999999999 Then
        Else
            mstrSQL_Where &= "   AND A.TANTO BETWEEN " & CLng(txtTANTO_F.Text)
            mstrSQL_Where &= "       AND " & CLng(txtTANTO_T.Text)
        End If

        If CInt(txtDENP_F.Text) = 0 And CInt(txtDENP_T.Text) >= 99999999 Then
        Else
            mstrSQL_Where &= "   AND A.DENP  BETWEEN " & CInt(txtDENP_F.Text)
            mstrSQL_Where &= "       AND " & CInt(txtDENP_T.Text)
        End If

        mstrSQL_Group &= " A.S_DATE , A.TENPO , A.KUBN , A.SIIRE , A.DENP "

        ' Newest S_DATE first, then TENPO ascending, then DENP descending within each store.
        mstrSQL_Order &= "  A.S_DATE  DESC , A.TENPO , A.DENP DESC "

        ' Fragments are joined in SQL clause order, and each one already starts with its own
        ' keyword and a leading space.
        mstrSQL = mstrSQL_Main & mstrSQL_From & mstrSQL_Where & mstrSQL_Group & mstrSQL_Order

    End Sub

    '発注伝票 伝票区分EVENT
    Private Function Fnc33IDX_KUBN(ByVal intIndex As Integer) As Integer
        ' Any index other than 0 or 1, including -1 when nothing is selected, leaves the function
        ' at the Integer default of 0.
        Select Case intIndex
            Case 0
                Fnc33IDX_KUBN = 1
            Case 1
                Fnc33IDX_KUBN = 2
            Case Else
        End Select
    End Function

    Private Function Fnc33KUBN_To_Name(ByVal intKubn As Integer) As String
        ' Defaults to a single space so that unknown codes still give a non-empty cell value.
        Fnc33KUBN_To_Name = " "
        Select Case intKubn
            Case 1
                Fnc33KUBN_To_Name = "仕入（単品）"
            Case 2
                Fnc33KUBN_To_Name = "返品（単品）"
            Case Else
        End Select
    End Function

    Private Sub sub発注伝票_Data_33()

        Dim clm As GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        Dim clm2 As GrapeCity.Win.ElTabelle.Editors.ButtonEditor

        Dim i As Integer
        Dim drDATA As DataRow

        Dim IntRet As Integer

        ' Last row index; an empty table gives -1, so the loop body never runs and the grid is
        ' left with no rows.
        IntRet = mdtbData.Rows.Count - 1

        ' One editor instance of each kind is created here and assigned to the button cell of
        ' every row.
        clm = New GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        clm.Text = "選択"

        clm2 = New GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        clm2.Text = "表示"

        ' The grid stays hidden while rows are written and is shown again after the loop.
        mrsDENP.Visible = False

        '処理件数設定
        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)

        '初期化
        mrsDENP.MaxMRows = 0

        ' Row adding is switched on so that writes to rows 0 through IntRet can go beyond the row
        ' count cleared above, and it is switched off after the loop.
        mrsDENP.AllowUserToAddMRows = True      'スプレットシート　行追加許可

        ' Slot 0 gets the last row index and slot 1 the current index, which is updated before
        ' each cntsubFP_Disp(6) call; slot 0 is set back to 0 after the loop.
        CntFP.mcntFPintPbar(0) = IntRet
        CntFP.mcntFPintPbar(1) = 0

        '初期処理
        For i = 0 To IntRet

            CntFP.mcntFPintPbar(1) = i
            CntFP.cntsubFP_Disp(6)

            drDATA = mdtbData.Rows(i)

            mrsDENP(i, "KUBNNM").Value = Fnc33KUBN_To_Name(CInt(drDATA("KUBN")))
            ' SDATE and NDATE come back as eight-digit integers, and the mask splits them into
            ' four, two and two digits separated by slashes.
            mrsDENP(i, "SDATE").Value = Format(CInt(drDATA("SDATE")), "0000/00/00")
            mrsDENP(i, "TENPO").Value = Format(CInt(drDATA("TENPO")), "####0")
            mrsDENP(i, "TENPONM").Value = fncTENPO_Get(CInt(drDATA("TENPO")))
            mrsDENP(i, "KOSU").Value = Format(CInt(drDATA("KOSU")), "####,##0")
            mrsDENP(i, "TANTONM").Value = FncTANTO_Get(CLng(drDATA("TANTO")))
            mrsDENP(i, "DENP").Value = Format(CInt(drDATA("DENP")), "#######0")
            mrsDENP(i, "DDATE").Value = Format(CInt(drDATA("NDATE")), "0000/00/00")

            mrsDENP(i, "SUB").Value = Format(CInt(drDATA("SIIRE")), "#####0")
            mrsDENP(i, "SUBNM").Value = FncSIIRE_Get(CInt(drDATA("SIIRE")))
            mrsDENP(i, "KEI").Value = Format(CInt(drDATA("SIKOSU")), "###,###,##0")
            mrsDENP(i, "BIKO").Value = CStr(drDATA("MEMO"))


            mrsDENP(i, "btnMEISAI").Editor = clm2

            ' The select button is attached only when gintInMode is 1, while the display button is
            ' attached on every row.
            If gintInMode = 1 Then
                mrsDENP(i, "btnSELECT").Editor = clm
            End If

        Next

        mrsDENP.AllowUserToAddMRows = False 'スプレットシート　行追加不許可

        mrsDENP.Visible = True
        mrsDENP.Focus()

        CntFP.mcntFPintPbar(0) = 0
        CntFP.cntsubFP_Disp(6)

    End Sub

    ''' <summary>
    ''' Unlike the slip query, this one has no GROUP BY, so each HACFL record matching the filters
    ''' becomes one row; mstrSQL_Group is neither reset nor used here.
    ''' </summary>
    Private Sub sub32発注ファイル_SQL_Make()

        mstrSQL = ""
        mstrSQL_Main = " SELECT "
        mstrSQL_From = " FROM "
        mstrSQL_Where = " WHERE "
        mstrSQL_Order = " ORDER BY "

        mstrSQL_Main &= "  NVL(A.TENPO    , 0 ) AS TENPO "
        mstrSQL_Main &= " ,NVL(A.SEQ      , 0 ) AS SEQ  "
        mstrSQL_Main &= " ,NVL(A.SDATE    , 0 ) AS SDATE "
        mstrSQL_Main &= " ,NVL(A.NDATE    , 0 ) AS NDATE "
        mstrSQL_Main &= " ,NVL(A.HAHOU    , 0 ) AS HAHOU "
        mstrSQL_Main &= " ,NVL(A.JAN      , 0 ) AS JAN "
        mstrSQL_Main &= " ,NVL(A.SIIRE    , 0 ) AS SIIRE "
        mstrSQL_Main &= " ,NVL(A.TANTO    , 0 ) AS TANTO "
        mstrSQL_Main &= " ,NVL(A.KOSU     , 0 ) AS KOSU   "
        mstrSQL_Main &= " ,NVL(A.KUBN     , 0 ) AS KUBN "
        mstrSQL_Main &= " ,NVL(A.IKUBN    , 0 ) AS IKUBN "
        mstrSQL_Main &= " ,NVL(A.MEMO1    ,' ') AS MEMO "

        mstrSQL_From &= " HACFL A "

        mstrSQL_Where &= "       A.KAISYA   = " & gintIni会社
        mstrSQL_Where &= " 　AND A.KOSI    = 0 "

        ' The combo index is compared to HAHOU directly, so indices 0, 1 and 2 match the codes
        ' labelled by Fnc32KUBN_To_Name; a combo with nothing selected gives -1.
        mstrSQL_Where &= "   AND A.HAHOU BETWEEN " & cboKUBN_F.SelectedIndex
        mstrSQL_Where &= "       AND " & cboKUBN_T.SelectedIndex

        mstrSQL_Where &= "   AND A.SDATE BETWEEN " & CInt(Replace(txtSDate_F.Text, "/", ""))
        mstrSQL_Where &= "       AND " & CInt(Replace(txtSDate_T.Text, "/", ""))

        mstrSQL_Where &= "   AND A.NDATE BETWEEN " & CInt(Replace(txtDDate_F.Text, "/", ""))
        mstrSQL_Where &= "       AND " & CInt(Replace(txtDDate_T.Text, "/", ""))

        If CInt(txtTenpo_F.Text) = 0 And CInt(txtTenpo_T.Text) >= 99999 Then
        Else
            mstrSQL_Where &= "   AND A.TENPO BETWEEN " & CInt(txtTenpo_F.Text)
            mstrSQL_Where &= "       AND " & CInt(txtTenpo_T.Text)
        End If

        If CInt(txtCond1_F.Text) = 0 And CInt(txtCond1_T.Text) >= 999999 Then
        Else
            mstrSQL_Where &= "   AND A.SIIRE BETWEEN " & CInt(txtCond1_F.Text)
            mstrSQL_Where &= "       AND " & CInt(txtCond1_T.Text)
        End If

        If CLng(txtTANTO_F.Text) = 0 And CLng(txtTANTO_T.Text) >= 9999999999999 Then
        Else
            mstrSQL_Where &= "   AND A.TANTO BETWEEN " & CLng(txtTANTO_F.Text)
            mstrSQL_Where &= "       AND " & CLng(txtTANTO_T.Text)
        End If

        If CInt(txtDENP_F.Text) = 0 And CInt(txtDENP_T.Text) >= 99999999 Then
        Else
            ' In this query the DENP range boxes filter on SEQ.
            mstrSQL_Where &= "   AND A.SEQ  BETWEEN " & CInt(txtDENP_F.Text)
            mstrSQL_Where &= "       AND " & CInt(txtDENP_T.Text)
        End If

        mstrSQL_Order &= " A.SDATE  DESC , A.TENPO , A.SEQ DESC "

        mstrSQL = mstrSQL_Main & mstrSQL_From & mstrSQL_Where & mstrSQL_Order

    End Sub

    Private Function Fnc32KUBN_To_Name(ByVal intKubn As Integer) As String
        Fnc32KUBN_To_Name = " "
        Select Case intKubn
            Case 0
                Fnc32KUBN_To_Name = "発注(伝票)"
            Case 1
                Fnc32KUBN_To_Name = "発注(ＥＯＳ)"
            Case 2
                Fnc32KUBN_To_Name = "発注(ＦＡＸ)"
            Case Else
        End Select
    End Function


    Private Sub sub発注ファイル_Data_32()

        Dim clm As GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        Dim clm2 As GrapeCity.Win.ElTabelle.Editors.ButtonEditor

        Dim i As Integer
        Dim drDATA As DataRow

        Dim IntRet As Integer

        IntRet = mdtbData.Rows.Count - 1

        clm = New GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        clm.Text = "選択"

        clm2 = New GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        clm2.Text = "表示"

        mrsDENP.Visible = False

        '処理件数設定
        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)

        '初期化
        mrsDENP.MaxMRows = 0

        mrsDENP.AllowUserToAddMRows = True      'スプレットシート　行追加許可

        CntFP.mcntFPintPbar(0) = IntRet
        CntFP.mcntFPintPbar(1) = 0

        '初期処理
        For i = 0 To IntRet

            CntFP.mcntFPintPbar(1) = i
            CntFP.cntsubFP_Disp(6)

            drDATA = mdtbData.Rows(i)

            ' Rows here fill the same grid column keys as the slip view, with TENPO holding the
            ' JAN code and TENPONM the product name.
            mrsDENP(i, "KUBNNM").Value = Fnc32KUBN_To_Name(CInt(drDATA("HAHOU")))
            mrsDENP(i, "SDATE").Value = Format(CInt(drDATA("SDATE")), "0000/00/00")
            mrsDENP(i, "TENPO").Value = Format(CLng(drDATA("JAN")), "####0")
            '商品名称取得
            gobjSyohn.mintKaisya = gintIni会社
            gobjSyohn.mintTenpo = CInt(drDATA("TENPO"))
            gobjSyohn.mlngCd = CLng(drDATA("JAN"))
            gobjSyohn.fncSyohn_Check()

            mrsDENP(i, "TENPONM").Value = gobjSyohn.mstrSyohn_Name

            mrsDENP(i, "SUB").Value = Format(CInt(drDATA("SIIRE")), "#####0")
            mrsDENP(i, "SUBNM").Value = FncSIIRE_Get(CInt(drDATA("SIIRE")))

            mrsDENP(i, "KOSU").Value = (fncTENPO_Get(CInt(drDATA("TENPO"))))
            mrsDENP(i, "KEI").Value = Format(CInt(drDATA("KOSU")), "####,##0")

            mrsDENP(i, "TANTONM").Value = FncTANTO_Get(CLng(drDATA("TANTO")))
            mrsDENP(i, "DENP").Value = Format(CInt(drDATA("SEQ")), "#######0")
            mrsDENP(i, "DDATE").Value = Format(CInt(drDATA("NDATE")), "0000/00/00")
            mrsDENP(i, "BIKO").Value = CStr(drDATA("MEMO"))

            ' Only the select button is attached in this view, and btnMEISAI gets no editor.
            If gintInMode = 1 Then
                mrsDENP(i, "btnSELECT").Editor = clm
            End If

        Next

        mrsDENP.AllowUserToAddMRows = False 'スプレットシート　行追加不許可

        mrsDENP.Visible = True
        mrsDENP.Focus()

        CntFP.mcntFPintPbar(0) = 0
        CntFP.cntsubFP_Disp(6)

    End Sub

End Class
