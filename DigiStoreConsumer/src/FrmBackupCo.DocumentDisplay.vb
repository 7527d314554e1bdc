' Fills the document list view lstvwDocument from document master data and supports the date
' filter combo boxes used by the search. The dataset overload of DisplayDigiDocumentData handles
' the case where archived documents are hidden by selecting only rows whose archive flag is 0 and
' passing them to the row-array overload. Otherwise it walks the whole master table itself. Both
' loops show a FrmMessageCo progress form, rebuild the list with one item per row, and yield to
' the message loop every 31 rows so the form can repaint and a cancel can be read. The date
' buttons write picked dates into the combo boxes, and the shared Validating handler checks and
' normalizes the text typed into them.
Imports DigiStore.DataSets

Partial Friend Class FrmBackupCo
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "Search"

    ''' <summary>
    ''' Takes the search result dataset and fills the list view. When chkShowArchive is unchecked,
    ''' the whole job is handed to the row-array overload. Only the checked branch loops over the
    ''' master table here. The progress form is shown inside the Else branch, so the unchecked path
    ''' uses the progress form of the other overload instead.
    ''' </summary>
    Private Sub DisplayDigiDocumentData(ByVal vdsDigiDocMaster As ClsDocumentDs)

        Dim lblnAdd As Boolean

        Dim lintCounter As Integer
        Dim ldr As DataRow()
        Dim ldt As DataTable

        If chkShowArchive.Checked = False Then
            ' DataTable.Select with the filter "<ArchiveFlag column> = 0" returns only unarchived
            ' rows. Rows whose flag is null do not match an equality filter, so they are left out
            ' as well. This reads Tables(0), while the checked branch looks the table up by its
            ' DocumentMaster name.
            ldr = vdsDigiDocMaster.Tables(0).Select(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ArchiveFlag) & " = 0")
            DisplayDigiDocumentData(ldr)
        Else
            Dim lint As Integer
            Dim lfrm As New FrmMessageCo
            ' The progress form is closed in the Finally block, so it goes away on normal
            ' completion, on cancel and on any exception thrown while building items.
            lfrm.Show("Loading document, please wait...", ContentAlignment.MiddleCenter, True, False, 100)
            Try
                Me.lstvwDocument.Items.Clear()
                ldt = vdsDigiDocMaster.Tables(vdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster))
                Dim lintTtlRow As Integer = ldt.Rows.Count

                ' BeginUpdate stops redrawing while items are added. The matching EndUpdate is in
                ' the Finally block, and each periodic yield below also pairs one.
                Me.lstvwDocument.BeginUpdate()

                For lintCounter = 0 To lintTtlRow - 1
                    ' Shows a running count on the progress form; for example, the fifth of 120
                    ' rows reads "5 of 120".
                    lfrm.AppendMessage = (lintCounter + 1).ToString & " of " & lintTtlRow
                    ' lint counts the rows handled since the last yield. It starts at 0 and
                    ' reaches 31 on row index 30, so the first yield comes after the 31st row, the
                    ' next after the 62nd, and so on.
                    lint = lint + 1
                    If lint > 30 Then
                        ' Drawing is switched back on before DoEvents so the rows added so far are
                        ' painted. DoEvents also processes clicks on the progress form, which is
                        ' how lfrm.Cancel can become True.
                        Me.lstvwDocument.EndUpdate()
                        Windows.Forms.Application.DoEvents()
                        Me.lstvwDocument.BeginUpdate()
                        If lfrm.Cancel = True Then
                            ' On cancel, the items already added stay in the list. Exit Sub still
                            ' runs the Finally block, which closes the progress form.
                            Me.lstvwDocument.EndUpdate()
                            Exit Sub
                        End If
                        lint = 0
                    End If

                    lblnAdd = True

                    ' This branch is only reached with the box checked, but DoEvents lets the user
                    ' change it mid-load. The flag test then applies to the remaining rows.
                    If chkShowArchive.Checked = False Then
                        ' A flag of 0 keeps the row and 1 skips it. Any other value throws and
                        ' ends the load, with the Finally block still closing the progress form. A
                        ' null flag makes CInt fail before the Select is reached.
                        Select Case CInt(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ArchiveFlag)))
                            Case 0 'Unchecked = 0
                                lblnAdd = True
                            Case 1 'Checked = 1
                                lblnAdd = False
                            Case Else
                                Throw New Exception("Invalid index. Source: DisplayDigiDocumentData")
                        End Select
                    End If

                    If lblnAdd = True Then
                        Dim lcolListViewItem As ListViewItem
                        Dim lcolListViewSubItem As ListViewItem.ListViewSubItem
                        ' Sub item 0 is the item's own text and is left empty here. Each Insert at
                        ' index n appends, because the previous inserts have already grown
                        ' SubItems to n entries. In Details view sub item n appears in column n,
                        ' so the order of these blocks fixes which value lands in which column.
                        lcolListViewItem = New ListViewItem

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        ' Every cell is produced by GetDBStringValue on the row's value, looked up
                        ' by the column name that ClsDocumentDs reports for each enum member.
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum)))
                        lcolListViewItem.SubItems.Insert(1, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerRecNum)))
                        lcolListViewItem.SubItems.Insert(2, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName)))
                        lcolListViewItem.SubItems.Insert(3, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1)))
                        lcolListViewItem.SubItems.Insert(4, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2)))
                        lcolListViewItem.SubItems.Insert(5, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3)))
                        lcolListViewItem.SubItems.Insert(6, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)))
                        lcolListViewItem.SubItems.Insert(7, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name)))
                        lcolListViewItem.SubItems.Insert(8, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        ' Major and minor version go into separate cells, at indexes 9 and 10.
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMajor)))
                        lcolListViewItem.SubItems.Insert(9, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMinor)))
                        lcolListViewItem.SubItems.Insert(10, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate)))
                        lcolListViewItem.SubItems.Insert(11, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.Remark)))
                        lcolListViewItem.SubItems.Insert(12, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        ' IndexLevel4 through IndexLevel13 take indexes 13 to 22, after Remark
                        ' rather than next to levels 1 to 3. Inserting a column in this sequence
                        ' shifts every later index.
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4)))
                        lcolListViewItem.SubItems.Insert(13, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5)))
                        lcolListViewItem.SubItems.Insert(14, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6)))
                        lcolListViewItem.SubItems.Insert(15, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7)))
                        lcolListViewItem.SubItems.Insert(16, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8)))
                        lcolListViewItem.SubItems.Insert(17, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9)))
                        lcolListViewItem.SubItems.Insert(18, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10)))
                        lcolListViewItem.SubItems.Insert(19, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11)))
                        lcolListViewItem.SubItems.Insert(20, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12)))
                        lcolListViewItem.SubItems.Insert(21, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13)))
                        lcolListViewItem.SubItems.Insert(22, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        ' The audit fields CreatedBy, CreatedOn, ModifiedBy and ModifiedOn fill
                        ' the last four cells, at indexes 23 to 26.
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedBy)))
                        lcolListViewItem.SubItems.Insert(23, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn)))
                        lcolListViewItem.SubItems.Insert(24, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedBy)))
                        lcolListViewItem.SubItems.Insert(25, lcolListViewSubItem)

                        lcolListViewSubItem = New ListViewItem.ListViewSubItem
                        lcolListViewSubItem.Text = GetDBStringValue(ldt.Rows(lintCounter).Item(vdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn)))
                        lcolListViewItem.SubItems.Insert(26, lcolListViewSubItem)

                        ' The item is added only after all 26 cells are filled, so a failure in
                        ' GetDBStringValue or a column lookup leaves no half-built row in the
                        ' list.
                        Me.lstvwDocument.Items.Add(lcolListViewItem)
                    End If

                Next
            Finally
                ' The form is closed before EndUpdate, so the final repaint of the list happens
                ' with the progress form already gone.
                lfrm.Close()
                Me.lstvwDocument.EndUpdate()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fills the list view from an array of document master rows, either a filtered set from the
    ''' dataset overload or rows supplied by another caller. The column layout and the batching with
    ''' yields every 31 rows match the dataset overload. Unlike that overload, every item added here
    ''' starts with its check box ticked.
    ''' </summary>
    Private Sub DisplayDigiDocumentData(ByVal vdrDigiDocMaster() As DataRow)

        Dim lblnAdd As Boolean
        Dim lfrm As New FrmMessageCo
        Dim lvdsDigiDocMaster As ClsDocumentDs
        Dim lintCounter As Integer
        Dim lintTotalRow As Integer
        ' The progress form is shown before the Try block, and every exit through the Try,
        ' including the early no-match exit, reaches lfrm.Close in the Finally block.
        lfrm.Show("Loading document, please wait...", ContentAlignment.MiddleCenter, True, False, 100)
        Dim lint As Integer
        Try
            If chkShowArchive.Checked = False Then
                lintTotalRow = vdrDigiDocMaster.Length
                ' This new, empty dataset is used only to ask GetColumnName for column names; the
                ' row data itself comes from the array.
                lvdsDigiDocMaster = New ClsDocumentDs
                For lintCounter = 0 To lintTotalRow - 1
                    ' Rows flagged 1 are marked deleted with DataRow.Delete, which acts on the
                    ' table the rows belong to, not on the array. The array keeps its length. Rows
                    ' coming from the filtered call in the dataset overload all have flag 0, so
                    ' nothing is deleted on that path.
                    If CInt(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ArchiveFlag))) = 1 Then
                        vdrDigiDocMaster(lintCounter).Delete()
                    End If
                Next
            End If

            ' An empty array shows an information box and leaves without clearing the list, so the
            ' previous results stay on screen. This also covers a search where every row is
            ' archived and archives are hidden.
            If vdrDigiDocMaster.Length = 0 Then
                MessageBox.Show("No matched document is found. " & vbCrLf & "Please change your search criteria. ", "No Document Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Me.lstvwDocument.Items.Clear()
            lvdsDigiDocMaster = New ClsDocumentDs
            lintTotalRow = vdrDigiDocMaster.Length
            ' Redrawing is suspended after the list is cleared. From here on it follows the same
            ' yield-and-cancel cycle as the dataset overload.
            Me.lstvwDocument.BeginUpdate()

            For lintCounter = 0 To lintTotalRow - 1
                lfrm.AppendMessage = (lintCounter + 1).ToString & " of " & lintTotalRow
                lint = lint + 1
                ' The same counter rule applies here: yields come after rows 31, 62 and so on, and
                ' a cancel keeps the items already added.
                If lint > 30 Then
                    Me.lstvwDocument.EndUpdate()
                    System.Windows.Forms.Application.DoEvents()
                    Me.lstvwDocument.BeginUpdate()
                    If lfrm.Cancel = True Then
                        Me.lstvwDocument.EndUpdate()
                        Exit Sub
                    End If
                    lint = 0
                End If

                lblnAdd = True

                If chkShowArchive.Checked = False Then
                    ' With archives hidden, a flag of 0 keeps the row and 1 skips it. Any other
                    ' value throws an exception that ends the load.
                    Select Case CInt(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ArchiveFlag)))
                        Case 0 'Unchecked = 0
                            lblnAdd = True
                        Case 1 'Checked = 1
                            lblnAdd = False
                        Case Else
                            Throw New Exception("Invalid index. Source: DisplayDigiDocumentData")
                    End Select
                End If

                If lblnAdd = True Then
                    Dim lcolListViewItem As ListViewItem
                    Dim lcolListViewSubItem As ListViewItem.ListViewSubItem
                    lcolListViewItem = New ListViewItem
                    ' Items built from rows start ticked. Items from the dataset overload keep the
                    ' ListViewItem default, which is unticked.
                    lcolListViewItem.Checked = True

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    ' Cells are inserted at indexes 1 to 26 in the same order as the dataset
                    ' overload, so both paths produce the same column layout.
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum)))
                    lcolListViewItem.SubItems.Insert(1, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerRecNum)))
                    lcolListViewItem.SubItems.Insert(2, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName)))
                    lcolListViewItem.SubItems.Insert(3, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1)))
                    lcolListViewItem.SubItems.Insert(4, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2)))
                    lcolListViewItem.SubItems.Insert(5, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3)))
                    lcolListViewItem.SubItems.Insert(6, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)))
                    lcolListViewItem.SubItems.Insert(7, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name)))
                    lcolListViewItem.SubItems.Insert(8, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMajor)))
                    lcolListViewItem.SubItems.Insert(9, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMinor)))
                    lcolListViewItem.SubItems.Insert(10, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate)))
                    lcolListViewItem.SubItems.Insert(11, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.Remark)))
                    lcolListViewItem.SubItems.Insert(12, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4)))
                    lcolListViewItem.SubItems.Insert(13, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5)))
                    lcolListViewItem.SubItems.Insert(14, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6)))
                    lcolListViewItem.SubItems.Insert(15, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7)))
                    lcolListViewItem.SubItems.Insert(16, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8)))
                    lcolListViewItem.SubItems.Insert(17, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9)))
                    lcolListViewItem.SubItems.Insert(18, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10)))
                    lcolListViewItem.SubItems.Insert(19, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11)))
                    lcolListViewItem.SubItems.Insert(20, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12)))
                    lcolListViewItem.SubItems.Insert(21, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13)))
                    lcolListViewItem.SubItems.Insert(22, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedBy)))
                    lcolListViewItem.SubItems.Insert(23, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn)))
                    lcolListViewItem.SubItems.Insert(24, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedBy)))
                    lcolListViewItem.SubItems.Insert(25, lcolListViewSubItem)

                    lcolListViewSubItem = New ListViewItem.ListViewSubItem
                    lcolListViewSubItem.Text = GetDBStringValue(vdrDigiDocMaster(lintCounter).Item(lvdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn)))
                    lcolListViewItem.SubItems.Insert(26, lcolListViewSubItem)

                    ' The finished item is appended to the end, so list order follows the order of
                    ' the input array.
                    Me.lstvwDocument.Items.Add(lcolListViewItem)
                End If

            Next
        Finally
            lfrm.Close()
            Me.lstvwDocument.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Opens FrmDateTimeCo and puts the chosen date into the created-from combo box. A result of
    ''' Nothing leaves the box untouched; otherwise the value goes through CDate and
    ''' ToShortDateString, so any time part is dropped and the format follows the current culture.
    ''' </summary>
    Private Sub btnCreatedFromDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreatedFromDate.Click
        Dim lfrmDate As New FrmDateTimeCo
        Dim lobjDateTime As Object

        lobjDateTime = lfrmDate.ShowDialog()
        If Not lobjDateTime Is Nothing Then
            cboCreatedDateFrom.Text = CDate(lobjDateTime).ToShortDateString
        End If
    End Sub

    ''' <summary>
    ''' Same as the created-from button, but fills the created-to combo box.
    ''' </summary>
    Private Sub btnCreatedToDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreatedToDate.Click
        Dim lfrmDate As New FrmDateTimeCo
        Dim lobjDateTime As Object

        lobjDateTime = lfrmDate.ShowDialog()
        If Not lobjDateTime Is Nothing Then
            cboCreatedDateTo.Text = CDate(lobjDateTime).ToShortDateString
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, filling the last-modified-from combo box.
    ''' </summary>
    Private Sub btnModifiedFromDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifiedFromDate.Click
        Dim lfrmDate As New FrmDateTimeCo
        Dim lobjDateTime As Object

        lobjDateTime = lfrmDate.ShowDialog()
        If Not lobjDateTime Is Nothing Then
            cboLastModifiedDateFrom.Text = CDate(lobjDateTime).ToShortDateString
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, filling the last-modified-to combo box.
    ''' </summary>
    Private Sub btnModifiedToDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifiedToDate.Click
        Dim lfrmDate As New FrmDateTimeCo
        Dim lobjDateTime As Object

        lobjDateTime = lfrmDate.ShowDialog()
        If Not lobjDateTime Is Nothing Then
            cboLastModifiedDateTo.Text = CDate(lobjDateTime).ToShortDateString
        End If
    End Sub

    ''' <summary>
    ''' Attached to the four created and modified date combo boxes. It has no body, so every key
    ''' reaches the box unchanged and checking happens only in the Validating handler.
    ''' </summary>
    Private Sub cboDate_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboLastModifiedDateTo.KeyPress, cboLastModifiedDateFrom.KeyPress, cboCreatedDateTo.KeyPress, cboCreatedDateFrom.KeyPress
    End Sub

    ''' <summary>
    ''' Shared by all six date combo boxes, including the document date pair that has no picker
    ''' button here. Empty text always passes. Text that IsDate rejects shows a message, puts focus
    ''' back on the box and sets e.Cancel, so focus cannot leave until the text is fixed or cleared.
    ''' </summary>
    Private Sub cboDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboLastModifiedDateTo.Validating, cboLastModifiedDateFrom.Validating, cboCreatedDateTo.Validating, cboCreatedDateFrom.Validating, cboDocumentDateFrom.Validating, cboDocumentDateTo.Validating
        Dim lcoDateCombo As ComboBox
        lcoDateCombo = CType(sender, ComboBox)
        If lcoDateCombo.Text <> String.Empty Then
            If Not IsDate(lcoDateCombo.Text) Then
                MessageBox.Show("Invalid date format.", "Date", MessageBoxButtons.OK, MessageBoxIcon.Information)
                lcoDateCombo.Focus()
                e.Cancel = True
            Else
                ' An accepted value is rewritten in short date form, so any time part the user
                ' typed is removed. The text shown afterwards matches what the picker buttons
                ' produce.
                lcoDateCombo.Text = CDate(lcoDateCombo.Text).ToShortDateString
            End If
        End If
    End Sub

#End Region

End Class
