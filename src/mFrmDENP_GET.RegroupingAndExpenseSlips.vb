' Builds Oracle queries against table IDOTZ and fills the slip list grid mrsDENP, for product
' regrouping slips and for expense slips. Each kind has two routines. A SQL routine assembles the
' shared mstrSQL fragments from the form's range text boxes into one statement. A Data routine
' reads mdtbData and writes one grid row for each data row. The Data routine expects mdtbData to
' be filled beforehand, and it reports progress through the CntFP progress fields while it runs.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.ElTabelle.Editors
Imports GrapeCity.Win.MultiRow
Imports System.Math
Imports System.Data.OracleClient
Imports frmDENP_DISP


Partial Public Class mFrmDENP_GET
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, but base disposal runs in
        ' both cases.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。

    Private Sub sub81商品組替伝票_SQL_Make()
        ' Each fragment is reset to its bare keyword, so repeated searches do not keep conditions
        ' from the previous call.
        mstrSQL = ""
        mstrSQL_Main = " SELECT "
        mstrSQL_From = " FROM "
        mstrSQL_Where = " WHERE "
        mstrSQL_Group = " GROUP BY "
        mstrSQL_Order = " ORDER BY "

        ' Grouping by date, store and SEQ collapses detail lines into one row per slip. MIN and
        ' MAX choose a single header value from each group, and NVL turns nulls into 0 or a blank
        ' so that the later CInt and CStr calls never see DBNull.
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

        ' The company code, the DELDATE test (0 or 99999999) and BGYO = 0 are applied to every
        ' search, whatever ranges were entered.
        mstrSQL_Where = mstrSQL_Where & "       A.KAISYA   = " & gintIni会社
        mstrSQL_Where = mstrSQL_Where & " 　AND A.DELDATE IN ( 0, 99999999 ) "
        mstrSQL_Where = mstrSQL_Where & " 　AND A.BGYO     = 0 "

        '区分
        If CLng(txtCond1_F.Text) = 1 And CLng(txtCond1_T.Text) >= 2 Then
        Else
            ' Entered category values are offset by 10 to match the stored KUBN codes. For
            ' example, a range from 2 to 2 becomes BETWEEN 12 AND 12. A range from 1 to 2 or wider
            ' adds no condition.
            mstrSQL_Where = mstrSQL_Where & "   AND A.KUBN BETWEEN " & CInt(txtCond1_F.Text) + 10
            mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtCond1_T.Text) + 10
        End If

        '日付
        mstrSQL_Where = mstrSQL_Where & "   AND A.S_DATE  BETWEEN " & CInt(Replace(txtSDate_F.Text, "/", ""))
        ' Text such as 1234/56/78 loses its slashes and becomes 12345678. Empty or non-numeric
        ' text makes CInt throw before the statement is complete.
        mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(Replace(txtSDate_T.Text, "/", ""))
        '店舗
        If CInt(txtTenpo_F.Text) = 0 And CInt(txtTenpo_T.Text) >= 99999 Then
        Else
            ' A range from 0 to 99999 or higher means all stores, so no condition is added.
            ' Otherwise the converted numbers are placed directly into the SQL text.
            mstrSQL_Where = mstrSQL_Where & "   AND A.TENPO BETWEEN " & CInt(txtTenpo_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtTenpo_T.Text)
        End If
        '担当者
        If CLng(txtTANTO_F.Text) = 0 And CLng(txtTANTO_T.Text) >= 9999999999999 Then
        Else
            ' The staff bounds are converted with CLng because 9999999999999 is beyond the Integer
            ' range.
            mstrSQL_Where = mstrSQL_Where & "   AND A.TANTO BETWEEN " & CLng(txtTANTO_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CLng(txtTANTO_T.Text)
        End If
        '伝票
        If CInt(txtDENP_F.Text) = 0 And CInt(txtDENP_T.Text) >= 99999999 Then
        Else
            ' Slip numbers follow the same rule: a range from 0 to 99999999 or above skips this
            ' condition.
            mstrSQL_Where = mstrSQL_Where & "   AND A.DENP  BETWEEN " & CInt(txtDENP_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtDENP_T.Text)
        End If
        '商品組替
        mstrSQL_Where = mstrSQL_Where & "   AND A.FRKUBN = 88 "
        If CLng(txtCond1_F.Text) = 1 And CLng(txtCond1_T.Text) >= 2 Then
        Else
            mstrSQL_Where = mstrSQL_Where & "   AND A.KUBN BETWEEN " & CInt(txtCond1_F.Text) + 10
            mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtCond1_T.Text) + 10
        End If

        ' Newest S_DATE comes first. Within a store, the highest SEQ comes first.
        mstrSQL_Group = mstrSQL_Group & " A.S_DATE , A.TENPO , A.SEQ "
        mstrSQL_Order = mstrSQL_Order & "  A.S_DATE DESC , A.TENPO , A.SEQ DESC "

        mstrSQL = mstrSQL_Main & mstrSQL_From & mstrSQL_Where & mstrSQL_Group & mstrSQL_Order
    End Sub

    ''' <summary>
    ''' The name is taken by indexing str種別 with the caller's value. An index outside that array
    ''' throws instead of returning the blank default.
    ''' </summary>
    Private Function Fnc81KUBN_To_Name(ByVal intDenp As Integer) As String
        Fnc81KUBN_To_Name = " "
        Fnc81KUBN_To_Name = str種別(intDenp)
    End Function

    ''' <summary>
    ''' SKUBN codes 0, 1 and 2 map to entry-method labels; any other code returns a single blank.
    ''' </summary>
    Private Function Fnc81SKUBN_To_Name(ByVal intKubn As Integer) As String
        Fnc81SKUBN_To_Name = " "
        Select Case intKubn
            Case 0
                Fnc81SKUBN_To_Name = "伝票入力"
            Case 1
                Fnc81SKUBN_To_Name = "ＨＴ入力"
            Case 2
                Fnc81SKUBN_To_Name = "自動振替"
        End Select
    End Function

    ''' <summary>
    ''' Writes grid row N from data row N, so the two stay aligned by index.
    ''' </summary>
    Private Sub sub商品組替伝票_Data_81()

        Dim obtn_SELECT As ButtonEditor = New ButtonEditor '選択
        obtn_SELECT.Text = "選択"
        Dim obtn_MEISAI As ButtonEditor = New ButtonEditor '表示
        obtn_MEISAI.Text = "表示"

        Dim intRow As Integer


        Dim intLoopMax As Integer
        Dim drRow As DataRow
        ' With no rows this is -1, so the loop never runs and the grid is left empty.
        intLoopMax = mdtbData.Rows.Count - 1

        mrsDENP.Visible = False
        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)

        ' MaxMRows = 0 removes the previous rows. Adding rows is enabled only while the fill runs
        ' and is switched off at the end.
        mrsDENP.MaxMRows = 0
        mrsDENP.AllowUserToAddMRows = True

        ' Progress slot 0 holds the last index and slot 1 the current row, refreshed through
        ' cntsubFP_Disp(6). Slot 0 is set back to 0 after the loop.
        CntFP.mcntFPintPbar(0) = intLoopMax
        CntFP.mcntFPintPbar(1) = 0

        For intRow = 0 To intLoopMax
            CntFP.mcntFPintPbar(1) = intRow
            CntFP.cntsubFP_Disp(6)

            drRow = mdtbData.Rows(intRow)
            '----------------- 一覧にデータセット -----------------
            mrsDENP(intRow, "KUBNNM").Value = Fnc81KUBN_To_Name(cboDENP.SelectedIndex)
            mrsDENP(intRow, "SDATE").Value = Format(CInt(drRow("SDATE")), "0000/00/00")
            mrsDENP(intRow, "TENPO").Value = Format(CInt(drRow("TENPO")), "####0")
            mrsDENP(intRow, "TENPONM").Value = fncTENPO_Get(CInt(drRow("TENPO")))
            ' NDATE goes into the KOSU column only when it is nonzero; a 0 leaves that cell empty.
            If CInt(drRow("NDATE")) <> 0 Then
                mrsDENP(intRow, "KOSU").Value = Format(CInt(drRow("NDATE")), "0000/00/00")
            End If

            mrsDENP(intRow, "TANTONM").Value = FncTANTO_Get(CLng(drRow("TANTO")))
            mrsDENP(intRow, "DENP").Value = Format(CInt(drRow("DENP")), "#######0")

            mrsDENP(intRow, "DDATE").Value = Format(CInt(drRow("DDATE")), "0000/00/00")

            ' Only KUBN 11 and 12 fill the SUB columns with FRKUBN and set gintIn区分. After the
            ' loop, gintIn区分 holds the code of the last such row. Other codes leave SUB as it was.
            Select Case CInt(drRow("KUBN"))
                Case 11
                    gintIn区分 = 11
                    mrsDENP(intRow, "SUB").Value = Format(CInt(drRow("FRKUBN")), "####0")
                    mrsDENP(intRow, "SUBNM").Value = FncSName_Get(CInt(drRow("FRKUBN")))
                Case 12
                    gintIn区分 = 12
                    mrsDENP(intRow, "SUB").Value = Format(CInt(drRow("FRKUBN")), "####0")
                    mrsDENP(intRow, "SUBNM").Value = FncSName_Get(CInt(drRow("FRKUBN")))
            End Select
            mrsDENP(intRow, "KEI").Value = Fnc81SKUBN_To_Name(CInt(drRow("SKUBN")))
            mrsDENP(intRow, "BIKO").Value = CStr(drRow("MEMO"))

            ' One ButtonEditor instance is shared by every row. The select button is added only
            ' when gintInMode is 1.
            mrsDENP(intRow, "btnMEISAI").Editor = obtn_MEISAI
            If gintInMode = 1 Then
                mrsDENP(intRow, "btnSELECT").Editor = obtn_SELECT
            End If
        Next intRow
        mrsDENP.AllowUserToAddMRows = False
        mrsDENP.Visible = True
        mrsDENP.Focus()

        CntFP.mcntFPintPbar(0) = 0
        CntFP.cntsubFP_Disp(6)

    End Sub

    ''' <summary>
    ''' Expense-slip query: KUBN is fixed at 51 and no category range applies. KOSU and UKEI are
    ''' summed over each slip's detail lines instead of taking single header values.
    ''' </summary>
    Private Sub sub151経費伝票_SQL_Make()

        mstrSQL = ""
        mstrSQL_Main = " SELECT "
        mstrSQL_From = " FROM "
        mstrSQL_Where = " WHERE "
        mstrSQL_Group = " GROUP BY "
        mstrSQL_Order = " ORDER BY "

        mstrSQL_Main = mstrSQL_Main & "  NVL(A.S_DATE   , 0 ) AS SDATE "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.TENPO    , 0 ) AS TENPO "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.SEQ      , 0 ) AS SEQ   "
        mstrSQL_Main = mstrSQL_Main & " ,SUM(NVL(A.KOSU , 0 )) AS KOSU "
        mstrSQL_Main = mstrSQL_Main & " ,SUM(NVL(A.UKEI , 0 )) AS UKEI "
        mstrSQL_Main = mstrSQL_Main & " ,MIN(NVL(A.KUBN     , 0 )) AS KUBN "
        mstrSQL_Main = mstrSQL_Main & " ,MIN(NVL(A.DENP     , 0 )) AS DENP  "
        mstrSQL_Main = mstrSQL_Main & " ,MIN(NVL(A.TANTO    , 0 )) AS TANTO "
        mstrSQL_Main = mstrSQL_Main & " ,MIN(NVL(A.FRKUBN   , 0 )) AS FRKUBN "
        mstrSQL_Main = mstrSQL_Main & " ,Max(NVL(A.MEMO     ,' ')) AS MEMO "



        mstrSQL_From = mstrSQL_From & " IDOTZ A "

        mstrSQL_Where = mstrSQL_Where & "       A.KAISYA   = " & gintIni会社
        mstrSQL_Where = mstrSQL_Where & " 　AND A.DELDATE IN ( 0, 99999999 ) "
        mstrSQL_Where = mstrSQL_Where & " 　AND A.BGYO     = 0 "
        '区分
        mstrSQL_Where = mstrSQL_Where & "   AND A.KUBN     = 51 "

        '日付
        mstrSQL_Where = mstrSQL_Where & "   AND A.S_DATE  BETWEEN " & CInt(Replace(txtSDate_F.Text, "/", ""))
        mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(Replace(txtSDate_T.Text, "/", ""))
        '店舗
        If CInt(txtTenpo_F.Text) = 0 And CInt(txtTenpo_T.Text) >= 99999 Then
        Else
            mstrSQL_Where = mstrSQL_Where & "   AND A.TENPO BETWEEN " & CInt(txtTenpo_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtTenpo_T.Text)
        End If
        '担当者
        If CLng(txtTANTO_F.Text) = 0 And CLng(txtTANTO_T.Text) >= 9999999999999 Then
        Else
            mstrSQL_Where = mstrSQL_Where & "   AND A.TANTO BETWEEN " & CLng(txtTANTO_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CLng(txtTANTO_T.Text)
        End If

        '伝票
        If CInt(txtDENP_F.Text) = 0 And CInt(txtDENP_T.Text) >= 99999999 Then
        Else
            mstrSQL_Where = mstrSQL_Where & "   AND A.DENP  BETWEEN " & CInt(txtDENP_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtDENP_T.Text)
        End If

        mstrSQL_Group = mstrSQL_Group & " A.S_DATE , A.TENPO , A.SEQ "
        mstrSQL_Order = mstrSQL_Order & "  A.S_DATE DESC , A.TENPO , A.SEQ DESC "

        mstrSQL = mstrSQL_Main & mstrSQL_From & mstrSQL_Where & mstrSQL_Group & mstrSQL_Order

    End Sub

    ''' <summary>
    ''' Same fill pattern as the regrouping list, but it shows the summed quantity and amount. The
    ''' message reset (cntsubFP_Disp(5)) runs after the loop here, not before it.
    ''' </summary>
    Private Sub sub経費伝票_Data_151()

        Dim obtn_SELECT As ButtonEditor = New ButtonEditor '選択
        obtn_SELECT.Text = "選択"
        Dim obtn_MEISAI As ButtonEditor = New ButtonEditor '表示
        obtn_MEISAI.Text = "表示"

        Dim intRow As Integer


        Dim intLoopMax As Integer
        Dim drRow As DataRow

        intLoopMax = mdtbData.Rows.Count - 1

        mrsDENP.Visible = False

        mrsDENP.MaxMRows = 0
        mrsDENP.AllowUserToAddMRows = True

        CntFP.mcntFPintPbar(0) = intLoopMax
        CntFP.mcntFPintPbar(1) = 0

        For intRow = 0 To intLoopMax
            CntFP.mcntFPintPbar(1) = intRow
            CntFP.cntsubFP_Disp(6)

            drRow = mdtbData.Rows(intRow)
            '----------------- 一覧にデータセット -----------------

            mrsDENP(intRow, "KUBNNM").Value = "経費伝票"
            mrsDENP(intRow, "SDATE").Value = Format(CInt(drRow("SDATE")), "0000/00/00")
            mrsDENP(intRow, "TENPO").Value = Format(CInt(drRow("TENPO")), "####0")
            mrsDENP(intRow, "TENPONM").Value = fncTENPO_Get(CInt(drRow("TENPO")))
            ' The quantity total is shown with separators, so 1234567 appears as 1,234,567. CInt
            ' throws if a total exceeds the Integer range.
            mrsDENP(intRow, "KOSU").Value = Format(CInt(drRow("KOSU")), "####,##0")
            mrsDENP(intRow, "TANTONM").Value = FncTANTO_Get(CLng(drRow("TANTO")))
            mrsDENP(intRow, "DENP").Value = Format(CInt(drRow("DENP")), "#######0")

            ' Columns that the regrouping list fills are left blank or cleared here.
            mrsDENP(intRow, "DDATE").Value = ""
            mrsDENP(intRow, "SUB").Value = Nothing
            mrsDENP(intRow, "SUBNM").Value = " "
            ' KEI shows the summed UKEI amount, not an entry-method label.
            mrsDENP(intRow, "KEI").Value = Format(CInt(drRow("UKEI")), "###,###,##0")
            mrsDENP(intRow, "BIKO").Value = CStr(drRow("MEMO"))

            mrsDENP(intRow, "btnMEISAI").Editor = obtn_MEISAI
            If gintInMode = 1 Then
                mrsDENP(intRow, "btnSELECT").Editor = obtn_SELECT
            End If
        Next intRow

        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)

        mrsDENP.AllowUserToAddMRows = False
        mrsDENP.Visible = True
        mrsDENP.Focus()


        CntFP.mcntFPintPbar(0) = 0
        CntFP.cntsubFP_Disp(6)


    End Sub

End Class
