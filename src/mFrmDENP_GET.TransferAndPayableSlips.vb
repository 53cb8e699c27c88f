' Builds the SQL text for two slip lists and fills the mrsDENP grid from the results: transfer
' slips read from IDOTZ, filtered by slip type and the index of cboDENP, and payable payment slips
' read from SITZT. Each SQL builder writes its query into the shared mstrSQL field and its part
' fields. The matching Data routine then reads mdtbData by the column aliases that query defines,
' so the two must change together. Helper routines fill the condition range boxes from gintIn部門 or
' glngIn顧客 and look up names, and XmlData holds slip values as strings.
Option Strict Off
Option Explicit On

Partial Public Class mFrmDENP_GET
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------------------


#Region "      移動伝票一覧の処理          【Ｆ８８８８】   "

#Region "      移動伝票処理<SQL>"
    ''' <summary>
    ''' Returns one row per slip by grouping on S_DATE, TENPO and SEQ. The other columns come
    ''' through MIN or MAX, so if a slip's detail rows differ, only one value per column appears in
    ''' the list.
    ''' </summary>
    Private Sub sub38移動伝票_SQL_Make()

        ' All parts are shared form fields, so each one is reset first; otherwise the clauses
        ' would be appended to the previous query.
        mstrSQL = ""
        mstrSQL_Main = " SELECT "
        mstrSQL_From = " FROM "
        mstrSQL_Where = " WHERE "
        mstrSQL_Group = " GROUP BY "
        mstrSQL_Order = " ORDER BY "

        mstrSQL_Main = mstrSQL_Main & "  NVL(A.S_DATE   , 0 ) AS SDATE "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.TENPO    , 0 ) AS TENPO "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.SEQ      , 0 ) AS SEQ   "
        mstrSQL_Main = mstrSQL_Main & " ,MIN(NVL(A.KUBN     , 0 )) AS KUBN "
        mstrSQL_Main = mstrSQL_Main & " ,MIN(NVL(A.DDATE    , 0 )) AS DDATE "
        mstrSQL_Main = mstrSQL_Main & " ,MIN(NVL(A.DENP     , 0 )) AS DENP  "
        mstrSQL_Main = mstrSQL_Main & " ,MIN(NVL(A.TANTO    , 0 )) AS TANTO "
        mstrSQL_Main = mstrSQL_Main & " ,MIN(NVL(A.ATEN     , 0 )) AS ATEN  "
        mstrSQL_Main = mstrSQL_Main & " ,MIN(NVL(A.BUMON    , 0 )) AS BUMON "
        mstrSQL_Main = mstrSQL_Main & " ,MIN(NVL(A.SKUBN    , 0 )) AS SKUBN "
        mstrSQL_Main = mstrSQL_Main & " ,MIN(NVL(A.FRKUBN   , 0 )) AS FRKUBN "
        mstrSQL_Main = mstrSQL_Main & " ,Max(NVL(A.MEMO     ,' ')) AS MEMO "
        mstrSQL_Main = mstrSQL_Main & " ,Max(NVL(A.NDATE    , 0 )) AS NDATE "

        mstrSQL_From = mstrSQL_From & " IDOTZ A "

        mstrSQL_Where = mstrSQL_Where & "       A.KAISYA   = " & gintIni会社 & ""
        mstrSQL_Where = mstrSQL_Where & " 　AND A.DELDATE IN ( 0, 99999999 ) "

        mstrSQL_Where = mstrSQL_Where & " 　AND A.BGYO     = 0 "
        ' The stored KUBN depends on the list type chosen in cboDENP, e.g. index 3 gives KUBN = 1.
        ' Any index outside 3 to 6 gives 0.
        mstrSQL_Where = mstrSQL_Where & "   AND A.KUBN     = " & Fnc38IDX_KUBN(cboDENP.SelectedIndex)

        ' The slashes are removed from the date text so that it compares as an 8-digit integer
        ' with S_DATE. CInt throws if the box is empty or holds other characters.
        mstrSQL_Where = mstrSQL_Where & "   AND A.S_DATE  BETWEEN " & CInt(Replace(txtSDate_F.Text, "/", ""))
        mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(Replace(txtSDate_T.Text, "/", ""))

        mstrSQL_Where = mstrSQL_Where & "   AND A.DDATE BETWEEN " & CInt(Replace(txtDDate_F.Text, "/", ""))
        mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(Replace(txtDDate_T.Text, "/", ""))

        ' No clause is added when the range covers everything. For example, From 0 and To 99999
        ' add nothing, while From 0 and To 500 add "TENPO BETWEEN 0 AND 500".
        If CInt(txtTenpo_F.Text) = 0 And CInt(txtTenpo_T.Text) >= 99999 Then
        Else
            mstrSQL_Where = mstrSQL_Where & "   AND A.TENPO BETWEEN " & CInt(txtTenpo_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtTenpo_T.Text)
        End If

        ' CLng is used because the 13-digit upper limit does not fit in an Integer.
        If CLng(txtTANTO_F.Text) = 0 And CLng(txtTANTO_T.Text) >= 9999999999999 Then
        Else
            mstrSQL_Where = mstrSQL_Where & "   AND A.TANTO BETWEEN " & CLng(txtTANTO_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CLng(txtTANTO_T.Text)
        End If

        If CInt(txtDENP_F.Text) = 0 And CInt(txtDENP_T.Text) >= 99999999 Then
        Else
            mstrSQL_Where = mstrSQL_Where & "   AND A.DENP  BETWEEN " & CInt(txtDENP_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtDENP_T.Text)
        End If

        ' The meaning of the extra condition box depends on the list type: destination store for
        ' 3, department for 4, FRKUBN for 5 and 6. sub38移動伝票_Data shows the same columns by the
        ' same indexes.
        Select Case cboDENP.SelectedIndex
            Case 3
                If CInt(txtCond1_F.Text) = 0 And CInt(txtCond1_T.Text) >= 99999 Then
                Else
                    mstrSQL_Where = mstrSQL_Where & "   AND A.ATEN BETWEEN " & CInt(txtCond1_F.Text)
                    mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtCond1_T.Text)
                End If
            Case 4
                If CInt(txtCond1_F.Text) = 0 And CInt(txtCond1_T.Text) >= 9999 Then
                Else
                    mstrSQL_Where = mstrSQL_Where & "   AND A.BUMON BETWEEN " & CInt(txtCond1_F.Text)
                    mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtCond1_T.Text)
                End If
            Case 5, 6
                If CLng(txtCond1_F.Text) = 0 And CLng(txtCond1_T.Text) >= 9999999999 Then
                Else
                    mstrSQL_Where = mstrSQL_Where & "   AND A.FRKUBN BETWEEN " & CLng(txtCond1_F.Text)
                    mstrSQL_Where = mstrSQL_Where & "       AND " & CLng(txtCond1_T.Text)
                End If
                ' This exclusion is added for indexes 5 and 6 even when the FRKUBN range clause is
                ' skipped.
                mstrSQL_Where = mstrSQL_Where & "   AND A.FRKUBN != 88 "
        End Select

        mstrSQL_Group = mstrSQL_Group & " A.S_DATE , A.TENPO , A.SEQ "

        ' Lists the newest processing date first, then by store ascending, then by SEQ descending
        ' within a store.
        mstrSQL_Order = mstrSQL_Order & "  A.S_DATE DESC , A.TENPO , A.SEQ DESC "
        mstrSQL = mstrSQL_Main & mstrSQL_From & mstrSQL_Where & mstrSQL_Group & mstrSQL_Order

    End Sub
#End Region

#Region "     Function Fnc38IDX_KUBN"
    ''' <summary>
    ''' Maps the combo index to the stored KUBN value; indexes 5 and 6 give 11 and 12, and
    ''' any other index gives 0.
    ''' </summary>
    Private Function Fnc38IDX_KUBN(ByVal intIndex As Integer) As Integer
        ' Index 3 gives 1 and index 4 gives 3. These values must match the KUBN codes stored in
        ' IDOTZ for the WHERE clause to find rows.
        Select Case intIndex
            Case 3
                Return 1
            Case 4
                Return 3
            Case 5
                Return 11
            Case 6
                Return 12
        End Select
        Return 0
    End Function

#End Region

#Region "       Function   Fnc38_KUBN_To_Name"
    ''' <summary>
    ''' The combo index is used directly as the subscript into str種別, so every selectable index must
    ''' be within that array's bounds.
    ''' </summary>
    Private Function Fnc38KUBN_To_Name(ByVal intDenp As Integer) As String

        Dim strKUBN_To_Name As String = " "

        strKUBN_To_Name = str種別(intDenp)

        Return strKUBN_To_Name

    End Function

#End Region

#Region "     Function   Fnc38_SKUBN"

    ''' <summary>
    ''' Maps the entry source code 0, 1 or 2 to its label. Any other value falls through and returns
    ''' a single space.
    ''' </summary>
    Private Function Fnc38SKUBN_To_Name(ByVal intKubn As Integer) As String

        Dim strKUBN_To_Name As String = " "

        Select Case intKubn
            Case 0
                strKUBN_To_Name = "伝票入力"

            Case 1
                strKUBN_To_Name = "ＨＴ入力"

            Case 2
                strKUBN_To_Name = "自動振替"

        End Select

        Return strKUBN_To_Name

    End Function

#End Region

#Region "      移動伝票<↓ｿｰｽ変更禁止↓*************************************************************************>"
    Private Sub sub38移動伝票_Data()

        Dim I As Integer          'Indexカウンター
        Dim drRow As DataRow
        Dim intIdx As Integer

        Dim celSELECT As GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        Dim celMEISAI As GrapeCity.Win.ElTabelle.Editors.ButtonEditor

        ' For an empty table intIdx is -1, so the loop does not run and the grid is left with no
        ' rows.
        intIdx = mdtbData.Rows.Count - 1

        ' One editor instance for each button type is created and assigned to every row.
        celSELECT = New GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        celSELECT.Text = "選択"

        celMEISAI = New GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        celMEISAI.Text = "表示"

        ' The grid is hidden while it is filled and shown again and focused after the loop.
        mrsDENP.Visible = False
        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)

        mrsDENP.MaxMRows = 0
        mrsDENP.AllowUserToAddMRows = True

        ' Progress values: element 0 holds the last index and element 1 the current row, and
        ' cntsubFP_Disp(6) is called for each row. Element 0 is set back to 0 when filling ends.
        CntFP.mcntFPintPbar(0) = intIdx
        CntFP.mcntFPintPbar(1) = 0
        For I = 0 To intIdx Step 1

            CntFP.mcntFPintPbar(1) = I

            CntFP.cntsubFP_Disp(6)

            drRow = mdtbData.Rows(I)

            mrsDENP(I, "KUBNNM").Value = Fnc38KUBN_To_Name(cboDENP.SelectedIndex)

            ' Dates are stored as 8-digit integers, and the format mask inserts the separators,
            ' e.g. 12345678 becomes "1234/56/78".
            mrsDENP(I, "SDATE").Value = Format(CInt(drRow("SDATE")), "0000/00/00")

            mrsDENP(I, "TENPO").Value = Format(CInt(drRow("TENPO")), "####0")
            mrsDENP(I, "TENPONM").Value = fncTENPO_Get(CInt(drRow("TENPO")))

            ' An NDATE of 0 means no value, so KOSU is left untouched for that row.
            If CInt(drRow("NDATE")) <> 0 Then
                mrsDENP(I, "KOSU").Value = Format(CInt(drRow("NDATE")), "0000/00/00")
            End If

            mrsDENP(I, "TANTONM").Value = FncTANTO_Get(CLng(drRow("TANTO")))
            mrsDENP(I, "DENP").Value = Format(CInt(drRow("DENP")), "#######0")

            mrsDENP(I, "DDATE").Value = Format(CInt(drRow("DDATE")), "0000/00/00")

            Select Case cboDENP.SelectedIndex
                Case 3
                    mrsDENP(I, "SUB").Value = Format(CInt(drRow("ATEN")), "####0")
                    mrsDENP(I, "SUBNM").Value = fncTENPO_Get(CInt(drRow("ATEN")))
                Case 4
                    mrsDENP(I, "SUB").Value = Format(CInt(drRow("BUMON")), "####0")
                    mrsDENP(I, "SUBNM").Value = FncBUMON_Get(CInt(drRow("BUMON")))
                Case 5
                    ' Sets the global gintIn区分 as each row is written, using the same 11 or 12
                    ' that Fnc38IDX_KUBN gives for this index.
                    gintIn区分 = 11
                    mrsDENP(I, "SUB").Value = Format(CInt(drRow("FRKUBN")), "####0")
                    mrsDENP(I, "SUBNM").Value = FncSName_Get(CInt(drRow("FRKUBN")))
                Case 6
                    gintIn区分 = 12
                    mrsDENP(I, "SUB").Value = Format(CInt(drRow("FRKUBN")), "####0")
                    mrsDENP(I, "SUBNM").Value = FncSName_Get(CInt(drRow("FRKUBN")))
            End Select
            mrsDENP(I, "KEI").Value = Fnc38SKUBN_To_Name(CInt(drRow("SKUBN")))
            mrsDENP(I, "BIKO").Value = CStr(drRow("MEMO"))

            '選択ボタンの表示
            mrsDENP(I, "btnMEISAI").Editor = celMEISAI
            ' The detail button is shown on every row, but the select button only when gintInMode
            ' is 1.
            If gintInMode = 1 Then
                mrsDENP(I, "btnSELECT").Editor = celSELECT
            End If
        Next
        mrsDENP.AllowUserToAddMRows = False
        mrsDENP.Visible = True
        mrsDENP.Focus()
        CntFP.mcntFPintPbar(0) = 0
        CntFP.cntsubFP_Disp(6)
    End Sub
#End Region
#End Region

#Region "      買掛支払伝票一覧の処理         【Ｆ８８８８】   "

#Region "     買掛支払伝票処理<SQL>***********************************************************************************"

    ''' <summary>
    ''' Unlike the transfer query, this one uses a fixed KUBN list whatever cboDENP shows, has no
    ''' DDATE filter and includes DENP in the grouping.
    ''' </summary>
    Private Sub sub41買掛支払伝票_SQL_Make()

        mstrSQL = ""
        mstrSQL_Main = " SELECT "
        mstrSQL_From = " FROM "
        mstrSQL_Where = " WHERE "
        mstrSQL_Group = " GROUP BY "
        mstrSQL_Order = " ORDER BY "

        mstrSQL_Main = mstrSQL_Main & "  NVL(A.S_DATE   , 0 ) AS SDATE "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.TENPO    , 0 ) AS TENPO "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.SEQ      , 0 ) AS SEQ "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.DENP     , 0 ) AS DENP "
        mstrSQL_Main = mstrSQL_Main & " ,MAX(NVL(A.TANTO    , 0 )) AS TANTO "
        ' The three sums form a single expression aliased SKEI. For example, 1000 + 0 + 80 gives
        ' SKEI = 1080, and the leading "+" only follows the comma.
        mstrSQL_Main = mstrSQL_Main & " ,+SUM(NVL(A.SKEI     , 0 ))  " '請求金額
        mstrSQL_Main = mstrSQL_Main & "  +SUM(NVL(A.TKKEIN   , 0 ))  " '非課税金額
        mstrSQL_Main = mstrSQL_Main & "  +SUM(NVL(A.TAXKKIN  , 0 )) AS SKEI " '課税金額
        mstrSQL_Main = mstrSQL_Main & " ,SUM(NVL(A.TESURYO  , 0 )) AS TESURYO "
        mstrSQL_Main = mstrSQL_Main & " ,MAX(NVL(A.MEMO     ,' ')) AS MEMO  "

        mstrSQL_From = mstrSQL_From & " SITZT A "

        mstrSQL_Where = mstrSQL_Where & "       A.KAISYA   = " & gintIni会社 & ""
        mstrSQL_Where = mstrSQL_Where & " 　AND A.DELDATE IN ( 0, 99999999 ) "

        mstrSQL_Where = mstrSQL_Where & " 　AND A.KUBN  IN( 21,23,29,30,31,32,33,34,35,36,37,38,39)"
        mstrSQL_Where = mstrSQL_Where & "   AND A.S_DATE BETWEEN " & CInt(Replace(txtSDate_F.Text, "/", ""))
        mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(Replace(txtSDate_T.Text, "/", ""))

        If CInt(txtTenpo_F.Text) = 0 And CInt(txtTenpo_T.Text) >= 99999 Then
        Else
            mstrSQL_Where = mstrSQL_Where & "   AND A.TENPO BETWEEN " & CInt(txtTenpo_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtTenpo_T.Text)
        End If

        If CLng(txtTANTO_F.Text) = 0 And CLng(txtTANTO_T.Text) >= 9999999999999 Then
        Else
            mstrSQL_Where = mstrSQL_Where & "   AND A.TANTO BETWEEN " & CLng(txtTANTO_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CLng(txtTANTO_T.Text)
        End If

        If CInt(txtDENP_F.Text) = 0 And CInt(txtDENP_T.Text) >= 99999999 Then
        Else
            mstrSQL_Where = mstrSQL_Where & "   AND A.DENP  BETWEEN " & CInt(txtDENP_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtDENP_T.Text)
        End If

        ' Because DENP is in the grouping, different slip numbers under the same date, store and
        ' SEQ come back as separate rows.
        mstrSQL_Group = mstrSQL_Group & " A.S_DATE  , A.TENPO , A.SEQ , A.DENP "

        mstrSQL_Order = mstrSQL_Order & " A.S_DATE  DESC , A.TENPO , A.DENP DESC "
        mstrSQL = mstrSQL_Main & mstrSQL_From & mstrSQL_Where & mstrSQL_Group & mstrSQL_Order

    End Sub
#End Region

#Region "      買掛支払伝票<↓ｿｰｽ変更禁止↓*************************************************************************>"
    ''' <summary>
    ''' Fills the grid from the SITZT query. KOSU shows the fee total and KEI shows the summed
    ''' amount, while DDATE and the sub columns are blanked.
    ''' </summary>
    Private Sub sub買掛支払伝票_Data_41()

        Dim I As Integer          'Indexカウンター
        Dim drRow As DataRow
        Dim intIdx As Integer

        Dim celSELECT As GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        Dim celMEISAI As GrapeCity.Win.ElTabelle.Editors.ButtonEditor

        intIdx = mdtbData.Rows.Count - 1

        celSELECT = New GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        celSELECT.Text = "選択"

        celMEISAI = New GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        celMEISAI.Text = "表示"

        mrsDENP.Visible = False

        mrsDENP.MaxMRows = 0
        mrsDENP.AllowUserToAddMRows = True

        CntFP.mcntFPintPbar(0) = intIdx
        CntFP.mcntFPintPbar(1) = 0
        For I = 0 To intIdx Step 1

            CntFP.mcntFPintPbar(1) = I

            CntFP.cntsubFP_Disp(6)

            drRow = mdtbData.Rows(I)
            mrsDENP(I, "KUBNNM").Value = "買掛支払"
            mrsDENP(I, "SDATE").Value = Format(CInt(drRow("SDATE")), "0000/00/00")

            mrsDENP(I, "TENPO").Value = Format(CInt(drRow("TENPO")), "####0")
            mrsDENP(I, "TENPONM").Value = fncTENPO_Get(CInt(drRow("TENPO")))
            mrsDENP(I, "KOSU").Value = Format(CInt(drRow("TESURYO")), "###,###,##0")
            mrsDENP(I, "TANTONM").Value = FncTANTO_Get(CLng(drRow("TANTO")))
            mrsDENP(I, "DENP").Value = Format(CInt(drRow("DENP")), "#######0")

            mrsDENP(I, "DDATE").Value = ""
            mrsDENP(I, "SUB").Value = ""
            mrsDENP(I, "SUBNM").Value = ""
            mrsDENP(I, "KEI").Value = Format(CInt(drRow("SKEI")), "###,###,##0")

            mrsDENP(I, "BIKO").Value = CStr(drRow("MEMO"))

            '選択ボタンの表示
            mrsDENP(I, "btnMEISAI").Editor = celMEISAI
            If gintInMode = 1 Then
                mrsDENP(I, "btnSELECT").Editor = celSELECT
            End If
        Next

        ' Here the message is cleared after the loop, whereas the transfer list clears it before
        ' filling.
        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)
        mrsDENP.AllowUserToAddMRows = False
        mrsDENP.Visible = True
        mrsDENP.Focus()
        CntFP.mcntFPintPbar(0) = 0
        CntFP.cntsubFP_Disp(6)
    End Sub
#End Region
#End Region

#Region "         ＢＵＭＯＮ Ｆ””100””ｴﾗｰ対策"

#Region "DataTable検索関数"
    ''' <summary>
    ''' With no department set, the range becomes 0 to 9999, which meets the skip test for index 4,
    ''' so no BUMON clause is added. Otherwise both ends are set to that one department.
    ''' </summary>
    Private Sub subBUMON_SYORI()

        If gintIn部門 = 0 Then
            txtCond1_F.Text = Format(0, "####0")
            lblCond1_F_Nm.Text = ""
            txtCond1_T.Text = Format(9999, "####0")
            lblCond1_T_Nm.Text = ""
        Else
            txtCond1_F.Text = Format(gintIn部門, "####0")
            lblCond1_F_Nm.Text = FncBUMON_Get(gintIn部門)
            txtCond1_T.Text = Format(gintIn部門, "####0")
            lblCond1_T_Nm.Text = FncBUMON_Get(gintIn部門)
        End If

    End Sub

    ''' <summary>
    ''' DataRowCollection.Find searches by the table's primary key, so gdtbBUMON must have one set.
    ''' An unknown code returns an empty string, and names are cut to 20 characters.
    ''' </summary>
    Private Function FncBUMON_Get(ByVal intBUMON As Long) As String

        Dim drBUMON As DataRow

        drBUMON = gdtbBUMON.Rows.Find(intBUMON)

        If drBUMON Is Nothing Then
            Return ""
        Else
            Return Mid(CStr(drBUMON("NM")), 1, 20)
        End If

    End Function

#End Region

#End Region

#Region "       顧客Ｆ処理"

    ''' <summary>
    ''' The empty-customer range 0 to 9999999999999 is at least 9999999999, so for indexes 5 and 6
    ''' the FRKUBN clause is skipped.
    ''' </summary>
    Private Sub subKMF_Syori()
        If glngIn顧客 = 0 Then
            txtCond1_F.Text = Format(0, "#############0")
            lblCond1_F_Nm.Text = ""
            txtCond1_T.Text = Format(9999999999999, "############0")
            lblCond1_T_Nm.Text = ""
        Else
            txtCond1_F.Text = Format(glngIn顧客, "############0")
            lblCond1_F_Nm.Text = FncKMF_Get(glngIn顧客)
            txtCond1_T.Text = Format(glngIn顧客, "############0")
            lblCond1_T_Nm.Text = FncKMF_Get(glngIn顧客)
        End If
    End Sub
    ''' <summary>
    ''' Uses the shared gobjKmf object: company and code are set before fncKmf_Check2 runs. A code
    ''' that is not found returns a single space, not the empty string FncBUMON_Get returns.
    ''' </summary>
    Private Function FncKMF_Get(ByVal lngKMF As Long) As String

        Dim strKMF_Get As String = ""
        With gobjKmf
            .mintKaisya = gintIni会社
            .mlngCd = lngKMF
            If .fncKmf_Check2() Then
                strKMF_Get = Mid((.mstrKmf_Name), 1, 20)
            Else
                strKMF_Get = " "
            End If
        End With
        Return strKMF_Get
    End Function

#Region "XMLデータ取得用"
    ''' <summary>
    ''' Every field is a String, so values are stored already formatted for display rather than as
    ''' numbers or dates.
    ''' </summary>
    Public Structure XmlData
        Dim Xmlタイトル As String
        '種別
        Dim Xml種別 As String
        Dim Xml伝票区分 As String
        Dim Xml処理日付 As String
        Dim Xml伝票日付 As String
        Dim Xml店舗 As String
        Dim Xmlその他 As String
        Dim Xml担当者 As String
        '明細
        Dim Xml伝票番号 As String

        Dim XmlET_01 As String
        Dim XmlET_02 As String
        Dim XmlET_03 As String
        Dim XmlET_04 As String
        Dim XmlET_05 As String
        Dim XmlET_06 As String
        Dim XmlET_07 As String
        Dim XmlET_08 As String
        Dim XmlET_09 As String
        Dim XmlET_10 As String
        Dim XmlET_11 As String
        Dim XmlET_12 As String
        Dim XmlET_13 As String
        Dim XmlET_14 As String
    End Structure

#End Region
#End Region

End Class
