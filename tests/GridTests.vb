' The result grid: its keys and clicks, the slip detail, selecting a slip for the caller, cancel and
' exit.
Imports frmDENP_DISP
Imports Xunit

Public Class GridTests

    ' Left edges of the 表示 (column 6) and 選択 (column 7) buttons in the general template.
    Private Const Meisai As Integer = 630, Sentaku As Integer = 700

    ''' <summary>Purchase slips SEQ 1..count of today in store 1, supplier 100; each has count - SEQ + 1 lines.</summary>
    Private Shared Sub PurchaseSlips(count As Integer)
        ' Each slip gets count - seq + 1 lines. With PurchaseSlips(2), slip 1001 has 2 lines and
        ' 1002 has 1.
        Dim t As Integer = Screen.Ymd(Date.Today)
        Db.Insert("TENPO", "KAISYA", 1, "CD", 1, "NM", "本店")
        Db.Insert("SIIRE", "KAISYA", 1, "CD", 100, "NM", "東京商事")
        For seq As Integer = 1 To count
            Db.Insert("SITZT", "KAISYA", 1, "KUBN", 1, "S_DATE", t, "DDATE", t, "TENPO", 1, "SIIRE", 100, "SEQ", seq, "DENP", 1000 + seq, "ODATE", t, "TKOSU", seq, "TDKEIN", 1000 * seq)
            For gyo As Integer = 1 To count - seq + 1
                Db.Insert("SITZM", "KAISYA", 1, "KUBN", 1, "S_DATE", t, "DDATE", t, "TENPO", 1, "SIIRE", 100, "SEQ", seq, "GYO", gyo, "DENP", 1000 + seq, "HINBAN", "H" & seq & "-" & gyo)
            Next
        Next
    End Sub

    <Fact>
    Public Sub ClicksAndKeysMoveBetweenRecordsAndButtons()
        Ui.Run(Sub()
                   PurchaseSlips(20)
                   Dim s As New Screen(0)
                   s.Pick(2)
                   s.Search()
                   Assert.Equal(20, s.Rows)
                   ' Clicks row 3 at x 10, left of the 表示 and 選択 buttons.
                   s.Click(3, 10)
                   Dim visits As New List(Of String)
                   For Each key As Keys In {Keys.PageDown, Keys.PageDown, Keys.PageUp, Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageUp}
                       s.Press(key, s.Grid)
                       visits.Add(s.Grid.ActiveMRowIndex & s.Grid.ActiveCellKey)
                   Next
                   ' Page keys move nine rows and stop at 0 and 19: 3 → 12 → 19 → 10, and later 10
                   ' → 1 → 0. Up and Down move one row. Left and Right step between 表示 and 選択, and
                   ' the other keys leave 選択 active.
                   Assert.Equal({"12btnSELECT", "19btnSELECT", "10btnSELECT", "9btnSELECT", "10btnSELECT", "10btnMEISAI", "10btnSELECT", "1btnSELECT", "0btnSELECT"}, visits.ToArray())
               End Sub)
    End Sub

    <Fact>
    Public Sub TheMeisaiButtonAndEnterOnItShowTheSlipsLines()
        Ui.Run(Sub()
                   PurchaseSlips(2)
                   Dim s As New Screen(0)
                   s.Pick(2)
                   s.Search()
                   ' Row 0 is slip 1002 (1 line) and row 1 is slip 1001 (2 lines), so the dialogs
                   ' count 2 and then 1.
                   Assert.Equal("1002", s.Cell(0, "DENP"))
                   Dim lines As New List(Of Integer)
                   Dim count As Action(Of Form) = Sub(dialog)
                                                      Assert.IsType(Of mFrmDENP_DISP)(dialog)
                                                      lines.Add(dialog.Controls.OfType(Of DataGridView).Single().Rows.Count)
                                                      Ui.Key(dialog, Keys.Escape)
                                                  End Sub
                   Ui.Modal(Sub() s.Click(1, Meisai), count)
                   ' After the dialog closes, the clicked row stays active.
                   Assert.Equal(1, s.Grid.ActiveMRowIndex)
                   s.Press(Keys.Up, s.Grid)
                   s.Press(Keys.Left, s.Grid)
                   Assert.Equal("btnMEISAI", s.Grid.ActiveCellKey)
                   Ui.Modal(Sub() s.Press(Keys.Enter, s.Grid), count)
                   Assert.Equal({2, 1}, lines.ToArray())
               End Sub)
    End Sub

    <Fact>
    Public Sub InMode1EachWayOfChoosingReturnsTheSlipsKeysAndCloses()
        Ui.Run(Sub()
                   PurchaseSlips(3)
                   ' Rows run from SEQ 3 down to SEQ 1. F12 takes the active row 0 (SEQ 3), the 選択
                   ' click takes row 1 (SEQ 2), Click(2, 10, 2) takes row 2 (SEQ 1), and Down then
                   ' Right then Enter takes row 1 again.
                   Dim ways As New List(Of Action(Of Screen)) From {
                       Sub(s) s.Press(Keys.F12),
                       Sub(s) s.Click(1, Sentaku),
                       Sub(s) s.Click(2, 10, 2),
                       Sub(s)
                           s.Press(Keys.Down, s.Grid)
                           s.Press(Keys.Right, s.Grid)
                           s.Press(Keys.Enter, s.Grid)
                       End Sub}
                   Dim chosen As New List(Of Integer)
                   For Each way As Action(Of Screen) In ways
                       ' A fresh mode-1 screen is used for each way, because choosing hides the
                       ' form.
                       Dim s As New Screen(1, 37)
                       Assert.Equal(3, s.Rows)
                       way(s)
                       Assert.True(s.Form.gblnOutFlag)
                       Assert.False(s.Form.Visible)
                       Assert.Equal(Screen.Ymd(Date.Today), s.Form.gintOut処理日付)
                       Assert.Equal(1, s.Form.gintOut店舗)
                       ' The supplier is read from the module field, not from the form.
                       Assert.Equal(100, mFrmDENP_GET.gintOut仕入先)
                       ' The outgoing slip number is always 1000 + the outgoing SEQ, matching
                       ' PurchaseSlips.
                       Assert.Equal(1000 + s.Form.gintOut連番, s.Form.gintOut伝票番号)
                       chosen.Add(s.Form.gintOut連番)
                   Next
                   Assert.Equal({3, 2, 1, 2}, chosen.ToArray())
               End Sub)
    End Sub

    <Fact>
    Public Sub InMode0F12IsSwitchedOffAndSelectsNothing()
        Ui.Run(Sub()
                   PurchaseSlips(1)
                   Dim s As New Screen(0)
                   s.Pick(2)
                   s.Search()
                   ' In mode 0 F12 is off. Pressing it neither hides the form nor sets the out
                   ' flag.
                   Assert.False(s.Panel.mcntFPintF_FUNC(12))
                   s.Press(Keys.F12)
                   Assert.True(s.Form.Visible)
                   Assert.False(s.Form.gblnOutFlag)
               End Sub)
    End Sub

    <Fact>
    Public Sub F3EmptiesTheGridAndGivesTheKindListBack()
        Ui.Run(Sub()
                   PurchaseSlips(2)
                   Dim s As New Screen(0)
                   s.Pick(2)
                   s.Search()
                   Assert.False(s.Kinds.Enabled)
                   ' F3 empties and hides the grid, clears the panel message, and frees the kind
                   ' list that the search had locked.
                   s.Press(Keys.F3)
                   Assert.Equal(0, s.Rows)
                   Assert.False(s.Grid.Visible)
                   Assert.Equal("", s.Panel.mcntFPstrMsg)
                   Assert.True(s.Kinds.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub F1ClosesSavesTheOperatorAndClosesTheConnection()
        Ui.Run(Sub()
                   Dim s As New Screen(0)
                   ' The operator and the last CSV path set on the form are written to
                   ' INI\COMMON.XML on F1. Operator 42 is saved zero-padded as 00042.
                   s.Form.glngIni担当者 = 42
                   s.Form.gstrIniCSV_WRITE_PATHLast = "CSV\last"
                   s.Pick(2)
                   s.Box("txtSDate_F").Focus()
                   ' A bad date is typed without Enter, so its check runs only when focus leaves
                   ' during closing.
                   s.Box("txtSDate_F").Text = "20261345"
                   ' The refused date is not said once the form has gone.
                   Assert.Empty(Ui.Modal(Sub() s.Press(Keys.F1)))
                   Assert.False(s.Form.Visible)
                   Assert.False(s.Form.gblnOutFlag)
                   Dim settings As String = IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "INI", "COMMON.XML"))
                   Assert.Contains("<Xml担当者>00042</Xml担当者>", settings)
                   Assert.Contains("<XmlCSV_WRITE_PATHLast>CSV\last</XmlCSV_WRITE_PATHLast>", settings)
                   ' F1 also leaves the shared connection closed.
                   Assert.Equal(ConnectionState.Closed, s.Form.gobjCommDB.mcnnMate.State)
               End Sub)
    End Sub

End Class
