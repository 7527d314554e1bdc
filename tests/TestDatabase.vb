Imports Npgsql

''' <summary>
''' The tests' own databases, with the schema that ships with 006: PostgreSQL databases made as the
''' admin login digiuser that setup.sh creates (SQL Server mode), and SQLite .mdb files (Access
''' mode).
''' </summary>
Public Module TestDatabase
    Public Const ADMIN_NAME As String = "digiuser"
    Public Const ADMIN_PASSWORD As String = "<local-db-admin-password>" ' LOCAL_DATABASE_ADMIN_PASSWORD in 004's ModCommon

    ''' <summary>Runs each statement on that PostgreSQL database as the admin login.</summary>
    Public Sub Admin(ByVal vstrDatabase As String, ByVal ParamArray varrSql() As String)
        Using cn As New NpgsqlConnection("Host=localhost;Pooling=false;Database=" & vstrDatabase & ";Username=" & ADMIN_NAME & ";Password=" & ADMIN_PASSWORD)
            cn.Open()
            For Each strSql As String In varrSql
                Using cmd As New NpgsqlCommand(strSql, cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Public Function SchemaFile(ByVal vstrName As String) As String
        Dim strDir As String = IO.Path.GetDirectoryName(GetType(TestDatabase).Assembly.Location)
        Do Until IO.Directory.Exists(IO.Path.Combine(strDir, "DigiStorePersistentAccess"))
            strDir = IO.Path.GetDirectoryName(strDir)
        Loop
        Return IO.Path.Combine(strDir, "DigiStorePersistentAccess", "sql", vstrName)
    End Function

    ''' <summary>A new PostgreSQL database of that name with the schema; an older one goes first.</summary>
    Public Sub CreatePostgreSql(ByVal vstrName As String)
        DropPostgreSql(vstrName)
        Admin("postgres", "CREATE DATABASE " & vstrName)
        Admin(vstrName, IO.File.ReadAllText(SchemaFile("schema.postgresql.sql")))
    End Sub

    Public Sub DropPostgreSql(ByVal vstrName As String)
        NpgsqlConnection.ClearAllPools()
        Admin("postgres", "DROP DATABASE IF EXISTS " & vstrName & " WITH (FORCE)")
    End Sub

    ''' <summary>A SQLite .mdb file at that path with the schema.</summary>
    Public Sub CreateSqlite(ByVal vstrFile As String)
        Using cn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & vstrFile)
            cn.Open()
            Using cmd As New Mono.Data.Sqlite.SqliteCommand(IO.File.ReadAllText(SchemaFile("schema.sqlite.sql")), cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub
End Module
