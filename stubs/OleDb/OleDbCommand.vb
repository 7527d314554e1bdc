' Stand-in for System.Data.OleDb.OleDbCommand. The SQL passes through to the backend except for
' two rewrites: positional "?" become $1..$n for PostgreSQL, and Jet date literals #m/d/yyyy[ h:mm:ss]#
' become 'yyyy-MM-dd HH:mm:ss'. Quoted text is left alone.
Imports System.Globalization
Imports System.Text
Imports Npgsql
Imports NpgsqlTypes
Imports Mono.Data.Sqlite

Public Class OleDbCommand
    Inherits DbCommand

    Private mstrCommandText As String = ""
    Private mintTimeout As Integer = 30
    Private mCommandType As CommandType = CommandType.Text
    Private mConnection As OleDbConnection
    Private mTransaction As OleDbTransaction
    Private ReadOnly mParameters As New OleDbParameterCollection
    ''' <summary>
    ''' UpdatedRowSource starts at None in this stub, unlike OleDb, where a new command starts at
    ''' Both.
    ''' </summary>
    Private mUpdatedRowSource As UpdateRowSource = UpdateRowSource.None

    Private Shared ReadOnly JetDateFormats As String() = { _
        "M/d/yyyy", "M/d/yyyy H:m", "M/d/yyyy H:m:s", "M/d/yyyy h:m tt", "M/d/yyyy h:m:s tt", _
        "yyyy-M-d", "yyyy-M-d H:m:s", "yyyy/M/d", "yyyy/M/d H:m:s"}

    Public Sub New(ByVal cmdText As String)
        MyBase.New()
        CommandText = cmdText
    End Sub

    Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
        MyBase.New()
        CommandText = cmdText
        mConnection = connection
    End Sub

    Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction)
        Me.New(cmdText, connection)
        mTransaction = transaction
    End Sub

    Public Overrides Property CommandText() As String
        Get
            Return mstrCommandText
        End Get
        Set(ByVal Value As String)
            mstrCommandText = If(Value, "")
        End Set
    End Property

    Public Overrides Property CommandTimeout() As Integer
        Get
            Return mintTimeout
        End Get
        Set(ByVal Value As Integer)
            ' This stub stores any value, negative ones included, unlike OleDb, which throws
            ' ArgumentException for a timeout below zero.
            mintTimeout = Value
        End Set
    End Property

    Public Overrides Property CommandType() As CommandType
        Get
            Return mCommandType
        End Get
        Set(ByVal Value As CommandType)
            mCommandType = Value
        End Set
    End Property

    ''' <summary>
    ''' This stub starts the property at False, unlike OleDb, where a new command is visible at
    ''' design time by default.
    ''' </summary>
    Public Overrides Property DesignTimeVisible() As Boolean

    Public Overrides Property UpdatedRowSource() As UpdateRowSource
        Get
            Return mUpdatedRowSource
        End Get
        Set(ByVal Value As UpdateRowSource)
            mUpdatedRowSource = Value
        End Set
    End Property

    Public Shadows Property Connection() As OleDbConnection
        Get
            Return mConnection
        End Get
        Set(ByVal Value As OleDbConnection)
            mConnection = Value
        End Set
    End Property

    Protected Overrides Property DbConnection() As DbConnection
        Get
            Return mConnection
        End Get
        Set(ByVal Value As DbConnection)
            mConnection = CType(Value, OleDbConnection)
        End Set
    End Property

    Public Shadows Property Transaction() As OleDbTransaction
        Get
            Return mTransaction
        End Get
        Set(ByVal Value As OleDbTransaction)
            mTransaction = Value
        End Set
    End Property

    Protected Overrides Property DbTransaction() As DbTransaction
        Get
            Return mTransaction
        End Get
        Set(ByVal Value As DbTransaction)
            mTransaction = CType(Value, OleDbTransaction)
        End Set
    End Property

    Public Shadows ReadOnly Property Parameters() As OleDbParameterCollection
        Get
            Return mParameters
        End Get
    End Property

    Protected Overrides ReadOnly Property DbParameterCollection() As DbParameterCollection
        Get
            Return mParameters
        End Get
    End Property

    Protected Overrides Function CreateDbParameter() As DbParameter
        Return New OleDbParameter()
    End Function

    ''' <summary>
    ''' This stub does nothing, unlike OleDb, which tries to cancel the command that is running.
    ''' </summary>
    Public Overrides Sub Cancel()
    End Sub

    ''' <summary>
    ''' This stub does nothing, unlike OleDb, which prepares the command on the data source and
    ''' needs an open connection to do so.
    ''' </summary>
    Public Overrides Sub Prepare()
    End Sub

    Public Overrides Function ExecuteNonQuery() As Integer
        Using cmd As DbCommand = CreateInner()
            Try
                Return cmd.ExecuteNonQuery()
            Catch exp As DbException
                Throw OleDbException.FromBackend(exp)
            End Try
        End Using
    End Function

    Public Overrides Function ExecuteScalar() As Object
        Using cmd As DbCommand = CreateInner()
            Try
                Return cmd.ExecuteScalar()
            Catch exp As DbException
                Throw OleDbException.FromBackend(exp)
            End Try
        End Using
    End Function

    Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
        Dim cmd As DbCommand = CreateInner()
        Try
            Return cmd.ExecuteReader(behavior)
        Catch exp As DbException
            Throw OleDbException.FromBackend(exp)
        End Try
    End Function

    ' The backend's command: rewritten SQL, positional parameters with their values converted to
    ' the CLR type that the OleDbType names.
    Private Function CreateInner() As DbCommand
        If mConnection Is Nothing Then Throw New InvalidOperationException("ExecuteReader: Connection property has not been initialized.")
        If mConnection.State <> ConnectionState.Open Then
            Throw New InvalidOperationException("ExecuteReader requires an open and available Connection. The connection's current state is " & mConnection.State.ToString() & ".")
        End If
        Dim blnPostgres As Boolean = (mConnection.Backend = OleDbBackend.PostgreSql)
        Dim cmd As DbCommand = mConnection.Inner.CreateCommand()
        cmd.CommandText = RewriteSql(mstrCommandText, blnPostgres)
        cmd.CommandType = mCommandType
        cmd.CommandTimeout = mintTimeout
        If mTransaction IsNot Nothing Then cmd.Transaction = mTransaction.Inner
        For Each param As OleDbParameter In mParameters
            Dim objValue As Object = ConvertValue(param)
            If blnPostgres Then
                Dim pgParam As New NpgsqlParameter()
                If param.IsTypeSet Then pgParam.NpgsqlDbType = PostgresType(param.OleDbType)
                pgParam.Value = objValue
                cmd.Parameters.Add(pgParam)
            Else
                Dim liteParam As New SqliteParameter()
                If param.IsTypeSet Then liteParam.DbType = param.DbType
                liteParam.Value = objValue
                cmd.Parameters.Add(liteParam)
            End If
        Next
        Return cmd
    End Function

    Private Shared Function PostgresType(ByVal vType As OleDbType) As NpgsqlDbType
        Select Case vType
            Case OleDbType.Integer : Return NpgsqlDbType.Integer
            Case OleDbType.Numeric : Return NpgsqlDbType.Numeric
            Case OleDbType.Date : Return NpgsqlDbType.Timestamp
            Case OleDbType.DBDate : Return NpgsqlDbType.Date
            Case OleDbType.VarChar : Return NpgsqlDbType.Varchar
            Case Else : Return NpgsqlDbType.Text
        End Select
    End Function

    ' OLE DB converts a value to the parameter's type before it binds it.
    Private Shared Function ConvertValue(ByVal param As OleDbParameter) As Object
        Dim objValue As Object = param.Value
        If objValue Is Nothing OrElse IsDBNull(objValue) Then Return DBNull.Value
        If Not param.IsTypeSet Then Return objValue
        Select Case param.OleDbType
            Case OleDbType.Integer : Return Convert.ToInt32(objValue, CultureInfo.CurrentCulture)
            Case OleDbType.Numeric : Return Convert.ToDecimal(objValue, CultureInfo.CurrentCulture)
            Case OleDbType.Date : Return Convert.ToDateTime(objValue, CultureInfo.CurrentCulture)
            Case OleDbType.DBDate : Return Convert.ToDateTime(objValue, CultureInfo.CurrentCulture).Date
            Case Else : Return Convert.ToString(objValue, CultureInfo.CurrentCulture)
        End Select
    End Function

    ' Rewrites "?" (PostgreSQL only) and #date# literals outside quoted text.
    Friend Shared Function RewriteSql(ByVal vstrSql As String, ByVal vblnPostgres As Boolean) As String
        Dim sb As New StringBuilder(vstrSql.Length + 16)
        Dim intParam As Integer = 0
        Dim i As Integer = 0
        While i < vstrSql.Length
            Dim ch As Char = vstrSql(i)
            If ch = "'"c OrElse ch = """"c Then
                Dim intEnd As Integer = vstrSql.IndexOf(ch, i + 1)
                While intEnd >= 0 AndAlso intEnd + 1 < vstrSql.Length AndAlso vstrSql(intEnd + 1) = ch
                    intEnd = vstrSql.IndexOf(ch, intEnd + 2)
                End While
                If intEnd < 0 Then intEnd = vstrSql.Length - 1
                sb.Append(vstrSql, i, intEnd - i + 1)
                i = intEnd + 1
                Continue While
            End If
            If ch = "?"c AndAlso vblnPostgres Then
                intParam += 1
                sb.Append("$"c).Append(intParam)
                i += 1
                Continue While
            End If
            If ch = "#"c Then
                Dim intEnd As Integer = vstrSql.IndexOf("#"c, i + 1)
                Dim dtm As DateTime
                If intEnd > i AndAlso DateTime.TryParseExact(vstrSql.Substring(i + 1, intEnd - i - 1).Trim(), JetDateFormats, _
                        CultureInfo.InvariantCulture, DateTimeStyles.AllowInnerWhite, dtm) Then
                    sb.Append("'"c).Append(dtm.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)).Append("'"c)
                    i = intEnd + 1
                    Continue While
                End If
            End If
            sb.Append(ch)
            i += 1
        End While
        Return sb.ToString()
    End Function

End Class
