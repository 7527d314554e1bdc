' Stand-in for System.Data.OleDb.OleDbConnection (the OLE DB providers are Windows COM servers).
' Provider=SQLOLEDB goes to PostgreSQL through Npgsql; Provider=Microsoft.Jet.OLEDB.4.0 goes to
' the SQLite file named by Data Source through Mono.Data.Sqlite.
Imports Npgsql
Imports Mono.Data.Sqlite

Public Enum OleDbBackend
    None = 0
    PostgreSql = 1
    Sqlite = 2
End Enum

Public Class OleDbConnection
    Inherits DbConnection

    Private mstrConnectionString As String = ""
    Private mBackend As OleDbBackend = OleDbBackend.None
    Private mInner As DbConnection

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal vstrConnectionString As String)
        MyBase.New()
        ConnectionString = vstrConnectionString
    End Sub

    Public Overrides Property ConnectionString() As String
        Get
            ' The password is always returned here. The framework drops it from this value once
            ' the connection has been opened, unless Persist Security Info is true.
            Return mstrConnectionString
        End Get
        Set(ByVal Value As String)
            If mInner IsNot Nothing AndAlso mInner.State <> ConnectionState.Closed Then
                Throw New InvalidOperationException("The connection is open.")
            End If
            mstrConnectionString = If(Value, "")
            mInner = Nothing
            mBackend = OleDbBackend.None
            If mstrConnectionString.Trim() <> "" Then mInner = CreateInner(ParseKeys(mstrConnectionString))
        End Set
    End Property

    ' The backend this connection goes to.
    Public ReadOnly Property Backend() As OleDbBackend
        Get
            Return mBackend
        End Get
    End Property

    Friend ReadOnly Property Inner() As DbConnection
        Get
            If mInner Is Nothing Then Throw New InvalidOperationException("The ConnectionString property has not been initialized.")
            Return mInner
        End Get
    End Property

    Private Shared Function ParseKeys(ByVal vstrText As String) As Dictionary(Of String, String)
        Dim keys As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        ' As OLE DB reads it: a quoted value may hold ";" and doubled quotes.
        Dim builder As New DbConnectionStringBuilder()
        builder.ConnectionString = vstrText
        For Each strKey As String In builder.Keys
            keys(strKey) = CStr(builder(strKey))
        Next
        Return keys
    End Function

    Private Function CreateInner(ByVal keys As Dictionary(Of String, String)) As DbConnection
        Dim strProvider As String = If(keys.ContainsKey("Provider"), keys("Provider"), "")
        Dim strSource As String = If(keys.ContainsKey("Data Source"), keys("Data Source"), "")
        If strProvider.Equals("SQLOLEDB", StringComparison.OrdinalIgnoreCase) _
                OrElse strProvider.StartsWith("SQLOLEDB.", StringComparison.OrdinalIgnoreCase) Then
            mBackend = OleDbBackend.PostgreSql
            Dim builder As New NpgsqlConnectionStringBuilder()
            Dim strHost As String = strSource
            If strHost = "" OrElse strHost = "." OrElse strHost.Equals("(local)", StringComparison.OrdinalIgnoreCase) _
                    OrElse strHost.Equals(Environment.MachineName, StringComparison.OrdinalIgnoreCase) _
                    OrElse strHost.Equals(System.Net.Dns.GetHostName(), StringComparison.OrdinalIgnoreCase) Then
                strHost = "localhost"
            End If
            builder.Host = strHost
            If keys.ContainsKey("Initial Catalog") Then builder.Database = keys("Initial Catalog")
            If keys.ContainsKey("User Id") Then
                builder.Username = keys("User Id")
            Else
                builder.Username = Environment.UserName
            End If
            If keys.ContainsKey("Password") Then builder.Password = keys("Password")
            If keys.ContainsKey("Connect Timeout") AndAlso IsNumeric(keys("Connect Timeout")) Then
                builder.Timeout = Math.Min(1024, Math.Max(0, CInt(keys("Connect Timeout"))))
            End If
            Return New NpgsqlConnection(builder.ConnectionString)
        ElseIf strProvider.StartsWith("Microsoft.Jet.OLEDB", StringComparison.OrdinalIgnoreCase) Then
            mBackend = OleDbBackend.Sqlite
            ' Jet opens an existing .mdb only; the path may be written with "\".
            Return New SqliteConnection("Data Source=" & strSource.Replace("\"c, "/"c) & ";Version=3;FailIfMissing=True")
        End If
        ' The framework reports an unregistered provider with InvalidOperationException when Open
        ' is called. This stub throws OleDbException while ConnectionString is being set, and an
        ' empty or missing Provider also ends up here.
        Throw New OleDbException("The '" & strProvider & "' provider is not registered on the local machine.", Nothing)
    End Function

    Public Overrides ReadOnly Property Database() As String
        Get
            Return If(mInner Is Nothing, "", mInner.Database)
        End Get
    End Property

    Public Overrides ReadOnly Property DataSource() As String
        Get
            Return If(mInner Is Nothing, "", mInner.DataSource)
        End Get
    End Property

    Public Overrides ReadOnly Property ServerVersion() As String
        Get
            Return Inner.ServerVersion
        End Get
    End Property

    Public Overrides ReadOnly Property State() As ConnectionState
        Get
            Return If(mInner Is Nothing, ConnectionState.Closed, mInner.State)
        End Get
    End Property

    Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
        Try
            Inner.ChangeDatabase(databaseName)
        Catch exp As DbException
            Throw OleDbException.FromBackend(exp)
        End Try
    End Sub

    Public Overrides Sub Open()
        Dim objInner As DbConnection = Inner
        If objInner.State <> ConnectionState.Closed Then
            Throw New InvalidOperationException("The connection is already open.")
        End If
        Try
            objInner.Open()
        Catch exp As DbException
            Throw OleDbException.FromBackend(exp)
        Catch exp As TimeoutException
            Throw OleDbException.FromBackend(exp)
        End Try
    End Sub

    Public Overrides Sub Close()
        If mInner IsNot Nothing Then mInner.Close()
    End Sub

    Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
        Try
            Return New OleDbTransaction(Me, Inner.BeginTransaction(isolationLevel))
        Catch exp As DbException
            Throw OleDbException.FromBackend(exp)
        End Try
    End Function

    Protected Overrides Function CreateDbCommand() As DbCommand
        Return New OleDbCommand("", Me)
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso mInner IsNot Nothing Then mInner.Dispose()
        MyBase.Dispose(disposing)
    End Sub

End Class
