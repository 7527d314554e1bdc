Imports DigiStore.DataSets
Imports DigiStore.PersistentAccess
Imports Stubs.OleDb

Public Class ClsDocumentEntryAp

#Region "Class member and constructors."
    ' Declare class name constant.
    ' =================================
    Private Const CLASS_NAME As String = "ClsDocumentEntryAp"

    ' Declare object private variables.
    ' =================================
    Private mdsDigiUser As ClsDigiUserDs
    Private msqlcnConnection As OleDbConnection
    Private msqltrxTransaction As OleDbTransaction

    Private Const DES_KEY As String = "document"


#Region "Class contrusctors."
    ' Class constructor.
    ' ==================
    Public Sub New(ByVal vdsDigiUser As ClsDigiUserDs)

        mdsDigiUser = vdsDigiUser
        msqlcnConnection = vdsDigiUser.Connection

    End Sub
#End Region

#End Region

#Region "Digital document master business methods"
    ' Get the digi document master data set.
    ' ======================================

    Public Function GetDigiDocumentMaster() As ClsDocumentDs

        Dim objDigiDocumentMasterPa As ClsDocumentPa

        ' Create the persistent access object.
        objDigiDocumentMasterPa = New ClsDocumentPa( _
                   msqlcnConnection, msqltrxTransaction)

        ' Return the document master data set.
        Return objDigiDocumentMasterPa.Fetch

    End Function

    ' Get the digi document master data set.
    ' ======================================

    Public Function GetDigiDocumentMaster _
                        (ByVal vint32DigiDocMasterRecNum As Integer) As ClsDocumentDs

        Dim objDigiDocumentMasterPa As ClsDocumentPa

        ' Create the persistent access object.
        objDigiDocumentMasterPa = New ClsDocumentPa( _
                   msqlcnConnection, msqltrxTransaction)

        ' Return the document master data set.
        Return objDigiDocumentMasterPa.Fetch(vint32DigiDocMasterRecNum)

    End Function

    ' Get the digi document master data set
    ' by a special search criteria.
    ' =====================================
    Public Function GetDigiDocumentMaster _
                     (ByVal vstrSearchCriteria As String) As ClsDocumentDs

        Dim objDigiDocumentMasterPa As ClsDocumentPa

        ' Create the persistent access object.
        objDigiDocumentMasterPa = New ClsDocumentPa( _
                   msqlcnConnection, msqltrxTransaction)

        ' Return the document master data set.
        Return objDigiDocumentMasterPa.Fetch(vstrSearchCriteria)

    End Function

    ' Get the digi document master data set
    ' by a docu guid.
    ' =====================================
    Public Function GetDigiDocumentMasterViaDocGuid _
                     (ByVal vstrDocGuid As String) As ClsDocumentDs

        Dim objDigiDocumentMasterPa As ClsDocumentPa

        ' Create the persistent access object.
        objDigiDocumentMasterPa = New ClsDocumentPa( _
                   msqlcnConnection, msqltrxTransaction)

        ' Return the document master data set.
        Return objDigiDocumentMasterPa.FetchViaDigiDocGuid(vstrDocGuid)

    End Function

    ' Update the digi document master data cluster.
    ' ==========================================
    Public Sub UpdateDigiDocumentMaster _
            (ByVal vdsDigiDocMaster As ClsDocumentDs)

        Dim objDigiDocumentMasterPa As ClsDocumentPa

        ' Create the persistent access object.
        objDigiDocumentMasterPa = New ClsDocumentPa( _
                   msqlcnConnection, msqltrxTransaction)

        ' Update the table finally.
        objDigiDocumentMasterPa.Update(vdsDigiDocMaster)

    End Sub

    ' Import document into local repository.
    ' ======================================

    Public Sub ImportDocumentToLocalRepository _
               (ByVal vdsDigiDocMaster As ClsDocumentDs, _
                ByVal vstrLocalWorkspace As String, _
                Optional ByVal vblnDoEncryption As Boolean = True)

        Dim objClientConfigurationAp As ClsClientConfigurationAp
        Dim objClientConfigurationDs As ClsClientConfigurationDs
        Dim objDESCryptoServiceProvider As ClsDESCryptoServiceProviderAp
        Dim objRegistryMgr As ClsRegistryMgrAp

        ' Local variables.
        ' ================
        Dim strLocalFilePath, strDigiImageName, strAccessDBPath As String

        ' Get the client configuration data set.
        ' ======================================
        objClientConfigurationAp = New ClsClientConfigurationAp(mdsDigiUser)
        objClientConfigurationDs = objClientConfigurationAp.GetClientConfiguration

        ' Create the registry manager.
        ' ============================
        objRegistryMgr = New ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")

        ' Get the digi image file name.
        ' =============================
        strAccessDBPath = objRegistryMgr.Read("AccessDBPath")
        strDigiImageName = CStr(vdsDigiDocMaster.Tables _
                     (vdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DigiDoc)). _
                     Rows(0).Item(vdsDigiDocMaster.GetColumnName( _
                        ClsDocumentDs.ColumnNameEnum.DigiImageName)))

        ' Construct the file path.
        ' ========================
        Dim strSourceFilePath As String = vstrLocalWorkspace & "\" & strDigiImageName & ".tif"
        strLocalFilePath = strAccessDBPath & "\" & strDigiImageName & ".fit"

        If vblnDoEncryption = True Then
            ' Encryption document.
            objDESCryptoServiceProvider = New ClsDESCryptoServiceProviderAp(DES_KEY.ToCharArray())
            objDESCryptoServiceProvider.EncryptData(strSourceFilePath, strLocalFilePath)
        Else
            ' Copy non encrypted file just for test purpose.
            System.IO.File.Copy(strSourceFilePath, strLocalFilePath, True)
        End If

    End Sub

#End Region

#Region "Export of digi document methods"
    ' Export the digi document image to local workspace.
    ' ===============================================
    Public Sub ImportDocumentToLocalWorkspace _
                (ByVal vdsDigiDocMaster As ClsDocumentDs, _
                 ByVal vstrLocalWorkspace As String, _
                 Optional ByVal vblnDoDescryption As Boolean = True)

        Dim objClientConfigurationAp As ClsClientConfigurationAp
        Dim objClientConfigurationDs As ClsClientConfigurationDs
        Dim objDESCryptoServiceProvider As ClsDESCryptoServiceProviderAp
        Dim objRegistryMgr As ClsRegistryMgrAp

        ' Local variables.
        ' ================
        Dim strLocalFilePath, strDigiImageName, strAccessDBPath As String

        ' Get the client configuration data set.
        ' ======================================
        objClientConfigurationAp = New ClsClientConfigurationAp(mdsDigiUser)
        objClientConfigurationDs = objClientConfigurationAp.GetClientConfiguration

        ' Create the registry manager.
        ' ============================
        objRegistryMgr = New ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")

        ' Get the digi image file name.
        ' =============================
        strAccessDBPath = objRegistryMgr.Read("AccessDBPath")
        strDigiImageName = CStr(vdsDigiDocMaster.Tables _
                     (vdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DigiDoc)). _
                     Rows(0).Item(vdsDigiDocMaster.GetColumnName( _
                        ClsDocumentDs.ColumnNameEnum.DigiImageName)))

        ' Construct the file path.
        ' ========================
        strLocalFilePath = strAccessDBPath & "\" & strDigiImageName & ".fit"

        Dim strTargetFilePath As String = vstrLocalWorkspace & "\" & strDigiImageName & ".tif"

        If vblnDoDescryption = True Then
            ' Decryption document.
            objDESCryptoServiceProvider = New ClsDESCryptoServiceProviderAp(DES_KEY.ToCharArray())
            objDESCryptoServiceProvider.DecryptData(strLocalFilePath, strTargetFilePath)
        Else
            ' Copy non encrypted file just for test purpose.
            System.IO.File.Copy(strLocalFilePath, strTargetFilePath, True)
        End If

    End Sub

    ' Can find the document image file in local repository.
    ' =====================================================
    Public Function CanFindDocumentImageInLocalRepository _
                    (ByVal vdsDigiDocMaster As ClsDocumentDs) As Boolean

        Dim objClientConfigurationAp As ClsClientConfigurationAp
        Dim objClientConfigurationDs As ClsClientConfigurationDs
        Dim objRegistryMgr As ClsRegistryMgrAp

        ' Local variables.
        ' ================
        Dim strLocalFilePath, strDigiImageName, strAccessDBPath As String

        ' Get the client configuration data set.
        ' ======================================
        objClientConfigurationAp = New ClsClientConfigurationAp(mdsDigiUser)
        objClientConfigurationDs = objClientConfigurationAp.GetClientConfiguration

        ' Create the registry manager.
        ' ============================
        objRegistryMgr = New ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")

        ' Get the digi image file name.
        ' =============================
        strAccessDBPath = objRegistryMgr.Read("AccessDBPath")
        strDigiImageName = CStr(vdsDigiDocMaster.Tables _
                     (vdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DigiDoc)). _
                     Rows(0).Item(vdsDigiDocMaster.GetColumnName( _
                        ClsDocumentDs.ColumnNameEnum.DigiImageName)))

        ' Construct the file path.
        ' ========================
        strLocalFilePath = strAccessDBPath & "\" & strDigiImageName & ".fit"

        If System.IO.File.Exists(strLocalFilePath) = True Then
            Return True
        Else
            Return False
        End If

    End Function

#End Region

    ' Get local workspace directory.
    ' ==============================
    Public Function GetLocalWorkspaceDirectory() As String

        Dim strClientAppName As String

        ' Get the local app folder first.
        strClientAppName = System.Windows.Forms.Application.CommonAppDataPath

        ' Check if the director exists or not.
        If System.IO.Directory.Exists(strClientAppName) = False Then
            System.IO.Directory.CreateDirectory(strClientAppName)
        End If

        Return strClientAppName

    End Function

    ' Clear local workspace.
    ' ======================
    Public Sub ClearLocalWorkSpace()

        Dim strTempFilePath As String
        Dim astrTempFiles() As String
        Dim int32FileCount As Integer

        ' Get temp directory of the current user.
        strTempFilePath = GetLocalWorkspaceDirectory()

        ' Get all files temp folder.
        astrTempFiles = System.IO.Directory.GetFiles(strTempFilePath)

        ' Loop to delete each temp file in temp folder.
        For int32FileCount = 0 To astrTempFiles.Length - 1
            System.IO.File.Delete(astrTempFiles(int32FileCount))
        Next

    End Sub

#Region "Digital document master: utility methods"

    ' Get document guid.
    ' ==================
    Public Function GetDocumentGUID() As String

        Dim strDocGUID As String

        strDocGUID = System.Guid.NewGuid().ToString()

        Return strDocGUID

    End Function

    ' Delete one digital document master record.
    ' ==========================================

    Public Sub DeleteDigiDocumentMaster(ByVal vint32DigiDocMasterRecNum As Integer)

        Dim objDocumentMasterDs As ClsDocumentDs
        Dim objClientConfigurationAp As ClsClientConfigurationAp
        Dim objClientConfigurationDs As ClsClientConfigurationDs
        Dim objRegistryMgr As ClsRegistryMgrAp

        ' Local variables.
        ' ================
        Dim strFileName, strAccessDBPath, strDatabaseImagePath As String

        ' Get the digi document master data set.
        ' ======================================
        objDocumentMasterDs = GetDigiDocumentMaster(vint32DigiDocMasterRecNum)

        ' Check whether the record exists or not.
        If objDocumentMasterDs.Tables(0).Rows.Count > 0 Then

            ' Get the client configuration data set.
            ' ======================================
            objClientConfigurationAp = New ClsClientConfigurationAp(mdsDigiUser)
            objClientConfigurationDs = objClientConfigurationAp.GetClientConfiguration

            ' Create the registry manager.
            ' ============================
            objRegistryMgr = New ClsRegistryMgrAp _
                                 ("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")

            ' Get the digi image file name.
            ' =============================
            strAccessDBPath = objRegistryMgr.Read("AccessDBPath")
            strFileName = CStr(objDocumentMasterDs.Tables _
                     (objDocumentMasterDs.GetTableName(ClsDocumentDs.TableNameEnum.DigiDoc)). _
                     Rows(0).Item(objDocumentMasterDs.GetColumnName( _
                        ClsDocumentDs.ColumnNameEnum.DigiImageName))) + ".fit"

            ' Construct the file path.
            ' ========================
            strDatabaseImagePath = strAccessDBPath & "\" & strFileName

            ' Delete image from the access data base directory.
            System.IO.File.Delete(strDatabaseImagePath)

            ' Delete record from the digital document master table.
            objDocumentMasterDs.Tables(0).Rows(0).Delete()
            UpdateDigiDocumentMaster(objDocumentMasterDs)
        End If

    End Sub
#End Region

#Region "Other document access rigs related: update field LAST_ACCESSED_DATE."

    ' Update the LAST_ACCESSED_DATE.
    ' ==============================
    Public Sub UpdateLastAccessedDate(ByVal vint32RecNum As Integer)

        Dim objDocPa As ClsDocumentPa

        ' Instantiate the document persistent access object.
        objDocPa = New ClsDocumentPa(msqlcnConnection, _
                                              msqltrxTransaction)

        ' Call persistance access level to do actual work.
        objDocPa.UpdateLastAccessedDate(vint32RecNum)

    End Sub

    ' Can find the given document gguid.
    ' ==================================
    Public Function CanFindDocGuid(ByVal vstrDocGuid As String) As Boolean

        Dim objDocPa As New ClsDocumentPa(msqlcnConnection, _
                                              msqltrxTransaction)

        ' Return the result.
        ' ==================
        Return objDocPa.CanFindDocGuid(vstrDocGuid)

    End Function

    ' Get the document record number via the document guid.
    ' =====================================================
    Public Function GetDocRecNumViaDocGuid(ByVal vstrDocGuid As String)

        Dim objDocPa As New ClsDocumentPa(msqlcnConnection, _
                                              msqltrxTransaction)

        ' Return the result.
        ' ==================
        Return objDocPa.GetDocRecNumViaDocGuid(vstrDocGuid)

    End Function
#End Region

End Class
