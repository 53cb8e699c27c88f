' Builds SELECT statements for sales slips and on-account payment slips from the form's filter
' controls, and loads query results into the mrsDENP grid. Each builder refills the shared string
' fields mstrSQL_Main, _From, _Where, _Order and, where used, _Group, then joins them into
' mstrSQL. The 35 builder lists one row per slip from URTZT. The 235 builder lists one row per
' slip and JAN from URTZM, outer-joined to SYOHN. The 40 builder totals KUBN 30 slips from URTZT.
' Each fill routine reads mdtbData by the column aliases of its matching builder, so an alias
' renamed in one place must be renamed in the other.
Option Strict Off
Option Explicit On

Partial Public Class mFrmDENP_GET
    Inherits System.Windows.Forms.Form

    '挙動モード方

    'データテーブル型定義

    '******************************************************************************
    '売上伝票用　SQL作成
    '******************************************************************************
    Private Sub sub35売上伝票_SQL_Make()
        ' Each part is assigned afresh rather than appended to, so text left by an earlier search
        ' or by another builder in these shared fields is dropped.
        mstrSQL = ""
        mstrSQL_Main = " SELECT "
        mstrSQL_From = " FROM "

        mstrSQL_Where = " WHERE "
        mstrSQL_Order = " ORDER BY "

        ' NVL turns NULL columns into 0, or a space for MEMO1, so the fill routine's CInt, CLng
        ' and CStr calls get a value for each of these fields.
        mstrSQL_Main += "  NVL(A.S_DATE   , 0 ) AS SDATE "
        mstrSQL_Main += " ,NVL(A.TENPO    , 0 ) AS TENPO "
        mstrSQL_Main += " ,NVL(A.KUBN     , 0 ) AS KUBN "
        mstrSQL_Main += " ,NVL(A.REGNO    , 0 ) AS REG "
        mstrSQL_Main += " ,NVL(A.CCD      , 0 ) AS KMF   "
        mstrSQL_Main += " ,NVL(A.DDATE    , 0 ) AS DDATE "
        mstrSQL_Main += " ,NVL(A.DENP     , 0 ) AS DENP  "
        mstrSQL_Main += " ,NVL(A.TANTO    , 0 ) AS TANTO "
        mstrSQL_Main += " ,NVL(A.DATA2    , 0 ) AS TKOSU  "
        mstrSQL_Main += " ,NVL(A.DATA3    , 0 ) AS TUKEIN "
        mstrSQL_Main += " ,NVL(A.MEMO1    ,' ') AS MEMO  "
        mstrSQL_From += " URTZT A "

        ' Only rows of the configured company with DELDATE 0 or 99999999 and DKUBN 0 are listed;
        ' these fixed conditions come before the user ranges.
        mstrSQL_Where = mstrSQL_Where _
                            & "       A.KAISYA   = " & gintIni会社
        mstrSQL_Where += " 　AND A.DELDATE IN ( 0, 99999999 ) "
        mstrSQL_Where += " 　AND A.DKUBN    = 0 "
        ' Both combo boxes go through Fnc35IDX_KUBN, so the range is in KUBN codes, not indexes:
        ' From index 1 and To index 3 give BETWEEN 2 AND 12.
        mstrSQL_Where = mstrSQL_Where _
                            & "   AND A.KUBN BETWEEN " & Fnc35IDX_KUBN(cboKUBN_F.SelectedIndex)
        mstrSQL_Where = mstrSQL_Where _
                            & "       AND " & Fnc35IDX_KUBN(cboKUBN_T.SelectedIndex)

        ' Replace strips the slashes so the text compares as a yyyymmdd integer; an eight-digit
        ' value fits in Integer, but the box must hold digits or CInt throws.
        mstrSQL_Where = mstrSQL_Where _
                            & "   AND A.S_DATE BETWEEN " & CInt(Replace(txtSDate_F.Text, "/", ""))
        mstrSQL_Where = mstrSQL_Where _
                            & "       AND " & CInt(Replace(txtSDate_T.Text, "/", ""))

        mstrSQL_Where = mstrSQL_Where _
                            & "   AND A.DDATE BETWEEN " & CInt(Replace(txtDDate_F.Text, "/", ""))
        mstrSQL_Where = mstrSQL_Where _
                            & "       AND " & CInt(Replace(txtDDate_T.Text, "/", ""))

        ' The empty Then branch skips the clause when the range covers everything. From 0 and To
        ' 99999 or more adds nothing, while From 1 and To 99999 adds BETWEEN 1 AND 99999. The same
        ' pattern, each with its own ceiling, guards the CCD, TANTO and DENP ranges.
        If CInt(txtTenpo_F.Text) = 0 And CInt(txtTenpo_T.Text) >= 99999 Then
        Else
            mstrSQL_Where = mstrSQL_Where _
                                & "   AND A.TENPO BETWEEN " & CInt(txtTenpo_F.Text)
            mstrSQL_Where = mstrSQL_Where _
                                & "       AND " & CInt(txtTenpo_T.Text)
        End If
        ' CLng is needed because the 9999999999999 ceiling has thirteen digits, beyond the Integer
        ' range.
        If CLng(txtCond1_F.Text) = 0 And CLng(txtCond1_T.Text) >= 9999999999999 Then
        Else
            mstrSQL_Where = mstrSQL_Where _
                                & "   AND A.CCD BETWEEN " & CLng(txtCond1_F.Text)
            mstrSQL_Where = mstrSQL_Where _
                                & "       AND " & CLng(txtCond1_T.Text)
        End If

        If CLng(txtTANTO_F.Text) = 0 And CLng(txtTANTO_T.Text) >= 9999999999999 Then
        Else
            mstrSQL_Where = mstrSQL_Where _
                                & "   AND A.TANTO BETWEEN " & CLng(txtTANTO_F.Text)
            mstrSQL_Where = mstrSQL_Where _
                                & "       AND " & CLng(txtTANTO_T.Text)
        End If
        If CInt(txtDENP_F.Text) = 0 And CInt(txtDENP_T.Text) >= 99999999 Then
        Else
            mstrSQL_Where = mstrSQL_Where _
                                & "   AND A.DENP  BETWEEN " & CInt(txtDENP_F.Text)
            mstrSQL_Where = mstrSQL_Where _
                                & "       AND " & CInt(txtDENP_T.Text)
        End If

        ' Newest sale date first, then store ascending, then slip number descending within each
        ' store and date.
        mstrSQL_Order += "  A.S_DATE  DESC , A.TENPO , A.DENP DESC "

        '全体連結
        mstrSQL = mstrSQL_Main _
                        & mstrSQL_From _
                        & mstrSQL_Where _
                        & mstrSQL_Order
    End Sub

    ''' <summary>
    ''' Maps the combo index to a KUBN code: 0→1, 1→2, 2→11, 3→12. Any other index, such as -1
    ''' when nothing is selected, returns 0, so the BETWEEN bound becomes 0.
    ''' </summary>
    Private Function Fnc35IDX_KUBN(ByVal intIndex As Integer) As Integer
        ' From and To are mapped independently, so From index 3 with To index 0 gives BETWEEN 12
        ' AND 1, which matches no row.
        Select Case intIndex
            Case 0
                Fnc35IDX_KUBN = 1
            Case 1
                Fnc35IDX_KUBN = 2
            Case 2
                Fnc35IDX_KUBN = 11
            Case 3
                Fnc35IDX_KUBN = 12
        End Select

    End Function

    ''' <summary>
    ''' Only KUBN 1 to 4 have names. Every other code, including 11 and 12, is shown as a single
    ''' space.
    ''' </summary>
    Private Function Fnc35KUBN_To_Name(ByVal intKubn As Integer) As String
        Dim strRtn As String = " "
        Select Case intKubn
            Case 1
                strRtn = "売上"
            Case 2
                strRtn = "返品"
            Case 3
                strRtn = "売上取消"
            Case 4
                strRtn = "返品取消"
        End Select
        Fnc35KUBN_To_Name = strRtn
    End Function

    Private Sub sub売上伝票_Data_35()

        Dim vntRow As DataRow
        Dim intCount As Integer
        Dim intMr As Integer

        ' Last row index. With no rows it is -1 and the loop body never runs, but the grid is
        ' still cleared and shown again.
        intCount = mdtbData.Rows.Count - 1
        ' One ButtonEditor per label is created, and that same instance is assigned to the button
        ' cell of every row.
        Dim bte1 As New GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        bte1.Text = "選択"
        Dim bte2 As New GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        bte2.Text = "表示"

        ''----------------------------------------------------------------------------
        'フォーカス制御
        ''----------------------------------------------------------------------------
        '検索時反転
        mrsDENP.Visible = False
        '全クリア
        mrsDENP.MaxMRows = 0
        '行追加を許可
        mrsDENP.AllowUserToAddMRows = True

        'プログレスバー
        CntFP.mcntFPintPbar(0) = intCount
        ' The bar's maximum is the last row index, and its position is set to the current row
        ' before each cntsubFP_Disp(6) call inside the loop.
        CntFP.mcntFPintPbar(1) = 0
        For intMr = 0 To intCount
            CntFP.mcntFPintPbar(1) = intMr
            CntFP.cntsubFP_Disp(6)
            ' Rows are read by position and their columns by the aliases selected in
            ' sub35売上伝票_SQL_Make. The loop writes to row intMr of a grid just cleared to zero
            ' rows, which is why row adding is enabled before the loop.
            vntRow = mdtbData.Rows(intMr)

            mrsDENP(intMr, "KUBNNM").Value = Fnc35KUBN_To_Name(vntRow("KUBN"))
            ' SDATE holds yyyymmdd as a number, and the format inserts slashes after the fourth
            ' and sixth digits; a NULL date, made 0 by NVL, shows as 0000/00/00.
            mrsDENP(intMr, "SDATE").Value = Format(CInt(vntRow("SDATE")), "0000/00/00")
            mrsDENP(intMr, "TENPO").Value = Format(CInt(vntRow("TENPO")), "####0")
            ' The store name, and below it the staff and customer names, are looked up one row at
            ' a time from the raw column values.
            mrsDENP(intMr, "TENPONM").Value = fncTENPO_Get(vntRow("TENPO"))

            mrsDENP(intMr, "KOSU").Value = Format(CInt(vntRow("TKOSU")), "####,##0")
            mrsDENP(intMr, "TANTONM").Value = FncTANTO_Get(vntRow("TANTO"))
            mrsDENP(intMr, "DENP").Value = Format(CInt(vntRow("DENP")), "#######0")
            mrsDENP(intMr, "DDATE").Value = Format(CInt(vntRow("DDATE")), "0000/00/00")

            ' KMF carries the CCD value, which can have up to thirteen digits, so it goes through
            ' CLng; the format shows it without leading zeros.
            mrsDENP(intMr, "SUB").Value = Format(CLng(vntRow("KMF")), "############0")
            mrsDENP(intMr, "SUBNM").Value = FncKMF_Get(vntRow("KMF"))

            ' The total goes through CInt, so a summed amount beyond the Integer range throws
            ' here.
            mrsDENP(intMr, "KEI").Value = Format(CInt(vntRow("TUKEIN")), "###,###,##0")

            ' BIKO gets the memo text, or a single space when MEMO1 was NULL.
            mrsDENP(intMr, "BIKO").Value = CStr(vntRow("MEMO"))

            '追加ボタン設定
            mrsDENP(intMr, "btnMEISAI").Editor = bte2
            ' Only when gintInMode is 1 does a row get the 選択 button; the 表示 button is set on
            ' every row.
            If gintInMode = 1 Then
                mrsDENP(intMr, "btnSELECT").Editor = bte1
            End If

        Next intMr

        'プログレスバー
        CntFP.mcntFPstrMsg = ""
        ' After the loop, the message is cleared before the cntsubFP_Disp(5) call.
        CntFP.cntsubFP_Disp(5)
        '行追加を禁止
        mrsDENP.AllowUserToAddMRows = False
        ' The grid stays hidden until every row is written, and row adding is switched off again
        ' before it is shown and focused.
        mrsDENP.Visible = True
        mrsDENP.Focus()

        ' The maximum is reset to 0 and the bar redrawn once more after the grid is shown.
        CntFP.mcntFPintPbar(0) = 0
        CntFP.cntsubFP_Disp(6)

    End Sub

    '******************************************************************************
    '売上伝票用　SQL作成
    '******************************************************************************
    Private Sub sub235売上伝票_SQL_Make()
        ' This builder reads URTZM line rows, so, unlike the 35 builder, it also resets and uses a
        ' GROUP BY to fold lines into one row per slip and JAN.
        mstrSQL = ""
        mstrSQL_Main = " SELECT "
        mstrSQL_From = " FROM "

        mstrSQL_Where = " WHERE "
        mstrSQL_Order = " ORDER BY "
        mstrSQL_Group = " GROUP BY "

        mstrSQL_Main += "  NVL(A.S_DATE   , 0 ) AS SDATE "
        mstrSQL_Main += " ,NVL(A.TENPO    , 0 ) AS TENPO "
        mstrSQL_Main += " ,NVL(A.KUBN     , 0 ) AS KUBN "
        mstrSQL_Main += " ,NVL(A.REGNO    , 0 ) AS REG "
        mstrSQL_Main += " ,NVL(A.DENP     , 0 ) AS DENP  "
        mstrSQL_Main += " ,NVL(A.JAN      , 0 ) AS JAN   "
        mstrSQL_Main += " ,NVL(B.NM       ,' ' ) AS JANNM   "
        ' Columns outside the group key are aggregated: DDATE and TANTO take the largest value in
        ' the group, and KOSU and URKEIS are summed. Two lines for the same JAN on one slip with 3
        ' and 2 pieces become one row with TKOSU 5.
        mstrSQL_Main += " ,MAX(NVL(A.DDATE  , 0 )) AS DDATE "
        mstrSQL_Main += " ,MAX(NVL(A.TANTO , 0 )) AS TANTO "
        mstrSQL_Main += " ,SUM(NVL(A.KOSU   , 0 )) AS TKOSU  "
        mstrSQL_Main += " ,SUM(NVL(A.URKEIS   , 0 )) AS TUKEIN "
        mstrSQL_From += " URTZM A , SYOHN B "

        mstrSQL_Where = mstrSQL_Where _
                                & "       A.KAISYA   = " & gintIni会社
        mstrSQL_Where += " 　AND A.DELDATE IN ( 0, 99999999 ) "

        ' (+) marks SYOHN as the optional side of an outer join on company, store and JAN = CD. A
        ' line with no product record is still listed, and NVL turns its JANNM into a space.
        mstrSQL_Where = mstrSQL_Where _
                            & " AND A.KAISYA = B.KAISYA(+) "
        mstrSQL_Where = mstrSQL_Where _
                            & " AND A.TENPO  = B.TENPO(+) "
        mstrSQL_Where = mstrSQL_Where _
                            & " AND A.JAN    = B.CD(+) "

        mstrSQL_Where = mstrSQL_Where _
                            & "   AND A.KUBN BETWEEN " & Fnc35IDX_KUBN(cboKUBN_F.SelectedIndex)
        mstrSQL_Where = mstrSQL_Where _
                            & "       AND " & Fnc35IDX_KUBN(cboKUBN_T.SelectedIndex)

        mstrSQL_Where = mstrSQL_Where _
                            & "   AND A.S_DATE BETWEEN " & CInt(Replace(txtSDate_F.Text, "/", ""))
        mstrSQL_Where = mstrSQL_Where _
                            & "       AND " & CInt(Replace(txtSDate_T.Text, "/", ""))

        mstrSQL_Where = mstrSQL_Where _
                            & "   AND A.DDATE BETWEEN " & CInt(Replace(txtDDate_F.Text, "/", ""))
        mstrSQL_Where = mstrSQL_Where _
                            & "       AND " & CInt(Replace(txtDDate_T.Text, "/", ""))

        If CInt(txtTenpo_F.Text) = 0 And CInt(txtTenpo_T.Text) >= 99999 Then
        Else
            mstrSQL_Where = mstrSQL_Where _
                                & "   AND A.TENPO BETWEEN " & CInt(txtTenpo_F.Text)
            mstrSQL_Where = mstrSQL_Where _
                                & "       AND " & CInt(txtTenpo_T.Text)
        End If
        ' In this query the customer range filters the CCD column of the URTZM line rows.
        If CLng(txtCond1_F.Text) = 0 And CLng(txtCond1_T.Text) >= 9999999999999 Then
        Else
            mstrSQL_Where = mstrSQL_Where _
                                & "   AND A.CCD BETWEEN " & CLng(txtCond1_F.Text)
            mstrSQL_Where = mstrSQL_Where _
                                & "       AND " & CLng(txtCond1_T.Text)
        End If

        If CLng(txtTANTO_F.Text) = 0 And CLng(txtTANTO_T.Text) >= 9999999999999 Then
        Else
            mstrSQL_Where = mstrSQL_Where _
                                & "   AND A.TANTO BETWEEN " & CLng(txtTANTO_F.Text)
            mstrSQL_Where = mstrSQL_Where _
                                & "       AND " & CLng(txtTANTO_T.Text)
        End If
        If CInt(txtDENP_F.Text) = 0 And CInt(txtDENP_T.Text) >= 99999999 Then
        Else
            mstrSQL_Where = mstrSQL_Where _
                                & "   AND A.DENP  BETWEEN " & CInt(txtDENP_F.Text)
            mstrSQL_Where = mstrSQL_Where _
                                & "       AND " & CInt(txtDENP_T.Text)
        End If

        ' B.NM is in the key because it is selected without an aggregate; the key matches every
        ' non-aggregated column of the select list.
        mstrSQL_Group += " A.S_DATE , A.TENPO , A.KUBN , A.REGNO , A.DENP , A.JAN , B.NM "

        mstrSQL_Order += "  A.S_DATE  DESC , A.TENPO , A.DENP DESC "

        '全体連結
        mstrSQL = mstrSQL_Main _
                        & mstrSQL_From _
                        & mstrSQL_Where _
                        & mstrSQL_Group _
                        & mstrSQL_Order
    End Sub

    Private Sub sub売上伝票_Data_235()
        Dim vntRow As DataRow
        Dim intCount As Integer
        Dim intMr As Integer

        ' Same clear, fill and show sequence as sub売上伝票_Data_35, but it reads the aliases of
        ' sub235売上伝票_SQL_Make.
        intCount = mdtbData.Rows.Count - 1
        Dim bte1 As New GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        bte1.Text = "選択"
        Dim bte2 As New GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        bte2.Text = "表示"

        ''----------------------------------------------------------------------------
        'フォーカス制御
        ''----------------------------------------------------------------------------
        '検索時反転
        mrsDENP.Visible = False
        '全クリア
        mrsDENP.MaxMRows = 0
        '行追加を許可
        mrsDENP.AllowUserToAddMRows = True

        'プログレスバー
        CntFP.mcntFPintPbar(0) = intCount
        CntFP.mcntFPintPbar(1) = 0
        For intMr = 0 To intCount
            CntFP.mcntFPintPbar(1) = intMr
            CntFP.cntsubFP_Disp(6)
            vntRow = mdtbData.Rows(intMr)

            mrsDENP(intMr, "KUBNNM").Value = Fnc35KUBN_To_Name(vntRow("KUBN"))
            mrsDENP(intMr, "SDATE").Value = Format(CInt(vntRow("SDATE")), "0000/00/00")
            mrsDENP(intMr, "TENPO").Value = Format(CInt(vntRow("TENPO")), "####0")
            mrsDENP(intMr, "TENPONM").Value = fncTENPO_Get(vntRow("TENPO"))

            mrsDENP(intMr, "KOSU").Value = Format(CInt(vntRow("TKOSU")), "####,##0")
            mrsDENP(intMr, "TANTONM").Value = FncTANTO_Get(vntRow("TANTO"))
            mrsDENP(intMr, "DENP").Value = Format(CInt(vntRow("DENP")), "#######0")
            mrsDENP(intMr, "DDATE").Value = Format(CInt(vntRow("DDATE")), "0000/00/00")

            ' SUB and SUBNM show the JAN and product name instead of a customer. JANNM comes
            ' straight from the join, so no lookup call is made for it.
            mrsDENP(intMr, "SUB").Value = Format(CLng(vntRow("JAN")), "############0")
            mrsDENP(intMr, "SUBNM").Value = CStr(vntRow("JANNM"))

            ' KEI is the summed URKEIS. No BIKO cell is written in this routine, since this query
            ' selects no memo column.
            mrsDENP(intMr, "KEI").Value = Format(CInt(vntRow("TUKEIN")), "###,###,##0")

            '追加ボタン設定
            mrsDENP(intMr, "btnMEISAI").Editor = bte2
            If gintInMode = 1 Then
                mrsDENP(intMr, "btnSELECT").Editor = bte1
            End If

        Next intMr

        'プログレスバー
        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)
        '行追加を禁止
        mrsDENP.AllowUserToAddMRows = False
        mrsDENP.Visible = True
        mrsDENP.Focus()

        CntFP.mcntFPintPbar(0) = 0
        CntFP.cntsubFP_Disp(6)
    End Sub

    '******************************************************************************
    '売掛入金伝票用　SQL作成
    '******************************************************************************
    Private Sub sub40売掛入金伝票_SQL_Make()

        Dim lngCCD_F As Long
        Dim lngCCD_T As Long
        ' The customer bounds come from sub顧客CCD_TO_CD instead of txtCond1; lngCCD_F and lngCCD_T
        ' start at 0 and are used below as that call leaves them.
        Call sub顧客CCD_TO_CD(lngCCD_F, lngCCD_T)

        mstrSQL = ""
        mstrSQL_Main = " SELECT "
        mstrSQL_From = " FROM "

        mstrSQL_Where = " WHERE "
        mstrSQL_Group = " GROUP BY "
        mstrSQL_Order = " ORDER BY "

        mstrSQL_Main += "  NVL(A.S_DATE   , 0 ) AS SDATE "
        mstrSQL_Main += " ,NVL(A.TENPO    , 0 ) AS TENPO "
        mstrSQL_Main += " ,NVL(A.DENP     , 0 ) AS DENP "
        ' KMF here is the KYAKU column, whereas the 35 builder fills KMF from CCD.
        mstrSQL_Main += " ,MAX(NVL(A.KYAKU    , 0 )) AS KMF "
        mstrSQL_Main += " ,MAX(NVL(A.TANTO    , 0 )) AS TANTO "
        ' Grouping is by date, store and slip only, so every KUBN 30 row of a slip collapses into
        ' one. DATA1 is summed, and customer, staff and memo take the largest value present.
        mstrSQL_Main += " ,SUM(NVL(A.DATA1    , 0 )) AS TDATA1 "
        mstrSQL_Main += " ,MAX(NVL(A.MEMO1    ,' ')) AS MEMO  "
        mstrSQL_From += " URTZT A "

        mstrSQL_Where = mstrSQL_Where _
                            & "       A.KAISYA   = " & gintIni会社
        mstrSQL_Where += " 　AND A.DELDATE IN ( 0, 99999999 ) "
        ' The kind is fixed at 30, so this builder applies neither the KUBN combos nor the DDATE
        ' range.
        mstrSQL_Where += " 　AND A.KUBN     = 30 "

        mstrSQL_Where = mstrSQL_Where _
                            & "   AND A.S_DATE BETWEEN " & CInt(Replace(txtSDate_F.Text, "/", ""))
        mstrSQL_Where = mstrSQL_Where _
                            & "       AND " & CInt(Replace(txtSDate_T.Text, "/", ""))

        If CInt(txtTenpo_F.Text) = 0 And CInt(txtTenpo_T.Text) >= 99999 Then
        Else
            mstrSQL_Where = mstrSQL_Where _
                                & "   AND A.TENPO BETWEEN " & CInt(txtTenpo_F.Text)
            mstrSQL_Where = mstrSQL_Where _
                                & "       AND " & CInt(txtTenpo_T.Text)
        End If
        ' Same full-range test as the other ranges, but on the converted bounds. If both stay 0,
        ' the test fails and BETWEEN 0 AND 0 is added.
        If lngCCD_F = 0 And lngCCD_T >= 9999999999999 Then
        Else
            mstrSQL_Where = mstrSQL_Where _
                                & "   AND A.CCD BETWEEN " & lngCCD_F
            mstrSQL_Where = mstrSQL_Where _
                                & "       AND " & lngCCD_T
        End If

        If CLng(txtTANTO_F.Text) = 0 And CLng(txtTANTO_T.Text) >= 9999999999999 Then
        Else
            mstrSQL_Where = mstrSQL_Where _
                                & "   AND A.TANTO BETWEEN " & CLng(txtTANTO_F.Text)
            mstrSQL_Where = mstrSQL_Where _
                                & "       AND " & CLng(txtTANTO_T.Text)
        End If
        If CInt(txtDENP_F.Text) = 0 And CInt(txtDENP_T.Text) >= 99999999 Then
        Else
            mstrSQL_Where = mstrSQL_Where _
                                & "   AND A.DENP  BETWEEN " & CInt(txtDENP_F.Text)
            mstrSQL_Where = mstrSQL_Where _
                                & "       AND " & CInt(txtDENP_T.Text)
        End If

        ' The group key holds exactly the three columns selected without an aggregate.
        mstrSQL_Group += " A.S_DATE  , A.TENPO , A.DENP "

        mstrSQL_Order += " A.S_DATE  DESC , A.TENPO , A.DENP DESC "

        '全体連結
        mstrSQL = mstrSQL_Main _
                        & mstrSQL_From _
                        & mstrSQL_Where _
                        & mstrSQL_Group _
                        & mstrSQL_Order

    End Sub

End Class
