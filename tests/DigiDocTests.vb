Imports System.Drawing.Imaging
Imports System.IO
Imports AxProjectDigiDoc
Imports BitMiracle.LibTiff.Classic

''' <summary>
''' The DigiDoc control as the entry form (ILDocOcxMain, AxDigiDoc1) and the save-as form call it
''' through AxDigiDoc. Pages are 0-based, as in the forms.
''' </summary>
Public Class DigiDocTests
    ''' <summary>
    ''' These fields receive GetTifInfo's outputs, as in the forms. xUnit builds a new instance for
    ''' each test, so values never carry over between tests.
    ''' </summary>
    Private mshortCurrentPageNumber As Short
    Private mint32Width, mint32Height, mint32ColorMap As Integer
    Private mshortCompress, mshortTotalPage, mshortResolution As Short

    ''' <summary>
    ''' Argument order: current page, width, height, compression, colour map, total pages,
    ''' resolution.
    ''' </summary>
    Private Sub GetTifInfo(ByVal ax As AxDigiDoc, ByVal path As String)
        ax.GetTifInfo(path, mshortCurrentPageNumber, mint32Width, mint32Height, mshortCompress, mint32ColorMap, mshortTotalPage, mshortResolution)
    End Sub

    ' Page i of a file as System.Drawing reads it, apart from the stand-in.
    Private Shared Function PageOf(ByVal path As String, ByVal i As Integer) As Bitmap
        ' An Image from FromStream needs its stream while in use, so the page is copied into a new
        ' Bitmap before the stream is closed.
        Using stream As New FileStream(path, FileMode.Open, FileAccess.Read)
            Using img As Image = Image.FromStream(stream)
                img.SelectActiveFrame(FrameDimension.Page, i)
                Return New Bitmap(img)
            End Using
        End Using
    End Function

    Private Shared Sub AssertPages(ByVal path As String, ByVal ParamArray colours() As Color)
        For i As Integer = 0 To colours.Length - 1
            Using page As Bitmap = PageOf(path, i)
                ' The pixel 5 in from the bottom-right corner stays the page colour before and
                ' after a left rotation. The black corner square only moves from top left to
                ' bottom left.
                Assert.Equal(colours(i).ToArgb(), page.GetPixel(page.Width - 5, page.Height - 5).ToArgb())
            End Using
        Next
    End Sub

    ' A copy of a test file with its pages LZW-compressed at 200 dpi, as scanned pages are kept.
    Private Shared Function Lzw200(ByVal source As String) As String
        Dim target As String = TestTiff.TempPath("lzw.tif")
        Using src As Tiff = Tiff.Open(source, "r"), dst As Tiff = Tiff.Open(target, "w")
            Do
                ' Each tag's first value is copied as an integer, so each output page has the same
                ' size and layout as its source page.
                For Each tag As TiffTag In {TiffTag.IMAGEWIDTH, TiffTag.IMAGELENGTH, TiffTag.SAMPLESPERPIXEL, TiffTag.BITSPERSAMPLE, TiffTag.PHOTOMETRIC, TiffTag.ROWSPERSTRIP, TiffTag.PLANARCONFIG}
                    dst.SetField(tag, src.GetField(tag)(0).ToInt())
                Next
                dst.SetField(TiffTag.COMPRESSION, Compression.LZW)
                dst.SetField(TiffTag.XRESOLUTION, 200.0F)
                dst.SetField(TiffTag.YRESOLUTION, 200.0F)
                dst.SetField(TiffTag.RESOLUTIONUNIT, ResUnit.INCH)
                ' One buffer holds a single scanline; rows are copied one at a time without
                ' decoding the page.
                Dim line(src.ScanlineSize() - 1) As Byte
                For y As Integer = 0 To src.GetField(TiffTag.IMAGELENGTH)(0).ToInt() - 1
                    src.ReadScanline(line, y)
                    dst.WriteScanline(line, y)
                Next
                dst.WriteDirectory()
            Loop While src.ReadDirectory()
        End Using
        Return target
    End Function

    ' Edit/View: ReadImage(0), GetTifInfo, then the page combo reads page 2 into the viewer.
    <Fact>
    Public Sub OpensADocumentAndShowsTheChosenPage()
        Dim file As String = TestTiff.Make(TestTiff.TempPath("view.tif"), Color.Red, Color.Lime, Color.Blue)
        ' The control sits in a shown form so it has an on-screen window; CopyFromScreen captures
        ' what is actually painted.
        Using form As New Form(), panel As New Panel(), ILDocOcxMain As New AxDigiDoc()
            form.ClientSize = New Size(200, 200)
            panel.Dock = DockStyle.Fill
            ILDocOcxMain.Dock = DockStyle.Fill
            panel.Controls.Add(ILDocOcxMain)
            form.Controls.Add(panel)
            form.Show()
            ILDocOcxMain.ReadImage(file, 0)
            GetTifInfo(ILDocOcxMain, file)
            Assert.Equal(3S, mshortTotalPage)

            ' Hidden while page 2 loads and then shown again, as the page combo does. DoEvents
            ' lets the control paint before the screen capture.
            ILDocOcxMain.Visible = False
            ILDocOcxMain.ReadImage(file, 2)
            ILDocOcxMain.SetAbsoluteZoomLevel(1)
            ILDocOcxMain.Visible = True
            System.Windows.Forms.Application.DoEvents()
            Using shown As New Bitmap(ILDocOcxMain.Width, ILDocOcxMain.Height), g As Graphics = Graphics.FromImage(shown)
                g.CopyFromScreen(ILDocOcxMain.PointToScreen(Point.Empty), Point.Empty, shown.Size)
                Assert.Equal(Color.Blue.ToArgb(), shown.GetPixel(shown.Width \ 2 + 20, shown.Height \ 2 + 10).ToArgb())
            End Using
        End Using
    End Sub

    ' RotatePageLeft: DoRotate(90), WriteTif inserting at the current page, DeletePage of the old
    ' copy behind it. The page turns counter-clockwise in place, and keeps compression and dpi.
    <Fact>
    Public Sub RotatePageLeftTurnsThePageInPlace()
        Dim file As String = Lzw200(TestTiff.Make(TestTiff.TempPath("rotate.tif"), Color.Red, Color.Lime, Color.Blue))
        Using ILDocOcxMain As New AxDigiDoc()
            ' Page 1 is the second page, the lime one.
            mshortCurrentPageNumber = 1
            ILDocOcxMain.ReadImage(file, mshortCurrentPageNumber)
            GetTifInfo(ILDocOcxMain, file)
            ILDocOcxMain.SetAbsoluteZoomLevel(1)
            ILDocOcxMain.DoRotate(90, mint32ColorMap)
            ILDocOcxMain.WriteTif(file, mshortCompress, mshortResolution, False, mshortCurrentPageNumber)
            ILDocOcxMain.DeletePage(file, CShort(mshortCurrentPageNumber + 1))

            GetTifInfo(ILDocOcxMain, file)
            Assert.Equal(3S, mshortTotalPage)
            ' Pages are 64 by 48, as SaveAsWritesThePageAsPng shows, so a quarter turn reports 48
            ' wide and 64 high.
            Assert.Equal(48, mint32Width)
            Assert.Equal(64, mint32Height)
            Assert.Equal(CShort(Compression.LZW), mshortCompress)
            Assert.Equal(200S, mshortResolution)
        End Using
        AssertPages(file, Color.Red, Color.Lime, Color.Blue)
        Using turned As Bitmap = PageOf(file, 1)
            ' The black corner square went from top left to bottom left.
            Assert.Equal(Color.Black.ToArgb(), turned.GetPixel(5, 58).ToArgb())
            Assert.Equal(Color.Lime.ToArgb(), turned.GetPixel(5, 5).ToArgb())
        End Using
    End Sub

    ' Save: PackTifAs copies every page of the backup into a new file through AxDigiDoc1.
    <Fact>
    Public Sub PackTifAsCopiesThePagesInOrder()
        Dim backup As String = Lzw200(TestTiff.Make(TestTiff.TempPath("pack.tif"), Color.Red, Color.Lime, Color.Blue))
        Dim file As String = TestTiff.TempPath("packed.tif")
        Using ILDocOcxMain As New AxDigiDoc(), AxDigiDoc1 As New AxDigiDoc()
            ILDocOcxMain.ReadImage(backup, 0)
            GetTifInfo(ILDocOcxMain, backup)
            ' Each page is read into the second control and written to the new file at the same
            ' index, with the backup's compression and resolution.
            For intI As Integer = 0 To mshortTotalPage - 1
                AxDigiDoc1.ReadImage(backup, CShort(intI))
                AxDigiDoc1.WriteTif(file, mshortCompress, mshortResolution, True, CShort(intI))
            Next
            GetTifInfo(ILDocOcxMain, file)
            Assert.Equal(3S, mshortTotalPage)
            Assert.Equal(CShort(Compression.LZW), mshortCompress)
            Assert.Equal(200S, mshortResolution)
        End Using
        AssertPages(file, Color.Red, Color.Lime, Color.Blue)
    End Sub

    ' FrmSaveAsCo.DocumentSaveAsPage with format PNG.
    <Fact>
    Public Sub SaveAsWritesThePageAsPng()
        Dim file As String = TestTiff.Make(TestTiff.TempPath("saveas.tif"), Color.Red, Color.Lime, Color.Blue)
        Dim mshortPageToSaveAs As Short = 1
        ' The name is built as the save-as form builds it, with a 1-based page number: page 1 of
        ' saveas.tif becomes saveas_pg2.PNG in the same folder.
        Dim lstrNewFile As String = Path.GetDirectoryName(file) & "\" & Path.GetFileNameWithoutExtension(file) & "_pg" & (mshortPageToSaveAs + 1).ToString & ".PNG"
        Using AxDigiDoc1 As New AxDigiDoc()
            AxDigiDoc1.ReadImage(file, mshortPageToSaveAs)
            AxDigiDoc1.SetAbsoluteZoomLevel(1)
            Dim lint32Buffer As Int32 = AxDigiDoc1.GetOpenedDIB()
            AxDigiDoc1.WriteImageDIB(lstrNewFile, lint32Buffer, 4, mshortPageToSaveAs)
        End Using
        Using stream As New FileStream(lstrNewFile, FileMode.Open, FileAccess.Read), png As New Bitmap(stream)
            Assert.Equal(ImageFormat.Png.Guid, png.RawFormat.Guid)
            Assert.Equal(New Size(64, 48), png.Size)
            ' (40, 30) lies inside the 64 by 48 page, away from the corner square, so it shows the
            ' page colour.
            Assert.Equal(Color.Lime.ToArgb(), png.GetPixel(40, 30).ToArgb())
        End Using
    End Sub

    ' FrmEntryCo.Scan in feeder-append mode: the pages in the feeder go to the end of the
    ' document, and the poll loop's GetTifInfo sees them; with no scanner, ScanIn fails and
    ' the poll loop sees no page.
    <Fact>
    Public Sub ScanInAppendsTheFeederPagesAndFailsWithoutAScanner()
        ' The original value is restored in Finally, whatever the test's outcome.
        Dim saved As String = Environment.GetEnvironmentVariable("DIGIDOC_SCANNER_SOURCE")
        Dim dir As String = Path.GetDirectoryName(TestTiff.TempPath("scan"))
        Dim name As String = Guid.NewGuid().ToString()
        ' A one-page red document already exists under the scan name; append mode puts the feeder
        ' pages after it.
        TestTiff.Make(dir & "\" & name & ".tif", Color.Red)
        Try
            ' The variable names a two-page TIFF as the feeder source.
            Environment.SetEnvironmentVariable("DIGIDOC_SCANNER_SOURCE", TestTiff.Make(TestTiff.TempPath("feeder.tif"), Color.Lime, Color.Blue))
            Using ILDocOcxMain As New AxDigiDoc()
                ILDocOcxMain.ScanUseADF = True
                ILDocOcxMain.ScanSaveOpt = ProjectDigiDoc.ScanSaveOption.MultiPageAppend
                ILDocOcxMain.ScanFileName = dir & "\" & name
                ILDocOcxMain.ScanPages = -1
                ILDocOcxMain.ScanIn()
                ' The variable is preset to 1 and passed as both the page argument and the
                ' total-pages output. The check holds only if GetTifInfo overwrites it: 1 existing
                ' page plus 2 fed pages makes 3.
                mshortTotalPage = 1
                ILDocOcxMain.GetTifInfo(dir & "\" & name & ".tif", mshortTotalPage, mint32Width, mint32Height, mshortCompress, mint32ColorMap, mshortTotalPage, mshortResolution)
                Assert.Equal(3S, mshortTotalPage)
            End Using
            AssertPages(dir & "\" & name & ".tif", Color.Red, Color.Lime, Color.Blue)

            Environment.SetEnvironmentVariable("DIGIDOC_SCANNER_SOURCE", Nothing)
            Using ILDocOcxMain As New AxDigiDoc()
                ILDocOcxMain.ScanUseADF = True
                ILDocOcxMain.ScanFileName = dir & "\" & name & "-new"
                Assert.Contains("not connected", Assert.ThrowsAny(Of Exception)(Sub() ILDocOcxMain.ScanIn()).Message)
                ' Preset to 5, so a 0 afterwards shows GetTifInfo reported no pages for the file
                ' that was never written, rather than leaving the variable unchanged.
                mshortTotalPage = 5
                ILDocOcxMain.GetTifInfo(dir & "\" & name & "-new.tif", mshortTotalPage, mint32Width, mint32Height, mshortCompress, mint32ColorMap, mshortTotalPage, mshortResolution)
                Assert.Equal(0S, mshortTotalPage)
            End Using
        Finally
            Environment.SetEnvironmentVariable("DIGIDOC_SCANNER_SOURCE", saved)
        End Try
    End Sub
End Class
