Imports DigiStoreApplication.Utility.Constant



Partial Friend Class FrmBackupCo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in a fixed order: the configuration first, then the user-defined fields, then the
    ''' columns of all four lists. There is no Catch, so a failure in any step leaves the Load
    ''' handler as an exception after the cursor is reset.
    ''' </summary>
    Private Sub FrmBackupCo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            ' The configuration is fetched with the user data set mdsDigiUser and kept in
            ' mdsClientConfig. It must be in place before the column setup below, which takes its
            ' captions from it.
            Dim loClientConfiguration As New DigiStore.Application.ClsClientConfigurationAp(mdsDigiUser)
            mdsClientConfig = loClientConfiguration.GetClientConfiguration

            Call PopulateUserDefine()

            ' Every list gets its columns, with the captions of the configuration, before any
            ' rows are put into it.
            Call InitDocumentListViewColumn()
            Call InitDocumentListViewColumnBackup()
            Call InitDocumentListViewColumnAvailableBackup()
            Call InitDocumentListViewColumnToBeRestore()
        Finally
            ' Resets the cursor whether loading succeeded or threw.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Button Tag 1 = Add, 2 = Remove, 3 = Backup or Restore, 4 = Close; the first three act on the
    ''' lists of the tab shown.
    ''' </summary>
    Private Sub ToolBarMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBarMain.ButtonClick
        ' Tag is an Object compared against the integers 1 to 4, so a button with any other Tag,
        ' or none, does nothing.
        Select Case e.Button.Tag
            Case 1
                ' Index 0 is the backup tab, and every other index routes to the restore actions,
                ' so a further tab would send its buttons there too.
                If TabControlMain.SelectedIndex = 0 Then
                    MoveSelectedDocument(lstvwDocument, lstvwDocumentToBeBackuped)
                Else
                    Restore()
                End If
            Case 2
                If TabControlMain.SelectedIndex = 0 Then
                    MoveSelectedDocument(lstvwDocumentToBeBackuped, lstvwDocument)
                Else
                    RemoveToBeRestore()
                End If
            Case 3
                If TabControlMain.SelectedIndex = 0 Then
                    Backup()
                Else
                    RestoreFromBackup()
                End If
            ' Close ends the form whichever tab is shown.
            Case 4
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Performs the same move as toolbar Add on the backup tab, without checking which tab is
    ''' shown.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        MoveSelectedDocument(lstvwDocument, lstvwDocumentToBeBackuped)
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' Reverses btnAdd: the selected documents go back from the to-be-backed-up list to the
        ' search list.
        MoveSelectedDocument(lstvwDocumentToBeBackuped, lstvwDocument)
    End Sub

    ''' <summary>
    ''' Moves the selected documents from one list to the other. Both lists have the same columns, so
    ''' an item keeps its sub-items under the same headers.
    ''' </summary>
    Private Sub MoveSelectedDocument(ByVal vlstvwFrom As ListView, ByVal vlstvwTo As ListView)
        Dim intIndex As Integer
        Dim objListViewItem As ListViewItem

        ' With nothing selected, both lists are left untouched and the user is told.
        If vlstvwFrom.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select a document.", "Select A Document", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        Try
            ' From the end, because each Remove takes the item out of SelectedItems.
            For intIndex = vlstvwFrom.SelectedItems.Count - 1 To 0 Step -1
                ' The item is held in a local before Remove, because afterwards the index no
                ' longer reaches it.
                objListViewItem = vlstvwFrom.SelectedItems(intIndex)
                ' A ListViewItem can belong to only one ListView, and adding one still owned by
                ' another list throws, so Remove must come before Add.
                vlstvwFrom.SelectedItems(intIndex).Remove()
                ' Items are appended in reverse of their source order: selected rows at positions
                ' 2, 5 and 8 arrive as 8, 5, 2 at the end of the target list.
                vlstvwTo.Items.Add(objListViewItem)
            Next
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnShowAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowAll.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            ' A failure while loading is shown as a message instead of escaping the click handler.
            Call PopulateDigiDocumentData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose2.Click
        Me.Close()
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click, btnSelectAllBackup.Click
        ' Both select-all buttons share this handler. sender Is btnSelectAll is True only for the
        ' search-list button, so btnSelectAllBackup acts on the to-be-backed-up list.
        SelectAllDocument(sender Is btnSelectAll, True)
    End Sub

    Private Sub btnUnselectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnselectAll.Click, btnUnselectAllBackup.Click
        ' Works like select-all: btnUnselectAll clears the search list and btnUnselectAllBackup
        ' clears the to-be-backed-up list.
        SelectAllDocument(sender Is btnUnselectAll, False)
    End Sub

    ''' <summary>
    ''' Selects or unselects every item of the search list, or of the list to be backed up.
    ''' </summary>
    Private Sub SelectAllDocument(ByVal vblnSearchList As Boolean, ByVal vblnSelected As Boolean)
        ' Defaults to the to-be-backed-up list and switches only when the flag asks for the search
        ' list.
        Dim lstvwList As ListView = lstvwDocumentToBeBackuped
        Dim intCount As Integer

        If vblnSearchList Then lstvwList = lstvwDocument
        Cursor.Current = Cursors.WaitCursor
        ' The loop runs zero times on an empty list.
        For intCount = 0 To lstvwList.Items.Count - 1
            lstvwList.Items(intCount).Selected = vblnSelected
        Next
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Show tooltips when mouse enter the combo box
    ''' </summary>
    Private Sub cboOwnerName_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cboOwnerName.MouseEnter, cboIndex1.MouseEnter, cboIndex2.MouseEnter, cboIndex3.MouseEnter, cboDocumentName.MouseEnter, _
           cboUserDefined1.MouseEnter, cboUserDefined2.MouseEnter, _
           cboUserDefined3.MouseEnter, cboUserDefined4.MouseEnter, cboUserDefined5.MouseEnter, cboUserDefined6.MouseEnter, _
           cboUserDefined7.MouseEnter, cboUserDefined8.MouseEnter, cboUserDefined9.MouseEnter, cboUserDefined10.MouseEnter, _
           cboCreatedDateFrom.MouseEnter, cboCreatedDateTo.MouseEnter, cboLastModifiedDateFrom.MouseEnter, cboLastModifiedDateTo.MouseEnter, _
           cboKeyword.MouseEnter
        ' sender is cast to ComboBox, so this handler must only be wired to combo boxes. The tip
        ' is set again on every entry, so it shows the text current at that moment.
        Me.ToolTipMain.SetToolTip(CType(sender, ComboBox), CType(sender, ComboBox).Text)
    End Sub

    ''' <summary>
    ''' Searching within the results needs results, so the box cannot stay checked while the list
    ''' is empty.
    ''' </summary>
    Private Sub chkSearchWithin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSearchWithin.CheckedChanged
        ' Setting Checked to False here raises CheckedChanged once more. That pass sets False
        ' again, which is no change, so the events stop there.
        If Me.lstvwDocument.Items.Count = 0 Then
            Me.chkSearchWithin.Checked = False
        End If
    End Sub

    Private Sub chkSearchWithin2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSearchWithin2.CheckedChanged
        ' This box is also checked against lstvwDocument, the same results list that
        ' chkSearchWithin uses.
        If Me.lstvwDocument.Items.Count = 0 Then
            Me.chkSearchWithin2.Checked = False
        End If
    End Sub

    Private Sub btnBrowseRestoreFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseRestoreFrom.Click
        Dim lobjAdmin As New ClsBrowseDirectoryHp
        Dim lstrFolder As String

        lstrFolder = lobjAdmin.GetFolder("Please select the backup directory to restore from")
        ' Only a chosen folder replaces the path; a cancelled dialog keeps the current entry.
        If lstrFolder.Length > 0 Then
            txtRestoreFrom.Text = lstrFolder
            ' The folder is loaded right away, so picking a folder replaces both restore lists
            ' with its contents.
            PopulateDigiDocumentDataAvailableBackup()
        End If
    End Sub

    ''' <summary>
    ''' Lists the documents of the backup folder in txtRestoreFrom, read from its DigiDocMaster.xml,
    ''' with the sub-items in the column order of the list.
    ''' </summary>
    Private Sub PopulateDigiDocumentDataAvailableBackup()
        Dim lstrXmlFilePath As String
        Dim lstrXsdFilePath As String
        Dim lstrMessage As String
        Dim ldsDigiDocMaster As DataSets.ClsDocumentDs
        Dim ldrDigiDocMaster As DataRow
        Dim lenumColumn As DataSets.ClsDocumentDs.ColumnNameEnum
        Dim lcolListViewItem As ListViewItem
        ' The array holds 26 entries. Their order is the sub-item order of each row, so inserting
        ' or moving one shifts every later column.
        Dim aenumColumn() As DataSets.ClsDocumentDs.ColumnNameEnum = { _
            DataSets.ClsDocumentDs.ColumnNameEnum.RecNum, DataSets.ClsDocumentDs.ColumnNameEnum.OwnerRecNum, DataSets.ClsDocumentDs.ColumnNameEnum.OwnerName, _
            DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel1, DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel2, DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel3, _
            DataSets.ClsDocumentDs.ColumnNameEnum.DocGuid, DataSets.ClsDocumentDs.ColumnNameEnum.Name, DataSets.ClsDocumentDs.ColumnNameEnum.VersionMajor, _
            DataSets.ClsDocumentDs.ColumnNameEnum.VersionMinor, DataSets.ClsDocumentDs.ColumnNameEnum.DocumentDate, DataSets.ClsDocumentDs.ColumnNameEnum.Remark, _
            DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel4, DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel5, DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel6, _
            DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel7, DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel8, DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel9, _
            DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel10, DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel11, DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel12, _
            DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel13, DataSets.ClsDocumentDs.ColumnNameEnum.CreatedBy, DataSets.ClsDocumentDs.ColumnNameEnum.CreatedOn, _
            DataSets.ClsDocumentDs.ColumnNameEnum.ModifiedBy, DataSets.ClsDocumentDs.ColumnNameEnum.ModifiedOn}

        Cursor.Current = Cursors.WaitCursor
        Try
            ' Both restore lists are emptied first, so a folder that fails the check leaves them
            ' empty instead of showing an earlier folder's documents.
            lstvwDocumentAvailableBackup.Items.Clear()
            lstvwDocumentToBeRestored.Items.Clear()
            ' CanRestore fills the two file paths through its ByRef arguments. They are only set
            ' when it gets past the empty-path test.
            If CanRestore(txtRestoreFrom.Text, lstrXmlFilePath, lstrXsdFilePath, lstrMessage) = False Then
                MessageBox.Show(lstrMessage, "Cannot Restore", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ldsDigiDocMaster = New DataSets.ClsDocumentDs
            ' The schema is read before the data, so the table and its column types exist when the
            ' rows are loaded.
            ldsDigiDocMaster.ReadXmlSchema(lstrXsdFilePath)
            ldsDigiDocMaster.ReadXml(lstrXmlFilePath)

            lstvwDocumentAvailableBackup.BeginUpdate()
            ' Only the first table of the data set is listed.
            For Each ldrDigiDocMaster In ldsDigiDocMaster.Tables(0).Rows
                ' A new item already holds sub-item 0, its own text, which stays empty. The values
                ' below start at sub-item 1, so RecNum sits at index 1.
                lcolListViewItem = New ListViewItem
                For Each lenumColumn In aenumColumn
                    lcolListViewItem.SubItems.Add(GetDBStringValue(ldrDigiDocMaster.Item(ldsDigiDocMaster.GetColumnName(lenumColumn))))
                Next
                lstvwDocumentAvailableBackup.Items.Add(lcolListViewItem)
            Next
            lstvwDocumentAvailableBackup.EndUpdate()
        Catch ex As Exception
            ' Unreadable or malformed files end here as a message. Rows added before the failure
            ' remain in the list.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' A folder can be restored from when it holds the DigiDocMaster.xml and DigiDocMaster.xsd
    ''' that a backup writes. Gives their paths, or the reason in vstrMessage.
    ''' </summary>
    Private Function CanRestore(ByVal vstrBackupDirectory As String, ByRef vstrXmlFilePath As String, ByRef vstrXsdFilePath As String, ByRef vstrMessage As String) As Boolean
        ' An empty path fails at once, before any file check.
        If vstrBackupDirectory = String.Empty Then
            vstrMessage = "Please enter the backup directory to restore from."
            ' Focus moves to the browse button so the user can pick a folder next.
            btnBrowseRestoreFrom.Focus()
            Return False
        End If

        vstrXmlFilePath = vstrBackupDirectory & "\DigiDocMaster.xml"
        vstrXsdFilePath = vstrBackupDirectory & "\DigiDocMaster.xsd"
        ' Or evaluates both checks, and the folder fails when either file is missing, so a folder
        ' holding only the .xml is rejected.
        If Not System.IO.File.Exists(vstrXmlFilePath) Or Not System.IO.File.Exists(vstrXsdFilePath) Then
            vstrMessage = "No backup is found in the directory """ & vstrBackupDirectory & """."
            btnBrowseRestoreFrom.Focus()
            Return False
        End If
        ' On success vstrMessage is left as the caller passed it.
        Return True
    End Function


End Class
