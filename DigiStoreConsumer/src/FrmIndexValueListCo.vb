Imports System.Windows.Forms
Imports DigiStore.DataSets.ClsIndexValueReferenceDs

Friend Class FrmIndexValueListCo

    Public Sub New(ByVal vdsDigiUser As DataSets.ClsDigiUserDs, _
    ByVal venumIndexNameList As DataSets.ClsIndexValueReferenceDs.IndexNameListEnum, _
    Optional ByVal vstrIndexText As String = "")
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add code immediately after the InitializeComponent() call.
        mdsDigiUser = vdsDigiUser
        menumIndexName = venumIndexNameList
        ' The separator is added even when vstrIndexText is empty.
        Me.Text = Me.Text & " - " & vstrIndexText

    End Sub

    Private menumIndexName As IndexNameListEnum
    Private mdsDigiUser As DataSets.ClsDigiUserDs
    Private mdsIndexValueReference As DataSets.ClsIndexValueReferenceDs


    ' close of the form...
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub FrmIndexValueListCo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor

            ' create an instance of the reference class
            Dim lapIndexValueReference = New Application.ClsIndexValueReferenceAp(mdsDigiUser)

            ' call the get  method for the dataset to be reference dataset
            mdsIndexValueReference = lapIndexValueReference.GetIndexValueReference(menumIndexName)

            ' Hooked on the loaded table. Apply replaces the dataset and hooks the new table
            ' again.
            AddHandler mdsIndexValueReference.Tables(0).RowDeleting, New DataRowChangeEventHandler(AddressOf BeforeDelete)

            ' get the table style ready
            dgIndexValueList.TableStyles.Add(GetTableStyle)
            dgIndexValueList.DataSource = mdsIndexValueReference.Tables(0)

        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    Private Function GetTableStyle() As DataGridTableStyle


        Dim lcol As DataGridTextBoxColumn
        Dim lTableStyle As New DataGridTableStyle(False)

        ' MappingName must equal the bound table's name or the grid ignores this style. With
        ' the style applied, only the index value column is shown.
        lTableStyle.MappingName = mdsIndexValueReference.GetTableName(TableNameEnum.IndexValueReference)
        lTableStyle.ReadOnly = False

        lcol = New DataGridTextBoxColumn
        lcol.HeaderText = "Index Value"
        lcol.MappingName = mdsIndexValueReference.GetColumnName(ColumnNameEnum.Name)
        lcol.Alignment = HorizontalAlignment.Left
        lcol.NullText = ""
        lcol.Width = 300
        lTableStyle.GridColumnStyles.Add(lcol)

        Return lTableStyle

    End Function


    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' do the apply
        Apply()
    End Sub
    Private Sub Apply()
        Const cblnTrue As Boolean = True

        Try
            Cursor.Current = Cursors.WaitCursor
            Me.Enabled = False

            Dim ldtblIndexValue = mdsIndexValueReference.Tables(0)

            ' do the validation
            If Not CanSave(ldtblIndexValue) Then
                ' Exit Sub inside the Try still runs the Finally block, so the form is enabled
                ' again after a rejected save.
                Exit Sub
            End If

            ' update the main table
            Dim i As Integer
            Dim lrow As DataRow
            ' Only added and modified rows get audit stamps. New rows also take the index list
            ' they belong to from this form.
            For i = 0 To ldtblIndexValue.Rows.Count - 1
                lrow = ldtblIndexValue.Rows(i)
                Select Case lrow.RowState
                    Case DataRowState.Added
                        lrow.Item(mdsIndexValueReference.GetColumnName(ColumnNameEnum.IndexLevel)) = menumIndexName
                        lrow.Item(mdsIndexValueReference.GetColumnName(ColumnNameEnum.CreatedBy)) = mdsDigiUser.UserID
                        lrow.Item(mdsIndexValueReference.GetColumnName(ColumnNameEnum.CreatedOn)) = DateTime.Now
                        lrow.Item(mdsIndexValueReference.GetColumnName(ColumnNameEnum.ModifiedBy)) = mdsDigiUser.UserID
                        lrow.Item(mdsIndexValueReference.GetColumnName(ColumnNameEnum.ModifiedOn)) = DateTime.Now

                    Case DataRowState.Modified
                        lrow.Item(mdsIndexValueReference.GetColumnName(ColumnNameEnum.ModifiedBy)) = mdsDigiUser.UserID
                        lrow.Item(mdsIndexValueReference.GetColumnName(ColumnNameEnum.ModifiedOn)) = DateTime.Now
                End Select
                ' EndEdit commits any pending grid edit on the row before the update.
                lrow.EndEdit()
            Next

            ' Linked defaults are only cleaned up when SetDefaultButtonVisible has been called
            ' on this form.
            If btnDefault.Visible = cblnTrue Then
                ' Deleted rows can't be read through their current version. So the table is
                ' copied, cut down to its deleted rows, and those rows are restored in the
                ' copy to read their IDs. The live table keeps its deletions for the update
                ' below.
                Dim ldtblIndexValueDeleted As DataTable

                ' Copy the original data table
                ldtblIndexValueDeleted = ldtblIndexValue.Copy
                ' Get the changes in the copied table
                ldtblIndexValueDeleted = ldtblIndexValueDeleted.GetChanges(DataRowState.Deleted)
                'if there is any deleted data
                'delete the associated index default
                If Not ldtblIndexValueDeleted Is Nothing Then
                    ' Reject the changes in the copied table
                    ' So the deleted row coun in the copied table be got.
                    ldtblIndexValueDeleted.RejectChanges()

                    Dim ldsIndexDefaultReference As DataSets.ClsIndexDefaultReferenceDs
                    Dim lintIndexValueId As Integer

                    For i = 0 To ldtblIndexValueDeleted.Rows.Count - 1
                        ' for every deleted index value
                        ' find all associated index default
                        ' delete each associated index defaultts
                        lintIndexValueId = ldtblIndexValueDeleted.Rows(i).Item(mdsIndexValueReference.GetColumnName(ColumnNameEnum.RecNum))
                        ' Linked defaults are removed and saved one index value at a time,
                        ' before the main table update runs.
                        Dim lapIndexDefaultReference = New Application.ClsIndexDefaultReferenceAp(mdsDigiUser)
                        ldsIndexDefaultReference = lapIndexDefaultReference.GetIndexDefaultReference(lintIndexValueId)
                        If Not ldsIndexDefaultReference Is Nothing AndAlso _
                        ldsIndexDefaultReference.Tables(0).Rows.Count > 0 Then
                            ' modify the dataset
                            Dim j As Integer
                            ' delete all the row in the dataset
                            For j = 0 To ldsIndexDefaultReference.Tables(0).Rows.Count - 1
                                ' Delete only marks a row that is not newly added, so the
                                ' forward loop keeps valid indexes. Deleting a newly added row
                                ' would remove it and shift the rest.
                                ldsIndexDefaultReference.Tables(0).Rows(j).Delete()
                            Next j
                            ' save the dataset
                            lapIndexDefaultReference.UpdateIndexDefaultReference(ldsIndexDefaultReference)

                        End If
                    Next i

                End If


            End If
            ' save the main 
            ' create an instance of the reference class
            Dim lapIndexValueReference = New Application.ClsIndexValueReferenceAp(mdsDigiUser)
            lapIndexValueReference.UpdateIndexValueReference(mdsIndexValueReference)
            ' refresh
            Dim lBindingManagerBase As BindingManagerBase
            ' get the datagrid binding manager
            lBindingManagerBase = BindingContext.Item(dgIndexValueList.DataSource)
            ' get the current row index
            Dim intRowIndex = lBindingManagerBase.Position

            ' create an instance of the reference class
            Dim lapIndexValueReferenceRefresh = New Application.ClsIndexValueReferenceAp(mdsDigiUser)

            ' remove the associated handler
            RemoveHandler mdsIndexValueReference.Tables(0).RowDeleting, New DataRowChangeEventHandler(AddressOf BeforeDelete)
            ' call the get  method for the dataset to be reference dataset
            mdsIndexValueReference = lapIndexValueReferenceRefresh.GetIndexValueReference(menumIndexName)

            ' The reloaded dataset is a new object, so the delete handler is attached to its
            ' table again. The old table was unhooked above.
            AddHandler mdsIndexValueReference.Tables(0).RowDeleting, New DataRowChangeEventHandler(AddressOf BeforeDelete)

            ' get the table style ready
            dgIndexValueList.DataSource = Nothing
            ' Clearing the DataSource first makes the grid rebind to the new table instead of
            ' keeping the old binding.
            dgIndexValueList.DataSource = mdsIndexValueReference.Tables(0)
            ' The row position saved before the reload is restored below. The binding manager
            ' clamps a position past the end, e.g. position 5 with 4 rows shows the last row.
            dgIndexValueList.Refresh()

            ' get the datagrid binding manager
            lBindingManagerBase = BindingContext.Item(dgIndexValueList.DataSource)
            ' return to the orginal row index
            lBindingManagerBase.Position = intRowIndex
            Exit Try

        Catch ex As Exception
            ' Errors are shown rather than thrown, so callers such as the closing handler
            ' look at what is still unsaved.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Me.Enabled = True
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Shows both entry points for default values. Apply also reads btnDefault.Visible to
    ''' decide whether linked defaults are deleted, so calling this changes saving as well.
    ''' </summary>
    Public Sub SetDefaultButtonVisible()
        btnDefault.Visible = True
        ToolBarMain.Buttons(1).Visible = True
    End Sub
    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        SetDefault()
    End Sub
    Private Sub SetDefault()
        ' show the form to select default value for the index
        ' show the index value refence set defualt index value by the index default code reference form
        ' get the selected Index name and index value
        Dim lBindingManagerBase As BindingManagerBase
        ' get the datagrid binding manager
        lBindingManagerBase = BindingContext.Item(dgIndexValueList.DataSource)

        If mdsIndexValueReference.Tables(0).Rows.Count > 0 Then
            ' if the index value is a new value
            Dim lrow = CType(lBindingManagerBase.Current, DataRowView).Row

            ' Added and modified rows are both refused, because the ID and value passed on
            ' must be the saved ones.
            If lrow.RowState <> DataRowState.Unchanged Then
                MessageBox.Show("This is a new index value. The value should be saved before you can set its default values. " & vbCrLf & _
                                "Please press the <Apply> button and try again. ", _
                                "Set Default", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            End If
            Dim lintIndexValueId As Integer
            lintIndexValueId = lrow.Item(mdsIndexValueReference.GetColumnName(ColumnNameEnum.RecNum))
            Dim lstrIndexValue As String
            lstrIndexValue = lrow.Item(mdsIndexValueReference.GetColumnName(ColumnNameEnum.Name))
            ' get the index value
            Dim lfrmIndexDefaultListCo = New FrmIndexDefaultListCo(mdsDigiUser)
            lfrmIndexDefaultListCo.ShowDialog(lintIndexValueId, lstrIndexValue)

        Else
            MessageBox.Show("Please select a index value.", _
                            "Set Default", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Function CanSave(ByVal vdtIndexValue As DataTable) As Boolean

        Dim strIndexvALUE As String


        CanSave = True
        Dim copies() As DataRow
        Dim i As Integer

        ' Single quotes are doubled for the filter expression, e.g. it's becomes 'it''s'.
        For i = 0 To vdtIndexValue.Rows.Count - 1
            If vdtIndexValue.Rows(i).RowState = DataRowState.Added Or _
                vdtIndexValue.Rows(i).RowState = DataRowState.Modified Then
                ' validation the each index value
                strIndexvALUE = vdtIndexValue.Rows(i).Item(mdsIndexValueReference.GetColumnName(ColumnNameEnum.Name))
                ' find the name in the list if another value with the same name already exist in the list.
                copies = vdtIndexValue.Select(mdsIndexValueReference.GetColumnName(ColumnNameEnum.Name) _
                            & " = '" & Replace(strIndexvALUE, "'", "''") & "' ")
                ' The Select also matches the row itself, so more than one match means a
                ' duplicate. Deleted rows are not matched, so a value deleted and added again
                ' passes. The loop goes on after a match, so two new rows with the same value
                ' give two messages.
                If copies.Length > 1 Then
                    CanSave = False
                    MessageBox.Show("The index value " & strIndexvALUE & " has existed in the list. Please change or delete the value and try again.", _
                                          "Duplicate Index Value", MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If
            End If
        Next


    End Function

    ''' <summary>
    ''' The Tag of the clicked toolbar button selects the action: 1 sets defaults, 2 applies, 3
    ''' closes. Any other Tag does nothing.
    ''' </summary>
    Private Sub ToolBarMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBarMain.ButtonClick
        Select Case e.Button.Tag
            Case 1
                SetDefault()
            Case 2
                Apply()
            Case 3
                ' close the form
                ' The cancel confirme message will be handke uner the form closing event procedure.
                Close()

        End Select
    End Sub

    ''' <summary>
    ''' Only informs the user. Nothing here cancels the delete, and errors are shown rather than
    ''' thrown, so the row is deleted either way.
    ''' </summary>
    Private Sub BeforeDelete(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
        Const cblnTrue As Boolean = True

        Try
            ' Apply deletes linked defaults only on the form that shows Default (index level 1).
            If btnDefault.Visible = False Then Exit Sub
            ' RowDeleting is raised for deletes, but the action is checked so other actions do
            ' nothing.
            If e.Action <> DataRowAction.Delete Then Exit Sub
            Dim lrowDeleted As DataRow
            Dim lintIndexValueId As Integer
            Dim lstrIndexValue As String
            Dim lblnCanFindDefaultValue As Boolean

            lrowDeleted = e.Row
            If lrowDeleted Is Nothing Then Exit Sub
            lintIndexValueId = GetDBInt32Value(lrowDeleted.Item(mdsIndexValueReference.GetColumnName(ColumnNameEnum.RecNum)))
            lstrIndexValue = lrowDeleted.Item(mdsIndexValueReference.GetColumnName(ColumnNameEnum.Name))

            Dim lapIndexDefaultReference As New Application.ClsIndexDefaultReferenceAp(mdsDigiUser)
            lblnCanFindDefaultValue = lapIndexDefaultReference.GetIndexDefaultReference(lintIndexValueId).Tables(0).Rows.Count > 0

            If lblnCanFindDefaultValue = cblnTrue Then
                MessageBox.Show("The default value associated with this index '" & lstrIndexValue & "' will be deleted.", _
                  "Delete", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try

    End Sub

    Private Sub FrmIndexValueListCo_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim ldtblChanged As DataTable
        Dim lDialogResult As DialogResult

        ' GetChanges returns Nothing when nothing changed, so the prompt only shows for
        ' pending edits. No closes and drops them, Cancel keeps the form open.
        ldtblChanged = mdsIndexValueReference.Tables(mdsIndexValueReference.GetTableName(TableNameEnum.IndexValueReference)).GetChanges

        If Not ldtblChanged Is Nothing Then
            lDialogResult = MessageBox.Show("The index value has been changed. " & vbCrLf & _
                        "Do you want to save the changes? ", _
                            "Close", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If lDialogResult = Windows.Forms.DialogResult.Yes Then
                Apply()
                ' A failed save leaves the changes pending; the form then stays open with them.
                If Not mdsIndexValueReference.Tables(0).GetChanges() Is Nothing Then e.Cancel = True
            ElseIf lDialogResult = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            End If

        End If

    End Sub
End Class
