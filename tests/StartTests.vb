' Start, settings and exit of the screen (jobs J1, J12, J15, J16).
Imports Xunit

Public Class StartTests

    <Fact>
    Public Sub Mode0StartsWithTheKindListAndLockedCriteria()
        Ui.Run(Sub()
                   Dim s As New Screen(0)
                   Assert.StartsWith("伝票検索処理(", s.Form.Text)
                   Assert.Equal(14, s.Kinds.Items.Count)
                   Assert.Equal("商品組替", CStr(s.Kinds.Items(13)).TrimEnd())
                   Assert.True(s.Kinds.Enabled)
                   Assert.False(s.Box("txtSDate_F").Enabled)
                   Assert.False(s.Box("txtTenpo_T").Enabled)
                   Assert.Equal("終了", s.Panel.mcntFPstrB_NAME(1))
                   Assert.False(s.Panel.mcntFPintF_FUNC(11))
               End Sub)
    End Sub

End Class
