Public Class InitTests
    <Fact>
    Public Sub Init_FillsTheListsAndSelectsTheDefaultStyle()
        Using w = New Wizard().Init()
            For Each lv In {w.UC.ListViewStyleV6, w.UC.ListViewStyleV5, w.UC.ListViewStyleVx}
                Assert.Equal({"Default"}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                Assert.True(lv.Items(0).Selected)
            Next
            Assert.Equal("Default", w.UC.GetCurrentStyle().Description)
        End Using
    End Sub
End Class
