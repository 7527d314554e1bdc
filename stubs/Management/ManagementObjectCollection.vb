' Stand-in for System.Management.ManagementObjectCollection (WMI, not implemented by Mono): the
' objects that a ManagementObjectSearcher query found.
Namespace Global.System.Management

    Public Class ManagementObjectCollection
        Implements IEnumerable

        Private mcolObjects As List(Of ManagementObject)

        Friend Sub New(ByVal objects As List(Of ManagementObject))
            mcolObjects = objects
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mcolObjects.GetEnumerator()
        End Function
    End Class

End Namespace
