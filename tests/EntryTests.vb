Imports System.Collections.Generic
Imports System.Linq
Imports System.IO
Imports DigiStore.Application
Imports DigiStore.DataSets

' The entry form's jobs as the main window starts them (FrmEntryCo shown with the main form as its
' owner), on a database of the tests' own, with the scanner stand-in fed by a TIFF of the tests.
Public Class EntryTests

    ' New document: the feeder scan brings both pages of the paper in, Save writes the row, the
    ' encrypted image and the new index values.
    <Theory>
    <InlineData(ClsDigiUserDs.DataSourceTypeEnum.SqlServer)>
    <InlineData(ClsDigiUserDs.DataSourceTypeEnum.Access)>
    Public Sub ScannedTwoPagesSaveToARowAndAFitOfTwoPages(ByVal source As ClsDigiUserDs.DataSourceTypeEnum)
        Using site As New EntryTestSite(source), watcher As New FormWatcher(DialogResult.OK)
            Dim recNum As Integer = ScanNewDocument(site, Color.Red, Color.Green)

            Assert.Empty(watcher.Texts)
            Dim row As DataRow = site.Documents().Rows(0)
            Assert.Equal("Cabinet A", row("IndexLevel1"))
            Assert.Equal("Invoice 17", row("Name"))
            Assert.Equal("Field value", row("IndexLevel4"))
            Assert.True(File.Exists(Path.Combine(site.Root, CStr(row("DocGuid")) & ".fit")))
            Dim pages As List(Of Bitmap) = site.Pages(recNum)
            Assert.Equal(2, pages.Count)
            Assert.Equal(Color.Green.ToArgb(), pages(1).GetPixel(40, 40).ToArgb())
            Dim values As New ClsIndexValueReferenceAp(site.User)
            Assert.True(values.CanFindIndexValue("Cabinet A", ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel1))
            Assert.True(values.CanFindIndexValue("Field value", ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel4))
        End Using
    End Sub

    ' Edit: page 1 turned left and the last page deleted, once saved, leave one page, turned.
    <Fact>
    Public Sub ReopenedRotateAndDeletePageSavedLeaveOnePageTurned()
        Using site As New EntryTestSite(ClsDigiUserDs.DataSourceTypeEnum.SqlServer), watcher As New FormWatcher(DialogResult.Yes)
            Dim recNum As Integer = ScanNewDocument(site, Color.Red, Color.Green)
            Dim entry As Form = OpenDocument(site, recNum)
            Assert.Equal("2", CType(Part(entry, "txtTotalPage"), TextBox).Text)

            Click(entry, "mnuRotatePageLeft")
            Click(entry, "mnuDeletePage")
            Assert.Equal({"Delete Page"}, watcher.Captions.ToArray())
            Assert.Equal("1", CType(Part(entry, "txtTotalPage"), TextBox).Text)
            Click(entry, "mnuSave")

            Assert.False(entry.Visible)
            Dim pages As List(Of Bitmap) = site.Pages(recNum)
            Assert.Equal(1, pages.Count)
            Assert.Equal(New Size(48, 64), pages(0).Size)
            ' The black corner of the upright page's top left is now bottom left.
            Assert.Equal(Color.Black.ToArgb(), pages(0).GetPixel(4, 60).ToArgb())
            Assert.Equal(Color.Red.ToArgb(), pages(0).GetPixel(4, 4).ToArgb())
        End Using
    End Sub

    ' Save As from the entry form: PNG of the current page writes that page alone; PCX, which no
    ' encoder here writes, is refused with a message and writes nothing.
    <Fact>
    Public Sub SaveAsPngOfPageOneWritesOnePng()
        Using site As New EntryTestSite(ClsDigiUserDs.DataSourceTypeEnum.SqlServer), watcher As New FormWatcher(DialogResult.OK)
            Dim recNum As Integer = ScanNewDocument(site, Color.Red, Color.Green)
            Dim entry As Form = OpenDocument(site, recNum)
            Dim folder As String = TestTiff.TempPath("saveas")
            Directory.CreateDirectory(folder)
            For Each format As String In {"PNG", "PCX"}
                watcher.WhenShown("FrmSaveAsCo", _
                    Sub(dialog)
                        CType(Part(dialog, "txtDirectory"), TextBox).Text = folder
                        CType(Part(dialog, "txtFileName"), TextBox).Text = "page"
                        CType(Part(dialog, "cboFormat"), ComboBox).Text = format
                        CType(Part(dialog, "optCurrentPages"), RadioButton).Checked = True
                        Click(dialog, "btnSave")
                        dialog.Close()
                    End Sub)
                Click(entry, "mnuSaveAs")
            Next

            Assert.Equal({"page_pg1.PNG"}, Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).ToArray())
            Using png As New Bitmap(Path.Combine(folder, "page_pg1.PNG"))
                Assert.Equal(Color.Red.ToArgb(), png.GetPixel(40, 40).ToArgb())
            End Using
            Assert.Equal(1, watcher.Captions.Count)
            entry.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The main window's New: the entry form in Add mode, index keys and a user field typed in,
    ''' Scan with the given pages as the paper in the feeder, Save. Returns the new row's RecNum.
    ''' </summary>
    Private Shared Function ScanNewDocument(ByVal site As EntryTestSite, ByVal ParamArray paper() As Color) As Integer
        Environment.SetEnvironmentVariable("DIGIDOC_SCANNER_SOURCE", TestTiff.Make(TestTiff.TempPath("paper.tif"), paper))
        Dim entry As Form = NewForm("FrmEntryCo", site.User)
        Invoke(entry, "Show", NewForm("FrmMainSummaryCo", site.User))
        CType(Part(entry, "cboIndexKey1"), ComboBox).Text = "Cabinet A"
        CType(Part(entry, "cboIndexKey2"), ComboBox).Text = "Drawer B"
        CType(Part(entry, "cboIndexKey3"), ComboBox).Text = "Folder C"
        CType(Part(entry, "txtDocumentName"), TextBox).Text = "Invoice 17"
        CType(Part(entry, "cboUserDefined1"), ComboBox).Text = "Field value"
        Click(entry, "mnuScanPageAppend")
        Assert.Equal(CStr(paper.Length), CType(Part(entry, "txtTotalPage"), TextBox).Text)
        Click(entry, "mnuSave")
        Assert.False(entry.Visible)
        Return CInt(site.Documents().Rows(0)("RecNum"))
    End Function

    ''' <summary>The main window's Edit: the entry form on a saved document.</summary>
    Private Shared Function OpenDocument(ByVal site As EntryTestSite, ByVal recNum As Integer) As Form
        Dim entry As Form = NewForm("FrmEntryCo", site.User, recNum, False)
        Invoke(entry, "Show", NewForm("FrmMainSummaryCo", site.User))
        Return entry
    End Function
End Class
