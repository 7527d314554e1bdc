Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Imports DigiStore.DataSets

Partial Friend Class FrmMainSummaryCo
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Clicking a caption moves focus to its matching combo box. The handlers below follow the same
	''' pattern.
	''' </summary>
	Private Sub lblUserDefined9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined9.Click
		cboUserDefined9.Focus()
	End Sub

	Private Sub lblUserDefined10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblUserDefined10.Click
		cboUserDefined10.Focus()
	End Sub
	
	''' <summary>
	''' The Handles clause, not the method name, decides which control raises this event, so this
	''' handler runs for lblCreatedDateFrom even though its own name starts differently.
	''' </summary>
	Private Sub lbCreatedDateFrom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCreatedDateFrom.Click
		cboCreatedDateFrom.Focus()
	End Sub

	Private Sub lblCreatedDateTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCreatedDateTo.Click
		cboCreatedDateTo.Focus()
	End Sub

	''' <summary>
	''' The label and combo box names here do not share the same stem: lblLastModifiedFrom moves
	''' focus to cboLastModifiedDateFrom, and the To pair below follows the same pattern.
	''' </summary>
	Private Sub lblLastModifiedFrom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLastModifiedFrom.Click
		cboLastModifiedDateFrom.Focus()
	End Sub

	Private Sub lblLastModifiedTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLastModifiedTo.Click
		cboLastModifiedDateTo.Focus()
	End Sub

	Private Sub lblKeyword_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblKeyword.Click
		cboKeyword.Focus()
	End Sub

    ''' <summary>
    ''' Configuration is seeded first, then document types. Each step inserts rows only when its
    ''' table comes back empty, so calling this again leaves existing data alone.
    ''' </summary>
    Private Sub InsertDefaultValueForFirstTimeUse()
        ' The two steps fetch and save separate datasets and share no state. Neither catches
        ' exceptions, so an exception from the configuration step stops the document-type step
        ' from running.
        InsertClientConfigDefault()
        InsertIndexValueDefault()
    End Sub

    ''' <summary>
    ''' Fetches the client configuration dataset, and when its configuration table has no rows,
    ''' builds one row of defaults and saves it back through the same application object.
    ''' </summary>
    Private Sub InsertClientConfigDefault()
        ' The application object is built with the form's mdsDigiUser and is used for both the
        ' read and the later update.
        Dim objClientConfigurationAp As New DigiStore.Application.ClsClientConfigurationAp(mdsDigiUser)
        Dim dsClientConfigurationDs As DigiStore.DataSets.ClsClientConfigurationDs
        Dim dtClientConfiguration As DataTable
        Dim drNewRow As DataRow

        dsClientConfigurationDs = objClientConfigurationAp.GetClientConfiguration

        With dsClientConfigurationDs
            ' The table is looked up by the name the dataset's GetTableName returns for the
            ' Configuration enum member, and columns below are looked up the same way through
            ' GetColumnName.
            dtClientConfiguration = .Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration))

            ' An existing configuration row is never touched. Defaults go in only when no row
            ' exists.
            If dtClientConfiguration.Rows.Count = 0 Then
                ' NewRow gives a row with the table's schema that stays detached until Rows.Add.
                ' Any column not set in the block below keeps its column default.
                drNewRow = dtClientConfiguration.NewRow

                With drNewRow
                    ' ScannerOption is written as the literal 1, while AutoArchivePeriod uses an
                    ' enum member, so its stored value follows that enum's definition.
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.ScannerOption)) = 1
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.AutoArchivePeriod)) = ClsClientConfigurationDs.AutoArchivePeriodEnum.SixMonths
                    ' Labels 1 to 3 have fixed captions. Labels 4 to 13 become "User Define 1" to
                    ' "User Define 10", each with Visible 0, Style 3 and Mandatory 0.
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index1Text)) = "Client No"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index2Text)) = "Client Name"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index3Text)) = "Document Type"
                    ' Each user-defined field takes four columns written in the same order: text,
                    ' visible, style, mandatory. Changing one field's defaults means editing its
                    ' four lines.
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Text)) = "User Define 1"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Visible)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Style)) = 3
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Mandatory)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Text)) = "User Define 2"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Visible)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Style)) = 3
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Mandatory)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Text)) = "User Define 3"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Visible)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Style)) = 3
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Mandatory)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Text)) = "User Define 4"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Visible)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Style)) = 3
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Mandatory)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Text)) = "User Define 5"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Visible)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Style)) = 3
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Mandatory)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Text)) = "User Define 6"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Visible)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Style)) = 3
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Mandatory)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Text)) = "User Define 7"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Visible)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Style)) = 3
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Mandatory)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Text)) = "User Define 8"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Visible)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Style)) = 3
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Mandatory)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Text)) = "User Define 9"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Visible)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Style)) = 3
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Mandatory)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Text)) = "User Define 10"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Visible)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Style)) = 3
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Mandatory)) = 0
                    ' Created and modified audit values are seeded identically, so a freshly
                    ' seeded row records no change after creation.
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.CreatedBy)) = "System"
                    ' Now.Date has its time part at midnight, so the audit columns record only the
                    ' day.
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.CreatedOn)) = Now.Date
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.ModifiedBy)) = "System"
                    ' Now is read separately here and for CreatedOn. If the two reads fall on
                    ' either side of midnight, ModifiedOn is one day later than CreatedOn.
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.ModifiedOn)) = Now.Date
                End With

                ' Adding the row attaches it to the table in the Added state. Before this line the
                ' row is not part of the dataset that is saved below.
                dtClientConfiguration.Rows.Add(drNewRow)

                ' Sends the whole dataset, including the one added row, in a single update.
                objClientConfigurationAp.UpdateClientConfiguration(dsClientConfigurationDs)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Fetches the level-3 index value list, and when it is empty, appends one row per name in
    ''' marrIndex and saves them together.
    ''' </summary>
    Private Sub InsertIndexValueDefault()
        Dim objIndexValueReferenceAp As New DigiStore.Application.ClsIndexValueReferenceAp(mdsDigiUser)
        Dim dsIndexValueReferenceDs As DigiStore.DataSets.ClsIndexValueReferenceDs
        Dim dtIndexValueReference As DataTable
        Dim drNewRow As DataRow

        ' Five default document types, inserted in this order.
        Dim marrIndex() As String = {"Invoice", "Purchase Order", "Delivery Order", "Sales Order", "Correspondence"}

        ' Loop counter, used both to read marrIndex and to drive the row loop.
        Dim intCurrentRow As Integer

        ' Only the client document type list is fetched, so the empty check below looks at that
        ' list alone.
        dsIndexValueReferenceDs = objIndexValueReferenceAp.GetIndexValueReference(ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel3)

        With dsIndexValueReferenceDs
            dtIndexValueReference = .Tables(.GetTableName(ClsIndexValueReferenceDs.TableNameEnum.IndexValueReference))
            ' If the list already holds even one value, none of the defaults are inserted. A
            ' partial list is not topped up with the missing names.
            If dtIndexValueReference.Rows.Count = 0 Then
                ' Bounds run from 0 to Length - 1, so five names give five passes, 0 to 4. Adding
                ' a name to marrIndex adds a row with no other change.
                For intCurrentRow = 0 To marrIndex.Length - 1
                    drNewRow = dtIndexValueReference.NewRow

                    With drNewRow
                        ' Every default value is written with index name list ID 3.
                        .Item(dsIndexValueReferenceDs.GetColumnName(ClsIndexValueReferenceDs.ColumnNameEnum.IndexLevel)) = 3
                        ' The counter picks the name: pass 0 writes "Invoice", pass 4 writes
                        ' "Correspondence".
                        .Item(dsIndexValueReferenceDs.GetColumnName(ClsIndexValueReferenceDs.ColumnNameEnum.Name)) = marrIndex(intCurrentRow)
                        .Item(dsIndexValueReferenceDs.GetColumnName(ClsIndexValueReferenceDs.ColumnNameEnum.CreatedBy)) = "System"
                        ' Now.Date is read again on every pass and for each audit column, so rows
                        ' saved across midnight could carry different dates.
                        .Item(dsIndexValueReferenceDs.GetColumnName(ClsIndexValueReferenceDs.ColumnNameEnum.CreatedOn)) = Now.Date
                        .Item(dsIndexValueReferenceDs.GetColumnName(ClsIndexValueReferenceDs.ColumnNameEnum.ModifiedBy)) = "System"
                        .Item(dsIndexValueReferenceDs.GetColumnName(ClsIndexValueReferenceDs.ColumnNameEnum.ModifiedOn)) = Now.Date
                    End With

                    ' Each row is attached as soon as it is filled. A failure partway through the
                    ' loop leaves earlier rows in the table, but nothing is saved because the
                    ' update call comes after the loop.
                    dtIndexValueReference.Rows.Add(drNewRow)

                Next

                ' All five rows are saved in one call after the loop, not one call per row.
                objIndexValueReferenceAp.UpdateIndexValueReference(dsIndexValueReferenceDs)
            End If
        End With
    End Sub

    Private Sub mnuNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        ' The menu item only forwards to CreateNewDocument. The handlers below do the same for
        ' edit, delete and view.
        CreateNewDocument()
    End Sub

    Private Sub mnuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        EditDocument()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        DeleteDocument()
    End Sub

    Private Sub mnuView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuView.Click
        View()
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        ' The Try covers building the path, the existence check and ShowHelp, so an exception in
        ' any of them lands in the single Catch below.
        Try
            ' The help file is expected beside the executable, in the startup folder.
            Dim lstrHelpFileName As String = System.Windows.Forms.Application.StartupPath & "\DigiStoreWorkstation.chm"

            ' File.Exists also returns False when the path is invalid or cannot be checked, so
            ' those cases get the same "not installed" message.
            If File.Exists(lstrHelpFileName) = True Then
                ' Passing Me as the parent ties the help window to this form.
                System.Windows.Forms.Help.ShowHelp(Me, lstrHelpFileName)
            Else
                ' A missing file is reported as information rather than raised as an error.
                MessageBox.Show("The help file cannot be found. Help file is not installed.", "No Help File Is Installed", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch objException As Exception
            ' Any other failure shows only the exception message.
            MessageBox.Show(objException.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Numbering starts at 1 and each later member follows on. Inserting or moving a member shifts
    ''' every value after it.
    ''' </summary>
    Private Enum DocumentListViewColumnEnum
        ''' <summary>
        ''' With RecNum fixed at 1, the values run to 26: DocGuid is 7, Remark is 12 and
        ''' LastModifiedOn is 26.
        ''' </summary>
        RecNum = 1
        OwnerRecNum
        OwnerName
        IndexLevel1
        IndexLevel2
        IndexLevel3
        DocGuid
        Name
        VersionMajor
        VersionMinor
        DocumentDate
        Remark
        ''' <summary>
        ''' IndexLevel4 to IndexLevel13 follow Remark rather than IndexLevel3, so they take 13 to
        ''' 22, and CreatedBy becomes 23.
        ''' </summary>
        IndexLevel4
        IndexLevel5
        IndexLevel6
        IndexLevel7
        IndexLevel8
        IndexLevel9
        IndexLevel10
        IndexLevel11
        IndexLevel12
        IndexLevel13
        CreatedBy
        CreatedOn
        LastModifiedBy
        LastModifiedOn

    End Enum

    ''' <summary>
    ''' Shares its name with the shared Win32 declaration. The single string argument selects this
    ''' overload.
    ''' </summary>
    Public Function GetShortPathName(ByVal vstrFileName As String) As String
        ' Holds the capacity requested for the buffer, which is passed to the StringBuilder
        ' constructor.
        Dim lngBufSize As Integer
        Dim mp_strBuffer As StringBuilder
        Dim lngRetVal As Integer


        ' Room for 1000 characters. Capacity is passed as cchBuffer, so the call writes within
        ' that limit.
        lngBufSize = 1000
        ' The StringBuilder is created with a capacity of 1000 characters but no text. Its
        ' Capacity is what gets passed as the buffer size in the call below.
        mp_strBuffer = New StringBuilder(lngBufSize)

        ' With three arguments (String, StringBuilder, Integer), this call resolves to the other
        ' GetShortPathName declaration, not back into this single-argument function, so it does
        ' not recurse.
        lngRetVal = GetShortPathName(vstrFileName, mp_strBuffer, mp_strBuffer.Capacity)

        ' Returns the buffer text. The length in lngRetVal is not consulted.
        GetShortPathName = mp_strBuffer.ToString

    End Function


End Class
