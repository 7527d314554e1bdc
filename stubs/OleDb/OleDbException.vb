' Stand-in for System.Data.OleDb.OleDbException: a backend's error, with the backend's message.
Public Class OleDbException
    Inherits DbException

    Public Sub New(ByVal vstrMessage As String, ByVal vInner As Exception)
        MyBase.New(vstrMessage, vInner)
    End Sub

    Friend Shared Function FromBackend(ByVal vExp As Exception) As OleDbException
        Return New OleDbException(vExp.Message, vExp)
    End Function

End Class
