''' <summary>
''' Paints a style list item into a bitmap through the list's protected OnDrawItem and samples
''' pixels to find where the thumbnail, caption and selection tint land.
''' </summary>
Public Class DrawTests
    ''' <summary>Whether any pixel of the rows y1..y2 (and of the columns x1..x2) is drawn dark.</summary>
    Private Shared Function Dark(ByVal bmp As Bitmap, ByVal x1 As Integer, ByVal x2 As Integer, ByVal y1 As Integer, ByVal y2 As Integer) As Boolean
        For y = y1 To y2
            For x = x1 To x2
                ' A red channel below 80 counts as dark; Color.Gray's 128 and the bright thumbnail
                ' both stay above it, so in these checks dark means caption text.
                If bmp.GetPixel(x, y).R < 80 Then Return True
            Next
        Next
        Return False
    End Function

    <Fact>
    Public Sub DrawItem_CentresTheThumbnailSplitsALongCaptionAndTintsTheSelection()
        Using w = New Wizard()
            w.AddLib("other_a.lml", "Business - a description much too long for the item")
            w.Init()
            Dim lv = w.UC.ListViewStyleVx
            ' Deselecting item 1 keeps the selection tint out of the first drawing.
            lv.Items(1).Selected = False
            Using bmp As New Bitmap(120, 170), g = Graphics.FromImage(bmp)
                g.Clear(Color.Gray)
                Wizard.Raise(lv, "OnDrawItem", New DrawListViewItemEventArgs(g, lv.Items(1), New Rectangle(0, 0, 120, 170), 1, 0))
                Assert.True(bmp.GetPixel(60, 50).R > 240)
                ' The 120-pixel item is wider than the thumbnail, so its centre column is bright
                ' while column 5 keeps the gray background.
                Assert.Equal(Color.Gray.ToArgb(), bmp.GetPixel(5, 50).ToArgb())
                ' Two lines from 15 pixels above the image's bottom, the second cut to fit the item.
                Assert.True(Dark(bmp, 0, 119, 115, 128))
                Assert.True(Dark(bmp, 0, 119, 133, 150))
                Assert.False(Dark(bmp, 0, 4, 100, 169))

                g.Clear(Color.Gray)
                Wizard.Raise(lv, "OnDrawItem", New DrawListViewItemEventArgs(g, lv.Items(0), New Rectangle(0, 0, 120, 170), 0, ListViewItemStates.Selected))
                ' Drawing item 0 as selected changes the background near the bottom-left corner.
                Assert.NotEqual(Color.Gray.ToArgb(), bmp.GetPixel(5, 160).ToArgb())
            End Using
        End Using
    End Sub
End Class
