Imports System.Collections.Generic
Imports System.Linq
Imports System.Drawing.Printing

' FrmPrintCo as the entry form opens it, on the working TIFF of a document: the pages it hands to
' its PrintDocument are caught by a print controller that draws them on bitmaps.
Public Class PrintTests

    <Fact>
    Public Sub PageListPrintsThosePagesAndBadPageTextIsRefused()
        Dim colours() As Color = {Color.Red, Color.Green, Color.Blue, Color.Yellow, Color.Magenta}
        Dim file As String = TestTiff.Make(TestTiff.TempPath("print.tif"), colours)
        Dim printed As New List(Of Color)
        Using watcher As New FormWatcher(DialogResult.OK), dialog As Form = NewForm("FrmPrintCo", file, 0, 5)
            dialog.Show()
            CType(Part(dialog, "mpdPrintDocument"), PrintDocument).PrintController = New BitmapPrintController(printed)
            CType(Part(dialog, "optPages"), RadioButton).Checked = True
            CType(Part(dialog, "txtPages"), TextBox).Text = "1,3-4"
            Click(dialog, "btnPrint")
            Assert.Equal({Color.Red.ToArgb(), Color.Blue.ToArgb(), Color.Yellow.ToArgb()}, printed.Select(Function(c) c.ToArgb()).ToArray())
            Assert.Empty(watcher.Captions)

            For Each bad As String In {"3-", "4-2", "0", "x", "2,6"}
                CType(Part(dialog, "txtPages"), TextBox).Text = bad
                Click(dialog, "btnPrint")
            Next
            Assert.Equal({"Print", "Print", "Print", "Print"}, watcher.Captions.Take(4).ToArray())
            Assert.Equal("Invalid page number: 6. The document has 5 pages.", watcher.Texts.Last())
            Assert.Equal(3, printed.Count)
        End Using
    End Sub

    ''' <summary>Prints each page onto a bitmap and records the colour in the middle of the page.</summary>
    Private Class BitmapPrintController
        Inherits PrintController

        Private ReadOnly mPrinted As List(Of Color)
        Private mPage As Bitmap

        Public Sub New(ByVal printed As List(Of Color))
            mPrinted = printed
        End Sub

        Public Overrides Function OnStartPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs) As Graphics
            mPage = New Bitmap(200, 200)
            Return Graphics.FromImage(mPage)
        End Function

        Public Overrides Sub OnEndPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs)
            e.Graphics.Dispose()
            mPrinted.Add(mPage.GetPixel(40, 40))
            mPage.Dispose()
        End Sub
    End Class
End Class
