' Backup form logic that turns one keyword into SQL filter text, loads the matching document
' records, and writes the documents chosen for backup to a folder. GenerateSearchCriteriaByKeyword
' builds an exact-match string and a LIKE-match string over sixteen document columns, and
' PopulateDigiDocumentData sends the LIKE string to ClsDocumentEntryAp and shows the result
' through DisplayDigiDocumentData. Backup runs CanBackup, asks the user to confirm, then calls
' BackupDigiDoc. BackupDigiDoc merges the record of every row in the to-be-backed-up list into one
' dataset and passes it, with the path and delete flag, to ClsBackupAp.
' mblnDocumentDeletedAfterBackup is set only after a confirmed backup returns without error.
Imports DigiStore.DataSets
Imports DigiStore.Application

Partial Friend Class FrmBackupCo
    Inherits System.Windows.Forms.Form

#Region "Search "

    ''' <summary>
    ''' Builds two WHERE-clause strings from cboKeyword.Text and returns them through the ByRef
    ''' parameters: the first ORs "column = 'keyword'" tests and the second ORs "column LIKE
    ''' '%keyword%'" tests. Both cover OwnerName, IndexLevel1 to 13, Name and Remark, in that order.
    ''' Column names come from ClsDocumentDs.GetColumnName, so the strings follow whatever naming
    ''' that dataset reports.
    ''' </summary>
    Private Sub GenerateSearchCriteriaByKeyword(ByRef vstrFirstSearchCriteria As String, ByRef vstrSecondSearchCriteria As String)
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim ldsDocument As New ClsDocumentDs
            Dim lstrFirstSearchCriteria As String
            Dim lstrSecondSearchCriteria As String
            Dim lstrFirstSearchOperator As String
            Dim lstrSecondSearchOperator As String

            ' The OR operator joins the per-column tests; the AND operator is used only to attach
            ' the "search within" restriction further down.
            lstrFirstSearchOperator = " OR "
            lstrSecondSearchOperator = " AND "

            ' The locals start as Nothing, and VB string comparison treats Nothing as equal to
            ' String.Empty, so no leading OR is added before the first column test.
            If lstrFirstSearchCriteria <> String.Empty Then lstrFirstSearchCriteria += lstrFirstSearchOperator
            If lstrSecondSearchCriteria <> String.Empty Then lstrSecondSearchCriteria += lstrFirstSearchOperator

            ' Single quotes are doubled so the keyword stays inside the SQL literal; for example
            ' O'Neil becomes OwnerName = 'O''Neil' here and OwnerName LIKE '%O''Neil%' in the
            ' second string. An empty keyword yields = '' and LIKE '%%'.
            lstrFirstSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.OwnerName) & " = '" _
                 & Replace(cboKeyword.Text, "'", "''") & "' "
            lstrSecondSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.OwnerName) & " LIKE '%" _
                & Replace(cboKeyword.Text, "'", "''") & "%' "

            ' From here on both strings are non-empty, so every following column test is preceded
            ' by " OR ".
            If lstrFirstSearchCriteria <> String.Empty Then lstrFirstSearchCriteria += lstrFirstSearchOperator
            If lstrSecondSearchCriteria <> String.Empty Then lstrSecondSearchCriteria += lstrFirstSearchOperator

            lstrFirstSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel1) & " = '" _
                 & Replace(cboKeyword.Text, "'", "''") & "' "
            lstrSecondSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel1) & " LIKE '%" _
                & Replace(cboKeyword.Text, "'", "''") & "%' "

            If lstrFirstSearchCriteria <> String.Empty Then lstrFirstSearchCriteria += lstrFirstSearchOperator
            If lstrSecondSearchCriteria <> String.Empty Then lstrSecondSearchCriteria += lstrFirstSearchOperator

            lstrFirstSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel2) & " = '" _
                 & Replace(cboKeyword.Text, "'", "''") & "' "
            lstrSecondSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel2) & " LIKE '%" _
                & Replace(cboKeyword.Text, "'", "''") & "%' "

            If lstrFirstSearchCriteria <> String.Empty Then lstrFirstSearchCriteria += lstrFirstSearchOperator
            If lstrSecondSearchCriteria <> String.Empty Then lstrSecondSearchCriteria += lstrFirstSearchOperator

            lstrFirstSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel3) & " = '" _
                 & Replace(cboKeyword.Text, "'", "''") & "' "
            lstrSecondSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel3) & " LIKE '%" _
                & Replace(cboKeyword.Text, "'", "''") & "%' "

            If lstrFirstSearchCriteria <> String.Empty Then lstrFirstSearchCriteria += lstrFirstSearchOperator
            If lstrSecondSearchCriteria <> String.Empty Then lstrSecondSearchCriteria += lstrFirstSearchOperator

            lstrFirstSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.Name) & " = '" _
                 & Replace(cboKeyword.Text, "'", "''") & "' "
            lstrSecondSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.Name) & " LIKE '%" _
                & Replace(cboKeyword.Text, "'", "''") & "%' "

            If lstrFirstSearchCriteria <> String.Empty Then lstrFirstSearchCriteria += lstrFirstSearchOperator
            If lstrSecondSearchCriteria <> String.Empty Then lstrSecondSearchCriteria += lstrFirstSearchOperator

            lstrFirstSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel4) & " = '" _
                 & Replace(cboKeyword.Text, "'", "''") & "' "
            lstrSecondSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel4) & " LIKE '%" _
                & Replace(cboKeyword.Text, "'", "''") & "%' "

            If lstrFirstSearchCriteria <> String.Empty Then lstrFirstSearchCriteria += lstrFirstSearchOperator
            If lstrSecondSearchCriteria <> String.Empty Then lstrSecondSearchCriteria += lstrFirstSearchOperator

            lstrFirstSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel5) & " = '" _
                 & Replace(cboKeyword.Text, "'", "''") & "' "
            lstrSecondSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel5) & " LIKE '%" _
                & Replace(cboKeyword.Text, "'", "''") & "%' "

            If lstrFirstSearchCriteria <> String.Empty Then lstrFirstSearchCriteria += lstrFirstSearchOperator
            If lstrSecondSearchCriteria <> String.Empty Then lstrSecondSearchCriteria += lstrFirstSearchOperator

            lstrFirstSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel6) & " = '" _
                 & Replace(cboKeyword.Text, "'", "''") & "' "
            lstrSecondSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel6) & " LIKE '%" _
                & Replace(cboKeyword.Text, "'", "''") & "%' "

            If lstrFirstSearchCriteria <> String.Empty Then lstrFirstSearchCriteria += lstrFirstSearchOperator
            If lstrSecondSearchCriteria <> String.Empty Then lstrSecondSearchCriteria += lstrFirstSearchOperator

            lstrFirstSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel7) & " = '" _
                 & Replace(cboKeyword.Text, "'", "''") & "' "
            lstrSecondSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel7) & " LIKE '%" _
                & Replace(cboKeyword.Text, "'", "''") & "%' "

            If lstrFirstSearchCriteria <> String.Empty Then lstrFirstSearchCriteria += lstrFirstSearchOperator
            If lstrSecondSearchCriteria <> String.Empty Then lstrSecondSearchCriteria += lstrFirstSearchOperator

            lstrFirstSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel8) & " = '" _
                 & Replace(cboKeyword.Text, "'", "''") & "' "
            lstrSecondSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel8) & " LIKE '%" _
                & Replace(cboKeyword.Text, "'", "''") & "%' "

            If lstrFirstSearchCriteria <> String.Empty Then lstrFirstSearchCriteria += lstrFirstSearchOperator
            If lstrSecondSearchCriteria <> String.Empty Then lstrSecondSearchCriteria += lstrFirstSearchOperator

            lstrFirstSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel9) & " = '" _
                 & Replace(cboKeyword.Text, "'", "''") & "' "
            lstrSecondSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel9) & " LIKE '%" _
                & Replace(cboKeyword.Text, "'", "''") & "%' "

            If lstrFirstSearchCriteria <> String.Empty Then lstrFirstSearchCriteria += lstrFirstSearchOperator
            If lstrSecondSearchCriteria <> String.Empty Then lstrSecondSearchCriteria += lstrFirstSearchOperator

            lstrFirstSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel10) & " = '" _
                 & Replace(cboKeyword.Text, "'", "''") & "' "
            lstrSecondSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel10) & " LIKE '%" _
                & Replace(cboKeyword.Text, "'", "''") & "%' "

            If lstrFirstSearchCriteria <> String.Empty Then lstrFirstSearchCriteria += lstrFirstSearchOperator
            If lstrSecondSearchCriteria <> String.Empty Then lstrSecondSearchCriteria += lstrFirstSearchOperator

            lstrFirstSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel11) & " = '" _
                 & Replace(cboKeyword.Text, "'", "''") & "' "
            lstrSecondSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel11) & " LIKE '%" _
                & Replace(cboKeyword.Text, "'", "''") & "%' "

            If lstrFirstSearchCriteria <> String.Empty Then lstrFirstSearchCriteria += lstrFirstSearchOperator
            If lstrSecondSearchCriteria <> String.Empty Then lstrSecondSearchCriteria += lstrFirstSearchOperator

            lstrFirstSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel12) & " = '" _
                 & Replace(cboKeyword.Text, "'", "''") & "' "
            lstrSecondSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel12) & " LIKE '%" _
                & Replace(cboKeyword.Text, "'", "''") & "%' "

            If lstrFirstSearchCriteria <> String.Empty Then lstrFirstSearchCriteria += lstrFirstSearchOperator
            If lstrSecondSearchCriteria <> String.Empty Then lstrSecondSearchCriteria += lstrFirstSearchOperator

            lstrFirstSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel13) & " = '" _
                 & Replace(cboKeyword.Text, "'", "''") & "' "
            lstrSecondSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.IndexLevel13) & " LIKE '%" _
                & Replace(cboKeyword.Text, "'", "''") & "%' "

            If lstrFirstSearchCriteria <> String.Empty Then lstrFirstSearchCriteria += lstrFirstSearchOperator
            If lstrSecondSearchCriteria <> String.Empty Then lstrSecondSearchCriteria += lstrFirstSearchOperator

            lstrFirstSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.Remark) & " = '" _
                 & Replace(cboKeyword.Text, "'", "''") & "' "
            lstrSecondSearchCriteria += ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.Remark) & " LIKE '%" _
                & Replace(cboKeyword.Text, "'", "''") & "%' "

            ' With "search within" checked and a non-empty result list, both filters are narrowed
            ' to the record numbers already shown in lstvwDocument.
            If chkSearchWithin2.Checked = True AndAlso lstvwDocument.Items.Count > 0 Then
                Dim lintIndex As Integer
                Dim lstrSearchResult As String

                For lintIndex = 0 To lstvwDocument.Items.Count - 1
                    ' RecNum texts are joined with ", " and no comma after the last item; rows 12,
                    ' 15 and 20 give "12, 15, 20". Concatenating onto the initial Nothing is
                    ' treated as concatenating onto an empty string.
                    lstrSearchResult = lstrSearchResult & lstvwDocument.Items(lintIndex).SubItems(DocumentListViewColumnEnum.RecNum).Text
                    If lintIndex <> lstvwDocument.Items.Count - 1 Then lstrSearchResult = lstrSearchResult & ", "
                Next

                ' The OR chain is wrapped in parentheses before " AND " is appended, so the result
                ' reads "(a OR b ...) AND RecNum IN (12, 15, 20)" and the AND applies to the whole
                ' chain instead of only the last test.
                If lstrFirstSearchCriteria <> String.Empty Then
                    lstrFirstSearchCriteria = "(" & lstrFirstSearchCriteria
                    lstrFirstSearchCriteria = lstrFirstSearchCriteria & ") "
                    lstrFirstSearchCriteria = lstrFirstSearchCriteria & lstrSecondSearchOperator
                End If
                If lstrSecondSearchCriteria <> String.Empty Then
                    lstrSecondSearchCriteria = "(" & lstrSecondSearchCriteria
                    lstrSecondSearchCriteria = lstrSecondSearchCriteria & ") "
                    lstrSecondSearchCriteria = lstrSecondSearchCriteria & lstrSecondSearchOperator
                End If

                lstrFirstSearchCriteria = lstrFirstSearchCriteria & ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.RecNum) & " IN (" _
                    & lstrSearchResult & ") "
                lstrSecondSearchCriteria = lstrSecondSearchCriteria & ldsDocument.GetColumnName(ldsDocument.ColumnNameEnum.RecNum) & " IN (" _
                    & lstrSearchResult & ") "

            End If

            ' The keyword is added only when the same text is not listed yet.
            If Not cboKeyword.Items.Contains(cboKeyword.Text) Then
                cboKeyword.Items.Add(cboKeyword.Text)
            End If

            ' The ByRef outputs are assigned only at the end, so if anything above throws, the
            ' caller's variables keep their previous values.
            vstrFirstSearchCriteria = lstrFirstSearchCriteria
            vstrSecondSearchCriteria = lstrSecondSearchCriteria

        Catch ex As Exception
            ' Errors are shown to the user and not rethrown, so a caller cannot tell failure apart
            ' from success except by the unchanged output strings.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Retrieve Digi Document Data"

    ''' <summary>
    ''' Loads the document master through ClsDocumentEntryAp without a filter and displays it
    ''' directly, even when it has no rows.
    ''' </summary>
    Private Sub PopulateDigiDocumentData()
        Dim odsDigiDocumentMaster As ClsDocumentDs
        Dim oapDocumentEntry As New ClsDocumentEntryAp(mdsDigiUser)

        odsDigiDocumentMaster = oapDocumentEntry.GetDigiDocumentMaster
        DisplayDigiDocumentData(odsDigiDocumentMaster)
    End Sub

    ''' <summary>
    ''' Only the LIKE-based second criteria string is sent to GetDigiDocumentMaster. When the
    ''' DocumentMaster table comes back empty, the current display is left as it is and a notice is
    ''' shown instead.
    ''' </summary>
    Private Sub PopulateDigiDocumentData(ByVal vstrFirstSearchCriteria As String, ByVal vstrSecondSearchCriteria As String)
        Dim odsDigiDocumentMaster As ClsDocumentDs
        Dim oapDocumentEntry As New ClsDocumentEntryAp(mdsDigiUser)
        odsDigiDocumentMaster = oapDocumentEntry.GetDigiDocumentMaster(vstrSecondSearchCriteria)

        ' The typed dataset is cast to DataSet to look up the table by the name that GetTableName
        ' returns.
        If (CType(odsDigiDocumentMaster, DataSet).Tables(odsDigiDocumentMaster.GetTableName(odsDigiDocumentMaster.TableNameEnum.DocumentMaster)).Rows.Count <> 0) Then
            DisplayDigiDocumentData(odsDigiDocumentMaster)
        Else
            MessageBox.Show("No matched document is found. " & vbCrLf & "Please change your search criteria. ", "No Document Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

#End Region

#Region "Backup Digi Document"

    Private Sub btnBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        Backup()
    End Sub

    ''' <summary>
    ''' Does nothing unless CanBackup approves the target folder. The wait cursor and the outer Try
    ''' cover the whole confirm-and-backup sequence, so any failure ends in an error box and the
    ''' default cursor.
    ''' </summary>
    Private Sub Backup()
        Dim lintNoOfFileToBeBackuped As Integer
        Dim lstrMessage As String

        If CanBackup() = True Then
            Cursor.Current = Cursors.WaitCursor
            Try
                lintNoOfFileToBeBackuped = 0
                If chkDeleteBackedDocument.Checked = False Then
                    lstrMessage = "Are you sure you want to backup the selected documents? "
                Else
                    lstrMessage = "Are you sure you want to backup and delete the selected documents? "
                End If
                ' The count of rows queued in lstvwDocumentToBeBackuped decides the outcome: with
                ' zero rows the user is asked to select a document and no backup starts.
                lintNoOfFileToBeBackuped = lstvwDocumentToBeBackuped.Items.Count

                If lintNoOfFileToBeBackuped > 0 Then
                    lstrMessage = lstrMessage & vbCrLf & vbCrLf _
                           & "Click <Yes> to start backup."

                    ' The confirmation text names deletion only when chkDeleteBackedDocument is
                    ' checked, so the user sees the destructive variant before agreeing.
                    If MessageBox.Show(lstrMessage, "Backup", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
                        Try
                            BackupDigiDoc()
                        Catch ex As Exception
                            ' An exception from BackupDigiDoc is passed on to the outer Catch,
                            ' which skips the flag update and the success message below.
                            Throw ex
                        End Try

                        ' The flag mirrors the delete checkbox at the moment a backup finished, so
                        ' it describes the last completed backup only.
                        If chkDeleteBackedDocument.Checked = False Then
                            mblnDocumentDeletedAfterBackup = False
                        Else
                            mblnDocumentDeletedAfterBackup = True
                        End If

                        MessageBox.Show("The documents have been backuped successfully.", "Backup Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("Please select a document to backup.", "Select A Document", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Cursor.Current = Cursors.Default
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns False when no backup path was entered, or when the folder already holds files and
    ''' the user declines to overwrite them. A path that does not exist yet passes this check
    ''' unchanged.
    ''' </summary>
    Private Function CanBackup() As Boolean
        CanBackup = True
        If txtBackupTo.Text = String.Empty Then
            MessageBox.Show("Please enter the backup directory.", "Cannot Backup", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnBrowse.Focus()
            CanBackup = False

        ElseIf System.IO.Directory.Exists(txtBackupTo.Text) AndAlso System.IO.Directory.GetFiles(txtBackupTo.Text).Length > 0 Then
            If MessageBox.Show("There are some files found in the directory """ & txtBackupTo.Text & """. These files would be overwritten." & vbCrLf _
                  & "Are you sure you want to continue?", "Continue Backup?", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.No Then
                btnBrowse.Focus()
                CanBackup = False
            End If

        End If
    End Function

    ''' <summary>
    ''' Collects the full record of every queued document into one ClsDocumentDs, then hands it to
    ''' ClsBackupAp.BackupDigiDocument together with the path and delete flag. It shows a progress
    ''' window for the duration and closes it in Finally on both success and failure.
    ''' </summary>
    Private Sub BackupDigiDoc()
        Dim oapBk As ClsBackupAp
        Dim oapDocumentEntry As ClsDocumentEntryAp
        Dim lblnDeleteAfterBackuped As Boolean
        Dim lfrmMessage As FrmMessageCo

        Try
            Dim i As Integer
            Dim liDocumentID As Integer
            Dim ldsDigiDocumentMaster As ClsDocumentDs
            Dim ldsDocumentMaster As ClsDocumentDs
            Dim lstrBackupPath As String
            Dim lintCnt As Integer

            lfrmMessage = New FrmMessageCo
            ' The progress maximum is twice the queued row count; this method moves the bar
            ' through the first half, one step per row, while loading records.
            lfrmMessage.Show("Backuping Documents." & vbCrLf _
                & "Please wait ...", ContentAlignment.MiddleCenter, False, True, lstvwDocumentToBeBackuped.Items.Count * 2)
            Windows.Forms.Application.DoEvents()

            oapDocumentEntry = New ClsDocumentEntryAp(mdsDigiUser)
            ' The record fetched with -1 serves as the base dataset into which every selected
            ' document's record is merged below.
            ldsDigiDocumentMaster = oapDocumentEntry.GetDigiDocumentMaster(-1)

            For i = 0 To lstvwDocumentToBeBackuped.Items.Count - 1
                lfrmMessage.ProgressBarCurrentValue = i
                ' The RecNum column text must parse as an Integer; otherwise CInt throws, the loop
                ' stops and the error reaches Backup's message box.
                liDocumentID = CInt(lstvwDocumentToBeBackuped.Items(i).SubItems(DocumentListViewColumnEnum.RecNum).Text)
                ldsDocumentMaster = oapDocumentEntry.GetDigiDocumentMaster(liDocumentID)
                ' Merge adds each document's rows to the accumulating dataset, so one call to
                ' BackupDigiDocument covers every selected document.
                ldsDigiDocumentMaster.Merge(ldsDocumentMaster)

                lintCnt += 1
                ' lintCnt goes above 30 on every 31st row, so the UI is pumped once per 31
                ' documents rather than on every one, which keeps long loops responsive without
                ' slowing short ones.
                If lintCnt > 30 Then
                    Windows.Forms.Application.DoEvents()
                    lintCnt = 0
                End If
            Next

            lstrBackupPath = txtBackupTo.Text

            If chkDeleteBackedDocument.Checked = True Then
                lblnDeleteAfterBackuped = True
            Else
                lblnDeleteAfterBackuped = False
            End If

            oapBk = New ClsBackupAp(mdsDigiUser)
            ' The bar position reached by the loading loop (row count minus one) is passed along
            ' as the starting progress value for the backup step.
            oapBk.BackupDigiDocument(ldsDigiDocumentMaster, lstrBackupPath, lblnDeleteAfterBackuped, lfrmMessage.ProgressBarCurrentValue)

            ' With delete selected, both lists are emptied, because the rows they show refer to
            ' documents that were backed up and deleted.
            If chkDeleteBackedDocument.Checked = True Then
                lstvwDocument.Items.Clear()
                lstvwDocumentToBeBackuped.Items.Clear()
            End If

        Catch ex As Exception
            Throw ex
        Finally
            ' Jumping to the maximum before closing leaves the progress window finished whether
            ' the backup succeeded or threw.
            lfrmMessage.ProgressBarCurrentValue = lfrmMessage.ProgressBarMaxValue
            lfrmMessage.Close()

        End Try
    End Sub
#End Region

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the ClsBrowseDirectoryHp folder picker with a prompt and copies the chosen folder into
    ''' txtBackupTo.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim lobjAdmin As New ClsBrowseDirectoryHp
        Dim lstrFolder As String
        Dim lstrDirectory As String

        If txtBackupTo.Text = String.Empty Or Not System.IO.Directory.Exists(txtBackupTo.Text) Then
            lstrDirectory = "C:\Documents And Settings"
        Else
            lstrDirectory = txtBackupTo.Text
        End If
        lstrFolder = lobjAdmin.GetFolder("Please select the backup directory")

        ' A zero-length result leaves the existing backup path untouched, so cancelling the picker
        ' does not clear it.
        If lstrFolder.Length > 0 Then
            txtBackupTo.Text = lstrFolder
        End If
    End Sub

    ''' <summary>
    ''' Resets every field search input to empty text; the keyword box is left alone and has its own
    ''' clear button.
    ''' </summary>
    Private Sub btnClearField_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearField.Click
        cboOwnerName.Text = String.Empty
        cboIndex1.Text = String.Empty
        cboIndex2.Text = String.Empty
        cboIndex3.Text = String.Empty
        cboDocumentName.Text = String.Empty
        cboDocumentDateFrom.Text = String.Empty
        cboDocumentDateTo.Text = String.Empty
        cboUserDefined1.Text = String.Empty
        cboUserDefined2.Text = String.Empty
        cboUserDefined3.Text = String.Empty
        cboUserDefined4.Text = String.Empty
        cboUserDefined5.Text = String.Empty
        cboUserDefined6.Text = String.Empty
        cboUserDefined7.Text = String.Empty
        cboUserDefined8.Text = String.Empty
        cboUserDefined9.Text = String.Empty
        cboUserDefined10.Text = String.Empty
        cboCreatedDateFrom.Text = String.Empty
        cboCreatedDateTo.Text = String.Empty
        cboLastModifiedDateFrom.Text = String.Empty
        cboLastModifiedDateTo.Text = String.Empty

    End Sub

    ''' <summary>
    ''' Clears only the typed keyword; entries already added to the cboKeyword drop-down list stay
    ''' available.
    ''' </summary>
    Private Sub btnClearKeyword_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearKeyword.Click
        cboKeyword.Text = String.Empty
    End Sub

End Class
