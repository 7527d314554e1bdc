' Partial form class that loads a document entry for adding, editing or viewing, and handles
' scanner selection, scanning and page navigation for its image. Load reads the form mode from
' menumFormAction. It builds or fetches the DocumentMaster dataset in mdsDigiDocMaster and fills
' the screen from it. For Edit and View it copies the stored TIFF into the local workspace and
' opens its first page in ILDocOcxMain. The navigation methods later reopen that same workspace
' file by page index, using mshortCurrentPageNumber and mshortTotalPage as shared state. Show or
' ShowDialog must store the summary screen before Load runs.
Imports DigiStore.DataSets
Imports DigiStore.Application
Imports System.Drawing.Imaging

Partial Friend Class FrmEntryCo
    Inherits System.Windows.Forms.Form

#Region " Web Form Designer Generated Code "

#End Region
#Region "Form Load"
    ''' <summary>
    ''' Runs once when the form loads, in three phases. First it gets the dataset for the current
    ''' mode and fills the fields. Next it opens the image for Edit and View. Last it mirrors the
    ''' configured scanner option in the menu. mblnUnderLoading is True for the whole run and is
    ''' reset in Finally, even on failure. Any exception, including an unknown mode or a missing
    ''' image, is shown in a message box and then the form closes.
    ''' </summary>
    Private Sub FrmDocumentArchiveEntryCo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oDocEntryAp As ClsDocumentEntryAp
        Dim oDocEntryAp2 As ClsDocumentEntryAp
        Dim drDocMaster As DataRow
        Dim dtDocMaster As DataTable
        Dim strDocGUID As String
        Dim strEditImagePath As String
        Dim strViewImagePath As String
        Try
            Cursor.Current = Cursors.WaitCursor
            mblnUnderLoading = True
            ' The user-defined and index lists are filled before any mode-specific code sets their
            ' Text from the stored record.
            PopulateUserDefine()
            PopulateIndexValue()
            mblnShowThumbNail = True
            Select Case menumFormAction
                Case FormActionEnum.Add
                    oDocEntryAp = New ClsDocumentEntryAp(mdsDigiUser)
                    ' The Add path asks for the master dataset with the key -999 and uses it only
                    ' as an empty DocumentMaster table to hold the new row.
                    mdsDigiDocMaster = oDocEntryAp.GetDigiDocumentMaster(-999)
                    dtDocMaster = mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster))
                    ' The new row gets a fresh GUID, version 0.0, and Added status, and
                    ' is only added to the local table here. Nothing in the Add path writes it
                    ' back.
                    drDocMaster = dtDocMaster.NewRow()
                    ' Owner number and name come from the first row of the DigiUser table, so that
                    ' table must have at least one row or this line throws.
                    drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerRecNum)) = mdsDigiUser.Tables(mdsDigiUser.GetTableName(ClsDigiUserDs.TableNameEnum.DigiUser)).Rows(0).Item(mdsDigiUser.GetColumnName(ClsDigiUserDs.ColumnNameEnum.RecNum))
                    drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName)) = mdsDigiUser.Tables(mdsDigiUser.GetTableName(ClsDigiUserDs.TableNameEnum.DigiUser)).Rows(0).Item(mdsDigiUser.GetColumnName(ClsDigiUserDs.ColumnNameEnum.UserID))
                    strDocGUID = oDocEntryAp.GetDocumentGUID()
                    drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)) = strDocGUID
                    drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMajor)) = 0
                    drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMinor)) = 0
                    drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.StatusID)) = ClsDocumentDs.DigiDocumentStatusEnum.Added
                    drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.StatusName)) = ClsDocumentDs.DigiDocumentStatusEnum.Added.ToString()
                    drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ArchiveFlag)) = 0
                    drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.LastAccessedOn)) = Now
                    drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedBy)) = mdsDigiUser.UserID
                    drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn)) = Now
                    drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedBy)) = mdsDigiUser.UserID
                    drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn)) = Now
                    dtDocMaster.Rows.Add(drDocMaster)
                    ' This is the only place Load uses mcoDigiSummaryScreen, so a form opened
                    ' without the Show or ShowDialog overloads fails here in Add mode and closes.
                    mcoDigiSummaryScreen.AddDigiDocGuidInAccessedCol(strDocGUID)
                Case FormActionEnum.Edit, FormActionEnum.View
                    oDocEntryAp = New ClsDocumentEntryAp(mdsDigiUser)
                    ' Edit and View both load the existing record by mint32DocMasterRecNum and
                    ' check for its image before anything is shown.
                    mdsDigiDocMaster = oDocEntryAp.GetDigiDocumentMaster(mint32DocMasterRecNum)
                    If Not oDocEntryAp.CanFindDocumentImageInLocalRepository(mdsDigiDocMaster) Then
                        ' Throwing here sends control to the Catch below, which shows this text
                        ' and closes the form without opening the image.
                        Throw New Exception("The document image cannot be found. " & vbCrLf & "This may becasue of the document image has been corrupted, or the root directory is incorrect." & vbCrLf & "Source: FrmDocumentArchiveEntryCo_Load")
                    End If
                    dtDocMaster = mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster))
                    ' Only the first row is read, so the record number is expected to select a
                    ' single master row.
                    drDocMaster = dtDocMaster.Rows(0)
                    ' The Tag holds the owner's record number and the Text holds the owner's name,
                    ' so code reading the owner can use the number without parsing the display
                    ' text.
                    txtOwnerName.Tag = drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerRecNum))
                    txtOwnerName.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName)))
                    cboIndexKey1.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1)))
                    cboIndexKey2.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2)))
                    cboIndexKey3.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3)))
                    txtDocumentName.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name)))
                    txtRemark.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.Remark)))
                    ' Version is shown as major and minor joined by a dot, so major 2 and minor 1
                    ' appear as "2.1".
                    txtVersion.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMajor))) & "." & ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMinor)))
                    ' A DBNull date leaves the box as it is. Any other value is converted with
                    ' CDate and shown in the dd-MMM-yyyy pattern.
                    If Not IsDBNull(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate))) Then
                        txtDocumentDate.Text = Format(CDate(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate))), "dd-MMM-yyyy")
                    End If
                    ' Like the owner, the status keeps its ID in Tag and its name in Text.
                    txtStatus.Tag = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.StatusID)))
                    txtStatus.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.StatusName)))
                    ' The ten user-defined boxes map in order to IndexLevel4 through IndexLevel13,
                    ' offset by three from the box number.
                    cboUserDefined1.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4)))
                    cboUserDefined2.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5)))
                    cboUserDefined3.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6)))
                    cboUserDefined4.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7)))
                    cboUserDefined5.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8)))
                    cboUserDefined6.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9)))
                    cboUserDefined7.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10)))
                    cboUserDefined8.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11)))
                    cboUserDefined9.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12)))
                    cboUserDefined10.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13)))
                    ' The audit group is made visible only in this Edit/View branch. The Add
                    ' branch leaves it as the designer set it.
                    gbUser.Visible = True
                    txtCreatedBy.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedBy)))
                    txtCreatedOn.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn)))
                    txtLastModifiedBy.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedBy)))
                    txtLastModifiedOn.Text = ModCommon.GetDBStringValue(drDocMaster.Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn)))
                    ' Tables(0) is taken to be the DocumentMaster table read above. Both Edit and
                    ' View stamp LastAccessedOn and write the record back at once,
                    ' before any image is read.
                    mdsDigiDocMaster.Tables(0).Rows(0).Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.LastAccessedOn)) = Now
                    ' The write happens on every open, including View, so viewing alone changes
                    ' the stored LastAccessedOn.
                    oDocEntryAp.UpdateDigiDocumentMaster(mdsDigiDocMaster)
                Case Else
                    ' Any mode other than Add, Edit or View ends the load through the Catch block.
                    Throw New Exception("Invalid Index. Source: FrmDocumentArchiveEntryCo_Load")
            End Select
            ' The workspace directory is fetched for every mode, including Add, because navigation
            ' and image paths are built from mstrLocalWorkspaceDirectory.
            oDocEntryAp2 = New ClsDocumentEntryAp(mdsDigiUser)
            mstrLocalWorkspaceDirectory = oDocEntryAp2.GetLocalWorkspaceDirectory()
            ' Lets pending paint messages run so the form redraws before the image import and read
            ' below.
            System.Windows.Forms.Application.DoEvents()
            Select Case menumFormAction
                Case FormActionEnum.Add
                    btnSaveUpdate.Text = "Save"
                    Me.Text = Me.Text & " - New Entry"
                Case FormActionEnum.Edit
                    btnSaveUpdate.Text = "Update"
                    Me.Text = Me.Text & " - " & txtDocumentName.Text
                    ' The record's image is imported into the workspace first, because the path on
                    ' the next line points at the workspace copy, named by the document GUID plus
                    ' ".tif".
                    oDocEntryAp2.ImportDocumentToLocalWorkspace(mdsDigiDocMaster, mstrLocalWorkspaceDirectory, True)
                    strEditImagePath = mstrLocalWorkspaceDirectory & "\" & CStr(mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0).Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid))) & ".tif"
                    ILDocOcxMain.ReadImage(strEditImagePath, 0)
                    ' GetTifInfo is given the page, size, compression, color map, page count and
                    ' resolution fields. mshortTotalPage is then used for the page list and by
                    ' every navigation guard.
                    ILDocOcxMain.GetTifInfo(strEditImagePath, mshortCurrentPageNumber, mint32Width, mint32Height, mshortCompress, mint32ColorMap, mshortTotalPage, mshortResolution)
                    AutoZoomBasedOnSelection()
                    GeneratePageNumber(mshortTotalPage)
                    RefreshThumbnail()
                    cboFit.Text = "Actual Size"
                    ' Shows the first page. Page indexes are zero-based throughout this form,
                    ' while the text boxes show index plus one.
                    SetCurrentPage(0)
                Case FormActionEnum.View
                    Me.Text = Me.Text & " - " & txtDocumentName.Text
                    ' View prepares the screen before importing the image. Unlike Edit, it leaves
                    ' the save button's caption as it is.
                    PrepareScreenForView()
                    oDocEntryAp2.ImportDocumentToLocalWorkspace(mdsDigiDocMaster, mstrLocalWorkspaceDirectory, True)
                    strViewImagePath = mstrLocalWorkspaceDirectory & "\" & CStr(mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0).Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid))) & ".tif"
                    ILDocOcxMain.ReadImage(strViewImagePath, 0)
                    ILDocOcxMain.GetTifInfo(strViewImagePath, mshortCurrentPageNumber, mint32Width, mint32Height, mshortCompress, mint32ColorMap, mshortTotalPage, mshortResolution)
                    AutoZoomBasedOnSelection()
                    GeneratePageNumber(mshortTotalPage)
                    RefreshThumbnail()
                    cboFit.Text = "Actual Size"
                    SetCurrentPage(0)
            End Select
            ' Exactly one of the three scanner menu items is checked to match the configured
            ' option. Any other value leaves the designer's check states as they are.
            Select Case mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.ClientConfiguration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.ScannerOption))
                Case ClsClientConfigurationDs.ScannerOptionEnum.SinglePageScanner
                    mnuSinglePage.Checked = True
                    mnuFeederAppend.Checked = False
                    mnuFeederReplace.Checked = False
                Case ClsClientConfigurationDs.ScannerOptionEnum.ADFFeederAppend
                    mnuSinglePage.Checked = False
                    mnuFeederAppend.Checked = True
                    mnuFeederReplace.Checked = False
                Case ClsClientConfigurationDs.ScannerOptionEnum.ADFFeederReplace
                    mnuSinglePage.Checked = False
                    mnuFeederAppend.Checked = False
                    mnuFeederReplace.Checked = True
            End Select
            ' Cleared only on a successful load, so the form starts with no pending changes
            ' whatever the steps above did.
            mblnChange = False
        Catch ex As Exception
            ' The error is shown with an Information icon. The form is then closed, so the user is
            ' never left on a half-loaded entry.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Finally
            mblnUnderLoading = False
            Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region
#Region "Show"
    ''' <summary>
    ''' The summary screen is stored before MyBase.Show, which raises Load, so the Add path can
    ''' register the new GUID with it.
    ''' </summary>
    Public Overloads Sub Show(ByVal vcoDigiSummaryScreen As FrmMainSummaryCo)
        mcoDigiSummaryScreen = vcoDigiSummaryScreen
        MyBase.Show()
    End Sub
    Public Overloads Sub ShowDialog(ByVal vcoDigiSummaryScreen As FrmMainSummaryCo)
        ' Same order as Show: the summary screen is stored before MyBase.ShowDialog triggers Load.
        mcoDigiSummaryScreen = vcoDigiSummaryScreen
        MyBase.ShowDialog()
    End Sub
#End Region
#Region "Select Scanner"
    Private Sub mnuSelectScanner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectScanner.Click
        ' Lets the menu finish closing and the screen repaint before the scanner source dialog
        ' opens.
        System.Windows.Forms.Application.DoEvents()
        ILDocOcxMain.SelectSource(False)
    End Sub
#End Region
#Region "Scan Page Append"
    Private Sub mnuScanPageAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScanPageAppend.Click
        ScanPageAppend()
    End Sub
    ''' <summary>
    ''' Sets mblnChange to True before scanning, so the entry counts as changed even if the scan
    ''' fails. It then sets the feeder and save mode from the checked scanner menu item and calls
    ''' Scan. Errors are reported in a message box instead of being passed to the menu handler.
    ''' </summary>
    Private Sub ScanPageAppend()
        Dim blnTrue As Boolean = True
        Try
            System.Windows.Forms.Application.DoEvents()
            mblnChange = True
            ' The feeder and save options are set only while the scanner option menu is visible.
            ' Otherwise, or when no item is checked, ILDocOcxMain keeps whatever settings it had.
            If mnuScannerOption.Visible = blnTrue Then
                If mnuSinglePage.Checked = blnTrue Then
                    ' Single page scanning turns the feeder off. The two feeder modes turn it on
                    ' and differ only in whether pages are appended to the image or overwrite it.
                    ILDocOcxMain.ScanUseADF = False
                    ILDocOcxMain.ScanSaveOpt = ProjectDigiDoc.ScanSaveOption.SinglePage
                ElseIf mnuFeederAppend.Checked = blnTrue Then
                    ILDocOcxMain.ScanUseADF = True
                    ILDocOcxMain.ScanSaveOpt = ProjectDigiDoc.ScanSaveOption.MultiPageAppend
                ElseIf mnuFeederReplace.Checked = blnTrue Then
                    ILDocOcxMain.ScanUseADF = True
                    ILDocOcxMain.ScanSaveOpt = ProjectDigiDoc.ScanSaveOption.MultiPageOverWrite
                End If
            End If
            Try
                Me.Scan()
            Catch ex As Exception
                Throw ex
            End Try
        Catch oExcept As Exception
            MessageBox.Show(oExcept.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
#End Region
#Region "Disable/Enable Before and After Scan"
    ''' <summary>
    ''' Turns off every menu, toolbar and group box that could start another action during a scan.
    ''' EnableControlAfterScan lists the same nine controls, so changes to one list must be matched
    ''' in the other.
    ''' </summary>
    Private Sub DisableControlBeforeScan()
        mnuOption.Enabled = False
        mnuPage.Enabled = False
        mnuZoom.Enabled = False
        ToolBarMain.Enabled = False
        gbScan.Enabled = False
        gbPage.Enabled = False
        gbZoom.Enabled = False
        gbButton.Enabled = False
        gbThumbnail.Enabled = False
    End Sub
    Private Sub EnableControlAfterScan()
        mnuOption.Enabled = True
        mnuPage.Enabled = True
        mnuZoom.Enabled = True
        ToolBarMain.Enabled = True
        gbScan.Enabled = True
        gbPage.Enabled = True
        gbZoom.Enabled = True
        gbButton.Enabled = True
        gbThumbnail.Enabled = True
    End Sub
#End Region
#Region "Scan Page Replace"
    Private Sub mnuScanPageReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScanPageReplace.Click
        Try
        Catch ox As Exception
            MessageBox.Show(ox.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
#End Region
#Region "Page Control - Prev/Next/First/Last Page"
    Private Sub mnuPreviousPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreviousPage.Click
        PreviousPage()
    End Sub
    ''' <summary>
    ''' Moves back one page. The two guards stop the move at the first page and when the document
    ''' has no pages. For example, from index 2 it reads index 1 and shows "2".
    ''' </summary>
    Private Sub PreviousPage()
        If mshortCurrentPageNumber = 0 _
        Then
            Exit Sub
        End If
        If mshortTotalPage = 0 _
        Then
            Exit Sub
        End If
        ' Hide the ILDocOCX to avoid the Refresh Screen
        ILDocOcxMain.Visible = False
        Try
            Dim strDocImagePath As String
            strDocImagePath = mstrLocalWorkspaceDirectory & "\" & mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0).Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)) & ".tif"
            ' The index is lowered before the read, so a failed read still leaves
            ' mshortCurrentPageNumber one lower.
            mshortCurrentPageNumber = mshortCurrentPageNumber - 1
            ILDocOcxMain.ReadImage(strDocImagePath, mshortCurrentPageNumber)

            txtCurrentPage.Text = (mshortCurrentPageNumber + 1).ToString
            cboPage.Text = (mshortCurrentPageNumber + 1).ToString
            txtTotalPage.Text = mshortTotalPage.ToString
            ' The thumbnail strip is highlighted with the same zero-based index as the viewer.
            ThumbNail.highlight(mshortCurrentPageNumber)
            AutoZoomBasedOnSelection()
        Finally
            ' Show the ILDocOCX again
            ILDocOcxMain.Visible = True
        End Try
    End Sub
    Private Sub mnuNextPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNextPage.Click
        NextPage()
    End Sub
    ''' <summary>
    ''' Moves forward one page. With mshortTotalPage 5, index 4 is the last page and the first guard
    ''' stops the move. With no pages, the index 0 differs from -1, so the second guard is the one
    ''' that stops it.
    ''' </summary>
    Private Sub NextPage()
        If mshortCurrentPageNumber = mshortTotalPage - 1 _
        Then
            Exit Sub
        End If
        If mshortTotalPage = 0 _
        Then
            Exit Sub
        End If
        ' Hide the ILDocOCX to avoid the Refresh Screen
        ILDocOcxMain.Visible = False
        Try
            Dim strDocImagePath As String
            strDocImagePath = mstrLocalWorkspaceDirectory & "\" & mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0).Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)) & ".tif"
            ' As in PreviousPage, the index changes before the read is attempted.
            mshortCurrentPageNumber = mshortCurrentPageNumber + 1
            ILDocOcxMain.ReadImage(strDocImagePath, mshortCurrentPageNumber)
            txtCurrentPage.Text = (mshortCurrentPageNumber + 1).ToString
            cboPage.Text = (mshortCurrentPageNumber + 1).ToString
            txtTotalPage.Text = mshortTotalPage.ToString
            ThumbNail.highlight(mshortCurrentPageNumber)
            AutoZoomBasedOnSelection()
        Finally
            ' Show the ILDocOCX again
            ILDocOcxMain.Visible = True
        End Try
    End Sub
    Private Sub mnuFirstPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFirstPage.Click
        FirstPage()
    End Sub
    ''' <summary>
    ''' Jumps to index 0. Here ReadImage runs before mshortCurrentPageNumber is set, so a failed
    ''' read leaves the current index as it was.
    ''' </summary>
    Private Sub FirstPage()
        If mshortTotalPage = 0 _
        Then
            Exit Sub
        End If
        ' Hide the ILDocOCX to avoid the Refresh Screen
        ILDocOcxMain.Visible = False
        Try
            Dim strDocImagePath As String
            strDocImagePath = mstrLocalWorkspaceDirectory & "\" & mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0).Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)) & ".tif"
            ILDocOcxMain.ReadImage(strDocImagePath, 0)
            mshortCurrentPageNumber = 0
            txtCurrentPage.Text = (mshortCurrentPageNumber + 1).ToString
            cboPage.Text = (mshortCurrentPageNumber + 1).ToString
            txtTotalPage.Text = mshortTotalPage.ToString
            ThumbNail.highlight(mshortCurrentPageNumber)
            AutoZoomBasedOnSelection()
        Finally
            ' Show the ILDocOCX again
            ILDocOcxMain.Visible = True
        End Try
    End Sub
    Private Sub mnuLastPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLastPage.Click
        LastPage()
    End Sub
    ''' <summary>
    ''' Jumps to the last index, mshortTotalPage minus 1. With 5 pages it reads index 4 and shows
    ''' "5". As in FirstPage, the index is stored only after the read.
    ''' </summary>
    Private Sub LastPage()
        If mshortTotalPage = 0 _
          Then
            Exit Sub
        End If
        ' Hide the ILDocOCX to avoid the Refresh Screen
        ILDocOcxMain.Visible = False
        Try
            Dim shortLastPage As Short
            Dim strDocImagePath As String
            shortLastPage = mshortTotalPage - 1
            strDocImagePath = mstrLocalWorkspaceDirectory & "\" & mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0).Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)) & ".tif"
            ILDocOcxMain.ReadImage(strDocImagePath, shortLastPage)
            mshortCurrentPageNumber = shortLastPage
            txtCurrentPage.Text = (mshortCurrentPageNumber + 1).ToString
            cboPage.Text = (mshortCurrentPageNumber + 1).ToString
            txtTotalPage.Text = mshortTotalPage.ToString
            ThumbNail.highlight(mshortCurrentPageNumber)
            AutoZoomBasedOnSelection()
        Finally
            ' Show the ILDocOCX again
            ILDocOcxMain.Visible = True
        End Try
    End Sub
#End Region
#Region "Save Update"
    ''' <summary>
    ''' The same button saves in Add mode and updates in Edit mode, with the caption set during
    ''' Load. The work is done in SaveUpdate.
    ''' </summary>
    Private Sub btnSaveUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveUpdate.Click
        SaveUpdate()
    End Sub
#End Region
End Class
