Imports System.IO
Imports DigiStore.Application
Imports DigiStore.Consumer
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
        Dim shown As New List(Of String)
        Using site As New EntryTestSite(source), driver As FormDriver = Answering(DialogResult.OK, shown)
            Dim recNum As Integer = ScanNewDocument(site, Color.Red, Color.Green)

            Assert.Empty(shown)
            Dim row As DataRow = site.Documents().Rows(0)
            Assert.Equal("Cabinet A", row("IndexLevel1"))
            Assert.Equal("Invoice 17", row("Name"))
            ' Not archived, as the main window's, archive and backup lists read the flag.
            Assert.Equal(0, CInt(row("ArchiveFlag")))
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
        Dim shown As New List(Of String)
        Using site As New EntryTestSite(ClsDigiUserDs.DataSourceTypeEnum.SqlServer), driver As FormDriver = Answering(DialogResult.Yes, shown)
            Dim recNum As Integer = ScanNewDocument(site, Color.Red, Color.Green)
            Dim entry As FrmEntryCo = OpenDocument(site, recNum)
            Assert.Equal("2", entry.txtTotalPage.Text)

            entry.mnuRotatePageLeft.PerformClick()
            entry.mnuDeletePage.PerformClick()
            Assert.Equal({"Delete Page: Are you sure you want to delete the page 2 of this document??"}, shown.ToArray())
            Assert.Equal("1", entry.txtTotalPage.Text)
            entry.mnuSave.PerformClick()

            Assert.False(entry.Visible)
            Dim pages As List(Of Bitmap) = site.Pages(recNum)
            Assert.Equal(1, pages.Count)
            Assert.Equal(New Size(48, 64), pages(0).Size)
            ' The black corner of the upright page's top left is now bottom left.
            Assert.Equal(Color.Black.ToArgb(), pages(0).GetPixel(4, 60).ToArgb())
            Assert.Equal(Color.Red.ToArgb(), pages(0).GetPixel(4, 4).ToArgb())
        End Using
    End Sub

    ' Save As from the entry form: PNG of the current page writes that page alone and the dialog
    ' closes by itself; PCX, which no encoder here writes, is refused with a message, writes nothing
    ' and leaves the dialog open.
    <Fact>
    Public Sub SaveAsPngOfPageOneWritesOnePng()
        Dim shown As New List(Of String)
        Dim folder As String = TestTiff.TempPath("saveas")
        Directory.CreateDirectory(folder)
        Dim format As String = Nothing
        Dim started As New HashSet(Of Form)
        Dim leftOpen As New HashSet(Of String)
        Dim saveAs As Action(Of Form) = _
            Sub(f)
                Dim dialog As FrmSaveAsCo = TryCast(f, FrmSaveAsCo)
                If dialog Is Nothing Then Return
                If started.Add(dialog) Then
                    dialog.txtDirectory.Text = folder
                    dialog.txtFileName.Text = "page"
                    dialog.cboFormat.Text = format
                    dialog.optCurrentPages.Checked = True
                    FormDriver.Click(dialog, "btnSave")
                ElseIf dialog.Enabled Then
                    leftOpen.Add(format)
                    dialog.Close()
                End If
            End Sub
        Using site As New EntryTestSite(ClsDigiUserDs.DataSourceTypeEnum.SqlServer), driver As FormDriver = Answering(DialogResult.OK, shown, saveAs)
            Dim recNum As Integer = ScanNewDocument(site, Color.Red, Color.Green)
            Dim entry As FrmEntryCo = OpenDocument(site, recNum)
            For Each format In {"PNG", "PCX"}
                entry.mnuSaveAs.PerformClick()
            Next

            Assert.Equal({"page_pg1.PNG"}, Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).ToArray())
            Using png As New Bitmap(Path.Combine(folder, "page_pg1.PNG"))
                Assert.Equal(Color.Red.ToArgb(), png.GetPixel(40, 40).ToArgb())
            End Using
            Assert.Equal(1, shown.Count)
            Assert.Contains("page_pg1.PCX", shown(0))
            Assert.Equal({"PCX"}, leftOpen.ToArray())
            entry.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The main window's New: the entry form in Add mode, index keys and a user field typed in,
    ''' Scan with the given pages as the paper in the feeder, Save. Returns the new row's RecNum.
    ''' </summary>
    Private Shared Function ScanNewDocument(ByVal site As EntryTestSite, ByVal ParamArray paper() As Color) As Integer
        Environment.SetEnvironmentVariable("DIGIDOC_SCANNER_SOURCE", TestTiff.Make(TestTiff.TempPath("paper.tif"), paper))
        Dim entry As New FrmEntryCo(site.User)
        entry.Show(New FrmMainSummaryCo(site.User))
        entry.cboIndexKey1.Text = "Cabinet A"
        entry.cboIndexKey2.Text = "Drawer B"
        entry.cboIndexKey3.Text = "Folder C"
        entry.txtDocumentName.Text = "Invoice 17"
        entry.cboUserDefined1.Text = "Field value"
        entry.mnuScanPageAppend.PerformClick()
        Assert.Equal(CStr(paper.Length), entry.txtTotalPage.Text)
        entry.mnuSave.PerformClick()
        Assert.False(entry.Visible)
        Return CInt(site.Documents().Rows(0)("RecNum"))
    End Function

    ''' <summary>The main window's Edit: the entry form on a saved document.</summary>
    Private Shared Function OpenDocument(ByVal site As EntryTestSite, ByVal recNum As Integer) As FrmEntryCo
        Dim entry As New FrmEntryCo(site.User, recNum, False)
        entry.Show(New FrmMainSummaryCo(site.User))
        Return entry
    End Function
End Class
