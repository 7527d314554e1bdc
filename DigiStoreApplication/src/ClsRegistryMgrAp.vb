Imports Microsoft.Win32
Imports System.Security

Public Class ClsRegistryMgrAp
    Private mstrRegMainPath As String
    ''' <summary>
    ''' Every read and write is rooted at HKEY_LOCAL_MACHINE, and RegMainPath is the subkey path
    ''' beneath it.
    ''' </summary>
    Private rkAccess As RegistryKey = Registry.LocalMachine

    Public Property RegMainPath() As String
        Get
            Return mstrRegMainPath

        End Get
        Set(ByVal Value As String)
            mstrRegMainPath = Value

        End Set
    End Property

    Public Sub New(ByVal vstrRegMainPath As String)
        ' Spaces around the path are trimmed so it matches the key name when the key is opened.
        RegMainPath = Trim(vstrRegMainPath)

    End Sub

    ''' <summary>
    ''' Opens the main path read-only and returns the named value as a string, or String.Empty when
    ''' the value is absent. If the key path does not exist, OpenSubKey yields Nothing and the
    ''' failure comes out through the wrapped exception below.
    ''' </summary>
    Public Function Read(ByVal vstrSubKeyName As String) As String
        Dim varSubKeyValue As Object
        Dim strSubKeyValue As String

        Try
            Dim rkSubKey As RegistryKey = rkAccess.OpenSubKey(RegMainPath, False)
            varSubKeyValue = rkSubKey.GetValue(vstrSubKeyName)
            If varSubKeyValue Is Nothing Then
                strSubKeyValue = String.Empty
            Else
                strSubKeyValue = CType(varSubKeyValue, String)
            End If

            rkSubKey.Close()

            Return strSubKeyValue

        Catch ex As Exception
            ' Rethrows as a plain Exception that carries only the message and source text; the
            ' original exception is not attached as an inner exception.
            Dim strMessage As String = vbNewLine + "The following error occur when try to read the registry: " + vbNewLine + "Message: " & ex.Message + vbNewLine + "Source: " + ex.Source
            Throw New Exception(strMessage)

        End Try
    End Function

    ''' <summary>
    ''' Opens the main path writable and sets the named value as a string. The key is opened, not
    ''' created, so it must already exist.
    ''' </summary>
    Public Sub Write(ByVal vstrSubKeyName As String, ByVal vstrValue As String)
        Dim strWriteErrorMessage As String

        Try
            Dim rkSubKey As RegistryKey = rkAccess.OpenSubKey(RegMainPath, True)
            rkSubKey.SetValue(vstrSubKeyName, vstrValue)
            rkSubKey.Close()

        Catch securityexception As System.Security.SecurityException
            ' A SecurityException here is reported as a rights problem, with a hint to log on as
            ' administrator.
            strWriteErrorMessage = "Registry Write Error." + vbNewLine + "You must logon as administrator to install or modify the registry."
            Throw New Exception(strWriteErrorMessage)

        Catch ex As Exception
            strWriteErrorMessage = vbNewLine + "The following error occur when try to write the registry: " + vbNewLine + "Message: " & ex.Message + vbNewLine + "Source: " + ex.Source
            Throw New Exception(strWriteErrorMessage)

        End Try
    End Sub

    ''' <summary>
    ''' Checks write access by opening the main path writable and closing it at once; the subkey
    ''' name is not used. vstrMessage is set only on failure, so read it only when the result is
    ''' False.
    ''' </summary>
    Public Function CanWrite(ByVal vstrSubKeyName As String, ByRef vstrMessage As String) As Boolean
        Dim strWriteCheckMessage As String

        Try
            CanWrite = True
            Dim rkSubKey As RegistryKey = rkAccess.OpenSubKey(RegMainPath, True)
            rkSubKey.Close()

        Catch securityexception As System.Security.SecurityException
            CanWrite = False
            strWriteCheckMessage = "Registry Write Error." + vbNewLine + "You must logon as administrator to install or modify the registry."
            vstrMessage = strWriteCheckMessage

        Catch ex As Exception
            CanWrite = False
            strWriteCheckMessage = vbNewLine + "The following error occur when try to write the registry: " + vbNewLine + "Message: " & ex.Message + vbNewLine + "Source: " + ex.Source
            vstrMessage = strWriteCheckMessage

        End Try
    End Function

End Class
