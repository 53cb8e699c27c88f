' Searching each kind of slip and the rules the searches rest on: criteria ranges, kind codes, the
' 2000-row confirmation, no rows, and a failing query.
Imports Xunit

''' <summary>
''' Each test runs its body on the UI thread through Ui.Run, which empties the database first. Kinds
''' are addressed by their index in the mode-0 kind list, and Tables, KindNames, SubNames and Cond1
''' use the same index, so all four must stay in the list's order.
''' </summary>
Public Class SearchTests

    ''' <summary>The table of each kind of the list (mode 0), by list index.</summary>
    Private Shared ReadOnly Tables() As String = {"HACYU", "URTZT", "SITZT", "IDOTZ", "IDOTZ", "IDOTZ", "IDOTZ", "TNATZ", "HACFL", "URTZT", "SITZT", "TRTZT", "IDOTZ", "IDOTZ"}

    ''' <summary>A slip of the kind at list index that the default criteria find (store 1, staff 1).</summary>
    Private Shared Function Slip(index As Integer, denp As Integer) As Dictionary(Of String, Object)
        ' Today's date as a yyyyMMdd integer, for example 20240105. The old slip below moves its
        ' date to 20000101, which falls outside the default date range.
        Dim t As Integer = Screen.Ymd(Date.Today)
        ' Company 1, store 1 and staff 1 match the default criteria and the master rows from
        ' Masters. TANTO is a Long here, as the staff master's CD is.
        Dim cols As New Dictionary(Of String, Object) From {{"KAISYA", 1}, {"TENPO", 1}, {"TANTO", 1L}}
        ' IDOTZ holds indexes 3 to 6, 12 and 13, which differ only by KUBN (1, 3, 11, 12, 51, 11).
        ' Indexes 5 and 13 share KUBN 11 and differ only by FRKUBN (1 against 88). URTZT (1 and 9)
        ' and SITZT (2 and 10) are split by KUBN in the same way.
        Select Case index
            Case 0 : Add(cols, "KUBN", 1, "S_DATE", t, "NDATE", t, "SIIRE", 100, "DENP", denp, "KOSU", 5, "SIKOSU", 4)
            Case 1 : Add(cols, "KUBN", 1, "S_DATE", t, "DDATE", t, "CCD", 5001L, "DENP", denp, "DATA2", 2, "DATA3", 1500)
            Case 2 : Add(cols, "KUBN", 1, "S_DATE", t, "DDATE", t, "SIIRE", 100, "SEQ", denp, "DENP", denp, "TKOSU", 12, "TDKEIN", 123456)
            Case 3 : Add(cols, "KUBN", 1, "S_DATE", t, "DDATE", t, "SEQ", denp, "DENP", denp, "ATEN", 2)
            Case 4 : Add(cols, "KUBN", 3, "S_DATE", t, "DDATE", t, "SEQ", denp, "DENP", denp, "BUMON", 10)
            Case 5 : Add(cols, "KUBN", 11, "S_DATE", t, "DDATE", t, "SEQ", denp, "DENP", denp, "FRKUBN", 1L)
            Case 6 : Add(cols, "KUBN", 12, "S_DATE", t, "DDATE", t, "SEQ", denp, "DENP", denp, "FRKUBN", 1L)
            Case 7 : Add(cols, "KUBN", 1, "SDATE", t, "HTNO", 1, "SEQ", denp, "DENP", denp, "TANA", 3)
            ' The order file HACFL has no KUBN. HAHOU is its kind code, and SEQ is the slip number
            ' the later tests filter on.
            Case 8 : Add(cols, "HAHOU", 0, "SDATE", t, "NDATE", t, "SEQ", denp, "JAN", 4901L, "SIIRE", 100, "KOSU", 6)
            Case 9 : Add(cols, "KUBN", 30, "S_DATE", t, "DENP", denp, "CCD", 5001L, "KYAKU", 5001L, "DATA1", 800)
            Case 10 : Add(cols, "KUBN", 21, "S_DATE", t, "SEQ", denp, "DENP", denp, "SKEI", 900)
            Case 11 : Add(cols, "KUBN", 1, "S_DATE", t, "CCD", 5001L, "DENP", denp, "DATA2", 1, "DATA3", 700)
            Case 12 : Add(cols, "KUBN", 51, "S_DATE", t, "SEQ", denp, "DENP", denp, "KOSU", 3, "UKEI", 300)
            Case 13 : Add(cols, "KUBN", 11, "S_DATE", t, "DDATE", t, "SEQ", denp, "DENP", denp, "FRKUBN", 88L)
        End Select
        Return cols
    End Function

    ''' <summary>
    ''' pairs must alternate a column name and its value, with an even count. A name already in cols
    ''' is overwritten, which is how a kind's columns replace nothing and the tests' later changes
    ''' replace the defaults.
    ''' </summary>
    Private Shared Sub Add(cols As Dictionary(Of String, Object), ParamArray pairs() As Object)
        For i As Integer = 0 To pairs.Length - 1 Step 2
            cols(CStr(pairs(i))) = pairs(i + 1)
        Next
    End Sub

    Private Shared Sub Insert(index As Integer, cols As Dictionary(Of String, Object))
        ' Flattens the dictionary back into name/value pairs, so each key becomes one column of
        ' the kind's table.
        Db.Insert(Tables(index), cols.SelectMany(Function(c) New Object() {c.Key, c.Value}).ToArray())
    End Sub

    ''' <summary>
    ''' Master rows for company 1: stores 1 and 2, staff 1, supplier 100, and customers 5001 and
    ''' 5002, whose CCD values are 777 and 778. Cond1 case 9 types 777 to reach code 5001.
    ''' </summary>
    Private Shared Sub Masters()
        Db.Insert("TENPO", "KAISYA", 1, "CD", 1, "NM", "本店")
        Db.Insert("TENPO", "KAISYA", 1, "CD", 2, "NM", "駅前店")
        Db.Insert("TANTO", "KAISYA", 1, "CD", 1L, "NM", "山田太郎")
        Db.Insert("SIIRE", "KAISYA", 1, "CD", 100, "NM", "東京商事")
        Db.Insert("KMF", "KAISYA", 1, "CD", 5001L, "CCD", 777L, "NM", "鈴木一郎")
        Db.Insert("KMF", "KAISYA", 1, "CD", 5002L, "CCD", 778L, "NM", "佐藤次郎")
    End Sub

    ''' <summary>The name each kind gives its slip above (the moves and 81 name the kind as the label settings do).</summary>
    Private Shared ReadOnly KindNames() As String = {"仕入（単品）", "売上", "仕入", "移動店間", "振替部門", "振替(－)", "振替(＋)", "通常棚卸", "発注(伝票)", "売掛入金", "買掛支払", "取置", "経費伝票", "商品組替"}

    ''' <summary>The name beside the slip's supplier or customer code, where the kind shows one.</summary>
    Private Shared ReadOnly SubNames() As String = {"東京商事", "鈴木一郎", "東京商事", Nothing, Nothing, Nothing, Nothing, Nothing, "東京商事", "鈴木一郎", Nothing, "鈴木一郎", Nothing, Nothing}

    ''' <summary>
    ''' Four slips are stored per kind, and only number 7 must come back. Slip 8 belongs to company
    ''' 2, slip 9 is marked deleted, and slip 10 is dated 20000101.
    ''' </summary>
    <Theory>
    <InlineData(0)> <InlineData(1)> <InlineData(2)> <InlineData(3)> <InlineData(4)> <InlineData(5)> <InlineData(6)>
    <InlineData(7)> <InlineData(8)> <InlineData(9)> <InlineData(10)> <InlineData(11)> <InlineData(12)> <InlineData(13)>
    Public Sub EachKindFindsItsSlipsAndLeavesOutDeletedOtherCompanyAndOldOnes(index As Integer)
        Ui.Run(Sub()
                   Masters()
                   ' TNATZ and HACFL keep the date in SDATE, and the other tables in S_DATE. The
                   ' old slip must change the column the search actually filters on.
                   Dim dateColumn As String = If(Tables(index) = "TNATZ" OrElse Tables(index) = "HACFL", "SDATE", "S_DATE")
                   Insert(index, Slip(index, 7))
                   Dim other As Dictionary(Of String, Object) = Slip(index, 8) : other("KAISYA") = 2 : Insert(index, other)
                   Dim deleted As Dictionary(Of String, Object) = Slip(index, 9)
                   ' The order file marks a deleted row with KOSI = 1, and the other tables with a
                   ' DELDATE value.
                   If Tables(index) = "HACFL" Then deleted("KOSI") = 1 Else deleted("DELDATE") = 20240101
                   Insert(index, deleted)
                   Dim old As Dictionary(Of String, Object) = Slip(index, 10) : old(dateColumn) = 20000101 : Insert(index, old)

                   Dim s As New Screen(0)
                   s.Pick(index)
                   ' A search that finds rows opens no message box. The count goes to the panel
                   ' message, checked below.
                   Assert.Empty(s.Search())

                   Assert.Equal(1, s.Rows)
                   Assert.Equal("7", s.Cell(0, "DENP"))
                   ' The grid shows the date as yyyy/MM/dd, so 20240105 is shown as 2024/01/05.
                   Assert.Equal(Format(Date.Today, "yyyy/MM/dd"), s.Cell(0, "SDATE"))
                   Assert.Equal("山田太郎", s.Cell(0, "TANTONM"))
                   Assert.Equal("本店", s.Cell(0, If(index = 8, "KOSU", "TENPONM")))   ' the order file shows the store there
                   Assert.Equal(KindNames(index), s.Cell(0, "KUBNNM"))
                   ' SUBNM is checked only where SubNames has a name; kinds with Nothing there
                   ' leave it unchecked.
                   If SubNames(index) IsNot Nothing Then Assert.Equal(SubNames(index), s.Cell(0, "SUBNM"))
                   Assert.Equal("抽出件数は 1件です。", s.Panel.mcntFPstrMsg)
               End Sub)
    End Sub

    ''' <summary>The Cond1 (その他) column of each kind, a value inside and one outside, and what is typed for the inside one.</summary>
    Private Shared Function Cond1(index As Integer) As Object()
        ' Each entry holds four items: the column, a value inside the range, a value outside it,
        ' and the text typed into both ends of the Cond1 range. For 9, the stored CCD is the
        ' master code 5001 while the typed text is that customer's CCD, 777.
        Select Case index
            Case 0, 2, 8 : Return {"SIIRE", 100, 200, "100"}
            Case 1, 11 : Return {"CCD", 5001L, 5002L, "5001"}
            Case 3 : Return {"ATEN", 2, 3, "2"}
            Case 4 : Return {"BUMON", 10, 20, "10"}
            Case 5, 6 : Return {"FRKUBN", 1L, 2L, "1"}
            Case 7 : Return {"TANA", 3, 4, "3"}
            Case 9 : Return {"CCD", 5001L, 5002L, "777"}  ' the customer number, turned into code 5001
            Case 13 : Return {"KUBN", 11, 12, "1"}        ' 1 分解 is KUBN 11
        End Select
        ' Indexes 10 and 12 reach this line. The caller skips both the Cond1 change and the Cond1
        ' boxes when it gets Nothing.
        Return Nothing                                    ' 41 and 151 have no Cond1
    End Function

    ''' <summary>
    ''' First, a slip with extreme store and staff values is still found under the default criteria,
    ''' so the untouched ranges add no filter. Then store, staff, slip number and Cond1 are each
    ''' narrowed to one value, and only the slip inside all of them must remain.
    ''' </summary>
    <Theory>
    <InlineData(0)> <InlineData(1)> <InlineData(2)> <InlineData(3)> <InlineData(4)> <InlineData(5)> <InlineData(6)>
    <InlineData(7)> <InlineData(8)> <InlineData(9)> <InlineData(10)> <InlineData(11)> <InlineData(12)> <InlineData(13)>
    Public Sub WholeRangesAddNoFilterAndNarrowedRangesFilter(index As Integer)
        Ui.Run(Sub()
                   Masters()
                   Dim far As Dictionary(Of String, Object) = Slip(index, 7)
                   ' Store 123456 and staff 10000000000000 lie far beyond every master code;
                   ' finding the slip shows that the default ranges span them.
                   far("TENPO") = 123456 : far("TANTO") = 10000000000000L
                   Insert(index, far)
                   Dim s As New Screen(0)
                   s.Pick(index)
                   s.Search()
                   Assert.Equal(1, s.Rows)

                   ' The database is emptied while the screen stays open, and the same screen
                   ' searches again against the new rows.
                   Db.Clear()
                   Masters()
                   Dim cond As Object() = Cond1(index)
                   Dim inside As Dictionary(Of String, Object) = Slip(index, 7)
                   ' Staff 5 puts the inside slip apart from the default staff 1, so the range 5
                   ' to 5 would reject a slip left at defaults.
                   inside("TANTO") = 5L
                   If cond IsNot Nothing Then inside(CStr(cond(0))) = cond(1)
                   Insert(index, inside)
                   Dim outside As New List(Of Dictionary(Of String, Object))
                   ' One slip outside each range; the slip number of the order file is its SEQ.
                   Dim number As String = If(index = 8, "SEQ", "DENP")
                   ' Each change moves one column out of its range: store 2, staff 6, slip number
                   ' 8, and Cond1's outside value. cond is Nothing for kinds without Cond1, and
                   ' the loop skips that entry.
                   Dim changes As Object()() = {New Object() {"TENPO", 2}, New Object() {"TANTO", 6L}, New Object() {number, 8}, cond}
                   For i As Integer = 0 To changes.Length - 1
                       If changes(i) Is Nothing Then Continue For
                       Dim other As New Dictionary(Of String, Object)(inside)
                       ' Kinds with SEQ give each copy its own value 20 + i, from 20 to 23. For
                       ' the order file, SEQ is the slip number, so only the i = 2 change moves
                       ' it.
                       If index <> 8 AndAlso other.ContainsKey("SEQ") Then other("SEQ") = 20 + i
                       ' The Cond1 entry keeps its outside value at position 2, and the other
                       ' changes keep theirs at position 1. For index 3, cond is {ATEN, 2, 3,
                       ' "2"}, so that copy gets ATEN 3.
                       other(CStr(changes(i)(0))) = changes(i)(If(changes(i) Is cond, 2, 1))
                       Insert(index, other)
                   Next
                   If cond IsNot Nothing Then
                       s.Box("txtCond1_F").Text = CStr(cond(3))
                       s.Box("txtCond1_T").Text = CStr(cond(3))
                   End If
                   ' Each range has the same from and to value, so only DENP 7 passes store 1,
                   ' staff 5, number 7 and the Cond1 value together.
                   s.Box("txtTenpo_F").Text = "1" : s.Box("txtTenpo_T").Text = "1"
                   s.Box("txtTANTO_F").Text = "5" : s.Box("txtTANTO_T").Text = "5"
                   s.Box("txtDENP_F").Text = "7" : s.Box("txtDENP_T").Text = "7"
                   s.Search()
                   Assert.Equal(1, s.Rows)
                   Assert.Equal("7", s.Cell(0, "DENP"))
               End Sub)
    End Sub

    ''' <summary>
    ''' Setting both ends of the kind range to entry i must find only the slip stored with codes(i),
    ''' numbered 100 + i. Where names(i) is given, that slip must show it as its kind name.
    ''' </summary>
    <Theory>
    <InlineData(0, New Integer() {1, 2}, New String() {"仕入（単品）", "返品（単品）"})>
    <InlineData(1, New Integer() {1, 2, 11, 12}, New String() {"売上", "返品", Nothing, Nothing})>
    <InlineData(2, New Integer() {1, 2, 3, 4, 11, 12}, New String() {"仕入", "返品", "値引", "売変", "現金仕入", "現金返品"})>
    <InlineData(8, New Integer() {0, 1, 2}, New String() {"発注(伝票)", "発注(ＥＯＳ)", "発注(ＦＡＸ)"})>
    Public Sub EachEntryOfTheKubnListSearchesItsCodeAndNamesIt(index As Integer, codes As Integer(), names As String())
        Ui.Run(Sub()
                   ' The order file's kind code is HAHOU, with codes 0 to 2; the other tables use
                   ' KUBN.
                   Dim column As String = If(index = 8, "HAHOU", "KUBN")
                   For i As Integer = 0 To codes.Length - 1
                       Dim cols As Dictionary(Of String, Object) = Slip(index, 100 + i)
                       cols(column) = codes(i)
                       Insert(index, cols)
                   Next
                   Dim s As New Screen(0)
                   s.Pick(index)
                   Dim fromList As ComboBox = s.Find(Of ComboBox)("cboKUBN_F"), toList As ComboBox = s.Find(Of ComboBox)("cboKUBN_T")
                   ' The loop selects entry i for codes(i), which holds only if the list has one
                   ' entry per code, in the same order.
                   Assert.Equal(codes.Length, fromList.Items.Count)
                   For i As Integer = 0 To codes.Length - 1
                       fromList.SelectedIndex = i
                       toList.SelectedIndex = i
                       s.Search()
                       Assert.Equal(1, s.Rows)
                       Assert.Equal(CStr(100 + i), s.Cell(0, "DENP"))
                       ' URTZT's codes 11 and 12 have Nothing in names, so their kind name is left
                       ' unchecked.
                       If names(i) IsNot Nothing Then Assert.Equal(names(i), s.Cell(0, "KUBNNM"))
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub TwoThousandRowsAreShownOnlyWhenTheUserConfirms()
        Ui.Run(Sub()
                   Dim t As Integer = Screen.Ymd(Date.Today)
                   ' generate_series stores 2000 slips of today for store 1 in one statement,
                   ' numbered 1 to 2000 in both SEQ and DENP. @p0 is bound once and used for both
                   ' dates.
                   Db.Exec("INSERT INTO SITZT (KAISYA, KUBN, S_DATE, DDATE, TENPO, SEQ, DENP) SELECT 1, 1, @p0, @p0, 1, g, g FROM generate_series(1, 2000) g", t)
                   Dim s As New Screen(0)
                   s.Pick(2)
                   Dim asked As List(Of String) = s.Search(DialogResult.No)
                   ' Assert.Single also shows that the warning is the only message box when the
                   ' answer is No.
                   Assert.StartsWith("！！警告！！:抽出データが多いため", Assert.Single(asked))
                   ' The count is shown padded to seven digits, so 2000 appears as 0002000.
                   Assert.Contains("抽出データ数は  : 0002000", asked(0))
                   Assert.Equal(0, s.Rows)

                   ' Answering Yes on the same screen shows every row, with no limit below 2000.
                   s.Search(DialogResult.Yes)
                   Assert.Equal(2000, s.Rows)
                   Assert.Equal("抽出件数は 2000件です。", s.Panel.mcntFPstrMsg)
               End Sub)
    End Sub

    <Fact>
    Public Sub NoRowsIsSaidAndLeavesTheGridEmpty()
        Ui.Run(Sub()
                   Dim s As New Screen(0)
                   s.Pick(2)
                   ' The empty database yields one message box ending in the not-found text.
                   Assert.EndsWith(":対象データは見つかりませんでした", Assert.Single(s.Search()))
                   Assert.Equal(0, s.Rows)
                   ' With nothing found, the panel message stays empty and the panel's flag 12
                   ' stays False.
                   Assert.Equal("", s.Panel.mcntFPstrMsg)
                   Assert.False(s.Panel.mcntFPintF_FUNC(12))
               End Sub)
    End Sub

    ''' <summary>A caller's search that fails is no result either: the focus stays on the criteria.</summary>
    <Fact>
    Public Sub AFailingQueryIsLoggedWithItsSqlAndShowsNothing()
        Ui.Run(Sub()
                   Dim s As New Screen(0)
                   s.Pick(2)
                   ' Renaming SITZT makes the query fail. The Finally renames it back even when an
                   ' assert inside fails, so Db.Clear and later tests still find the table.
                   Db.Exec("ALTER TABLE SITZT RENAME TO SITZT_AWAY")
                   Dim caller As Screen = Nothing
                   Dim added As String()
                   Try
                       ' Ui.Logged returns only the lines the search adds, so added holds just
                       ' this failure.
                       added = Ui.Logged(Sub() Assert.Empty(s.Search()))
                       ' A mode-1 screen with slip number 37 searches as it opens, while the table
                       ' is still missing.
                       caller = New Screen(1, 37)
                   Finally
                       Db.Exec("ALTER TABLE SITZT_AWAY RENAME TO SITZT")
                   End Try
                   ' The single added line names the form and carries the failing SQL, whose FROM
                   ' reads SITZT with alias A.
                   Assert.Contains("FrmDENP_GET", Assert.Single(added))
                   Assert.Contains("FROM  SITZT A", added(0))
                   Assert.Equal(0, s.Rows)
                   Assert.Same(caller.Find(Of ComboBox)("cboKUBN_F"), caller.Form.ActiveControl)
               End Sub)
    End Sub

End Class
