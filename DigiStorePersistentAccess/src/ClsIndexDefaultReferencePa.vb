' Saves and loads rows of the main table described by ClsIndexDefaultReferenceDs, a record number
' plus twelve text index-level columns, through an OleDb connection and transaction supplied by
' the caller. Update builds parameterised insert, update and delete commands from the dataset's
' own table and column names and passes them to a data adapter, which picks one command for each
' changed row. Fetch reads the rows for one IndexDefaultRecNum value. CanFindDefaultValue counts
' the rows whose column for a given level equals a name. Every command is bound to the connection
' and transaction given to the constructor, so those must be set before any other call.
Imports System
Imports DigiStore.DataSets
Imports Stubs.OleDb
Public Class ClsIndexDefaultReferencePa
    Private Const CLASS_NAME As String = "ClsIndexDefaultReferencePa"
    ''' <summary>
    ''' Shared by every command the class builds. The class never commits, rolls back or disposes
    ''' the connection or the transaction, so the caller keeps ownership of both and decides when
    ''' the work is committed.
    ''' </summary>
    Private msqlConnection As OleDbConnection
    Private msqlTransaction As OleDbTransaction

    ''' <summary>
    ''' No check is made here. Both values are stored as given and are first used when a command is
    ''' built or run.
    ''' </summary>
    Public Sub New(ByVal vsqlConnection As OleDbConnection, ByVal vsqlTransaction As OleDbTransaction)
        msqlConnection = vsqlConnection
        msqlTransaction = vsqlTransaction
    End Sub

    '******************************************************************'
    'Function Name  : Update(ByVal vdsIndexValueReference As DataSets.ClsIndexDefaultReferenceDs)
    'Type           : Sub 
    'Parameters     : vdsIndexValueReference As DataSets.ClsIndexDefaultReferenceDs
    'Return         : NONE 
    'Usage          :
    'Pre-condition  :
    'Post-condition :
    '******************************************************************'
    Public Sub Update(ByVal vdsIndexValueReference As DataSets.ClsIndexDefaultReferenceDs)

        Try
            ' The adapter sends each changed row of the main table to one of three commands: Added
            ' rows to the insert, Modified rows to the update and Deleted rows to the delete.
            ' Unchanged rows are skipped.
            Dim vdaAdapter As New OleDbDataAdapter
            ' The builder methods only create SQL text and parameters. Connection and Transaction
            ' are attached here so that row changes commit or roll back together with the caller's
            ' other work in the same transaction.
            vdaAdapter.InsertCommand = DefineInsertCommand(vdsIndexValueReference)
            'assign current connection and transaction
            vdaAdapter.InsertCommand.Connection = msqlConnection
            vdaAdapter.InsertCommand.Transaction = msqlTransaction
            vdaAdapter.UpdateCommand = DefineUpdateCommand(vdsIndexValueReference)
            'assign current connection and transaction
            vdaAdapter.UpdateCommand.Connection = msqlConnection
            vdaAdapter.UpdateCommand.Transaction = msqlTransaction

            ' The delete command needs only the key parameter, but it gets the same connection and
            ' transaction as the other two commands.
            vdaAdapter.DeleteCommand = DefineDeleteCommand(vdsIndexValueReference)
            'assign current connection and transaction
            vdaAdapter.DeleteCommand.Connection = msqlConnection
            vdaAdapter.DeleteCommand.Transaction = msqlTransaction
            ' With False, the adapter stops at the first row whose command fails or affects no
            ' rows, and it throws. Rows already written in the same call stay inside the
            ' transaction until the caller commits or rolls back.
            vdaAdapter.ContinueUpdateOnError = False

            ' Only the main table is sent, found by the same name that the three commands were
            ' built from.
            vdaAdapter.Update(vdsIndexValueReference, _
                vdsIndexValueReference.GetTableName _
                (DataSets.ClsIndexDefaultReferenceDs.TableNameEnum.MainTable))

        Catch exDBConcurrency As System.Data.DBConcurrencyException
            ' A concurrency failure is rethrown with the same exception type, so callers can still
            ' catch DBConcurrencyException. The new message has three parts on separate lines: the
            ' original message, a hint to refresh, and the source tag.
            Dim strMessage As String
            strMessage = exDBConcurrency.Message & vbCrLf & _
           "The data has been updated by other user. You may need to refresh your data." & vbCrLf & _
           "Source: ClsIndexDefaultReferencePa\Update"
            Throw New System.Data.DBConcurrencyException(strMessage)
        Catch ex As System.Exception
            ' Any other failure becomes a plain System.Exception that carries only text: the
            ' original message followed by the Update source tag. Callers that catch a specific
            ' exception type will therefore see only System.Exception from this method.
            Dim strMessage As String
            strMessage = ex.Message & vbCrLf & _
            "Source: ClsIndexDefaultReferencePa\Update"
            Throw New System.Exception(strMessage)
        End Try

    End Sub

    '******************************************************************'
    'Function Name  : Fetch()
    'Type           : Function 
    'Parameters     : vint32IndexDefaultRecNum
    'Return         : DataSets.ClsIndexDefaultReferenceDs
    'Usage          :
    'Pre-condition  :
    'Post-condition :
    '******************************************************************'
    Public Function Fetch(ByVal vint32IndexDefaultRecNum As Integer) As DataSets.ClsIndexDefaultReferenceDs

        Try
            ' A new dataset is created on each call, so the caller always receives a fresh
            ' instance holding only the rows for the requested record number.
            Dim vdsIndex As New DataSets.ClsIndexDefaultReferenceDs
            Dim vstrTableName As String
            vstrTableName = vdsIndex.GetTableName(DataSets.ClsIndexDefaultReferenceDs.TableNameEnum.MainTable)
            Dim vstrSqlSelectCommand As String
            ' The Integer is written straight into the SQL text. For example, 42 gives "SELECT *
            ' FROM <main table> WHERE <IndexDefaultRecNum column> = 42". Because the value is an
            ' Integer, only digits and a leading minus sign can appear in that part of the text.
            vstrSqlSelectCommand = "SELECT * FROM " & vstrTableName & " WHERE " & _
                vdsIndex.GetColumnName(DataSets.ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultRecNum) & _
                " = " & CStr(vint32IndexDefaultRecNum)

            Dim vdaDataAdapter As OleDbDataAdapter
            ' Retrieve the schema for the current query.
            vdaDataAdapter = New OleDbDataAdapter(vstrSqlSelectCommand, msqlConnection)
            ' Setting the stored transaction lets this read run inside the same transaction as the
            ' other commands, so it also sees rows written earlier in that transaction.
            vdaDataAdapter.SelectCommand.Transaction = msqlTransaction
            ' FillSchema with SchemaType.Source loads the table's columns and key from the
            ' database under the main table name before any rows are read. The following Fill then
            ' puts the rows into that table and key, rather than creating the columns from the
            ' result set alone.
            vdaDataAdapter.FillSchema(vdsIndex, SchemaType.Source, vstrTableName)
            ' Fill the data set.
            vdaDataAdapter.Fill(vdsIndex, vstrTableName)

            ' If no row has the record number, the returned dataset still holds the schema, but
            ' the main table has zero rows.
            Return vdsIndex
        Catch ex As System.Exception
            Dim strMessage As String
            strMessage = ex.Message & vbCrLf & _
            "Source: ClsIndexDefaultReferencePa\Fetch"
            ' Same wrapping as Update: the new exception carries the original message followed by
            ' the Fetch source tag.
            Throw New System.Exception(strMessage)
        End Try

    End Function

    '******************************************************************'
    'Function Name  : DefineInsertCommand(ByVal vdsColumnName As ClsIndexDefaultReferenceDs) As OleDbCommand
    'Type           : Function 
    'Parameters     : vdsColumnName
    'Return         : OleDbCommand
    'Usage          :
    'Pre-condition  :
    'Post-condition :
    '******************************************************************'
    Private Function DefineInsertCommand _
    (ByVal vdsColumnName As ClsIndexDefaultReferenceDs) _
        As OleDbCommand

        Try
            Dim vcmdCommand As OleDbCommand

            Dim vstrTableName As String
            vstrTableName = vdsColumnName.GetTableName(ClsIndexDefaultReferenceDs.TableNameEnum.MainTable)

            Dim vstrSQLStatement As String
            ' Thirteen columns are listed, the record number and then IndexLevel1 to IndexLevel12,
            ' against thirteen ? placeholders. AddParameterForInsertCommand must add its
            ' parameters in exactly this order, because each ? is filled from the parameter at the
            ' same position.
            vstrSQLStatement = "INSERT INTO " & vstrTableName & "( " & _
                vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultRecNum) & ", " & _
                vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel1) & ", " & _
                vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel2) & ", " & _
                vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel3) & ", " & _
                vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel4) & ", " & _
                vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel5) & ", " & _
                vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel6) & ", " & _
                vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel7) & ", " & _
                vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel8) & ", " & _
                vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel9) & ", " & _
                vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel10) & ", " & _
                vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel11) & ", " & _
                vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel12) & ") " & _
                "VALUES( ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?) "

            ' Created without a connection or transaction; Update attaches both before the command
            ' is used.
            vcmdCommand = New OleDbCommand(vstrSQLStatement)
            vcmdCommand = AddParameterForInsertCommand(vcmdCommand, vdsColumnName)
            Return vcmdCommand
        Catch ex As System.Exception
            Dim strMessage As String
            strMessage = ex.Message & vbCrLf & _
                " Source: ClsIndexDefaultReferencePa\DefineInsertCommand"
            Throw New System.Exception(strMessage)
        End Try

    End Function

    '******************************************************************'
    'Function Name  : DefineUpdateCommand(ByVal vdsColumnName As ClsIndexDefaultReferenceDs) As OleDbCommand 
    'Type           : Function 
    'Parameters     : vdsColumnName
    'Return         : OleDbCommand 
    'Usage          :
    'Pre-condition  :
    'Post-condition :
    '******************************************************************'
    Private Function DefineUpdateCommand _
   (ByVal vdsColumnName As ClsIndexDefaultReferenceDs) _
       As OleDbCommand
        Try
            Dim vcmdCommand As OleDbCommand

            Dim vstrTableName As String
            vstrTableName = vdsColumnName.GetTableName _
                (ClsIndexDefaultReferenceDs.TableNameEnum.MainTable)

            Dim vstrSQLStatement As String
            ' The SET clause covers the same thirteen columns in the same order as the insert,
            ' including IndexDefaultRecNum. The row is found in the WHERE clause by
            ' IndexDefaultReferenceRecNum, so this statement has fourteen placeholders and the key
            ' must be the last parameter added.
            vstrSQLStatement = "UPDATE " & vstrTableName & " SET " & _
            vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultRecNum) & " =  ?, " & _
            vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel1) & " =  ?, " & _
            vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel2) & " = ?, " & _
           vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel3) & " = ?, " & _
            vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel4) & " = ?, " & _
            vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel5) & " = ?, " & _
           vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel6) & " = ?, " & _
           vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel7) & " = ?, " & _
          vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel8) & " = ?, " & _
         vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel9) & " = ?, " & _
         vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel10) & " = ?, " & _
         vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel11) & " = ?, " & _
         vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel12) & " = ?" & _
        " WHERE " & _
             vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultReferenceRecNum) & " = ? "
            vcmdCommand = New OleDbCommand(vstrSQLStatement)
            ' The parameters are added after the text is set, and their order must follow the SET
            ' list and then the WHERE key.
            vcmdCommand = AddParameterForUpdateCommand(vcmdCommand, vdsColumnName)
            Return vcmdCommand
        Catch ex As System.Exception
            Dim strMessage As String
            ' Unlike the messages in Update and Fetch, this source tag is joined to the original
            ' message without a line break.
            strMessage = ex.Message & _
                " Source: ClsIndexDefaultReferencePa\DefineUpdateCommand"
            Throw New System.Exception(strMessage)
        End Try

    End Function

    '******************************************************************'
    'Function Name  : DefineDeleteCommand(ByVal vdsColumnName As ClsIndexDefaultReferenceDs) As OleDbCommand
    'Type           : Function 
    'Parameters     : vdsColumnName
    'Return         : OleDbCommand 
    'Usage          :
    'Pre-condition  :
    'Post-condition :
    '******************************************************************'
    Private Function DefineDeleteCommand _
    (ByVal vdsColumnName As ClsIndexDefaultReferenceDs) _
        As OleDbCommand
        Try
            Dim vcmdCommand As OleDbCommand
            ' The dataset passed in is replaced here by a new instance, which is read only for the
            ' table and column names. No data from the caller's dataset is used by this method.
            vdsColumnName = New DataSets.ClsIndexDefaultReferenceDs

            Dim vstrTableName As String
            vstrTableName = vdsColumnName.GetTableName(ClsIndexDefaultReferenceDs.TableNameEnum.MainTable)

            Dim vstrSQLStatement As String
            ' Only the key column is matched, so there is one ? and one parameter. For example, a
            ' Deleted row whose IndexDefaultReferenceRecNum is 7 runs "DELETE FROM <main table>
            ' WHERE <key column> = ?" with 7 bound to the placeholder.
            vstrSQLStatement = "DELETE FROM " & vstrTableName & " WHERE " & _
                vdsColumnName.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultReferenceRecNum) & " = ? "
            vcmdCommand = New OleDbCommand(vstrSQLStatement)
            With vcmdCommand.Parameters
                ' The last argument names the source column. During Update, the adapter copies
                ' that column's value from each row into this parameter before it runs the
                ' command.
                .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultReferenceRecNum.ToString, _
                    OleDbType.Integer, 9, _
                    vdsColumnName.GetColumnName _
                    (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultReferenceRecNum))
            End With

            Return vcmdCommand
        Catch ex As System.Exception
            Dim strMessage As String
            strMessage = ex.Message & _
                " Source: ClsIndexDefaultReferencePa\DefineDeleteCommand"
            Throw New System.Exception(strMessage)
        End Try

    End Function

    '******************************************************************'
    'Function Name  : AddParameterForInsertCommand
    '   (ByVal vcmdCommand As OleDbCommand, _
    '   ByVal vdsColumnName As ClsIndexDefaultReferenceDs) _
    '        As OleDbCommand
    'Type           : Function 
    'Parameters     : vcmdCommand , vdsColumnName
    'Return         : OleDbCommand 
    'Usage          :
    'Pre-condition  :
    'Post-condition :
    '******************************************************************'
    Private Function AddParameterForInsertCommand _
    (ByVal vcmdCommand As OleDbCommand, _
    ByVal vdsColumnName As ClsIndexDefaultReferenceDs) _
        As OleDbCommand
        ' Each parameter is named "@" plus the enum member's name, for example "@IndexLevel1", and
        ' is tied to the dataset column of the same member. During Update the adapter copies each
        ' row's value from that column into the parameter.
        With vcmdCommand.Parameters
            ' The record number is declared as Integer with size 9. The twelve level columns that
            ' follow are VarChar with size 150, in the column order of the INSERT text.
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultRecNum.ToString, _
                OleDbType.Integer, 9, _
                vdsColumnName.GetColumnName _
                (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultRecNum))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel1.ToString, _
                OleDbType.VarChar, 150, _
            vdsColumnName.GetColumnName _
            (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel1))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel2.ToString, _
                OleDbType.VarChar, 150, _
            vdsColumnName.GetColumnName _
            (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel2))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel3.ToString, _
                OleDbType.VarChar, 150, _
            vdsColumnName.GetColumnName _
            (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel3))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel4.ToString, _
                OleDbType.VarChar, 150, _
          vdsColumnName.GetColumnName _
          (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel4))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel5.ToString, _
                OleDbType.VarChar, 150, _
          vdsColumnName.GetColumnName _
          (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel5))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel6.ToString, _
                OleDbType.VarChar, 150, _
          vdsColumnName.GetColumnName _
          (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel6))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel7.ToString, _
                OleDbType.VarChar, 150, _
       vdsColumnName.GetColumnName _
       (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel7))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel8.ToString, _
                OleDbType.VarChar, 150, _
           vdsColumnName.GetColumnName _
           (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel8))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel9.ToString, _
                OleDbType.VarChar, 150, _
        vdsColumnName.GetColumnName _
        (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel9))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel10.ToString, _
                OleDbType.VarChar, 150, _
     vdsColumnName.GetColumnName _
     (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel10))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel11.ToString, _
                OleDbType.VarChar, 150, _
      vdsColumnName.GetColumnName _
      (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel11))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel12.ToString, _
                OleDbType.VarChar, 150, _
     vdsColumnName.GetColumnName _
     (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel12))
        End With
        Return vcmdCommand
    End Function

    '******************************************************************'
    'Function Name  : AddParameterForUpdateCommand 
    '   (ByVal vcmdCommand As OleDbCommand, _
    '    ByVal vdsColumnName As ClsIndexDefaultReferenceDs) _
    '        As OleDbCommand
    'Type           : Function 
    'Parameters     : vcmdCommand , vdsColumnName
    'Return         : OleDbCommand 
    'Usage          :
    'Pre-condition  :
    'Post-condition :
    '******************************************************************'
    Private Function AddParameterForUpdateCommand _
    (ByVal vcmdCommand As OleDbCommand, _
    ByVal vdsColumnName As ClsIndexDefaultReferenceDs) _
        As OleDbCommand

        ' These are the same thirteen parameters as in the insert, in the order of the SET clause.
        ' Each one takes the row's current value from its source column, so the update writes the
        ' edited values.
        With vcmdCommand.Parameters
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultRecNum.ToString, _
                OleDbType.Integer, 9, _
                vdsColumnName.GetColumnName _
                (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultRecNum))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel1.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName _
                (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel1))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel2.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName _
                (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel2))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel3.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName _
                (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel3))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel4.ToString, _
                OleDbType.VarChar, 150, _
          vdsColumnName.GetColumnName _
          (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel4))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel5.ToString, _
                OleDbType.VarChar, 150, _
          vdsColumnName.GetColumnName _
          (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel5))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel6.ToString, _
                OleDbType.VarChar, 150, _
          vdsColumnName.GetColumnName _
          (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel6))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel7.ToString, _
                OleDbType.VarChar, 150, _
       vdsColumnName.GetColumnName _
       (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel7))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel8.ToString, _
                OleDbType.VarChar, 150, _
           vdsColumnName.GetColumnName _
           (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel8))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel9.ToString, _
                OleDbType.VarChar, 150, _
        vdsColumnName.GetColumnName _
        (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel9))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel10.ToString, _
                OleDbType.VarChar, 150, _
     vdsColumnName.GetColumnName _
     (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel10))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel11.ToString, _
                OleDbType.VarChar, 150, _
      vdsColumnName.GetColumnName _
      (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel11))
            .Add("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel12.ToString, _
                OleDbType.VarChar, 150, _
     vdsColumnName.GetColumnName _
     (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel12))

        End With

        Dim vprmPretimaryKey As OleDbParameter
        ' Added after the thirteen SET parameters so that it fills the final ? in the WHERE
        ' clause. Its value comes from the IndexDefaultReferenceRecNum column of the row being
        ' saved.
        vprmPretimaryKey = vcmdCommand.Parameters.Add _
        ("@" & ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultReferenceRecNum.ToString, _
                OleDbType.Integer, 9, _
                vdsColumnName.GetColumnName _
                (ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultReferenceRecNum))

        Return vcmdCommand
    End Function

    ''' <summary>
    ''' Returns True when at least one row of the main table holds the given name in the column for
    ''' the given level. It searches the whole table, not the rows of one record number.
    ''' </summary>
    Public Function CanFindDefaultValue(ByVal vint32IndexLevel As Integer, _
            ByVal vstrIndexName As String) As Boolean

        Dim vstrColName As ClsIndexDefaultReferenceDs.ColumnNameEnum
        ' Level numbers are one higher than the column suffix: level 2 checks IndexLevel1 and
        ' level 13 checks IndexLevel12. For example, level 5 with the name "Invoices" counts the
        ' rows whose IndexLevel4 equals "Invoices".
        Select Case vint32IndexLevel
            Case 2
                vstrColName = ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel1
            Case 3
                vstrColName = ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel2
            Case 4
                vstrColName = ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel3
            Case 5
                vstrColName = ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel4
            Case 6
                vstrColName = ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel5
            Case 7
                vstrColName = ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel6
            Case 8
                vstrColName = ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel7
            Case 9
                vstrColName = ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel8
            Case 10
                vstrColName = ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel9
            Case 11
                vstrColName = ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel10
            Case 12
                vstrColName = ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel11
            Case 13
                vstrColName = ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevel12
        End Select

        ' This new dataset is used only as the source of the table and column names for the query.
        Dim vdsDefault As New ClsIndexDefaultReferenceDs
        Dim vstrSQLStatement As String
        vstrSQLStatement = "SELECT COUNT('X') FROM " & _
            vdsDefault.GetTableName(ClsIndexDefaultReferenceDs.TableNameEnum.MainTable) & _
            " WHERE " & vdsDefault.GetColumnName(vstrColName) & _
            " = ? "

        Dim cmdRecordCount As OleDbCommand
        cmdRecordCount = New OleDbCommand(vstrSQLStatement, msqlConnection, msqlTransaction)
        ' The name is sent as a parameter, and Nothing is replaced by an empty string. A missing
        ' name therefore matches rows whose column holds an empty string, not rows whose column is
        ' NULL.
        cmdRecordCount.Parameters.Add("@IndexName", OleDbType.VarChar).Value = _
            If(vstrIndexName, String.Empty)

        Dim vint32Count As Integer
        ' A closed shared connection is opened here, and the Finally returns it to closed even
        ' when the query fails. An already open connection is used as it is and left open.
        Dim blnOpenedHere As Boolean = False
        If msqlConnection.State = System.Data.ConnectionState.Closed Then
            msqlConnection.Open()
            blnOpenedHere = True
        End If
        Try
            ' The count comes back as the single scalar result and is converted to Integer. This
            ' method does not wrap errors with a source tag, so a failed open or a failed query
            ' reaches the caller as the original exception.
            vint32Count = CType(cmdRecordCount.ExecuteScalar(), Integer)
        Finally
            If blnOpenedHere Then
                msqlConnection.Close()
            End If
        End Try

        ' Any positive count gives True; a count of zero gives False.
        If vint32Count > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

End Class
