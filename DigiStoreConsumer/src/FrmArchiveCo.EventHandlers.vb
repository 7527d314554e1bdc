' Event handlers for the archive form, which keeps two list views: lstvwDocument for documents and
' lstvwDocumentArchive for archived ones. Unarchiving passes each selected archive row's record
' number to ClsArchiveAp, built from the form's mdsDigiUser, and then moves the row itself into
' the document list. Toolbar buttons are dispatched by their Tag to ShowAll, Archive, Restore or
' closing the form. The remaining handlers select or clear rows, keep search-within boxes
' unchecked while the document list is empty, toggle splitter positions, fill date boxes from a
' date dialog, and move focus from each label to its combo box. DocumentListViewColumnEnum gives
' the subitem position of each column.
Option Strict Off
Option Explicit On 
Imports System.IO.Path
Imports ProjectDigiDoc
Imports DigiStore.DataSets
Imports DigiStore.Application
Partial Friend Class FrmArchiveCo
	Inherits System.Windows.Forms.Form

#Region " Private Sub UnArchuveDigiDoc() "
	''' <summary>
	''' Unarchive the selected digidocs
	''' </summary>
	''' <remarks>
    ''' This routine will called ClsArchiveAp.UnArchiveDigiDocument() to unarchive the selected 
    ''' digidocs. The Digidoc unarchived will be removed from the Archive listview and will be added 
    ''' the Document listview.
	''' </remarks>
	Private Sub UnarchiveDigiDoc()
		Try
			' One archive object, built from the form's user dataset, handles every selected row
			' in this call.
			Dim objArchiveAp As New ClsArchiveAp(Me.mdsDigiUser)
            Dim intList As Integer

            ' The loop runs backwards because removing a row shrinks SelectedItems. With three
            ' selected rows it visits indexes 2, 1 and 0, and each removal leaves the lower
            ' indexes still valid, while a forward loop would skip rows or run past the end.
            For intList = Me.lstvwDocumentArchive.SelectedItems.Count - 1 To 0 Step -1
                ' The record number comes from subitem 1 and is converted implicitly to Integer
                ' under Option Strict Off. Non-numeric text throws and lands in the Catch below.
                Dim lngRecNum As Integer = Me.lstvwDocumentArchive.SelectedItems(intList).SubItems(DocumentListViewColumnEnum.RecNum).Text
                ' Unarchiving happens before the row is moved. If it throws, that row stays in the
                ' archive list and the loop stops, while rows already handled remain in the
                ' document list.
                objArchiveAp.UnArchiveDigiDocument(lngRecNum)
                ' A reference to the item is kept because it has to be detached from the archive
                ' list before it can be added to the document list. A ListViewItem can belong to
                ' only one ListView at a time.
                Dim objItem As ListViewItem = CType(Me.lstvwDocumentArchive.SelectedItems(intList), ListViewItem)
                Me.lstvwDocumentArchive.SelectedItems(intList).Remove()
                Me.lstvwDocument.Items.Add(objItem)
            Next
        Catch ex As Exception
			' Any failure ends the loop, so the selected rows not yet reached stay in the archive
			' list.
			MessageBox.Show(ex.Message, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
		End Try
	End Sub
#End Region

#Region " Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click "
	''' <summary>
	''' Select all the digidoc in the Document listview
	''' </summary>
	Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
		Cursor.Current = Cursors.WaitCursor
        Dim intCount As Integer
		' Each row is selected one at a time, and an empty list skips the loop.
		For intCount = 0 To Me.lstvwDocument.Items.Count - 1
			Me.lstvwDocument.Items(intCount).Selected = True
		Next
		Cursor.Current = Cursors.Default
	End Sub
#End Region

#Region " Private Sub  btnUnselectAll_Click(sender As Object, e As EventArgs) Handles btnUnselectAll.Click "
	''' <summary>
	''' Unselect all the digidoc in the Document listview
	''' </summary>
	Private Sub btnUnselectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnselectAll.Click
		Cursor.Current = Cursors.WaitCursor
        Dim intCount As Integer
		For intCount = 0 To Me.lstvwDocument.Items.Count - 1
			Me.lstvwDocument.Items(intCount).Selected = False
		Next
		Cursor.Current = Cursors.Default
	End Sub
#End Region

#Region " Private Sub btnSelectAllArchive_Click(sender As Object, e As EventArgs) Handles btnSelectAllArchive.Click "
	''' <summary>
	''' Select all the digidoc in the Archive listview
	''' </summary>
	Private Sub btnSelectAllArchive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAllArchive.Click
		Cursor.Current = Cursors.WaitCursor
        Dim intCount As Integer
		For intCount = 0 To Me.lstvwDocumentArchive.Items.Count - 1
			Me.lstvwDocumentArchive.Items(intCount).Selected = True
		Next
		Cursor.Current = Cursors.Default
	End Sub
#End Region

#Region " Private Sub btnUnselectAllArchive_Click(sender As Object, e As EventArgs) Handles btnUnselectAllArchive.Click "
	''' <summary>
	''' Unselect all the digidoc in the Archive listview
	''' </summary>
	Private Sub btnUnselectAllArchive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnselectAllArchive.Click
		Cursor.Current = Cursors.WaitCursor
        Dim intCount As Integer
		For intCount = 0 To Me.lstvwDocumentArchive.Items.Count - 1
			Me.lstvwDocumentArchive.Items(intCount).Selected = False
		Next
		Cursor.Current = Cursors.Default
	End Sub
#End Region

#Region " Private Sub ToolBar1_ButtonClick(sender As Object, e As ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick "
	''' <summary>
	''' Show the document listview according to the selected button
	''' in ToolBar button.
	''' </summary>
	Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
		' Tag is compared as an object under Option Strict Off. A button whose Tag is not 1 to 4
		' does nothing.
		Select Case e.Button.Tag
			Case 1
				ShowAll()
			Case 2
				Archive()
			Case 3
				Restore()
			Case 4
				Me.Close()
		End Select
	End Sub
#End Region

#Region " Private Sub cboOwnerName_MouseEnter(sender As Object, e As EventArgs) Handles ... "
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
		' One handler serves every listed combo box, so the tooltip is always that box's current
		' text at the moment the mouse enters, including text typed after the form loaded.
		Me.ToolTipMain.SetToolTip(sender, CType(sender, ComboBox).Text)
	End Sub
#End Region

#Region " Private Sub chkSearchWithin_CheckedChanged(sender As Object, e As EventArgs) Handles chkSearchWithin.CheckedChanged,.. "
	''' <summary>
	''' Do not check the checkbox if there is no item in the document listview 
	''' when checking the checkbox
	''' </summary>
	Private Sub chkSearchWithin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSearchWithin.CheckedChanged
		' A check is undone right away while the document list has no rows, since there is nothing
		' to search within. Setting Checked to False raises this event again, but the value no
		' longer changes, so it does not repeat.
		If Me.lstvwDocument.Items.Count = 0 Then
			Me.chkSearchWithin.Checked = False
		End If
	End Sub

	''' <summary>
	''' This second box is also tested against lstvwDocument, not the archive list.
	''' </summary>
	Private Sub chkSearchWithin2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSearchWithin2.CheckedChanged
		If Me.lstvwDocument.Items.Count = 0 Then
			Me.chkSearchWithin2.Checked = False
		End If
	End Sub
#End Region

#Region " Private Sub Splitter1_DoubleClick(sender As Object, e As EventArgs) Handles Splitter1.DoubleClick "
	Private Sub Splitter1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Splitter1.DoubleClick
		' The Static flag keeps its value between double-clicks, so the splitter alternates
		' between collapsed at 0 and 323 pixels. It tracks only the last toggle, not a position
		' the user dragged to.
		Static fShow As Boolean = True
		Dim fWidth As Integer = 323
		If fShow = True Then
			Me.Splitter1.SplitPosition = 0
			fShow = False
		Else
			Me.Splitter1.SplitPosition = fWidth
			fShow = True
		End If
	End Sub
#End Region

#Region " Private Sub Splitter2_DoubleClick(sender As Object, e As EventArgs) Handles Splitter2.DoubleClick "
	Private Sub Splitter2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Splitter2.DoubleClick
		' The split sits at half the panel width less 14 pixels. For a width of 800 that is 400 -
		' 14 = 386, and the Double result is converted to Integer on assignment.
		Me.Splitter2.SplitPosition = (((Me.PanelMain.Width)) / 2) - 14
	End Sub
#End Region

#Region " Private Sub btnGetDocumentDateFrom_Click(sender As Object, e As EventArgs) Handles btnGetDocumentDateFrom.Click "
	Private Sub btnGetDocumentDateFrom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetDocumentDateFrom.Click
		Dim objFrmDateTimeCo As New FrmDateTimeCo
		' The dialog's result is held as an Object, and Nothing means no date was chosen, so the
		' text box is left unchanged.
		Dim objDate As Object = objFrmDateTimeCo.ShowDialog
		If objDate Is Nothing = False Then
			' The date is shown as a two-digit day, abbreviated month name and four-digit year,
			' separated by hyphens.
			Me.cboDocumentDateFrom.Text = Format(CType(objDate, Date), "dd-MMM-yyyy")
		End If
	End Sub

	Private Sub btnGetDocumentDateTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetDocumentDateTo.Click
		Dim objFrmDateTimeCo As New FrmDateTimeCo
		Dim objDate As Object = objFrmDateTimeCo.ShowDialog
		If objDate Is Nothing = False Then
			Me.cboDocumentDateTo.Text = Format(CType(objDate, Date), "dd-MMM-yyyy")
		End If
	End Sub
#End Region

#Region " Private Sub lblOwnerName_Click(sender As Object, e As EventArgs) Handles lblOwnerName.Click ..."
	''' <summary>
	''' Each label click below only moves focus to the combo box beside it, so clicking a caption
	''' lets the user start typing in its field.
	''' </summary>
	Private Sub lblOwnerName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOwnerName.Click
		Me.cboOwnerName.Focus()
	End Sub

	Private Sub lblIndex1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex1.Click
		Me.cboIndex1.Focus()
	End Sub

	Private Sub lblIndex2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex2.Click
		Me.cboIndex2.Focus()
	End Sub

	Private Sub lblIndex3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex3.Click
		Me.cboIndex3.Focus()
	End Sub

	Private Sub lblDocumentName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDocumentName.Click
		Me.cboDocumentName.Focus()
	End Sub

	Private Sub lblDocumentDateFrom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDocumentDateFrom.Click
		Me.cboDocumentDateFrom.Focus()
	End Sub

	Private Sub lblDocumentDateTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDocumentDateTo.Click
		Me.cboDocumentDateTo.Focus()
	End Sub

	Private Sub lblUserDefined1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined1.Click
		Me.cboUserDefined1.Focus()
	End Sub

	Private Sub lblUserDefined2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined2.Click
		Me.cboUserDefined2.Focus()
	End Sub

	Private Sub lblUserDefined3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined3.Click
		Me.cboUserDefined3.Focus()
	End Sub

	Private Sub lblUserDefined4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined4.Click
		Me.cboUserDefined4.Focus()
	End Sub

	Private Sub lblUserDefined5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined5.Click
		Me.cboUserDefined5.Focus()
	End Sub

	Private Sub lblUserDefined6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined6.Click
		Me.cboUserDefined6.Focus()
	End Sub

	Private Sub lblUserDefined7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined7.Click
		Me.cboUserDefined7.Focus()
	End Sub

	Private Sub lblUserDefined8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined8.Click
		Me.cboUserDefined8.Focus()
	End Sub

	Private Sub lblUserDefined9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined9.Click
		Me.cboUserDefined9.Focus()
	End Sub

	Private Sub lblUserDefined10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined10.Click
		Me.cboUserDefined10.Focus()
	End Sub

	Private Sub lbCreatedDateFrom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCreatedDateFrom.Click
		Me.cboCreatedDateFrom.Focus()
	End Sub

	Private Sub lblCreatedDateTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCreatedDateTo.Click
		Me.cboCreatedDateTo.Focus()
	End Sub

	Private Sub lblLastModifiedDateFrom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLastModifiedDateFrom.Click
		Me.cboLastModifiedDateFrom.Focus()
	End Sub

	Private Sub lblLastModifiedDateTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLastModifiedDateTo.Click
		Me.cboLastModifiedDateTo.Focus()
	End Sub

	Private Sub lblKeyword_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblKeyword.Click
		Me.cboKeyword.Focus()
	End Sub
#End Region

	''' <summary>
	''' Values are subitem positions in a document row. Position 0 is the item's own text, so the
	''' numbering starts at 1. IndexLevel4 to IndexLevel13 come after Remark, so the enum order has
	''' to follow the list views' column order rather than the index-level numbering.
	''' UnarchiveDigiDoc reads RecNum from here.
	''' </summary>
	Private Enum DocumentListViewColumnEnum As Integer
		RecNum = 1
		OwnerRecNum = 2
		OwnerName = 3
		IndexLevel1 = 4
		IndexLevel2 = 5
		IndexLevel3 = 6
		DocGuid = 7
		Name = 8
		VersionMajor = 9
		VersionMinor = 10
		DocumentDate = 11
		Remark = 12
		IndexLevel4 = 13
		IndexLevel5 = 14
		IndexLevel6 = 15
		IndexLevel7 = 16
		IndexLevel8 = 17
		IndexLevel9 = 18
		IndexLevel10 = 19
		IndexLevel11 = 20
		IndexLevel12 = 21
		IndexLevel13 = 22
		CreatedBy = 23
		CreatedOn = 24
		LastModifiedBy = 25
		LastModifiedOn = 26
	End Enum

End Class
