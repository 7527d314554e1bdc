' Runs the document list, toolbar, menus and search panel of the main summary form.
' UpdateDigiDocumentData copies one document DataRow into lstvwDocument, either as a new checked
' item or by rewriting the item whose GUID column matches. The collection mcolAccessedDigiDocGuid
' holds the GUIDs of documents currently opened through ModifyDocument or ViewDocument. Delete,
' backup, archive and form closing all check that collection before they go on. After a backup
' that deleted documents, list items whose GUID the data layer no longer finds are dropped, and
' the date buttons and one shared Validating handler keep every date search box in dd-MMM-yyyy
' form.
Imports DigiStore.DataSets.ClsDocumentDs
Imports DigiStore.Application

Partial Friend Class FrmMainSummaryCo
    Inherits System.Windows.Forms.Form

#Region "Digital Document Entry Screen"
    ''' <summary>
    ''' Fills list sub-items 1 to 26 from the row, in a fixed order. Other methods read DocGuid,
    ''' Name and RecNum back through DocumentListViewColumnEnum, so that enum and this insert order
    ''' must stay in step. When vblnAddAsNew is False and no item has the row's GUID, the method
    ''' changes nothing.
    ''' </summary>
    Private Sub UpdateDigiDocumentData(ByVal vdrDigiDocMaster As System.Data.DataRow, ByVal vblnAddAsNew As Boolean)
        Const mconAdd As Boolean = True

        Dim lsiUpdate As System.Windows.Forms.ListViewItem
        Dim lsub As System.Windows.Forms.ListViewItem.ListViewSubItem

        ' Stays True only when the update search finds no item, and that skips the whole fill
        ' block below.
        Dim mblnNotFound As Boolean = True
        Dim vintCount As Integer
        ' Used only to turn ColumnNameEnum values into the row's column names.
        Dim vdsData As New DigiStore.DataSets.ClsDocumentDs

        mblnNotFound = True

        If vblnAddAsNew = mconAdd Then
            lsiUpdate = New System.Windows.Forms.ListViewItem
            ' Only newly added items are created checked; an updated item keeps its current check
            ' state.
            lsiUpdate.Checked = True
            mblnNotFound = False
        Else
                ' Linear scan that stops at the first item whose GUID text matches, so any later
                ' duplicates are never touched.
                For vintCount = 0 To lstvwDocument.Items.Count - 1
                    ' CStr on a DBNull DocGuid raises an InvalidCastException, so the row must
                    ' carry a GUID for an update.
                    If lstvwDocument.Items.Item(vintCount).SubItems(DocumentListViewColumnEnum.DocGuid).Text = CStr(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.DocGuid))) Then
                        lsiUpdate = lstvwDocument.Items.Item(vintCount)
                        ' The row is filled again below, so its old sub-items go first.
                        Do While lsiUpdate.SubItems.Count > 1
                            ' Removing at index 1 each time keeps sub-item 0, the item's own text,
                            ' and leaves exactly one sub-item before the inserts.
                            lsiUpdate.SubItems.RemoveAt(1)
                        Loop
                        mblnNotFound = False
                        Exit For
                    End If
                Next
        End If

        If mblnNotFound = False Then
            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            ' Every cell value goes through GetDBStringValue rather than a direct CStr on the row
            ' field.
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.RecNum)))
            ' Each Insert index equals the current count, so every value lands under its header.
            lsiUpdate.SubItems.Insert(1, lsub)

            ' For a fresh item the count starts at 1, so Insert(1) appends. After all 26 inserts
            ' the count is 27, which matches a full set of list columns.
            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.OwnerRecNum)))
            lsiUpdate.SubItems.Insert(2, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.OwnerName)))
            lsiUpdate.SubItems.Insert(3, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.IndexLevel1)))
            lsiUpdate.SubItems.Insert(4, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.IndexLevel2)))
            lsiUpdate.SubItems.Insert(5, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.IndexLevel3)))
            lsiUpdate.SubItems.Insert(6, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            ' This is the cell that the GUID search above and the delete and refresh code read, so
            ' it must stay where DocumentListViewColumnEnum.DocGuid points.
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.DocGuid)))
            lsiUpdate.SubItems.Insert(7, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.Name)))
            lsiUpdate.SubItems.Insert(8, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.VersionMajor)))
            lsiUpdate.SubItems.Insert(9, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.VersionMinor)))
            lsiUpdate.SubItems.Insert(10, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.DocumentDate)))
            lsiUpdate.SubItems.Insert(11, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.Remark)))
            lsiUpdate.SubItems.Insert(12, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            ' IndexLevel4 to IndexLevel13 follow Remark, so the column order is not the order of
            ' the index levels in the data set.
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.IndexLevel4)))
            lsiUpdate.SubItems.Insert(13, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.IndexLevel5)))
            lsiUpdate.SubItems.Insert(14, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.IndexLevel6)))
            lsiUpdate.SubItems.Insert(15, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.IndexLevel7)))
            lsiUpdate.SubItems.Insert(16, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.IndexLevel8)))
            lsiUpdate.SubItems.Insert(17, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.IndexLevel9)))
            lsiUpdate.SubItems.Insert(18, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.IndexLevel10)))
            lsiUpdate.SubItems.Insert(19, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.IndexLevel11)))
            lsiUpdate.SubItems.Insert(20, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.IndexLevel12)))
            lsiUpdate.SubItems.Insert(21, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.IndexLevel13)))
            lsiUpdate.SubItems.Insert(22, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.CreatedBy)))
            lsiUpdate.SubItems.Insert(23, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.CreatedOn)))
            lsiUpdate.SubItems.Insert(24, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.ModifiedBy)))
            lsiUpdate.SubItems.Insert(25, lsub)

            lsub = New System.Windows.Forms.ListViewItem.ListViewSubItem
            lsub.Text = GetDBStringValue(vdrDigiDocMaster.Item(vdsData.GetColumnName(ColumnNameEnum.ModifiedOn)))
            lsiUpdate.SubItems.Insert(26, lsub)

            ' An updated item is already in the list, so only a new item is added and selected.
            If vblnAddAsNew = mconAdd Then
                lstvwDocument.Items.Add(lsiUpdate)
                lsiUpdate.Selected = True
            End If
            ' Scrolls either the new item or the rewritten one into view.
            lsiUpdate.EnsureVisible()

        End If
    End Sub

    ''' <summary>
    ''' Returns False when the GUID is already recorded, so a caller can tell that the document is
    ''' already open.
    ''' </summary>
    Private Function ModifyDocument(ByVal vstrDigiDocGuid As String) As Boolean
        Return AddDigiDocGuidInAccessedCol(vstrDigiDocGuid)
    End Function

    ''' <summary>
    ''' Uses the same registration as ModifyDocument, so viewing a document also counts as an open
    ''' entry screen for delete, backup, archive and close.
    ''' </summary>
    Private Function ViewDocument(ByVal vstrDigiDocGuid As String) As Boolean
        Return AddDigiDocGuidInAccessedCol(vstrDigiDocGuid)
    End Function

    ''' <summary>
    ''' Public so other forms can record a document they open. The Contains check means each GUID is
    ''' stored at most once, and True means this call added it.
    ''' </summary>
    Public Function AddDigiDocGuidInAccessedCol(ByVal vstrDigiDocGuid As String) As Boolean
        If mcolAccessedDigiDocGuid.Contains(vstrDigiDocGuid) Then
            Return False
        Else
            mcolAccessedDigiDocGuid.Add(vstrDigiDocGuid)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Removes the entry found by IndexOf; because the add path never stores duplicates, that is
    ''' the only one. An unknown GUID is ignored.
    ''' </summary>
    Private Function RemoveDigiDocGuidInAccessedCol(ByVal vstrDigiDocGuid As String) As Boolean
        If mcolAccessedDigiDocGuid.Contains(vstrDigiDocGuid) Then
            mcolAccessedDigiDocGuid.RemoveAt(mcolAccessedDigiDocGuid.IndexOf(vstrDigiDocGuid))
        End If
    End Function

    ''' <summary>
    ''' A plain membership test; DeleteDocument uses it to refuse deleting a document that is open.
    ''' </summary>
    Private Function CanFindDocGuidInAccessedCol(ByVal vstrDigiDocGuid As String) As Boolean
        If mcolAccessedDigiDocGuid.Contains(vstrDigiDocGuid) Then
            Return True
        End If

        Return False
    End Function
#End Region

#Region "Form Event"

    ''' <summary>
    ''' The Finally block restores the default cursor even when PopulateDigiDocumentData throws; the
    ''' error text is shown in a message box.
    ''' </summary>
    Private Sub btnShowAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowAll.Click
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            PopulateDigiDocumentData()
        Catch lexp As System.Exception
            System.Windows.Forms.MessageBox.Show(lexp.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' A non-empty collection means at least one entry screen is registered, so the stronger
    ''' warning is shown. Either way, answering No sets e.Cancel and keeps the form open.
    ''' </summary>
    Private Sub FrmDigiDocumentSummaryCo_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If mcolAccessedDigiDocGuid.Count <> 0 Then
            If System.Windows.Forms.MessageBox.Show("There is at least one Digi Document Entry screen is active, any unsaved data will be lost if you close the application now. " & vbCrLf & "Are you sure you want to close the application?", "Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                e.Cancel = True
            End If
        Else
            If System.Windows.Forms.MessageBox.Show("Are you sure you want to close the application?", "Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a row does the same as the View toolbar button.
    ''' </summary>
    Private Sub lstvwDocument_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstvwDocument.DoubleClick
        View()
    End Sub

    ''' <summary>
    ''' A non-Nothing dialog result is converted with CDate and written as two-digit day,
    ''' abbreviated month and four-digit year. The month text follows the current culture.
    ''' </summary>
    Private Sub btnCreatedFromDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreatedFromDate.Click
        Dim lfrmDateTime As New FrmDateTimeCo
        Dim vobjAnswer As Object

        vobjAnswer = lfrmDateTime.ShowDialog()
        If Not vobjAnswer Is Nothing Then
            cboCreatedDateFrom.Text = Format(CDate(vobjAnswer), "dd-MMM-yyyy")
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the created-from button, writing into cboCreatedDateTo.
    ''' </summary>
    Private Sub btnCreatedToDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreatedToDate.Click
        Dim lfrmDateTime As New FrmDateTimeCo
        Dim vobjAnswer As Object

        vobjAnswer = lfrmDateTime.ShowDialog()
        If Not vobjAnswer Is Nothing Then
            cboCreatedDateTo.Text = Format(CDate(vobjAnswer), "dd-MMM-yyyy")
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, writing into cboLastModifiedDateFrom.
    ''' </summary>
    Private Sub btnModifiedFromDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModifiedFromDate.Click
        Dim lfrmDateTime As New FrmDateTimeCo
        Dim vobjAnswer As Object

        vobjAnswer = lfrmDateTime.ShowDialog()
        If Not vobjAnswer Is Nothing Then
            cboLastModifiedDateFrom.Text = Format(CDate(vobjAnswer), "dd-MMM-yyyy")
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, writing into cboLastModifiedDateTo.
    ''' </summary>
    Private Sub btnModifiedToDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModifiedToDate.Click
        Dim lfrmDateTime As New FrmDateTimeCo
        Dim vobjAnswer As Object

        vobjAnswer = lfrmDateTime.ShowDialog()
        If Not vobjAnswer Is Nothing Then
            cboLastModifiedDateTo.Text = Format(CDate(vobjAnswer), "dd-MMM-yyyy")
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all six date boxes. An empty box is accepted, text that is not a date
    ''' cancels validation, and a valid date is rewritten in one fixed format.
    ''' </summary>
    Private Sub cboDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles _
           cboDocumentDateFrom.Validating, cboDocumentDateTo.Validating, _
           cboCreatedDateFrom.Validating, cboCreatedDateTo.Validating, _
           cboLastModifiedDateFrom.Validating, cboLastModifiedDateTo.Validating
        Dim lcboDate As System.Windows.Forms.ComboBox

        ' The cast holds because every control wired to this handler is a ComboBox.
        lcboDate = CType(sender, System.Windows.Forms.ComboBox)
        If lcboDate.Text <> String.Empty Then
            If Not IsDate(lcboDate.Text) Then
                System.Windows.Forms.MessageBox.Show("Invalid date format.", "Date", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Invalid text is left as typed, and the focus stays in the box until it is valid.
                lcboDate.Focus()
                e.Cancel = True
            Else
                ' IsDate and CDate parse by the current culture's rules, so the same typed text
                ' can give different dates on machines with different regional settings.
                lcboDate.Text = Format(CDate(lcboDate.Text), "dd-MMM-yyyy")
            End If
        End If
    End Sub

    Private Sub mnuBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBackup.Click
        ShowBackupScreen()
    End Sub

    ''' <summary>
    ''' Opens the backup dialog only when a client configuration exists and no document is
    ''' registered as open. The list is pruned afterwards only if the dialog reports that documents
    ''' were deleted.
    ''' </summary>
    Private Sub ShowBackupScreen()
        Const mconOk As Boolean = True

        Try
            Dim objClientConfigurationAp As New ClsClientConfigurationAp(mdsDigiUser)

            If objClientConfigurationAp.CanFindClientConfiguration = mconOk Then

                If mcolAccessedDigiDocGuid.Count = 0 Then

                    ' Lets pending window messages, such as repaints, run before the modal dialog
                    ' opens.
                    System.Windows.Forms.Application.DoEvents()

                    Dim frmBackup As New FrmBackupCo(mdsDigiUser)
                    frmBackup.ShowDialog()

                    ' Without this refresh, rows for documents deleted during the backup would
                    ' stay in the list.
                    If frmBackup.DocumentDeletedAfterBackup = mconOk Then
                        RefreshDocumentListViewAfterBackup()
                    End If

                Else

                    System.Windows.Forms.MessageBox.Show("There is at least one Digi Document Entry screen is active, please close all the Digi Document Entry screen and try again. ", "Configure Client", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                End If

            Else
            System.Windows.Forms.MessageBox.Show("The client configuration is not found. Please go to Tools -> Configuration -> Client menu to configure.", "Configuration Not Found", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            End If

        Catch lexp As System.Exception
            System.Windows.Forms.MessageBox.Show(lexp.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuArchive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuArchive.Click
        ShowArchiveScreen()
    End Sub

    ''' <summary>
    ''' Runs the same configuration and open-document checks as ShowBackupScreen, but nothing in the
    ''' list is refreshed after the archive dialog closes.
    ''' </summary>
    Private Sub ShowArchiveScreen()
        Const mconOk As Boolean = True

        Try
            Dim objClientConfigurationAp As New ClsClientConfigurationAp(mdsDigiUser)

            If objClientConfigurationAp.CanFindClientConfiguration = mconOk Then
                If mcolAccessedDigiDocGuid.Count = 0 Then

                    System.Windows.Forms.Application.DoEvents()
                    Dim lfrmArchive As New FrmArchiveCo(mdsDigiUser)
                    lfrmArchive.ShowDialog()

                Else
                    System.Windows.Forms.MessageBox.Show("There is at least one Digi Document Entry screen is active, please close all the Digi Document Entry screen and try again. ", "Configure Client", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                End If
            Else
                System.Windows.Forms.MessageBox.Show("The client configuration is not found. Please go to Tools -> Configuration -> Client menu to configure.", "Configuration Not Found", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            End If
        Catch lexp As System.Exception
            System.Windows.Forms.MessageBox.Show(lexp.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        DeleteDocument()
    End Sub

    ''' <summary>
    ''' Steps in order: a row must be selected, the client configuration must exist, and the
    ''' document must not be open. Then the stored access key is checked when one is set, the user
    ''' confirms, the record is deleted by RecNum, and the list item is removed and the next one
    ''' selected.
    ''' </summary>
    Private Sub DeleteDocument()
        Const mconOk As Boolean = True
        Dim objClientConfigurationAp As ClsClientConfigurationAp
        Dim objDocumentEntryAp As ClsDocumentEntryAp

        Dim mintLoop As Integer
        Dim mintIndex As Integer
        Dim lblnDeleteOk As Boolean
        Dim lfrmInputDialog As FrmInputDialogCo
        Dim lobjRegistryManagerAp As ClsRegistryMgrAp
        Dim mstrPassword As String
        Dim mstrUserInput As String

        Try
            If lstvwDocument.SelectedIndices.Count > 0 Then
                objClientConfigurationAp = New ClsClientConfigurationAp(mdsDigiUser)
                If objClientConfigurationAp.CanFindClientConfiguration = mconOk Then
                    ' Only the first selected item is considered, even when several are selected.
                    If Not CanFindDocGuidInAccessedCol(lstvwDocument.Items(lstvwDocument.SelectedIndices(0)).SubItems(DocumentListViewColumnEnum.DocGuid).Text) Then

                        lobjRegistryManagerAp = New ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
                        lblnDeleteOk = False

                        ' An empty stored access key means no password is asked for and deletion
                        ' may go ahead.
                        mstrPassword = lobjRegistryManagerAp.Read("AccessKey")

                        If mstrPassword = String.Empty Then
                            lblnDeleteOk = True
                        Else
                            lfrmInputDialog = New FrmInputDialogCo
                            ' If the input dialog is not confirmed, lblnDeleteOk stays False and
                            ' the method ends without a message.
                            If lfrmInputDialog.ShowDialog("Please enter your password." _
                                                     , mstrUserInput, FrmInputDialogCo.InputTypeEnum.String, True, "Enter Password", "") = mconOk Then

                                ' StrComp with its default binary comparison, so the password must
                                ' match exactly, including case.
                                If StrComp(mstrPassword, mstrUserInput) = 0 Then
                                    lblnDeleteOk = True
                                Else
                                    System.Windows.Forms.MessageBox.Show("Invalid Password. The password is required to delete the document.", "Invalid Password", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    lblnDeleteOk = False
                                End If
                            End If
                            ' The dialog is disposed whichever way the prompt ended.
                            lfrmInputDialog.Dispose()
                        End If

                        If lblnDeleteOk = mconOk Then

                            mintIndex = CInt(lstvwDocument.SelectedIndices(0))

                            ' Button2 makes No the default, so pressing Enter does not delete.
                            If System.Windows.Forms.MessageBox.Show("Are you sure you want to delete this document """ & lstvwDocument.Items(mintIndex).SubItems(DocumentListViewColumnEnum.Name).Text & """?" & vbCrLf & "Click Yes to permanently delete this row. You won't be able to undo this change.", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

                                ' mintLoop holds the record number parsed from the RecNum cell;
                                ' CInt throws if that cell is not numeric.
                                mintLoop = CInt(lstvwDocument.Items(mintIndex).SubItems(DocumentListViewColumnEnum.RecNum).Text)

                                objDocumentEntryAp = New ClsDocumentEntryAp(mdsDigiUser)
                                ' The store is deleted first. If this call throws, the exception
                                ' leaves the method and the list item stays in place.
                                objDocumentEntryAp.DeleteDigiDocumentMaster(mintLoop)
                                lstvwDocument.Items(mintIndex).Remove()
                                ' With nothing left in the list there is nothing to search within,
                                ' so both checkboxes are cleared.
                                If lstvwDocument.Items.Count = 0 Then
                                    chkSearchWithin.Checked = False
                                    chkSearchWithin2.Checked = False
                                End If
                                lstvwDocument.Refresh()
                                ' Reselects whatever moved into the deleted slot. With five items,
                                ' deleting index 2 selects the item that was at 3. Deleting index
                                ' 4 leaves a count of 4, so nothing is selected.
                                If lstvwDocument.Items.Count <> mintIndex Then
                                    lstvwDocument.Items(mintIndex).Selected = True
                                    lstvwDocument.Items(mintIndex).EnsureVisible()
                                End If
                            End If
                        End If
                    Else
                        System.Windows.Forms.MessageBox.Show("The document has been openned in other viewer. ", "Configuration", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                    End If
                Else
                    System.Windows.Forms.MessageBox.Show("The client configuration not found. Please provide the configuration.", "Configuration", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                End If
            Else
                System.Windows.Forms.MessageBox.Show("Please select a document to delete.", "Configuration", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                lstvwDocument.Focus()
            End If
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Matches the button's Tag against the integers 1 to 9. A button whose Tag matches none of
    ''' them does nothing.
    ''' </summary>
    Private Sub ToolBarMain_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBarMain.ButtonClick
        Select Case e.Button.Tag
            Case CInt(1)    'New
                CreateNewDocument()
            Case CInt(2)    'Edit
                EditDocument()
            Case CInt(3)     'Delete
                DeleteDocument()
            Case CInt(4) 'View
                View()
            Case CInt(5)    'Configure Client
                ConfigureClient()
            Case CInt(6)    'Configure Server
                ConfigureServer()
            ' Tag 7 opens the archive screen.
            Case CInt(7)
                ShowArchiveScreen()
            ' Tag 8 opens the backup screen.
            Case CInt(8)
                ShowBackupScreen()
            ' Closing the form raises the Closing handler, so the exit confirmation still applies.
            Case CInt(9)     'Quit
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Wired to cboKeyword: on mouse enter the tooltip is set to the box's current text, so long
    ''' text can be read in full.
    ''' </summary>
    Private Sub cboOwnerName_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboKeyword.MouseEnter
        Me.ToolTipMain.SetToolTip(CType(sender, System.Windows.Forms.ComboBox), CType(sender, System.Windows.Forms.ComboBox).Text)
    End Sub

    ''' <summary>
    ''' Search-within cannot stay checked while the list is empty. Unchecking raises this event
    ''' again, but the box is then already False, so the calls stop there.
    ''' </summary>
    Private Sub chkSearchWithin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSearchWithin.CheckedChanged
        If lstvwDocument.Items.Count = 0 Then
            chkSearchWithin.Checked = False
        End If
    End Sub

    Private Sub chkSearchWithin2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSearchWithin2.CheckedChanged
        If lstvwDocument.Items.Count = 0 Then
            chkSearchWithin2.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Clearing the list also clears both search-within checkboxes, in keeping with the rule that
    ''' they need items.
    ''' </summary>
    Private Sub btnClearDoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearDoc.Click
        lstvwDocument.Items.Clear()
        chkSearchWithin.Checked = False
        chkSearchWithin2.Checked = False
    End Sub

    ''' <summary>
    ''' The Static flag keeps its value between calls and starts True, so the first double-click
    ''' collapses the panel to 0 and the next one restores 323. Dragging the splitter does not
    ''' update the flag.
    ''' </summary>
    Private Sub Splitter1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Splitter1.DoubleClick
        Const mconExpanded As Boolean = True
        Const mconCollapsedPos As Integer = 0
        Const mconExpandedPos As Integer = 323

        Static blnIsExpanded As Boolean = True

        If blnIsExpanded = mconExpanded Then
            Splitter1.SplitPosition = mconCollapsedPos
            blnIsExpanded = False
        Else
            Splitter1.SplitPosition = mconExpandedPos
            blnIsExpanded = True
        End If
    End Sub

    ''' <summary>
    ''' Same date pattern, writing into cboDocumentDateFrom.
    ''' </summary>
    Private Sub btnGetDocumentDateFrom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetDocumentDateFrom.Click
        Dim lfrmDateTime As New FrmDateTimeCo
        Dim vobjAnswer As Object

        vobjAnswer = lfrmDateTime.ShowDialog()
        If Not vobjAnswer Is Nothing Then
            cboDocumentDateFrom.Text = Format(CDate(vobjAnswer), "dd-MMM-yyyy")
        End If
    End Sub

    ''' <summary>
    ''' Same date pattern, writing into cboDocumentDateTo.
    ''' </summary>
    Private Sub btnGetDocumentDateTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetDocumentDateTo.Click
        Dim lfrmDateTime As New FrmDateTimeCo
        Dim vobjAnswer As Object

        vobjAnswer = lfrmDateTime.ShowDialog()
        If Not vobjAnswer Is Nothing Then
            cboDocumentDateTo.Text = Format(CDate(vobjAnswer), "dd-MMM-yyyy")
        End If
    End Sub

    ''' <summary>
    ''' Drops every list item whose GUID the data layer no longer finds. The Finally block closes
    ''' the wait message even when a lookup throws.
    ''' </summary>
    Private Sub RefreshDocumentListViewAfterBackup()
        Dim lintCount As Integer
        Dim lstrDigiDocGuid As String
        Dim objDocumentEntryAp As ClsDocumentEntryAp
        Dim lfrmMessage As New FrmMessageCo

        System.Windows.Forms.Application.DoEvents()
        Try
            lfrmMessage.Show("Refreshing document, please wait...", System.Drawing.ContentAlignment.MiddleCenter, True, False, 100)

            objDocumentEntryAp = New ClsDocumentEntryAp(mdsDigiUser)

            ' Walks from last to first so a Remove never shifts an item not yet visited. With
            ' three items, removing index 2 leaves indexes 1 and 0 unchanged for the next checks.
            For lintCount = lstvwDocument.Items.Count - 1 To 0 Step -1

                lstrDigiDocGuid = lstvwDocument.Items(lintCount).SubItems(DocumentListViewColumnEnum.DocGuid).Text

                If objDocumentEntryAp.CanFindDocGuid(lstrDigiDocGuid) = False Then
                    lstvwDocument.Items(lintCount).Remove()
                End If
            Next
        Finally
            lfrmMessage.Close()
        End Try
    End Sub

#Region "Label Click Event"
    ''' <summary>
    ''' Each label click here moves focus to its paired combo box.
    ''' </summary>
    Private Sub lblOwnerName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblOwnerName.Click
        cboOwnerName.Focus()
    End Sub

    Private Sub lblIndex1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblIndex1.Click
        cboIndex1.Focus()
    End Sub

    Private Sub lblIndex2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblIndex2.Click
        cboIndex2.Focus()
    End Sub

    Private Sub lblIndex3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblIndex3.Click
        cboIndex3.Focus()
    End Sub

    Private Sub lblDocumentName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDocumentName.Click
        cboDocumentName.Focus()
    End Sub

    Private Sub lblDocumentDateFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDocumentDateFrom.Click
        cboDocumentDateFrom.Focus()
    End Sub

    Private Sub lblDocumentDateTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDocumentDateTo.Click
        cboDocumentDateTo.Focus()
    End Sub

    Private Sub lblUserDefined1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUserDefined1.Click
        cboUserDefined1.Focus()
    End Sub

    Private Sub lblUserDefined2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUserDefined2.Click
        cboUserDefined2.Focus()
    End Sub

    Private Sub lblUserDefined3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUserDefined3.Click
        cboUserDefined3.Focus()
    End Sub

    Private Sub lblUserDefined4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUserDefined4.Click
        cboUserDefined4.Focus()
    End Sub

    Private Sub lblUserDefined5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUserDefined5.Click
        cboUserDefined5.Focus()
    End Sub

    Private Sub lblUserDefined6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUserDefined6.Click
        cboUserDefined6.Focus()
    End Sub

    Private Sub lblUserDefined7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUserDefined7.Click
        cboUserDefined7.Focus()
    End Sub

    Private Sub lblUserDefined8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUserDefined8.Click
        cboUserDefined8.Focus()
    End Sub

#End Region

#End Region

End Class
