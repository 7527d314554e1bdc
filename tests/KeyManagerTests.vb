Imports Microsoft.Win32
Imports KeyManagement

' The licence check on a fresh installation, as the start and FrmRegistrationCo use KeyManager, on a
' registry path of the test's own under HKLM\Software that is removed afterwards. No key is made
' here: the keys offered are wrong ones.
Public Class KeyManagerTests
    Implements IDisposable

    Private ReadOnly mstrRoot As String = "DigiStoreTests_" & Guid.NewGuid().ToString("N")
    Private ReadOnly mstrPath As String

    Public Sub New()
        ' The same form as the callers' path, with doubled separators.
        mstrPath = mstrRoot & "\\Client\\RKey"
    End Sub

    ' Mono writes registry values out later, from a timer; they go out before the key is removed.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dim software As RegistryKey = Registry.LocalMachine.OpenSubKey("Software", True)
        Dim hive As RegistryKey = software.OpenSubKey(mstrPath, True)
        If hive IsNot Nothing Then hive.Flush()
        software.DeleteSubKeyTree(mstrRoot, False)
    End Sub

    <Fact>
    Public Sub FreshInstallationCreatesItsKeysAndIsNotRegistered()
        Dim keys As New KeyManager(mstrPath)
        Assert.Equal(KeyManager.enumRegState.Not_Registered, keys.CurrentState)

        Dim hive As RegistryKey = Registry.LocalMachine.OpenSubKey("Software").OpenSubKey(mstrPath)
        Dim names() As String = hive.GetValueNames()
        Array.Sort(names)
        Assert.Equal(New String() {"R1", "R2", "R3", "R4", "R5", "R6"}, names)

        ' The next start reads them back.
        Dim later As New KeyManager(mstrPath)
        Assert.Equal(KeyManager.enumRegState.Not_Registered, later.CurrentState)
        Assert.Equal(keys.SerialKey, later.SerialKey)
    End Sub

    <Fact>
    Public Sub QueryOnAFreshInstallationStaysNotRegistered()
        Assert.Equal(KeyManager.enumRegState.Not_Registered, New KeyManager(mstrPath).QueryRegistration())
        Assert.Equal(KeyManager.enumRegState.Not_Registered, New KeyManager(mstrPath).QueryRegistration())
    End Sub

    ' Initial keys whose second and third parts do not follow from the first, and keys of the wrong length.
    <Theory>
    <InlineData("AAAAA", "AAAAA", "AAAAA")>
    <InlineData("AAAA", "AAAAA", "AAAAA")>
    Public Sub InitialRegistrationRefusesKeysThatDoNotMatchAndChangesNothing(ByVal k1 As String, ByVal k2 As String, ByVal k3 As String)
        Dim keys As New KeyManager(mstrPath)
        Dim strInitialKey As String = keys.InitialKey

        Assert.False(keys.InitialRegistration(k1, k2, k3, "Test Company"))
        Assert.Equal(KeyManager.enumRegState.Not_Registered, keys.CurrentState)
        Assert.Equal(strInitialKey, keys.InitialKey)

        Dim later As New KeyManager(mstrPath)
        Assert.Equal(strInitialKey, later.InitialKey)
        Assert.Equal(KeyManager.enumRegState.Not_Registered, later.QueryRegistration())
    End Sub

    <Fact>
    Public Sub FinalRegistrationRefusesAWrongFinalKey()
        Dim keys As New KeyManager(mstrPath)
        Dim strFinalKey As String = keys.FinalKey

        Assert.False(keys.FinalRegistration("AAAAA", "BBBBB", "CCCCC", "DDDDD", "Test Company"))
        Assert.Equal(KeyManager.enumRegState.Not_Registered, keys.CurrentState)
        Assert.Equal(strFinalKey, New KeyManager(mstrPath).FinalKey)
    End Sub
End Class
