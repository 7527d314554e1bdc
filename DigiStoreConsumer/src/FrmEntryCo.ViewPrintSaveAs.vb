' Implements the document entry screen's save check, view-only lockdown, remark box switching,
' index value registration, print and save-as dialogs, image reload after a page delete, close
' notification and border removal. Most methods share the first row of the DocumentMaster table in
' mdsDigiDocMaster and build the working image path as the workspace directory, a backslash, that
' row's DocGuid and ".tif". The page counters mshortCurrentPageNumber and mshortTotalPage are read
' by printing, save-as and border removal, and are passed to GetTifInfo after a delete.
' Validation, index registration and the close handler read controls and row values without
' changing the image file, while border removal writes to it and sets mblnChange.
Imports DigiStore.Consumer.ModCommon
Imports DigiStore.DataSets
Imports System.Data.SqlClient
Imports DigiStore.DataSets.ClsUserDs

Partial Friend Class FrmEntryCo
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Returns True unless a check fails, and keeps checking after a failure so every problem is
    ''' reported at once. Each problem is appended to the caller's vstrMessage on a new line, and
    ''' existing text is kept. lobjRequiredField remembers the first empty control so that focus can
    ''' be moved there at the end. For example, with cboIndexKey2 and cboUserDefined3 both empty,
    ''' two lines are added and focus goes to cboIndexKey2.
    ''' </summary>
    Private Function CanSave(ByRef vstrMessage As String) As Boolean
        Dim lobjRequiredField As Windows.Forms.ComboBox = Nothing
        CanSave = True
        ' With no scanned pages, only the scan message is added and none of the field checks below
        ' run, so no control gets focus.
        If mshortTotalPage = 0 Then
            vstrMessage &= vbNewLine & "Please scan at least one page to save."
            CanSave = False
        Else
            ' The three index keys are mandatory whatever the configuration says. A value made
            ' only of spaces is not String.Empty, so it passes. Colons and asterisks are stripped
            ' from the label text, so a caption such as "Client*:" appears in the message as
            ' "Client".
            If cboIndexKey1.Text = String.Empty Then
                vstrMessage &= vbNewLine & "The " & lblIndex1.Text.Replace(":", "").Replace("*", "") & " is mandatory. Please select or enter a value. "
                ' Only the first empty control is kept, because every later check sees a
                ' non-Nothing value and leaves it alone.
                If lobjRequiredField Is Nothing Then lobjRequiredField = cboIndexKey1
                CanSave = False
            End If
            If cboIndexKey2.Text = String.Empty Then
                vstrMessage &= vbNewLine & "The " & lblIndex2.Text.Replace(":", "").Replace("*", "") & " is mandatory. Please select or enter a value. "
                If lobjRequiredField Is Nothing Then lobjRequiredField = cboIndexKey2
                CanSave = False
            End If
            If cboIndexKey3.Text = String.Empty Then
                vstrMessage &= vbNewLine & "The " & lblIndex3.Text.Replace(":", "").Replace("*", "") & " is mandatory. Please select or enter a value. "
                If lobjRequiredField Is Nothing Then lobjRequiredField = cboIndexKey3
                CanSave = False
            End If
            ' A user-defined field is mandatory only when its flag in row 0 of the Configuration
            ' table equals 1, and any other value makes it optional. Rows(0) means that table must
            ' hold at least one row, or indexing fails before any text is checked.
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0) _
            (mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Mandatory))) = 1 AndAlso cboUserDefined1.Text = String.Empty Then
                vstrMessage &= vbNewLine & "The " & lblUserDefined1.Text.Replace(":", "").Replace("*", "") & " is mandatory. Please select or enter a value. "
                If lobjRequiredField Is Nothing Then lobjRequiredField = cboUserDefined1
                CanSave = False
            End If
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0) _
            (mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Mandatory))) = 1 AndAlso cboUserDefined2.Text = String.Empty Then
                vstrMessage &= vbNewLine & "The " & lblUserDefined2.Text.Replace(":", "").Replace("*", "") & " is mandatory. Please select or enter a value. "
                If lobjRequiredField Is Nothing Then lobjRequiredField = cboUserDefined2
                CanSave = False
            End If
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0) _
            (mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Mandatory))) = 1 AndAlso cboUserDefined3.Text = String.Empty Then
                vstrMessage &= vbNewLine & "The " & lblUserDefined3.Text.Replace(":", "").Replace("*", "") & " is mandatory. Please select or enter a value. "
                If lobjRequiredField Is Nothing Then lobjRequiredField = cboUserDefined3
                CanSave = False
            End If
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0) _
            (mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Mandatory))) = 1 AndAlso cboUserDefined4.Text = String.Empty Then
                vstrMessage &= vbNewLine & "The " & lblUserDefined4.Text.Replace(":", "").Replace("*", "") & " is mandatory. Please select or enter a value. "
                If lobjRequiredField Is Nothing Then lobjRequiredField = cboUserDefined4
                CanSave = False
            End If
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0) _
            (mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Mandatory))) = 1 AndAlso cboUserDefined5.Text = String.Empty Then
                vstrMessage &= vbNewLine & "The " & lblUserDefined5.Text.Replace(":", "").Replace("*", "") & " is mandatory. Please select or enter a value. "
                If lobjRequiredField Is Nothing Then lobjRequiredField = cboUserDefined5
                CanSave = False
            End If
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0) _
            (mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Mandatory))) = 1 AndAlso cboUserDefined6.Text = String.Empty Then
                vstrMessage &= vbNewLine & "The " & lblUserDefined6.Text.Replace(":", "").Replace("*", "") & " is mandatory. Please select or enter a value. "
                If lobjRequiredField Is Nothing Then lobjRequiredField = cboUserDefined6
                CanSave = False
            End If
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0) _
            (mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Mandatory))) = 1 AndAlso cboUserDefined7.Text = String.Empty Then
                vstrMessage &= vbNewLine & "The " & lblUserDefined7.Text.Replace(":", "").Replace("*", "") & " is mandatory. Please select or enter a value. "
                If lobjRequiredField Is Nothing Then lobjRequiredField = cboUserDefined7
                CanSave = False
            End If
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0) _
            (mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Mandatory))) = 1 AndAlso cboUserDefined8.Text = String.Empty Then
                vstrMessage &= vbNewLine & "The " & lblUserDefined8.Text.Replace(":", "").Replace("*", "") & " is mandatory. Please select or enter a value. "
                If lobjRequiredField Is Nothing Then lobjRequiredField = cboUserDefined8
                CanSave = False
            End If
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0) _
            (mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Mandatory))) = 1 AndAlso cboUserDefined9.Text = String.Empty Then
                vstrMessage &= vbNewLine & "The " & lblUserDefined9.Text.Replace(":", "").Replace("*", "") & " is mandatory. Please select or enter a value. "
                If lobjRequiredField Is Nothing Then lobjRequiredField = cboUserDefined9
                CanSave = False
            End If
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0) _
            (mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Mandatory))) = 1 AndAlso cboUserDefined10.Text = String.Empty Then
                vstrMessage &= vbNewLine & "The " & lblUserDefined10.Text.Replace(":", "").Replace("*", "") & " is mandatory. Please select or enter a value. "
                If lobjRequiredField Is Nothing Then lobjRequiredField = cboUserDefined10
                CanSave = False
            End If

            ' Focus is set only after all checks have run, so the user lands on the first missing
            ' field in the order index keys 1 to 3, then user-defined fields 1 to 10.
            If lobjRequiredField IsNot Nothing Then lobjRequiredField.Focus()
        End If
    End Function
    ''' <summary>
    ''' Puts the form into read-only mode. Combo boxes are switched to the Simple style and disabled
    ''' so no list can drop down. Text boxes are made ReadOnly, and AliceBlue marks the fields as
    ''' not editable. Scanning, page deletion and save commands are disabled, and the save button is
    ''' hidden.
    ''' </summary>
    Private Sub PrepareScreenForView()
        txtOwnerName.BackColor = Color.AliceBlue
        cboIndexKey1.DropDownStyle = ComboBoxStyle.Simple
        cboIndexKey1.Enabled = False
        cboIndexKey1.BackColor = Color.AliceBlue
        cboIndexKey2.DropDownStyle = ComboBoxStyle.Simple
        cboIndexKey2.Enabled = False
        cboIndexKey2.BackColor = Color.AliceBlue
        cboIndexKey3.DropDownStyle = ComboBoxStyle.Simple
        cboIndexKey3.Enabled = False
        cboIndexKey3.BackColor = Color.AliceBlue
        txtDocumentName.ReadOnly = True
        txtDocumentName.BackColor = Color.AliceBlue
        txtRemark.ReadOnly = True
        ' txtRemark2 is locked as well, because btnRemarkSize swaps it in for txtRemark, and it
        ' would otherwise be editable in view mode.
        txtRemark2.ReadOnly = True
        txtRemark.BackColor = Color.AliceBlue
        txtVersion.BackColor = Color.AliceBlue
        txtStatus.BackColor = Color.AliceBlue
        txtDocumentDate.ReadOnly = True
        txtDocumentDate.BackColor = Color.AliceBlue
        btnGetDocumentDate.Enabled = False
        cboUserDefined1.DropDownStyle = ComboBoxStyle.Simple
        cboUserDefined1.Enabled = False
        cboUserDefined1.BackColor = Color.AliceBlue
        cboUserDefined2.DropDownStyle = ComboBoxStyle.Simple
        cboUserDefined2.Enabled = False
        cboUserDefined2.BackColor = Color.AliceBlue
        cboUserDefined3.DropDownStyle = ComboBoxStyle.Simple
        cboUserDefined3.Enabled = False
        cboUserDefined3.BackColor = Color.AliceBlue
        cboUserDefined4.DropDownStyle = ComboBoxStyle.Simple
        cboUserDefined4.Enabled = False
        cboUserDefined4.BackColor = Color.AliceBlue
        cboUserDefined5.DropDownStyle = ComboBoxStyle.Simple
        cboUserDefined5.Enabled = False
        cboUserDefined5.BackColor = Color.AliceBlue
        cboUserDefined6.DropDownStyle = ComboBoxStyle.Simple
        cboUserDefined6.Enabled = False
        cboUserDefined6.BackColor = Color.AliceBlue
        cboUserDefined7.DropDownStyle = ComboBoxStyle.Simple
        cboUserDefined7.Enabled = False
        cboUserDefined7.BackColor = Color.AliceBlue
        cboUserDefined8.DropDownStyle = ComboBoxStyle.Simple
        cboUserDefined8.Enabled = False
        cboUserDefined8.BackColor = Color.AliceBlue
        cboUserDefined9.DropDownStyle = ComboBoxStyle.Simple
        cboUserDefined9.Enabled = False
        cboUserDefined9.BackColor = Color.AliceBlue
        cboUserDefined10.DropDownStyle = ComboBoxStyle.Simple
        cboUserDefined10.Enabled = False
        cboUserDefined10.BackColor = Color.AliceBlue
        txtCreatedBy.BackColor = Color.AliceBlue
        txtCreatedOn.BackColor = Color.AliceBlue
        txtLastModifiedBy.BackColor = Color.AliceBlue
        txtLastModifiedOn.BackColor = Color.AliceBlue

        ' Only the menu items listed here are disabled. Print and Save As are left alone, so they
        ' stay available while viewing.
        mnuDeletePage.Enabled = False
        mnuScannerOption.Enabled = False
        mnuSelectScanner.Enabled = False
        mnuShowUI.Enabled = False
        mnuScanPageAppend.Enabled = False
        mnuSave.Enabled = False

        gbSetting.Enabled = False
        btnSaveUpdate.Visible = False

        ' Toolbar buttons are addressed by position, so inserting or reordering buttons in the
        ' designer changes which ones get disabled here.
        ToolBarMain.Buttons(1).Enabled = False
        ToolBarMain.Buttons(2).Enabled = False
        ToolBarMain.Buttons(11).Enabled = False
        ToolBarMain.Buttons(24).Enabled = False
    End Sub
    ''' <summary>
    ''' The Static p_max keeps its value between clicks for this form instance. It starts True, so
    ''' the first click maximizes and sets the caption to "&gt;-&lt;", the second click restores and
    ''' sets "&lt;-&gt;", and so on in turn.
    ''' </summary>
    Private Sub btnRemarkSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemarkSize.Click
        Static p_max As Boolean = True
        If p_max = True Then
            MaximizeRemarkView()
            p_max = False
            btnRemarkSize.Text = ">-<"
        Else
            NormalRemarkView()
            p_max = True
            btnRemarkSize.Text = "<->"
        End If
    End Sub
    ''' <summary>
    ''' Copies the text back from the large box before showing the small one, so edits made in the
    ''' maximized box are kept.
    ''' </summary>
    Private Sub NormalRemarkView()
        txtRemark2.Visible = False
        txtRemark.Text = txtRemark2.Text
        txtRemark.Visible = True
    End Sub
    ''' <summary>
    ''' Copies the current remark into the large box before showing it. Each time the boxes are
    ''' swapped, the visible box holds the latest text.
    ''' </summary>
    Private Sub MaximizeRemarkView()
        txtRemark.Visible = False
        txtRemark2.Text = txtRemark.Text
        txtRemark2.Visible = True
    End Sub
    ''' <summary>
    ''' For each of the 13 combo boxes whose text is not yet known for its index level, adds a new
    ''' row to a table from GetIndexValueReference(-1). Then it sends that data set in one
    ''' UpdateIndexValueReference call. The new rows record the current user and the current time as
    ''' both creator and modifier.
    ''' </summary>
    Private Sub UpdateIndexValue()
        Dim lcoIndexValueReference As New DigiStore.Application.ClsIndexValueReferenceAp(mdsDigiUser)
        Dim lobjControl As Windows.Forms.ComboBox = Nothing
        Dim ldtrIndexVaueReferenceRow As DataRow
        ' Retrieve schema for idxvalue table.
        Dim ldsIndexValueReference As DigiStore.DataSets.ClsIndexValueReferenceDs = lcoIndexValueReference.GetIndexValueReference(-1)
        Dim idtIndexValueReference As DataTable = ldsIndexValueReference.Tables(0)
        Dim peIndexNameList As ClsIndexValueReferenceDs.IndexNameListEnum
        ' The loop runs from 0 to 12, covering 13 controls. Index keys 1 to 3 map to IndexLevel1
        ' to IndexLevel3, and user-defined fields 1 to 10 map to IndexLevel4 to IndexLevel13. For
        ' example, i = 4 selects cboUserDefined2 with IndexLevel5. Adding a control means
        ' extending both the bound and the Select Case.
        For i As Integer = 0 To 12
            Select Case i
                Case 0
                    lobjControl = cboIndexKey1
                    peIndexNameList = ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel1
                Case 1
                    lobjControl = cboIndexKey2
                    peIndexNameList = ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel2
                Case 2
                    lobjControl = cboIndexKey3
                    peIndexNameList = ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel3
                Case 3
                    lobjControl = cboUserDefined1
                    peIndexNameList = ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel4
                Case 4
                    lobjControl = cboUserDefined2
                    peIndexNameList = ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel5
                Case 5
                    lobjControl = cboUserDefined3
                    peIndexNameList = ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel6
                Case 6
                    lobjControl = cboUserDefined4
                    peIndexNameList = ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel7
                Case 7
                    lobjControl = cboUserDefined5
                    peIndexNameList = ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel8
                Case 8
                    lobjControl = cboUserDefined6
                    peIndexNameList = ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel9
                Case 9
                    lobjControl = cboUserDefined7
                    peIndexNameList = ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel10
                Case 10
                    lobjControl = cboUserDefined8
                    peIndexNameList = ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel11
                Case 11
                    lobjControl = cboUserDefined9
                    peIndexNameList = ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel12
                Case 12
                    lobjControl = cboUserDefined10
                    peIndexNameList = ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel13
            End Select
            ' Empty fields are skipped, so no blank value is ever registered. Values that
            ' CanFindIndexValue already finds for that level are also skipped, which avoids
            ' duplicates for that level.
            If lobjControl.Text <> String.Empty Then
                If lcoIndexValueReference.CanFindIndexValue(lobjControl.Text, peIndexNameList) = False Then
                    ' Add a new index value row.
                    ldtrIndexVaueReferenceRow = idtIndexValueReference.NewRow
                    ldtrIndexVaueReferenceRow(ldsIndexValueReference.GetColumnName(ClsIndexValueReferenceDs.ColumnNameEnum.IndexLevel)) = peIndexNameList
                    ldtrIndexVaueReferenceRow(ldsIndexValueReference.GetColumnName(ClsIndexValueReferenceDs.ColumnNameEnum.Name)) = lobjControl.Text
                    ldtrIndexVaueReferenceRow(ldsIndexValueReference.GetColumnName(ClsIndexValueReferenceDs.ColumnNameEnum.CreatedBy)) = mdsDigiUser.UserID
                    ' DateTime.Now is read separately for CreatedOn and ModifiedOn, so the two
                    ' values can differ by a tiny amount.
                    ldtrIndexVaueReferenceRow(ldsIndexValueReference.GetColumnName(ClsIndexValueReferenceDs.ColumnNameEnum.CreatedOn)) = DateTime.Now
                    ldtrIndexVaueReferenceRow(ldsIndexValueReference.GetColumnName(ClsIndexValueReferenceDs.ColumnNameEnum.ModifiedBy)) = mdsDigiUser.UserID
                    ldtrIndexVaueReferenceRow(ldsIndexValueReference.GetColumnName(ClsIndexValueReferenceDs.ColumnNameEnum.ModifiedOn)) = DateTime.Now
                    idtIndexValueReference.Rows.Add(ldtrIndexVaueReferenceRow)
                End If
            End If
        Next
        ' Update is called only when the table has rows, and after the loop those rows include
        ' each newly added value. When nothing is new, the data layer is not called.
        If idtIndexValueReference.Rows.Count > 0 Then
            lcoIndexValueReference.UpdateIndexValueReference(ldsIndexValueReference)
        End If
    End Sub
    Private Sub mnuPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        Print()
    End Sub

    ''' <summary>
    ''' Opens the print dialog on the working TIFF at &lt;workspace&gt;\&lt;DocGuid&gt;.tif and
    ''' passes the current page and the total page count. DoEvents lets pending messages, such as
    ''' repaints, run before the modal dialog blocks. Dispose is needed because a form shown with
    ''' ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub Print()
        Dim lfrm As FrmPrintCo
        Dim vstrImageModuleName As String = mstrLocalWorkspaceDirectory & "\" & _
            mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0)(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)) & ".tif"
        lfrm = New FrmPrintCo(vstrImageModuleName, mshortCurrentPageNumber, mshortTotalPage)
        System.Windows.Forms.Application.DoEvents()
        lfrm.ShowDialog()
        lfrm.Dispose()
    End Sub

    Private Sub mnuSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click
        SaveAs()
    End Sub

    ''' <summary>
    ''' Works like Print but opens the save-as dialog and also passes this form itself to it. The
    ''' path, page arguments, DoEvents and Dispose behave the same way.
    ''' </summary>
    Private Sub SaveAs()
        Dim lfrmSaveAs As FrmSaveAsCo
        Dim vstrImageModuleName As String = mstrLocalWorkspaceDirectory & "\" & _
            mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0)(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)) & ".tif"
        lfrmSaveAs = New FrmSaveAsCo(vstrImageModuleName, mshortCurrentPageNumber, mshortTotalPage, Me)
        System.Windows.Forms.Application.DoEvents()
        lfrmSaveAs.ShowDialog()
        lfrmSaveAs.Dispose()
    End Sub
    ''' <summary>
    ''' Reloads the document after a page delete. It imports the document into the workspace again
    ''' (with True as the last argument) and reads page vshortPageToShow from the rebuilt path. It
    ''' passes the image fields to GetTifInfo, then runs zoom, page numbering from mshortTotalPage
    ''' and thumbnails in that order, so they act on the reloaded file. Any exception is shown in a
    ''' message box and not rethrown, so steps after the failing one are skipped.
    ''' </summary>
    Private Sub RefreshImageAfterDelete(ByVal vshortPageToShow As Short)
        Dim lcoDocumentEntry As DigiStore.Application.ClsDocumentEntryAp
        Dim vstrImageModuleName As String
        Try
            lcoDocumentEntry = New DigiStore.Application.ClsDocumentEntryAp(mdsDigiUser)
            lcoDocumentEntry.ImportDocumentToLocalWorkspace(mdsDigiDocMaster, mstrLocalWorkspaceDirectory, True)
            vstrImageModuleName = mstrLocalWorkspaceDirectory & "\" & _
                mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0)(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)) & ".tif"
            ILDocOcxMain.ReadImage(vstrImageModuleName, vshortPageToShow)
            ILDocOcxMain.GetTifInfo(vstrImageModuleName, mshortCurrentPageNumber, mint32Width, mint32Height, mshortCompress, mint32ColorMap, mshortTotalPage, mshortResolution)
            AutoZoomBasedOnSelection()
            GeneratePageNumber(mshortTotalPage)
            RefreshThumbnail()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Runs only when a summary screen reference was set, and reports the row 0 DocGuid and the row
    ''' itself back to that screen. With mblnUpdateToMainScreen set, Add sends the flags True,
    ''' False, Edit sends False, True and View sends False, False. Any other action value sends
    ''' nothing because the Select has no Case Else. When the update flag is not set, the call
    ''' always sends False, False.
    ''' </summary>
    Private Sub FrmDigiDocumentEntryCo_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        If mcoDigiSummaryScreen IsNot Nothing Then
            Dim ldtrDigiDocumentEntryRow As DataRow
            ldtrDigiDocumentEntryRow = mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0)
            If mblnUpdateToMainScreen = True Then
                Select Case menumFormAction
                    Case FormActionEnum.Add
                        ' Assign DocRecNum field value so that in summary screen will able to call update function.
                        ldtrDigiDocumentEntryRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum)) = New DigiStore.Application.ClsDocumentEntryAp(mdsDigiUser).GetDocRecNumViaDocGuid(ldtrDigiDocumentEntryRow(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)))
                        mcoDigiSummaryScreen.NotifyReturnFromScanScreen(mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0)(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)), True, False, ldtrDigiDocumentEntryRow)
                    Case FormActionEnum.Edit
                        mcoDigiSummaryScreen.NotifyReturnFromScanScreen(mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0)(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)), False, True, ldtrDigiDocumentEntryRow)
                    Case FormActionEnum.View
                        mcoDigiSummaryScreen.NotifyReturnFromScanScreen(mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0)(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)), False, False, ldtrDigiDocumentEntryRow)
                End Select
            Else
                mcoDigiSummaryScreen.NotifyReturnFromScanScreen(mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0)(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)), False, False, ldtrDigiDocumentEntryRow)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Removes the border from the displayed page and writes it to the working TIFF at the current
    ''' page number. It then deletes the page numbered one past the current page, so with current
    ''' page 3, page 4 is deleted. Finally it refreshes only that page's thumbnail and sets
    ''' mblnChange. CShort keeps the sum a Short for DeletePage. WriteTif must run before DeletePage
    ''' because both act on the same file path.
    ''' </summary>
    Private Sub mnuRemoveBolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRemoveBolder.Click
        Dim TempImagePath As String
        TempImagePath = mstrLocalWorkspaceDirectory & "\" & _
         mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0)(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)) & ".tif"

        ILDocOcxMain.RemoveBorder(1)
        ILDocOcxMain.WriteTif(TempImagePath, mshortCompress, mshortResolution, False, mshortCurrentPageNumber)
        ILDocOcxMain.DeletePage(TempImagePath, CShort(mshortCurrentPageNumber + 1))
        ThumbNail.refreshSinglePage(mshortCurrentPageNumber, TempImagePath)
        mblnChange = True

    End Sub
#End Region

End Class
