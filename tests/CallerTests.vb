' The screen as another program's dialog: preset keys, the search at once, the kinds that only a
' caller asks for (235, 237, 337), and the kinds it refuses without their settings.
Imports Xunit

Public Class CallerTests

    ''' <summary>
    ''' Today in the numeric form that Screen.Ymd gives. Every insert in this file uses it, so each
    ''' slip falls inside the date range the screen opens with (a month back to today, as
    ''' CriteriaTests checks).
    ''' </summary>
    Private Shared ReadOnly Today As Integer = Screen.Ymd(Date.Today)

    ''' <summary>
    ''' Inserts one purchase header for company 1, kind 1, supplier 100, dated today. The slip
    ''' number is 1000 + seq, so seq 2 shows as "1002". Each header carries 2 pieces and 500 as its
    ''' amount, and Kind237 adds these up.
    ''' </summary>
    Private Shared Sub Purchase(tenpo As Integer, seq As Integer, Optional odate As Integer = 1)
        Db.Insert("SITZT", "KAISYA", 1, "KUBN", 1, "S_DATE", Today, "DDATE", Today, "TENPO", tenpo, "SIIRE", 100, "SEQ", seq, "DENP", 1000 + seq, "ODATE", odate, "TKOSU", 2, "TDKEIN", 500)
    End Sub

    <Fact>
    Public Sub ACallerGetsItsKindLockedWithItsPresetsAndTheSearchDone()
        Ui.Run(Sub()
                   Db.Insert("TENPO", "KAISYA", 1, "CD", 2, "NM", "駅前店")
                   Purchase(1, 1)
                   Purchase(2, 2)
                   ' Mode 1 with slip kind 37. The preset sets the incoming store to 2, so both
                   ' store ends read 2 and the store box is locked. The search over slips in
                   ' stores 1 and 2 then leaves only slip 1002, with no call to Search.
                   Dim s As New Screen(1, 37, Sub() mFrmDENP_GET.gintIn店舗 = 2)
                   Assert.Empty(s.Opening)
                   Assert.Equal("仕入伝票検索", s.Find(Of Label)("lblTITLE").Text)
                   Assert.False(s.Kinds.Enabled)
                   ' Index 2 is the same kind that Pick(2) selects in the other tests, and it
                   ' carries the same title.
                   Assert.Equal(2, s.Kinds.SelectedIndex)
                   Assert.Equal({"2", "2"}, {s.Box("txtTenpo_F").Text, s.Box("txtTenpo_T").Text})
                   Assert.False(s.Box("txtTenpo_F").Enabled)
                   Assert.Equal("駅前店", s.Find(Of Label)("lblTENPO_F_Nm").Text)
                   Assert.Equal(1, s.Rows)
                   Assert.Equal("1002", s.Cell(0, "DENP"))
                   ' As a caller's dialog, panel button 1 reads 戻る and F12 is switched on. In mode
                   ' 0 F12 is off, as GridTests checks.
                   Assert.Equal("戻る", s.Panel.mcntFPstrB_NAME(1))
                   Assert.True(s.Panel.mcntFPintF_FUNC(12))
               End Sub)
    End Sub

    <Fact>
    Public Sub Mode11LoadsItsOwnMasterNames()
        Ui.Run(Sub()
                   Db.Insert("BUMON", "KAISYA", 1, "CD", 10, "NM", "食品部")
                   Db.Insert("IDOTZ", "KAISYA", 1, "KUBN", 3, "S_DATE", Today, "DDATE", Today, "TENPO", 1, "SEQ", 1, "DENP", 5, "BUMON", 10)
                   ' The preset class 3 matches the IDOTZ row's KUBN. The SUBNM column takes its
                   ' name from BUMON code 10.
                   Dim s As New Screen(11, 38, Sub() mFrmDENP_GET.gintIn区分 = 3)
                   Assert.Equal(1, s.Rows)
                   Assert.Equal("食品部", s.Cell(0, "SUBNM"))
                   Assert.False(s.Kinds.Enabled)
               End Sub)
    End Sub

    ''' <summary>Settings files grew 経費 (ET_13) and later 商品組替 (ET_14): one from before 経費 has neither.</summary>
    <Theory>
    <InlineData(151, "経費伝票は検索できません。")>
    <InlineData(81, "商品組替伝票は検索できません。")>
    Public Sub AKindWithoutItsSettingsIsRefusedAndTheScreenCloses(denpNo As Integer, message As String)
        Ui.Run(Sub()
                   ' Both cases blank ET_14, and only 151 also blanks ET_13, so each refused kind
                   ' lacks exactly the setting it needs.
                   Labels.Edit(Function(d)
                                   If denpNo = 151 Then d.XmlET_13 = ""
                                   d.XmlET_14 = ""
                                   Return d
                               End Function)
                   Dim s As New Screen(1, denpNo)
                   ' Exactly one message is said while opening, and the form is hidden with no
                   ' further call from the test.
                   Assert.EndsWith(":" & message, Assert.Single(s.Opening))
                   Assert.False(s.Form.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub Kind235ListsSalesLinesWithTheProductNameAndKeepsLinesWithoutAProduct()
        Ui.Run(Sub()
                   ' Three lines of one slip: JAN 4901 twice (2 and 3 pieces, 300 and 450) and
                   ' 4902 once. Only 4901 gets a SYOHN row.
                   For Each line As Object() In {New Object() {1, 4901L, 2, 300}, New Object() {2, 4902L, 1, 1200}, New Object() {3, 4901L, 3, 450}}
                       Db.Insert("URTZM", "KAISYA", 1, "S_DATE", Today, "DDATE", Today, "TENPO", 1, "KUBN", 1, "REGNO", 1, "DENP", 5, "GYO", line(0), "JAN", line(1), "KOSU", line(2), "URKEIS", line(3))
                   Next
                   Db.Insert("SYOHN", "KAISYA", 1, "TENPO", 1, "CD", 4901L, "NM", "りんご")
                   Dim s As New Screen(1, 235)
                   ' Lines are grouped per JAN. For 4901 that gives 2 + 3 = 5 pieces and 300 + 450
                   ' = 750, while 4902 is kept with an empty name.
                   Assert.Equal(2, s.Rows)
                   ' Sorting the joined strings makes the check independent of the grid's row
                   ' order.
                   Dim lines = Enumerable.Range(0, 2).Select(Function(i) s.Cell(i, "SUB") & "/" & s.Cell(i, "SUBNM").Trim() & "/" & s.Cell(i, "KOSU") & "/" & s.Cell(i, "KEI")).OrderBy(Function(x) x)
                   Assert.Equal({"4901/りんご/5/750", "4902//1/1,200"}, lines.ToArray())
                   Assert.Equal("商品コード", s.Grid.ColumnHeaders(2, 1).Caption)
               End Sub)
    End Sub

    <Fact>
    Public Sub Kind237TotalsEachSlipsLines()
        Ui.Run(Sub()
                   ' Two headers share SEQ 7 (slip 1007) and one has SEQ 8, so kind 237 lists one
                   ' row per slip.
                   Purchase(1, 7)
                   Purchase(1, 7)
                   Purchase(1, 8)
                   Dim s As New Screen(1, 237)
                   Assert.Equal(2, s.Rows)
                   Assert.Equal({"1008", "1007"}, {s.Cell(0, "DENP"), s.Cell(1, "DENP")})
                   ' Slip 1007 sums 2 + 2 pieces, shown as "4.00", and 500 + 500, shown as
                   ' "1,000". Slip 1008 is listed above it.
                   Assert.Equal({"4.00", "1,000"}, {s.Cell(1, "KOSU"), s.Cell(1, "KEI")})
               End Sub)
    End Sub

    <Fact>
    Public Sub Kind337FindsSlipsByAPartNumberOfTheirLines()
        Ui.Run(Sub()
                   Db.Insert("SIIRE", "KAISYA", 1, "CD", 100, "NM", "東京商事")
                   Purchase(1, 1)
                   Purchase(1, 2)
                   ' SEQ 3 gets ODATE 0. Its line carries B-001, yet this slip is never listed.
                   Purchase(1, 3, odate:=0)
                   For Each line As Object() In {New Object() {1, "A-001"}, New Object() {2, "B-001"}, New Object() {3, "B-001"}}
                       Db.Insert("SITZM", "KAISYA", 1, "KUBN", 1, "S_DATE", Today, "DDATE", Today, "TENPO", 1, "SIIRE", 100, "SEQ", line(0), "DENP", 1000 + CInt(line(0)), "HINBAN", line(1))
                   Next
                   Dim s As New Screen(1, 337)
                   Assert.True(s.Box("txtHINBAN").Visible)
                   Assert.False(s.Find(Of ComboBox)("cboKUBN_F").Enabled)
                   ' With the part number box empty, slips 1001 and 1002 are both listed.
                   Assert.Equal(2, s.Rows)
                   s.Box("txtHINBAN").Text = "B-001"
                   s.Search()
                   Assert.Equal(1, s.Rows)
                   Assert.Equal("1002", s.Cell(0, "DENP"))
                   ' The name column joins the supplier name, padding spaces and the part number.
                   Assert.Matches("^東京商事 +B-001$", s.Cell(0, "SUBNM"))
               End Sub)
    End Sub

End Class
