' Event handlers and helpers for the FrmEntryCo form: the index and user-defined fields, the page
' viewer toolbar and zoom, the splitters, and document-date entry. Each edit to a tracked text box
' or combo sets the shared mblnChange flag. Choosing a value in cboIndexKey1 loads default values
' for the other index and user-defined combos. The toolbar and keyboard handlers hand paging, zoom
' and save to form methods, and the zoom helpers keep a step counter in mint32ZoomNo. The helpers
' read shared form state such as mshortTotalPage, mblnUnderLoading and menumFormAction.
Option Explicit On 

Imports System.IO
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports KeyManagement

Imports DigiStore.DataSets
Imports DigiStore.Application
Imports DigiStore.Utility

Partial Friend Class FrmEntryCo
    Inherits System.Windows.Forms.Form

#Region "Combo Box"
    ''' <summary>
    ''' Fills cboIndexKey2, cboIndexKey3 and cboUserDefined1 to 10 from the default row stored for
    ''' the value chosen in cboIndexKey1. The selected text is turned into a record number, then
    ''' that number fetches the default dataset. A record number of 0 or less, or an empty default
    ''' table, leaves every field as it was.
    ''' </summary>
    Private Sub cboIndexKey1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIndexKey1.SelectedIndexChanged
        Try
            ' The dirty flag is set before the loading check, so selections made while the form is
            ' loading also mark the form as changed.
            mblnChange = True

            If mblnUnderLoading = True Then
                Exit Sub
            End If

            ' A SelectedIndex of -1 (for example after Backspace clears the box in
            ' cboIndexKey1_KeyPress) reaches here. It returns without touching the dependent
            ' fields.
            If cboIndexKey1.SelectedIndex < 0 Then
                Exit Sub
            End If

            Dim Answer As Integer

            ' Only in Edit mode is the user asked before existing values are overwritten. In every
            ' other mode the defaults are applied without a prompt.
            If menumFormAction = FormActionEnum.Edit Then
                Answer = MessageBox.Show("Do you want to populate the default value?", "Populate Default", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

                If Answer = DialogResult.No Then
                    Exit Sub
                End If
            End If


            Dim strValue As String
            Dim objIndexValueRef As ClsIndexValueReferenceAp
            Dim intKeyValueRef As Integer

            Dim objIndexDefault As ClsIndexDefaultReferenceAp
            Dim dsDefault As ClsIndexDefaultReferenceDs

            ' The lookup uses the item's string form, not a separate key, so the item text must
            ' match a stored index value.
            strValue = CStr(Me.cboIndexKey1.Items(cboIndexKey1.SelectedIndex))

            objIndexValueRef = New ClsIndexValueReferenceAp(mdsDigiUser)
            intKeyValueRef = objIndexValueRef.GetRecNumViaIndexValue(strValue)

            If intKeyValueRef > 0 Then
                objIndexDefault = New ClsIndexDefaultReferenceAp(mdsDigiUser)
                dsDefault = objIndexDefault.GetIndexDefaultReference(intKeyValueRef)

                ' Only the first default row is used. If a column holds DBNull, CStr throws, the
                ' Catch shows the message, and the fields assigned before that column keep their
                ' new values.
                If dsDefault.Tables(0).Rows.Count > 0 Then
                    ' The default columns map by a fixed offset. Values 2 and 3 go to cboIndexKey2
                    ' and cboIndexKey3, and values 4 to 13 go to cboUserDefined1 to 10. For
                    ' example, IndexDefaultValue7 lands in cboUserDefined4 (7 minus 3).
                    cboIndexKey2.Text = CStr(dsDefault.Tables(0).Rows(0).Item(dsDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue2)))
                    cboIndexKey3.Text = CStr(dsDefault.Tables(0).Rows(0).Item(dsDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue3)))

                    cboUserDefined1.Text = CStr(dsDefault.Tables(0).Rows(0).Item(dsDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue4)))
                    cboUserDefined2.Text = CStr(dsDefault.Tables(0).Rows(0).Item(dsDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue5)))
                    cboUserDefined3.Text = CStr(dsDefault.Tables(0).Rows(0).Item(dsDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue6)))
                    cboUserDefined4.Text = CStr(dsDefault.Tables(0).Rows(0).Item(dsDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue7)))
                    cboUserDefined5.Text = CStr(dsDefault.Tables(0).Rows(0).Item(dsDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue8)))
                    cboUserDefined6.Text = CStr(dsDefault.Tables(0).Rows(0).Item(dsDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue9)))
                    cboUserDefined7.Text = CStr(dsDefault.Tables(0).Rows(0).Item(dsDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue10)))
                    cboUserDefined8.Text = CStr(dsDefault.Tables(0).Rows(0).Item(dsDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue11)))
                    cboUserDefined9.Text = CStr(dsDefault.Tables(0).Rows(0).Item(dsDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue12)))
                    cboUserDefined10.Text = CStr(dsDefault.Tables(0).Rows(0).Item(dsDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue13)))
                End If
            End If
        Catch ex As Exception
            ' Any failure in the lookup or assignment is reported in a message box and not
            ' rethrown, so the selection change itself still stands.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The tooltip is set from the combo's current Text each time the pointer enters, so it shows
    ''' the latest value, including text typed since the last hover.
    ''' </summary>
    Private Sub cboIndexKey1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIndexKey1.MouseEnter, cboIndexKey2.MouseEnter, cboIndexKey3.MouseEnter, cboUserDefined2.MouseEnter, cboUserDefined3.MouseEnter, cboUserDefined4.MouseEnter, cboUserDefined5.MouseEnter, cboUserDefined6.MouseEnter, cboUserDefined1.MouseEnter, cboUserDefined7.MouseEnter, cboUserDefined8.MouseEnter, cboUserDefined9.MouseEnter, cboUserDefined10.MouseEnter
        Me.ToolTipMain.SetToolTip(CType(sender, ComboBox), CType(sender, ComboBox).Text)
    End Sub
#End Region

#Region "Textbox"
    Private Sub txtOwnerName_MouseEnter(ByVal sender As Object, _
ByVal e As System.EventArgs) _
Handles txtOwnerName.MouseEnter, txtStatus.MouseEnter, _
        txtRemark.MouseEnter, txtVersion.MouseEnter, txtDocumentName.MouseEnter, _
        txtCreatedOn.MouseEnter, txtCreatedBy.MouseEnter, _
        txtLastModifiedOn.MouseEnter, txtLastModifiedBy.MouseEnter
        ' Same hover behaviour for the text boxes: the tooltip text is read again from the box on
        ' every MouseEnter.
        Me.ToolTipMain.SetToolTip(CType(sender, TextBox), CType(sender, TextBox).Text)
    End Sub
#End Region

#Region "Button"
    Private Sub btnSaveUpdate_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveUpdate.MouseEnter
        Me.ToolTipMain.SetToolTip(btnSaveUpdate, btnSaveUpdate.Text)
    End Sub
#End Region

#Region "ToolBar"
    ''' <summary>
    ''' Sends each toolbar button to an action by its Tag value. A Tag matching no Case does
    ''' nothing.
    ''' </summary>
    Private Sub ToolBarMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBarMain.ButtonClick
        Select Case e.Button.Tag
            Case 10
                ' Calls SelectSource on the ILDocOcxMain control with False; its behaviour is
                ' defined by that control.
                ILDocOcxMain.SelectSource(False)
            Case 15
                ScanPageAppend()
            Case 20
                Print()
            Case 25
                FirstPage()
            Case 30
                PreviousPage()
            Case 35
                NextPage()
            Case 40
                LastPage()
            Case 45
                DeletePage()
            Case 47
                RotatePageLeft()
            Case 48
                RotatePageRight()
            Case 49
                RotatePage180()
            Case 50
                ZoomIn()
            Case 55
                ZoomOut()

            ' The four fit modes also write the mode's name into cboFit, so the combo matches the
            ' mode chosen from the toolbar. Zoom in and out (50, 55) leave cboFit unchanged.
            Case 60
                ZoomHeight()
                Me.cboFit.Text = "Fit To Height"

            Case 65
                ZoomWidth()
                Me.cboFit.Text = "Fit To Width"
            Case 70
                ZoomFit()
                Me.cboFit.Text = "Best To Fit"
            Case 75
                ActualSize()
                Me.cboFit.Text = "Actual Size"
            Case 80
                SaveUpdate()
            Case 85
                Me.Close()
        End Select

    End Sub
#End Region

#Region "Select Zoom"
    ''' <summary>
    ''' Every zoom helper returns at once when no pages are loaded, leaving mint32ZoomNo unchanged.
    ''' Otherwise it hides the control while zooming, and the Finally block shows it again even if
    ''' the zoom call throws.
    ''' </summary>
    Private Sub ZoomHeight()
        If mshortTotalPage = 0 Then Exit Sub

        Try
            ILDocOcxMain.Visible = False

            ILDocOcxMain.ZoomHeight()
            ' Each preset stores a fixed step number in mint32ZoomNo. That number decides how many
            ' more ZoomIn or ZoomOut steps are allowed afterwards.
            mint32ZoomNo = 10
        Finally

            ' re-enable screen updates...
            ILDocOcxMain.Visible = True

        End Try

    End Sub

    Private Sub ZoomWidth()
        If mshortTotalPage = 0 Then Exit Sub

        Try

            ' disable screen updates to prevent flashing...
            ILDocOcxMain.Visible = False

            ILDocOcxMain.ZoomWidth()
            mint32ZoomNo = 10
        Finally

            ' re-enable screen updates...
            ILDocOcxMain.Visible = True
        End Try

    End Sub

    Private Sub ZoomFit()
        If mshortTotalPage = 0 Then Exit Sub

        Try

            ' disable screen updates to prevent flashing...
            ILDocOcxMain.Visible = False

            ILDocOcxMain.ZoomFit()
            mint32ZoomNo = 11
        Finally

            ' re-enable screen updates...
            ILDocOcxMain.Visible = True
        End Try

    End Sub

    Private Sub ActualSize()
        If mshortTotalPage = 0 Then Exit Sub

        Try

            ' disable screen updates to prevent flashing...
            ILDocOcxMain.Visible = False

            ' A zoom level of 1 is passed for actual size. The other presets pass 0.25, 0.5, 0.75,
            ' 2 and 4 in the same way.
            ILDocOcxMain.SetAbsoluteZoomLevel(1)
            mint32ZoomNo = 13
        Finally

            ' re-enable screen updates...
            ILDocOcxMain.Visible = True
        End Try
    End Sub

    Private Sub Zoom25()
        If mshortTotalPage = 0 Then Exit Sub

        Try

            ' disable screen updates to prevent flashing...
            ILDocOcxMain.Visible = False

            ILDocOcxMain.SetAbsoluteZoomLevel(0.25)
            mint32ZoomNo = 8
        Finally

            ' re-enable screen updates...
            ILDocOcxMain.Visible = True
        End Try
    End Sub

    Private Sub Zoom50()
        If mshortTotalPage = 0 Then Exit Sub

        Try

            ' disable screen updates to prevent flashing...
            ILDocOcxMain.Visible = False

            ILDocOcxMain.SetAbsoluteZoomLevel(0.5)
            mint32ZoomNo = 10
        Finally

            ' re-enable screen updates...
            ILDocOcxMain.Visible = True
        End Try
    End Sub

    Private Sub Zoom75()
        If mshortTotalPage = 0 Then Exit Sub

        Try

            ' disable screen updates to prevent flashing...
            ILDocOcxMain.Visible = False

            ILDocOcxMain.SetAbsoluteZoomLevel(0.75)
            mint32ZoomNo = 11
        Finally

            ' re-enable screen updates...
            ILDocOcxMain.Visible = True
        End Try
    End Sub

    Private Sub Zoom200()
        If mshortTotalPage = 0 Then Exit Sub

        Try

            ' disable screen updates to prevent flashing...
            ILDocOcxMain.Visible = False

            ILDocOcxMain.SetAbsoluteZoomLevel(2)
            mint32ZoomNo = 13

        Finally

            ' re-enable screen updates...
            ILDocOcxMain.Visible = True
        End Try
    End Sub

    Private Sub Zoom400()
        If mshortTotalPage = 0 Then Exit Sub

        Try

            ' disable screen updates to prevent flashing...
            ILDocOcxMain.Visible = False

            ILDocOcxMain.SetAbsoluteZoomLevel(4)
            ' After this preset the counter is 14, so ZoomIn allows one more step (to 15) before
            ' MAXZOOM blocks it.
            mint32ZoomNo = 14
        Finally

            ' re-enable screen updates...
            ILDocOcxMain.Visible = True
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Zooms one step in, keeping mint32ZoomNo at or below MAXZOOM. For example, at 14 the control
    ''' zooms and the counter becomes 15; at 15 neither the control nor the counter changes. The
    ''' control is still hidden and shown again even when no step is taken.
    ''' </summary>
    Private Sub ZoomIn()
        Const MAXZOOM As Integer = 15

        If mshortTotalPage = 0 Then Exit Sub

        Try

            ' disable screen updates to prevent flashing...
            ILDocOcxMain.Visible = False

            If mint32ZoomNo < MAXZOOM Then
                ILDocOcxMain.ZoomIn()
                mint32ZoomNo = mint32ZoomNo + 1
            End If
        Finally

            ' re-enable screen updates...
            ILDocOcxMain.Visible = True
        End Try


    End Sub

    ''' <summary>
    ''' Zooms one step out, keeping the counter at or above 0. At 0 the call only hides and shows
    ''' the control again.
    ''' </summary>
    Private Sub ZoomOut()
        If mshortTotalPage = 0 Then Exit Sub

        Try

            ' disable screen updates to prevent flashing...
            ILDocOcxMain.Visible = False

            If mint32ZoomNo > 0 Then
                ILDocOcxMain.ZoomOut()
                mint32ZoomNo = mint32ZoomNo - 1
            End If
        Finally

            ' re-enable screen updates...
            ILDocOcxMain.Visible = True
        End Try

    End Sub

#Region "Menu"

    ''' <summary>
    ''' The three scan-mode menu items act as a radio group: after any of these handlers runs,
    ''' exactly one of them is checked.
    ''' </summary>
    Private Sub mnuSinglePage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSinglePage.Click
        mnuSinglePage.Checked = True
        mnuFeederAppend.Checked = False
        mnuFeederReplace.Checked = False
    End Sub

    Private Sub mnuFeederAppend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFeederAppend.Click
        mnuSinglePage.Checked = False
        mnuFeederAppend.Checked = True
        mnuFeederReplace.Checked = False
    End Sub

    Private Sub mnuFeederReplace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFeederReplace.Click
        mnuSinglePage.Checked = False
        mnuFeederAppend.Checked = False
        mnuFeederReplace.Checked = True
    End Sub

#End Region

    ''' <summary>
    ''' The Static locals keep their values across double-clicks. The first double-click collapses
    ''' the splitter to 0, and the next one restores the fixed position 315, not the position the
    ''' user dragged it to. The two other splitters work the same way with 72 and 144.
    ''' </summary>
    Private Sub Splitter1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Splitter1.DoubleClick
        Dim blnOpen As Boolean = True
        Static isFirstClick1 As Boolean = True
        Static SplitPos1 As Integer = 315

        ' blnOpen is always True, so this test just asks whether isFirstClick1 is True.
        If isFirstClick1 = blnOpen Then

            Splitter1.SplitPosition = 0
            isFirstClick1 = False
        Else
            Splitter1.SplitPosition = SplitPos1
            isFirstClick1 = True
        End If


    End Sub

    Private Sub Splitter2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Splitter2.DoubleClick
        Dim blnOpen As Boolean = True
        Static isFirstClick2 As Boolean = True
        Static SplitPos2 As Integer = 72

        If isFirstClick2 = blnOpen Then

            Splitter2.SplitPosition = 0
            isFirstClick2 = False
        Else
            Splitter2.SplitPosition = SplitPos2
            isFirstClick2 = True
        End If

    End Sub

    Private Sub Splitter3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Splitter3.DoubleClick
        Dim blnOpen As Boolean = True
        Static isFirstClick3 As Boolean = True
        Static SplitPos3 As Integer = 144

        If isFirstClick3 = blnOpen Then

            Splitter3.SplitPosition = 0
            isFirstClick3 = False
        Else
            Splitter3.SplitPosition = SplitPos3
            isFirstClick3 = True
        End If

    End Sub

    ''' <summary>
    ''' Shows the date dialog modally and writes its result into txtDocumentDate as a two-digit day,
    ''' abbreviated month name and four-digit year. That text then passes through
    ''' txtDocumentDate_Validating when focus leaves the box.
    ''' </summary>
    Private Sub btnGetDocumentDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetDocumentDate.Click
        Dim objFrmDateTime As New FrmDateTimeCo
        Dim dtTime As Object

        dtTime = objFrmDateTime.ShowDialog()

        If dtTime Is Nothing = True Then
            Exit Sub
        End If

        txtDocumentDate.Text = Format(CDate(dtTime), "dd-MMM-yyyy")
    End Sub

    ''' <summary>
    ''' An empty date is accepted as it is. Text that IsDate rejects cancels validation, so focus
    ''' stays in the box with all of the text selected for retyping.
    ''' </summary>
    Private Sub txtDocumentDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDocumentDate.Validating
        If txtDocumentDate.Text = String.Empty = True Then
            Exit Sub
        End If

        If IsDate(txtDocumentDate.Text) = False Then
            MessageBox.Show("Invalid date format.", "Date", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
            With txtDocumentDate
                .Focus()
                .SelectionStart = 0
                .SelectionLength = txtDocumentDate.Text.Length
            End With
        Else
            ' Valid input of any form IsDate accepts is rewritten to the dd-MMM-yyyy format. The
            ' change raises TextChanged, which sets mblnChange.
            txtDocumentDate.Text = Format(CDate(txtDocumentDate.Text), "dd-MMM-yyyy")
        End If

    End Sub

    ''' <summary>
    ''' Gives the page and zoom indicator controls the same AliceBlue background, whatever state the
    ''' screen is in.
    ''' </summary>
    Private Sub SetBackColorForAllScreenState()
        ' Form Control 
        txtCurrentPage.BackColor = Color.AliceBlue
        txtTotalPage.BackColor = Color.AliceBlue
        cboPage.BackColor = Color.AliceBlue
        cboFit.BackColor = Color.AliceBlue
        cboZoom.BackColor = Color.AliceBlue

    End Sub

    ''' <summary>
    ''' Handles the same MouseEnter events as cboIndexKey1_MouseEnter apart from cboIndexKey1, so
    ''' for those combos the tooltip is set from the same Text twice.
    ''' </summary>
    Private Sub cboIndexKey2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIndexKey2.MouseEnter, cboIndexKey3.MouseEnter, cboUserDefined2.MouseEnter, cboUserDefined3.MouseEnter, cboUserDefined4.MouseEnter, cboUserDefined5.MouseEnter, cboUserDefined6.MouseEnter, cboUserDefined1.MouseEnter, cboUserDefined7.MouseEnter, cboUserDefined8.MouseEnter, cboUserDefined9.MouseEnter, cboUserDefined10.MouseEnter
        Me.ToolTipMain.SetToolTip(CType(sender, ComboBox), CType(sender, ComboBox).Text)
    End Sub

    ''' <summary>
    ''' Character code 8 is Backspace. In DropDownList style, where the text cannot be edited,
    ''' Backspace clears the selection to -1. In editable styles the key is left to normal text
    ''' editing. For cboIndexKey1 the cleared selection raises SelectedIndexChanged, which sets
    ''' mblnChange and then stops at its negative-index check.
    ''' </summary>
    Private Sub cboIndexKey1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboIndexKey1.KeyPress
        If Asc(e.KeyChar) = 8 Then
            If cboIndexKey1.DropDownStyle <> ComboBoxStyle.DropDownList Then
                Exit Sub
            End If

            cboIndexKey1.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Same Backspace-to-clear rule as cboIndexKey1_KeyPress, applied to cboIndexKey2.
    ''' </summary>
    Private Sub cboIndexKey2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboIndexKey2.KeyPress
        If Asc(e.KeyChar) = 8 Then
            If cboIndexKey2.DropDownStyle <> ComboBoxStyle.DropDownList Then
                Exit Sub
            End If

            cboIndexKey2.SelectedIndex = -1
        End If
    End Sub

    Private Sub cboIndexKey3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboIndexKey3.KeyPress
        If Asc(e.KeyChar) = 8 Then
            If cboIndexKey3.DropDownStyle <> ComboBoxStyle.DropDownList Then
                Exit Sub
            End If

            cboIndexKey3.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' The user-defined combos repeat the same Backspace-to-clear rule, one handler per combo.
    ''' </summary>
    Private Sub cboUserDefined1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUserDefined1.KeyPress
        If Asc(e.KeyChar) = 8 Then
            If cboUserDefined1.DropDownStyle <> ComboBoxStyle.DropDownList Then
                Exit Sub
            End If

            cboUserDefined1.SelectedIndex = -1
        End If
    End Sub

    Private Sub cboUserDefined2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUserDefined2.KeyPress
        If Asc(e.KeyChar) = 8 Then
            If cboUserDefined2.DropDownStyle <> ComboBoxStyle.DropDownList Then
                Exit Sub
            End If

            cboUserDefined2.SelectedIndex = -1
        End If
    End Sub

    Private Sub cboUserDefined3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUserDefined3.KeyPress
        If Asc(e.KeyChar) = 8 Then
            If cboUserDefined3.DropDownStyle <> ComboBoxStyle.DropDownList Then
                Exit Sub
            End If

            cboUserDefined3.SelectedIndex = -1
        End If
    End Sub

    Private Sub cboUserDefined4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUserDefined4.KeyPress
        If Asc(e.KeyChar) = 8 Then
            If cboUserDefined4.DropDownStyle <> ComboBoxStyle.DropDownList Then
                Exit Sub
            End If

            cboUserDefined4.SelectedIndex = -1
        End If
    End Sub

    Private Sub cboUserDefined5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUserDefined5.KeyPress
        If Asc(e.KeyChar) = 8 Then
            If cboUserDefined5.DropDownStyle <> ComboBoxStyle.DropDownList Then
                Exit Sub
            End If

            cboUserDefined5.SelectedIndex = -1
        End If
    End Sub

    Private Sub cboUserDefined6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUserDefined6.KeyPress
        If Asc(e.KeyChar) = 8 Then
            If cboUserDefined6.DropDownStyle <> ComboBoxStyle.DropDownList Then
                Exit Sub
            End If

            cboUserDefined6.SelectedIndex = -1
        End If
    End Sub

    Private Sub cboUserDefined7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUserDefined7.KeyPress
        If Asc(e.KeyChar) = 8 Then
            If cboUserDefined7.DropDownStyle <> ComboBoxStyle.DropDownList Then
                Exit Sub
            End If

            cboUserDefined7.SelectedIndex = -1
        End If
    End Sub

    Private Sub cboUserDefined8_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUserDefined8.KeyPress
        If Asc(e.KeyChar) = 8 Then
            If cboUserDefined8.DropDownStyle <> ComboBoxStyle.DropDownList Then
                Exit Sub
            End If

            cboUserDefined8.SelectedIndex = -1
        End If
    End Sub

    Private Sub cboUserDefined9_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUserDefined9.KeyPress
        If Asc(e.KeyChar) = 8 Then
            If cboUserDefined9.DropDownStyle <> ComboBoxStyle.DropDownList Then
                Exit Sub
            End If

            cboUserDefined9.SelectedIndex = -1
        End If
    End Sub

    Private Sub cboUserDefined10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUserDefined10.KeyPress
        If Asc(e.KeyChar) = 8 Then
            If cboUserDefined10.DropDownStyle <> ComboBoxStyle.DropDownList Then
                Exit Sub
            End If

            cboUserDefined10.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' These handlers only ever set mblnChange to True; nothing in this file clears it.
    ''' </summary>
    Private Sub cboIndexKey2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIndexKey2.SelectedIndexChanged
        mblnChange = True
    End Sub

    Private Sub cboIndexKey3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIndexKey3.SelectedIndexChanged
        mblnChange = True
    End Sub
    Private Sub txtDocumentName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDocumentName.TextChanged
        mblnChange = True
    End Sub

    Private Sub txtRemark_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRemark.TextChanged
        mblnChange = True
    End Sub

    Private Sub txtDocumentDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDocumentDate.TextChanged
        mblnChange = True
    End Sub

    Private Sub txtRemark2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRemark2.TextChanged
        mblnChange = True
    End Sub

    ''' <summary>
    ''' Selecting a value in any of the ten user-defined combos marks the form as changed.
    ''' </summary>
    Private Sub cboUserDefined_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboUserDefined2.SelectedIndexChanged, cboUserDefined3.SelectedIndexChanged, cboUserDefined4.SelectedIndexChanged, cboUserDefined5.SelectedIndexChanged, cboUserDefined6.SelectedIndexChanged, cboUserDefined1.SelectedIndexChanged, cboUserDefined7.SelectedIndexChanged, cboUserDefined8.SelectedIndexChanged, cboUserDefined9.SelectedIndexChanged, cboUserDefined10.SelectedIndexChanged
        mblnChange = True
    End Sub

    ''' <summary>
    ''' Clicking a field's caption label moves focus to the matching input control, and the handlers
    ''' below do the same for their fields.
    ''' </summary>
    Private Sub lblOwnerName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOwnerName.Click
        txtOwnerName.Focus()

    End Sub

    Private Sub lblIndex1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex1.Click
        cboIndexKey1.Focus()

    End Sub

    Private Sub lblIndex2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex2.Click
        cboIndexKey2.Focus()
    End Sub

    Private Sub lblIndex3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex3.Click
        cboIndexKey3.Focus()
    End Sub

    Private Sub lblDocumentName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDocumentName.Click
        txtDocumentName.Focus()
    End Sub
    Private Sub lblRemark_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRemark.Click
        ' Two remark boxes exist, and focus goes to whichever of the two is visible. If txtRemark
        ' is hidden, txtRemark2 gets focus even if it is also hidden.
        If txtRemark.Visible = True Then
            txtRemark.Focus()
        Else
            txtRemark2.Focus()
        End If

    End Sub

    Private Sub lblVersion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblVersion.Click
        txtVersion.Focus()
    End Sub

    Private Sub lblStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblStatus.Click
        txtStatus.Focus()
    End Sub

    Private Sub lblDocumentDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDocumentDate.Click
        txtDocumentDate.Focus()
    End Sub

    Private Sub lblUserDefined1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined1.Click
        cboUserDefined1.Focus()
    End Sub

    Private Sub lblUserDefined2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined2.Click
        cboUserDefined2.Focus()
    End Sub

    Private Sub lblUserDefined3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined3.Click
        cboUserDefined3.Focus()
    End Sub

    Private Sub lblUserDefined4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined4.Click
        cboUserDefined4.Focus()
    End Sub

    Private Sub lblUserDefined5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined5.Click
        cboUserDefined5.Focus()
    End Sub

    Private Sub lblUserDefined6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined6.Click
        cboUserDefined6.Focus()
    End Sub

    Private Sub lblUserDefined7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined7.Click
        cboUserDefined7.Focus()
    End Sub
    Private Sub lblUserDefined8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined8.Click
        cboUserDefined8.Focus()
    End Sub
    Private Sub lblUserDefined9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined9.Click
        cboUserDefined9.Focus()
    End Sub
    Private Sub lblUserDefined10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined10.Click
        cboUserDefined10.Focus()
    End Sub

    Private Sub lblCreatedBy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCreatedBy.Click
        txtCreatedBy.Focus()
    End Sub

    Private Sub lblCreatedOn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCreatedOn.Click
        txtCreatedOn.Focus()
    End Sub

    Private Sub lblLastModifiedBy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLastModifiedBy.Click
        txtLastModifiedBy.Focus()
    End Sub

    Private Sub lblLastModifiedOn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLastModifiedOn.Click
        txtLastModifiedOn.Focus()
    End Sub


    ''' <summary>
    ''' Toggles the check mark on mnuShowUI; blnOpen is always True, so the test is just whether the
    ''' item is currently checked.
    ''' </summary>
    Private Sub mnuShowUI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuShowUI.Click
        Dim blnOpen As Boolean = True

        If mnuShowUI.Checked = blnOpen Then
            mnuShowUI.Checked = False

        Else
            mnuShowUI.Checked = True

        End If

    End Sub

    ''' <summary>
    ''' The Save menu item and toolbar Tag 80 both call SaveUpdate, so saving behaves the same from
    ''' either.
    ''' </summary>
    Private Sub mnuSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        SaveUpdate()
    End Sub


    Private Sub FrmEntryCo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' KeyData includes modifier keys, so only plain PageDown, PageUp, Home and End are
        ' matched; combinations such as Shift+PageDown fall to Case Else and are ignored.
        Select Case e.KeyData
            Case Keys.PageDown
                NextPage()

            Case Keys.PageUp
                PreviousPage()

            Case Keys.Home
                FirstPage()

            Case Keys.End
                LastPage()

            Case Else
                Exit Select

        End Select


    End Sub

    ''' <summary>
    ''' Rewrites the document's TIF file page by page from a temporary backup copy. The file name
    ''' comes from the DocGuid column of row 0 of the DocumentMaster table, so that table must hold
    ''' at least one row.
    ''' </summary>
    Private Sub PackTifAs()
        Dim intI As Integer
        Dim strTifFilePath As String
        Dim strTifBackupFilePath As String
        Dim strTifFileName As String
        Dim strTifBackupFileName As String


        ' For a DocGuid value G the working file is G.tif and the backup is G.tif.BAK.tif, both in
        ' mstrLocalWorkspaceDirectory.
        strTifFileName = CStr(mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0).Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid))) & ".tif"
        strTifFilePath = mstrLocalWorkspaceDirectory & "\" & strTifFileName

        strTifBackupFileName = CStr(mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0).Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid))) & ".tif.BAK.tif"
        strTifBackupFilePath = mstrLocalWorkspaceDirectory & "\" & strTifBackupFileName

        ' The original is moved out of the way first, so the loop below can write a new file at
        ' the original path while reading the old pages from the backup.
        File.Move(strTifFilePath, strTifBackupFilePath)


        ' Pages are read from the backup and written to the new file in order, 0 to
        ' mshortTotalPage minus 1, using the form's mshortCompress and mshortResolution settings.
        ' If mshortTotalPage is 0 the loop does not run.
        For intI = 0 To mshortTotalPage - 1
            Call AxDigiDoc1.ReadImage(strTifBackupFilePath, CShort(intI))

            AxDigiDoc1.WriteTif(strTifFilePath, mshortCompress, mshortResolution, True, CShort(intI))
        Next intI

        ' The backup is deleted only after every page has been written. There is no Try, so if the
        ' move or any page fails the exception reaches the caller and the backup file stays on
        ' disk.
        File.Delete(strTifBackupFilePath)

    End Sub


End Class
