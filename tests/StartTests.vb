Imports Microsoft.Win32
Imports Npgsql
Imports KeyManagement
Imports DigiStore.Application
Imports DigiStore.Consumer
Imports DigiStore.DataSets

' The start and the forms around it: registration, login and about. Registry values that a test
' writes under the client key are put back afterwards.
Public Class StartTests
    Implements IDisposable

    ''' <summary>
    ''' The Client key under HKLM, written in the same spelling the program uses, so the values a
    ''' test writes here are the ones the forms read back.
    ''' </summary>
    Private Const CLIENT_KEY As String = REG_MAIN_PATH ' the program's own spelling: Mono caches keys by it
    Private Const DATABASE_NAME As String = "digistore_login_test"
    Private Const LOGIN_NAME As String = "digistore_login_user"

    ''' <summary>
    ''' The value each name held before the test first wrote it, or Nothing where the name was
    ''' absent; Dispose puts these back.
    ''' </summary>
    Private ReadOnly mOldValues As New Dictionary(Of String, Object)

    ''' <summary>
    ''' Only the first write of a name records the old value, so a name written twice in one test is
    ''' still restored to what it held before the test.
    ''' </summary>
    Private Sub SetClientValue(ByVal vstrName As String, ByVal vstrValue As String)
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(CLIENT_KEY)
            If Not mOldValues.ContainsKey(vstrName) Then mOldValues(vstrName) = key.GetValue(vstrName)
            key.SetValue(vstrName, vstrValue)
        End Using
    End Sub

    ''' <summary>
    ''' Only names written through SetClientValue are touched. Names that did not exist before are
    ''' deleted, and the False keeps DeleteValue from throwing if the value is already gone. Every
    ''' other name gets its recorded value back.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(CLIENT_KEY)
            For Each pair As KeyValuePair(Of String, Object) In mOldValues
                If pair.Value Is Nothing Then key.DeleteValue(pair.Key, False) Else key.SetValue(pair.Key, pair.Value)
            Next
        End Using
    End Sub

    ' On a fresh registry the start shows the registration form in its first-time state, and
    ' its Close ends the program before the login or the main window.
    <Fact>
    Public Sub TheStartOnAFreshRegistryAsksForRegistrationAndItsCloseEndsTheProgram()
        ' The licence keys under REG_MAIN_PATH_2 are removed so the start sees a fresh
        ' installation. Pending values are flushed first, for the same reason KeyManagerTests
        ' gives before it removes its own key.
        Using software As RegistryKey = Registry.LocalMachine.OpenSubKey("Software", True)
            Using key As RegistryKey = software.OpenSubKey(REG_MAIN_PATH_2, True)
                If key IsNot Nothing Then key.Flush()
            End Using
            ' False lets the removal pass quietly when no earlier run left the tree behind.
            software.DeleteSubKeyTree(REG_MAIN_PATH_2, False)
        End Using

        ' The callback records these states while the registration form is still up, because the
        ' form is closed before the asserts run.
        Dim blnInitialEnabled, blnFinalEnabled, blnContinueVisible As Boolean
        Using driver As New FormDriver(Sub(f)
                                           If TypeOf f Is FrmRegistrationCo Then
                                               blnInitialEnabled = FormDriver.Find(Of GroupBox)(f, "gbInitialReg").Enabled
                                               blnFinalEnabled = FormDriver.Find(Of GroupBox)(f, "gbFinalRegistration").Enabled
                                               blnContinueVisible = FormDriver.Find(Of Button)(f, "btnContinue").Visible
                                               ' Closing the registration form must make Main
                                               ' return. The Seen check then shows that no login
                                               ' form or main window opened after it.
                                               FormDriver.Find(Of Button)(f, "btnClose").PerformClick()
                                           End If
                                       End Sub)
            ModMain.Main()
            Assert.Equal(New String() {"FrmRegistrationCo"}, driver.Seen.ToArray())
        End Using
        Assert.True(blnInitialEnabled)
        Assert.False(blnFinalEnabled)
        Assert.False(blnContinueVisible)
        ' Main recreated the licence keys on startup, and they still read Not_Registered.
        Assert.Equal(KeyManager.enumRegState.Not_Registered, New KeyManager(REG_MAIN_PATH_2).CurrentState)
    End Sub

    ' With the key boxes empty, Initial Register changes neither the licence nor the settings.
    <Fact>
    Public Sub InitialRegisterWithEmptyKeyBoxesChangesNothing()
        ' A known company name is written, and Dispose puts the old one back afterwards.
        SetClientValue("CompanyName", "Registration Test Company")
        Dim objRegistry As New ClsRegistryMgrAp(REG_MAIN_PATH)
        ' Both licence values are joined with "|" so that one comparison covers them before and
        ' after the click.
        Dim strBefore As String = objRegistry.Read("InitialRegKey") & "|" & objRegistry.Read("SerialKey")

        Using form As New FrmRegistrationCo(KeyManager.enumRegState.Not_Registered)
            CType(form, Form).Show()
            FormDriver.Find(Of Button)(form, "btnInitialRegister").PerformClick()
            ' Continue stays hidden because the registration did not succeed.
            Assert.False(FormDriver.Find(Of Button)(form, "btnContinue").Visible)
            form.Close()
        End Using

        Assert.Equal(strBefore, objRegistry.Read("InitialRegKey") & "|" & objRegistry.Read("SerialKey"))
        ' A new KeyManager reads the licence from the registry, so this check also covers what was
        ' written, not only the form's state.
        Assert.Equal(KeyManager.enumRegState.Not_Registered, New KeyManager(REG_MAIN_PATH_2).QueryRegistration())
    End Sub

    ' About shows the registration details that the registry holds.
    <Fact>
    Public Sub AboutShowsTheRegistrationDetailsThatTheRegistryHolds()
        ' FrmAboutCo builds its lblReg text from these two values when it loads.
        SetClientValue("CompanyName", "About Test Company")
        SetClientValue("SerialKey", "about-test-serial")
        Using form As New FrmAboutCo()
            form.Show()
            Dim strText As String = FormDriver.Find(Of Label)(form, "lblReg").Text
            Assert.Contains("licensed to : About Test Company", strText)
            Assert.Contains("Serial Key : about-test-serial", strText)
            form.Close()
        End Using
    End Sub

    ' The login form refuses a wrong password (the offer of a new login is declined, or taken
    ' with the same wrong password for the existing login), then lets the user in with the right
    ' one and makes the user a database user.
    <Fact>
    Public Sub LoginRefusesAWrongPasswordThenLetsTheUserIn()
        ' Leftovers from an earlier run are dropped before the database and the role are created.
        ' The role exists from the start with password Right-1, so the user is known to the
        ' server.
        Admin("postgres", "DROP DATABASE IF EXISTS " & DATABASE_NAME & " WITH (FORCE)", "DROP ROLE IF EXISTS " & LOGIN_NAME, _
              "CREATE DATABASE " & DATABASE_NAME, "CREATE ROLE " & LOGIN_NAME & " LOGIN PASSWORD 'Right-1'")
        Try
            SetClientValue("DataSource", "1")
            Dim dsUser As New ClsDigiUserDs(String.Empty, String.Empty, "Demo", "DigiStore", "(local)", DATABASE_NAME)
            Dim intTries As Integer
            Dim blnRefused As Boolean
            Dim blnLoggedIn As Boolean
            Dim blnExistsTold As Boolean
            ' intTries counts the times the login form appears. Tries 1 and 2 use Wrong-1 and try
            ' 3 uses Right-1. Every message box is answered No, except during try 2, when Yes
            ' accepts the offer of a new login. The input dialog then gets Wrong-1 again.
            Using driver As New FormDriver(Sub(f)
                                               If FormDriver.IsMessageBox(f) Then
                                                   ' Both flags only ever become True, so a later box
                                                   ' with another caption cannot clear a caption
                                                   ' already seen.
                                                   blnRefused = blnRefused OrElse f.Text = "Cannot Connect"
                                                   blnExistsTold = blnExistsTold OrElse f.Text = "User"
                                                   f.DialogResult = If(intTries = 2, DialogResult.Yes, DialogResult.No)
                                               ElseIf TypeOf f Is FrmInputDialogCo Then
                                                   FormDriver.Find(Of TextBox)(f, "txtInput").Text = "Wrong-1"
                                                   FormDriver.Click(f, "btnOK")
                                               ElseIf TypeOf f Is FrmUserLoginCo Then
                                                   intTries += 1
                                                   FormDriver.Find(Of TextBox)(f, "txtUserID").Text = LOGIN_NAME
                                                   FormDriver.Find(Of TextBox)(f, "txtPassword").Text = If(intTries < 3, "Wrong-1", "Right-1")
                                                   FormDriver.Click(f, "btnOK")
                                               End If
                                           End Sub)
                ' ShowDialog returns whether the login succeeded and fills dsUser with the ID and
                ' password that got in.
                blnLoggedIn = New FrmUserLoginCo().ShowDialog(dsUser)
            End Using
            Assert.True(blnRefused)
            Assert.True(blnExistsTold)
            Assert.True(blnLoggedIn)
            Assert.Equal(LOGIN_NAME, dsUser.UserID)
            Assert.Equal("Right-1", dsUser.Password)
            ' A successful login must also have made the login a user of this database.
            Assert.True(New ClsSqldmoMgrAp("(local)", ADMIN_NAME, ADMIN_PASSWORD).CanFindDatabaseUser(DATABASE_NAME, LOGIN_NAME))
        Finally
            ' Pooled connections are released before the database they point at is dropped.
            NpgsqlConnection.ClearAllPools()
            Admin("postgres", "DROP DATABASE IF EXISTS " & DATABASE_NAME & " WITH (FORCE)", "DROP ROLE IF EXISTS " & LOGIN_NAME)
        End Try
    End Sub

    ' An unknown user is offered a new login, made through SQL-DMO once the password is entered
    ' again; the new login is then a database user that connects.
    <Fact>
    Public Sub AnUnknownUserGetsANewLoginOnceThePasswordIsEnteredAgain()
        ' No role is created this time, so the user ID typed on the form is unknown to the server.
        Admin("postgres", "DROP DATABASE IF EXISTS " & DATABASE_NAME & " WITH (FORCE)", "DROP ROLE IF EXISTS " & LOGIN_NAME, _
              "CREATE DATABASE " & DATABASE_NAME)
        Try
            SetClientValue("DataSource", "1")
            Dim dsUser As New ClsDigiUserDs(String.Empty, String.Empty, "Demo", "DigiStore", "(local)", DATABASE_NAME)
            Dim blnLoggedIn As Boolean
            Using driver As New FormDriver(Sub(f)
                                               If FormDriver.IsMessageBox(f) Then
                                                   ' Each message box is answered Yes, which accepts
                                                   ' the offer of a new login.
                                                   f.DialogResult = DialogResult.Yes
                                               ElseIf TypeOf f Is FrmInputDialogCo Then
                                                   ' The password typed again matches the one typed on
                                                   ' the login form, so the new login gets New-1.
                                                   FormDriver.Find(Of TextBox)(f, "txtInput").Text = "New-1"
                                                   FormDriver.Click(f, "btnOK")
                                               ElseIf TypeOf f Is FrmUserLoginCo AndAlso FormDriver.Find(Of TextBox)(f, "txtUserID").Text = "" Then
                                                   FormDriver.Find(Of TextBox)(f, "txtUserID").Text = LOGIN_NAME
                                                   FormDriver.Find(Of TextBox)(f, "txtPassword").Text = "New-1"
                                                   FormDriver.Click(f, "btnOK")
                                               End If
                                           End Sub)
                blnLoggedIn = New FrmUserLoginCo().ShowDialog(dsUser)
            End Using
            Assert.True(blnLoggedIn)
            Assert.True(New ClsSqldmoMgrAp("(local)", ADMIN_NAME, ADMIN_PASSWORD).CanFindDatabaseUser(DATABASE_NAME, LOGIN_NAME))
            ' Connecting with New-1 shows that the login was created with the password that was
            ' entered again.
            Assert.True(New ClsConnectionMgrAp(ClsDigiUserDs.DataSourceTypeEnum.SqlServer, "(local)", DATABASE_NAME).CanConnectToDatabase(LOGIN_NAME, "New-1"))
        Finally
            NpgsqlConnection.ClearAllPools()
            Admin("postgres", "DROP DATABASE IF EXISTS " & DATABASE_NAME & " WITH (FORCE)", "DROP ROLE IF EXISTS " & LOGIN_NAME)
        End Try
    End Sub
End Class
