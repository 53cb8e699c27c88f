' Start, settings and exit of the screen.
Imports Xunit

''' <summary>
''' Each test builds a new Screen inside Ui.Run, which resets the database and deletes any edited
''' label file afterwards.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Mode0StartsWithTheKindListAndLockedCriteria()
        Ui.Run(Sub()
                   Dim s As New Screen(0)
                   Assert.StartsWith("伝票検索処理(", s.Form.Text)
                   ' Mode 0 lists 14 kinds. Items are compared after TrimEnd, so trailing padding
                   ' in an entry does not matter.
                   Assert.Equal(14, s.Kinds.Items.Count)
                   Assert.Equal("商品組替", CStr(s.Kinds.Items(13)).TrimEnd())
                   Assert.True(s.Kinds.Enabled)
                   ' Until a kind is picked, the date and store criteria stay disabled.
                   Assert.False(s.Box("txtSDate_F").Enabled)
                   Assert.False(s.Box("txtTenpo_T").Enabled)
                   Assert.Equal("終了", s.Panel.mcntFPstrB_NAME(1))
                   Assert.False(s.Panel.mcntFPintF_FUNC(11))
               End Sub)
    End Sub

    <Fact>
    Public Sub LabelSettingsWithTheRegroupingKindButNotTheExpenseKindListNeither()
        Ui.Run(Sub()
                   ' Emptying XmlET_13 shrinks the list from 14 to 12 entries. Entry 11 then reads
                   ' 取置伝票, so the label settings decide what the list holds.
                   Labels.Edit(Function(d)
                                   d.XmlET_13 = ""
                                   Return d
                               End Function)
                   Dim s As New Screen(0)
                   Assert.Equal(12, s.Kinds.Items.Count)
                   Assert.Equal("取置伝票", CStr(s.Kinds.Items(11)).TrimEnd())
               End Sub)
    End Sub

    <Fact>
    Public Sub ALabelSettingsFileThatCantBeReadIsLoggedAndReplacedByTheDefaults()
        Ui.Run(Sub()
                   ' A cut-off XML file can't be deserialized. Setting Edited makes Ui.Run delete
                   ' it afterwards, and the screen logs the file's name and falls back to the
                   ' default 14 kinds.
                   IO.File.WriteAllText(Labels.File, "<XmlData><XmlET_01>")
                   Labels.Edited = True
                   Dim s As Screen = Nothing
                   Dim added As String() = Ui.Logged(Sub() s = New Screen(0))
                   Assert.Contains("DENP_GET_伝票検索.XML", Assert.Single(added))
                   Assert.Equal(14, s.Kinds.Items.Count)
                   Assert.Equal("売掛入金", CStr(s.Kinds.Items(9)).TrimEnd())
               End Sub)
    End Sub

End Class
