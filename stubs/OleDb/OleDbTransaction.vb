' Stand-in for System.Data.OleDb.OleDbTransaction: wraps the backend's transaction.
Public Class OleDbTransaction
    Inherits DbTransaction

    ''' <summary>
    ''' The framework's OleDbTransaction also has Begin for nested transactions, but this stub has
    ''' none.
    ''' </summary>
    Private ReadOnly mConnection As OleDbConnection
    Friend ReadOnly Inner As DbTransaction

    Friend Sub New(ByVal vConnection As OleDbConnection, ByVal vInner As DbTransaction)
        mConnection = vConnection
        Inner = vInner
    End Sub

    Public Shadows ReadOnly Property Connection() As OleDbConnection
        Get
            Return mConnection
        End Get
    End Property

    Protected Overrides ReadOnly Property DbConnection() As DbConnection
        Get
            Return mConnection
        End Get
    End Property

    Public Overrides ReadOnly Property IsolationLevel() As IsolationLevel
        Get
            Return Inner.IsolationLevel
        End Get
    End Property

    Public Overrides Sub Commit()
        Try
            Inner.Commit()
        Catch exp As DbException
            Throw OleDbException.FromBackend(exp)
        End Try
    End Sub

    Public Overrides Sub Rollback()
        Try
            Inner.Rollback()
        Catch exp As DbException
            Throw OleDbException.FromBackend(exp)
        End Try
    End Sub

End Class
