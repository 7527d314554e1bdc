' Stand-in for System.Data.OleDb.OleDbParameter: a positional parameter with its OleDbType,
' size and source column, as the data adapter uses them.
Public Class OleDbParameter
    Inherits DbParameter

    Private mstrName As String = ""
    Private mType As OleDbType = OleDbType.VarWChar
    Private mblnTypeSet As Boolean
    Private mintSize As Integer
    Private mstrSourceColumn As String = ""
    Private mVersion As DataRowVersion = DataRowVersion.Current
    Private mDirection As ParameterDirection = ParameterDirection.Input
    Private mobjValue As Object

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal name As String, ByVal value As Object)
        MyBase.New()
        ParameterName = name
        mobjValue = value
    End Sub

    Public Sub New(ByVal name As String, ByVal dataType As OleDbType, Optional ByVal size As Integer = 0, _
                   Optional ByVal srcColumn As String = Nothing)
        MyBase.New()
        ParameterName = name
        OleDbType = dataType
        mintSize = size
        SourceColumn = srcColumn
    End Sub

    Public Property OleDbType() As OleDbType
        Get
            Return mType
        End Get
        Set(ByVal Value As OleDbType)
            mType = Value
            mblnTypeSet = True
        End Set
    End Property

    ' False when the type is left to the value, as AddWithValue does.
    Friend ReadOnly Property IsTypeSet() As Boolean
        Get
            Return mblnTypeSet
        End Get
    End Property

    Public Overrides Property DbType() As DbType
        Get
            Select Case mType
                Case OleDbType.Integer : Return DbType.Int32
                Case OleDbType.Date : Return DbType.DateTime
                Case OleDbType.DBDate : Return DbType.Date
                Case OleDbType.Numeric : Return DbType.Decimal
                Case OleDbType.VarChar : Return DbType.AnsiString
                Case Else : Return DbType.String
            End Select
        End Get
        Set(ByVal Value As DbType)
            ' The framework has a distinct OleDbType for many of these (BigInt, Boolean, Double,
            ' Currency and more), but this folds them together. For example, setting DbType.Int64
            ' and then reading DbType back gives Int32.
            Select Case Value
                Case DbType.Int16, DbType.Int32, DbType.Int64, DbType.Byte, DbType.Boolean : OleDbType = OleDbType.Integer
                Case DbType.DateTime, DbType.DateTime2 : OleDbType = OleDbType.Date
                Case DbType.Date : OleDbType = OleDbType.DBDate
                Case DbType.Decimal, DbType.Currency, DbType.Double, DbType.Single, DbType.VarNumeric : OleDbType = OleDbType.Numeric
                Case DbType.AnsiString, DbType.AnsiStringFixedLength : OleDbType = OleDbType.VarChar
                Case Else : OleDbType = OleDbType.VarWChar
            End Select
        End Set
    End Property

    Public Overrides Sub ResetDbType()
        mType = OleDbType.VarWChar
        mblnTypeSet = False
    End Sub

    Public Overrides Property Direction() As ParameterDirection
        Get
            Return mDirection
        End Get
        Set(ByVal Value As ParameterDirection)
            mDirection = Value
        End Set
    End Property

    Public Overrides Property IsNullable() As Boolean

    Public Overrides Property ParameterName() As String
        Get
            Return mstrName
        End Get
        Set(ByVal Value As String)
            mstrName = If(Value, "")
        End Set
    End Property

    Public Overrides Property Size() As Integer
        Get
            Return mintSize
        End Get
        Set(ByVal Value As Integer)
            mintSize = Value
        End Set
    End Property

    Public Overrides Property SourceColumn() As String
        Get
            Return mstrSourceColumn
        End Get
        Set(ByVal Value As String)
            mstrSourceColumn = If(Value, "")
        End Set
    End Property

    Public Overrides Property SourceColumnNullMapping() As Boolean

    Public Overrides Property SourceVersion() As DataRowVersion
        Get
            Return mVersion
        End Get
        Set(ByVal Value As DataRowVersion)
            mVersion = Value
        End Set
    End Property

    Public Overrides Property Value() As Object
        Get
            Return mobjValue
        End Get
        Set(ByVal Value As Object)
            ' Setting Value never changes OleDbType here, so a parameter from AddWithValue stays
            ' VarWChar and reports DbType.String. The framework infers the type from the value
            ' while none has been set.
            mobjValue = Value
        End Set
    End Property

End Class

' Stand-in for System.Data.OleDb.OleDbParameterCollection.
Public Class OleDbParameterCollection
    Inherits DbParameterCollection

    Private ReadOnly mItems As New List(Of OleDbParameter)

    Public Overloads Function Add(ByVal value As OleDbParameter) As OleDbParameter
        ' This overload and Add(Object) both accept Nothing, and a parameter already held by this
        ' or another collection. The framework throws ArgumentNullException or ArgumentException
        ' for these.
        mItems.Add(value)
        Return value
    End Function

    Public Overloads Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType) As OleDbParameter
        Return Add(New OleDbParameter(parameterName, oleDbType))
    End Function

    Public Overloads Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType, ByVal size As Integer) As OleDbParameter
        Return Add(New OleDbParameter(parameterName, oleDbType, size))
    End Function

    Public Overloads Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType, ByVal size As Integer, _
                                ByVal sourceColumn As String) As OleDbParameter
        Return Add(New OleDbParameter(parameterName, oleDbType, size, sourceColumn))
    End Function

    Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
        Return Add(New OleDbParameter(parameterName, value))
    End Function

    Public Overloads Overrides Function Add(ByVal value As Object) As Integer
        mItems.Add(CType(value, OleDbParameter))
        Return mItems.Count - 1
    End Function

    Public Overrides Sub AddRange(ByVal values As Array)
        For Each objItem As Object In values
            Add(objItem)
        Next
    End Sub

    Private Function IndexOfName(ByVal parameterName As String) As Integer
        Dim intIndex As Integer = IndexOf(parameterName)
        If intIndex < 0 Then Throw New IndexOutOfRangeException("No parameter named '" & parameterName & "'.")
        Return intIndex
    End Function

    Public Overrides ReadOnly Property Count() As Integer
        Get
            Return mItems.Count
        End Get
    End Property

    Public Overrides ReadOnly Property SyncRoot() As Object
        Get
            Return mItems
        End Get
    End Property

    Public Overrides ReadOnly Property IsFixedSize() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property IsReadOnly() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property IsSynchronized() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides Sub Clear()
        mItems.Clear()
    End Sub

    Public Overloads Overrides Function Contains(ByVal value As Object) As Boolean
        Return mItems.Contains(TryCast(value, OleDbParameter))
    End Function

    Public Overloads Overrides Function Contains(ByVal value As String) As Boolean
        Return IndexOf(value) >= 0
    End Function

    Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
        CType(mItems, ICollection).CopyTo(array, index)
    End Sub

    Public Overrides Function GetEnumerator() As IEnumerator
        Return mItems.GetEnumerator()
    End Function

    Protected Overloads Overrides Function GetParameter(ByVal index As Integer) As DbParameter
        Return mItems(index)
    End Function

    Protected Overloads Overrides Function GetParameter(ByVal parameterName As String) As DbParameter
        Return mItems(IndexOfName(parameterName))
    End Function

    Public Overloads Overrides Function IndexOf(ByVal value As Object) As Integer
        Return mItems.IndexOf(TryCast(value, OleDbParameter))
    End Function

    Public Overloads Overrides Function IndexOf(ByVal parameterName As String) As Integer
        Return mItems.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
    End Function

    Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
        mItems.Insert(index, CType(value, OleDbParameter))
    End Sub

    Public Overrides Sub Remove(ByVal value As Object)
        ' A parameter that is not in the collection is silently ignored here, while the framework
        ' throws ArgumentException.
        mItems.Remove(CType(value, OleDbParameter))
    End Sub

    Public Overloads Overrides Sub RemoveAt(ByVal index As Integer)
        mItems.RemoveAt(index)
    End Sub

    Public Overloads Overrides Sub RemoveAt(ByVal parameterName As String)
        mItems.RemoveAt(IndexOfName(parameterName))
    End Sub

    Protected Overloads Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
        mItems(index) = CType(value, OleDbParameter)
    End Sub

    Protected Overloads Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As DbParameter)
        mItems(IndexOfName(parameterName)) = CType(value, OleDbParameter)
    End Sub

End Class
