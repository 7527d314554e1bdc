' Stand-in for System.Data.OleDb.OleDbDataAdapter: ADO.NET's DbDataAdapter with the OleDb
' command types, so Fill, FillSchema and Update behave as the framework's do.
Public Class OleDbDataAdapter
    Inherits DbDataAdapter

    ''' <summary>
    ''' There are only these two constructors. The framework's adapter also has constructors that
    ''' take an OleDbCommand, or a select text with a connection string.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
        MyBase.New()
        Me.SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
    End Sub

    Public Shadows Property SelectCommand() As OleDbCommand
        Get
            Return CType(MyBase.SelectCommand, OleDbCommand)
        End Get
        Set(ByVal Value As OleDbCommand)
            MyBase.SelectCommand = Value
        End Set
    End Property

    Public Shadows Property InsertCommand() As OleDbCommand
        Get
            Return CType(MyBase.InsertCommand, OleDbCommand)
        End Get
        Set(ByVal Value As OleDbCommand)
            MyBase.InsertCommand = Value
        End Set
    End Property

    Public Shadows Property UpdateCommand() As OleDbCommand
        Get
            Return CType(MyBase.UpdateCommand, OleDbCommand)
        End Get
        Set(ByVal Value As OleDbCommand)
            MyBase.UpdateCommand = Value
        End Set
    End Property

    Public Shadows Property DeleteCommand() As OleDbCommand
        Get
            Return CType(MyBase.DeleteCommand, OleDbCommand)
        End Get
        Set(ByVal Value As OleDbCommand)
            MyBase.DeleteCommand = Value
        End Set
    End Property

End Class
