' Stand-in for System.Management.ManagementObject (WMI, not implemented by Mono): one object that
' a query found, with its properties by name; WMI property names ignore case.
Namespace Global.System.Management

    Public Class ManagementObject
        Private mcolProperties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                If Not mcolProperties.ContainsKey(propertyName) Then
                    Throw New ArgumentException("Not found: " & propertyName)
                End If
                Return mcolProperties(propertyName)
            End Get
        End Property

        Friend Sub SetValue(ByVal propertyName As String, ByVal value As Object)
            mcolProperties(propertyName) = value
        End Sub
    End Class

End Namespace
