' Fills the two document list views on this form from the DocumentMaster table of a ClsDocumentDs,
' and clears the form's search boxes. DisplayDigiDocumentData lists rows whose ArchiveFlag is 0,
' and DisplayDigiDocumentDataArchive lists rows whose flag is 1. Both follow the same steps: show
' a FrmMessageCo progress form, clear the target list, and add items between BeginUpdate and
' EndUpdate. Every 16 rows they flush the list and yield to the message loop so the progress text
' repaints and its Cancel flag can be read. Each listed row becomes a ListViewItem whose sub-items
' 1 to 26 hold the same fields in the same order in both routines.
Option Strict On
Option Explicit On 

Imports Microsoft.VisualBasic
Imports System
Imports System.ComponentModel
Imports System.Data
Imports Microsoft.Win32

Imports DigiStore.DataSets
Imports System.Runtime.CompilerServices


Partial Friend Class FrmArchiveCo
	Inherits System.Windows.Forms.Form

#Region " Display Digital Document Data "


	''' <summary>
	''' Rebuilds lstvwDocument from the DocumentMaster table, listing only rows whose ArchiveFlag is
	''' 0. A flag value other than 0 or 1 throws, and the rows already added stay in the list. A
	''' cancel from the progress form stops the loop early and leaves a partial list.
	''' </summary>
	Private Sub DisplayDigiDocumentData(ByVal vdsDigiDocMaster As ClsDocumentDs)

		' Constant compared against frmMessage.Cancel when the loop checks for a cancel request.
		Const blnTRUE As Boolean = True

		Dim intCntr As Integer
		Dim objListView As ListViewItem
		Dim objListViewSub As ListViewItem.ListViewSubItem
		Dim blnStatus As Boolean

		' The progress form is shown before the Try, so it is open before any table lookup that
		' could throw. The Finally block still closes it.
		Dim frmMessage As New FrmMessageCo()
		frmMessage.Show("Loading document, please wait...", ContentAlignment.MiddleCenter, True, False, 100)
		' The Finally block closes the progress form and ends the list update whether the loop
		' ends normally, is cancelled or throws.
		Try
			' The table and column names come from the dataset's GetTableName and GetColumnName,
			' driven by its enums, rather than from literal strings.
			Dim objTable As DataTable = vdsDigiDocMaster.Tables(vdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster))

			' The list is cleared before the loop, so a cancelled or failed load never leaves
			' items from an earlier call mixed with new ones.
			lstvwDocument.Items.Clear()

			' The total is read once and used both as the loop bound and in the progress text.
			' With zero rows the loop body never runs, the list stays empty, and the Finally block
			' still closes the progress form.
			Dim intTotalRows As Integer = objTable.Rows.Count
			lstvwDocument.BeginUpdate()

			Dim intCntrRecPc As Integer

			For intCntr = 0 To intTotalRows - 1

				' The progress counter is 1-based, so with 40 rows the first pass shows "1 of 40"
				' and the last shows "40 of 40". It counts every row, including rows the archive
				' filter skips.
				frmMessage.AppendMessage = (intCntr + 1).ToString + " of " + intTotalRows.ToString

				' The counter goes 1 to 15 over the first 15 rows, and on the 16th it reaches 16
				' and passes the test. The list is then flushed and the counter reset to 0. So the
				' list repaints and Cancel is checked once every 16 rows.
				intCntrRecPc += 1
				If intCntrRecPc > 15 Then
					' EndUpdate lets the list draw the items added so far. DoEvents then processes
					' pending window messages, which is how a click on the progress form's cancel
					' control can set Cancel while this loop runs on the UI thread.
					lstvwDocument.EndUpdate()
					System.Windows.Forms.Application.DoEvents()
					' Batching resumes before the Cancel check, so the check must close the update
					' again before leaving the loop.
					lstvwDocument.BeginUpdate()
					' Cancel is read only at these flush points. A cancel request is therefore
					' noticed up to 16 rows after it is made.
					If frmMessage.Cancel = blnTRUE Then
						lstvwDocument.EndUpdate()
						' Exit For leaves the rows added so far in the list, and the Finally block
						' then closes the progress form.
						Exit For
					Else
						intCntrRecPc = 0
					End If
				End If

				' The flag is reset for each row before the Select decides whether the row is
				' listed.
				blnStatus = True

				' CInt converts the stored ArchiveFlag to an integer. A DBNull value makes CInt
				' throw an InvalidCastException before the Select runs. Here 0 means list the row,
				' 1 means skip it, and any other value throws, which ends the whole load.
				Select Case CInt(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ArchiveFlag)))
					Case Is = 0
						blnStatus = True
					Case Is = 1
						blnStatus = False
					Case Else
						Throw New Exception("Invalid index. Source: DisplayDigiDocumentData")
				End Select

				If blnStatus = True Then

					' A new ListViewItem starts with one sub-item at index 0, which holds the
					' item's own text. That text is never set here, so the first column stays
					' blank.
					objListView = New ListViewItem()
					objListViewSub = New ListViewItem.ListViewSubItem()

					' Each field is read from the current row by its column name and converted to
					' display text through GetDBStringValue.
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum)))
					' With only sub-item 0 present, Insert(1, ...) appends at the end. Each later
					' Insert(n) also lands at the current end, so RecNum ends up at index 1 and
					' ModifiedOn at index 26.
					objListView.SubItems.Insert(1, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerRecNum)))
					objListView.SubItems.Insert(2, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName)))
					objListView.SubItems.Insert(3, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1)))
					objListView.SubItems.Insert(4, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2)))
					objListView.SubItems.Insert(5, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3)))
					objListView.SubItems.Insert(6, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					' DocGuid sits at index 7, between the third index level and the document
					' name.
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)))
					objListView.SubItems.Insert(7, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name)))
					objListView.SubItems.Insert(8, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMajor)))
					objListView.SubItems.Insert(9, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMinor)))
					objListView.SubItems.Insert(10, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					' DocumentDate, Remark, and then IndexLevel4 to IndexLevel13 follow. Index
					' levels 1 to 3 sit earlier, at positions 4 to 6, so the index levels are not
					' in one contiguous block of columns.
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate)))
					objListView.SubItems.Insert(11, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.Remark)))
					objListView.SubItems.Insert(12, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4)))
					objListView.SubItems.Insert(13, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5)))
					objListView.SubItems.Insert(14, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6)))
					objListView.SubItems.Insert(15, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7)))
					objListView.SubItems.Insert(16, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8)))
					objListView.SubItems.Insert(17, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9)))
					objListView.SubItems.Insert(18, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10)))
					objListView.SubItems.Insert(19, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11)))
					objListView.SubItems.Insert(20, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12)))
					objListView.SubItems.Insert(21, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13)))
					objListView.SubItems.Insert(22, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					' The audit fields, CreatedBy, CreatedOn, ModifiedBy and ModifiedOn, fill the
					' last four positions, 23 to 26.
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedBy)))
					objListView.SubItems.Insert(23, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn)))
					objListView.SubItems.Insert(24, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedBy)))
					objListView.SubItems.Insert(25, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn)))
					objListView.SubItems.Insert(26, objListViewSub)

					' Only rows that passed the ArchiveFlag test are added. Rows with flag 1 are
					' read but produce no item.
					lstvwDocument.Items.Add(objListView)

				End If

			Next

		Finally
			' Runs on normal completion, after Exit For, and when the flag check throws. The
			' progress form closes and the list's update batch ends in every case.
			frmMessage.Close()
			lstvwDocument.EndUpdate()
		End Try

	End Sub

#End Region

#Region " Display Archived Document Data "

	''' <summary>
	''' Rebuilds lstvwDocumentArchive from the DocumentMaster table with the ArchiveFlag test
	''' inverted: rows with 1 are listed and rows with 0 are skipped. Apart from that, the progress,
	''' batching, cancel and sub-item layout match DisplayDigiDocumentData.
	''' </summary>
	Private Sub DisplayDigiDocumentDataArchive(ByVal vdsDigiDocMaster As ClsDocumentDs)

		Const blnTRUE As Boolean = True

		Dim objListView As ListViewItem
		Dim objListViewSub As ListViewItem.ListViewSubItem
		Dim blnStatus As Boolean

		Dim frmMessage As New FrmMessageCo()
		frmMessage.Show("Loading document, please wait...", ContentAlignment.MiddleCenter, True, False, 100)
		' Here the Try begins right after the progress form is shown, so a failure in Clear or in
		' the table lookup also reaches the Finally block.
		Try
			lstvwDocumentArchive.Items.Clear()

			Dim objTable As DataTable = vdsDigiDocMaster.Tables(vdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster))

			Dim intTotalRows, intCntr As Integer
			intTotalRows = objTable.Rows.Count

			lstvwDocumentArchive.BeginUpdate()

			Dim intCntrRecPc As Integer

			' With 16 rows, the 16th pass triggers the first flush and cancel check. With 15 or
			' fewer rows, no flush or cancel check happens before the loop ends.
			For intCntr = 0 To intTotalRows - 1

				frmMessage.AppendMessage = (intCntr + 1).ToString + " of " + intTotalRows.ToString

				intCntrRecPc += 1
				If intCntrRecPc > 15 Then
					lstvwDocumentArchive.EndUpdate()
					System.Windows.Forms.Application.DoEvents()
					lstvwDocumentArchive.BeginUpdate()
					' On cancel this routine uses Exit Sub rather than Exit For. Because it is
					' inside the Try, the Finally block still closes the progress form, and the
					' items already added remain.
					If frmMessage.Cancel = blnTRUE Then
						lstvwDocumentArchive.EndUpdate()
						Exit Sub
					Else
						intCntrRecPc = 0
					End If
				End If

				blnStatus = True

				' Mapping inverted from the active-list routine: 0 skips the row and 1 lists it.
				' DBNull or any other value throws, using the same message text as
				' DisplayDigiDocumentData.
				Select Case CInt(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ArchiveFlag)))
					Case Is = 0
						blnStatus = False
					Case Is = 1
						blnStatus = True
					Case Else
						Throw New Exception("Invalid index. Source: DisplayDigiDocumentData")
				End Select

				' Compares against the constant rather than the literal True. The outcome is the
				' same as in the active-list routine.
				If blnStatus = blnTRUE Then

					' Built with the same 26-position layout as the active list, with index 0 left
					' blank, so an item from either list carries each field at the same index.
					objListView = New ListViewItem()
					objListViewSub = New ListViewItem.ListViewSubItem()

					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum)))
					objListView.SubItems.Insert(1, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerRecNum)))
					objListView.SubItems.Insert(2, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName)))
					objListView.SubItems.Insert(3, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1)))
					objListView.SubItems.Insert(4, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2)))
					objListView.SubItems.Insert(5, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3)))
					objListView.SubItems.Insert(6, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)))
					objListView.SubItems.Insert(7, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name)))
					objListView.SubItems.Insert(8, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMajor)))
					objListView.SubItems.Insert(9, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMinor)))
					objListView.SubItems.Insert(10, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate)))
					objListView.SubItems.Insert(11, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.Remark)))
					objListView.SubItems.Insert(12, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4)))
					objListView.SubItems.Insert(13, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5)))
					objListView.SubItems.Insert(14, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6)))
					objListView.SubItems.Insert(15, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7)))
					objListView.SubItems.Insert(16, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8)))
					objListView.SubItems.Insert(17, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9)))
					objListView.SubItems.Insert(18, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10)))
					objListView.SubItems.Insert(19, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11)))
					objListView.SubItems.Insert(20, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12)))
					objListView.SubItems.Insert(21, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13)))
					objListView.SubItems.Insert(22, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedBy)))
					objListView.SubItems.Insert(23, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn)))
					objListView.SubItems.Insert(24, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedBy)))
					objListView.SubItems.Insert(25, objListViewSub)

					objListViewSub = New ListViewItem.ListViewSubItem()
					objListViewSub.Text = GetDBStringValue(objTable.Rows(intCntr)(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn)))
					objListView.SubItems.Insert(26, objListViewSub)

					' Only rows with ArchiveFlag 1 reach this line. The list is repainted in
					' batches at each 16-row flush and in the Finally block.
					lstvwDocumentArchive.Items.Add(objListView)
				End If
			Next

		Finally
			frmMessage.Close()
			lstvwDocumentArchive.EndUpdate()
		End Try

	End Sub


#End Region

#Region " Button Click "
	''' <summary>
	''' Empties the text of every search-criteria box: owner, index levels 1 to 3, document name,
	''' the document, created and modified date ranges, and the ten user-defined boxes. Only each
	''' box's Text is reset. The item lists are untouched, and the keyword box is left for
	''' btnClearKeyword.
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

#End Region

#Region " Keyword - Button Click "
	''' <summary>
	''' Clears only the keyword search text and leaves the field criteria cleared by btnClearField
	''' as they are.
	''' </summary>
	Private Sub btnClearKeyword_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearKeyword.Click
		cboKeyword.Text = String.Empty
	End Sub

#End Region

End Class
