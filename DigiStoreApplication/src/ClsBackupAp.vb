Imports DigiStore.DataSets
Imports DigiStore.PersistentAccess
Imports Stubs.OleDb

Public Class ClsBackupAp
    Private Const CLASS_NAME As String = "ClsDigiDocumentBackupAp"

    ' Declare object private variables.
    ' =================================
    Private mdsDigiUser As ClsDigiUserDs
    Private msqlcnConnection As OleDbConnection
    Private msqltrxTransaction As OleDbTransaction

    ' Class constructor.
    ' ==================
    Public Sub New(ByVal vdsDigiUser As ClsDigiUserDs)

        ' Set object variables.
        mdsDigiUser = vdsDigiUser
        msqlcnConnection = vdsDigiUser.Connection

    End Sub

    ' Backup the digi document given a digi document master dataset.
    ' ==============================================================
    Public Sub BackupDigiDocument _
        (ByVal vdsDigiDocMaster As ClsDocumentDs, _
         ByVal vstrBackupDirectory As String, _
         ByVal vblnDeletedBackedDocument As Boolean, _
         ByRef vint32ProgressBarCurrentValue As Integer)

        Dim int32DigiDocMasterRecNum As Integer
        Dim objClientConfigurationAp As ClsClientConfigurationAp
        Dim objDocumentEntryAp As ClsDocumentEntryAp
        Dim objClientConfigurationDs As ClsClientConfigurationDs
        Dim objRegistryMgr As ClsRegistryMgrAp
        Dim strXmlAllDocMasterName As String
        Dim strXsdAllDocMasterName As String
        Dim strLocalSourceFilePath As String
        Dim strLocalTargeFilePath As String
        Dim strDigiImageName As String
        Dim strAccessDBPath As String

        Try
            ' Get the client configuration first.
            objClientConfigurationAp = New ClsClientConfigurationAp(mdsDigiUser)
            objClientConfigurationDs = objClientConfigurationAp.GetClientConfiguration

            ' Create the registry manager.
            ' ============================
            objRegistryMgr = New ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
            strAccessDBPath = objRegistryMgr.Read("AccessDBPath")

            ' Back up the documents.
            ' ==============================================
            strXmlAllDocMasterName = "DigiDocMaster.xml"
            strXsdAllDocMasterName = "DigiDocMaster.xsd"

            ' Simply check if the file exists or not.
            For int32DigiDocMasterRecNum = 0 To vdsDigiDocMaster.Tables(0).Rows.Count - 1

                ' Get the current document image name.
                strDigiImageName = CStr(vdsDigiDocMaster.Tables(0).Rows _
                                                 (int32DigiDocMasterRecNum). _
                                                 Item(vdsDigiDocMaster.GetColumnName( _
                                                 ClsDocumentDs.ColumnNameEnum.DigiImageName)))

                ' Get the current .fit from access database directory.
                strLocalSourceFilePath = strAccessDBPath _
                                         & "\" & strDigiImageName _
                                         & ".fit"

                ' Check whether digi image file exists or not.
                If System.IO.File.Exists(strLocalSourceFilePath) = False Then

                    ' Throw an exception.
                    Throw New System.Exception( _
                          "A document image cannot be found. " & vbCrLf & _
                          "Num: " & vdsDigiDocMaster.Tables(0).Rows _
                                    (int32DigiDocMasterRecNum). _
                                    Item(vdsDigiDocMaster.GetColumnName( _
                                    ClsDocumentDs.ColumnNameEnum.RecNum)) _
                                    & vbCrLf & "Document Name: " & _
                          vdsDigiDocMaster.Tables(0).Rows _
                                    (int32DigiDocMasterRecNum). _
                                    Item(vdsDigiDocMaster.GetColumnName( _
                                    ClsDocumentDs.ColumnNameEnum.DocName)) _
                                    & vbCrLf _
                                    & "File Path: " & strLocalSourceFilePath _
                                    & vbCrLf & "This may becasue of the document image " & _
                                    "has been corrupted, or the root directory is incorrect." & _
                                    vbCrLf & "The backup cannot continue." _
                          )
                End If
            Next

            ' Write the dataset to xml/xsd directory.
            vdsDigiDocMaster.WriteXmlSchema _
                             (vstrBackupDirectory & "\" & strXsdAllDocMasterName)

            ' Write the dataset to xml/xsd directory.
            vdsDigiDocMaster.WriteXml _
                             (vstrBackupDirectory & "\" & strXmlAllDocMasterName)

            ' Back up the digi document.
            For int32DigiDocMasterRecNum = 0 To vdsDigiDocMaster.Tables(0).Rows.Count - 1

                ' Update the progress bar value.
                vint32ProgressBarCurrentValue = _
                    vint32ProgressBarCurrentValue + 1

                ' Get the current document image name.
                strDigiImageName = CStr(vdsDigiDocMaster.Tables(0).Rows _
                                                 (int32DigiDocMasterRecNum). _
                                                 Item(vdsDigiDocMaster.GetColumnName( _
                                                 ClsDocumentDs.ColumnNameEnum.DigiImageName)))

                ' Get the current .fit from access database directory.
                strLocalSourceFilePath = strAccessDBPath _
                                         & "\" & strDigiImageName _
                                         & ".fit"

                ' Back up a doc image to back up directory.
                ' =========================================
                strLocalTargeFilePath = vstrBackupDirectory & "\" _
                                 & strDigiImageName & ".fit"

                ' Check whether the caller wants to delete
                ' the alreay backed doc from local work place or not.
                If vblnDeletedBackedDocument = False Then
                    ' Copy the file to back up directory.
                    System.IO.File.Copy(strLocalSourceFilePath, _
                                            strLocalTargeFilePath, True)
                Else
                    ' delete it from current object file path first.
                    System.IO.File.Delete(strLocalTargeFilePath)

                    ' Move file over to current object file path.
                    System.IO.File.Move(strLocalSourceFilePath, _
                                        strLocalTargeFilePath)

                    ' Delete record from the local work space.
                    vdsDigiDocMaster.Tables(0).Rows(int32DigiDocMasterRecNum).Delete()
                End If
            Next

            ' Update in database.
            ' ===================
            If vblnDeletedBackedDocument = True Then
                objDocumentEntryAp = New ClsDocumentEntryAp(mdsDigiUser)
                objDocumentEntryAp.UpdateDigiDocumentMaster(vdsDigiDocMaster)
            End If

        Catch vobjException As Exception
            ' Throw exception out.
            ' ====================
            Throw vobjException
        End Try

    End Sub

    ' Clear local backup work space.
    ' ==============================
    Private Sub ClearFileInBackupDirectory _
                    (ByVal vstrBackupDirectory As String)

        Dim int32FileCount As Integer
        Dim astrBackupFiles As String()

        ' Get all file names under back up directory.
        astrBackupFiles = System.IO.Directory.GetFiles(vstrBackupDirectory)

        ' Loop to delete each temp file in temp folder.
        For int32FileCount = 0 To astrBackupFiles.Length - 1
            System.IO.File.Delete(astrBackupFiles(int32FileCount))
        Next

    End Sub

End Class
