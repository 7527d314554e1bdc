' Stand-in for System.Data.OleDb.OleDbType: the members the code uses, with OLE DB's values.
Public Enum OleDbType
    [Integer] = 3
    [Date] = 7
    Numeric = 131
    DBDate = 133
    VarChar = 200
    VarWChar = 202
End Enum
