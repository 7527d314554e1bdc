' Reads and writes the client configuration table through OLE DB, using a typed dataset both to
' carry the data and to supply table and column names. Fetch loads the row with the highest
' configuration id. Update sends the dataset's pending row changes back through a data adapter.
' Update relies on three private builders that produce the insert, update and delete commands, and
' two of them depend on a parameter helper whose parameter order must follow the placeholder order
' in the SQL text. Every command and query is bound to the connection and transaction given to the
' constructor, so all calls share that caller-owned transaction.
Imports DigiStore.DataSets
Imports Stubs.OleDb

Imports DigiStore.DataSets.ClsClientConfigurationDs

''' <summary>
''' Persistence helper for the client configuration table. It keeps no row data of its own, only the
''' connection and transaction, so one instance can serve repeated Fetch and Update calls inside the
''' same transaction.
''' </summary>
Public Class ClsClientConfigurationPa
   Const CLASS_NAME As String = "ClsClientConfigurationPa"
   ''' <summary>
   ''' Supplied by the caller and attached to every command built here. The class never opens,
   ''' commits, rolls back or closes it, so the caller owns its lifetime.
   ''' </summary>
   Private msqlConnection As OleDbConnection
   ''' <summary>
   ''' Enlisted on every command, including the select in Fetch. ADO.NET rejects a command on a
   ''' connection with a pending local transaction unless the command carries that transaction, and
   ''' the caller decides whether the work is committed or rolled back.
   ''' </summary>
   Private msqlTransaction As OleDbTransaction

   ''' <summary>
   ''' Only stores the two references and validates neither. A Nothing connection therefore surfaces
   ''' as an error only when a command actually executes.
   ''' </summary>
   Public Sub New(ByVal vsqlConnection As OleDbConnection, _
      ByVal vsqlTransaction As OleDbTransaction)
      msqlConnection = vsqlConnection
      msqlTransaction = vsqlTransaction
   End Sub

   ''' <summary>
   ''' Sends every Added, Modified and Deleted row of the main table to the database; the adapter
   ''' skips unchanged rows. After each row succeeds the adapter accepts its changes, so the
   ''' caller's dataset shows what has been saved.
   ''' </summary>
   Public Sub Update(ByVal vdsClientConfiguration As ClsClientConfigurationDs)
      Dim sqlAdapter As OleDbDataAdapter

      Try
         sqlAdapter = New OleDbDataAdapter

         ' All three commands are built fresh on every call and dropped with the adapter. The
         ' builders create commands without a connection or transaction, so each command gets the
         ' shared ones here before the adapter runs.
         sqlAdapter.InsertCommand = DefineInsertCommand(vdsClientConfiguration)
         sqlAdapter.InsertCommand.Connection = msqlConnection
         sqlAdapter.InsertCommand.Transaction = msqlTransaction

         sqlAdapter.UpdateCommand = DefineUpdateCommand(vdsClientConfiguration)
         sqlAdapter.UpdateCommand.Connection = msqlConnection
         sqlAdapter.UpdateCommand.Transaction = msqlTransaction

         sqlAdapter.DeleteCommand = DefineDeleteCommand(vdsClientConfiguration)
         sqlAdapter.DeleteCommand.Connection = msqlConnection
         sqlAdapter.DeleteCommand.Transaction = msqlTransaction

         ' With False, the first failing row ends the whole call with an exception. Rows sent
         ' before it remain inside the caller's transaction, so the caller must roll back to undo
         ' a partial save.
         sqlAdapter.ContinueUpdateOnError = False

         ' Rows are read from the table whose name the dataset reports for MAINTABLE. The adapter
         ' picks a command by row state, so a dataset with one added row and one modified row
         ' issues one INSERT and one UPDATE.
         sqlAdapter.Update(vdsClientConfiguration, vdsClientConfiguration.GetTableName(TableNameEnum.MAINTABLE))

      Catch sqlException As DBConcurrencyException
         ' The adapter raises this when an update or delete affects no rows. Because both
         ' statements match only on the configuration id, this happens for example when that id no
         ' longer exists in the table. The exception is rebuilt with an explanatory text and a
         ' source tag but keeps its type, so callers can still catch it on its own.
         Throw New DBConcurrencyException(sqlException.Message _
           + vbCrLf + "The data has been updated by other user. You may need to refresh your data." + _
         vbCrLf + "Source: ClsClientConfigurationPa\Update")
      Catch exception As Exception
         ' Any other failure, including a provider error, is rewrapped as a plain Exception that
         ' carries only the original message plus a source tag. Callers lose the original type,
         ' error codes and stack trace and can inspect only the text.
         Throw New Exception(exception.Message + vbCrLf + "Source: ClsClientConfigurationPa\Update")
      End Try
   End Sub

   ''' <summary>
   ''' Returns a new dataset holding the configuration row with the largest CLIENTCONFIGURATIONID,
   ''' read inside the caller's transaction. The result can be edited and passed back to Update,
   ''' whose commands bind to the same column names.
   ''' </summary>
   Public Function Fetch() As ClsClientConfigurationDs
      Dim sqlAdapter As OleDbDataAdapter
      Dim dsClientConfiguration As ClsClientConfigurationDs
      Dim strTableName As String
      Dim strSQLCommand As String
      Dim strErrorMsg As String

      Try
         dsClientConfiguration = New ClsClientConfigurationDs

         strTableName = dsClientConfiguration.GetTableName(TableNameEnum.MAINTABLE)
         ' The subquery finds the largest id and the outer query returns the rows carrying it, so
         ' ids 3, 7 and 12 yield only row 12. On an empty table MAX returns NULL, nothing compares
         ' equal, and the dataset comes back with its schema but no rows. Table and column names
         ' are concatenated in unquoted.
         strSQLCommand = "SELECT * FROM " + strTableName + " WHERE " + _
            dsClientConfiguration.GetColumnName(ColumnNameEnum.CLIENTCONFIGURATIONID) + _
            " = (SELECT MAX(" + dsClientConfiguration.GetColumnName(ColumnNameEnum.CLIENTCONFIGURATIONID) + _
            ") FROM " + dsClientConfiguration.GetTableName(TableNameEnum.MAINTABLE) + ")"
         sqlAdapter = New OleDbDataAdapter(strSQLCommand, msqlConnection)
         ' The select must carry the caller's transaction. Without it, running on a connection
         ' with a pending transaction fails, and the select could not see uncommitted changes made
         ' earlier in that transaction.
         sqlAdapter.SelectCommand.Transaction = msqlTransaction

         ' Loads column definitions and the key information the provider reports before filling,
         ' so Update can match the table's rows by key. The same name is used here and in Fill, so
         ' schema and rows land in one table.
         sqlAdapter.FillSchema(dsClientConfiguration, SchemaType.Source, strTableName)

         ' Fills the table named above. The dataset is created fresh on each call, so results from
         ' earlier calls are never merged in.
         sqlAdapter.Fill(dsClientConfiguration, strTableName)

         Return dsClientConfiguration

      Catch Exception As Exception
         ' Rewraps errors the same way Update does: the caller receives a plain Exception with the
         ' message and a source tag, not the original provider exception.
         strErrorMsg = Exception.Message + vbCrLf + "Source: ClsClientConfigurationPa\Fetch"
         Throw New Exception(strErrorMsg)
      End Try

   End Function

   ''' <summary>
   ''' Builds the parameterized INSERT for the main table; Update attaches the connection and
   ''' transaction later. The argument is used only to look up table and column names, never row
   ''' data.
   ''' </summary>
   Private Function DefineInsertCommand( _
       ByVal vdsColumnName As ClsClientConfigurationDs) As OleDbCommand
      Dim cmdCommand As OleDbCommand
      Dim strSQLCommand As String
      Dim strTableName As String
      Dim strErrorMsg As String

      Try
         strTableName = vdsColumnName.GetTableName(TableNameEnum.MAINTABLE)
         ' COLUMN2 through COLUMN50 are listed. The id column is left out, so its value is never
         ' sent on insert. OLE DB placeholders are positional, so the Nth "?" takes the Nth
         ' parameter added by AddParameterForInsertCommand. Adding, removing or reordering a
         ' column here needs the same change there and one more or one fewer "?" in VALUES.
         strSQLCommand = "INSERT INTO " + strTableName + _
             "( " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN2) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN3) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN4) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN5) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN6) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN7) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN8) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN9) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN10) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN11) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN12) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN13) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN14) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN15) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN16) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN17) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN18) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN19) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN20) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN21) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN22) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN23) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN24) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN25) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN26) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN27) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN28) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN29) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN30) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN31) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN32) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN33) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN34) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN35) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN36) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN37) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN38) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN39) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN40) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN41) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN42) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN43) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN44) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN45) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN46) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN47) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN48) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN49) + ", " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN50) + _
             ") " + _
              "VALUES( ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?) "


         ' The command is created without a connection or transaction; Update assigns both before
         ' the command is used.
         cmdCommand = New OleDbCommand(strSQLCommand)
         ' The helper appends the parameters to the command passed in and returns that same
         ' object, so this reassignment keeps the same reference.
         cmdCommand = AddParameterForInsertCommand(cmdCommand, vdsColumnName)

         Return cmdCommand
      Catch exception As Exception
         strErrorMsg = exception.Message + vbCrLf + " Source: ClsClientConfigurationPa\DefineInsertCommand"
         Throw New Exception(strErrorMsg)
      End Try
   End Function


   ''' <summary>
   ''' Builds the UPDATE that rewrites every column from COLUMN2 to COLUMN50 for the row whose
   ''' CLIENTCONFIGURATIONID matches. The WHERE clause tests only the id, so no other column is
   ''' compared with its original value and the last write wins.
   ''' </summary>
   Private Function DefineUpdateCommand( _
         ByVal vdsColumnName As ClsClientConfigurationDs) As OleDbCommand
      Dim cmdCommand As OleDbCommand
      Dim strSQLCommand As String
      Dim strTableName As String
      Dim strErrorMsg As String
      Try

         strTableName = vdsColumnName.GetTableName(TableNameEnum.MAINTABLE)
         ' The 49 SET placeholders come first and the id placeholder comes last.
         ' AddParameterForUpdateCommand mirrors this by adding the id parameter after the column
         ' parameters. The doubled spaces in some "=  ?" fragments make no difference to the SQL.
         strSQLCommand = "UPDATE " + strTableName + " SET " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN2) + " =  ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN3) + " =  ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN4) + " =  ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN5) + " =  ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN6) + " =  ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN7) + " =  ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN8) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN9) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN10) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN11) + " =  ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN12) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN13) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN14) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN15) + " =  ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN16) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN17) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN18) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN19) + " =  ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN20) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN21) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN22) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN23) + " =  ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN24) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN25) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN26) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN27) + " =  ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN28) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN29) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN30) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN31) + " =  ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN32) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN33) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN34) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN35) + " =  ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN36) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN37) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN38) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN39) + " =  ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN40) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN41) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN42) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN43) + " =  ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN44) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN45) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN46) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN47) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN48) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN49) + " = ?, " + _
vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN50) + " = ? WHERE " + _
             vdsColumnName.GetColumnName(ColumnNameEnum.CLIENTCONFIGURATIONID) + " = ? "


         cmdCommand = New OleDbCommand(strSQLCommand)

         ' As with the insert command, the parameters are appended in place and the same command
         ' is returned.
         cmdCommand = AddParameterForUpdateCommand(cmdCommand, vdsColumnName)

         Return cmdCommand
      Catch exception As Exception
         strErrorMsg = exception.Message + " Source: ClsClientConfigurationPa\DefineUpdateCommand"
         Throw New Exception(strErrorMsg)
      End Try
   End Function


   ''' <summary>
   ''' Builds the DELETE that removes a row by CLIENTCONFIGURATIONID alone, so a deleted row in the
   ''' dataset removes whatever database row currently carries that id.
   ''' </summary>
   Private Function DefineDeleteCommand( _
        ByVal vdsColumnName As ClsClientConfigurationDs) As OleDbCommand
      Dim cmdCommand As OleDbCommand
      Dim strSQLCommand As String
      Dim strTableName As String
      Dim strErrorMsg As String
      Try
         ' The argument is replaced with a new dataset instance before any lookup. The table and
         ' column names therefore come from a fresh ClsClientConfigurationDs, and the instance the
         ' caller passed has no effect on the command.
         vdsColumnName = New ClsClientConfigurationDs
         strTableName = vdsColumnName.GetTableName(TableNameEnum.MAINTABLE)
         strSQLCommand = "DELETE FROM " + strTableName + _
             " WHERE " + vdsColumnName.GetColumnName(ColumnNameEnum.CLIENTCONFIGURATIONID) + " = ? "

         cmdCommand = New OleDbCommand(strSQLCommand)

         With cmdCommand.Parameters
            ' The single parameter is bound to the id column through its source column, so at
            ' Update time the adapter fills it from each deleted row. The "@" name is only a
            ' label, because OLE DB binds parameters by position.
            .Add("@" + ColumnNameEnum.CLIENTCONFIGURATIONID.ToString, _
                 OleDbType.Integer, _
                 9, _
                 vdsColumnName.GetColumnName(ColumnNameEnum.CLIENTCONFIGURATIONID))
         End With
         Return cmdCommand
      Catch exception As Exception
         strErrorMsg = exception.Message + " Source: ClsClientConfigurationPa\DefineDeleteCommand"
         Throw New Exception(strErrorMsg)
      End Try
   End Function

   ''' <summary>
   ''' Appends 49 parameters, one for each column from COLUMN2 to COLUMN50, in the same order as the
   ''' INSERT column list. Each one carries the OLE DB type, the size and the source column the
   ''' adapter uses to copy that column's value from each added row.
   ''' </summary>
   Private Function AddParameterForInsertCommand( _
            ByVal vcmdCommand As OleDbCommand, _
            ByVal vdsColumnName As ClsClientConfigurationDs) As OleDbCommand
      With vcmdCommand.Parameters
         ' Size matters only for variable-length types: it caps how many characters of a VarChar
         ' value are sent, 150 or 50 as declared. For Integer and Date it does not change the
         ' value sent.
         .Add("@" + ColumnNameEnum.COLUMN2.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN2))
         .Add("@" + ColumnNameEnum.COLUMN3.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN3))
         .Add("@" + ColumnNameEnum.COLUMN4.ToString, _
              OleDbType.VarChar, _
               150, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN4))
         .Add("@" + ColumnNameEnum.COLUMN5.ToString, _
              OleDbType.VarChar, _
               150, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN5))
         .Add("@" + ColumnNameEnum.COLUMN6.ToString, _
              OleDbType.VarChar, _
               150, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN6))
         .Add("@" + ColumnNameEnum.COLUMN7.ToString, _
              OleDbType.VarChar, _
               150, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN7))
         .Add("@" + ColumnNameEnum.COLUMN8.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN8))
         .Add("@" + ColumnNameEnum.COLUMN9.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN9))
         .Add("@" + ColumnNameEnum.COLUMN10.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN10))
         .Add("@" + ColumnNameEnum.COLUMN11.ToString, _
              OleDbType.VarChar, _
               150, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN11))
         .Add("@" + ColumnNameEnum.COLUMN12.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN12))
         .Add("@" + ColumnNameEnum.COLUMN13.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN13))
         .Add("@" + ColumnNameEnum.COLUMN14.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN14))
         .Add("@" + ColumnNameEnum.COLUMN15.ToString, _
              OleDbType.VarChar, _
               150, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN15))
         .Add("@" + ColumnNameEnum.COLUMN16.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN16))
         .Add("@" + ColumnNameEnum.COLUMN17.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN17))
         .Add("@" + ColumnNameEnum.COLUMN18.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN18))
         .Add("@" + ColumnNameEnum.COLUMN19.ToString, _
              OleDbType.VarChar, _
               150, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN19))
         .Add("@" + ColumnNameEnum.COLUMN20.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN20))
         .Add("@" + ColumnNameEnum.COLUMN21.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN21))
         .Add("@" + ColumnNameEnum.COLUMN22.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN22))
         .Add("@" + ColumnNameEnum.COLUMN23.ToString, _
              OleDbType.VarChar, _
               150, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN23))
         .Add("@" + ColumnNameEnum.COLUMN24.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN24))
         .Add("@" + ColumnNameEnum.COLUMN25.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN25))
         .Add("@" + ColumnNameEnum.COLUMN26.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN26))
         .Add("@" + ColumnNameEnum.COLUMN27.ToString, _
              OleDbType.VarChar, _
               150, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN27))
         ' From COLUMN28 on, the integer parameters declare size 4 instead of 9. For a
         ' fixed-length Integer this does not change what is sent.
         .Add("@" + ColumnNameEnum.COLUMN28.ToString, _
              OleDbType.Integer, _
               4, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN28))
         .Add("@" + ColumnNameEnum.COLUMN29.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN29))
         .Add("@" + ColumnNameEnum.COLUMN30.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN30))
         .Add("@" + ColumnNameEnum.COLUMN31.ToString, _
              OleDbType.VarChar, _
              150, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN31))
         .Add("@" + ColumnNameEnum.COLUMN32.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN32))
         .Add("@" + ColumnNameEnum.COLUMN33.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN33))
         .Add("@" + ColumnNameEnum.COLUMN34.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN34))
         .Add("@" + ColumnNameEnum.COLUMN35.ToString, _
              OleDbType.VarChar, _
              150, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN35))
         .Add("@" + ColumnNameEnum.COLUMN36.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN36))
         .Add("@" + ColumnNameEnum.COLUMN37.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN37))
         .Add("@" + ColumnNameEnum.COLUMN38.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN38))
         .Add("@" + ColumnNameEnum.COLUMN39.ToString, _
              OleDbType.VarChar, _
              150, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN39))
         .Add("@" + ColumnNameEnum.COLUMN40.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN40))
         .Add("@" + ColumnNameEnum.COLUMN41.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN41))
         .Add("@" + ColumnNameEnum.COLUMN42.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN42))
         .Add("@" + ColumnNameEnum.COLUMN43.ToString, _
              OleDbType.VarChar, _
              150, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN43))
         .Add("@" + ColumnNameEnum.COLUMN44.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN44))
         .Add("@" + ColumnNameEnum.COLUMN45.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN45))
         .Add("@" + ColumnNameEnum.COLUMN46.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN46))
         ' COLUMN47 and COLUMN49 are the only 50-character text parameters, so at most 50
         ' characters of their values are transmitted.
         .Add("@" + ColumnNameEnum.COLUMN47.ToString, _
              OleDbType.VarChar, _
              50, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN47))
         ' COLUMN48 and COLUMN50 are the only Date parameters; they take DateTime values from the
         ' row, and a DBNull in the row is sent as NULL.
         .Add("@" + ColumnNameEnum.COLUMN48.ToString, _
              OleDbType.[Date], _
              8, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN48))
         .Add("@" + ColumnNameEnum.COLUMN49.ToString, _
              OleDbType.VarChar, _
              50, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN49))
         .Add("@" + ColumnNameEnum.COLUMN50.ToString, _
              OleDbType.[Date], _
              8, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN50))
      End With
      Return vcmdCommand
   End Function
   ''' <summary>
   ''' Adds the same 49 column parameters as the insert helper, in the same order, followed by the
   ''' id parameter for the WHERE clause. The types and sizes must stay in step with
   ''' AddParameterForInsertCommand and with the SET list in DefineUpdateCommand.
   ''' </summary>
   Private Function AddParameterForUpdateCommand( _
       ByVal vcmdCommand As OleDbCommand, _
       ByVal vdsColumnName As ClsClientConfigurationDs) As OleDbCommand
      With vcmdCommand.Parameters
         ' Each parameter reads the current value of its source column from a modified row, so
         ' edits made in the dataset are what gets written.
         .Add("@" + ColumnNameEnum.COLUMN2.ToString, _
               OleDbType.Integer, _
              9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN2))
         .Add("@" + ColumnNameEnum.COLUMN3.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN3))
         .Add("@" + ColumnNameEnum.COLUMN4.ToString, _
              OleDbType.VarChar, _
               150, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN4))
         .Add("@" + ColumnNameEnum.COLUMN5.ToString, _
              OleDbType.VarChar, _
               150, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN5))
         .Add("@" + ColumnNameEnum.COLUMN6.ToString, _
              OleDbType.VarChar, _
               150, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN6))
         .Add("@" + ColumnNameEnum.COLUMN7.ToString, _
              OleDbType.VarChar, _
               150, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN7))
         .Add("@" + ColumnNameEnum.COLUMN8.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN8))
         .Add("@" + ColumnNameEnum.COLUMN9.ToString, _
              OleDbType.Integer, _
              9, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN9))
         .Add("@" + ColumnNameEnum.COLUMN10.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN10))
         .Add("@" + ColumnNameEnum.COLUMN11.ToString, _
              OleDbType.VarChar, _
               150, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN11))
         .Add("@" + ColumnNameEnum.COLUMN12.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN12))
         .Add("@" + ColumnNameEnum.COLUMN13.ToString, _
              OleDbType.Integer, _
              9, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN13))
         .Add("@" + ColumnNameEnum.COLUMN14.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN14))
         .Add("@" + ColumnNameEnum.COLUMN15.ToString, _
              OleDbType.VarChar, _
               150, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN15))
         .Add("@" + ColumnNameEnum.COLUMN16.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN16))
         .Add("@" + ColumnNameEnum.COLUMN17.ToString, _
              OleDbType.Integer, _
              9, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN17))
         .Add("@" + ColumnNameEnum.COLUMN18.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN18))
         .Add("@" + ColumnNameEnum.COLUMN19.ToString, _
              OleDbType.VarChar, _
               150, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN19))
         .Add("@" + ColumnNameEnum.COLUMN20.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN20))
         .Add("@" + ColumnNameEnum.COLUMN21.ToString, _
              OleDbType.Integer, _
              9, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN21))
         .Add("@" + ColumnNameEnum.COLUMN22.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN22))
         .Add("@" + ColumnNameEnum.COLUMN23.ToString, _
              OleDbType.VarChar, _
               150, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN23))
         .Add("@" + ColumnNameEnum.COLUMN24.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN24))
         .Add("@" + ColumnNameEnum.COLUMN25.ToString, _
              OleDbType.Integer, _
              9, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN25))
         .Add("@" + ColumnNameEnum.COLUMN26.ToString, _
              OleDbType.Integer, _
               9, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN26))
         .Add("@" + ColumnNameEnum.COLUMN27.ToString, _
              OleDbType.VarChar, _
               150, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN27))
         .Add("@" + ColumnNameEnum.COLUMN28.ToString, _
              OleDbType.Integer, _
               4, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN28))
         .Add("@" + ColumnNameEnum.COLUMN29.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN29))
         .Add("@" + ColumnNameEnum.COLUMN30.ToString, _
              OleDbType.Integer, _
               4, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN30))
         .Add("@" + ColumnNameEnum.COLUMN31.ToString, _
              OleDbType.VarChar, _
               150, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN31))
         .Add("@" + ColumnNameEnum.COLUMN32.ToString, _
              OleDbType.Integer, _
               4, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN32))
         .Add("@" + ColumnNameEnum.COLUMN33.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN33))
         .Add("@" + ColumnNameEnum.COLUMN34.ToString, _
              OleDbType.Integer, _
               4, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN34))
         .Add("@" + ColumnNameEnum.COLUMN35.ToString, _
              OleDbType.VarChar, _
               150, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN35))
         .Add("@" + ColumnNameEnum.COLUMN36.ToString, _
              OleDbType.Integer, _
               4, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN36))
         .Add("@" + ColumnNameEnum.COLUMN37.ToString, _
              OleDbType.Integer, _
               4, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN37))
         .Add("@" + ColumnNameEnum.COLUMN38.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN38))
         .Add("@" + ColumnNameEnum.COLUMN39.ToString, _
              OleDbType.VarChar, _
               150, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN39))

         .Add("@" + ColumnNameEnum.COLUMN40.ToString, _
              OleDbType.Integer, _
               4, _
               vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN40))
         .Add("@" + ColumnNameEnum.COLUMN41.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN41))
         .Add("@" + ColumnNameEnum.COLUMN42.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN42))
         .Add("@" + ColumnNameEnum.COLUMN43.ToString, _
              OleDbType.VarChar, _
              150, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN43))
         .Add("@" + ColumnNameEnum.COLUMN44.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN44))
         .Add("@" + ColumnNameEnum.COLUMN45.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN45))
         .Add("@" + ColumnNameEnum.COLUMN46.ToString, _
              OleDbType.Integer, _
              4, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN46))
         .Add("@" + ColumnNameEnum.COLUMN47.ToString, _
              OleDbType.VarChar, _
              50, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN47))
         .Add("@" + ColumnNameEnum.COLUMN48.ToString, _
              OleDbType.[Date], _
              8, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN48))
         .Add("@" + ColumnNameEnum.COLUMN49.ToString, _
              OleDbType.VarChar, _
              50, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN49))
         .Add("@" + ColumnNameEnum.COLUMN50.ToString, _
              OleDbType.[Date], _
              8, _
              vdsColumnName.GetColumnName(ColumnNameEnum.COLUMN50))
      End With

      ' The id parameter is added last to match the trailing WHERE placeholder. Its value is taken
      ' from the row's current id, so changing the id in the dataset would point the update at a
      ' different row.
      Dim paramIdentificationNumber As OleDbParameter
      paramIdentificationNumber = vcmdCommand.Parameters.Add( _
      "@" + ColumnNameEnum.CLIENTCONFIGURATIONID.ToString, _
      OleDbType.Integer, _
      9, _
      vdsColumnName.GetColumnName(ColumnNameEnum.CLIENTCONFIGURATIONID))
      ' Returns the same command instance that was passed in, now holding 50 parameters: 49 for
      ' the SET list and one for the id.
      Return vcmdCommand
   End Function
End Class
