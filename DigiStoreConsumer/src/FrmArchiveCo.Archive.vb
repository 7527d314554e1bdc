' Manages the archive side of a form with two document lists: lstvwDocument for current documents
' and lstvwDocumentArchive for archived ones. InitDocumentListViewColumnArchive builds the archive
' list's columns, partly from the first row of the client configuration dataset mdsClientConfig,
' and code elsewhere reads sub-items by position through DocumentListViewColumnEnum. Archiving
' asks for confirmation, sends each selected record number to a ClsArchiveAp built from
' mdsDigiUser, and then moves the same ListViewItem objects into the archive list without
' reloading. Restoring follows the same confirmation path through UnarchiveDigiDoc, column clicks
' re-sort either list in alternating direction, and the show-all buttons repopulate the lists.
Imports DigiStore.Application.ClsArchiveAp
Imports DigiStore.DataSets
Imports DigiStore.DataSets.ClsDigiUserDs
Imports DigiStore.DataSets.ClsClientConfigurationDs
Imports DigiStore.Common


Partial Friend Class FrmArchiveCo
    Inherits System.Windows.Forms.Form

#Region " Constants / Variables "
#End Region

#Region " Private Sub "


    '***********************************************************************
    '******************* Document List View Subroutine *********************
    '***********************************************************************
    Private Sub InitDocumentListViewColumnArchive()
        ' Rebuilds the archive list's columns in a fixed order. The fixed headers take the names
        ' of DocumentListViewColumnEnum members, while the Index and UserRef headers come from the
        ' Configuration table's first row. A column given width 0 stays in the list, so its
        ' sub-item text can still be read even though the user cannot see it.
        Dim objColHdr As System.Windows.Forms.ColumnHeader

        With lstvwDocumentArchive
            ' Clearing first lets this run again without doubling the columns. Each header below
            ' is appended, so its position equals the number of columns added before it.
            Call .Columns.Clear()

            ' The first column has empty text and zero width. It occupies position 0, which a
            ' ListViewItem fills with its own Text, so the data columns start at sub-item 1.
            objColHdr = New ColumnHeader
            With objColHdr
                .Text = ""
                .TextAlign = HorizontalAlignment.Center
                .Width = 0
            End With
            Call .Columns.Add(objColHdr)

            ' Lookups such as SubItems(DocumentListViewColumnEnum.RecNum) go by position. Items
            ' moved into this list keep their sub-items, so this column order has to match both
            ' the enum and the layout those items were built with. Inserting or reordering any
            ' column shifts every such lookup.
            objColHdr = New ColumnHeader
            With objColHdr
                .Text = FrmArchiveCo.DocumentListViewColumnEnum.RecNum.ToString()
                .TextAlign = HorizontalAlignment.Left
                .Width = 0
            End With
            Call .Columns.Add(objColHdr)

            objColHdr = New ColumnHeader
            With objColHdr
                .Text = FrmArchiveCo.DocumentListViewColumnEnum.OwnerRecNum.ToString()
                .TextAlign = HorizontalAlignment.Left
                .Width = 0
            End With
            Call .Columns.Add(objColHdr)

            objColHdr = New ColumnHeader
            With objColHdr
                .Text = FrmArchiveCo.DocumentListViewColumnEnum.OwnerName.ToString()
                .TextAlign = HorizontalAlignment.Left
                .Width = 100
            End With
            Call .Columns.Add(objColHdr)

            objColHdr = New ColumnHeader
            With objColHdr
                ' The three Index headings are read from row 0 of the Configuration table. Table
                ' and column names are resolved through GetTableName and GetColumnName, and the
                ' cell passes through ModCommon.GetDBStringValue before it becomes the header
                ' text.
                .Text = ModCommon.GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index1Text)))
                .TextAlign = HorizontalAlignment.Left
                .Width = 85
            End With
            Call .Columns.Add(objColHdr)

            objColHdr = New ColumnHeader
            With objColHdr
                .Text = ModCommon.GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index2Text)))
                .TextAlign = HorizontalAlignment.Left
                .Width = 85
            End With
            Call .Columns.Add(objColHdr)

            objColHdr = New ColumnHeader
            With objColHdr
                .Text = ModCommon.GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index3Text)))
                .TextAlign = HorizontalAlignment.Left
                .Width = 85
            End With
            Call .Columns.Add(objColHdr)

            objColHdr = New ColumnHeader
            With objColHdr
                ' DocGuid, VersionMajor and VersionMinor are kept as zero-width columns, so their
                ' values travel with each item without being displayed.
                .Text = FrmArchiveCo.DocumentListViewColumnEnum.DocGuid.ToString()
                .TextAlign = HorizontalAlignment.Left
                .Width = 0
            End With
            Call .Columns.Add(objColHdr)

            objColHdr = New ColumnHeader
            With objColHdr
                .Text = FrmArchiveCo.DocumentListViewColumnEnum.Name.ToString()
                .TextAlign = HorizontalAlignment.Left
                .Width = 100
            End With
            Call .Columns.Add(objColHdr)

            objColHdr = New ColumnHeader
            With objColHdr
                .Text = FrmArchiveCo.DocumentListViewColumnEnum.VersionMajor.ToString()
                .TextAlign = HorizontalAlignment.Left
                .Width = 0
            End With
            Call .Columns.Add(objColHdr)

            objColHdr = New ColumnHeader
            With objColHdr
                .Text = FrmArchiveCo.DocumentListViewColumnEnum.VersionMinor.ToString()
                .TextAlign = HorizontalAlignment.Left
                .Width = 0
            End With
            Call .Columns.Add(objColHdr)

            objColHdr = New ColumnHeader
            With objColHdr
                .Text = FrmArchiveCo.DocumentListViewColumnEnum.DocumentDate.ToString()
                .TextAlign = HorizontalAlignment.Left
                .Width = 100
            End With
            Call .Columns.Add(objColHdr)

            objColHdr = New ColumnHeader
            With objColHdr
                .Text = FrmArchiveCo.DocumentListViewColumnEnum.Remark.ToString()
                .TextAlign = HorizontalAlignment.Left
                .Width = 100
            End With
            Call .Columns.Add(objColHdr)

            objColHdr = New ColumnHeader
            ' The ten UserRef columns all follow one pattern. When at least one configuration row
            ' exists, the heading is UserRefNText and the width depends on UserRefNVisible. When
            ' there is none, the heading comes from the matching lblUserDefinedN label and the
            ' column is shown at width 85.
            If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
                With objColHdr
                    .Text = ModCommon.GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Text)))
                    .TextAlign = HorizontalAlignment.Left
                    ' A visible flag of 0 hides the column by giving it width 0, and any other
                    ' integer, such as 1 or 2, gives width 85. For example, UserRef1Visible = 0
                    ' produces a titled column that the user cannot see but that still holds data.
                    If ModCommon.GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Visible))) = 0 Then
                        .Width = 0
                    Else
                        .Width = 85
                    End If

                End With
            Else
                ' The fallback leaves TextAlign at the ColumnHeader default and takes the heading
                ' from the form's own label. This keeps the same number and order of columns
                ' whether or not configuration data exists.
                With objColHdr
                    .Text = lblUserDefined1.Text
                    .Width = 85
                End With
            End If
            ' Each UserRef header is added even when hidden, so the columns after it keep fixed
            ' positions.
            Call .Columns.Add(objColHdr)
            objColHdr = New ColumnHeader
            If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
                With objColHdr
                    .Text = ModCommon.GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Text)))
                    .TextAlign = HorizontalAlignment.Left
                    If ModCommon.GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Visible))) = 0 Then
                        .Width = 0
                    Else
                        .Width = 85
                    End If

                End With
            Else
                With objColHdr
                    .Text = lblUserDefined2.Text
                    .Width = 85
                End With
            End If
            Call .Columns.Add(objColHdr)
            objColHdr = New ColumnHeader()
            If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
                With objColHdr
                    .Text = ModCommon.GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Text)))
                    .TextAlign = HorizontalAlignment.Left
                    If ModCommon.GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Visible))) = 0 Then
                        .Width = 0
                    Else
                        .Width = 85
                    End If

                End With
            Else
                With objColHdr
                    .Text = lblUserDefined3.Text
                    .Width = 85
                End With
            End If
            Call .Columns.Add(objColHdr)
            objColHdr = New ColumnHeader()
            If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
                With objColHdr
                    .Text = ModCommon.GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Text)))
                    .TextAlign = HorizontalAlignment.Left
                    If ModCommon.GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Visible))) = 0 Then
                        .Width = 0
                    Else
                        .Width = 85
                    End If

                End With
            Else
                With objColHdr
                    .Text = lblUserDefined4.Text
                    .Width = 85
                End With
            End If
            Call .Columns.Add(objColHdr)
            objColHdr = New ColumnHeader()
            If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
                With objColHdr
                    .Text = ModCommon.GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Text)))
                    .TextAlign = HorizontalAlignment.Left
                    If ModCommon.GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Visible))) = 0 Then
                        .Width = 0
                    Else
                        .Width = 85
                    End If

                End With
            Else
                With objColHdr
                    .Text = lblUserDefined5.Text
                    .Width = 85
                End With
            End If
            Call .Columns.Add(objColHdr)
            objColHdr = New ColumnHeader()
            If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
                With objColHdr
                    .Text = ModCommon.GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Text)))
                    .TextAlign = HorizontalAlignment.Left
                    If ModCommon.GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Visible))) = 0 Then
                        .Width = 0
                    Else
                        .Width = 85
                    End If

                End With
            Else
                With objColHdr
                    .Text = lblUserDefined6.Text
                    .Width = 85
                End With
            End If
            Call .Columns.Add(objColHdr)
            objColHdr = New ColumnHeader()
            If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
                With objColHdr
                    .Text = ModCommon.GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Text)))
                    .TextAlign = HorizontalAlignment.Left
                    If ModCommon.GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Visible))) = 0 Then
                        .Width = 0
                    Else
                        .Width = 85
                    End If

                End With
            Else
                With objColHdr
                    .Text = lblUserDefined7.Text
                    .Width = 85
                End With
            End If
            Call .Columns.Add(objColHdr)
            objColHdr = New ColumnHeader()
            If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
                With objColHdr
                    .Text = ModCommon.GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Text)))
                    .TextAlign = HorizontalAlignment.Left
                    If ModCommon.GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Visible))) = 0 Then
                        .Width = 0
                    Else
                        .Width = 85
                    End If

                End With
            Else
                With objColHdr
                    .Text = lblUserDefined8.Text
                    .Width = 85
                End With
            End If
            Call .Columns.Add(objColHdr)
            objColHdr = New ColumnHeader()
            If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
                With objColHdr
                    .Text = ModCommon.GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Text)))
                    .TextAlign = HorizontalAlignment.Left
                    If ModCommon.GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Visible))) = 0 Then
                        .Width = 0
                    Else
                        .Width = 85
                    End If

                End With
            Else
                With objColHdr
                    .Text = lblUserDefined9.Text
                    .Width = 85
                End With
            End If
            Call .Columns.Add(objColHdr)
            objColHdr = New ColumnHeader()
            If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
                With objColHdr
                    .Text = ModCommon.GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Text)))
                    .TextAlign = HorizontalAlignment.Left
                    If ModCommon.GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Visible))) = 0 Then
                        .Width = 0
                    Else
                        .Width = 85
                    End If

                End With
            Else
                With objColHdr
                    .Text = lblUserDefined10.Text
                    .Width = 85
                End With
            End If
            Call .Columns.Add(objColHdr)

            ' The audit columns come after the ten user-defined ones, so their positions depend on
            ' all ten UserRef columns above having been added.
            objColHdr = New ColumnHeader
            With objColHdr
                .Text = FrmArchiveCo.DocumentListViewColumnEnum.CreatedBy.ToString()
                .TextAlign = HorizontalAlignment.Left
                .Width = 75
            End With
            Call .Columns.Add(objColHdr)

            objColHdr = New ColumnHeader
            With objColHdr
                .Text = FrmArchiveCo.DocumentListViewColumnEnum.CreatedOn.ToString()
                .TextAlign = HorizontalAlignment.Left
                .Width = 100
            End With
            Call .Columns.Add(objColHdr)

            objColHdr = New ColumnHeader
            With objColHdr
                .Text = FrmArchiveCo.DocumentListViewColumnEnum.LastModifiedBy.ToString()
                .TextAlign = HorizontalAlignment.Left
                .Width = 75
            End With
            Call .Columns.Add(objColHdr)

            objColHdr = New ColumnHeader
            With objColHdr
                .Text = FrmArchiveCo.DocumentListViewColumnEnum.LastModifiedOn.ToString()
                .TextAlign = HorizontalAlignment.Left
                .Width = 100
            End With
            Call .Columns.Add(objColHdr)
        End With

    End Sub

#End Region

#Region " Event Handles "

    ''' <summary>
    ''' Re-sorts the current document list on the clicked column, switching between descending and
    ''' ascending each time this handler runs.
    ''' </summary>
    Private Sub lstvwDocument_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvwDocument.ColumnClick
        '---show the wait form---
        Dim frmWait As FrmMessageCo

        ' Static keeps this flag across calls, and it belongs to this handler only. One flag
        ' covers every column of this list, so the first click on any column sorts descending and
        ' sets the flag to True, and a following click on a different column sorts that column
        ' ascending.
        Static boolDocumentAscending As Boolean = False

        Try
            frmWait = New FrmMessageCo()
            ' The wait form is shown before sorting and closed in Finally, so it is dismissed
            ' whether the sort succeeds or throws.
            frmWait.Show("Sorting document, please wait...", ContentAlignment.MiddleCenter, False, False, 100)

            Cursor.Current = Cursors.WaitCursor

            If boolDocumentAscending = True Then
                ' Assigning ListViewItemSorter makes the ListView sort immediately with the new
                ' comparer, so no separate Sort call is needed.
                lstvwDocument.ListViewItemSorter = New ClsSortListViewAsc(e.Column)
                boolDocumentAscending = False
            Else
                lstvwDocument.ListViewItemSorter = New ClsSortListViewDesc(e.Column)
                boolDocumentAscending = True
            End If
        Catch ex As Exception
            ' Exceptions raised while sorting are shown to the user and not rethrown.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            '---close the wait form---
            frmWait.Close()

            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same toggle as lstvwDocument_ColumnClick but keeps its own static flag, so sorting
    ''' the archive list does not change the direction used by the current list.
    ''' </summary>
    Private Sub lstvwDocumentArchive_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvwDocumentArchive.ColumnClick
        '---show the wait form---
        Dim frmWait As FrmMessageCo

        Static bolDocumentArchiveAscending As Boolean = False
        Try
            frmWait = New FrmMessageCo()
            frmWait.Show("Sorting document, please wait...", ContentAlignment.MiddleCenter, False, False, 100)

            Cursor.Current = Cursors.WaitCursor

            ' e.Column is the clicked column's position, which the sorter uses to compare items by
            ' that sub-item.
            If bolDocumentArchiveAscending = True Then
                lstvwDocumentArchive.ListViewItemSorter = New ClsSortListViewAsc(e.Column)
                bolDocumentArchiveAscending = False
            Else
                lstvwDocumentArchive.ListViewItemSorter = New ClsSortListViewDesc(e.Column)
                bolDocumentArchiveAscending = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            '---close the wait form---
            frmWait.Close()

            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Call Me.Close()
    End Sub
    ''' <summary>
    ''' Show All reloads both lists, not just the current one.
    ''' </summary>
    Private Sub btnShowAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowAll.Click
        Call ShowAll()
    End Sub

    Private Sub ShowAll()
        Try
            Cursor.Current = Cursors.WaitCursor

            ' The two reloads run in order. If PopulateDigiDocumentData throws, control jumps to
            ' Catch and the archive list is not reloaded.
            Call PopulateDigiDocumentData()
            Call PopulateDigiDocumentDataArchive()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Reloads only the archive list, leaving the current list and its selection untouched.
    ''' </summary>
    Private Sub btnShowAllArchive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnbtnShowAllArchive.Click
        Try
            Cursor.Current = Cursors.WaitCursor

            Call PopulateDigiDocumentDataArchive()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Archive()
    End Sub

    ''' <summary>
    ''' Confirms, then archives the items selected in lstvwDocument. There is no Catch here, so
    ''' Finally only restores the cursor before any exception reaches the click handler.
    ''' </summary>
    Private Sub Archive()
        Dim intIndex As Integer
        Dim intSelectedItemCount As Integer
        Dim strConfirmMsg As String

        Cursor.Current = Cursors.WaitCursor

        Try
            intSelectedItemCount = 0

            ' strConfirmMsg starts unassigned, and the & operator treats a Nothing string as
            ' empty, so the message is just this sentence.
            strConfirmMsg = strConfirmMsg & "Are you sure you want to archive the selected documents? "

            ' Counts the selected items by scanning every item; only whether the count is above
            ' zero is used.
            For intIndex = 0 To lstvwDocument.Items.Count() - 1
                If lstvwDocument.Items.Item(intIndex).Selected = True Then
                    intSelectedItemCount = intSelectedItemCount + 1
                End If
            Next

            ' With nothing selected, a prompt is shown and ArchiveDigiDoc is skipped. Answering No
            ' to the confirmation does nothing.
            If intSelectedItemCount > 0 Then

                If MessageBox.Show(strConfirmMsg, "Archive", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Call ArchiveDigiDoc()
                End If
            Else
                MessageBox.Show("Please select a document to archive.", "Select A Document", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' btnRemove runs Restore, which is the unarchive path.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Restore()
    End Sub

    ''' <summary>
    ''' Mirrors Archive for the archive list. It counts the selected items in lstvwDocumentArchive
    ''' and, after a Yes, hands off to UnarchiveDigiDoc.
    ''' </summary>
    Private Sub Restore()
        Dim intIndex As Integer
        Dim intSelectedItemCount As Integer
        Dim strConfirmMsg As String

        Cursor.Current = Cursors.WaitCursor

        Try
            intSelectedItemCount = 0

            ' Same as in Archive: the & operator on the unassigned string yields just this
            ' sentence.
            strConfirmMsg = strConfirmMsg & "Are you sure you want to restore the selected documents? "

            For intIndex = 0 To lstvwDocumentArchive.Items.Count() - 1
                If lstvwDocumentArchive.Items.Item(intIndex).Selected = True Then
                    intSelectedItemCount = intSelectedItemCount + 1
                End If
            Next

            If intSelectedItemCount > 0 Then

                ' The dialog caption is "UnArchive", while the empty-selection prompt below says
                ' "unarchive".
                If MessageBox.Show(strConfirmMsg, "UnArchive", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Call UnarchiveDigiDoc()
                End If
            Else
                MessageBox.Show("Please select a document to unarchive.", "Select A Document", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


#End Region

#Region " Private Functions "

    ''' <summary>
    ''' For each selected item in lstvwDocument, archives the record through ClsArchiveAp and then
    ''' moves that same ListViewItem into lstvwDocumentArchive. The archive list therefore updates
    ''' without reloading any data.
    ''' </summary>
    Private Sub ArchiveDigiDoc()
        Dim intDocRecNum As Integer
        Dim intIndex As Integer
        Dim objArchiveAp As DigiStore.Application.ClsArchiveAp
        Dim objListViewItem As ListViewItem

        Try
            ' A single ClsArchiveAp, built with the user dataset mdsDigiUser, serves every item in
            ' the loop.
            objArchiveAp = New DigiStore.Application.ClsArchiveAp(mdsDigiUser)

            ' Walks the selection from last to first because removing an item also drops it from
            ' SelectedItems. With three items selected, indices 2, 1 and 0 each stay valid after
            ' every removal. Counting upward would skip the second item and then run past the end.
            For intIndex = lstvwDocument.SelectedItems.Count - 1 To 0 Step -1

                ' The record number is parsed with CInt from the RecNum sub-item's text. Text that
                ' is not numeric throws, which ends the loop in the Catch below.
                intDocRecNum = CInt(lstvwDocument.SelectedItems(intIndex).SubItems(DocumentListViewColumnEnum.RecNum).Text)

                ' The archive call runs before the item is moved, so if it throws, this item stays
                ' in the current list. Items handled in earlier iterations stay moved.
                Call objArchiveAp.ArchiveDigiDocument(intDocRecNum)

                ' The reference is saved before removal because afterwards SelectedItems(intIndex)
                ' no longer points to this item.
                objListViewItem = lstvwDocument.SelectedItems(intIndex)
                ' A ListViewItem can belong to only one ListView, so it must be removed from
                ' lstvwDocument before Items.Add places it in the archive list. Adding it first
                ' raises an exception.
                lstvwDocument.SelectedItems(intIndex).Remove()

                ' The moved item keeps all its sub-items, which is why the archive list's column
                ' positions must line up with those of the current list.
                lstvwDocumentArchive.Items.Add(objListViewItem)

            Next
        Catch ex As Exception
            ' Any failure ends the loop and is reported with an Information icon rather than the
            ' Error icon used elsewhere. Selected items not yet reached stay in the current list,
            ' unarchived.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

#End Region

End Class
