' Stand-in for SQL-DMO (COM): the Restore object. SQLRestore restores the archive named by Files
' into Database with pg_restore, creating the database first if the server lacks it.
Option Strict On
Option Explicit On

Namespace SQLDMO

    Public Enum SQLDMO_RESTORE_TYPE
        SQLDMORestore_Database = 0
    End Enum

    Public Class Restore
        Public Database As String
        Public Action As SQLDMO_RESTORE_TYPE
        ' Backup sets and file relocation are SQL Server's; a pg_restore archive holds one database.
        Public FileNumber As Integer
        Public RelocateFiles As String
        Public Files As String
        Public ReplaceDatabase As Boolean

        Public Sub SQLRestore(ByVal SQLServer As SQLServer)
            Dim blnFound As Boolean = False
            Dim objDatabases As Databases = SQLServer.Databases
            Dim i As Integer
            For i = 1 To objDatabases.Count
                If objDatabases.Item(i).Name = Database Then blnFound = True
            Next
            If Not blnFound Then
                Dim objDatabase As New Database
                objDatabase.Name = Database
                objDatabases.Add(objDatabase)
            End If

            Dim psi As New ProcessStartInfo("pg_restore")
            psi.Arguments = "-h " & Quote(SQLServer.Host) & " -U " & Quote(SQLServer.LoginName) & _
                " -d " & Quote(Database) & " --no-owner" & IIf(ReplaceDatabase, " --clean --if-exists", "").ToString() & _
                " " & Quote(Files)
            psi.EnvironmentVariables("PGPASSWORD") = SQLServer.Password
            psi.UseShellExecute = False
            psi.RedirectStandardError = True
            Using p As Process = Process.Start(psi)
                Dim strErrors As String = p.StandardError.ReadToEnd()
                p.WaitForExit()
                If p.ExitCode <> 0 Then
                    Throw New Exception("pg_restore failed: " & strErrors)
                End If
            End Using
        End Sub

        Private Shared Function Quote(ByVal vstrValue As String) As String
            Return """" & vstrValue.Replace("""", "\""") & """"
        End Function
    End Class

End Namespace
