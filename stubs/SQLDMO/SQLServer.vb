' Stand-in for SQL-DMO (the SQL Server Distributed Management Objects COM library): the SQLServer
' object with the members that ClsSqldmoMgrAp calls, working on a PostgreSQL server through Npgsql.
' Connect opens the server's "postgres" database with the given login and password.
Option Strict On
Option Explicit On

Imports Npgsql

Namespace SQLDMO

    Public Class SQLServer
        Private mstrHost As String
        Private mstrLogin As String
        Private mstrPassword As String
        Private mcnConnection As NpgsqlConnection

        Public Sub Connect(ByVal ServerName As String, ByVal Login As String, ByVal Password As String)
            mstrHost = HostOf(ServerName)
            mstrLogin = Login
            mstrPassword = Password
            mcnConnection = OpenConnection("postgres")
        End Sub

        Public Sub DisConnect()
            If Not mcnConnection Is Nothing Then
                mcnConnection.Close()
                mcnConnection = Nothing
            End If
        End Sub

        Public ReadOnly Property Databases() As Databases
            Get
                Return New Databases(Me)
            End Get
        End Property

        Public ReadOnly Property Logins() As Logins
            Get
                Return New Logins(Me)
            End Get
        End Property

        ' (local), "." and this machine's name mean the server on this machine.
        Private Shared Function HostOf(ByVal vstrServerName As String) As String
            ' The instance part of a "server\instance" name is dropped here, so every named
            ' instance on a host reaches the same PostgreSQL server; SQL-DMO's Connect reaches the
            ' named instance itself.
            Dim strHost As String = vstrServerName.Split("\"c)(0).Trim()
            If strHost = "" OrElse strHost = "." OrElse strHost.ToLower() = "(local)" _
                OrElse StrComp(strHost, Environment.MachineName, CompareMethod.Text) = 0 Then
                Return "localhost"
            End If
            Return strHost
        End Function

        Friend ReadOnly Property Host() As String
            Get
                Return mstrHost
            End Get
        End Property

        Friend ReadOnly Property LoginName() As String
            Get
                Return mstrLogin
            End Get
        End Property

        Friend ReadOnly Property Password() As String
            Get
                Return mstrPassword
            End Get
        End Property

        Friend Function OpenConnection(ByVal vstrDatabase As String) As NpgsqlConnection
            Dim csb As New NpgsqlConnectionStringBuilder()
            csb.Host = mstrHost
            csb.Database = vstrDatabase
            csb.Username = mstrLogin
            csb.Password = mstrPassword
            csb.Pooling = False
            Dim cn As New NpgsqlConnection(csb.ConnectionString)
            cn.Open()
            Return cn
        End Function

        Friend ReadOnly Property Connection() As NpgsqlConnection
            Get
                If mcnConnection Is Nothing Then
                    Throw New InvalidOperationException("The SQLServer object is not connected.")
                End If
                Return mcnConnection
            End Get
        End Property

        ' Names that a query returns in its first column.
        Friend Shared Function ReadNames(ByVal vcnConnection As NpgsqlConnection, ByVal vstrSql As String, _
                                         ByVal ParamArray vobjValues() As Object) As ArrayList
            Dim arlNames As New ArrayList
            Using cmd As NpgsqlCommand = NewCommand(vcnConnection, vstrSql, vobjValues)
                Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
                    While rdr.Read()
                        arlNames.Add(rdr.GetString(0))
                    End While
                End Using
            End Using
            Return arlNames
        End Function

        ' Runs a statement that takes no parameters (CREATE, GRANT): the server builds its text with
        ' format(), which quotes the names (%I) and values (%L) handed to it as parameters.
        Friend Shared Sub ExecuteFormatted(ByVal vcnConnection As NpgsqlConnection, ByVal vstrFormat As String, _
                                           ByVal ParamArray vobjValues() As Object)
            Dim strSql As String = "SELECT format($1::text"
            Dim objArgs(vobjValues.Length) As Object
            objArgs(0) = vstrFormat
            Dim i As Integer
            For i = 1 To vobjValues.Length
                strSql &= ", $" & (i + 1).ToString() & "::text"
                objArgs(i) = vobjValues(i - 1)
            Next
            Using cmd As NpgsqlCommand = NewCommand(vcnConnection, strSql & ")", objArgs)
                strSql = CStr(cmd.ExecuteScalar())
            End Using
            Using cmd As New NpgsqlCommand(strSql, vcnConnection)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Private Shared Function NewCommand(ByVal vcnConnection As NpgsqlConnection, ByVal vstrSql As String, _
                                           ByVal vobjValues() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(vstrSql, vcnConnection)
            Dim obj As Object
            For Each obj In vobjValues
                cmd.Parameters.Add(New NpgsqlParameter() With {.Value = obj})
            Next
            Return cmd
        End Function
    End Class

End Namespace
