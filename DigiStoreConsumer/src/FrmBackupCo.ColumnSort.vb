' Handles column-header clicks on four list views by sorting their items on the clicked column,
' switching between descending and ascending order on each click. Each handler shows a wait
' message and wait cursor. It then sets the list view's item sorter to a new ClsSortListViewAsc or
' ClsSortListViewDesc built from the clicked column index, and closes the message and restores the
' cursor in a Finally block. The sort direction is kept in one Static Boolean per handler, so it
' lasts between clicks on the same list view, is shared by all of that list's columns, and is
' separate for each list view. Errors are shown in a message box.
Partial Friend Class FrmBackupCo
    Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Column positions of the document list, numbered upward from RecNum = 1, so LastModifiedOn has
   ''' the value 26.
   ''' </summary>
   Private Enum DocumentListViewColumnEnum
      RecNum = 1
      OwnerRecNum
      OwnerName
      IndexLevel1
      IndexLevel2
      IndexLevel3
      DocGuid
      Name
      VersionMajor
      VersionMinor
      DocumentDate
      Remark
      IndexLevel4
      IndexLevel5
      IndexLevel6
      IndexLevel7
      IndexLevel8
      IndexLevel9
      IndexLevel10
      IndexLevel11
      IndexLevel12
      IndexLevel13
      CreatedBy
      CreatedOn
      LastModifiedBy
      LastModifiedOn
   End Enum

#Region " Windows form designer support code "

#End Region

   Private Sub lstvwDocument_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvwDocument.ColumnClick
      ' Static keeps this flag between calls of this handler only, starting at False.
      Static sortNeeded As Boolean = False
      Dim SORT_ASC As Boolean = True
      Dim frmMsg As FrmMessageCo

      Try
         frmMsg = New FrmMessageCo
         frmMsg.Show("Sorting document, please wait...", ContentAlignment.MiddleCenter, False, False, 100)
         System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
         ' On the first click sortNeeded is False, so False = True fails and the descending branch
         ' runs, setting the flag True; the next click on any column of this list then sorts
         ' ascending and resets the flag.
         If (sortNeeded = SORT_ASC) Then
            ' Setting ListViewItemSorter makes the list view re-sort at once, which is why the
            ' wait message and cursor are shown before this step.
            lstvwDocument.ListViewItemSorter = New ClsSortListViewAsc(e.Column)
            sortNeeded = False
         Else
            lstvwDocument.ListViewItemSorter = New ClsSortListViewDesc(e.Column)
            sortNeeded = True
         End If
      Catch ex As Exception
         MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Finally
         ' Runs on both success and failure, so the message form is closed and the default cursor
         ' restored either way.
         frmMsg.Close()
         System.Windows.Forms.Cursor.Current = Cursors.Default
      End Try

   End Sub

   Private Sub lstvwDocumentToBeBackuped_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvwDocumentToBeBackuped.ColumnClick
      ' Has its own flag, separate from the other list views' handlers, and uses the same
      ' descending-first toggle as lstvwDocument_ColumnClick.
      Static sortNeeded As Boolean = False
      Dim SORT_ASC As Boolean = True
      Dim frmMsg As FrmMessageCo

      Try
         frmMsg = New FrmMessageCo
         frmMsg.Show("Sorting document, please wait...", ContentAlignment.MiddleCenter, False, False, 100)
         System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
         If (sortNeeded = SORT_ASC) Then
            lstvwDocumentToBeBackuped.ListViewItemSorter = New ClsSortListViewAsc(e.Column)
            sortNeeded = False
         Else
            lstvwDocumentToBeBackuped.ListViewItemSorter = New ClsSortListViewDesc(e.Column)
            sortNeeded = True
         End If
      Catch ex As Exception
         MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Finally
         frmMsg.Close()
         System.Windows.Forms.Cursor.Current = Cursors.Default
      End Try
   End Sub

   Private Sub lstvwDocumentAvailableBackup_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvwDocumentAvailableBackup.ColumnClick
      ' Has its own direction flag and follows the same toggle as the other handlers.
      Static sortNeeded As Boolean = False
      Dim SORT_ASC As Boolean = True
      Dim frmMsg As FrmMessageCo

      Try
         frmMsg = New FrmMessageCo
         frmMsg.Show("Sorting document, please wait...", ContentAlignment.MiddleCenter, False, False, 100)
         System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
         If (sortNeeded = SORT_ASC) Then
            lstvwDocumentAvailableBackup.ListViewItemSorter = New ClsSortListViewAsc(e.Column)
            sortNeeded = False
         Else
            lstvwDocumentAvailableBackup.ListViewItemSorter = New ClsSortListViewDesc(e.Column)
            sortNeeded = True
         End If
      Catch ex As Exception
         MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
         ' The Finally block still runs before the method exits, closing the message and restoring
         ' the cursor.
         Exit Sub
      Finally
         frmMsg.Close()
         System.Windows.Forms.Cursor.Current = Cursors.Default
      End Try
   End Sub

   Private Sub lstvwDocumentToBeRestored_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvwDocumentToBeRestored.ColumnClick
      ' Has its own direction flag, so sorting this list does not affect the direction used by the
      ' other three lists.
      Static sortNeeded As Boolean = False
      Dim SORT_ASC As Boolean = True
      Dim frmMsg As FrmMessageCo

      Try
         frmMsg = New FrmMessageCo
         frmMsg.Show("Sorting document, please wait...", ContentAlignment.MiddleCenter, False, False, 100)
         System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
         If (sortNeeded = SORT_ASC) Then
            lstvwDocumentToBeRestored.ListViewItemSorter = New ClsSortListViewAsc(e.Column)
            sortNeeded = False
         Else
            lstvwDocumentToBeRestored.ListViewItemSorter = New ClsSortListViewDesc(e.Column)
            sortNeeded = True
         End If
      Catch ex As Exception
         MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Finally
         frmMsg.Close()
         System.Windows.Forms.Cursor.Current = Cursors.Default
      End Try
   End Sub

End Class
