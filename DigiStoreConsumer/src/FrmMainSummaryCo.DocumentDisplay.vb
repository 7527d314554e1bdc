' Fills the document list view from document master data and opens the selected document for
' viewing. The DataSet overload either filters out archived rows and passes the array to the
' DataRow overload, or loads the DocumentMaster table itself. Both overloads build one checked
' ListViewItem per row, with 26 subitems in the same fixed column order. They load under a
' cancellable progress form and yield to the message loop once per 16 rows. View reads the DocGuid
' and RecNum back from the first selected item by column index, so it depends on that column
' order.
Option Strict Off
Option Explicit On 
Imports DigiStore.DataSets
Imports DigiStore.Application

Partial Friend Class FrmMainSummaryCo
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Loads document master rows into lstvwDocument. When archives are hidden, it only builds a
	''' filtered row array, hands it to the DataRow overload and returns; no progress form is
	''' created on that path. Otherwise it walks every row of the DocumentMaster table and adds each
	''' one.
	''' </summary>
	Private Sub DisplayDigiDocumentData(ByVal vdsDigiDocMaster As ClsDocumentDs)
		Dim mblnTrue As Boolean = True
		' Batch size for redraws and cancel checks. The counter must exceed 15 before the method
		' yields, so the list repaints and Cancel is polled once per 16 rows.
		Const mcintPopulateDataView As Integer = 15
		
		Dim _oFrmMessage As FrmMessageCo
		
		Dim mdtbDigiDocumentDetail As DataTable
		Dim mintPopulateCount As Integer
		Dim mintRowCounter As Integer
		Dim mintLoopCount As Integer
		Dim mlstviwItem As ListViewItem
		Dim mlstviwSubItem As ListViewItem.ListViewSubItem
		
		If chkShowArchive.Checked = False Then
			' The filter keeps only rows whose Archive column equals 0. For example, 10 rows with
			' 3 archived become a 7-row array, so the other overload's archive count finds nothing
			' to subtract. That overload's no-match message appears only when this array is empty.
			Dim _adrDocument As DataRow() = vdsDigiDocMaster.Tables(0).Select(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.Archive) & " = 0")
			DisplayDigiDocumentData(_adrDocument)
			Exit Sub
		End If
		
		' The progress form is created only on the show-archive path and is closed in Finally on
		' every exit, including cancel and exceptions.
		_oFrmMessage = New FrmMessageCo
		_oFrmMessage.Show("Loading document, please wait...", System.Drawing.ContentAlignment.MiddleCenter, True, False, 100)
		Try 
			' Clearing happens inside the Try, so a failure later in the load still closes the
			' progress form.
			lstvwDocument.Items.Clear()
			
			' This path takes the table by its DocumentMaster name, while the filter above reads
			' Tables(0).
			mdtbDigiDocumentDetail = vdsDigiDocMaster.Tables(vdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster))
			
			mintLoopCount = mdtbDigiDocumentDetail.Rows.Count
			' BeginUpdate suspends repainting while items are added. Each BeginUpdate is matched
			' by EndUpdate at a batch boundary, on cancel or in Finally.
			lstvwDocument.BeginUpdate()
			For mintRowCounter = 0 To mintLoopCount - 1
				' The progress text is set before the batch check, so the repaint at a yield shows
				' the current row. For example, with 40 rows it shows "16 of 40" at the first
				' yield.
				_oFrmMessage.AppendMessage = (mintRowCounter + 1).ToString & " of " & CType(mintLoopCount, String)
				mintPopulateCount += 1
				' Worked count for 40 rows: the counter reaches 16 at 1-based rows 16 and 32. The
				' method yields there and resets to 0, so the counter restarts at 1 on the next
				' row.
				If mintPopulateCount > mcintPopulateDataView Then
					lstvwDocument.EndUpdate()
					' EndUpdate before DoEvents lets the rows added so far paint. It also lets the
					' progress form process a cancel click, and other events on this form,
					' including changes to chkShowArchive, can run in the middle of the load.
					System.Windows.Forms.Application.DoEvents()
					lstvwDocument.BeginUpdate()
					' On cancel the rows already added stay in the list, so the user sees a
					' partial result. Finally then closes the progress form and calls EndUpdate
					' once more.
					If _oFrmMessage.Cancel = mblnTrue Then
						lstvwDocument.EndUpdate()
						Exit Sub
					End If
					mintPopulateCount = 0
				End If
				
				Dim mblnIsShow As Boolean = True
				' The checkbox is read again for each row, not once at the start. After a DoEvents
				' yield, its current state decides whether archived rows are skipped.
				If chkShowArchive.Checked = False Then
					' CType needs a value it can convert to Integer. The value 0 shows the row, 1
					' hides it, and any other number throws. The exception leaves the method after
					' Finally closes the progress form.
					Select Case CType(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.Archive)), Integer)
						Case 0
							mblnIsShow = True
						Case 1
							mblnIsShow = False
						Case Else
							Throw New Exception("Invalid index. Source: DisplayDigiDocumentData")
					End Select
				End If
				
				If mblnIsShow = mblnTrue Then
					mlstviwItem = New ListViewItem
					' Every added row starts out checked.
					mlstviwItem.Checked = True
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					' Each cell text comes from GetDBStringValue applied to the named column of
					' the current row. The column name is looked up through GetColumnName, so the
					' code has no hard-coded column strings.
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum)))
					' SubItems(0) is the item's own empty text, so each Insert index equals the
					' current count and maps straight to its column. The inserts must stay in this
					' order, because an index past the count throws. View reads index 1 as the RecNum
					' and index 7 as the DocGuid.
					mlstviwItem.SubItems.Insert(1, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerRecNum)))
					mlstviwItem.SubItems.Insert(2, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName)))
					mlstviwItem.SubItems.Insert(3, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1)))
					mlstviwItem.SubItems.Insert(4, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2)))
					mlstviwItem.SubItems.Insert(5, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3)))
					mlstviwItem.SubItems.Insert(6, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)))
					mlstviwItem.SubItems.Insert(7, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name)))
					mlstviwItem.SubItems.Insert(8, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMajor)))
					mlstviwItem.SubItems.Insert(9, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMinor)))
					mlstviwItem.SubItems.Insert(10, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate)))
					mlstviwItem.SubItems.Insert(11, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.Remark)))
					mlstviwItem.SubItems.Insert(12, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4)))
					mlstviwItem.SubItems.Insert(13, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5)))
					mlstviwItem.SubItems.Insert(14, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6)))
					mlstviwItem.SubItems.Insert(15, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7)))
					mlstviwItem.SubItems.Insert(16, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8)))
					mlstviwItem.SubItems.Insert(17, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9)))
					mlstviwItem.SubItems.Insert(18, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10)))
					mlstviwItem.SubItems.Insert(19, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11)))
					mlstviwItem.SubItems.Insert(20, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12)))
					mlstviwItem.SubItems.Insert(21, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13)))
					mlstviwItem.SubItems.Insert(22, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedBy)))
					mlstviwItem.SubItems.Insert(23, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn)))
					mlstviwItem.SubItems.Insert(24, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedBy)))
					mlstviwItem.SubItems.Insert(25, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(mdtbDigiDocumentDetail.Rows(mintRowCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn)))
					mlstviwItem.SubItems.Insert(26, mlstviwSubItem)
					
					' The item is added only after all 26 subitems are in place, so the list never
					' holds a row with missing columns.
					lstvwDocument.Items.Add(mlstviwItem)
				End If
			Next 
		Finally
			' Closing the progress form comes first, and EndUpdate then restores painting whether
			' the loop finished, was cancelled or threw.
			_oFrmMessage.Close()
			lstvwDocument.EndUpdate()
		End Try
	End Sub
	
	''' <summary>
	''' Loads an array of document master rows into lstvwDocument. It is called from the DataSet
	''' overload when archives are hidden. It shows its own progress form for the whole call, so the
	''' no-match message and the load both run while that form is open.
	''' </summary>
	Private Sub DisplayDigiDocumentData(ByVal vdrDigiDocMaster() As System.Data.DataRow)
		Dim mblnTrue As Boolean = True
		Const mcintPopulateDataView As Integer = 15

		Dim _oFrmMessage As FrmMessageCo
		_oFrmMessage = New FrmMessageCo
		_oFrmMessage.Show("Loading document, please wait...", System.Drawing.ContentAlignment.MiddleCenter, True, False, 100)
		Dim mintPopulateCount As Integer
		Try 
			Dim mintRowCounter As Integer
			
			' When archives are hidden, rows with Archive equal to 1 are counted off the array
			' length first. If none remain, the user gets the message below and the list is left
			' untouched.
			If chkShowArchive.Checked = False Then
				Dim mintLoopCount As Integer = vdrDigiDocMaster.Length
				
				' This fresh dataset instance is used only to look up column names through
				' GetColumnName, because a bare DataRow array carries no ClsDocumentDs.
				Dim mdsDigiDocMaster As New ClsDocumentDs
				
				For mintRowCounter = 0 To mintLoopCount - 1
					' For example, an array of 5 rows with 5 archived brings the count to 0 and
					' triggers the message. Rows with any other Archive value are not subtracted
					' here.
					If CType(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.Archive)), Integer) = 1 Then
						mintLoopCount -= 1
					End If
				Next 
				
				' With archives hidden, this is reached with no row to show when the filter in the
				' other overload matched nothing. Clear has not run yet, so the list keeps its
				' previous items and Finally closes the progress form.
				If mintLoopCount = 0 Then
					MessageBox.Show("No matched document is found. " & vbCrLf & "Please change your search criteria. ", "No Document Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Exit Sub
				End If
			End If
			
			' Clearing happens only after the empty check, so an empty result keeps the previous
			' list on screen.
			lstvwDocument.Items.Clear()
			
			Dim mdsDigiDocMaster_Renamed As New ClsDocumentDs
			' The loop and its "n of m" progress total cover the full array length, not the count
			' computed above. Archived rows still count toward progress even when the per-row
			' check below skips them.
			Dim mintLoopCount_Renamed As Integer = vdrDigiDocMaster.Length
			lstvwDocument.BeginUpdate()
			
			For mintRowCounter = 0 To mintLoopCount_Renamed - 1
				_oFrmMessage.AppendMessage = (mintRowCounter + 1).ToString & " of " & CType(mintLoopCount_Renamed, String)
				mintPopulateCount += 1
				' The batching works as in the DataSet overload: it yields once per 16 rows, polls
				' Cancel and leaves a partial list if the load is cancelled.
				If mintPopulateCount > mcintPopulateDataView Then
					lstvwDocument.EndUpdate()
					System.Windows.Forms.Application.DoEvents()
					lstvwDocument.BeginUpdate()
					If _oFrmMessage.Cancel = mblnTrue Then
						lstvwDocument.EndUpdate()
						Exit Sub
					End If
					mintPopulateCount = 0
				End If
				
				Dim mblnIsShow As Boolean = True
				' The archive check is repeated for each row, because DoEvents can change
				' chkShowArchive during the load.
				If chkShowArchive.Checked = False Then
					Select Case CType(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.Archive)), Integer)
						Case 0
							mblnIsShow = True
						Case 1
							mblnIsShow = False
						Case Else
							Throw New Exception("Invalid index. Source: DisplayDigiDocumentData")
					End Select
				End If
				
				If mblnIsShow = mblnTrue Then
					Dim mlstviwItem As New ListViewItem
					mlstviwItem.Checked = True
					
					Dim mlstviwSubItem As ListViewItem.ListViewSubItem
					
					' The subitems are inserted in the same order and at the same indexes as in
					' the DataSet overload. View looks up DocGuid and RecNum by position, so the
					' two overloads must stay in step.
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum)))
					mlstviwItem.SubItems.Insert(1, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerRecNum)))
					mlstviwItem.SubItems.Insert(2, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName)))
					mlstviwItem.SubItems.Insert(3, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1)))
					mlstviwItem.SubItems.Insert(4, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2)))
					mlstviwItem.SubItems.Insert(5, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3)))
					mlstviwItem.SubItems.Insert(6, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)))
					mlstviwItem.SubItems.Insert(7, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name)))
					mlstviwItem.SubItems.Insert(8, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMajor)))
					mlstviwItem.SubItems.Insert(9, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMinor)))
					mlstviwItem.SubItems.Insert(10, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate)))
					mlstviwItem.SubItems.Insert(11, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.Remark)))
					mlstviwItem.SubItems.Insert(12, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4)))
					mlstviwItem.SubItems.Insert(13, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5)))
					mlstviwItem.SubItems.Insert(14, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6)))
					mlstviwItem.SubItems.Insert(15, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7)))
					mlstviwItem.SubItems.Insert(16, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8)))
					mlstviwItem.SubItems.Insert(17, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9)))
					mlstviwItem.SubItems.Insert(18, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10)))
					mlstviwItem.SubItems.Insert(19, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11)))
					mlstviwItem.SubItems.Insert(20, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12)))
					mlstviwItem.SubItems.Insert(21, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13)))
					mlstviwItem.SubItems.Insert(22, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedBy)))
					mlstviwItem.SubItems.Insert(23, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn)))
					mlstviwItem.SubItems.Insert(24, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedBy)))
					mlstviwItem.SubItems.Insert(25, mlstviwSubItem)
					
					mlstviwSubItem = New ListViewItem.ListViewSubItem
					mlstviwSubItem.Text = GetDBStringValue(vdrDigiDocMaster(mintRowCounter).Item(mdsDigiDocMaster_Renamed.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn)))
					mlstviwItem.SubItems.Insert(26, mlstviwSubItem)
					
					lstvwDocument.Items.Add(mlstviwItem)
				End If
			Next 
		Finally
			' Finally runs even on the early Exit Sub for the no-match case. It closes the
			' progress form there and calls EndUpdate although no BeginUpdate has run yet on that
			' path.
			_oFrmMessage.Close()
			lstvwDocument.EndUpdate()
		End Try
	End Sub
	
	''' <summary>
	''' The button only forwards to View, so the viewing steps are kept in one place.
	''' </summary>
	Private Sub btnView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnView.Click
		View()
	End Sub
	
	''' <summary>
	''' Opens the first selected document. The client configuration must be found, ViewDocument must
	''' return True for the DocGuid, and the RecNum must parse as an integer before the entry form
	''' opens. The Finally block is empty, so exceptions from these steps pass out to the caller.
	''' </summary>
	Private Sub View()
		' Passed to FrmEntryCo as its third argument; the document is always opened with this
		' value set to True.
		Const mclsAllowEdit As Boolean = True
		Try 
			' Only SelectedIndices(0) is used, so with several rows selected only the first is
			' opened.
			If lstvwDocument.SelectedIndices.Count > 0 Then
				' The configuration object is built from mdsDigiUser, and its
				' CanFindClientConfiguration result decides whether viewing proceeds at all.
				Dim mclsClientConfiguration As New ClsClientConfigurationAp(mdsDigiUser)
				If mclsClientConfiguration.CanFindClientConfiguration = True Then
					' Index 7 is filled from the DocGuid column and index 1 from RecNum in both
					' DisplayDigiDocumentData overloads. Reordering those inserts changes what is
					' passed here and what CInt parses below.
					If ViewDocument(lstvwDocument.Items.Item(lstvwDocument.SelectedIndices(0)).SubItems(DocumentListViewColumnEnum.DocGuid).Text) = True Then
						Dim mintDocumentID As Integer
						' CInt throws if the RecNum cell text is not numeric, for example if it is
						' empty. That happens after ViewDocument has already returned True.
						mintDocumentID = CInt(lstvwDocument.Items.Item(lstvwDocument.SelectedIndices(0)).SubItems(DocumentListViewColumnEnum.RecNum).Text)
						Dim mclsArchive As New ClsArchiveAp(mdsDigiUser)
						' UnArchiveDigiDocument is called with the RecNum before the entry form is
						' created. A failure here stops the form from opening.
						mclsArchive.UnArchiveDigiDocument(mintDocumentID)
						Dim _oFrmEntry As FrmEntryCo
						' The entry form receives the user data, the RecNum and the edit flag.
						' Showing it with Me as owner ties it to this form and leaves this form
						' usable.
						_oFrmEntry = New FrmEntryCo(mdsDigiUser, mintDocumentID, mclsAllowEdit)
						_oFrmEntry.Show(Me)
					Else
						' This message appears whenever ViewDocument returns False for the
						' selected DocGuid.
						MessageBox.Show("The document has been openned in other viewer. ", "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Information)
					End If
				Else
					MessageBox.Show("The client configuration not found. Please provide the configuration.", "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Information)
				End If
			Else
				MessageBox.Show("Please select a document to view.", "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Information)
				' Focus is returned to the list so the user can pick a row straight away.
				lstvwDocument.Focus()
			End If
		Finally
		End Try
	End Sub
	
	''' <summary>
	''' Closes this form from the Exit menu item.
	''' </summary>
	Private Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click
		Me.Close()
	End Sub

#Region "Windows Forms Designer Generated Code "
#End Region
End Class
