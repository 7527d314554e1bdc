''' <summary>
''' One item of a combo box: an id and a name. The combo box shows ToString, the name (NameOnly is
''' the one display style, so the code is not shown); ID gives back the value behind the chosen item.
''' </summary>
Public Class ClsFillComboHp

    Public Enum DisplayStyleEnum
        NameOnly = 1
    End Enum

    Private mintID As Integer
    Private mstrName As String

    Public Sub New(ByVal vintID As Integer, ByVal vstrName As String, ByVal vstrCode As String, ByVal venumDisplayStyle As DisplayStyleEnum)
        mintID = vintID
        mstrName = vstrName
    End Sub

    Public ReadOnly Property ID() As Integer
        Get
            Return mintID
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return mstrName
    End Function

End Class
