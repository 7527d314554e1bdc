' Loads the client configuration into this form, validates it, saves it, and moves the storage
' root when the root path changes. PopulateClientConfiguration fills the form-level dataset
' mdsClientConfig, and SaveApply later edits and saves that same dataset, so the load must run
' before any save. The root directory is read from the registry value AccessDBPath rather than
' from the dataset. SaveApply runs CanSave first, writes the configuration row, and then compares
' the old root with the new one. When they differ, it asks the user about deleting the old
' directory and copying pages, calls ChangeRootDirectory, and rebuilds the user's connection. The
' Apply and Save buttons both go through SaveApply, and only Save closes the form, and only when
' SaveApply returns True.
Imports DigiStore.DataSets
Imports DigiStore.Application
Imports System.IO
Partial Class FrmConfigurationClientCo
    Inherits System.Windows.Forms.Form

#Region " Populate Client Config "
    ''' <summary>
    ''' Populate Client Configuration
    ''' </summary>
    ''' <remarks>
    ''' Date: 11 October 2004
    ''' </remarks>
    Private Sub PopulateClientConfiguration()

        Dim objClientConfig As ClsClientConfigurationAp
        Dim drClientConfig As DataRow
        Dim dtClientConfig As DataTable
        Dim objFillCombo As ClsFillComboHp
        Dim objRegistry As ClsRegistryMgrAp

        ' The freshly loaded dataset replaces mdsClientConfig, the form-level field that SaveApply
        ' edits and passes back to UpdateClientConfiguration, so both methods work on this one
        ' copy.
        objClientConfig = New ClsClientConfigurationAp(mdsDigiUser)
        mdsClientConfig = objClientConfig.GetClientConfiguration()

        ' The items are added in this order, so index 0 is DISABLED. That is the default chosen when
        ' no configuration row exists.
        objFillCombo = New ClsFillComboHp(ClsClientConfigurationDs.AutoArchivePeriodEnum.DISABLED, mdsClientConfig.GetAutoArchivePeriodName(ClsClientConfigurationDs.AutoArchivePeriodEnum.DISABLED), "", ClsFillComboHp.DisplayStyleEnum.NameOnly)
        ' Items are appended without clearing the list, so each further call of this method would
        ' add six more entries to the combo.
        cboAutoArchiveFor.Items.Add(objFillCombo)

        objFillCombo = New ClsFillComboHp(ClsClientConfigurationDs.AutoArchivePeriodEnum.OneMonth, mdsClientConfig.GetAutoArchivePeriodName(ClsClientConfigurationDs.AutoArchivePeriodEnum.OneMonth), "", ClsFillComboHp.DisplayStyleEnum.NameOnly)
        cboAutoArchiveFor.Items.Add(objFillCombo)

        objFillCombo = New ClsFillComboHp(ClsClientConfigurationDs.AutoArchivePeriodEnum.ThreeMonths, mdsClientConfig.GetAutoArchivePeriodName(ClsClientConfigurationDs.AutoArchivePeriodEnum.ThreeMonths), "", ClsFillComboHp.DisplayStyleEnum.NameOnly)
        cboAutoArchiveFor.Items.Add(objFillCombo)

        objFillCombo = New ClsFillComboHp(ClsClientConfigurationDs.AutoArchivePeriodEnum.SixMonths, mdsClientConfig.GetAutoArchivePeriodName(ClsClientConfigurationDs.AutoArchivePeriodEnum.SixMonths), "", ClsFillComboHp.DisplayStyleEnum.NameOnly)
        cboAutoArchiveFor.Items.Add(objFillCombo)

        objFillCombo = New ClsFillComboHp(ClsClientConfigurationDs.AutoArchivePeriodEnum.NineMonths, mdsClientConfig.GetAutoArchivePeriodName(ClsClientConfigurationDs.AutoArchivePeriodEnum.NineMonths), "", ClsFillComboHp.DisplayStyleEnum.NameOnly)
        cboAutoArchiveFor.Items.Add(objFillCombo)

        objFillCombo = New ClsFillComboHp(ClsClientConfigurationDs.AutoArchivePeriodEnum.OneYear, mdsClientConfig.GetAutoArchivePeriodName(ClsClientConfigurationDs.AutoArchivePeriodEnum.OneYear), "", ClsFillComboHp.DisplayStyleEnum.NameOnly)
        cboAutoArchiveFor.Items.Add(objFillCombo)

        ' The configuration table is looked up by the name from GetTableName; SaveApply uses the
        ' same lookup, so both methods see the same rows.
        dtClientConfig = mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration))

        ' Only the first row is read, and any further rows are ignored. With no row, the root box,
        ' scanner options, index texts and user-defined fields keep whatever values the form
        ' already had.
        If dtClientConfig.Rows.Count > 0 Then

            drClientConfig = dtClientConfig.Rows(0)
            objRegistry = New ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
            ' The root directory comes from the registry, not from the configuration row, and it
            ' is read only when a row exists.
            txtDigiRoot.Text = objRegistry.Read("AccessDBPath")

            ' Any stored value other than the two ADF options falls to single page, so an unknown
            ' number still leaves one of the three options checked.
            Select Case GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.ScannerOption)))

                Case ClsClientConfigurationDs.ScannerOptionEnum.ADFFeederAppend
                    optADFFeederAppend.Checked = True
                Case ClsClientConfigurationDs.ScannerOptionEnum.ADFFeederReplace
                    optADFFeederReplace.Checked = True
                Case Else
                    optSinglePage.Checked = True
            End Select

            ' A null period is skipped entirely, so the combo text stays as it was, which is empty
            ' on a first load. CanSave then refuses to save until a period is chosen.
            If Not IsDBNull(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.AutoArchivePeriod))) Then

                ' The item is chosen by setting Text to the same name that was given to that item
                ' above. A stored number outside the six listed periods matches no Case and leaves
                ' the text unchanged.
                Select Case GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.AutoArchivePeriod)))

                    Case ClsClientConfigurationDs.AutoArchivePeriodEnum.DISABLED
                        cboAutoArchiveFor.Text = mdsClientConfig.GetAutoArchivePeriodName(ClsClientConfigurationDs.AutoArchivePeriodEnum.DISABLED)
                    Case ClsClientConfigurationDs.AutoArchivePeriodEnum.OneMonth
                        cboAutoArchiveFor.Text = mdsClientConfig.GetAutoArchivePeriodName(ClsClientConfigurationDs.AutoArchivePeriodEnum.OneMonth)
                    Case ClsClientConfigurationDs.AutoArchivePeriodEnum.ThreeMonths
                        cboAutoArchiveFor.Text = mdsClientConfig.GetAutoArchivePeriodName(ClsClientConfigurationDs.AutoArchivePeriodEnum.ThreeMonths)
                    Case ClsClientConfigurationDs.AutoArchivePeriodEnum.SixMonths
                        cboAutoArchiveFor.Text = mdsClientConfig.GetAutoArchivePeriodName(ClsClientConfigurationDs.AutoArchivePeriodEnum.SixMonths)
                    Case ClsClientConfigurationDs.AutoArchivePeriodEnum.NineMonths
                        cboAutoArchiveFor.Text = mdsClientConfig.GetAutoArchivePeriodName(ClsClientConfigurationDs.AutoArchivePeriodEnum.NineMonths)
                    Case ClsClientConfigurationDs.AutoArchivePeriodEnum.OneYear
                        cboAutoArchiveFor.Text = mdsClientConfig.GetAutoArchivePeriodName(ClsClientConfigurationDs.AutoArchivePeriodEnum.OneYear)

                End Select

            End If

            ' The three index captions are copied as text; CanSave later requires each of them to
            ' be non-empty.
            txtIndex1.Text = GetDBStringValue(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index1Text)))
            txtIndex2.Text = GetDBStringValue(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index2Text)))
            txtIndex3.Text = GetDBStringValue(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index3Text)))

            ' The same four settings (caption, visible, mandatory and display style) are loaded
            ' for each of the ten user-defined fields in turn, each from its own set of columns.
            txtUserDefined1.Text = GetDBStringValue(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Text)))
            ' Zero clears the box, and any other number checks it, so a stored 1 and a stored -1
            ' both show as checked.
            If GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Visible))) = 0 Then
                chkUserDefinedVisible1.Checked = False
            Else
                chkUserDefinedVisible1.Checked = True
            End If

            If GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Mandatory))) = 0 Then
                chkUserDefinedMandatory1.Checked = False
            Else
                chkUserDefinedMandatory1.Checked = True
            End If

            ' ListOnly and FreeTextOnly each select their own option. Every other value, including
            ' an unrecognised one, selects the option that allows both list and free text.
            Select Case GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Style)))

                Case ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
                    optUserDefinedListOnly1.Checked = True
                Case ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
                    optUserDefinedFreeTextOnly1.Checked = True
                Case Else
                    optUserDefinedBoth1.Checked = True
            End Select

            ' The second field follows exactly the pattern of the first, using the UserRef2
            ' columns and the controls numbered 2.
            txtUserDefined2.Text = GetDBStringValue(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Text)))
            If GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Visible))) = 0 Then
                chkUserDefinedVisible2.Checked = False
            Else
                chkUserDefinedVisible2.Checked = True
            End If

            If GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Mandatory))) = 0 Then
                chkUserDefinedMandatory2.Checked = False
            Else
                chkUserDefinedMandatory2.Checked = True
            End If

            Select Case GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Style)))

                Case ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
                    optUserDefinedListOnly2.Checked = True
                Case ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
                    optUserDefinedFreeTextOnly2.Checked = True
                Case Else
                    optUserDefinedBoth2.Checked = True
            End Select

            txtUserDefined3.Text = GetDBStringValue(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Text)))
            If GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Visible))) = 0 Then
                chkUserDefinedVisible3.Checked = False
            Else
                chkUserDefinedVisible3.Checked = True
            End If

            If GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Mandatory))) = 0 Then
                chkUserDefinedMandatory3.Checked = False
            Else
                chkUserDefinedMandatory3.Checked = True
            End If

            Select Case GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Style)))

                Case ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
                    optUserDefinedListOnly3.Checked = True
                Case ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
                    optUserDefinedFreeTextOnly3.Checked = True
                Case Else
                    optUserDefinedBoth3.Checked = True
            End Select

            txtUserDefined4.Text = GetDBStringValue(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Text)))
            If GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Visible))) = 0 Then
                chkUserDefinedVisible4.Checked = False
            Else
                chkUserDefinedVisible4.Checked = True
            End If

            If GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Mandatory))) = 0 Then
                chkUserDefinedMandatory4.Checked = False
            Else
                chkUserDefinedMandatory4.Checked = True
            End If

            Select Case GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Style)))

                Case ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
                    optUserDefinedListOnly4.Checked = True
                Case ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
                    optUserDefinedFreeTextOnly4.Checked = True
                Case Else
                    optUserDefinedBoth4.Checked = True
            End Select

            txtUserDefined5.Text = GetDBStringValue(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Text)))
            If GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Visible))) = 0 Then
                chkUserDefinedVisible5.Checked = False
            Else
                chkUserDefinedVisible5.Checked = True
            End If

            If GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Mandatory))) = 0 Then
                chkUserDefinedMandatory5.Checked = False
            Else
                chkUserDefinedMandatory5.Checked = True
            End If

            Select Case GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Style)))

                Case ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
                    optUserDefinedListOnly5.Checked = True
                Case ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
                    optUserDefinedFreeTextOnly5.Checked = True
                Case Else
                    optUserDefinedBoth5.Checked = True
            End Select

            txtUserDefined6.Text = GetDBStringValue(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Text)))
            If GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Visible))) = 0 Then
                chkUserDefinedVisible6.Checked = False
            Else
                chkUserDefinedVisible6.Checked = True
            End If

            If GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Mandatory))) = 0 Then
                chkUserDefinedMandatory6.Checked = False
            Else
                chkUserDefinedMandatory6.Checked = True
            End If

            Select Case GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Style)))

                Case ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
                    optUserDefinedListOnly6.Checked = True
                Case ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
                    optUserDefinedFreeTextOnly6.Checked = True
                Case Else
                    optUserDefinedBoth6.Checked = True
            End Select

            txtUserDefined7.Text = GetDBStringValue(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Text)))
            If GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Visible))) = 0 Then
                chkUserDefinedVisible7.Checked = False
            Else
                chkUserDefinedVisible7.Checked = True
            End If

            If GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Mandatory))) = 0 Then
                chkUserDefinedMandatory7.Checked = False
            Else
                chkUserDefinedMandatory7.Checked = True
            End If

            Select Case GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Style)))

                Case ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
                    optUserDefinedListOnly7.Checked = True
                Case ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
                    optUserDefinedFreeTextOnly7.Checked = True
                Case Else
                    optUserDefinedBoth7.Checked = True
            End Select

            txtUserDefined8.Text = GetDBStringValue(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Text)))
            If GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Visible))) = 0 Then
                chkUserDefinedVisible8.Checked = False
            Else
                chkUserDefinedVisible8.Checked = True
            End If

            If GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Mandatory))) = 0 Then
                chkUserDefinedMandatory8.Checked = False
            Else
                chkUserDefinedMandatory8.Checked = True
            End If

            Select Case GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Style)))

                Case ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
                    optUserDefinedListOnly8.Checked = True
                Case ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
                    optUserDefinedFreeTextOnly8.Checked = True
                Case Else
                    optUserDefinedBoth8.Checked = True
            End Select

            txtUserDefined9.Text = GetDBStringValue(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Text)))
            If GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Visible))) = 0 Then
                chkUserDefinedVisible9.Checked = False
            Else
                chkUserDefinedVisible9.Checked = True
            End If

            If GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Mandatory))) = 0 Then
                chkUserDefinedMandatory9.Checked = False
            Else
                chkUserDefinedMandatory9.Checked = True
            End If

            Select Case GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Style)))

                Case ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
                    optUserDefinedListOnly9.Checked = True
                Case ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
                    optUserDefinedFreeTextOnly9.Checked = True
                Case Else
                    optUserDefinedBoth9.Checked = True
            End Select

            ' The tenth field is the last one loaded; adding an eleventh would need new columns,
            ' controls and a matching block here.
            txtUserDefined10.Text = GetDBStringValue(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Text)))
            If GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Visible))) = 0 Then
                chkUserDefinedVisible10.Checked = False
            Else
                chkUserDefinedVisible10.Checked = True
            End If

            If GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Mandatory))) = 0 Then
                chkUserDefinedMandatory10.Checked = False
            Else
                chkUserDefinedMandatory10.Checked = True
            End If

            Select Case GetDBInt32Value(drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Style)))

                Case ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
                    optUserDefinedListOnly10.Checked = True
                Case ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
                    optUserDefinedFreeTextOnly10.Checked = True
                Case Else
                    optUserDefinedBoth10.Checked = True
            End Select

        Else

            ' This is reached only when no configuration row exists. It selects DISABLED, the first
            ' item added above.
            cboAutoArchiveFor.SelectedIndex = 0

        End If

    End Sub
#End Region

#Region " Button Apply Click "
    ''' <summary>
    ''' Save Client Configuration
    ''' </summary>
    ''' <remarks>
    ''' Date: 12 October 2004
    ''' </remarks>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        ' The result is ignored, so the form stays open whether or not the save worked. Any error
        ' or validation message has already been shown inside SaveApply or CanSave.
        SaveApply()

    End Sub
#End Region

#Region " Button Save Click "
    ''' <summary>
    ''' Save Client Configuration and close the windows
    ''' </summary>
    ''' <remarks>
    ''' Date: 12 October 2004
    ''' </remarks>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' On a validation failure or an exception SaveApply returns False, so the form stays open
        ' with the user's entries still in place.
        If SaveApply() = True Then

            Me.Close()

        End If

    End Sub
#End Region

#Region " Save And Apply "
    ''' <summary>
    ''' Save client configuration in this form
    ''' </summary>
    ''' <remarks>
    ''' Date: 2 August 2004
    ''' </remarks>
    Private Function SaveApply() As Boolean

        ' blnSuccess decides both the return value and whether the change flag mblnChange is
        ' cleared at the end.
        Dim blnSuccess As Boolean

        Dim drClientConfig As DataRow
        Dim dtClientConfig As DataTable

        ' True is the value CanSave and CanWrite return when their checks pass, so each comparison
        ' with blnError reads as "the check passed".
        Dim blnError As Boolean = True
        Dim objClientConfig As ClsClientConfigurationAp
        Dim ex As Exception

        Dim objRegistry As ClsRegistryMgrAp
        Dim strNewRoot As String   'New root directory
        Dim strOldRoot As String   'Old root directory
        Dim blnDeleteDirectory As Boolean  'Whether the old directory should be deleted
        Dim blnCopyPage As Boolean   'Whether the digistore page should be copied to new directory
        Dim strRootDBExisted As String
        Dim intCount As Integer
        Dim blnWhile As Boolean
        Dim objConnection As ClsConnectionMgrAp

        Try

            ' The wait cursor and the disabled form block further clicks while the save and any
            ' directory copy run. The Finally block restores both on every path.
            Cursor.Current = Cursors.WaitCursor
            blnSuccess = False
            Me.Enabled = False

            ' When CanSave fails it has already shown its own message. Everything below is
            ' skipped, blnSuccess stays False, and the method returns False without an error box.
            If CanSave() = blnError Then

                dtClientConfig = mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration))

                ' An empty configuration table means no row has been stored yet, so a new row is
                ' built and inserted instead of editing row 0.
                If dtClientConfig.Rows.Count = 0 Then

                    ' The first save compares the chosen root with the registry's too, so that it
                    ' is written there.
                    objRegistry = New ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
                    strOldRoot = objRegistry.Read("AccessDBPath")
                    strNewRoot = txtDigiRoot.Text

                    ' CreatedBy and CreatedOn are set only on this insert path. The update path
                    ' leaves an existing row's creation values untouched.
                    drClientConfig = dtClientConfig.NewRow
                    drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.CreatedBy)) = mdsDigiUser.UserID
                    drClientConfig(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.CreatedOn)) = Date.Now
                    UpdateData(drClientConfig)
                    ' The row is added to the table before UpdateClientConfiguration is called, so
                    ' the dataset passed to it contains the new row.
                    dtClientConfig.Rows.Add(drClientConfig)

                    objClientConfig = New ClsClientConfigurationAp(mdsDigiUser)

                    Try

                        objClientConfig.UpdateClientConfiguration(mdsClientConfig)

                        blnSuccess = True

                    Catch ex

                        ' Clearing the table removes the row that failed to store. The next
                        ' attempt therefore takes the insert path again instead of finding a row
                        ' that never reached storage.
                        dtClientConfig.Rows.Clear()

                        ' The rethrown exception reaches the outer Catch, which shows its message
                        ' and makes the method return False.
                        Throw ex

                    End Try

                Else

                    drClientConfig = dtClientConfig.Rows(0)
                    objRegistry = New ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
                    strOldRoot = objRegistry.Read("AccessDBPath")
                    strNewRoot = txtDigiRoot.Text

                    ' BeginEdit lets CancelEdit below undo every value UpdateData has written if
                    ' it fails partway.
                    drClientConfig.BeginEdit()

                    Try

                        UpdateData(drClientConfig)
                        drClientConfig.EndEdit()

                    Catch ex

                        ' CancelEdit puts back the values the row held before BeginEdit, so the
                        ' dataset matches what was loaded before the exception is rethrown.
                        drClientConfig.CancelEdit()

                        Throw ex

                    End Try

                    objClientConfig = New ClsClientConfigurationAp(mdsDigiUser)
                    ' The whole dataset is passed for saving, with the edited row 0 as its only
                    ' configuration row.
                    objClientConfig.UpdateClientConfiguration(mdsClientConfig)

                    blnSuccess = True

                End If

                'Check if the Root directory has been changed
                If StrComp(strOldRoot, strNewRoot, CompareMethod.Text) <> 0 Then

                    ' The comparison is case-insensitive, so changing only the letter case of the
                    ' path is not treated as a move.
                    objRegistry = New ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")

                    'Check if the DB NAME is not empty -> indicate that the DB is in used and the DB path is accessible.
                    If objRegistry.CanWrite("DatabaseName", strRootDBExisted) = blnError Then

                        ' intResults holds the answer about deleting the old root. The default
                        ' button is the second one, No, so pressing Enter keeps the old directory.
                        Dim intResults As Windows.Forms.DialogResult

                        intResults = MessageBox.Show("All the document images in the current root directory """ & strOldRoot & """ will be copied to " & strNewRoot & "." & vbCrLf & "Do you want to delete the directory " & strOldRoot & "? ", _
                                        "Change Root Directory", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

                        ' DoEvents lets pending window messages, such as repainting the area the
                        ' dialog covered, run before the next check and the copy begin.
                        System.Windows.Forms.Application.DoEvents()
                        ' With YesNo buttons only Yes or No can come back, so exactly one branch
                        ' sets blnDeleteDirectory.
                        If intResults = DialogResult.Yes Then
                            blnDeleteDirectory = True

                        ElseIf intResults = DialogResult.No Then
                            blnDeleteDirectory = False

                        End If


                        'Check if the new directory is not empty, Ask user whether they want to copy data to new directory
                        If Directory.GetFiles(strNewRoot).Length > 0 Then

                            ' Reached when Directory.GetFiles finds at least one file directly
                            ' inside the new root. Subdirectories are not counted, so a folder
                            ' holding only subfolders is treated as empty and copied into without
                            ' asking. A new root that does not exist makes GetFiles throw, and
                            ' that error goes to the outer Catch.
                            intResults = MessageBox.Show("The """ & strNewRoot & """ is not empty." & vbCrLf & "Do you still want the document images to be copied to new directory? " & vbCrLf & _
                                            "Click <Yes> to start copying the document images." & vbCrLf & "Click <No> if you just want the root directory to be changed, but no document images (and data) will be copied over to new directory.", _
                                            "Change Root Directory", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

                            System.Windows.Forms.Application.DoEvents()
                            ' Yes copies the document images into the non-empty directory. No
                            ' still changes the root but copies nothing, as the message tells the
                            ' user.
                            If intResults = DialogResult.Yes Then
                                blnCopyPage = True
                            Else
                                ' blnCopyPage is passed to ChangeRootDirectory together with
                                ' blnDeleteDirectory, so the two answers are independent. For
                                ' example, No here together with Yes to the earlier question
                                ' deletes the old directory without copying anything.
                                blnCopyPage = False
                            End If

                        Else
                            'The directory is empty, no need to ask the users.  Copy all the pages from old directory to new directory
                            blnCopyPage = True
                        End If

                        'Copy the DB to new directory, change the access DB path
                        ChangeRootDirectory(strOldRoot, strNewRoot, blnDeleteDirectory, blnCopyPage)

                        ' The loop starts once ChangeRootDirectory has returned and does no work
                        ' other than counting before the connection is rebuilt.
                        blnWhile = False
                        Do While blnWhile <> True

                            ' intCount starts at zero, as an Integer local without an initialiser
                            ' does, so the loop ends after 5001 increments.
                            intCount = intCount + 1

                            If intCount > 5000 Then
                                blnWhile = True
                            End If

                        Loop

                        'Set the new connection name for MDS
                        objConnection = New ClsConnectionMgrAp(mdsDigiUser.DataSource, _
                                                       mdsDigiUser.LocalServerName, mdsDigiUser.LocalDatabaseName, 15)
                        ' A new connection is built from the user's data source, local server and
                        ' local database names and stored on mdsDigiUser, replacing the one the
                        ' user had before the root changed.
                        mdsDigiUser.Connection = objConnection.GetConnection(mdsDigiUser.UserID, mdsDigiUser.Password)

                    Else
                        ' This branch is reached when CanWrite does not return True. The
                        ' configuration update above has already run, but the method now returns
                        ' False, so the Save button leaves the form open.
                        blnSuccess = False

                        ' The exception message is the text in strRootDBExisted after the CanWrite
                        ' call, and the outer Catch shows it in the error box.
                        Throw New Exception(strRootDBExisted)

                    End If

                End If

            End If

            ' The change flag is cleared only when the changes were saved.
            If blnSuccess = True Then mblnChange = False

            ' This is the only assignment of the return value. When an exception jumps to the
            ' Catch, the function returns Boolean's default of False.
            SaveApply = blnSuccess

        Catch ex

            ' Every failure in the Try lands here, whether from the registry, the directory
            ' checks, the dataset update or the reconnection, so callers only ever see False.
            blnSuccess = False

            ' Only the exception's message is shown; the exception is not rethrown, so button
            ' handlers never see it.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            ' Re-enabling the form in Finally also covers the early return when CanSave fails,
            ' which would otherwise leave the form disabled.
            Me.Enabled = True
            Cursor.Current = Cursors.Default

        End Try

    End Function
#End Region

#Region " Can Save "
    ''' <summary>
    ''' Check all the required field is entered
    ''' </summary>
    ''' <remarks>
    ''' Date: 12 October 2004
    ''' </remarks>
    Private Function CanSave() As Boolean

        ' True means every required field is filled; each failed check sets it to False.
        Dim blnError As Boolean = True

        ' The checks run in order, and only the first empty field is reported and focused. With
        ' both the root and index 2 empty, the user sees only the root message.
        If txtDigiRoot.Text = String.Empty Then
            MessageBox.Show("Please enter the root directory.", "Enter Root Directory", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Focus goes to the browse button rather than to the root text box.
            btnBrowse.Focus()
            blnError = False
        ElseIf txtIndex1.Text = String.Empty Then
            MessageBox.Show("Please enter the text name for index 1.", "Enter Text Name", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtIndex1.Focus()
            blnError = False
        ElseIf txtIndex2.Text = String.Empty Then
            MessageBox.Show("Please enter the text name for index 2.", "Enter Text Name", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtIndex2.Focus()
            blnError = False

        ElseIf txtIndex3.Text = String.Empty Then
            MessageBox.Show("Please enter the text name for index 3.", "Enter Text Name", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtIndex3.Focus()
            blnError = False

        ElseIf cboAutoArchiveFor.Text = String.Empty Then
            ' This catches the case left by PopulateClientConfiguration when the stored period was
            ' null or matched none of the six periods.
            MessageBox.Show("Please select the period for auto archive.", "Auto Archive Period", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cboAutoArchiveFor.Focus()
            blnError = False
        End If

        ' The result is compared with True in SaveApply, so a False here stops the save before any
        ' dataset or registry work.
        CanSave = blnError

    End Function
#End Region

#Region " Button Close Click "
    ''' <summary>
    ''' Close current form
    ''' </summary>
    ''' <remarks>
    ''' Date: 2 August 2004
    ''' </remarks>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' The form closes without calling SaveApply and without checking mblnChange, so unsaved
        ' edits are discarded.
        Me.Close()

    End Sub
#End Region

End Class
