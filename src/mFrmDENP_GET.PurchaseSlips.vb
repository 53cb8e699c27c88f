' Builds Oracle SELECT text that lists purchase-slip headers from SITZT using the range fields on
' this form, then fills the mrsDENP grid from the rows in mdtbData. The SQL builders write their
' pieces into the shared fields mstrSQL_Main, _From, _Where, _Order and, for a part-number search,
' _FromH and _WhereH, and join them into mstrSQL. sub337仕入伝票_SQL_Make switches to a subquery on
' SITZM when a part number is typed, while sub37仕入伝票_SQL_Make always filters SITZT directly. The
' grid fill expects mdtbData to carry the column aliases those SELECTs produce, and it looks up
' one part number per row through GetHINBAN and oraRead.
Option Strict Off
Option Explicit On
Imports System.Data.OracleClient
Imports GrapeCity.Win.ElTabelle
Imports GrapeCity.Win.MultiRow
Imports GrapeCity
Imports clsCommDB
Imports NnsTextBox
Imports cntFkeyPanel86.cntFkeyPanel86

Partial Public Class mFrmDENP_GET
	Inherits System.Windows.Forms.Form

	
    ''' <summary>
    ''' Builds mstrSQL for the slip list; with txtHINBAN blank the ranges filter SITZT directly,
    ''' otherwise they move into the SITZM subquery built by sub仕入品番条件追加 and only the company,
    ''' DELDATE and ODATE conditions stay on SITZT.
    ''' </summary>
    Private Sub sub337仕入伝票_SQL_Make()
        '=========================================================================
        '処 理 名：SQL作成処理
        '関 数 名：Sub SQL_Make()
        '引    数：なし
        '戻 り 値：なし
        '処    理：
        '備    考：
        '=========================================================================
POINT_01:

        '仕入伝票 出力用　ＳＱＬ生成　－　メイン
        mstrSQL = ""
        ' Each piece is reset with its keyword so conditions can be appended with a leading AND
        ' and the parts joined in order at the end.
        mstrSQL_Main = " SELECT "
        mstrSQL_From = " FROM "
        mstrSQL_Where = " WHERE "
        mstrSQL_Order = " ORDER BY "

        ' The part-number pieces are cleared here so the blank-part-number path joins empty
        ' strings into mstrSQL instead of text left over from an earlier search.
        mstrSQL_FromH = ""
        mstrSQL_WhereH = ""

        '条件文
        mstrSQL_Main = mstrSQL_Main & "  NVL(A.S_DATE   , 0 ) AS SDATE "
        ' NVL turns nulls into 0 or a space, so the CInt, CLng and CStr conversions in the grid
        ' fill never see DBNull.
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.TENPO    , 0 ) AS TENPO "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.KUBN     , 0 ) AS KUBN "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.SIIRE    , 0 ) AS SIIRE "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.SEQ      , 0 ) AS SEQ   "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.DDATE    , 0 ) AS DDATE "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.DENP     , 0 ) AS DENP  "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.TANTO    , 0 ) AS TANTO "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.TKOSU    , 0 ) AS TKOSU  "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.TDKEIN   , 0 ) AS TDKEIN "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.MEMO     ,' ') AS MEMO  "

        mstrSQL_From = mstrSQL_From & " SITZT A "

        ' The company code is concatenated as a number, without quotes.
        mstrSQL_Where = mstrSQL_Where & "       A.KAISYA   = " & gintIni会社

        '_/_/_ 2012/05/25 VB6.0 ADD BEGIN
        mstrSQL_Where = mstrSQL_Where & " 　AND A.DELDATE IN ( 0, 99999999 ) "
        '_/_/_ 2012/05/25 VB6.0 ADD END

        '3.4欠品のデータは表示しない
        mstrSQL_Where = mstrSQL_Where & " 　AND A.ODATE    > 0 "

        If Trim(txtHINBAN.Text) = "" Then
            ' The combo indexes become codes through Fnc37IDX_KUBN, for example index 0 to index 5
            ' gives BETWEEN 1 AND 12.
            mstrSQL_Where = mstrSQL_Where & "   AND A.KUBN BETWEEN " & Fnc37IDX_KUBN(cboKUBN_F.SelectedIndex)
            mstrSQL_Where = mstrSQL_Where & "       AND " & Fnc37IDX_KUBN(cboKUBN_T.SelectedIndex)

            ' Slashes are removed before conversion, so a date typed as 2012/05/25 becomes the
            ' number 20120525.
            mstrSQL_Where = mstrSQL_Where & "   AND A.S_DATE BETWEEN " & CInt(Replace(txtSDate_F.Text, "/", ""))
            mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(Replace(txtSDate_T.Text, "/", ""))

            mstrSQL_Where = mstrSQL_Where & "   AND A.DDATE BETWEEN " & CInt(Replace(txtDDate_F.Text, "/", ""))
            mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(Replace(txtDDate_T.Text, "/", ""))



POINT_02:
            ' A range of 0 to 99999 or more adds no condition at all; any narrower range, such as
            ' 0 to 500, adds BETWEEN 0 AND 500. The same pattern applies to the next three ranges
            ' with their own upper bounds.
            If CInt(txtTenpo_F.Text) = 0 And CInt(txtTenpo_T.Text) >= 99999 Then
            Else
                mstrSQL_Where = mstrSQL_Where & "   AND A.TENPO BETWEEN " & CInt(txtTenpo_F.Text)
                mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtTenpo_T.Text)
            End If

POINT_03:
            If CInt(txtCond1_F.Text) = 0 And CInt(txtCond1_T.Text) >= 999999 Then
            Else
                mstrSQL_Where = mstrSQL_Where & "   AND A.SIIRE BETWEEN " & CInt(txtCond1_F.Text)
                mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtCond1_T.Text)
            End If
 
POINT_04:
            ' CLng is used here because the 13-digit upper bound does not fit in an Integer.
            If CLng(txtTANTO_F.Text) = 0 And CLng(txtTANTO_T.Text) >= 9999999999999 Then
            Else
                mstrSQL_Where = mstrSQL_Where & "   AND A.TANTO BETWEEN " & CLng(txtTANTO_F.Text)
                mstrSQL_Where = mstrSQL_Where & "       AND " & CLng(txtTANTO_T.Text)
            End If
 
POINT_05:
            '_/_/_ 2009/07/23 VB6.0 MOD BEGIN
            If CInt(txtDENP_F.Text) = 0 And CInt(txtDENP_T.Text) >= 99999999 Then
            Else
                mstrSQL_Where = mstrSQL_Where & "   AND A.DENP  BETWEEN " & CInt(txtDENP_F.Text)
                mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtDENP_T.Text)
            End If
            '_/_/_ 2009/07/23 VB6.0 MOD END
        Else
            ' Only the part-number path calls this, which fills mstrSQL_FromH and mstrSQL_WhereH
            ' for the join below.
            Call sub仕入品番条件追加(Trim(txtHINBAN.Text))
        End If


        ' Newest S_DATE first, then TENPO ascending, then SEQ descending inside each store.
        mstrSQL_Order = mstrSQL_Order & "  A.S_DATE  DESC , A.TENPO , A.SEQ  DESC "

        ' mstrSQL_FromH starts with a comma and mstrSQL_WhereH with AND, so both slot directly
        ' after the main FROM and WHERE text.
        mstrSQL = mstrSQL_Main & mstrSQL_From & mstrSQL_FromH & mstrSQL_Where & mstrSQL_WhereH & mstrSQL_Order

        Exit Sub

    End Sub
	
    ''' <summary>
    ''' Builds an inline view Z of the SITZM keys (S_DATE, TENPO, SEQ) that pass every range filter
    ''' and hold the given part number, plus the join conditions that limit SITZT rows to those
    ''' keys. The str品番 argument is not read; the text box is used instead.
    ''' </summary>
    Private Sub sub仕入品番条件追加(ByVal str品番 As String)
        '説明）品番検索時の仕入データなし
        mstrSQL_FromH = ""
        mstrSQL_WhereH = ""

        mstrSQL_FromH = mstrSQL_FromH & " , ( SELECT "
        mstrSQL_FromH = mstrSQL_FromH & "     NVL(Y.S_DATE  ,0) AS  ZSDATE "
        mstrSQL_FromH = mstrSQL_FromH & "    ,NVL(Y.TENPO   ,0) AS  ZTENPO "
        mstrSQL_FromH = mstrSQL_FromH & "    ,NVL(Y.SEQ     ,0) AS  ZSEQ   "

        mstrSQL_FromH = mstrSQL_FromH & "     FROM SITZM Y "
        mstrSQL_FromH = mstrSQL_FromH & " WHERE "
        mstrSQL_FromH = mstrSQL_FromH & "       Y.KAISYA   = " & gintIni会社

        '_/_/_ 2012/05/25 VB6.0 ADD BEGIN
        mstrSQL_FromH = mstrSQL_FromH & " 　AND Y.DELDATE IN ( 0, 99999999 ) "
        '_/_/_ 2012/05/25 VB6.0 ADD END

        mstrSQL_FromH = mstrSQL_FromH & "   AND Y.KUBN BETWEEN " & Fnc37IDX_KUBN(cboKUBN_F.SelectedIndex)
        ' The subquery repeats the same range checks as the main query, using alias Y on SITZM.
        mstrSQL_FromH = mstrSQL_FromH & "       AND " & Fnc37IDX_KUBN(cboKUBN_T.SelectedIndex)

        mstrSQL_FromH = mstrSQL_FromH & "   AND Y.S_DATE BETWEEN " & CInt(Replace(txtSDate_F.Text, "/", ""))
        mstrSQL_FromH = mstrSQL_FromH & "       AND " & CInt(Replace(txtSDate_T.Text, "/", ""))

        mstrSQL_FromH = mstrSQL_FromH & "   AND Y.DDATE BETWEEN " & CInt(Replace(txtDDate_F.Text, "/", ""))
        mstrSQL_FromH = mstrSQL_FromH & "       AND " & CInt(Replace(txtDDate_T.Text, "/", ""))

        If CInt(txtTenpo_F.Text) = 0 And CInt(txtTenpo_T.Text) >= 99999 Then
        Else
            mstrSQL_FromH = mstrSQL_FromH & "   AND Y.TENPO BETWEEN " & CInt(txtTenpo_F.Text)
            mstrSQL_FromH = mstrSQL_FromH & "       AND " & CInt(txtTenpo_T.Text)
        End If

        If CInt(txtCond1_F.Text) = 0 And CInt(txtCond1_T.Text) >= 999999 Then
        Else
            mstrSQL_FromH = mstrSQL_FromH & "   AND Y.SIIRE BETWEEN " & CInt(txtCond1_F.Text)
            mstrSQL_FromH = mstrSQL_FromH & "       AND " & CInt(txtCond1_T.Text)
        End If

        If CLng(txtTANTO_F.Text) = 0 And CLng(txtTANTO_T.Text) >= 9999999999999 Then
        Else
            mstrSQL_FromH = mstrSQL_FromH & "   AND Y.TANTO BETWEEN " & CLng(txtTANTO_F.Text)
            mstrSQL_FromH = mstrSQL_FromH & "       AND " & CLng(txtTANTO_T.Text)
        End If

        If CInt(txtDENP_F.Text) = 0 And CInt(txtDENP_T.Text) >= 99999999 Then
        Else
            mstrSQL_FromH = mstrSQL_FromH & "   AND Y.DENP  BETWEEN " & CInt(txtDENP_F.Text)
            mstrSQL_FromH = mstrSQL_FromH & "       AND " & CInt(txtDENP_T.Text)
        End If

        ' Single quotes in the part number are doubled so the value stays inside the SQL string
        ' literal.
        mstrSQL_FromH = mstrSQL_FromH & " AND Y.HINBAN = '" & Replace(Trim(txtHINBAN.Text), "'", "''") & "'"
        ' Grouping collapses several lines of one slip into one key, so the join yields each
        ' header row once.
        mstrSQL_FromH = mstrSQL_FromH & " GROUP BY Y.S_DATE , Y.TENPO , Y.SEQ "
        mstrSQL_FromH = mstrSQL_FromH & " ) Z "

        ' These three equalities tie each SITZT row to a matching key in Z; with no matching SITZM
        ' line the slip is excluded.
        mstrSQL_WhereH = mstrSQL_WhereH & " AND A.S_DATE = Z.ZSDATE "
        mstrSQL_WhereH = mstrSQL_WhereH & " AND A.TENPO  = Z.ZTENPO "
        mstrSQL_WhereH = mstrSQL_WhereH & " AND A.SEQ    = Z.ZSEQ  "

    End Sub
	
	''' <summary>
	''' Fills mrsDENP from mdtbData one row per index, formatting numbers, resolving names and
	''' placing buttons, while driving the progress display on CntFP.
	''' </summary>
	Private Sub sub仕入伝票_Data_337()
		'**********************************************************
		'処理概要：データグリッドビューに処理状況を表示する
		'**********************************************************
		
		Dim i As Integer
		
		Dim strWork As String
		Dim objBTN_Select As GrapeCity.Win.ElTabelle.Editors.ButtonEditor
		Dim objBTN_Display As GrapeCity.Win.ElTabelle.Editors.ButtonEditor
        Dim LenWK1 As Integer
		
        Dim drRow As DataRow '１レコード分
        Dim myRow As Integer
        ' myRow is the last index, so an empty table gives -1 and the loop body does not run.
        myRow = mdtbData.Rows.Count() - 1

        objBTN_Select = New GrapeCity.Win.ElTabelle.Editors.ButtonEditor()
        objBTN_Select.Text = "選択"


        objBTN_Display = New GrapeCity.Win.ElTabelle.Editors.ButtonEditor()
        objBTN_Display.Text = "表示"


        CntFP.mcntFPstrMsg = ""
        CntFP.cntsubFP_Disp(5)

        'フレックスをクリア
        Me.mrsDENP.Visible = False
        ' The grid is hidden and emptied before filling; adding rows is allowed only until the
        ' loop ends.
        Me.mrsDENP.MaxMRows = 0
        Me.mrsDENP.AllowUserToAddMRows = True

        ' The progress maximum is set to the last index and the current step is updated on each
        ' pass.
        CntFP.mcntFPintPbar(0) = myRow	'件数カウント
        CntFP.mcntFPintPbar(1) = 0
        For i = 0 To myRow
            'メニュー．ステップカウント +1
            CntFP.mcntFPintPbar(1) = i

            CntFP.cntsubFP_Disp(6)

            drRow = mdtbData.Rows(i)

            ' A KUBN of 0 from NVL, or any unlisted code, shows as a single space.
            Me.mrsDENP.Item(i, "KUBNNM").Value = Fnc37KUBN_To_Name(CInt(drRow.Item("KUBN")))
            ' A value such as 20120525 is shown as 2012/05/25.
            Me.mrsDENP.Item(i, "SDATE").Value = Format(CInt(drRow.Item("SDATE")), "0000/00/00")
            Me.mrsDENP.Item(i, "TENPO").Value = Format(CInt(drRow.Item("TENPO")), "####0")
            Me.mrsDENP.Item(i, "TENPONM").Value = fncTENPO_Get(CInt(drRow.Item("TENPO")))
            Me.mrsDENP.Item(i, "KOSU").Value = Format(CInt(drRow.Item("TKOSU")), "####,##0")

            Me.mrsDENP.Item(i, "TANTONM").Value = FncTANTO_Get(CLng(drRow.Item("TANTO")))
            Me.mrsDENP.Item(i, "DENP").Value = Format(CInt(drRow.Item("DENP")), "#######0")

            Me.mrsDENP.Item(i, "DDATE").Value = Format(CInt(drRow.Item("DDATE")), "0000/00/00")

            Me.mrsDENP.Item(i, "SUB").Value = Format(CInt(drRow.Item("SIIRE")), "#####0")
            ' Pads the supplier name to 16 Shift_JIS bytes before the part number, where
            ' full-width characters count as two bytes. A 10-byte name gets 6 spaces; a name of 14
            ' bytes or more gets one space instead.
            strWork = Trim(FncSIIRE_Get(CInt(drRow.Item("SIIRE"))))
            LenWK1 = System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(strWork)

            If LenWK1 < 14 Then
                Me.mrsDENP.Item(i, "SUBNM").Value = strWork & Space(16 - LenWK1) & GetHINBAN(drRow)
            Else
                Me.mrsDENP.Item(i, "SUBNM").Value = strWork & " " & GetHINBAN(drRow)
            End If


            ' A total of 1234567 is shown as 1,234,567.
            Me.mrsDENP.Item(i, "KEI").Value = Format(CInt(drRow.Item("TDKEIN")), "###,###,##0")
            Me.mrsDENP.Item(i, "BIKO").Value = CStr(drRow.Item("MEMO"))
            ' The same editor instance is assigned to every row's detail button.
            Me.mrsDENP.Item(i, "btnMEISAI").Editor = objBTN_Display
            ' The select button is placed only when gintInMode is 1.
            If gintInMode = 1 Then
                Me.mrsDENP.Item(i, "btnSELECT").Editor = objBTN_Select
            End If

        Next i

        mrsDENP.AllowUserToAddMRows = False
        Me.mrsDENP.Visible = True
        Me.mrsDENP.Focus()

        ' Resets the progress maximum to 0 and redraws the panel once the grid is filled.
        CntFP.mcntFPintPbar(0) = 0	'件数カウント
        CntFP.cntsubFP_Disp(6)
		

	End Sub
	
    ''' <summary>
    ''' Runs one query per grid row and returns the part number of the first matching SITZM line
    ''' (rownum = 1). It returns "" when nothing matches or the read fails. A search by part number
    ''' lists only slips with a line of that part number, which is returned without a query.
    ''' </summary>
    Private Function GetHINBAN(ByVal Row As DataRow) As String
        Dim drdMate As OracleDataReader
        Dim HNBN As String = ""
        Dim sql As String = ""

        drdMate = Nothing
        ' On a part-number search every listed slip already contains this part number, so no query
        ' is run.
        If Trim(txtHINBAN.Text) <> "" Then Return Trim(txtHINBAN.Text)


        sql = "select nvl(HINBAN, ' ') as HINBAN from SITZM"
        sql = sql & " where  KAISYA   = " & gintIni会社

        '_/_/_ 2012/05/25 VB6.0 ADD BEGIN
        sql = sql & " 　AND DELDATE IN ( 0, 99999999 ) "
        '_/_/_ 2012/05/25 VB6.0 ADD END

        sql = sql & "   and S_DATE = " & Row("SDATE").ToString  '_/_/_ vb.net 2012/06/27 ADD

        ' Every key column is concatenated from the row's aliased values, which NVL has already
        ' made non-null.
        sql = sql & "   and TENPO  = " & Row("TENPO").ToString
        sql = sql & "   and KUBN   = " & Row("KUBN").ToString
        sql = sql & "   and SIIRE  = " & Row("SIIRE").ToString
        sql = sql & "   and SEQ    = " & Row("SEQ").ToString

        sql = sql & "   and DDATE  = " & Row("DDATE").ToString

        sql = sql & "   and DENP   = " & Row("DENP").ToString

        ' rownum = 1 limits the result to a single SITZM line even when the slip has several.
        sql = sql & "   and rownum = 1"

        ' A result of 0 or -1 leaves HNBN as an empty string.
        If Me.oraRead(sql, drdMate) = 1 Then
            If drdMate.Read Then
                HNBN = drdMate("HINBAN").ToString
            End If
        End If

        ' The reader may still be Nothing when the query threw, so it is checked before closing;
        ' the reader opened by oraRead is closed here, not in oraRead.
        If Not drdMate Is Nothing Then
            If drdMate.IsClosed = False Then
                drdMate.Close()
            End If
        End If

        Return HNBN
    End Function

    ''' <summary>
    ''' Runs strSQL on the shared command and connection in gobjCommDB and passes the open reader
    ''' back by reference. It returns 1 when the result has rows, 0 when it has none, and -1 after
    ''' logging the SQL when an exception occurs. The caller must close the reader.
    ''' </summary>
    Public Function oraRead(ByVal strSQL As String, ByRef drdMate As OracleClient.OracleDataReader) As Integer


        '引数　データーリーダーにそのまま渡したい

        oraRead = 0

        Try

            ' The shared command object is reused, so each call replaces its CommandText.
            With gobjCommDB.mcmdMate
                .CommandText = strSQL
                .Connection = gobjCommDB.mcnnMate
            End With


            drdMate = gobjCommDB.mcmdMate.ExecuteReader

            If drdMate.HasRows = True Then
                oraRead = 1

            End If

        Catch ex As Exception
            oraRead = -1
            Call gobjCommDB.psbログ出力ERR(mstrPGMID, strSQL, Nothing)
        End Try

    End Function

    ''' <summary>
    ''' Builds the same SELECT as sub337仕入伝票_SQL_Make but without the ODATE condition or the
    ''' part-number branch. The range filters always apply to SITZT, and mstrSQL_FromH and
    ''' mstrSQL_WhereH are neither read nor changed.
    ''' </summary>
    Private Sub sub37仕入伝票_SQL_Make()
        '=========================================================================
        '処 理 名：SQL作成処理
        '関 数 名：Sub SQL_Make()
        '引    数：なし
        '戻 り 値：なし
        '処    理：
        '備    考：
        '=========================================================================

        '仕入伝票 出力用　ＳＱＬ生成　－　メイン
        mstrSQL = ""
        mstrSQL_Main = " SELECT "
        mstrSQL_From = " FROM "
        mstrSQL_Where = " WHERE "
        mstrSQL_Order = " ORDER BY "

        '条件文
        mstrSQL_Main = mstrSQL_Main & "  NVL(A.S_DATE   , 0 ) AS SDATE "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.TENPO    , 0 ) AS TENPO "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.KUBN     , 0 ) AS KUBN "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.SIIRE    , 0 ) AS SIIRE "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.SEQ      , 0 ) AS SEQ   "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.DDATE    , 0 ) AS DDATE "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.DENP     , 0 ) AS DENP  "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.TANTO    , 0 ) AS TANTO "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.TKOSU    , 0 ) AS TKOSU  "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.TDKEIN   , 0 ) AS TDKEIN "
        mstrSQL_Main = mstrSQL_Main & " ,NVL(A.MEMO     ,' ') AS MEMO  "

        mstrSQL_From = mstrSQL_From & " SITZT A "

        mstrSQL_Where = mstrSQL_Where & "       A.KAISYA   = " & gintIni会社

        '_/_/_ 2012/05/25 VB6.0 ADD BEGIN
        mstrSQL_Where = mstrSQL_Where & " 　AND A.DELDATE IN ( 0, 99999999 ) "
        '_/_/_ 2012/05/25 VB6.0 ADD END

        mstrSQL_Where = mstrSQL_Where & "   AND A.KUBN BETWEEN " & Fnc37IDX_KUBN(cboKUBN_F.SelectedIndex)
        mstrSQL_Where = mstrSQL_Where & "       AND " & Fnc37IDX_KUBN(cboKUBN_T.SelectedIndex)

        mstrSQL_Where = mstrSQL_Where & "   AND A.S_DATE BETWEEN " & CInt(Replace(txtSDate_F.Text, "/", ""))
        mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(Replace(txtSDate_T.Text, "/", ""))

        mstrSQL_Where = mstrSQL_Where & "   AND A.DDATE BETWEEN " & CInt(Replace(txtDDate_F.Text, "/", ""))
        mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(Replace(txtDDate_T.Text, "/", ""))

        If CInt(txtTenpo_F.Text) = 0 And CInt(txtTenpo_T.Text) >= 99999 Then
        Else
            mstrSQL_Where = mstrSQL_Where & "   AND A.TENPO BETWEEN " & CInt(txtTenpo_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtTenpo_T.Text)
        End If

        If CInt(txtCond1_F.Text) = 0 And CInt(txtCond1_T.Text) >= 999999 Then
        Else
            mstrSQL_Where = mstrSQL_Where & "   AND A.SIIRE BETWEEN " & CInt(txtCond1_F.Text)
            mstrSQL_Where = mstrSQL_Where & "       AND " & CInt(txtCond1_T.Text)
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

        mstrSQL_Order = mstrSQL_Order & "  A.S_DATE  DESC , A.TENPO , A.SEQ  DESC "

        ' Only the four main pieces are joined here.
        mstrSQL = mstrSQL_Main & mstrSQL_From & mstrSQL_Where & mstrSQL_Order

    End Sub
	
	''' <summary>
	''' Maps combo indexes 0 to 3 to codes 1 to 4, and indexes 4 and 5 to 11 and 12. Any other
	''' index, such as -1 when nothing is selected, returns 0.
	''' </summary>
	Private Function Fnc37IDX_KUBN(ByVal intIndex As Integer) As Integer
		'機能：コンボボックスのインデックスよりＯＲＡ値を取得
		
		Select Case intIndex
			Case 0
				Fnc37IDX_KUBN = 1
			Case 1
				Fnc37IDX_KUBN = 2
			Case 2
				Fnc37IDX_KUBN = 3
			Case 3
				Fnc37IDX_KUBN = 4
			Case 4
				Fnc37IDX_KUBN = 11 '現金仕入
			Case 5
				Fnc37IDX_KUBN = 12 '現金返品
		End Select
	End Function
	
	''' <summary>
	''' Reverses Fnc37IDX_KUBN for display, turning codes 1 to 4, 11 and 12 into names; any other
	''' code, including 0, returns a single space.
	''' </summary>
	Private Function Fnc37KUBN_To_Name(ByVal intKubn As Integer) As String
		'機能：ＯＲＡ値の通常以外の値を変換
		Fnc37KUBN_To_Name = " "
		Select Case intKubn
			Case 1
				Fnc37KUBN_To_Name = "仕入"
			Case 2
				Fnc37KUBN_To_Name = "返品"
			Case 3
				Fnc37KUBN_To_Name = "値引"
			Case 4
				Fnc37KUBN_To_Name = "売変"
			Case 11
				Fnc37KUBN_To_Name = "現金仕入"
			Case 12
				Fnc37KUBN_To_Name = "現金返品"
		End Select
	End Function
	
End Class
