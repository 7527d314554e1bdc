' Stand-in for System.Management.ManagementObjectSearcher (WMI, not implemented by Mono): runs a
' "SELECT * FROM <class>" query against this machine. Only Win32_OperatingSystem is known, with
' WindowsDirectory, the members that KeyManager calls.
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace Global.System.Management

    Public Class ManagementObjectSearcher
        Private mstrQuery As String

        Public Sub New(ByVal queryString As String)
            mstrQuery = queryString
        End Sub

        ' Runs the query and returns the objects found.
        Public Function [Get]() As ManagementObjectCollection
            Dim match As Match = Regex.Match(mstrQuery, "^\s*SELECT\s+\*\s+FROM\s+(\w+)\s*$", RegexOptions.IgnoreCase)
            If Not match.Success Then
                Throw New ArgumentException("Invalid query: " & mstrQuery)
            End If
            Dim objects As New List(Of ManagementObject)
            Select Case match.Groups(1).Value.ToLowerInvariant()
                Case "win32_operatingsystem"
                    Dim os As New ManagementObject()
                    os.SetValue("WindowsDirectory", GetWindowsDirectory())
                    objects.Add(os)
                Case Else
                    Throw New NotSupportedException("Invalid class: " & match.Groups(1).Value)
            End Select
            Return New ManagementObjectCollection(objects)
        End Function

        ' The directory that the system is installed in: the Windows directory where there is one,
        ' else the directory of the runtime's own system assemblies (under Mono on Linux, for
        ' example /usr/lib/mono/4.5).
        Private Shared Function GetWindowsDirectory() As String
            Dim strDirectory As String = Environment.GetFolderPath(Environment.SpecialFolder.Windows)
            If strDirectory = "" Then
                strDirectory = RuntimeEnvironment.GetRuntimeDirectory().TrimEnd(IO.Path.DirectorySeparatorChar)
            End If
            Return strDirectory
        End Function
    End Class

End Namespace
