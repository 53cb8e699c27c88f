' The criteria: picking a kind, entering codes and dates, the calendar, the lookup dialog, the name
' drop-downs, the lock month check and the label settings.
Imports frmMASTER_GET
Imports Xunit

Public Class CriteriaTests

    ''' <summary>
    ''' Two stores, two staff members with Long codes, two suppliers and one KMF row. The KMF row is
    ''' found by CD 5001 (not CCD 777) when kind 1 reads its customer name.
    ''' </summary>
    Private Shared Sub Masters()
        Db.Insert("TENPO", "KAISYA", 1, "CD", 1, "NM", "本店")
        Db.Insert("TENPO", "KAISYA", 1, "CD", 2, "NM", "駅前店")
        Db.Insert("TANTO", "KAISYA", 1, "CD", 1L, "NM", "山田太郎")
        Db.Insert("TANTO", "KAISYA", 1, "CD", 2L, "NM", "佐藤花子")
        Db.Insert("SIIRE", "KAISYA", 1, "CD", 100, "NM", "東京商事")
        Db.Insert("SIIRE", "KAISYA", 1, "CD", 200, "NM", "大阪物産")
        Db.Insert("KMF", "KAISYA", 1, "CD", 5001L, "CCD", 777L, "NM", "鈴木一郎")
    End Sub

    <Fact>
    Public Sub PickingAKindSetsHeadingsAndDefaultCriteria()
        Ui.Run(Sub()
                   ' Mode 0 opens with the kind list free and nothing searched. Pick selects a
                   ' kind by its list index.
                   Dim s As New Screen(0)
                   s.Pick(2)
                   Assert.Equal("仕入伝票検索", s.Find(Of Label)("lblTITLE").Text)
                   Assert.Equal("仕入日付*:", s.Find(Of Label)("lblSDate").Text)
                   Assert.Equal("仕入個数", s.Grid.ColumnHeaders(4, 0).Caption)
                   Assert.Equal("仕入先", s.Grid.ColumnHeaders(2, 1).Caption)
                   ' The start date defaults to one month back and both To dates default to today,
                   ' all in yyyy/MM/dd.
                   Assert.Equal(Format(Date.Today.AddMonths(-1), "yyyy/MM/dd"), s.Box("txtSDate_F").Text)
                   Assert.Equal(Format(Date.Today, "yyyy/MM/dd"), s.Box("txtSDate_T").Text)
                   Assert.Equal(Format(Date.Today, "yyyy/MM/dd"), s.Box("txtDDate_T").Text)
                   ' Each code range defaults from 0 to all nines of the field's width: 5 digits
                   ' for store, 6 for supplier, 13 for staff and 8 for slip number.
                   Assert.Equal({"0", "99999", "0", "999999", "0", "9999999999999", "0", "99999999"},
                                {"txtTenpo_F", "txtTenpo_T", "txtCond1_F", "txtCond1_T", "txtTANTO_F", "txtTANTO_T", "txtDENP_F", "txtDENP_T"}.Select(Function(n) s.Box(n).Text).ToArray())
                   ' The class range spans the whole purchase class list. Single-digit codes are
                   ' padded with a leading space.
                   Assert.Equal(" 1:仕入", s.Find(Of ComboBox)("cboKUBN_F").Text)
                   Assert.Equal("12:現金返品", s.Find(Of ComboBox)("cboKUBN_T").Text)
                   Assert.True(s.Box("txtTenpo_F").Enabled)
                   Assert.True(s.Panel.mcntFPintF_FUNC(11))

                   ' Kind 9 hides the From delivery date, turns the condition into 得意先 with a
                   ' 13-digit maximum, and relabels the grid's amount column.
                   s.Pick(9)
                   Assert.Equal("売掛入金伝票検索", s.Find(Of Label)("lblTITLE").Text)
                   Assert.False(s.Box("txtDDate_F").Visible)
                   Assert.Equal("得意先*:", s.Find(Of Label)("lblCond").Text)
                   Assert.Equal("9999999999999", s.Box("txtCond1_T").Text)
                   Assert.Equal("入金金額", s.Grid.ColumnHeaders(3, 1).Caption)

                   ' 商品組替's minimum of 1 is not kept by the next kind: 仕入先 0 passes.
                   s.Pick(13)
                   s.Pick(2)
                   ' Enter returns what was said; an empty list with no error flag means 0 was
                   ' accepted.
                   Assert.Empty(s.Enter(s.Box("txtCond1_F"), "0"))
                   Assert.False(s.Box("txtCond1_F").NnsErrValue)
               End Sub)
    End Sub

    <Fact>
    Public Sub CodesShowTheirNamesAndEmptyEndsOpenTheRange()
        Ui.Run(Sub()
                   Masters()
                   Dim s As New Screen(0)
                   s.Pick(2)
                   ' A typed code fills the matching name label from its master: store, supplier
                   ' or staff.
                   s.Enter(s.Box("txtTenpo_F"), "2")
                   Assert.Equal("駅前店", s.Find(Of Label)("lblTENPO_F_Nm").Text)
                   s.Enter(s.Box("txtCond1_F"), "100")
                   Assert.Equal("東京商事", s.Find(Of Label)("lblCond1_F_Nm").Text)
                   s.Enter(s.Box("txtTANTO_T"), "1")
                   Assert.Equal("山田太郎", s.Find(Of Label)("lblTANTO_T_Nm").Text)
                   ' Emptying a To box puts back the field's maximum, and emptying a From box puts
                   ' back 0.
                   s.Enter(s.Box("txtCond1_T"), "")
                   Assert.Equal("999999", s.Box("txtCond1_T").Text)
                   s.Enter(s.Box("txtTenpo_F"), "")
                   Assert.Equal("0", s.Box("txtTenpo_F").Text)
                   s.Enter(s.Box("txtDENP_T"), "")
                   Assert.Equal("99999999", s.Box("txtDENP_T").Text)

                   s.Pick(1)
                   ' Kind 1 looks its condition code up in KMF, so 5001 shows that row's name.
                   s.Enter(s.Box("txtCond1_F"), "5001")
                   Assert.Equal("鈴木一郎", s.Find(Of Label)("lblCond1_F_Nm").Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub AReversedRangeIsSaidOnThePanelAndABadDateSkipsTheFormsCheck()
        Ui.Run(Sub()
                   Masters()
                   Dim s As New Screen(0)
                   s.Pick(2)
                   ' Month 13 is no date. The box's own check says 日付エラーです。 and flags the box, and
                   ' the panel message stays empty because the form's range check is not reached.
                   Dim said As List(Of String) = s.Enter(s.Box("txtSDate_T"), "20241301")
                   Assert.EndsWith(":日付エラーです。", Assert.Single(said))
                   Assert.True(s.Box("txtSDate_T").NnsErrValue)
                   Assert.Equal("", s.Panel.mcntFPstrMsg)
                   ' 20000101 is a valid date but lies before the start date. The flag clears, and
                   ' the panel asks for the start-date field to be corrected.
                   s.Enter(s.Box("txtSDate_T"), "20000101")
                   Assert.False(s.Box("txtSDate_T").NnsErrValue)
                   Assert.Equal("仕入日付*:の訂正入力をしてください", s.Panel.mcntFPstrMsg)
                   ' A far-future To date ends the reversed date range before the store range is
                   ' tested.
                   s.Enter(s.Box("txtSDate_T"), "20991231")

                   s.Enter(s.Box("txtTenpo_F"), "2")
                   ' Store 2 to store 1 is reversed, so the panel asks for a correction and focus
                   ' stays on the To box.
                   s.Enter(s.Box("txtTenpo_T"), "1")
                   Assert.Equal("仕入店舗*:の訂正入力をしてください", s.Panel.mcntFPstrMsg)
                   Assert.Same(s.Box("txtTenpo_T"), s.Form.ActiveControl)
               End Sub)
    End Sub

    <Fact>
    Public Sub EnterOnAFromCodeCopiesItToTheToCodeWhenTheLabelSettingsAskForIt()
        Ui.Run(Sub()
                   Masters()
                   ' Setting entry 8 to "1" in the store, staff and slip number label settings
                   ' turns on copying the From code to the To code on Enter.
                   Labels.Edit(Function(d)
                                   d.Xml店舗 = Labels.SetEntry(d.Xml店舗, 8, "1")
                                   d.Xml担当者 = Labels.SetEntry(d.Xml担当者, 8, "1")
                                   d.Xml伝票番号 = Labels.SetEntry(d.Xml伝票番号, 8, "1")
                                   Return d
                               End Function)
                   Dim s As New Screen(0)
                   s.Pick(2)
                   ' A staff code beyond the Integer range is copied; a slip number that is no number is not.
                   For Each entry As String() In {New String() {"txtTenpo_F", "2"}, New String() {"txtTANTO_F", "10000000000"}, New String() {"txtDENP_F", "abc"}}
                       Dim box As NnsTextBox.NnsTextBox = s.Box(entry(0))
                       ' The box is focused and the message queue is pumped before Enter is
                       ' pressed, so the key arrives while that box is active.
                       box.Focus()
                       Ui.Pump()
                       box.Text = entry(1)
                       Ui.Modal(Sub() s.Press(Keys.Enter, box))
                   Next
                   Assert.Equal("2", s.Box("txtTenpo_T").Text)
                   Assert.Equal("駅前店", s.Find(Of Label)("lblTENPO_T_Nm").Text)
                   Assert.Equal("10000000000", s.Box("txtTANTO_T").Text)
                   ' "abc" is not copied, so the slip To keeps its default 99999999.
                   Assert.Equal("99999999", s.Box("txtDENP_T").Text)
               End Sub)
    End Sub

    <Theory>
    <InlineData("txtSDate_F")> <InlineData("txtSDate_T")> <InlineData("txtDDate_F")> <InlineData("txtDDate_T")>
    Public Sub HomeOpensTheCalendarAndThePickedDateFillsTheField(name As String)
        Ui.Run(Sub()
                   Dim s As New Screen(0)
                   s.Pick(2)
                   ' Home is pressed while the date box has focus. Raising OnDateSelected stands
                   ' in for a user's pick, which hides the calendar and writes 2024/03/05 into the
                   ' same box.
                   s.Box(name).Focus()
                   Ui.Pump()
                   s.Press(Keys.Home)
                   Dim calendar As MonthCalendar = s.Find(Of MonthCalendar)("mclDate")
                   Assert.True(calendar.Visible)
                   calendar.SetDate(New Date(2024, 3, 5))
                   Ui.Raise(calendar, "OnDateSelected", New DateRangeEventArgs(New Date(2024, 3, 5), New Date(2024, 3, 5)))
                   Assert.False(calendar.Visible)
                   Assert.Equal("2024/03/05", s.Box(name).Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub HomeOnADateThatIsNoDateOpensTheCalendarAtTheStartDate()
        Ui.Run(Sub()
                   Dim s As New Screen(0)
                   s.Pick(2)
                   Dim box As NnsTextBox.NnsTextBox = s.Box("txtDDate_T")
                   box.Focus()
                   Ui.Pump()
                   ' "ab" cannot be read as a date. Home still opens the calendar and replaces the
                   ' text with today's date.
                   box.Text = "ab"
                   s.Press(Keys.Home)
                   Assert.True(s.Find(Of MonthCalendar)("mclDate").Visible)
                   Assert.Equal(Format(Date.Today, "yyyy/MM/dd"), box.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub TheLookupDialogFillsCodeAndNameOrLeavesThemOnEsc()
        Ui.Run(Sub()
                   Masters()
                   Dim s As New Screen(0)
                   s.Pick(2)
                   s.Box("txtTenpo_F").Focus()
                   Ui.Pump()
                   ' Home on the store From box opens exactly one modal lookup listing both
                   ' stores. Picking row 1 with Enter fills code and name in From and, as
                   ' asserted, in To too.
                   Dim shown As List(Of String) = Ui.Modal(Sub() s.Press(Keys.Home),
                                                           Sub(dialog)
                                                               Dim list As DataGridView = dialog.Controls.OfType(Of DataGridView).Single()
                                                               Assert.Equal(2, list.Rows.Count)
                                                               list.CurrentCell = list.Rows(1).Cells(0)
                                                               Ui.Key(dialog, Keys.Enter)
                                                           End Sub)
                   Assert.Single(shown)
                   Assert.Equal({"2", "駅前店", "2", "駅前店"}, {s.Box("txtTenpo_F").Text, s.Find(Of Label)("lblTENPO_F_Nm").Text, s.Box("txtTenpo_T").Text, s.Find(Of Label)("lblTENPO_T_Nm").Text})

                   s.Box("txtCond1_T").Focus()
                   Ui.Pump()
                   Ui.Modal(Sub() s.Press(Keys.Home),
                            Sub(dialog)
                                Dim list As DataGridView = dialog.Controls.OfType(Of DataGridView).Single()
                                ' The supplier lookup lists 東京商事 then 大阪物産, so row 1 gives code
                                ' 200.
                                Assert.Equal("大阪物産", list.Rows(1).Cells(1).Value)
                                list.CurrentCell = list.Rows(1).Cells(0)
                                Ui.Key(dialog, Keys.Enter)
                            End Sub)
                   Assert.Equal("200", s.Box("txtCond1_T").Text)
                   Assert.Equal("大阪物産", s.Find(Of Label)("lblCond1_T_Nm").Text)

                   s.Box("txtTANTO_F").Focus()
                   Ui.Pump()
                   ' Escape closes the staff lookup and leaves the box at its default 0.
                   Ui.Modal(Sub() s.Press(Keys.Home), Sub(dialog) Ui.Key(dialog, Keys.Escape))
                   Assert.Equal("0", s.Box("txtTANTO_F").Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub TheNameDropDownsFillTheCodes()
        Ui.Run(Sub()
                   Masters()
                   Dim s As New Screen(0)
                   s.Pick(2)
                   ' Each entry names the combo, the code box and the expected code. Index 0 is
                   ' used for "1" and index 1 otherwise, following the masters' order.
                   For Each pick As String() In {New String() {"cboTenpo_T", "txtTenpo_T", "1"}, New String() {"cboCond1_F", "txtCond1_F", "200"}, New String() {"cboTanto_F", "txtTANTO_F", "2"}}
                       Dim combo As ComboBox = s.Find(Of ComboBox)(pick(0))
                       combo.SelectedIndex = If(pick(2) = "1", 0, 1)
                       ' Raising OnSelectionChangeCommitted stands in for a user's pick. Both the
                       ' code box and the name label are then filled.
                       Ui.Raise(combo, "OnSelectionChangeCommitted", EventArgs.Empty)
                       Assert.Equal(pick(2), s.Box(pick(1)).Text)
                   Next
                   Assert.Equal("本店", s.Find(Of Label)("lblTENPO_T_Nm").Text)
                   Assert.Equal("大阪物産", s.Find(Of Label)("lblCond1_F_Nm").Text)
                   Assert.Equal("佐藤花子", s.Find(Of Label)("lblTANTO_F_Nm").Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub TheStaffDropDownsGiveCodesBeyondTheIntegerRange()
        Ui.Run(Sub()
                   Masters()
                   ' A third staff member with code 10000000000, which exceeds Integer's
                   ' 2,147,483,647, sits at index 2 in both staff combos.
                   Db.Insert("TANTO", "KAISYA", 1, "CD", 10000000000L, "NM", "長番号担当")
                   Dim s As New Screen(0)
                   s.Pick(2)
                   For Each pick As String() In {New String() {"cboTanto_F", "txtTANTO_F"}, New String() {"cboTanto_T", "txtTANTO_T"}}
                       Dim combo As ComboBox = s.Find(Of ComboBox)(pick(0))
                       combo.SelectedIndex = 2
                       Ui.Raise(combo, "OnSelectionChangeCommitted", EventArgs.Empty)
                       Assert.Equal("10000000000", s.Box(pick(1)).Text)
                   Next
                   Assert.Equal("長番号担当", s.Find(Of Label)("lblTANTO_T_Nm").Text)
               End Sub)
    End Sub

    ''' <summary>振替(－) lists the names of MAIN 9 and 振替(＋) those of MAIN 10, each the first rows of the names; codes go beyond the Integer range.</summary>
    <Theory>
    <InlineData(5, 9)> <InlineData(6, 10)>
    Public Sub TheTransferNameDropDownsFillTheCodeOfThePickedName(index As Integer, main As Integer)
        Ui.Run(Sub()
                   Db.Insert("SNAME", "KAISYA", 1, "MAIN", main, "SUB", 1L, "NM", "一番目")
                   ' 3000000000 is also beyond the Integer range. Index 1 must still give it in
                   ' full, together with its name.
                   Db.Insert("SNAME", "KAISYA", 1, "MAIN", main, "SUB", 3000000000L, "NM", "二番目")
                   Dim s As New Screen(0)
                   s.Pick(index)
                   For Each pick As String() In {New String() {"cboCond1_F", "0", "txtCond1_F", "1", "lblCond1_F_Nm", "一番目"},
                                                 New String() {"cboCond1_T", "1", "txtCond1_T", "3000000000", "lblCond1_T_Nm", "二番目"}}
                       Dim combo As ComboBox = s.Find(Of ComboBox)(pick(0))
                       combo.SelectedIndex = CInt(pick(1))
                       Ui.Raise(combo, "OnSelectionChangeCommitted", EventArgs.Empty)
                       Assert.Equal(pick(3), s.Box(pick(2)).Text)
                       Assert.Equal(pick(5), s.Find(Of Label)(pick(4)).Text)
                   Next
               End Sub)
    End Sub

    <Theory>
    <InlineData(37, "SIRLOCK", "仕入の締め済み月です。入力できません。")>
    <InlineData(35, "URILOCK", "売上の締め済み月です。入力できません。")>
    Public Sub InMode1ADateInALockedMonthIsRefused(denpNo As Integer, lockColumn As String, message As String)
        Ui.Run(Sub()
                   ' Locks sales or purchases through 2024/01/31. Kind 37 is checked against
                   ' SIRLOCK and kind 35 against URILOCK.
                   Db.Insert("SYSTM", "KAISYA", 1, lockColumn, 20240131)
                   Dim s As New Screen(1, denpNo)
                   Dim box As NnsTextBox.NnsTextBox = s.Box("txtSDate_F")
                   Dim said As List(Of String) = s.Enter(box, "2024/01/31")
                   ' One warning is said: 注意: followed by the start-date label, は and the message.
                   ' Focus stays on the refused box.
                   Assert.Equal({"注意:" & s.Find(Of Label)("lblSDate").Text & "は" & message}, said.ToArray())
                   Assert.Same(box, s.Form.ActiveControl)
                   ' 2024/02/01 falls after the locked month and is accepted silently.
                   Assert.Empty(s.Enter(box, "2024/02/01"))
               End Sub)
    End Sub

    <Fact>
    Public Sub LabelSettingsAreWrittenWithDefaultsWhenMissingAndReadWhenPresent()
        Ui.Run(Sub()
                   ' With the labels file deleted, opening and closing a mode-0 screen writes the
                   ' default settings in Shift_JIS, titles included.
                   IO.File.Delete(Labels.File)
                   Call New Screen(0).Form.Close()
                   Assert.Contains("発注伝票検索,売上伝票検索", IO.File.ReadAllText(Labels.File, mFrmDENP_GET.Shift_JIS))

                   Labels.Edit(Function(d)
                                   ' Replacing title entry 2 changes the heading shown after
                                   ' Pick(2), so the file is read back on opening.
                                   d.Xmlタイトル = Labels.SetEntry(d.Xmlタイトル, 2, "仕入の一覧")
                                   Return d
                               End Function)
                   Dim s As New Screen(0)
                   s.Pick(2)
                   Assert.Equal("仕入の一覧", s.Find(Of Label)("lblTITLE").Text)
               End Sub)
    End Sub

End Class
