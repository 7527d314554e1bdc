Imports System.Reflection
Imports CalnoRix

Public Class ThumbNailTests
    ' As the entry form uses it: a thumbnail strip of a document, one button a page, and a click
    ' on a page's button reports that page.
    <Fact>
    Public Sub ThreadedThumbnailsGiveOneButtonPerPageAndReportTheClickedPage()
        Dim file As String = TestTiff.Make(TestTiff.TempPath("thumbs.tif"), Color.Red, Color.Green, Color.Blue)
        Dim thumbs As New zenretixThumbNail()
        Dim clicked As Integer = -1
        AddHandler thumbs.ThumbClick, Sub(s, e) clicked = e.PageClick

        Assert.True(thumbs.createThumbNailThreaded(file))
        thumbs.abortCreateThumbNailThreaded()

        Dim panel As Control = thumbs.Controls("btnPanel")
        Assert.Equal(3, panel.Controls.Count)
        Dim second As Button = CType(panel.Controls("ThumbNail1"), Button)
        second.PerformClick()
        Assert.Equal(1, clicked)
    End Sub
End Class
