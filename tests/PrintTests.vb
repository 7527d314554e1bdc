Imports System.Drawing.Printing
Imports System.Reflection
Imports DigiStore.Consumer

' FrmPrintCo as the entry form opens it, on the working TIFF of a document: the pages it hands to
' its PrintDocument are caught by a print controller that draws them on bitmaps.
Public Class PrintTests

    <Fact>
    Public Sub PageListPrintsThosePagesAndBadPageTextIsRefused()
        Dim colours() As Color = {Color.Red, Color.Green, Color.Blue, Color.Yellow, Color.Magenta}
        Dim file As String = TestTiff.Make(TestTiff.TempPath("print.tif"), colours)
        Dim printed As New List(Of Color)
        Dim shown As New List(Of String)
        Using driver As FormDriver = Answering(DialogResult.OK, shown), dialog As New FrmPrintCo(file, 0, 5)
            dialog.Show()
            Dim document As PrintDocument = CType(GetType(FrmPrintCo).GetField("mpdPrintDocument", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dialog), PrintDocument)
            document.PrintController = New BitmapPrintController(printed)
            dialog.optPages.Checked = True
            dialog.txtPages.Text = "1,3-4"
            dialog.btnPrint.PerformClick()
            Assert.Equal({Color.Red.ToArgb(), Color.Blue.ToArgb(), Color.Yellow.ToArgb()}, printed.Select(Function(c) c.ToArgb()).ToArray())
            Assert.Empty(shown)

            For Each bad As String In {"3-", "4-2", "0", "x", "2,6"}
                dialog.txtPages.Text = bad
                dialog.btnPrint.PerformClick()
            Next
            Assert.Equal(5, shown.Count)
            Assert.All(shown.Take(4), Sub(s) Assert.StartsWith("Print: ", s))
            Assert.Equal(": Invalid page number: 6. The document has 5 pages.", shown(4))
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
