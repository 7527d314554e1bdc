' Stand-in for SQL-DMO (COM): the Database, Login and User objects that ClsSqldmoMgrAp creates and
' reads, on PostgreSQL.
Option Strict On
Option Explicit On

Namespace SQLDMO

    Public Class Database
        Private mobjServer As SQLServer
        Private mstrName As String

        Public Property Name() As String
            Get
                Return mstrName
            End Get
            Set(ByVal Value As String)
                mstrName = Value
            End Set
        End Property

        ' The server's data directory.
        Public ReadOnly Property PrimaryFilePath() As String
            Get
                Using cmd As New Npgsql.NpgsqlCommand("SELECT current_setting('data_directory')", Server.Connection)
                    Return CStr(cmd.ExecuteScalar())
                End Using
            End Get
        End Property

        Public ReadOnly Property Users() As Users
            Get
                Return New Users(Server, mstrName)
            End Get
        End Property

        Friend Sub Attach(ByVal vobjServer As SQLServer)
            mobjServer = vobjServer
        End Sub

        Private ReadOnly Property Server() As SQLServer
            Get
                If mobjServer Is Nothing Then
                    Throw New InvalidOperationException("The database " & mstrName & " is not on a server yet.")
                End If
                Return mobjServer
            End Get
        End Property
    End Class

    Public Class Login
        Private mstrName As String
        Private mstrPassword As String

        Public Property Name() As String
            Get
                Return mstrName
            End Get
            Set(ByVal Value As String)
                mstrName = Value
            End Set
        End Property

        ' Sets the password that Logins.Add gives the new login.
        Public Sub SetPassword(ByVal OldValue As String, ByVal NewValue As String)
            ' OldValue is ignored and nothing reaches the server. SQL-DMO's SetPassword changes an
            ' existing login's password, but this only holds the value for Logins.Add.
            mstrPassword = NewValue
        End Sub

        Friend ReadOnly Property Password() As String
            Get
                Return mstrPassword
            End Get
        End Property
    End Class

    Public Class User
        Private mstrName As String
        Private mstrLogin As String
        Private mstrRole As String

        Public Property Name() As String
            Get
                Return mstrName
            End Get
            Set(ByVal Value As String)
                mstrName = Value
            End Set
        End Property

        Public Property Login() As String
            Get
                Return mstrLogin
            End Get
            Set(ByVal Value As String)
                mstrLogin = Value
            End Set
        End Property

        Public Property Role() As String
            Get
                Return mstrRole
            End Get
            Set(ByVal Value As String)
                mstrRole = Value
            End Set
        End Property
    End Class

End Namespace
