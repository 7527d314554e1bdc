' Restores selected documents from a backup folder into the live document store. StartRestore
' loads the backup's document XML and finds the rows whose GUIDs are in the to-be-restored list
' view. It then works in two passes. The first pass only records a ClsRestoreHp decision per row,
' asking the user through a confirmation dialog when the GUID already exists. The second pass
' applies those decisions, copying each .fit file into the folder named by the AccessDBPath
' registry value and saving metadata rows. The remaining handlers manage splitters, date pickers,
' the toolbar tooltip and label-click focus.
Imports DigiStore.DataSets
Imports DigiStore.Application

Partial Friend Class FrmBackupCo
    Inherits System.Windows.Forms.Form

    ' --Objects

    Private Sub StartRestore(ByVal vstrBackupDirectory As String, _
                             ByRef vstrDigiDocMasterXmlFilePath As String, _
                             ByRef vstrDigiDocMasterXsdFilePath As String)
        ' Because every change waits until all decisions are collected, choosing Cancel in the
        ' first pass leaves the database and store folder untouched. Any exception from either
        ' pass ends up in the Catch below as a message box, and the Finally always puts the cursor
        ' back.
        Try
            Dim mdsDigiDocMaster As ClsDocumentDs
            Dim mintRowCounter As Integer
            Dim aintRowChecked As Integer
            Dim mstrSelectedQuery As String
            Dim mfrmMessage As FrmMessageCo
            Dim mrdrDigiDocMaster As DataRow
            Dim mstrDocGuid As String
            Dim mstrOwnerName As String
            Dim mdteInFile As Date
            Dim mdteInDs As Date
            Dim mstrAccessDbFilePath As String
            Dim mregEditor As ClsRegistryMgrAp
            Dim mfrmMessageProgressBar As FrmMessageCo
            Dim mintSleepCounter As Integer

            ' The wait cursor stays until the outer Finally resets it, whatever path the method
            ' leaves by.
            Cursor.Current = Cursors.WaitCursor

            mfrmMessage = New FrmMessageCo
            mfrmMessage.Show("Reading documents, please wait...", _
                             System.Drawing.ContentAlignment.MiddleCenter, False, False, 100)
            ' Pumps the message queue so the "Reading documents" form paints before the blocking
            ' XML load starts.
            System.Windows.Forms.Application.DoEvents()

            Dim maDigiDs As ClsClientConfigurationDs = New ClsClientConfigurationAp(mdsDigiUser).GetClientConfiguration()
            mregEditor = New ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
            ' This folder receives every restored .fit file, and GetFitFilePath combines it with a
            ' document GUID.
            mstrAccessDbFilePath = mregEditor.Read("AccessDBPath")

            '==Load data into the designated placeholder, to hold data before using dialog box
            mdsDigiDocMaster = New ClsDocumentDs
            ' Loading the schema before the data makes ReadXml fill the declared columns instead
            ' of inferring them, so the ModifiedOn values can later be read with CDate.
            mdsDigiDocMaster.ReadXmlSchema(vstrDigiDocMasterXsdFilePath)
            mdsDigiDocMaster.ReadXml(vstrDigiDocMasterXmlFilePath)

            ' Builds a DataTable.Select filter on the GUID column. The string starts as Nothing,
            ' which & treats as empty. For two items g1 and g2 the result is "<col> IN ('g1' ,
            ' 'g2' ) ".
            mstrSelectedQuery = mstrSelectedQuery & mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGUID) & " "
            mstrSelectedQuery = mstrSelectedQuery & "IN ("
            ' Every item in the list is added regardless of any check state. With an empty list
            ' the loop does not run and the count stays 0.
            For mintRowCounter = 0 To lstvwDocumentToBeRestored.Items.Count - 1
                ' The DocGuid sub-item holds the document GUID. Quotes are doubled so the value stays one
                ' DataTable.Select string literal, e.g. a'b is written as 'a''b'.
                mstrSelectedQuery = mstrSelectedQuery & "'" & Replace(lstvwDocumentToBeRestored.Items(mintRowCounter).SubItems(DocumentListViewColumnEnum.DocGuid).Text, "'", "''") & "' "
                ' This counter only decides, at the If below, whether there is anything to
                ' restore.
                aintRowChecked = aintRowChecked + 1
                ' A separator goes after every item except the last, so the IN list never ends
                ' with a dangling comma.
                If mintRowCounter <> lstvwDocumentToBeRestored.Items.Count - 1 Then
                    mstrSelectedQuery = mstrSelectedQuery & ", "
                End If
            Next
            mstrSelectedQuery = mstrSelectedQuery & ") "
            mfrmMessage.Close()
            System.Windows.Forms.Application.DoEvents()

            ' With no listed items the user is told to select a document and nothing else happens.
            If aintRowChecked > 0 Then
                Dim maFrmRestoreConfirmationCo As FrmRestoreConfirmationCo
                Dim maDialogReturnEnum As FrmRestoreConfirmationCo.RestoreButtonOptionEnum = FrmRestoreConfirmationCo.RestoreButtonOptionEnum.None 'Initialize to None, because None will open the dialog
                ' Only backup rows whose GUID appears in the filter come back. A listed GUID that
                ' is missing from the backup XML yields no row and is silently left out.
                Dim marrDataRow() As DataRow = mdsDigiDocMaster.Tables(0).Select(mstrSelectedQuery)
                Dim maApDocument As ClsDocumentEntryAp = New ClsDocumentEntryAp(mdsDigiUser)
                Dim maClsRestoreHp As ClsRestoreHp
                ' This list holds one restore decision per processed row, in row order, for the
                ' second pass to apply.
                Dim maRestoreHpList As ArrayList = New ArrayList
                mfrmMessageProgressBar = New FrmMessageCo
                ' The progress bar's maximum is the number of matched backup rows.
                mfrmMessageProgressBar.Show("Checking documents, please wait...", System.Drawing.ContentAlignment.MiddleCenter, False, True, marrDataRow.Length)
                For mintRowCounter = 0 To marrDataRow.Length - 1
                    mfrmMessageProgressBar.ProgressBarCurrentValue = mintRowCounter
                    mstrDocGuid = CStr(marrDataRow(mintRowCounter)(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGUID)))
                    mstrOwnerName = CStr(marrDataRow(mintRowCounter)(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName)))
                    Dim maStrDocName As String = CStr(marrDataRow(mintRowCounter)(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name)))
                    mdteInFile = CDate(marrDataRow(mintRowCounter)(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn)))

                    ' A GUID absent from the database is always restored under its own GUID,
                    ' without asking and without regard to any remembered dialog choice.
                    If maApDocument.CanFindDocGuid(mstrDocGuid) = False Then
                        '==The document with the GUID is not in the database, hence add new document
                        maClsRestoreHp = New ClsRestoreHp
                        maClsRestoreHp.RestoreAction = ClsRestoreHp.RestoreActionEnum.AddNewWithOldGuid
                    Else
                        '==The document with the GUID is in the database, do comparison and continue
                        mrdrDigiDocMaster = maApDocument.GetDigiDocumentMasterViaDocGuid(mstrDocGuid).Tables(0).Rows(0)

                        '==Check the maDialogReturnEnum if it is not to all, do comparison
                        If (maDialogReturnEnum <> FrmRestoreConfirmationCo.RestoreButtonOptionEnum.AddToAll) And _
                           (maDialogReturnEnum <> FrmRestoreConfirmationCo.RestoreButtonOptionEnum.ReplaceToAll) And _
                           (maDialogReturnEnum <> FrmRestoreConfirmationCo.RestoreButtonOptionEnum.SkipToAll) Then

                            '==Which document name is this document name? Inside directory or the new one?
                            Dim maStrOwnerNameInDir As String = CStr(mrdrDigiDocMaster(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName)))
                            Dim maStrDocNameInDir As String = CStr(mrdrDigiDocMaster(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name)))
                            ' The database row's owner, name and ModifiedOn are shown in the
                            ' dialog beside the backup's values, so the user can compare the two
                            ' versions.
                            mdteInDs = CDate(mrdrDigiDocMaster(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn)))

                            ' The progress form is hidden while the modal dialog is up and shown
                            ' again once it closes.
                            mfrmMessageProgressBar.Visible = False
                            maFrmRestoreConfirmationCo = New FrmRestoreConfirmationCo(maStrOwnerNameInDir, maStrDocNameInDir, mdteInDs, mstrOwnerName, maStrDocName, mdteInFile)
                            ' Once this holds AddToAll, ReplaceToAll or SkipToAll, the If above
                            ' stops showing the dialog and every later conflict reuses that
                            ' choice.
                            maDialogReturnEnum = maFrmRestoreConfirmationCo.ShowDialog()
                            mfrmMessageProgressBar.Visible = True
                            '==Open the dialog
                            '==Determine how to restore the document
                        End If

                        '==Do the corresponding doings based on what action has been selected in the dialog
                        Select Case maDialogReturnEnum
                            ' No decision object is created in this branch.
                            Case FrmRestoreConfirmationCo.RestoreButtonOptionEnum.None
                                '==Do nothing as initialization, means dialog hadn't been shown yet
                            Case FrmRestoreConfirmationCo.RestoreButtonOptionEnum.Add, FrmRestoreConfirmationCo.RestoreButtonOptionEnum.AddToAll
                                '==Add new
                                maClsRestoreHp = New ClsRestoreHp
                                ' AddNew makes the second pass store the backup document as a
                                ' separate copy under a freshly issued GUID.
                                maClsRestoreHp.RestoreAction = ClsRestoreHp.RestoreActionEnum.AddNew
                            Case FrmRestoreConfirmationCo.RestoreButtonOptionEnum.Replace, FrmRestoreConfirmationCo.RestoreButtonOptionEnum.ReplaceToAll
                                '==Replace
                                maClsRestoreHp = New ClsRestoreHp
                                ' Replace makes the second pass overwrite the existing row's
                                ' fields and its .fit file.
                                maClsRestoreHp.RestoreAction = ClsRestoreHp.RestoreActionEnum.Replace
                            Case FrmRestoreConfirmationCo.RestoreButtonOptionEnum.Skip, FrmRestoreConfirmationCo.RestoreButtonOptionEnum.SkipToAll
                                '==Skip
                                maClsRestoreHp = New ClsRestoreHp
                                ' Skip still gets an entry in the list, but the second pass does
                                ' nothing with it.
                                maClsRestoreHp.RestoreAction = ClsRestoreHp.RestoreActionEnum.Skip
                            Case FrmRestoreConfirmationCo.RestoreButtonOptionEnum.Cancel
                                '==Clear the arraylist before exitting
                                maRestoreHpList.Clear()
                                mfrmMessageProgressBar.Close()
                                Exit Sub
                        End Select
                    End If

                    '==Link the maClsRestoreHp with the dataRow
                    maClsRestoreHp.RestoreDataRow = marrDataRow(mintRowCounter)
                    maRestoreHpList.Add(maClsRestoreHp)                                     '==Add it into the arraylist
                Next
                ' The bar is set to full before the form closes, so it does not close at the last
                ' index short of the end.
                mfrmMessageProgressBar.ProgressBarCurrentValue = mfrmMessageProgressBar.ProgressBarMaxValue
                mfrmMessageProgressBar.Close()

                Dim maDocEntryApTemp As ClsDocumentEntryAp = New ClsDocumentEntryAp(mdsDigiUser)
                ' This dataset's first table receives the rows for both add actions. It is saved
                ' once, at the end of the loop.
                Dim maDdmsTemp As ClsDocumentDs = maDocEntryApTemp.GetDigiDocumentMaster(-1)
                Dim maFrmMessageProgressBar As FrmMessageCo = New FrmMessageCo

                maFrmMessageProgressBar.Show("Restoring Documents." & vbCrLf & "Please wait ...", System.Drawing.ContentAlignment.MiddleCenter, False, True, maRestoreHpList.Count)
                System.Windows.Forms.Application.DoEvents()

                Try
                    For mintRowCounter = 0 To maRestoreHpList.Count - 1
                        maFrmMessageProgressBar.ProgressBarCurrentValue = mintRowCounter
                        ' The message queue is pumped only when the counter passes 30. That is the
                        ' 31st item, then the 62nd and so on, which keeps the UI responsive
                        ' without pumping on every document.
                        mintSleepCounter += 1
                        If mintSleepCounter > 30 Then
                            System.Windows.Forms.Application.DoEvents()
                            mintSleepCounter = 0
                        End If

                        Dim maClsRestoreHpTemp As ClsRestoreHp = CType(maRestoreHpList.Item(mintRowCounter), ClsRestoreHp)

                        Select Case maClsRestoreHpTemp.RestoreAction
                            Case ClsRestoreHp.RestoreActionEnum.None
                                ' None means no decision was recorded. Throwing stops the loop
                                ' before the final save, so added rows are lost, while
                                ' replacements already saved stay saved.
                                Throw New Exception("Invalid index. Source: StartRestore")
                            Case ClsRestoreHp.RestoreActionEnum.AddNew
                                '==Replicate a new GUID
                                Dim mstrNewGUID As String = maDocEntryApTemp.GetDocumentGUID
                                Dim mrowTemp As DataRow = maDdmsTemp.Tables(0).NewRow
                                ' Copying the backup row's ItemArray needs the two tables to have
                                ' the same column order and count.
                                mrowTemp.ItemArray = maClsRestoreHpTemp.RestoreDataRow.ItemArray

                                ' The original GUID is kept because the backup .fit file is named
                                ' after it, while the stored copy is named after the new GUID.
                                Dim maFitFileOriDocGuid As String = CStr(mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)))
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)) = mstrNewGUID
                                ' A restored copy starts at major version 0, with creator,
                                ' modifier and both timestamps taken from the current user and the
                                ' current time.
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMajor)) = 0
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedBy)) = mdsDigiUser.UserID
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn)) = Date.Now
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedBy)) = mdsDigiUser.UserID
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn)) = Date.Now
                                maDdmsTemp.Tables(0).Rows.Add(mrowTemp)                     '==Add the new row into the dataSet

                                ' File.Copy is called without overwrite, so it throws if a .fit
                                ' file with the new GUID already exists in the store folder.
                                System.IO.File.Copy(GetFitFilePath(vstrBackupDirectory, maFitFileOriDocGuid), _
                                                    GetFitFilePath(mstrAccessDbFilePath, mstrNewGUID))
                            ' This action keeps the backup's GUID and so needs no new one. It
                            ' applies only to GUIDs that the first pass found missing from the
                            ' database.
                            Case ClsRestoreHp.RestoreActionEnum.AddNewWithOldGuid
                                Dim mrowTemp As DataRow = maDdmsTemp.Tables(0).NewRow
                                mrowTemp.ItemArray = maClsRestoreHpTemp.RestoreDataRow.ItemArray
                                Dim maCopyFileDocgui As String = CStr(mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)))
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMajor)) = 0
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedBy)) = mdsDigiUser.UserID
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn)) = Date.Now
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedBy)) = mdsDigiUser.UserID
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn)) = Date.Now
                                maDdmsTemp.Tables(0).Rows.Add(mrowTemp)                     '==Add the new row into the dataSet

                                ' This copy also does not overwrite, so a leftover .fit file with
                                ' the same GUID makes it throw.
                                System.IO.File.Copy(GetFitFilePath(vstrBackupDirectory, maCopyFileDocgui), _
                                                    GetFitFilePath(mstrAccessDbFilePath, maCopyFileDocgui))
                            Case ClsRestoreHp.RestoreActionEnum.Replace
                                '==Overwrite data of the original file, and Replace the storage file
                                Dim mdsDocumentTemp As ClsDocumentDs = maDocEntryApTemp.GetDigiDocumentMasterViaDocGuid(CStr(maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid))))
                                Dim mrowTemp As DataRow = mdsDocumentTemp.Tables(0).Rows(0)
                                Dim maCopyFileDocgui As String = CStr(maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)))

                                ' BeginEdit and EndEdit group the field assignments into one edit
                                ' of the row.
                                mrowTemp.BeginEdit()
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name)) = maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name))
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.Remark)) = maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.Remark))
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName)) = maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName))
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGUID)) = maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGUID))
                                ' The version is reset to 0, and the modifier fields below are set
                                ' to the current user and time instead of the backup's values.
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMajor)) = 0
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate)) = maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate))
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1)) = maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1))
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2)) = maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2))
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3)) = maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3))
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4)) = maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4))
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5)) = maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5))
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6)) = maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6))
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7)) = maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7))
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8)) = maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8))
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9)) = maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9))
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10)) = maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10))
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11)) = maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11))
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12)) = maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12))
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13)) = maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13))
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedBy)) = mdsDigiUser.UserID
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn)) = Date.Now
                                ' The creation fields are taken from the backup row, unlike the
                                ' add actions, which stamp the current user and time.
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedBy)) = maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedBy))
                                mrowTemp.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn)) = maClsRestoreHpTemp.RestoreDataRow.Item(maDdmsTemp.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn))
                                mrowTemp.EndEdit()

                                ' Overwrite is True here because the existing document's .fit file
                                ' is meant to be replaced.
                                System.IO.File.Copy(GetFitFilePath(vstrBackupDirectory, maCopyFileDocgui), _
                                                    GetFitFilePath(mstrAccessDbFilePath, maCopyFileDocgui), True)
                                ' Each replacement is saved straight away, document by document,
                                ' unlike added rows, which wait for the batch save after the loop.
                                maDocEntryApTemp.UpdateDigiDocumentMaster(mdsDocumentTemp)
                            Case ClsRestoreHp.RestoreActionEnum.Skip
                                '==Do nothing in skip mode
                        End Select
                    Next
                    ' All added rows are saved in one call, and only if the loop finished without
                    ' an exception.
                    maDocEntryApTemp.UpdateDigiDocumentMaster(maDdmsTemp)
                Finally
                    ' The progress form is closed even when a step throws, and the exception then
                    ' reaches the outer Catch.
                    maFrmMessageProgressBar.ProgressBarCurrentValue = maFrmMessageProgressBar.ProgressBarMaxValue
                    maFrmMessageProgressBar.Close()
                End Try
                MessageBox.Show("Restore completed successfully.", "Restore Completed", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Please select the document to restore.", "Select Document", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' Errors from the XML load, the database calls or the file copies all end here as a
            ' single message box.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds the path as directory, backslash, GUID and ".fit". For example, a directory
    ''' "D:\Store" and a GUID "abc" give "D:\Store\abc.fit". A GUID holding any character that is
    ''' invalid in a file name, such as a path separator, is rejected with an exception instead.
    ''' </summary>
    Private Function GetFitFilePath(ByVal vstrDirectory As String, ByVal vstrDocGuid As String) As String
        If vstrDocGuid.IndexOfAny(System.IO.Path.GetInvalidFileNameChars()) >= 0 Then
            Throw New Exception("Invalid document GUID. Source: StartRestore")
        End If
        Return vstrDirectory & "\" & vstrDocGuid & ".fit"
    End Function

    ''' <summary>
    ''' Compares GUID text case-insensitively because it uses CompareMethod.Text. It returns at the
    ''' first match, and returns False for an empty list.
    ''' </summary>
    Private Function CanFindSameItemInToBeRestoredListView(ByVal vstrDocGuid As String) As Boolean
        Dim mintListViewCounter As Integer
        CanFindSameItemInToBeRestoredListView = False

        For mintListViewCounter = 0 To lstvwDocumentToBeRestored.Items.Count - 1
            If StrComp(lstvwDocumentToBeRestored.Items(mintListViewCounter).SubItems(DocumentListViewColumnEnum.DocGuid).Text, vstrDocGuid, CompareMethod.Text) = 0 Then
                CanFindSameItemInToBeRestoredListView = True
                Exit Function
            End If
        Next
    End Function

    Private Sub txtRestoreFrom_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRestoreFrom.MouseEnter
        ' The tooltip shows the full restore-from text, which can be longer than the box can
        ' display.
        ToolTipMain.SetToolTip(txtRestoreFrom, txtRestoreFrom.Text)
    End Sub

    Private Sub Splitter1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Splitter1.DoubleClick
        ' Static keeps the flag between clicks, so each double-click toggles the splitter between
        ' collapsed (0) and 323.
        Static maBlnFlag As Boolean = True

        If maBlnFlag = True Then
            Splitter1.SplitPosition = 0
            maBlnFlag = False
        Else
            Splitter1.SplitPosition = 323
            maBlnFlag = True
        End If
    End Sub

    Private Sub Splitter2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Splitter2.DoubleClick
        ' CInt rounds halves to the nearest even number, so a width of 645 gives 322.5, which
        ' becomes 322.
        Splitter2.SplitPosition = CInt(PanelDoc.Width / 2)
    End Sub

    Private Sub Splitter3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Splitter3.DoubleClick
        ' Works the same way as Splitter2, centring on the restore panel's width.
        Splitter3.SplitPosition = CInt(PanelRestoreMain.Width / 2)
    End Sub

    Private Sub btnGetDocumentDateFrom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetDocumentDateFrom.Click
        Dim maFrmDateTimeCo As FrmDateTimeCo
        Dim mdteDateTime As Object

        maFrmDateTimeCo = New FrmDateTimeCo
        ' The dialog's result is held as Object. Nothing means no date was chosen, and the field
        ' is then left unchanged.
        mdteDateTime = maFrmDateTimeCo.ShowDialog()
        If Not mdteDateTime Is Nothing Then
            ' The date is written with a two-digit day, an abbreviated month name and a four-digit
            ' year.
            cboDocumentDateFrom.Text = Format(CDate(mdteDateTime), "dd-MMM-yyyy")
        End If
    End Sub

    Private Sub btnGetDocumentDateTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetDocumentDateTo.Click
        Dim maFrmDateTimeCo As FrmDateTimeCo
        Dim mdteDateTime As Object

        maFrmDateTimeCo = New FrmDateTimeCo
        mdteDateTime = maFrmDateTimeCo.ShowDialog()
        If Not mdteDateTime Is Nothing Then
            ' The date is written in the same format as the from-date.
            cboDocumentDateTo.Text = Format(CDate(mdteDateTime), "dd-MMM-yyyy")
        End If
    End Sub

    Private Sub TabControlMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControlMain.SelectedIndexChanged
        ' Tab index 0 is treated as backup and any other tab as restore, and toolbar button 3's
        ' tooltip follows the tab.
        If TabControlMain.SelectedIndex = 0 Then
            ToolBarMain.Buttons(3).ToolTipText = "Backup"
        Else
            ToolBarMain.Buttons(3).ToolTipText = "Restore"
        End If
    End Sub


    'Keyboard shortcut
    Private Sub lblOwnerName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOwnerName.Click
        ' Each label-click handler below moves focus to the input paired with that label.
        cboOwnerName.Focus()
    End Sub

    Private Sub lblIndex1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex1.Click
        cboIndex1.Focus()
    End Sub

    Private Sub lblIndex2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex2.Click
        cboIndex2.Focus()
    End Sub

    Private Sub lblIndex3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIndex3.Click
        cboIndex3.Focus()
    End Sub

    Private Sub lblDocumentName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDocumentName.Click
        cboDocumentName.Focus()
    End Sub

    Private Sub lblDocumentDateFrom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDocumentDateFrom.Click
        cboDocumentDateFrom.Focus()
    End Sub

    Private Sub lblDocumentDateTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDocumentDateTo.Click
        cboDocumentDateTo.Focus()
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

    ''' <summary>
    ''' The Handles clause binds this handler to lblCreatedDateFrom, whatever the method's own name
    ''' says.
    ''' </summary>
    Private Sub lbCreatedDateFrom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCreatedDateFrom.Click
        cboCreatedDateFrom.Focus()
    End Sub

    Private Sub lblCreatedDateTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCreatedDateTo.Click
        cboCreatedDateTo.Focus()
    End Sub

    Private Sub lblLastModifiedDateFrom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLastModifiedDateFrom.Click
        cboLastModifiedDateFrom.Focus()
    End Sub

    Private Sub lblLastModifiedDateTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLastModifiedDateTo.Click
        cboLastModifiedDateTo.Focus()
    End Sub

    Private Sub lblKeyword_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblKeyword.Click
        cboKeyword.Focus()
    End Sub

    Private Sub lblbackupTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblBackupTo.Click
        txtBackupTo.Focus()
    End Sub

    ''' <summary>
    ''' The Handles clause binds this handler to lblRestoreFrom, so clicking that label focuses the
    ''' restore-from box.
    ''' </summary>
    Private Sub lblRestoreTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRestoreFrom.Click
        txtRestoreFrom.Focus()
    End Sub

End Class
