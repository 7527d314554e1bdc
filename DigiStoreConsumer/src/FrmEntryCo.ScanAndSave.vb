' Saves the edited document and scans pages into it, then lets the user move between the scanned
' pages. SaveUpdate copies the form fields into the first DocumentMaster row of mdsDigiDocMaster,
' packs the TIFF, updates the database and index values, imports the document into the local
' repository and then closes the form. Scan drives the ILDocOcxMain control to scan into a file
' named after the document's DocGuid in mstrLocalWorkspaceDirectory, then polls that file until it
' reports pages. GeneratePageNumber, cboPage_SelectedIndexChanged and SetCurrentPage all read
' pages from that same "<workspace>\<DocGuid>.tif" path and keep the page boxes, thumbnail
' highlight and zoom in step.
Imports System.Drawing.Printing
Imports Dialogs
Imports DigiStore.Global
Imports DigiStore.Application
Imports DigiStore.DataSets
Imports KeyManagement

Partial Friend Class FrmEntryCo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both save failures and failed checks leave the form open with mblnChange unchanged, so the
    ''' user can correct the input and save again.
    ''' </summary>
    Private Sub SaveUpdate()
        Const CblnResume As Boolean = True
        Try
            Dim robjClsDocumentEntry As ClsDocumentEntryAp
            Dim robjDataRow As DataRow 'DocumentMaster table
            Dim robjDataTable As DataTable
            Dim rstrErrorMessage As String
            Cursor.Current = Cursors.WaitCursor
            ' CanSave fills rstrErrorMessage when it refuses, and that text is what the Else
            ' branch shows.
            If CanSave(rstrErrorMessage) = CblnResume Then
                Me.Enabled = False
                robjDataTable = mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster))
                ' Only the first row is written, so the table is expected to hold the single row
                ' of the document being edited.
                robjDataRow = robjDataTable.Rows(0)
                robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name)) = txtDocumentName.Text
                robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1)) = cboIndexKey1.Text
                robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2)) = cboIndexKey2.Text
                robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3)) = cboIndexKey3.Text
                robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4)) = cboUserDefined1.Text
                robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5)) = cboUserDefined2.Text
                robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6)) = cboUserDefined3.Text
                robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7)) = cboUserDefined4.Text
                robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8)) = cboUserDefined5.Text
                robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9)) = cboUserDefined6.Text
                robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10)) = cboUserDefined7.Text
                robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11)) = cboUserDefined8.Text
                robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12)) = cboUserDefined9.Text
                robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13)) = cboUserDefined10.Text
                ' CDate parses the text with the current culture and the value is stored as text
                ' such as "05-Mar-yyyy" for the fifth of March. Text that will not parse throws,
                ' and the outer Catch reports it before anything is saved.
                If txtDocumentDate.Text <> String.Empty Then
                    robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate)) = Format(CDate(txtDocumentDate.Text), "dd-MMM-yyyy")
                Else
                    robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate)) = DBNull.Value
                End If
                robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.Remark)) = txtRemark.Text
                robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn)) = Now
                robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedBy)) = mdsDigiUser.UserID
                robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn)) = Now
                ' Creation fields are set only when adding, so an edit keeps the original creator
                ' and creation time.
                If menumFormAction = FormActionEnum.Add Then
                    robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedBy)) = mdsDigiUser.UserID
                    robjDataRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn)) = Now
                End If
                Try
                    'Pack Tif
                    PackTifAs()
                    robjClsDocumentEntry = New ClsDocumentEntryAp(mdsDigiUser)
                    robjClsDocumentEntry.UpdateDigiDocumentMaster(mdsDigiDocMaster)
                    UpdateIndexValue()
                    'Import to local repository
                    robjClsDocumentEntry.ImportDocumentToLocalRepository(mdsDigiDocMaster, mstrLocalWorkspaceDirectory, True)
                    ' Set only after every save step has succeeded, so the caller can tell a
                    ' completed save from a cancelled or failed one.
                    mblnUpdateToMainScreen = True
                Catch ex As Exception
                    Throw ex
                End Try
                ' Cleared before Close so the form's close handling sees no unsaved changes.
                mblnChange = False
                ' Mono ignores Close on a disabled form, so the form is enabled again first.
                Me.Enabled = True
                Me.Close()
            Else
                MessageBox.Show(rstrErrorMessage, "Save", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every path, including the Exit Sub after a refused save and after an error,
            ' so the form is never left disabled or showing the wait cursor.
            Me.Enabled = True
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Sub Scan()
        Const CblnContinue As Boolean = True
        Try
            Dim rshortDPI As Short
            Dim rshortScanRight As Short
            Dim rshortScanBottom As Short
            Dim rstrDocPath As String
            Dim rshortScanLeft As Short
            Dim rshortScanTop As Short
            Dim rshortBrightness As Short
            Dim rshortContrast As Short
            Dim rshortScanPages As Short
            Try
                ' The scan area edges stay at zero, and the brightness, contrast and resolution
                ' taken from the up-down controls replace the starting DPI of 100.
                rshortDPI = 100
                rshortScanLeft = 0
                rshortScanTop = 0
                rshortScanRight = 0
                rshortScanBottom = 0
                ' Lets pending UI messages run before the scanner control is configured.
                System.Windows.Forms.Application.DoEvents()
                rstrDocPath = mstrLocalWorkspaceDirectory
                ' The control is given the path without an extension, while the page reads below
                ' add ".tif" to the same DocGuid path.
                ILDocOcxMain.ScanFileName = rstrDocPath & "\" & CStr(mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0)(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)))
                rshortBrightness = CType(updownBrigthness.Value, Short)
                ILDocOcxMain.Brightness = rshortBrightness
                rshortContrast = CType(updownContrast.Value, Short)
                ILDocOcxMain.Contrast = rshortContrast
                rshortDPI = CType(updownResolution.Value, Short)
                ILDocOcxMain.DPI = rshortDPI
                rshortScanPages = -1
                ILDocOcxMain.ScanPages = rshortScanPages
                ' Whether the scanner's own dialog appears follows the check state of mnuShowUI.
                If Not mnuShowUI.Checked Then
                    ILDocOcxMain.ScanShowUI = False
                Else
                    ILDocOcxMain.ScanShowUI = True
                End If
                ILDocOcxMain.ScanLeft = rshortScanLeft
                ILDocOcxMain.ScanTop = rshortScanTop
                ILDocOcxMain.ScanRight = rshortScanRight
                ILDocOcxMain.ScanBottom = rshortScanBottom
                Try
                    Dim rstrFileName As String = mstrLocalWorkspaceDirectory & "\" & CStr(mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0)(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid))) & ".tif"
                    Cursor.Current = Cursors.WaitCursor
                    Try
                        ' Any scanner error is replaced by a generic connection message, so the
                        ' original exception text is not shown. The scanner options menu is
                        ' disabled only after a scan has started without error.
                        ILDocOcxMain.ScanIn()
                        mnuScannerOption.Enabled = False
                    Catch ex As Exception
                        Throw New Exception("Please make sure the scanner is connected property and the scanner is switched on, and then try again.")
                    End Try
                    Dim rint32LoadCount As Int32 = 0
                    Dim rblnFail As Boolean = False
                    Dim rblnContinue As Boolean = True

                    ' Keeps polling the TIFF header until it reports at least one page, which sets
                    ' rblnFail and ends the loop. It also ends if the user answers No to the retry
                    ' prompt.
                    While rblnContinue AndAlso Not rblnFail = CblnContinue
                        ILDocOcxMain.GetTifInfo(rstrFileName, _
                                                mshortTotalPage, _
                                                mint32Width, _
                                                mint32Height, _
                                                mshortCompress, _
                                                mint32ColorMap, _
                                                mshortTotalPage, _
                                                mshortResolution)

                        If mshortTotalPage = 0 Then
                            rint32LoadCount += 1
                            ' The first 100 empty reads pass silently. After that, every further
                            ' empty read asks again, and answering Yes simply keeps polling.
                            If rint32LoadCount > 100 Then
                                If MessageBox.Show("Loading document images fails, do you want to retry?" & vbCrLf & "If you just cancelled the scanning and there is no page in this document yet, please select <No>.", "Load Images Fails", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                                    rblnContinue = False
                                End If
                            End If
                        Else
                            rblnFail = True
                        End If
                    End While
                    ' Reached with rblnFail true only when pages were found. After a No answer
                    ' nothing on screen is updated.
                    If rblnFail = CblnContinue Then
                        AutoZoomBasedOnSelection()
                        ' The page index is zero-based, so 5 scanned pages give index 4 and the
                        ' boxes show "5".
                        mshortCurrentPageNumber = mshortTotalPage - 1
                        txtCurrentPage.Text = (mshortCurrentPageNumber + 1).ToString
                        cboPage.Text = (mshortCurrentPageNumber + 1).ToString
                        txtTotalPage.Text = mshortTotalPage.ToString
                        ' Rebuilding the list selects its first entry, which raises
                        ' cboPage_SelectedIndexChanged and loads page 1.
                        GeneratePageNumber(mshortTotalPage)
                        RefreshThumbnail()
                        If cboFit.Text = String.Empty Then
                            ' A fit mode the user already chose is kept, and "Actual Size" is
                            ' filled in only when none is set.
                            cboFit.Text = "Actual Size"
                        End If
                    End If
                Catch ex As Exception
                    Throw ex
                Finally
                    Cursor.Current = Cursors.Default
                End Try
                ILDocOcxMain.ShowScrollBars = True
            Catch ex As Exception
                ' Every scan or load error, including the replaced scanner message, ends here as
                ' an information box, and the scan is not retried.
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Fills cboPage with the numbers 1 to vint32MaxPage, so a 3-page file gives 1, 2 and 3. With a
    ''' maximum below 1 the list stays empty and setting SelectedIndex to 0 throws, which is why
    ''' Scan calls this only after pages were found.
    ''' </summary>
    Private Sub GeneratePageNumber(ByVal vint32MaxPage As Int32)
        cboPage.Items.Clear()
        Dim rint32Running As Int32
        For rint32Running = 1 To vint32MaxPage
            cboPage.Items.Add(rint32Running)
        Next
        cboPage.SelectedIndex = 0
    End Sub

    Private Sub cboPage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPage.SelectedIndexChanged
        ' The viewer is hidden while the page loads and shown again in Finally even if the read
        ' throws. The exception itself is not caught here.
        ILDocOcxMain.Visible = False
        Try
            Dim rstrFileName As String = mstrLocalWorkspaceDirectory & "\" & CStr(mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0)(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid))) & ".tif"
            ' Items hold 1-based page numbers, and subtracting 1 gives the zero-based index the
            ' control reads, so choosing 3 reads index 2.
            Dim rintSelectedItem As Short = CType(cboPage.Items(cboPage.SelectedIndex), Int16) - 1
            ILDocOcxMain.ReadImage(rstrFileName, rintSelectedItem)
            mshortCurrentPageNumber = rintSelectedItem
            txtCurrentPage.Text = (mshortCurrentPageNumber + 1).ToString
            cboPage.Text = (mshortCurrentPageNumber + 1).ToString
            txtTotalPage.Text = mshortTotalPage.ToString
            ThumbNail.highlight(mshortCurrentPageNumber)
            'Centralize the ActiveXScreen
            AutoZoomBasedOnSelection()
        Finally
            ILDocOcxMain.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' Does the same page load as cboPage_SelectedIndexChanged, but vshortPage is taken as an
    ''' already zero-based index, so passing 0 shows page "1".
    ''' </summary>
    Private Sub SetCurrentPage(ByVal vshortPage As Short)
        ILDocOcxMain.Visible = False
        Try
            Dim rstrFileName As String = mstrLocalWorkspaceDirectory & "\" & CStr(mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0)(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid))) & ".tif"
            ILDocOcxMain.ReadImage(rstrFileName, vshortPage)
            mshortCurrentPageNumber = vshortPage
            txtCurrentPage.Text = (mshortCurrentPageNumber + 1).ToString
            cboPage.Text = (mshortCurrentPageNumber + 1).ToString
            txtTotalPage.Text = mshortTotalPage.ToString
            ThumbNail.highlight(mshortCurrentPageNumber)
            'Centralize the ActiveXScreen
            AutoZoomBasedOnSelection()
        Finally
            ILDocOcxMain.Visible = True
        End Try
    End Sub

End Class
