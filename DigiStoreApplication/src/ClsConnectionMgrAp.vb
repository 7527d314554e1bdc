Imports DigiStore.DataSets

''' <summary>
''' Builds OLE DB connection strings and unopened connection objects from a data source type, server
''' name, catalog and timeout fixed at construction, for SQL Server or an Access database. Each
''' builder has two forms: one with no credentials, which uses Windows integrated security for SQL
''' Server, and one that embeds a quoted user ID and password. For Access, both forms read the
''' database folder from the registry, fall back to the executable's startup folder, and treat
''' InitialCatalog as the .mdb file name. GetConnection wraps a built string in a new, closed
''' connection, and CanConnectToDatabase opens one to report whether the open succeeded.
''' </summary>
Public Class ClsConnectionMgrAp
#Region " Constructor. "

    ''' <summary>
    ''' The constructor assigns through the public properties, so a value set here is the same one a
    ''' later property change would replace. The timeout defaults to 15 seconds when omitted.
    ''' </summary>
    Public Sub New(ByVal venumDataSourceType As _
                        ClsDigiUserDs.DataSourceTypeEnum, _
                   ByVal vstrDataSource As String, _
                   ByVal vstrInitialCatalog As String, _
                   Optional ByVal vint32ConnectionTimeout As Integer = 15) 'default to 15 seconds

        ' The data source type has no property, so it cannot change after construction and decides
        ' which branch every builder takes.
        menumDataSourceType = venumDataSourceType
        DataSource = vstrDataSource
        InitialCatalog = vstrInitialCatalog
        ConnectionTimeout = vint32ConnectionTimeout

    End Sub

#End Region

#Region " Instance Variables."

    Private mstrDataSource As String
    Private mstrInitialCatalog As String
    Private mint32ConnectionTimeout As Integer = 15 'default to 15 seconds
    Private menumDataSourceType As ClsDigiUserDs.DataSourceTypeEnum

#End Region

#Region " Properties "

    Public Property DataSource() As String
        Get
            Return mstrDataSource
        End Get
        Set(ByVal Value As String)
            mstrDataSource = Value
        End Set
    End Property

    Public Property InitialCatalog() As String
        Get
            Return mstrInitialCatalog
        End Get
        Set(ByVal Value As String)
            mstrInitialCatalog = Value
        End Set
    End Property

    ''' <summary>
    ''' Every builder reads these properties at call time, so changing one after construction
    ''' affects only strings and connections built afterwards. The timeout is not range-checked.
    ''' </summary>
    Public Property ConnectionTimeout() As Integer
        Get
            Return mint32ConnectionTimeout
        End Get
        Set(ByVal Value As Integer)
            mint32ConnectionTimeout = Value
        End Set
    End Property

#End Region

#Region " Instance Methods "

    ''' <summary>
    ''' Wraps the value in double quotes and doubles any embedded quote, so a semicolon or quote
    ''' inside a credential stays part of the value. For example, ab"c becomes "ab""c".
    ''' Concatenating with an empty string first turns a Nothing argument into "".
    ''' </summary>
    Private Shared Function QuoteValue(ByVal vstrValue As String) As String
        Return """" & ("" & vstrValue).Replace("""", """""") & """"
    End Function

    Public Function GetConnectionString() As String

        Dim objRegistryMgr As ClsRegistryMgrAp
        Dim strAccessDBPath, strRealPath As String
        Dim strConnectionString As String

        ' There is no Case Else, so a type other than the two handled leaves the string as
        ' Nothing, and Nothing is returned.
        Select Case menumDataSourceType
            Case ClsDigiUserDs.DataSourceTypeEnum.SQLServer

                ' Microsoft oledb provider for SQL server.
                strConnectionString = "Provider= SQLOLEDB; "

                ' Values here are not quoted. With DataSource SRV, catalog Docs and timeout 15,
                ' the result is "Provider= SQLOLEDB; Data Source=SRV;Initial
                ' Catalog=Docs;Integrated Security=SSPI;Connect Timeout=15;".
                strConnectionString = strConnectionString _
                             & "Data Source=" & _
                             DataSource & _
                             ";" & "Initial Catalog=" & _
                             InitialCatalog & _
                             ";Integrated Security=SSPI;Connect Timeout=" & _
                             ConnectionTimeout.ToString & _
                             ";"

            Case ClsDigiUserDs.DataSourceTypeEnum.AccessDB
                ' Microsoft oledb provider for M$ Access.
                ' Get the access database path.
                objRegistryMgr = New ClsRegistryMgrAp _
                         ("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
                ' This is the same registry key and value that the backup and document entry
                ' classes use to locate .fit image files, so the .mdb and the images are expected
                ' in one folder.
                strAccessDBPath = objRegistryMgr.Read("AccessDBPath")

                ' Directory.Exists returns False for a missing, empty or Nothing path, so any of
                ' these falls back to the startup folder instead of failing here.
                If System.IO.Directory.Exists(strAccessDBPath) = True Then
                    ' Realpath is the same with access database path 
                    ' if exist.
                    strRealPath = strAccessDBPath
                Else
                    ' or Realpath is the current path of executable.
                    strRealPath = System.Windows.Forms.Application.StartupPath
                End If

                ' The file path is the chosen folder, a backslash, InitialCatalog and .mdb; for
                ' example, folder C:\Data and catalog DigiStore give C:\Data\DigiStore.mdb.
                ' DataSource and ConnectionTimeout are not used in this branch.
                strConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" _
                                     & "Data Source=" & strRealPath & "\" _
                                     & InitialCatalog & ".mdb;" _
                                     & "Mode=Share Deny None;Extended Properties="""";" _
                                     & "Jet OLEDB:System database="""";" _
                                     & "Jet OLEDB:Registry Path="""";" _
                                     & "Jet OLEDB:Database Password="""";" _
                                     & "Jet OLEDB:Engine Type=5;" _
                                     & "Jet OLEDB:Database Locking Mode=1;" _
                                     & "Jet OLEDB:Global Partial Bulk Ops=2;" _
                                     & "Jet OLEDB:Global Bulk Transactions=1;" _
                                     & "Jet OLEDB:New Database Password="""";" _
                                     & "Jet OLEDB:Create System Database=False;" _
                                     & "Jet OLEDB:Encrypt Database=False;" _
                                     & "Jet OLEDB:Don't Copy Locale on Compact=False;" _
                                     & "Jet OLEDB:Compact Without Replica Repair=False;" _
                                     & "Jet OLEDB:SFP=False"
        End Select

        Return strConnectionString

    End Function

    Public Function GetConnectionString(ByVal vstrUserID As String, _
                                        ByVal vstrPassword As String) As String

        Dim objRegistryMgr As ClsRegistryMgrAp
        Dim strAccessDBPath, strRealPath As String
        Dim strConnectionString As String

        Select Case menumDataSourceType
            Case ClsDigiUserDs.DataSourceTypeEnum.SQLServer

                ' Microsoft oledb provider for SQL server.
                strConnectionString = "Provider= SQLOLEDB; "

                ' Credentials go through QuoteValue, and Integrated Security is left out, so the
                ' server authenticates with the given user ID and password.
                strConnectionString = strConnectionString _
                             & "Data Source=" & _
                             DataSource & _
                             ";" & "Initial Catalog=" & _
                             InitialCatalog & _
                             ";" & "User Id=" & QuoteValue(vstrUserID) _
                             & ";" & "Password=" & QuoteValue(vstrPassword) & _
                             ";Connect Timeout=" & ConnectionTimeout.ToString & _
                             ";"

            ' The user ID and password are ignored for Access, so this branch yields the same
            ' string as the parameterless overload.
            Case ClsDigiUserDs.DataSourceTypeEnum.AccessDB

                ' Microsoft oledb provider for M$ Access.
                ' Get the access database path.
                objRegistryMgr = New ClsRegistryMgrAp _
                         ("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
                strAccessDBPath = objRegistryMgr.Read("AccessDBPath")

                If System.IO.Directory.Exists(strAccessDBPath) = True Then
                    ' Realpath is the same with access database path
                    ' if exist.
                    strRealPath = strAccessDBPath
                Else
                    ' or Realpath is the current path of executable.
                    strRealPath = System.Windows.Forms.Application.StartupPath
                End If

                strConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" _
                                     & "Data Source=" & strRealPath & "\" _
                                     & InitialCatalog & ".mdb;" _
                                     & "Mode=Share Deny None;Extended Properties="""";" _
                                     & "Jet OLEDB:System database="""";" _
                                     & "Jet OLEDB:Registry Path="""";" _
                                     & "Jet OLEDB:Database Password="""";" _
                                     & "Jet OLEDB:Engine Type=5;" _
                                     & "Jet OLEDB:Database Locking Mode=1;" _
                                     & "Jet OLEDB:Global Partial Bulk Ops=2;" _
                                     & "Jet OLEDB:Global Bulk Transactions=1;" _
                                     & "Jet OLEDB:New Database Password="""";" _
                                     & "Jet OLEDB:Create System Database=False;" _
                                     & "Jet OLEDB:Encrypt Database=False;" _
                                     & "Jet OLEDB:Don't Copy Locale on Compact=False;" _
                                     & "Jet OLEDB:Compact Without Replica Repair=False;" _
                                     & "Jet OLEDB:SFP=False"
        End Select

        Return strConnectionString

    End Function

    ' Get an instance of the connection, given the current values 
    Function GetConnection() As  _
                     Stubs.OleDb.OleDbConnection

        ' The connection is returned without being opened; the caller owns opening and closing it.
        Dim objConnection As New Stubs.OleDb.OleDbConnection
        Dim strConnection As String

        strConnection = GetConnectionString()

        objConnection.ConnectionString = strConnection

        Return objConnection

    End Function

    ''' <summary>
    ''' Same as the parameterless form, but the string carries the given credentials for SQL Server.
    ''' </summary>
    Function GetConnection(ByVal vstrUserID As String, _
                           ByVal vstrPassword As String) As  _
                     Stubs.OleDb.OleDbConnection

        Dim objConnection As New Stubs.OleDb.OleDbConnection
        Dim strConnection As String

        strConnection = GetConnectionString(vstrUserID, _
                                            vstrPassword)

        objConnection.ConnectionString = strConnection

        Return objConnection

    End Function

    ' Can connet to database?
    Public Function CanConnectToDatabase() As Boolean

        Dim objConnection As Stubs.OleDb.OleDbConnection

        objConnection = GetConnection()

        ' Only OleDbException is turned into False; any other exception from Open propagates to
        ' the caller.
        Try
            objConnection.Open()

            Return True
        Catch vobjException As Stubs.OleDb.OleDbException
            Return False
        Finally
            ' The Finally block runs even after Return True, so the test connection is closed
            ' before the result reaches the caller and no connection is kept.
            objConnection.Close()
        End Try

    End Function

    ' Can connet to database?
    Public Function CanConnectToDatabase _
             (ByVal vstrUserID As String, _
              ByVal vstrPassword As String) As Boolean

        Dim objConnection As Stubs.OleDb.OleDbConnection

        objConnection = GetConnection(vstrUserID, _
                                      vstrPassword)

        ' Same open-and-close test, using the credential form of the connection string.
        Try
            objConnection.Open()

            Return True
        Catch vobjException As Stubs.OleDb.OleDbException
            Return False
        Finally
            objConnection.Close()
        End Try

    End Function

#End Region

End Class
