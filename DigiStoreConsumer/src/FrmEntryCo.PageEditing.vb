' Drives the page-editing side of a document entry form. It fills the index combo boxes from
' reference data, routes menu, button and combo events to zoom and page helpers, and edits the
' workspace TIFF by deleting its last page or rotating the current one. Each edit builds the file
' path from mstrLocalWorkspaceDirectory and the DocGuid of the first DigiDoc row, then changes the
' file through ILDocOcxMain. It then reapplies the zoom chosen in cboFit or cboZoom and refreshes
' the thumbnails. Edits set mblnChange, which the Closing handler reads to decide whether to ask
' about saving.
Option Strict On
Option Explicit On 

Imports DigiStore.DataSets
Imports DigiStore.Application
Imports CalnoRix

Partial Friend Class FrmEntryCo
    Inherits System.Windows.Forms.Form

#Region "Member Declarations"

    ' Holds data from the database
    ' Holds data from the database
    ' Hold The Form Action(Add,update,Query)

#End Region

#Region "Private Modular Level Method(General)"

    ''' <summary>
    ''' Fills thirteen combo boxes from the distinct values held for index levels 1 to 13. Levels 1
    ''' to 3 go to cboIndexKey1 to cboIndexKey3, and each level N from 4 to 13 goes to
    ''' cboUserDefined(N-3), so level 7 lands in cboUserDefined4. Items are appended without
    ''' clearing the lists first, so calling this twice would list every value twice.
    ''' </summary>
    Private Sub PopulateIndexValue()

        ' One reference object built over mdsDigiUser serves all thirteen lookups, and
        ' lstrIndexValue is reused for each level's result.
        Dim msgClsIndexValueReference As New ClsIndexValueReferenceAp(mdsDigiUser)
        Dim lstrIndexValue As ArrayList
        Dim lint As Integer

        ' Index Name 1
        lstrIndexValue = msgClsIndexValueReference.GetDistinctIndexValue _
        (ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel1)
        ' The loop runs from 0 to Count - 1, so a level with no stored values adds nothing and
        ' leaves its combo box empty.
        For lint = 0 To lstrIndexValue.Count - 1
            cboIndexKey1.Items.Add(lstrIndexValue(lint))
        Next

        ' Index Name 2
        lstrIndexValue = msgClsIndexValueReference.GetDistinctIndexValue _
            (ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel2)
        For lint = 0 To lstrIndexValue.Count - 1
            cboIndexKey2.Items.Add(lstrIndexValue(lint))
        Next

        ' Index Name 3
        lstrIndexValue = msgClsIndexValueReference.GetDistinctIndexValue _
            (ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel3)
        For lint = 0 To lstrIndexValue.Count - 1
            cboIndexKey3.Items.Add(lstrIndexValue(lint))
        Next

        ' Index Name 4
        lstrIndexValue = msgClsIndexValueReference.GetDistinctIndexValue _
            (ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel4)
        For lint = 0 To lstrIndexValue.Count - 1
            cboUserDefined1.Items.Add(lstrIndexValue(lint))
        Next

        ' Index Name 5
        lstrIndexValue = msgClsIndexValueReference.GetDistinctIndexValue _
            (ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel5)
        For lint = 0 To lstrIndexValue.Count - 1
            cboUserDefined2.Items.Add(lstrIndexValue(lint))
        Next

        ' Index Name 6
        lstrIndexValue = msgClsIndexValueReference.GetDistinctIndexValue _
            (ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel6)
        For lint = 0 To lstrIndexValue.Count - 1
            cboUserDefined3.Items.Add(lstrIndexValue(lint))
        Next

        ' Index Name 7
        lstrIndexValue = msgClsIndexValueReference.GetDistinctIndexValue _
            (ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel7)
        For lint = 0 To lstrIndexValue.Count - 1
            cboUserDefined4.Items.Add(lstrIndexValue(lint))
        Next

        ' Index Name 8
        lstrIndexValue = msgClsIndexValueReference.GetDistinctIndexValue _
            (ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel8)
        For lint = 0 To lstrIndexValue.Count - 1
            cboUserDefined5.Items.Add(lstrIndexValue(lint))
        Next

        ' Index Name 9
        lstrIndexValue = msgClsIndexValueReference.GetDistinctIndexValue _
            (ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel9)
        For lint = 0 To lstrIndexValue.Count - 1
            cboUserDefined6.Items.Add(lstrIndexValue(lint))
        Next

        ' Index Name 10
        lstrIndexValue = msgClsIndexValueReference.GetDistinctIndexValue _
            (ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel10)
        For lint = 0 To lstrIndexValue.Count - 1
            cboUserDefined7.Items.Add(lstrIndexValue(lint))
        Next

        ' Index Name 11
        lstrIndexValue = msgClsIndexValueReference.GetDistinctIndexValue _
       (ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel11)
        For lint = 0 To lstrIndexValue.Count - 1
            cboUserDefined8.Items.Add(lstrIndexValue(lint))
        Next


        ' Index Name 12
        lstrIndexValue = msgClsIndexValueReference.GetDistinctIndexValue _
       (ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel12)
        For lint = 0 To lstrIndexValue.Count - 1
            cboUserDefined9.Items.Add(lstrIndexValue(lint))
        Next


        ' Index Name 13
        lstrIndexValue = msgClsIndexValueReference.GetDistinctIndexValue _
       (ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel13)
        For lint = 0 To lstrIndexValue.Count - 1
            cboUserDefined10.Items.Add(lstrIndexValue(lint))
        Next


    End Sub

#End Region
#Region "Private Menu Control"
    ' Form Menu
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub
    Private Sub mnuZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomIn.Click
        ZoomIn()
    End Sub
    Private Sub mnuZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomOut.Click
        ZoomOut()
    End Sub
    Private Sub mnuFitToHeight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFitToHeight.Click
        ZoomHeight()
    End Sub
    Private Sub mnuFitToWidth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFitToWidth.Click
        ZoomWidth()
    End Sub
    Private Sub mnuBestToFit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBestToFit.Click
        ZoomFit()
    End Sub
    Private Sub mnuActualSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuActualSize.Click
        ActualSize()
    End Sub
    Private Sub mnuZoom25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom25.Click
        Zoom25()
    End Sub
    Private Sub mnuZoom50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom50.Click
        Zoom50()
    End Sub
    Private Sub mnuZoom75_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom75.Click
        Zoom75()
    End Sub
    Private Sub mnuZoom100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom100.Click
        ' The 100% menu entry reuses ActualSize, the same call the "100%" item in cboZoom makes.
        ActualSize()
    End Sub
    Private Sub mnuZoom200_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom200.Click
        Zoom200()
    End Sub
    Private Sub mnuZoom400_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoom400.Click
        Zoom400()
    End Sub
#End Region
#Region "Private Button Control"
    ''' <summary>
    ''' Me.Close raises the Closing handler below, which may cancel the close. The Try only reports
    ''' errors thrown while closing.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnPreviousPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreviousPage.Click
        PreviousPage()
    End Sub
    Private Sub btnNextPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextPage.Click
        NextPage()
    End Sub
#End Region
#Region "Private Form Control"
    ''' <summary>
    ''' Decides whether the form may close. View mode never prompts. A changed document gets a
    ''' Yes/No/Cancel prompt, and an unchanged one just stops thumbnail generation and closes.
    ''' </summary>
    Private Sub FrmDigiDocumentEntryCo_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Dim DialogResult As DialogResult

        ' conblnChangedStatus is always True, so the test below passes exactly when mblnChange is
        ' set.
        Dim conblnChangedStatus As Boolean = True

        Try
            ' If it is view mode, don't have to prompt the close even
            ' if the user has selected to change the screen.
            If menumFormAction = FormActionEnum.View Then
                ' Clearing mblnChange here discards any edits flagged in view mode, so they can
                ' never trigger the save prompt.
                mblnChange = False
            End If
            If mblnChange = conblnChangedStatus Then
                DialogResult = MessageBox.Show("The document has been changed. " & ControlChars.CrLf & _
                "Do you want to save the changes? ", "Close", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                If DialogResult = DialogResult.Yes Then
                    ' Ensure that we can save before allowing closure of form.
                    ThumbNail.abortCreateThumbNailThreaded()
                    ' Yes cancels the close before calling SaveUpdate, so the form stays open at
                    ' this point. Any closing after the save depends on SaveUpdate.
                    e.Cancel = True
                    SaveUpdate()
                ElseIf DialogResult = DialogResult.No Then
                    ' No lets the close go ahead unsaved and clears mblnUpdateToMainScreen.
                    mblnUpdateToMainScreen = False
                    Return
                Else
                    ' Cancel, or dismissing the prompt, keeps the form open and also clears
                    ' mblnUpdateToMainScreen.
                    mblnUpdateToMainScreen = False
                    ThumbNail.abortCreateThumbNailThreaded()
                    e.Cancel = True
                End If
            Else
                ' An unchanged document closes normally once thumbnail generation has been
                ' stopped.
                ThumbNail.abortCreateThumbNailThreaded()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region
#Region "Create thumb nail"
    Private Sub mnuDeletePage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeletePage.Click
        DeletePage()
    End Sub

    ''' <summary>
    ''' Always removes the last page of the document, whatever page is on screen. It refuses with a
    ''' message when there are zero pages or one page. For example, with 5 pages it asks about page
    ''' 5, moves to index 3, deletes the last page, rereads the file and rebuilds the thumbnails and
    ''' page list.
    ''' </summary>
    Private Sub DeletePage()
        Try
            ' The name suggests a constant, but the value is computed per call as the zero-based
            ' index of the last page.
            Dim conshortPageNumber As Integer
            Dim cstrFilename As String
            Try
                ' Change Cursor to WaitCursor
                Cursor.Current = Cursors.WaitCursor
                ' Check total page
                If mshortTotalPage = 0 Then
                    ' Nothing can be deleted
                    MessageBox.Show("No page can be deleted.", "Delete Page", _
                     MessageBoxButtons.OK, MessageBoxIcon.Information)

                ElseIf mshortTotalPage = 1 Then
                    MessageBox.Show("The only page cannot be deleted.", "Delete Page", _
                      MessageBoxButtons.OK, MessageBoxIcon.Information)

                ElseIf mshortTotalPage = 1 Then
                    MessageBox.Show("Cannot delete all pages.", "Delete Page", _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)

                Else
                    ' Ask for confirmation
                    conshortPageNumber = mshortTotalPage - 1
                    ' Adding 1 turns the zero-based index back into the page number the user sees,
                    ' so a total of 5 gives index 4 and the prompt says "page 5".
                    If MessageBox.Show("Are you sure you want to delete the page " & (conshortPageNumber + 1).ToString _
                        & " of this document??", "Delete Page", MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                        ' Set file is updated
                        mblnChange = True

                        ' After user confirms the deletion, then and only then .................... 
                        ' delete the file
                        cstrFilename = mstrLocalWorkspaceDirectory & "\" & _
                            CStr(mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName _
                            (ClsDocumentDs.TableNameEnum.DigiDoc)).Rows(0).Item(mdsDigiDocMaster.GetColumnName _
                            (ClsDocumentDs.ColumnNameEnum.DocGuid))) & ".tif"

                        ' Set to last page
                        SetCurrentPage(CShort(mshortTotalPage - 2))
                        ' The current page is moved first to index total minus 2, which becomes
                        ' the last page once the deletion runs. The view is therefore not left on
                        ' the page being removed.
                        DeleteLastPage()
                        ' updated information on the current page
                        ILDocOcxMain.GetTifInfo(cstrFilename, mshortCurrentPageNumber, mint32Width, mint32Height, _
                            mshortCompress, mint32ColorMap, mshortTotalPage, mshortResolution)
                        ' Refresh the thumbnail
                        RefreshThumbnail()
                        ' Auto Zoom
                        AutoZoomBasedOnSelection()
                        ' Generate Page Number
                        GeneratePageNumber(mshortTotalPage)
                    End If
                End If
            Catch ex As Exception
                ' Errors are reported with an Information icon. The outer Finally still restores
                ' the cursor on this path, as it does after the refusal messages.
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub mnuRotatePageLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRotatePageLeft.Click
        RotatePageLeft()
    End Sub

    ''' <summary>
    ''' Rotates the current page 90 degrees left and writes it back into the workspace TIFF. It then
    ''' reselects that page, reapplies the zoom, redraws only that page's thumbnail and flags the
    ''' document as changed. With no pages it does nothing.
    ''' </summary>
    Private Sub RotatePageLeft()
        Dim cstrOriginalFileName As String
        ' check number of page
        If mshortTotalPage = 0 Then
            ' The guard stops every file operation below from running against an empty document.
            Exit Sub
        End If
        ' Get back actual size
        ActualSize()
        ' file name
        cstrOriginalFileName = mstrLocalWorkspaceDirectory & "\" & _
                    (CStr(mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName _
                    (ClsDocumentDs.TableNameEnum.DigiDoc)).Rows(0).Item(mdsDigiDocMaster.GetColumnName _
                    (ClsDocumentDs.ColumnNameEnum.DocGuid)))) & ".tif"

        'rotate 90 degree left
        Me.ILDocOcxMain.DoRotate(90, mint32ColorMap)
        ' Write to file
        ILDocOcxMain.WriteTif(cstrOriginalFileName, mshortCompress, mshortResolution, False, mshortCurrentPageNumber)
        ' The rotated image is written at the current page index, then the page at the next index
        ' is deleted. Swapping these two calls would delete the page that originally followed
        ' instead.
        ILDocOcxMain.DeletePage(cstrOriginalFileName, CShort(mshortCurrentPageNumber + 1))
        ' reposition cursor at original page
        cboPage.SelectedIndex = mshortCurrentPageNumber
        ' Reselecting the page and calling SetCurrentPage reloads the page just written, so the
        ' view shows the rotated image.
        SetCurrentPage(mshortCurrentPageNumber)
        ' Auto Zoom
        AutoZoomBasedOnSelection()
        ' Update thumbnails
        ThumbNail.refreshSinglePage(mshortCurrentPageNumber, cstrOriginalFileName)

        ' mblnChange is set only after every step succeeds. This method and its menu handler have
        ' no Try, so an exception escapes the click handler and leaves the flag unchanged.
        mblnChange = True

    End Sub

    Private Sub mnuRotatePageRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRotatePageRight.Click
        RotatePageRight()
    End Sub
    ''' <summary>
    ''' Same sequence as RotatePageLeft, with an angle of -90 for a right turn. The path, write,
    ''' delete and refresh steps must stay in the same order.
    ''' </summary>
    Private Sub RotatePageRight()
        Dim cstrOriginalFileName As String

        If mshortTotalPage = 0 Then
            Exit Sub
        End If
        'Get back actual size
        ActualSize()

        'file name
        cstrOriginalFileName = mstrLocalWorkspaceDirectory & "\" & _
            (CStr(mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName _
            (ClsDocumentDs.TableNameEnum.DigiDoc)).Rows(0).Item(mdsDigiDocMaster.GetColumnName _
            (ClsDocumentDs.ColumnNameEnum.DocGuid)))) & ".tif"

        'rotate 90 degree right
        Me.ILDocOcxMain.DoRotate(-90, mint32ColorMap)
        ILDocOcxMain.WriteTif(cstrOriginalFileName, mshortCompress, mshortResolution, False, mshortCurrentPageNumber)
        ' As in the left rotation, deleting the next index right after the write keeps the page
        ' count the same as before the rotation.
        ILDocOcxMain.DeletePage(cstrOriginalFileName, CShort(mshortCurrentPageNumber + 1))
        ' reposition cursor at original page
        cboPage.SelectedIndex = mshortCurrentPageNumber
        SetCurrentPage(mshortCurrentPageNumber)
        ' Auto Zoom
        AutoZoomBasedOnSelection()
        'update thumbnails
        ThumbNail.refreshSinglePage(mshortCurrentPageNumber, cstrOriginalFileName)
        mblnChange = True

    End Sub

    Private Sub mnuRotatePage180_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRotatePage180.Click
        RotatePage180()
    End Sub

    ''' <summary>
    ''' Turns the current page upside down with the same write-then-delete sequence as the other
    ''' rotations. This one calls SetCurrentPage without first setting cboPage.SelectedIndex.
    ''' </summary>
    Private Sub RotatePage180()

        Dim cstrOriginalFileName As String

        If mshortTotalPage = 0 Then
            Exit Sub
        End If

        ' Zoom is reset to actual size before rotating, as in the other two rotations.
        ' AutoZoomBasedOnSelection later restores the user's chosen zoom.
        ActualSize()
        cstrOriginalFileName = mstrLocalWorkspaceDirectory & "\" & _
            (CStr(mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName _
            (ClsDocumentDs.TableNameEnum.DigiDoc)).Rows(0).Item(mdsDigiDocMaster.GetColumnName _
            (ClsDocumentDs.ColumnNameEnum.DocGuid)))) & ".tif"

        Me.ILDocOcxMain.DoRotate(180, mint32ColorMap)
        ILDocOcxMain.WriteTif(cstrOriginalFileName, mshortCompress, mshortResolution, False, mshortCurrentPageNumber)
        ILDocOcxMain.DeletePage(cstrOriginalFileName, CShort(mshortCurrentPageNumber + 1))
        SetCurrentPage(mshortCurrentPageNumber)
        AutoZoomBasedOnSelection()
        ThumbNail.refreshSinglePage(mshortCurrentPageNumber, cstrOriginalFileName)
        mblnChange = True


    End Sub
#End Region
#Region "Region Zoom Function"

    ''' <summary>
    ''' Applies the zoom named by the selected item's text. Text that matches no Case changes
    ''' nothing.
    ''' </summary>
    Private Sub cboZoom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboZoom.SelectedIndexChanged
        Dim cstrZoomBy As String

        ' The guard matters because cboFit's handler sets this combo to -1. Without it, CStr on a
        ' missing item would fail.
        If cboZoom.SelectedIndex < 0 Then
            Exit Sub
        End If

        cstrZoomBy = CStr(cboZoom.Items(cboZoom.SelectedIndex))

        Select Case cstrZoomBy
            Case "25%"
                Zoom25()
            Case "50%"
                Zoom50()
            Case "75%"
                Zoom75()
            Case "100%"
                ActualSize()
            Case "200%"
                Zoom200()
            Case "400%"
                Zoom400()
        End Select

        ' Clearing cboFit keeps only one zoom choice active, which AutoZoomBasedOnSelection relies
        ' on. The -1 raises cboFit's event, which exits at its own guard. For example, picking
        ' "200%" calls Zoom200 and then deselects any fit option.
        cboFit.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' The mirror of cboZoom_SelectedIndexChanged for the fit options. Choosing "Actual Size" here
    ''' does the same as "100%" there.
    ''' </summary>
    Private Sub cboFit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFit.SelectedIndexChanged
        Dim cstrFitBy As String

        If cboFit.SelectedIndex < 0 Then
            Exit Sub
        End If
        cstrFitBy = CStr(cboFit.Items(cboFit.SelectedIndex))

        Select Case cstrFitBy
            Case "Fit To Height"
                ZoomHeight()
            Case "Fit To Width"
                ZoomWidth()
            Case "Best To Fit"
                ZoomFit()
            Case "Actual Size"
                ActualSize()
        End Select

        ' Deselecting cboZoom prevents the two handlers from looping, because the -1 stops at the
        ' guard in cboZoom's handler.
        cboZoom.SelectedIndex = -1

    End Sub
    ' zoom in and zoom out button
    Private Sub btnZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomIn.Click
        ZoomIn()
    End Sub
    Private Sub btnZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoomOut.Click
        ZoomOut()
    End Sub
#End Region
#Region "Navigate Page when user clicks thumbnail"

    ''' <summary>
    ''' Turns a thumbnail click into a page selection. It looks up the item whose value equals the
    ''' one-based page number rather than using the index directly.
    ''' </summary>
    Private Sub ThumbNail_ThumbClick(ByVal sender As Object, ByVal e As ThumbClickEventArgs) Handles ThumbNail.ThumbClick
        Dim lintPageNo As Integer
        ' page combo box index is 0 based
        lintPageNo = cboPage.Items.IndexOf(e.PageClick + 1)
        cboPage.SelectedIndex = lintPageNo
    End Sub

#End Region
#Region "GeneralFunction"

    ''' <summary>
    ''' Reapplies whichever zoom the user last chose after a page change or edit. cboFit wins over
    ''' cboZoom, and when neither is selected the current zoom is left as it is.
    ''' </summary>
    Private Sub AutoZoomBasedOnSelection()
        '***************************************************************************
        'Function: Automatically zoom in/out based on combobox cboZoom and cboFit
        '          selection
        '***************************************************************************

        'declaration
        Dim cstrZoomBy As String
        Dim cstrFitBy As String
        ' The Finally is empty and there is no Catch, so any zoom error propagates to the caller,
        ' such as DeletePage's handler or the rotation methods.
        Try
            'check if cboFit is selected
            'if yes, zoom according to cboFit selected value
            'if no, zoom according to cboZoom selected value
            If cboFit.SelectedIndex >= 0 Then
                ' The Select Case branches repeat those in the two combo handlers, so any zoom
                ' text added there must also be added here or it will be ignored.
                cstrFitBy = CStr(cboFit.Items(cboFit.SelectedIndex))
                Select Case cstrFitBy
                    Case "Fit To Height"
                        ZoomHeight()
                    Case "Fit To Width"
                        ZoomWidth()
                    Case "Best To Fit"
                        ZoomFit()
                    Case "Actual Size"
                        ActualSize()
                End Select
            ElseIf cboZoom.SelectedIndex >= 0 Then
                ' Only reached when no fit option is selected, which cboFit_SelectedIndexChanged
                ' ensures whenever a zoom percentage is picked.
                cstrZoomBy = CStr(cboZoom.Items(cboZoom.SelectedIndex))
                Select Case cstrZoomBy
                    Case "25%"
                        Zoom25()
                    Case "50%"
                        Zoom50()
                    Case "75%"
                        Zoom75()
                    Case "100%"
                        ActualSize()
                    Case "200%"
                        Zoom200()
                    Case "400%"
                        Zoom400()
                End Select
            End If
        Finally
        End Try
    End Sub
#End Region
End Class
