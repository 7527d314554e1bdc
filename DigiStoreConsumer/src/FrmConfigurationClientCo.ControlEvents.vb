' Wires the configuration form's controls to shared behaviour. Mouse-enter handlers build tooltips
' from the current text of the matching index label, and label clicks move focus to the input
' beside them. The change handlers all set the form-level flag mblnChange, which the Closing
' handler reads to decide whether to ask about saving. Both the toolbar and that prompt save
' through SaveApply. ChangeRootDirectory can copy the archive files from the old root directory to
' a new one, then records the new path in the registry, and can then remove the copied originals.
' Slots 1 to 3 use the txtIndex and chkIndex controls, while lblIndexN for N from 4 to 13 pairs
' with the user-defined controls numbered N minus 3.
Option Explicit On 

Imports DigiStore.Application

Imports System.Drawing.Imaging
Imports Microsoft.Win32
Imports System.IO

Partial Friend Class FrmConfigurationClientCo
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region


    ''' <summary>
    ''' The tooltip is rebuilt on every mouse entry from the label's current text with all colons
    ''' removed, so a renamed label shows up at once. For example, a label reading "Region:" gives
    ''' "Enter values for Region. ". Buttons 9 to 13 each read the label with the same number.
    ''' </summary>
    Private Sub btnIndexValue9_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIndexValue9.MouseEnter
        ToolTipMain.SetToolTip(btnIndexValue9, "Enter values for " & lblIndex9.Text.Replace(":", "") & ". ")
    End Sub
    Private Sub btnIndexValue10_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIndexValue10.MouseEnter
        ToolTipMain.SetToolTip(btnIndexValue10, "Enter values for " & lblIndex10.Text.Replace(":", "") & ". ")
    End Sub
    Private Sub btnIndexValue11_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIndexValue11.MouseEnter
        ToolTipMain.SetToolTip(btnIndexValue11, "Enter values for " & lblIndex11.Text.Replace(":", "") & ". ")

    End Sub
    Private Sub btnIndexValue12_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIndexValue12.MouseEnter
        ToolTipMain.SetToolTip(btnIndexValue12, "Enter values for " & lblIndex12.Text.Replace(":", "") & ". ")

    End Sub
    Private Sub btnIndexValue13_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIndexValue13.MouseEnter
        ToolTipMain.SetToolTip(btnIndexValue13, "Enter values for " & lblIndex13.Text.Replace(":", "") & ". ")

    End Sub
    ''' <summary>
    ''' Visibility checkboxes 1 to 3 take their wording from lblIndex1 to lblIndex3, with colons
    ''' stripped as in the button tooltips.
    ''' </summary>
    Private Sub chkIndexVisible1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIndexVisible1.MouseEnter
        ToolTipMain.SetToolTip(chkIndexVisible1, "Determine whether the " & lblIndex1.Text.Replace(":", "") & " is visible by user.")
    End Sub
    Private Sub chkIndexVisible2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIndexVisible2.MouseEnter
        ToolTipMain.SetToolTip(chkIndexVisible2, "Determine whether the " & lblIndex2.Text.Replace(":", "") & " is visible by user.")

    End Sub
    Private Sub chkIndexVisible3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIndexVisible3.MouseEnter
        ToolTipMain.SetToolTip(chkIndexVisible3, "Determine whether the " & lblIndex3.Text.Replace(":", "") & " is visible by user.")

    End Sub
    ''' <summary>
    ''' User-defined checkboxes read the label three numbers higher. chkUserDefinedVisible1 uses
    ''' lblIndex4, and chkUserDefinedVisible6 uses lblIndex9. The same offset applies through
    ''' chkUserDefinedVisible10 and lblIndex13.
    ''' </summary>
    Private Sub chkUserDefinedVisible1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserDefinedVisible1.MouseEnter
        ToolTipMain.SetToolTip(chkUserDefinedVisible1, "Determine whether the " & lblIndex4.Text.Replace(":", "") & " is visible by user.")

    End Sub
    Private Sub chkUserDefinedVisible2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserDefinedVisible2.MouseEnter
        ToolTipMain.SetToolTip(chkUserDefinedVisible2, "Determine whether the " & lblIndex5.Text.Replace(":", "") & " is visible by user.")

    End Sub
    Private Sub chkUserDefinedVisible3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserDefinedVisible3.MouseEnter
        ToolTipMain.SetToolTip(chkUserDefinedVisible3, "Determine whether the " & lblIndex6.Text.Replace(":", "") & " is visible by user.")

    End Sub
    Private Sub chkUserDefinedVisible4_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserDefinedVisible4.MouseEnter
        ToolTipMain.SetToolTip(chkUserDefinedVisible4, "Determine whether the " & lblIndex7.Text.Replace(":", "") & " is visible by user.")

    End Sub
    Private Sub chkUserDefinedVisible5_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserDefinedVisible5.MouseEnter
        ToolTipMain.SetToolTip(chkUserDefinedVisible5, "Determine whether the " & lblIndex8.Text.Replace(":", "") & " is visible by user.")

    End Sub
    Private Sub chkUserDefinedVisible6_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserDefinedVisible6.MouseEnter
        ToolTipMain.SetToolTip(chkUserDefinedVisible6, "Determine whether the " & lblIndex9.Text.Replace(":", "") & " is visible by user.")

    End Sub
    Private Sub chkUserDefinedVisible7_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserDefinedVisible7.MouseEnter
        ToolTipMain.SetToolTip(chkUserDefinedVisible7, "Determine whether the " & lblIndex10.Text.Replace(":", "") & " is visible by user.")

    End Sub
    Private Sub chkUserDefinedVisible8_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserDefinedVisible8.MouseEnter
        ToolTipMain.SetToolTip(chkUserDefinedVisible8, "Determine whether the " & lblIndex11.Text.Replace(":", "") & " is visible by user.")

    End Sub
    Private Sub chkUserDefinedVisible9_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserDefinedVisible9.MouseEnter
        ToolTipMain.SetToolTip(chkUserDefinedVisible9, "Determine whether the " & lblIndex12.Text.Replace(":", "") & " is visible by user.")

    End Sub
    Private Sub chkUserDefinedVisible10_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserDefinedVisible10.MouseEnter
        ToolTipMain.SetToolTip(chkUserDefinedVisible10, "Determine whether the " & lblIndex13.Text.Replace(":", "") & " is visible by user.")

    End Sub
    ''' <summary>
    ''' Mandatory-checkbox tooltips follow the same label mapping as the visibility ones. Slots 1 to
    ''' 3 read lblIndex1 to lblIndex3.
    ''' </summary>
    Private Sub chkIndexMandatory1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIndexMandatory1.MouseEnter
        ToolTipMain.SetToolTip(chkIndexMandatory1, "Determine whether the " & lblIndex1.Text.Replace(":", "") & " must be entered a value by user.")
    End Sub
    Private Sub chkIndexMandatory2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIndexMandatory2.MouseEnter
        ToolTipMain.SetToolTip(chkIndexMandatory2, "Determine whether the " & lblIndex2.Text.Replace(":", "") & " must be entered a value by user.")
    End Sub
    Private Sub chkIndexMandatory3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIndexMandatory3.MouseEnter
        ToolTipMain.SetToolTip(chkIndexMandatory3, "Determine whether the " & lblIndex3.Text.Replace(":", "") & " must be entered a value by user.")
    End Sub
    ''' <summary>
    ''' chkUserDefinedMandatoryN reads lblIndex(N+3), matching chkUserDefinedVisibleN. Changing the
    ''' label layout means updating both sets of handlers together.
    ''' </summary>
    Private Sub chkUserDefinedMandatory1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserDefinedMandatory1.MouseEnter
        ToolTipMain.SetToolTip(chkUserDefinedMandatory1, "Determine whether the " & lblIndex4.Text.Replace(":", "") & " must be entered a value by user.")
    End Sub
    Private Sub chkUserDefinedMandatory2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserDefinedMandatory2.MouseEnter
        ToolTipMain.SetToolTip(chkUserDefinedMandatory2, "Determine whether the " & lblIndex5.Text.Replace(":", "") & " must be entered a value by user.")
    End Sub
    Private Sub chkUserDefinedMandatory3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserDefinedMandatory3.MouseEnter
        ToolTipMain.SetToolTip(chkUserDefinedMandatory3, "Determine whether the " & lblIndex6.Text.Replace(":", "") & " must be entered a value by user.")
    End Sub
    Private Sub chkUserDefinedMandatory4_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserDefinedMandatory4.MouseEnter
        ToolTipMain.SetToolTip(chkUserDefinedMandatory4, "Determine whether the " & lblIndex7.Text.Replace(":", "") & " must be entered a value by user.")
    End Sub
    Private Sub chkUserDefinedMandatory5_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserDefinedMandatory5.MouseEnter
        ToolTipMain.SetToolTip(chkUserDefinedMandatory5, "Determine whether the " & lblIndex8.Text.Replace(":", "") & " must be entered a value by user.")
    End Sub
    Private Sub chkUserDefinedMandatory6_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserDefinedMandatory6.MouseEnter
        ToolTipMain.SetToolTip(chkUserDefinedMandatory6, "Determine whether the " & lblIndex9.Text.Replace(":", "") & " must be entered a value by user.")
    End Sub
    Private Sub chkUserDefinedMandatory7_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserDefinedMandatory7.MouseEnter
        ToolTipMain.SetToolTip(chkUserDefinedMandatory7, "Determine whether the " & lblIndex10.Text.Replace(":", "") & " must be entered a value by user.")
    End Sub
    Private Sub chkUserDefinedMandatory8_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserDefinedMandatory8.MouseEnter
        ToolTipMain.SetToolTip(chkUserDefinedMandatory8, "Determine whether the " & lblIndex11.Text.Replace(":", "") & " must be entered a value by user.")
    End Sub
    Private Sub chkUserDefinedMandatory9_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserDefinedMandatory9.MouseEnter
        ToolTipMain.SetToolTip(chkUserDefinedMandatory9, "Determine whether the " & lblIndex12.Text.Replace(":", "") & " must be entered a value by user.")
    End Sub
    Private Sub chkUserDefinedMandatory10_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUserDefinedMandatory10.MouseEnter
        ToolTipMain.SetToolTip(chkUserDefinedMandatory10, "Determine whether the " & lblIndex13.Text.Replace(":", "") & " must be entered a value by user.")
    End Sub

    ''' <summary>
    ''' Tag is compared with 1, 2 and 3, and any other tag does nothing. Save closes only after a
    ''' successful SaveApply.
    ''' </summary>
    Private Sub ToolBarMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBarMain.ButtonClick
        Select Case e.Button.Tag
            Case 1  'apply
                SaveApply()
            Case 2  ' ok
                If SaveApply() = True Then Me.Close()
            Case 3  'close
                Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' Marks the configuration as edited. Nothing in these handlers sets the flag back to False,
    ''' and Closing reads it to decide whether to prompt.
    ''' </summary>
    Private Sub txtDigiRoot_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDigiRoot.TextChanged
        mblnChange = True
    End Sub

    ''' <summary>
    ''' A radio button raises CheckedChanged when it is cleared as well as when it is set, so one
    ''' click can run several of these handlers. That does no harm because they only ever assign
    ''' True.
    ''' </summary>
    Private Sub optSinglePage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSinglePage.CheckedChanged
        mblnChange = True
    End Sub

    Private Sub optADFFeederAppend_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optADFFeederAppend.CheckedChanged
        mblnChange = True
    End Sub

    Private Sub optADFFeederReplace_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optADFFeederReplace.CheckedChanged
        mblnChange = True
    End Sub

    ''' <summary>
    ''' Any change of the selected item counts as an edit, including a change made by code rather
    ''' than by the user.
    ''' </summary>
    Private Sub cboAutoArchiveFor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAutoArchiveFor.SelectedIndexChanged
        mblnChange = True
    End Sub


    ''' <summary>
    ''' A single handler serves all thirteen index and user-defined text boxes. A new text box must
    ''' be added to this Handles list, or edits to it will not trigger the save prompt.
    ''' </summary>
    Private Sub txtIndex_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtIndex1.TextChanged, txtIndex2.TextChanged, txtIndex3.TextChanged, _
    txtUserDefined1.TextChanged, txtUserDefined2.TextChanged, _
    txtUserDefined3.TextChanged, txtUserDefined4.TextChanged, _
    txtUserDefined5.TextChanged, txtUserDefined6.TextChanged, _
    txtUserDefined7.TextChanged, txtUserDefined8.TextChanged, _
    txtUserDefined9.TextChanged, txtUserDefined10.TextChanged

        mblnChange = True
    End Sub

    ''' <summary>
    ''' Covers all 26 visibility and mandatory checkboxes: three index and ten user-defined of each
    ''' kind. The list is not in numeric order, so check it carefully when adding or removing a
    ''' checkbox.
    ''' </summary>
    Private Sub chkIndexVisibleMandatory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIndexVisible1.CheckedChanged, chkIndexVisible2.CheckedChanged, chkIndexVisible3.CheckedChanged, chkIndexMandatory1.CheckedChanged, chkIndexMandatory2.CheckedChanged, chkIndexMandatory3.CheckedChanged, chkUserDefinedVisible10.CheckedChanged, chkUserDefinedVisible9.CheckedChanged, chkUserDefinedVisible8.CheckedChanged, chkUserDefinedVisible7.CheckedChanged, chkUserDefinedVisible6.CheckedChanged, chkUserDefinedVisible5.CheckedChanged, chkUserDefinedVisible4.CheckedChanged, chkUserDefinedVisible3.CheckedChanged, chkUserDefinedVisible2.CheckedChanged, chkUserDefinedVisible1.CheckedChanged, chkUserDefinedMandatory9.CheckedChanged, chkUserDefinedMandatory6.CheckedChanged, chkUserDefinedMandatory5.CheckedChanged, chkUserDefinedMandatory4.CheckedChanged, chkUserDefinedMandatory3.CheckedChanged, chkUserDefinedMandatory2.CheckedChanged, chkUserDefinedMandatory10.CheckedChanged, chkUserDefinedMandatory1.CheckedChanged, chkUserDefinedMandatory8.CheckedChanged, chkUserDefinedMandatory7.CheckedChanged
        mblnChange = True
    End Sub


    ''' <summary>
    ''' Each slot has three mutually exclusive options (list only, free text only, or both), and
    ''' every option of every slot is listed here. Switching between two options raises this handler
    ''' for both buttons.
    ''' </summary>
    Private Sub optIndex_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optIndexListOnly1.CheckedChanged, optIndexFreeTextOnly1.CheckedChanged, optIndexListAndFreeTextOnly1.CheckedChanged, optIndexListOnly2.CheckedChanged, optIndexListAndFreeTextOnly2.CheckedChanged, optIndexFreeTextOnly2.CheckedChanged, optIndexListAndFreeTextOnly3.CheckedChanged, optIndexListOnly3.CheckedChanged, optIndexFreeTextOnly3.CheckedChanged, optUserDefinedListOnly1.CheckedChanged, optUserDefinedFreeTextOnly1.CheckedChanged, optUserDefinedBoth1.CheckedChanged, optUserDefinedListOnly2.CheckedChanged, optUserDefinedFreeTextOnly2.CheckedChanged, optUserDefinedBoth2.CheckedChanged, optUserDefinedListOnly3.CheckedChanged, optUserDefinedFreeTextOnly3.CheckedChanged, optUserDefinedBoth3.CheckedChanged, optUserDefinedListOnly4.CheckedChanged, optUserDefinedFreeTextOnly4.CheckedChanged, optUserDefinedBoth4.CheckedChanged, optUserDefinedListOnly5.CheckedChanged, optUserDefinedFreeTextOnly5.CheckedChanged, optUserDefinedBoth5.CheckedChanged, optUserDefinedListOnly6.CheckedChanged, optUserDefinedFreeTextOnly6.CheckedChanged, optUserDefinedBoth6.CheckedChanged, optUserDefinedListOnly7.CheckedChanged, optUserDefinedFreeTextOnly7.CheckedChanged, optUserDefinedBoth7.CheckedChanged, optUserDefinedListOnly8.CheckedChanged, optUserDefinedFreeTextOnly8.CheckedChanged, optUserDefinedBoth8.CheckedChanged, optUserDefinedListOnly9.CheckedChanged, optUserDefinedFreeTextOnly9.CheckedChanged, optUserDefinedBoth9.CheckedChanged, optUserDefinedListOnly10.CheckedChanged, optUserDefinedFreeTextOnly10.CheckedChanged, optUserDefinedBoth10.CheckedChanged
        mblnChange = True

    End Sub

    ''' <summary>
    ''' Runs for every close path, including the toolbar's OK and Close buttons and the window's own
    ''' close button. Unsaved edits are therefore caught however the form is dismissed.
    ''' </summary>
    Private Sub FrmConfigurationClientCo_Closing(ByVal sender As Object, _
    ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim objReturnDialog As DialogResult

        ' With no recorded edit the form closes without any prompt.
        If mblnChange = True Then
            ' Yes is the default button, so pressing Enter in the prompt saves.
            objReturnDialog = MessageBox.Show("The configuration has been changed. " & vbNewLine & "Do you want to save the changes? ", "Close", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

            If objReturnDialog = System.Windows.Forms.DialogResult.Yes Then
                ' A failed save keeps the form open with the edits.
                If SaveApply() = False Then e.Cancel = True
            ElseIf objReturnDialog = System.Windows.Forms.DialogResult.No Then
            Else
                ' Cancel, which is also the result when the prompt itself is dismissed with its
                ' close button, stops the form from closing and keeps the edits. The empty No
                ' branch above lets the close go ahead and discards them.
                e.Cancel = True
            End If
        End If

    End Sub


    ''' <summary>
    ''' A label cannot take keyboard focus itself, so clicking it moves focus to the input it
    ''' describes.
    ''' </summary>
    Private Sub lblIndex1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex1.Click
        txtIndex1.Focus()
    End Sub

    Private Sub lblIndex2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex2.Click
        txtIndex2.Focus()

    End Sub

    Private Sub lblIndex3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex3.Click
        txtIndex3.Focus()

    End Sub

    ''' <summary>
    ''' Although the handler is named after user-defined field 1, it is wired to lblIndex4. The
    ''' pairing runs lblIndex4 to txtUserDefined1 through lblIndex13 to txtUserDefined10, matching
    ''' the tooltip offset.
    ''' </summary>
    Private Sub lblUserDefined1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex4.Click
        txtUserDefined1.Focus()

    End Sub

    Private Sub lblUserDefined2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex5.Click
        txtUserDefined2.Focus()

    End Sub

    Private Sub lblUserDefined3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex6.Click
        txtUserDefined3.Focus()

    End Sub

    Private Sub lblUserDefined4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex7.Click
        txtUserDefined4.Focus()

    End Sub

    Private Sub lblUserDefined5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex8.Click
        txtUserDefined5.Focus()

    End Sub

    Private Sub lblUserDefined6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex9.Click
        txtUserDefined6.Focus()

    End Sub

    Private Sub lblUserDefined7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex10.Click
        txtUserDefined7.Focus()
    End Sub

    Private Sub lblUserDefined8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex11.Click
        txtUserDefined8.Focus()
    End Sub

    Private Sub lblUserDefined9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex12.Click
        txtUserDefined9.Focus()
    End Sub

    Private Sub lblUserDefined10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex13.Click
        txtUserDefined10.Focus()
    End Sub


    ''' <summary>
    ''' The root-directory label focuses the path text box whose edits set mblnChange.
    ''' </summary>
    Private Sub lblRootDirectory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRootDirectory.Click
        txtDigiRoot.Focus()


    End Sub

    ''' <summary>
    ''' Focus goes to the first scanner option rather than to the option currently checked.
    ''' </summary>
    Private Sub lblScannerOption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblScannerOption.Click
        optSinglePage.Focus()

    End Sub
    ''' <summary>
    ''' Clicking the auto-archive label moves focus to the auto-archive combo box.
    ''' </summary>
    Private Sub lblAutoArchive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAutoArchive.Click
        cboAutoArchiveFor.Focus()
    End Sub


    ''' <summary>
    ''' Moves the archive root from the old directory to the new one. When vblnCopyFileOver is set,
    ''' the top-level .fit and .mdb files are copied, with overwrite, and a progress window is
    ''' shown. The new path is then written to the registry whether or not anything was copied.
    ''' Finally, when both flags are set, the copied originals are deleted. Failures reach the
    ''' caller as exceptions rather than as a False result.
    ''' </summary>
    Private Function ChangeRootDirectory(ByVal vstrOldRootDirectory As String, _
    ByVal vstrNewRootDirectory As String, ByVal vblnDeleteOldFile As Boolean, _
    ByVal vblnCopyFileOver As Boolean) As Boolean
        Dim lngIndex As Integer
        Dim lngFileCount As Integer
        Dim strFileName As String
        Dim arrFiles() As String
        Dim objFileInfo As IO.FileInfo
        Dim frmMessage As FrmMessageCo
        Dim objRegistry As ClsRegistryMgrAp

        ' The result stays False until the last line, so it becomes True only when every step
        ' before it has completed without throwing.
        ChangeRootDirectory = False

        If vblnCopyFileOver = True Then
            ' Directory.GetFiles lists only files directly in the old root and not in its
            ' subfolders. arrFiles is filled only on this branch, which is why the delete step
            ' further down also requires vblnCopyFileOver.
            arrFiles = Directory.GetFiles(vstrOldRootDirectory)

            ' copy file to new root
            frmMessage = New FrmMessageCo
            ' The file count is passed to the progress window so that the loop's zero-based index
            ' can drive the bar.
            frmMessage.Show("Copying documents to new root directory." & vbNewLine & "Please wait ...", ContentAlignment.MiddleCenter, False, _
            True, arrFiles.Length)
            ' Pumps messages once so the progress window paints before the copy loop starts
            ' blocking the UI thread.
            System.Windows.Forms.Application.DoEvents()
            Try
                For lngFileCount = 0 To arrFiles.Length - 1
                    frmMessage.ProgressBarCurrentValue = lngFileCount
                    lngIndex = lngIndex + 1
                    ' lngIndex starts at 0 and increases once per file. It first passes 30 on the
                    ' 31st file, which triggers a message pump and a reset. The window therefore
                    ' repaints about every 31 files instead of on every file.
                    If lngIndex > 30 Then
                        System.Windows.Forms.Application.DoEvents()
                        lngIndex = 0
                    End If
                    ' Every listed file gets a FileInfo, but only the two archive extensions are
                    ' acted on. All other files are skipped without being counted.
                    objFileInfo = New FileInfo(arrFiles(lngFileCount))
                    ' The extension comparison ignores case, so a file ending in ".FIT" or ".MDB"
                    ' is copied as well.
                    If String.Equals(objFileInfo.Extension, ".fit", StringComparison.OrdinalIgnoreCase) Then  'document archived
                        strFileName = objFileInfo.Name
                        'copy to new path
                        File.Copy(arrFiles(lngFileCount), vstrNewRootDirectory & "\" & strFileName, True)
                    ElseIf String.Equals(objFileInfo.Extension, ".mdb", StringComparison.OrdinalIgnoreCase) Then
                        strFileName = objFileInfo.Name
                        'copy to new path
                        File.Copy(arrFiles(lngFileCount), vstrNewRootDirectory & "\" & strFileName, True)
                    End If

                Next lngFileCount
            Catch ex As Exception
                ' The original exception is replaced by a plain Exception that keeps only its
                ' message and adds a line of its own. Its type and stack trace do not reach the
                ' caller. Files copied before the failure stay in the new directory.
                Throw (New Exception(ex.Message & vbNewLine & "The root directory cannot be changed."))
            Finally
                ' Runs on both success and failure. It fills the bar and closes the progress
                ' window before the result or the wrapped exception leaves this block.
                frmMessage.ProgressBarCurrentValue = frmMessage.ProgressBarMaxValue
                frmMessage.Close()
            End Try
        End If

        ' Because this step comes after the copy, a copy failure leaves the stored path pointing
        ' at the old root. When vblnCopyFileOver is False, the path is updated without moving any
        ' files.
        objRegistry = New ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
        objRegistry.Write("AccessDBPath", vstrNewRootDirectory)

        ' Only the .fit and .mdb files that were copied are deleted, and the old directory only
        ' once nothing else is left in it, so subfolders and files of other extensions stay.
        If vblnDeleteOldFile = True AndAlso vblnCopyFileOver = True Then
            ' Works from the same list captured before copying. A file that appeared in the old
            ' root after that listing is never deleted here.
            For Each strFileName In arrFiles
                If String.Equals(Path.GetExtension(strFileName), ".fit", StringComparison.OrdinalIgnoreCase) _
                OrElse String.Equals(Path.GetExtension(strFileName), ".mdb", StringComparison.OrdinalIgnoreCase) Then File.Delete(strFileName)
            Next
            ' Directory.Delete without the recursive flag would throw on a non-empty directory.
            ' This emptiness check is what lets a partly cleared root be kept quietly instead.
            If Directory.GetFileSystemEntries(vstrOldRootDirectory).Length = 0 Then Directory.Delete(vstrOldRootDirectory)
        End If


        ' Reached only when no step above has thrown.
        ChangeRootDirectory = True
    End Function

    ''' <summary>
    ''' Opens the password dialog modally. Its result is not examined, and it does not set
    ''' mblnChange, so the close prompt does not cover it.
    ''' </summary>
    Private Sub btnSetPassword_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetPassword.Click
        Dim frmSetPassword As New FrmSetPasswordCo
        frmSetPassword.ShowDialog()
    End Sub
End Class
