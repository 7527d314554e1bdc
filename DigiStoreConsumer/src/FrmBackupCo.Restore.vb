' Lets the user choose backed-up documents to restore and then starts the restore.
' InitDocumentListViewColumnToBeRestore builds the columns of lstvwDocumentToBeRestored, taking
' some header text and visibility from the first row of the Configuration table in
' mdsClientConfig. Restore copies the selected rows of lstvwDocumentAvailableBackup into that list
' as clones, so the two lists must share one sub-item layout. RemoveToBeRestore removes rows from
' that list. RestoreFromBackup checks the path in txtRestoreFrom with CanRestore before handing it
' to StartRestore. The select and unselect handlers only change which rows the copy and remove
' steps act on.
Imports System.Drawing.Color
Imports System.Data.SqlClient
Imports DigiStore.FileSystem


Imports System.Drawing

Partial Friend Class FrmBackupCo
    Inherits System.Windows.Forms.Form

    ' Member variables.


    '*** Method:       InitDocumentListViewColumnToBeRestore()
    '*** Params:       None
    '*** Returns:      None
    '*** Description:  - Initialize columns for ToBeRestore list view. This should be done everytime
    '***                 the customer change on any External Defined Metakey since the
    '***                 biggest number will be used to initialize the column list.
    Private Sub InitDocumentListViewColumnToBeRestore()
        ' Clearing first makes every call rebuild the header set from scratch rather than append
        ' to it, so the list always ends up with 27 columns (indices 0 to 26) however many times
        ' the configuration changes.
        lstvwDocumentToBeRestored.Columns.Clear()       ' Clear column list view

        ' One variable is reused for every header, but each block assigns a New ColumnHeader
        ' before setting it, so every column gets its own header object.
        Dim lvwColumn As ColumnHeader

        ' Add Check Box column
        lvwColumn = New ColumnHeader
        ' This zero-width column has no text, yet it still takes index 0. Every later column
        ' therefore sits one place further along, so DocGuid ends up at index 7.
        lvwColumn.Text = ""
        lvwColumn.TextAlign = HorizontalAlignment.Center
        lvwColumn.Width = 0
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        'Add Record Number column
        lvwColumn = New ColumnHeader
        ' Hidden columns keep their enum name as header text. Width 0 only hides them; their
        ' sub-item values are still stored, so code that reads by index, such as the DocGuid
        ' lookup in Restore, still finds the data.
        lvwColumn.Text = DocumentListViewColumnEnum.RecNum.ToString
        lvwColumn.TextAlign = HorizontalAlignment.Left
        lvwColumn.Width = 0                           ' Hide the recnum
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add Owner RecNum colum
        lvwColumn = New ColumnHeader
        lvwColumn.Text = DocumentListViewColumnEnum.OwnerRecNum.ToString
        lvwColumn.TextAlign = HorizontalAlignment.Left
        lvwColumn.Width = 0                           ' Hide the owner recnum
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add Owner Name colum
        lvwColumn = New ColumnHeader
        lvwColumn.Text = DocumentListViewColumnEnum.OwnerName.ToString
        lvwColumn.TextAlign = HorizontalAlignment.Left
        lvwColumn.Width = 100
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add Field 1 column
        lvwColumn = New ColumnHeader
        ' The three Field headers read Rows(0) with no row-count check, so building the columns
        ' requires the Configuration table to hold at least one row. The user-defined headers
        ' below do test for that case.
        lvwColumn.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.Index1Text)))
        lvwColumn.TextAlign = HorizontalAlignment.Left
        lvwColumn.Width = 85
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add Field 2 column
        lvwColumn = New ColumnHeader
        lvwColumn.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.Index2Text)))
        lvwColumn.TextAlign = HorizontalAlignment.Left
        lvwColumn.Width = 85
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add Field 3 column
        lvwColumn = New ColumnHeader
        lvwColumn.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.Index3Text)))
        lvwColumn.TextAlign = HorizontalAlignment.Left
        lvwColumn.Width = 85
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add doc guid column
        lvwColumn = New ColumnHeader
        lvwColumn.Text = DocumentListViewColumnEnum.DocGuid.ToString
        lvwColumn.TextAlign = HorizontalAlignment.Left
        lvwColumn.Width = 0                           ' Hide the DocGuid
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add Document Name column
        lvwColumn = New ColumnHeader
        lvwColumn.Text = DocumentListViewColumnEnum.Name.ToString
        lvwColumn.TextAlign = HorizontalAlignment.Left
        lvwColumn.Width = 100
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add Major Version Number column
        lvwColumn = New ColumnHeader
        lvwColumn.Text = DocumentListViewColumnEnum.VersionMajor.ToString
        lvwColumn.TextAlign = HorizontalAlignment.Left
        lvwColumn.Width = 0                           ' Hide the DocMajor Version Number
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add Minor Version Number column
        lvwColumn = New ColumnHeader
        lvwColumn.Text = DocumentListViewColumnEnum.VersionMinor.ToString
        lvwColumn.TextAlign = HorizontalAlignment.Left
        lvwColumn.Width = 0                           ' Hide the DocMinor Version Number
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add Document Date column
        lvwColumn = New ColumnHeader
        lvwColumn.Text = DocumentListViewColumnEnum.DocumentDate.ToString
        lvwColumn.TextAlign = HorizontalAlignment.Left
        lvwColumn.Width = 100
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add Remark column
        lvwColumn = New ColumnHeader
        lvwColumn.Text = DocumentListViewColumnEnum.Remark.ToString
        lvwColumn.TextAlign = HorizontalAlignment.Left
        lvwColumn.Width = 100
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add User Defined 1 column
        lvwColumn = New ColumnHeader
        ' With a configuration row, the header text is UserRef1Text and the width depends on
        ' UserRef1Visible. For example, a value of 0 gives width 0 (hidden) and a value of 1 gives
        ' width 85. With no row, the text comes from the form label lblUserDefined1, the column is
        ' always 85 wide, and TextAlign keeps the ColumnHeader default.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            lvwColumn.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef1Text)))
            lvwColumn.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef1Visible))) = 0 Then
                lvwColumn.Width = 0
            Else
                lvwColumn.Width = 85
            End If
        Else
            lvwColumn.Text = lblUserDefined1.Text
            lvwColumn.Width = 85
        End If
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add User Defined 2 column
        lvwColumn = New ColumnHeader
        ' Same rule as user-defined column 1, using the UserRef2 settings and lblUserDefined2;
        ' this column lands at index 14.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            lvwColumn.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef2Text)))
            lvwColumn.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef2Visible))) = 0 Then
                lvwColumn.Width = 0
            Else
                lvwColumn.Width = 85
            End If
        Else
            lvwColumn.Text = lblUserDefined2.Text
            lvwColumn.Width = 85
        End If
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add User Defined 3 column
        lvwColumn = New ColumnHeader
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            lvwColumn.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef3Text)))
            lvwColumn.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef3Visible))) = 0 Then
                lvwColumn.Width = 0
            Else
                lvwColumn.Width = 85
            End If
        Else
            lvwColumn.Text = lblUserDefined3.Text
            lvwColumn.Width = 85
        End If
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add User Defined 4 column
        lvwColumn = New ColumnHeader
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            lvwColumn.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef4Text)))
            lvwColumn.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef4Visible))) = 0 Then
                lvwColumn.Width = 0
            Else
                lvwColumn.Width = 85
            End If
        Else
            lvwColumn.Text = lblUserDefined4.Text
            lvwColumn.Width = 85
        End If
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add User Defined 5 column
        lvwColumn = New ColumnHeader
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            lvwColumn.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef5Text)))
            lvwColumn.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef5Visible))) = 0 Then
                lvwColumn.Width = 0
            Else
                lvwColumn.Width = 85
            End If
        Else
            lvwColumn.Text = lblUserDefined5.Text
            lvwColumn.Width = 85
        End If
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add User Defined 6 column
        lvwColumn = New ColumnHeader
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            lvwColumn.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef6Text)))
            lvwColumn.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef6Visible))) = 0 Then
                lvwColumn.Width = 0
            Else
                lvwColumn.Width = 85
            End If
        Else
            lvwColumn.Text = lblUserDefined6.Text
            lvwColumn.Width = 85
        End If
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add User Defined 7 column
        lvwColumn = New ColumnHeader
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            lvwColumn.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef7Text)))
            lvwColumn.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef7Visible))) = 0 Then
                lvwColumn.Width = 0
            Else
                lvwColumn.Width = 85
            End If
        Else
            lvwColumn.Text = lblUserDefined7.Text
            lvwColumn.Width = 85
        End If
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add User Defined 8 column
        lvwColumn = New ColumnHeader
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            lvwColumn.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef8Text)))
            lvwColumn.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef8Visible))) = 0 Then
                lvwColumn.Width = 0
            Else
                lvwColumn.Width = 85
            End If
        Else
            lvwColumn.Text = lblUserDefined8.Text
            lvwColumn.Width = 85
        End If
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add User Defined 9 column
        lvwColumn = New ColumnHeader
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            lvwColumn.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef9Text)))
            lvwColumn.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef9Visible))) = 0 Then
                lvwColumn.Width = 0
            Else
                lvwColumn.Width = 85
            End If
        Else
            lvwColumn.Text = lblUserDefined9.Text
            lvwColumn.Width = 85
        End If
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add User Defined 10 column
        lvwColumn = New ColumnHeader
        ' The tenth user-defined column follows the same pattern and closes the block at indices
        ' 13 to 22, so the audit columns after it start at index 23.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            lvwColumn.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef10Text)))
            lvwColumn.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef10Visible))) = 0 Then
                lvwColumn.Width = 0
            Else
                lvwColumn.Width = 85
            End If
        Else
            lvwColumn.Text = lblUserDefined10.Text
            lvwColumn.Width = 85
        End If
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add "created by" column
        lvwColumn = New ColumnHeader
        ' Created and modified columns take indices 23 to 26. Each has a fixed width and no
        ' configuration lookup.
        lvwColumn.Text = DocumentListViewColumnEnum.CreatedBy.ToString
        lvwColumn.TextAlign = HorizontalAlignment.Left
        lvwColumn.Width = 75
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add "created on" column
        lvwColumn = New ColumnHeader
        lvwColumn.Text = DocumentListViewColumnEnum.CreatedOn.ToString
        lvwColumn.TextAlign = HorizontalAlignment.Left
        lvwColumn.Width = 100
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add "modified by" column
        lvwColumn = New ColumnHeader
        lvwColumn.Text = DocumentListViewColumnEnum.LastModifiedBy.ToString
        lvwColumn.TextAlign = HorizontalAlignment.Left
        lvwColumn.Width = 75
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

        ' Add "modified on" column
        lvwColumn = New ColumnHeader
        lvwColumn.Text = DocumentListViewColumnEnum.LastModifiedOn.ToString
        lvwColumn.TextAlign = HorizontalAlignment.Left
        lvwColumn.Width = 100
        lstvwDocumentToBeRestored.Columns.Add(lvwColumn)

    End Sub

    ''' <summary>
    ''' Sets Selected on every row of the available-backup list so that Restore treats the selection
    ''' as "all". With MultiSelect off, each assignment would replace the previous selection,
    ''' leaving only the last row selected.
    ''' </summary>
    Private Sub btnSelectAllAvailableBackup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectAllAvailableBackup.Click
        Cursor.Current = Cursors.WaitCursor
        Dim i As Integer
        For i = 0 To lstvwDocumentAvailableBackup.Items.Count - 1
            lstvwDocumentAvailableBackup.Items(i).Selected = True
        Next i
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Clears the selection row by row. Restore then has nothing to copy until rows are picked
    ''' again.
    ''' </summary>
    Private Sub btnUnselectAllAvailableBackup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUnselectAllAvailableBackup.Click
        Cursor.Current = Cursors.WaitCursor
        Dim i As Integer
        For i = 0 To lstvwDocumentAvailableBackup.Items.Count - 1
            lstvwDocumentAvailableBackup.Items(i).Selected = False
        Next i
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnRestore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRestore.Click
        Restore()
    End Sub

    ''' <summary>
    ''' Copies the selected available-backup rows into the to-be-restored list. When every row is
    ''' selected, the target is emptied and refilled. Otherwise rows are added only if no row with
    ''' the same DocGuid is already present. A progress dialog counts the rows and is polled for
    ''' cancellation while the list's redraw is suspended.
    ''' </summary>
    Private Sub Restore()
        ' Serves here only as the True value that frmMessage.Cancel is compared against.
        Dim blnOverwrite As Boolean = True
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim intLoopCompleted As Integer
        Dim intLoopCancelled As Integer
        Try
            Dim i As Integer

            Dim frmMessage As New FrmMessageCo
            ' The progress dialog gets an "n of total" line on each pass and is checked for Cancel
            ' every 31 passes.
            frmMessage.Show("Adding document, please wait...", ContentAlignment.MiddleLeft, True, False, 100)

            Dim intTotalDoc As Integer
            ' Fixed before the loop and used only for the "of" part of the progress text.
            intTotalDoc = lstvwDocumentAvailableBackup.SelectedItems.Count

            lstvwDocumentToBeRestored.BeginUpdate()

            ' A full selection replaces the target list instead of merging into it. That is why
            ' the all-selected branch below needs no duplicate check.
            If lstvwDocumentAvailableBackup.SelectedItems.Count = lstvwDocumentAvailableBackup.Items.Count Then
                lstvwDocumentToBeRestored.Items.Clear()
            End If
            ' Walks SelectedItems from the last index to the first, so rows are added in reverse
            ' selection order. For example, selected A, B, C are added as C, B, A unless the
            ' target list sorts them.
            For i = lstvwDocumentAvailableBackup.SelectedItems.Count - 1 To 0 Step -1

                ' The text shows the count before it is incremented, so the first pass reads "1 of
                ' 100" for 100 selected rows.
                frmMessage.AppendMessage = (intLoopCompleted + 1).ToString & " of " & intTotalDoc
                intLoopCompleted += 1
                intLoopCancelled += 1

                ' The counter is bumped before this test, so the block first runs on pass 31 and
                ' resets to 0. With 100 rows it runs on passes 31, 62 and 93.
                If intLoopCancelled > 30 Then
                    lstvwDocumentToBeRestored.EndUpdate()
                    ' EndUpdate lets the list repaint. DoEvents then processes pending messages so
                    ' the progress dialog can redraw and register a Cancel click, and BeginUpdate
                    ' suspends redraw again for the next batch.
                    System.Windows.Forms.Application.DoEvents()
                    lstvwDocumentToBeRestored.BeginUpdate()
                    ' On cancel the loop ends at once. Rows already added in earlier passes stay
                    ' in the to-be-restored list.
                    If frmMessage.Cancel = blnOverwrite Then
                        lstvwDocumentToBeRestored.EndUpdate()
                        Exit For
                    End If
                    intLoopCancelled = 0
                End If

                ' This is re-evaluated each pass but cannot change inside the loop, because only
                ' the target list is modified here.
                If lstvwDocumentAvailableBackup.SelectedItems.Count = lstvwDocumentAvailableBackup.Items.Count Then    ' This means add all items in the list
                    ' A ListViewItem can belong to only one ListView, and adding the same instance
                    ' to a second list throws. The clone also carries every sub-item across, so
                    ' both lists need the same column layout.
                    Dim lvwItem As ListViewItem = CType(lstvwDocumentAvailableBackup.SelectedItems.Item(i).Clone, ListViewItem)
                    lstvwDocumentToBeRestored.Items.Add(lvwItem)
                Else
                    ' With a partial selection, an item is added only when
                    ' CanFindSameItemInToBeRestoredListView returns False for its DocGuid sub-item
                    ' text. The sub-item at the DocGuid index of the available-backup list must
                    ' therefore hold the value used for matching.
                    If CanFindSameItemInToBeRestoredListView(lstvwDocumentAvailableBackup.SelectedItems(i).SubItems(DocumentListViewColumnEnum.DocGuid).Text) = False Then
                        Dim lvwItem As ListViewItem = CType(lstvwDocumentAvailableBackup.SelectedItems.Item(i).Clone, ListViewItem)
                        lstvwDocumentToBeRestored.Items.Add(lvwItem)
                    End If
                End If
            Next
            lstvwDocumentToBeRestored.EndUpdate()
            ' Reached after normal completion and also after a cancel, since Exit For falls
            ' through to here.
            frmMessage.Close()

        Catch ex As Exception
            ' Any failure is shown to the user and not rethrown. Finally still refreshes the
            ' target list and restores the cursor.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            lstvwDocumentToBeRestored.Refresh()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Selects every row in the to-be-restored list, the set that RemoveToBeRestore acts on.
    ''' </summary>
    Private Sub btnSelectAllToBeRestored_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectAllToBeRestored.Click
        Cursor.Current = Cursors.WaitCursor
        Dim i As Integer
        For i = 0 To lstvwDocumentToBeRestored.Items.Count - 1
            lstvwDocumentToBeRestored.Items(i).Selected = True
        Next i
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Clears the to-be-restored selection, which leaves RemoveToBeRestore nothing to remove.
    ''' </summary>
    Private Sub btnUnselectAllToBeRestored_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUnselectAllToBeRestored.Click
        Cursor.Current = Cursors.WaitCursor
        Dim i As Integer
        For i = 0 To lstvwDocumentToBeRestored.Items.Count - 1
            lstvwDocumentToBeRestored.Items(i).Selected = False
        Next i
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub btnRemoveToBeRestored_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemoveToBeRestored.Click
        RemoveToBeRestore()
    End Sub

    ''' <summary>
    ''' Removes the selected rows of the to-be-restored list while a progress dialog is shown. The
    ''' dialog and the cursor are reset in Finally, so they are restored even if removal fails.
    ''' </summary>
    Private Sub RemoveToBeRestore()
        Cursor.Current = Cursors.WaitCursor
        Dim frmMessage As New FrmMessageCo
        Try
            frmMessage.Show("Removing documents, please wait...", ContentAlignment.MiddleLeft, True, False, 100)
            lstvwDocumentToBeRestored.BeginUpdate()
            ' Removing a row also drops it from SelectedItems. Counting down keeps the remaining
            ' indices valid: with 3 selected, indices 2, 1, 0 each still point at a selected row,
            ' whereas counting up would skip rows.
            For i As Integer = lstvwDocumentToBeRestored.SelectedItems.Count - 1 To 0 Step -1
                lstvwDocumentToBeRestored.SelectedItems(i).Remove()
            Next
            lstvwDocumentToBeRestored.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            frmMessage.Close()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnRestoreFromBackup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRestoreFromBackup.Click
        RestoreFromBackup()
    End Sub

    ''' <summary>
    ''' Checks and then starts a restore from the path typed in txtRestoreFrom. CanRestore gets that
    ''' path plus three variables that start as Nothing. On True, the originating and backup file
    ''' paths it leaves in them go to StartRestore. On any other result, the text left in outMessage
    ''' is shown instead.
    ''' </summary>
    Private Sub RestoreFromBackup()
        ' Used only as the value True that CanRestore's result is compared with.
        Dim blnOK As Boolean = True
        Dim strPath As String = txtRestoreFrom.Text
        Dim outOriginatingPath As String = Nothing
        Dim outBackupFilePath As String = Nothing
        Dim outMessage As String = Nothing

        If CanRestore(strPath, outOriginatingPath, outBackupFilePath, outMessage) = blnOK Then
            StartRestore(strPath, outOriginatingPath, outBackupFilePath)
        Else
            ' A refusal is shown as information rather than an error, and nothing is started.
            MessageBox.Show(outMessage, "Cannot Restore", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

End Class
