Imports DigiStore.DataSets
Imports DigiStore.Application

Partial Friend Class FrmEntryCo
    Inherits System.Windows.Forms.Form

#Region "Controls ------------------------------------------------------------------------------"

    'Required by the Windows Form Designer

#End Region


#Region "Private member variables --------------------------------------------------------------"


#End Region


#Region "Public constructors -------------------------------------------------------------------"

    Public Sub New(ByVal vdsDigiUser As ClsDigiUserDs)


        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Try
            ' The finally block puts the default cursor back even if loading the client
            ' configuration throws.
            Cursor.Current = Cursors.WaitCursor

            'Assign the login info
            mdsDigiUser = vdsDigiUser


            'Get client configuration
            mdsClientConfig = New ClsClientConfigurationAp(mdsDigiUser).GetClientConfiguration

            ' Add mode leaves the record number at 0, so no existing record is referred to.
            menumFormAction = FormActionEnum.Add
            mint32ZoomNo = 10

        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Opens an existing record. It opens for editing unless vblnViewOnly is passed as True.
    ''' </summary>
    Public Sub New(ByVal vdsDigiUser As ClsDigiUserDs, ByVal vint32DocMasterRecNum As Integer, Optional ByVal vblnViewOnly As Boolean = False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Try
            Cursor.Current = Cursors.WaitCursor

            'Assign the login info
            mdsDigiUser = vdsDigiUser

            'Get client configuration
            mdsClientConfig = New ClsClientConfigurationAp(mdsDigiUser).GetClientConfiguration

            ' Keep this record number for the later load of the document.
            mint32DocMasterRecNum = vint32DocMasterRecNum

            If Not vblnViewOnly Then
                menumFormAction = FormActionEnum.Edit
            Else
                menumFormAction = FormActionEnum.View
            End If
            ' This starting zoom matches the Add constructor; change both together.
            mint32ZoomNo = 10

        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

#End Region


#Region "Private properties ---------------------------------------------------------------------"

    ''' <summary>
    ''' Returns the workspace directory, a backslash, the DocImage value of the first DocumentMaster
    ''' row, then ".tif". For example "C:\Work" and "4711" give "C:\Work\4711.tif". Both the
    ''' directory and the document dataset must be filled and hold at least one row before this is
    ''' read, since neither constructor sets them. A DBNull DocImage makes CStr throw.
    ''' </summary>
    Private ReadOnly Property CurrentFilePath() As String
        Get
            'return the current path of the image
            Dim mstrFilePath As String = mstrLocalWorkspaceDirectory & "\" & CStr(mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0).Item(mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid))) & ".tif"
            Return mstrFilePath
        End Get
    End Property


#End Region


    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer added no components, so it is checked first.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
