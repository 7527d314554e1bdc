Imports System.Text
Imports System.Runtime.InteropServices

Public Class ClsSqldmoMgrAp
    ''' <summary>
    ''' Server name and administrator credentials. Every public method opens its own SQL-DMO
    ''' connection with them and disconnects in Finally, so no connection lasts beyond one call.
    ''' </summary>
    Private mstrServerName As String
    Private mstrUserName As String
    Private mstrUserPassword As String

    ''' <summary>
    ''' Win32 GetShortPathName writes the 8.3 short form of lpszLongPath into lpszShortPath, up to
    ''' cchBuffer characters. The String overload of GetShortPathName wraps it.
    ''' </summary>
    <DllImport("kernel32.dll")> _
    Public Shared Function GetShortPathName( _
    ByVal lpszLongPath As String, _
    ByVal lpszShortPath As StringBuilder, _
    ByVal cchBuffer As Integer) As Integer
    End Function

    Public Sub New(ByVal vstrServerName As String, ByVal vstrAdministratorName As String, ByVal vstrAdministratorPassword As String)
        mstrServerName = vstrServerName
        mstrUserName = vstrAdministratorName
        mstrUserPassword = vstrAdministratorPassword
    End Sub

    ''' <summary>
    ''' Adds a database of the given name with server defaults and returns the primary file path
    ''' through the ByRef argument. Any failure is rethrown as a plain Exception: the original
    ''' message plus a fixed suffix.
    ''' </summary>
    Public Sub CreateDatabase(ByVal vstrNewDatabaseName As String, Optional ByRef vstrDatabaseFilePath As String = "")
        Dim sdbSqldmoServer As SQLDMO.SQLServer 'server on which database is to be created
        Dim sdbDatabaseToCreate As SQLDMO.Database

        Try
            sdbSqldmoServer = New SQLDMO.SQLServer
            sdbSqldmoServer.Connect(mstrServerName, mstrUserName, mstrUserPassword)

            sdbDatabaseToCreate = New SQLDMO.Database
            sdbDatabaseToCreate.Name = vstrNewDatabaseName

            sdbSqldmoServer.Databases.Add(sdbDatabaseToCreate)

            ' Read only after Databases.Add has created the database on the server.
            vstrDatabaseFilePath = sdbDatabaseToCreate.PrimaryFilePath

        Catch ex As Exception
            Dim strFirstPartofMessage As String = ex.Message
            Dim strMessage As String = strFirstPartofMessage + vbNewLine + "Fail to create new database."

            Throw New Exception(strMessage)

        Finally
            sdbSqldmoServer.DisConnect()

        End Try
    End Sub

    ''' <summary>
    ''' Restores a backup file over the named database and moves its logical data and log files into
    ''' the target directory as &lt;name&gt;.MDF and &lt;name&gt;.LDF.
    ''' </summary>
    Public Sub RestoreDatabase(ByVal vstrDatabaseBackupFilePath As String, ByVal vstrDatabaseNameRestoreTo As String, ByVal vstrDatabaseFileDirectoryRestoreTo As String, ByVal vstrVirtualDataFileNameRestoreFrom As String, ByVal vstrVirtualTransactionLogNameRestoreFrom As String)
        Dim sdbSQLServer As SQLDMO.SQLServer
        Dim srdRestoreObject As SQLDMO.Restore

        Try
            sdbSQLServer = New SQLDMO.SQLServer
            sdbSQLServer.Connect(mstrServerName, mstrUserName, mstrUserPassword)

            ' Strips one trailing backslash so the joins below give a single separator: C:\Data\
            ' becomes C:\Data, and the data file becomes C:\Data\Sales.MDF.
            RemoveLastPathSeparator(vstrDatabaseFileDirectoryRestoreTo)

            srdRestoreObject = New SQLDMO.Restore

            srdRestoreObject.Database = vstrDatabaseNameRestoreTo
            srdRestoreObject.Action = SQLDMO.SQLDMO_RESTORE_TYPE.SQLDMORestore_Database
            ' Restores the first backup set stored in the file.
            srdRestoreObject.FileNumber = 1

            ' Builds the RelocateFiles list of bracketed logical-name and physical-path pairs,
            ' data first and then log, for example
            ' [DataLogical],[C:\Data\Sales.MDF],[LogLogical],[C:\Data\Sales.LDF].
            Dim strDefaultMainDataLocation As String = "[" & vstrVirtualDataFileNameRestoreFrom & "],[" & vstrDatabaseFileDirectoryRestoreTo & "\" & vstrDatabaseNameRestoreTo & ".MDF]"
            Dim strDefaultLogDataLocation As String = strDefaultMainDataLocation & ",[" & vstrVirtualTransactionLogNameRestoreFrom & "],[" & vstrDatabaseFileDirectoryRestoreTo & "\" & vstrDatabaseNameRestoreTo & ".LDF]"
            srdRestoreObject.RelocateFiles = strDefaultLogDataLocation

            ' The backup path is handed to SQL-DMO in its 8.3 short form, from the kernel32 call.
            srdRestoreObject.Files = GetShortPathName(vstrDatabaseBackupFilePath)

            ' Overwrites an existing database of the same name instead of failing.
            srdRestoreObject.ReplaceDatabase = True
            srdRestoreObject.SQLRestore(sdbSQLServer)

        Catch ex As Exception
            Dim strFirstPartOfMessage As String = ex.Message
            Dim strMessage As String = strFirstPartOfMessage + vbNewLine + "Fail to retore database."

            Throw New Exception(strMessage)

        Finally
            sdbSQLServer.DisConnect()

        End Try
    End Sub

    ''' <summary>
    ''' Tries a connection with the stored credentials. It returns True on success, or False with
    ''' the error text in vstrMessage; vstrMessage is left untouched on success.
    ''' </summary>
    Public Function CanConnectToServer(Optional ByRef vstrMessage As String = "") As Boolean
        Dim sdbSqldmoServer As SQLDMO.SQLServer

        Try
            CanConnectToServer = False

            sdbSqldmoServer = New SQLDMO.SQLServer
            sdbSqldmoServer.Connect(mstrServerName, mstrUserName, mstrUserPassword)

            CanConnectToServer = True

        Catch ex As Exception
            CanConnectToServer = False
            vstrMessage = ex.Message

        Finally
            sdbSqldmoServer.DisConnect()

        End Try

    End Function

    ''' <summary>
    ''' Adds a server login with the given name. SetPassword gets the same text for both its
    ''' old-password and new-password arguments.
    ''' </summary>
    Public Sub CreateServerLogin(ByVal vstrLoginName As String, ByVal vstrLoginPassword As String, Optional ByVal vstrRole As String = "db_owner")
        Dim sdbSqlDmoServer As SQLDMO.SQLServer
        Dim sdbNewLogin As SQLDMO.Login

        Try
            sdbSqlDmoServer = New SQLDMO.SQLServer
            sdbSqlDmoServer.Connect(mstrServerName, mstrUserName, mstrUserPassword)

            sdbNewLogin = New SQLDMO.Login
            sdbNewLogin.Name = vstrLoginName
            sdbNewLogin.SetPassword(vstrLoginPassword, vstrLoginPassword)

            sdbSqlDmoServer.Logins.Add(sdbNewLogin)

        Catch ex As Exception
            Throw ex

        Finally
            sdbSqlDmoServer.DisConnect()

        End Try
    End Sub

    ''' <summary>
    ''' Finds the database by a case-insensitive name match over the 1-based SQL-DMO collection,
    ''' then adds a user mapped to the login with the given role. An unknown database raises an
    ''' error that names the database and the server.
    ''' </summary>
    Public Sub CreateDatabaseUser(ByVal vstrDatabaseName As String, ByVal vstrUserName As String, ByVal vstrLogin As String, Optional ByVal vstrRole As String = "db_owner")
        Dim sdbDatabaseToCreate As SQLDMO.Database
        Dim sdbDatabases As SQLDMO.Databases
        Dim sdbSqlDmoServer As SQLDMO.SQLServer
        Dim intCounter As Integer
        Dim blnDatabasExist As Boolean

        ' Add DatabaseUser
        Try
            sdbSqlDmoServer = New SQLDMO.SQLServer
            sdbSqlDmoServer.Connect(mstrServerName, mstrUserName, mstrUserPassword)

            sdbDatabases = sdbSqlDmoServer.Databases
            For intCounter = 1 To sdbDatabases.Count
                If StrComp(sdbDatabases.Item(intCounter).Name, vstrDatabaseName, CompareMethod.Text) = 0 Then
                    blnDatabasExist = True
                    sdbDatabaseToCreate = sdbDatabases.Item(intCounter)
                    Exit For
                End If
            Next

            If blnDatabasExist = True Then
                Dim sdbSqlDmoUser As SQLDMO.User
                sdbSqlDmoUser = New SQLDMO.User
                sdbSqlDmoUser.Name = vstrUserName
                sdbSqlDmoUser.Login = vstrLogin
                sdbSqlDmoUser.Role = vstrRole

                sdbDatabaseToCreate.Users.Add(sdbSqlDmoUser)
            Else
                Dim strDatabaseNotExistErrorMessage As String = "Fail to create database user. " & vbNewLine & "The database " + vstrDatabaseName + " does not exist in server " + mstrServerName + "."

                ' Thrown inside the Try, so it passes through the Catch below and is rethrown with
                ' its message unchanged.
                Throw New Exception(strDatabaseNotExistErrorMessage)
            End If

        Catch ex As Exception
            Throw ex

        Finally
            sdbSqlDmoServer.DisConnect()

        End Try
    End Sub

    ''' <summary>
    ''' Lists every database name on the server in collection order, walking indexes 1 to Count.
    ''' </summary>
    Public Function GetDatabaseNames() As ArrayList
        Dim sdbSqldmoServer As SQLDMO.SQLServer
        Dim sdbDatabases As SQLDMO.Databases
        Dim arrDatabaseList As ArrayList
        Dim intCounter As Integer

        Try
            sdbSqldmoServer = New SQLDMO.SQLServer
            sdbSqldmoServer.Connect(mstrServerName, mstrUserName, mstrUserPassword)

            sdbDatabases = sdbSqldmoServer.Databases
            arrDatabaseList = New ArrayList
            For intCounter = 1 To sdbDatabases.Count
                arrDatabaseList.Add(sdbDatabases.Item(intCounter).Name)
            Next

            Return arrDatabaseList

        Catch ex As Exception
            Throw ex

        Finally
            sdbSqldmoServer.DisConnect()

        End Try
    End Function

    ''' <summary>
    ''' Searches for a database name, ignoring case. Exit Function inside the Try still runs
    ''' Finally, so the server is disconnected whether or not the name is found.
    ''' </summary>
    Public Function CanFindDatabase(ByVal vstrDatabaseName As String) As Boolean
        Dim sdbSqldmoServer As SQLDMO.SQLServer
        Dim sdbDatabases As SQLDMO.Databases
        Dim intCounter As Integer

        Try
            sdbSqldmoServer = New SQLDMO.SQLServer
            sdbSqldmoServer.Connect(mstrServerName, mstrUserName, mstrUserPassword)

            CanFindDatabase = False
            sdbDatabases = sdbSqldmoServer.Databases
            For intCounter = 1 To sdbDatabases.Count
                If StrComp(sdbDatabases.Item(intCounter).Name, vstrDatabaseName, CompareMethod.Text) = 0 Then
                    CanFindDatabase = True
                    Exit Function
                End If
            Next

        Catch ex As Exception
            Throw ex

        Finally
            sdbSqldmoServer.DisConnect()

        End Try
    End Function

    ''' <summary>
    ''' Same case-insensitive search as CanFindDatabase, applied to the server logins.
    ''' </summary>
    Public Function CanFindServerLogin(ByVal vstrLogin As String) As Boolean
        Dim sdbSqldmoServer As SQLDMO.SQLServer
        Dim sdbLogins As SQLDMO.Logins
        Dim intCounter As Integer

        Try
            sdbSqldmoServer = New SQLDMO.SQLServer
            sdbSqldmoServer.Connect(mstrServerName, mstrUserName, mstrUserPassword)

            CanFindServerLogin = False
            sdbLogins = sdbSqldmoServer.Logins
            For intCounter = 1 To sdbLogins.Count
                If StrComp(sdbLogins.Item(intCounter).Name, vstrLogin, CompareMethod.Text) = 0 Then
                    CanFindServerLogin = True
                    Exit Function
                End If
            Next

        Catch ex As Exception
            Throw ex

        Finally
            sdbSqldmoServer.DisConnect()

        End Try
    End Function

    ''' <summary>
    ''' Returns True when the named user exists in the named database; both names are compared
    ''' without regard to case.
    ''' </summary>
    Public Function CanFindDatabaseUser(ByVal vstrDatabaseName As String, ByVal vstrUserName As String) As Boolean
        Dim sdbSqldmoServer As SQLDMO.SQLServer
        Dim sdbUsers As SQLDMO.Users
        Dim intDatabaseCounter, intUserCounter As Integer

        Try
            sdbSqldmoServer = New SQLDMO.SQLServer
            sdbSqldmoServer.Connect(mstrServerName, mstrUserName, mstrUserPassword)

            CanFindDatabaseUser = False
            For intDatabaseCounter = 1 To sdbSqldmoServer.Databases.Count
                If StrComp(sdbSqldmoServer.Databases.Item(intDatabaseCounter).Name, vstrDatabaseName, CompareMethod.Text) = 0 Then
                    sdbUsers = sdbSqldmoServer.Databases.Item(intDatabaseCounter).Users
                    For intUserCounter = 1 To sdbUsers.Count
                        If StrComp(sdbUsers.Item(intUserCounter).Name, vstrUserName, CompareMethod.Text) = 0 Then
                            CanFindDatabaseUser = True
                            ' Leaves only the user loop. The database loop keeps scanning, but the
                            ' result stays True once it is set.
                            Exit For
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            Throw ex

        Finally
            sdbSqldmoServer.DisConnect()

        End Try
    End Function

    ''' <summary>
    ''' Removes at most one trailing backslash from the caller's variable, so C:\Data\\ becomes
    ''' C:\Data\.
    ''' </summary>
    Private Sub RemoveLastPathSeparator(ByRef vstrFilePath As String)
        If vstrFilePath.EndsWith("\") = True Then
            vstrFilePath = Left(vstrFilePath, vstrFilePath.Length - 1)
        End If
    End Sub

    ''' <summary>
    ''' Returns the short form of a path through the kernel32 declaration, using a 1000-character
    ''' buffer. The three-argument call binds to the Win32 function, not to this one.
    ''' </summary>
    Public Function GetShortPathName(ByVal vstrFileName As String) As String
        Dim sb As New StringBuilder(1000)
        GetShortPathName(vstrFileName, sb, sb.Capacity)

        Return sb.ToString

    End Function
End Class
