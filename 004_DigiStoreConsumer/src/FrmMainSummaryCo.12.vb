Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Imports DigiStore.DataSets

Partial Friend Class FrmMainSummaryCo
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Win32 call. It returns the length of the short path it writes into lpszShortPath, limited to
    ''' cchBuffer characters.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="GetShortPathName")> _
    Public Shared Function GetShortPathName(ByVal lpszLongPath As String, ByVal lpszShortPath As StringBuilder, ByVal cchBuffer As Integer) As Integer
    End Function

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
	
	Private Sub lbCreatedDateFrom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCreatedDateFrom.Click
		cboCreatedDateFrom.Focus()
	End Sub

	Private Sub lblCreatedDateTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCreatedDateTo.Click
		cboCreatedDateTo.Focus()
	End Sub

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
        InsertClientConfigDefault()
        InsertIndexValueDefault()
    End Sub

    Private Sub InsertClientConfigDefault()
        Dim objClientConfigurationAp As New DigiStore.Application.ClsClientConfigurationAp(mdsDigiUser)
        Dim dsClientConfigurationDs As DigiStore.DataSets.ClsClientConfigurationDs
        Dim dtClientConfiguration As DataTable
        Dim drNewRow As DataRow

        dsClientConfigurationDs = objClientConfigurationAp.GetClientConfiguration

        With dsClientConfigurationDs
            dtClientConfiguration = .Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.enumClientConfiguration))

            ' An existing configuration row is never touched. Defaults go in only when no row
            ' exists.
            If dtClientConfiguration.Rows.Count = 0 Then
                drNewRow = dtClientConfiguration.NewRow

                With drNewRow
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumMaxKeywordRetain)) = 1
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumAutoArchivePeriod)) = ClsClientConfigurationDs.AutoArchivePeriodEnum.enumAutoArchiveMedium
                    ' Labels 1 to 3 have fixed captions. Labels 4 to 13 become "User Define 1" to
                    ' "User Define 10", each with Retain 0, Presentation 3 and Reference 0.
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel1)) = "Client No"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel2)) = "Client Name"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel3)) = "Document Type"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel4)) = "User Define 1"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel4Retain)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel4Presentation)) = 3
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel4Reference)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel5)) = "User Define 2"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel5Retain)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel5Presentation)) = 3
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel5Reference)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel6)) = "User Define 3"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel6Retain)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel6Presentation)) = 3
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel6Reference)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel7)) = "User Define 4"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel7Retain)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel7Presentation)) = 3
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel7Reference)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel8)) = "User Define 5"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel8Retain)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel8Presentation)) = 3
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel8Reference)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel9)) = "User Define 6"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel9Retain)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel9Presentation)) = 3
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel9Reference)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel10)) = "User Define 7"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel10Retain)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel10Presentation)) = 3
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel10Reference)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel11)) = "User Define 8"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel11Retain)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel11Presentation)) = 3
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel11Reference)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel12)) = "User Define 9"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel12Retain)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel12Presentation)) = 3
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel12Reference)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel13)) = "User Define 10"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel13Retain)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel13Presentation)) = 3
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumIndexLabel13Reference)) = 0
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumCreatedBy)) = "System"
                    ' Now.Date has its time part at midnight, so the audit columns record only the
                    ' day.
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumCreatedOn)) = Now.Date
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumLastModifiedBy)) = "System"
                    .Item(dsClientConfigurationDs.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.enumLastModifiedOn)) = Now.Date
                End With

                dtClientConfiguration.Rows.Add(drNewRow)

                ' Sends the whole dataset, including the one added row, in a single update.
                objClientConfigurationAp.UpdateClientConfiguration(dsClientConfigurationDs)
            End If
        End With
    End Sub

    Private Sub InsertIndexValueDefault()
        Dim objIndexValueReferenceAp As New DigiStore.Application.ClsIndexValueReferenceAp(mdsDigiUser)
        Dim dsIndexValueReferenceDs As DigiStore.DataSets.ClsIndexValueReferenceDs
        Dim dtIndexValueReference As DataTable
        Dim drNewRow As DataRow

        ' Five default document types, inserted in this order.
        Dim marrIndex() As String = {"Invoice", "Purchase Order", "Delivery Order", "Sales Order", "Correspondence"}

        Dim intCurrentRow As Integer

        ' Only the client document type list is fetched, so the empty check below looks at that
        ' list alone.
        dsIndexValueReferenceDs = objIndexValueReferenceAp.GetIndexValueReference(ClsIndexValueReferenceDs.IndexNameListEnum.enumClientDocumentType)

        With dsIndexValueReferenceDs
            dtIndexValueReference = .Tables(.GetTableName(ClsIndexValueReferenceDs.TableNameEnum.enumIndexValueReference))
            If dtIndexValueReference.Rows.Count = 0 Then
                For intCurrentRow = 0 To marrIndex.Length - 1
                    drNewRow = dtIndexValueReference.NewRow

                    With drNewRow
                        ' Every default value is written with index name list ID 3.
                        .Item(dsIndexValueReferenceDs.GetColumnName(ClsIndexValueReferenceDs.ColumnNameEnum.enumIndexNameListID)) = 3
                        .Item(dsIndexValueReferenceDs.GetColumnName(ClsIndexValueReferenceDs.ColumnNameEnum.enumIndexValue)) = marrIndex(intCurrentRow)
                        .Item(dsIndexValueReferenceDs.GetColumnName(ClsIndexValueReferenceDs.ColumnNameEnum.enumCreatedBy)) = "System"
                        .Item(dsIndexValueReferenceDs.GetColumnName(ClsIndexValueReferenceDs.ColumnNameEnum.enumCreatedOn)) = Now.Date
                        .Item(dsIndexValueReferenceDs.GetColumnName(ClsIndexValueReferenceDs.ColumnNameEnum.enumLastModifiedBy)) = "System"
                        .Item(dsIndexValueReferenceDs.GetColumnName(ClsIndexValueReferenceDs.ColumnNameEnum.enumLastModifiedOn)) = Now.Date
                    End With

                    dtIndexValueReference.Rows.Add(drNewRow)

                Next

                ' All five rows are saved in one call after the loop, not one call per row.
                objIndexValueReferenceAp.UpdateIndexValueReference(dsIndexValueReferenceDs)
            End If
        End With
    End Sub

    Private Sub mnuNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNew.Click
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
        Try
            ' The help file is expected beside the executable, in the startup folder.
            Dim lstrHelpFileName As String = System.Windows.Forms.Application.StartupPath & "\DigiStoreWorkstation.chm"

            If File.Exists(lstrHelpFileName) = True Then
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
        Dim lngBufSize As Integer
        Dim mp_strBuffer As StringBuilder
        Dim lngRetVal As Integer


        ' Room for 1000 characters. Capacity is passed as cchBuffer, so the call writes within
        ' that limit.
        lngBufSize = 1000
        mp_strBuffer = New StringBuilder(lngBufSize)

        lngRetVal = GetShortPathName(vstrFileName, mp_strBuffer, mp_strBuffer.Capacity)

        ' Returns the buffer text. The length in lngRetVal is not consulted.
        GetShortPathName = mp_strBuffer.ToString

    End Function


End Class
