' Stand-in for SQL-DMO (COM): the Databases, Logins and Users collections, 1-based as in SQL-DMO,
' read from the PostgreSQL catalogue each time they are asked.
Option Strict On
Option Explicit On

Namespace SQLDMO

    ' The server's databases (pg_database, templates left out). Add is CREATE DATABASE.
    Public Class Databases
        Private mobjServer As SQLServer

        Friend Sub New(ByVal vobjServer As SQLServer)
            mobjServer = vobjServer
        End Sub

        Private Function Names() As ArrayList
            Return SQLServer.ReadNames(mobjServer.Connection, _
                "SELECT datname FROM pg_database WHERE NOT datistemplate ORDER BY datname")
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return Names().Count
            End Get
        End Property

        ''' <summary>
        ''' Only a 1-based number is taken here, while SQL-DMO's Item also accepts the object's
        ''' name.
        ''' </summary>
        Public ReadOnly Property Item(ByVal Index As Integer) As Database
            Get
                Dim objDatabase As New Database
                objDatabase.Name = CStr(Names()(Index - 1))
                objDatabase.Attach(mobjServer)
                Return objDatabase
            End Get
        End Property

        Public Sub Add(ByVal Database As Database)
            SQLServer.ExecuteFormatted(mobjServer.Connection, "CREATE DATABASE %I", Database.Name)
            Database.Attach(mobjServer)
        End Sub
    End Class

    ' The server's logins: the roles that can log in. Add is CREATE ROLE ... LOGIN PASSWORD.
    Public Class Logins
        Private mobjServer As SQLServer

        Friend Sub New(ByVal vobjServer As SQLServer)
            mobjServer = vobjServer
        End Sub

        Private Function Names() As ArrayList
            Return SQLServer.ReadNames(mobjServer.Connection, _
                "SELECT rolname FROM pg_roles WHERE rolcanlogin ORDER BY rolname")
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return Names().Count
            End Get
        End Property

        Public ReadOnly Property Item(ByVal Index As Integer) As Login
            Get
                Dim objLogin As New Login
                objLogin.Name = CStr(Names()(Index - 1))
                Return objLogin
            End Get
        End Property

        Public Sub Add(ByVal Login As Login)
            SQLServer.ExecuteFormatted(mobjServer.Connection, "CREATE ROLE %I LOGIN PASSWORD %L", _
                Login.Name, Login.Password)
        End Sub
    End Class

    ' A database's users: the logins granted all rights on that database (CREATE, CONNECT and
    ' TEMPORARY). Add grants them, and all rights on the database's tables and sequences.
    Public Class Users
        Private mobjServer As SQLServer
        Private mstrDatabase As String

        Friend Sub New(ByVal vobjServer As SQLServer, ByVal vstrDatabase As String)
            mobjServer = vobjServer
            mstrDatabase = vstrDatabase
        End Sub

        Private Function Names() As ArrayList
            Return SQLServer.ReadNames(mobjServer.Connection, _
                "SELECT r.rolname FROM pg_database d CROSS JOIN LATERAL aclexplode(d.datacl) a " & _
                "JOIN pg_roles r ON r.oid = a.grantee " & _
                "WHERE d.datname = $1 AND r.rolcanlogin " & _
                "GROUP BY r.rolname HAVING COUNT(DISTINCT a.privilege_type) = 3 ORDER BY r.rolname", _
                mstrDatabase)
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return Names().Count
            End Get
        End Property

        Public ReadOnly Property Item(ByVal Index As Integer) As User
            Get
                Dim objUser As New User
                objUser.Name = CStr(Names()(Index - 1))
                objUser.Login = objUser.Name
                objUser.Role = "db_owner"
                Return objUser
            End Get
        End Property

        Public Sub Add(ByVal User As User)
            If StrComp(User.Role, "db_owner", CompareMethod.Text) <> 0 Then
                Throw New NotSupportedException("Only the role db_owner is known here, not " & User.Role & ".")
            End If
            Dim strLogin As String = User.Login
            If strLogin = "" Then strLogin = User.Name

            SQLServer.ExecuteFormatted(mobjServer.Connection, "GRANT ALL PRIVILEGES ON DATABASE %I TO %I", _
                mstrDatabase, strLogin)
            Using cn As Npgsql.NpgsqlConnection = mobjServer.OpenConnection(mstrDatabase)
                SQLServer.ExecuteFormatted(cn, "GRANT ALL ON SCHEMA public TO %I", strLogin)
                SQLServer.ExecuteFormatted(cn, "GRANT ALL ON ALL TABLES IN SCHEMA public TO %I", strLogin)
                SQLServer.ExecuteFormatted(cn, "GRANT ALL ON ALL SEQUENCES IN SCHEMA public TO %I", strLogin)
            End Using
        End Sub
    End Class

End Namespace
