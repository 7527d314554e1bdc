Imports System.Linq
Imports DigiStore.Application
Imports DigiStore.DataSets

' Logins and database users made through ClsSqldmoMgrAp as the login form makes them, on the local
' PostgreSQL that .ci/run starts, where the setup made the admin login digiuser. The tests use a
' database and a login of their own and drop them again.
Public Class SqldmoMgrApTests
    Implements IDisposable

    Private Const SERVER_NAME As String = "(local)"
    Private Const DATABASE_NAME As String = "digistore_sqldmo_test"
    Private Const LOGIN_NAME As String = "digistore_sqldmo_login"

    Private ReadOnly mgr As New ClsSqldmoMgrAp(SERVER_NAME, ADMIN_NAME, ADMIN_PASSWORD)

    Public Sub New()
        DropOwnNames()
        mgr.CreateDatabase(DATABASE_NAME)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        DropOwnNames()
    End Sub

    ' FrmUserLoginCo: a user with no login gets one and a database user, and can then log in.
    <Fact>
    Public Sub NewLoginAndDatabaseUserAreFoundAndTheLoginConnects()
        Assert.False(mgr.CanFindServerLogin(LOGIN_NAME))
        mgr.CreateServerLogin(LOGIN_NAME, "Secret-1", "db_owner")
        Assert.False(mgr.CanFindDatabaseUser(DATABASE_NAME, LOGIN_NAME))
        mgr.CreateDatabaseUser(DATABASE_NAME, LOGIN_NAME, LOGIN_NAME, "db_owner")

        Assert.True(mgr.CanFindServerLogin(LOGIN_NAME.ToUpper()))
        Assert.True(mgr.CanFindDatabaseUser(DATABASE_NAME, LOGIN_NAME))

        Dim connectionMgr As New ClsConnectionMgrAp(ClsDigiUserDs.DataSourceTypeEnum.SqlServer, SERVER_NAME, DATABASE_NAME, 15)
        Assert.True(connectionMgr.CanConnectToDatabase(LOGIN_NAME, "Secret-1"))
        Assert.False(connectionMgr.CanConnectToDatabase(LOGIN_NAME, "Secret-2"))
    End Sub

    <Fact>
    Public Sub DatabaseUserForAMissingDatabaseThrowsItsMessage()
        Dim ex As Exception = Assert.Throws(Of Exception)( _
            Sub() mgr.CreateDatabaseUser("digistore_sqldmo_none", LOGIN_NAME, LOGIN_NAME))
        Assert.Contains("The database digistore_sqldmo_none does not exist in server (local).", ex.Message)
    End Sub

    <Fact>
    Public Sub DatabaseNamesAndFindDatabaseSeeTheNewDatabase()
        Assert.Contains(DATABASE_NAME, mgr.GetDatabaseNames().Cast(Of String)())
        Assert.True(mgr.CanFindDatabase(DATABASE_NAME.ToUpper()))
        Assert.False(mgr.CanFindDatabase("digistore_sqldmo_none"))
    End Sub

    Private Shared Sub DropOwnNames()
        Admin("postgres", "DROP DATABASE IF EXISTS " & DATABASE_NAME & " WITH (FORCE)", "DROP ROLE IF EXISTS " & LOGIN_NAME)
    End Sub
End Class
