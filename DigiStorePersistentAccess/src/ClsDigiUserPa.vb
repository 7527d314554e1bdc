' Maps the DigiUser table of a ClsDigiUserDs data set to a database through OLE DB, using one
' connection and one transaction that the caller hands in and the object keeps for its lifetime.
' The two Fetch overloads empty the data set, rebuild the DigiUser table from the source schema
' and fill it with the rows that match either a record number or a user ID. Update builds fresh
' insert, update and delete commands on each call and attaches the shared connection and
' transaction to them. A data adapter then picks a command for each changed row. Every failure is
' rethrown as a new exception whose message names the method it came from.
Imports Stubs.OleDb
Imports DigiStore.DataSets

Public Class ClsDigiUserPa
    Private Const CLASS_NAME As String = "ClsDigiUserPa"

    ''' <summary>
    ''' Every command this class builds uses this connection and transaction, so all reads and
    ''' writes run inside the same transaction. The class never opens, commits or rolls them back
    ''' itself.
    ''' </summary>
    Private msqlConnection As OleDbConnection
    Private msqlTransaction As OleDbTransaction

    ''' <summary>
    ''' Only stores the two references and checks neither, so a problem with them first shows up
    ''' when Fetch or Update runs.
    ''' </summary>
    Public Sub New( _
        ByVal vsqlConnection As OleDbConnection, _
        ByVal vsqlTransaction As OleDbTransaction)
        Me.msqlConnection = vsqlConnection
        Me.msqlTransaction = vsqlTransaction
    End Sub

    ''' <summary>
    ''' Writes back only the rows of the DigiUser table that have pending changes. The adapter sends
    ''' added rows through the insert command, modified rows through the update command and deleted
    ''' rows through the delete command. It reads each row's values through the parameters' source
    ''' columns.
    ''' </summary>
    Public Sub Update(ByVal vdsDigiUser As ClsDigiUserDs)
        Dim dataAdapter As OleDbDataAdapter

        Try
            ' A new adapter and three new commands are made on every call, so only the connection
            ' and transaction carry over between calls.
            dataAdapter = New OleDbDataAdapter

            ' The Define helpers create commands without a connection. Each command therefore gets
            ' the stored connection and transaction here, before the adapter can execute it.
            dataAdapter.InsertCommand = Me.DefineInsertCommand(vdsDigiUser)
            dataAdapter.InsertCommand.Connection = msqlConnection
            dataAdapter.InsertCommand.Transaction = msqlTransaction

            dataAdapter.UpdateCommand = Me.DefineUpdateCommand(vdsDigiUser)
            dataAdapter.UpdateCommand.Connection = msqlConnection
            dataAdapter.UpdateCommand.Transaction = msqlTransaction

            dataAdapter.DeleteCommand = Me.DefineDeleteCommand(vdsDigiUser)
            dataAdapter.DeleteCommand.Connection = msqlConnection
            dataAdapter.DeleteCommand.Transaction = msqlTransaction

            ' With False, the adapter stops at the first row whose command fails or affects no
            ' rows, and raises the error. Later rows are not sent. Because all commands share the
            ' caller's transaction, the caller can still roll back the rows already written.
            dataAdapter.ContinueUpdateOnError = False
            ' By default the adapter accepts changes on each row it writes successfully. If a
            ' later row fails, the rows that went through no longer show as pending.
            dataAdapter.Update(vdsDigiUser, _
                    vdsDigiUser.GetTableName( _
                    ClsDigiUserDs.TableNameEnum.DigiUser))

        Catch dbConErr As DBConcurrencyException
            ' The adapter raises this when an update or delete affects zero rows. Since both WHERE
            ' clauses match on the record number only, it means no row with that number was found.
            ' This handler comes before the general one so the general one does not swallow it. It
            ' keeps the exception type so callers can still catch concurrency failures separately,
            ' but only the message text is carried over.
            Dim strErrMessage As String = dbConErr.Message _
                    & vbCrLf _
                    & "The data has been updated by " _
                    & "other user. You may need to refresh" _
                    & " your data." _
                    & vbCrLf & "Source: ClsDigiUserPa\Update"
            Throw New DBConcurrencyException(strErrMessage)
        Catch oExcept As Exception
            ' Any other failure, including the wrapped errors from the Define helpers, is rethrown
            ' as a plain Exception with this method's tag appended. The original exception type
            ' and stack trace are not attached.
            Dim strErrMessage As String = oExcept.Message _
                    & vbCrLf _
                    & "Source: ClsDigiUserPa\Update"

            Throw New Exception(strErrMessage)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the DigiUser rows whose record number equals the argument. When none match, the table
    ''' is still created with its schema but holds no rows.
    ''' </summary>
    Public Sub Fetch(ByVal vint32DigiUserRecNum As Integer, _
            ByVal vdsDigiUser As ClsDigiUserDs)

        Dim dataAdapter As OleDbDataAdapter
        Dim strSql As String
        Dim strTableName As String
        Dim strErrMessage As String
        Try
            ' Clearing every table first leaves the data set holding only this query's result. It
            ' also lets FillSchema build the DigiUser table from scratch instead of merging into
            ' an older copy.
            vdsDigiUser.Tables.Clear()

            strTableName = vdsDigiUser.GetTableName( _
                    ClsDigiUserDs.TableNameEnum.DigiUser)

            ' The Integer is joined directly into the SQL text and renders as a plain number. For
            ' 42, the filter becomes "<RecNum column> = 42".
            strSql = "SELECT * FROM " _
                     & strTableName _
                     & " WHERE " _
                     & vdsDigiUser.GetColumnName( _
                     ClsDigiUserDs.ColumnNameEnum.RecNum) _
                     & " = " _
                     & vint32DigiUserRecNum

            ' This adapter constructor makes the SelectCommand from the SQL text and the stored
            ' connection. The transaction is not included, so the next line sets it separately.
            dataAdapter = New OleDbDataAdapter(strSql, msqlConnection)
            dataAdapter.SelectCommand.Transaction = msqlTransaction

            ' FillSchema runs before Fill so the table gets its column types and key information
            ' from the source. Fill then loads rows into the table of the same name.
            dataAdapter.FillSchema(vdsDigiUser, SchemaType.Source, strTableName)
            dataAdapter.Fill(vdsDigiUser, strTableName)

        Catch oExcept As Exception
            ' The same tag is used by both Fetch overloads, so the message alone does not say
            ' which overload failed.
            strErrMessage = oExcept.Message _
                    & vbCrLf _
                    & "Source: ClsDigiUserPa\Fetch"

            Throw New Exception(strErrMessage)
        End Try
    End Sub
    ''' <summary>
    ''' Works like the record-number overload but filters on UserID. The value is passed as a bound
    ''' parameter instead of being joined into the SQL text.
    ''' </summary>
    Public Sub Fetch(ByVal vstrDigiUserID As String, _
            ByVal vdsDigiUser As ClsDigiUserDs)

        Dim dataAdapter As OleDbDataAdapter
        Dim strSql As String
        Dim strTableName As String
        Dim strErrMessage As String
        Try
            vdsDigiUser.Tables.Clear()

            strTableName = vdsDigiUser.GetTableName( _
                    ClsDigiUserDs.TableNameEnum.DigiUser)

            strSql = "SELECT * FROM " _
                     & strTableName _
                     & " WHERE " _
                     & vdsDigiUser.GetColumnName( _
                     ClsDigiUserDs.ColumnNameEnum.UserID) _
                     & " = ?"

            dataAdapter = New OleDbDataAdapter(strSql, msqlConnection)
            dataAdapter.SelectCommand.Transaction = msqlTransaction
            ' Joining with "" turns a Nothing argument into an empty string, so the query searches
            ' for an empty user ID instead of binding a null. The parameter is named "@UserID",
            ' but only its position against the single "?" matters. Its width of 50 matches the
            ' UserID parameter of the insert and update commands.
            dataAdapter.SelectCommand.Parameters.Add( _
                    "@" & ClsDigiUserDs.ColumnNameEnum.UserID.ToString, _
                    OleDbType.VarChar, 50).Value = "" & vstrDigiUserID

            ' As in the other overload, the schema is loaded first and then the rows. If several
            ' rows share the ID, all of them are loaded.
            dataAdapter.FillSchema(vdsDigiUser, SchemaType.Source, strTableName)
            dataAdapter.Fill(vdsDigiUser, strTableName)

        Catch oExcept As Exception
            strErrMessage = oExcept.Message _
                    & vbCrLf _
                    & "Source: ClsDigiUserPa\Fetch"

            Throw New Exception(strErrMessage)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the INSERT used for added rows. RecNum is not in the column list, so inserted rows
    ''' never supply a record number.
    ''' </summary>
    Private Function DefineInsertCommand( _
            ByVal vdsColumnName As ClsDigiUserDs _
            ) As OleDbCommand
        Dim oleCommand As OleDbCommand
        Dim strSqlInsert As String
        Dim strTableName As String
        Try
            ' Only names are read from the argument here, not row data. The adapter binds each
            ' row's values later, through each parameter's source column.
            strTableName = vdsColumnName.GetTableName( _
                    ClsDigiUserDs.TableNameEnum.DigiUser)

            ' Fourteen columns are listed, and VALUES has one "?" plus thirteen ", ?", which
            ' also makes 14. Adding a column means adding a placeholder here and a parameter
            ' in AddParameterForInsertCommand at the same position.
            strSqlInsert = "INSERT INTO " _
                & strTableName _
                & "( " _
                & vdsColumnName.GetColumnName( _
                   ClsDigiUserDs.ColumnNameEnum.UserID) _
                & ", " _
                & vdsColumnName.GetColumnName( _
                  ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel1) _
                & ", " _
                & vdsColumnName.GetColumnName( _
                  ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel2) _
                & ", " _
                & vdsColumnName.GetColumnName( _
                  ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel3) _
                & ", " _
                & vdsColumnName.GetColumnName( _
                  ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel4) _
                & ", " _
                & vdsColumnName.GetColumnName( _
                  ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel5) _
                & ", " _
                & vdsColumnName.GetColumnName( _
                  ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel6) _
                & ", " _
                & vdsColumnName.GetColumnName( _
                  ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel7) _
                & ", " _
                & vdsColumnName.GetColumnName( _
                  ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel8) _
                & ", " _
                & vdsColumnName.GetColumnName( _
                  ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel9) _
                & ", " _
                & vdsColumnName.GetColumnName( _
                  ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel10) _
                & ", " _
                & vdsColumnName.GetColumnName( _
                  ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel11) _
                & ", " _
                & vdsColumnName.GetColumnName( _
                  ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel12) _
                & ", " _
                & vdsColumnName.GetColumnName( _
                  ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel13) _
                & ") VALUES( ?" _
                & ", ?" _
                & ", ?" _
                & ", ?" _
                & ", ?" _
                & ", ?" _
                & ", ?" _
                & ", ?" _
                & ", ?" _
                & ", ?" _
                & ", ?" _
                & ", ?" _
                & ", ?" _
                & ", ?" _
                & ") "

            ' The command is created without a connection or transaction; Update attaches both
            ' after this returns.
            oleCommand = New OleDbCommand(strSqlInsert)
            ' The helper returns the same command object it receives, so this reassignment leaves
            ' oleCommand pointing at the same command, now holding its parameters.
            oleCommand = Me.AddParameterForInsertCommand( _
                 oleCommand, vdsColumnName)
            Return oleCommand

        Catch oExcept As Exception
            ' Update wraps this exception again, so three lines reach the caller. They are the
            ' original message, then " Source: ClsDigiUserPa\DefineInsertCommand", then "Source:
            ' ClsDigiUserPa\Update".
            Dim strErrMessage As String = oExcept.Message _
                    & vbCrLf _
                    & " Source: " _
                    & "ClsDigiUserPa\DefineInsertCommand"

            Throw New Exception(strErrMessage)
        End Try
    End Function
    ''' <summary>
    ''' Builds the UPDATE used for modified rows. Every column except RecNum, including UserID, is
    ''' rewritten from the row's current values. The row is found by RecNum alone, and no other
    ''' column is compared with its original value.
    ''' </summary>
    Private Function DefineUpdateCommand( _
            ByVal vdsColumnName As ClsDigiUserDs _
            ) As OleDbCommand
        Dim oleCommand As OleDbCommand

        Try
            Dim strTableName As String
            strTableName = vdsColumnName.GetTableName( _
               ClsDigiUserDs.TableNameEnum.DigiUser)

            Dim strSqlUpdate As String
            ' This has 15 placeholders: fourteen SET values in the order listed, then the
            ' record number for WHERE. OLE DB ignores parameter names and binds strictly by
            ' this order.
            strSqlUpdate = "UPDATE " & strTableName _
                 & " SET " _
                        & vdsColumnName.GetColumnName( _
                            ClsDigiUserDs.ColumnNameEnum.UserID) _
                        & " =  ?" _
                        & ", " _
                        & vdsColumnName.GetColumnName( _
                            ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel1) _
                        & " =  ?" _
                        & ", " & vdsColumnName.GetColumnName( _
                            ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel2) _
                        & " = ?" _
                        & ", " _
                        & vdsColumnName.GetColumnName( _
                            ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel3) _
                        & " = ?" _
                        & ", " _
                        & vdsColumnName.GetColumnName( _
                            ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel4) _
                        & " = ?" _
                        & ", " _
                        & vdsColumnName.GetColumnName( _
                            ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel5) _
                        & " = ?" _
                        & ", " _
                        & vdsColumnName.GetColumnName( _
                            ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel6) _
                        & " = ?" _
                        & ", " _
                        & vdsColumnName.GetColumnName( _
                            ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel7) _
                        & " = ?" _
                        & ", " _
                        & vdsColumnName.GetColumnName( _
                            ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel8) _
                        & " = ?" _
                        & ", " _
                        & vdsColumnName.GetColumnName( _
                            ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel9) _
                        & " = ?" _
                        & ", " _
                        & vdsColumnName.GetColumnName( _
                            ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel10) _
                        & " = ?" _
                        & ", " _
                        & vdsColumnName.GetColumnName( _
                            ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel11) _
                        & " = ?" _
                        & ", " _
                        & vdsColumnName.GetColumnName( _
                            ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel12) _
                        & " = ?" _
                        & ", " _
                        & vdsColumnName.GetColumnName( _
                            ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel13) _
                        & " = ?" _
                        & " WHERE " _
                         & vdsColumnName.GetColumnName( _
                            ClsDigiUserDs.ColumnNameEnum.RecNum) _
                        & " = ? "

            ' As with the insert, no connection is set here; Update attaches it.
            oleCommand = New OleDbCommand(strSqlUpdate)

            ' Appends the fourteen SET parameters and then the RecNum parameter, matching the
            ' placeholders above in order.
            oleCommand = Me.AddParameterForUpdateCommand(oleCommand, vdsColumnName)
            Return oleCommand

        Catch oExcept As Exception
            ' Unlike the insert wrapper, this adds no line break before " Source:", so the tag
            ' follows the original message on the same line.
            Dim strErrMessage As String = oExcept.Message _
                    & " Source: " _
                    & "ClsDigiUserPa\DefineUpdateCommand"

            Throw New Exception(strErrMessage)
        End Try
    End Function
    ''' <summary>
    ''' Builds the DELETE used for rows marked deleted; the row is matched on RecNum only.
    ''' </summary>
    Private Function DefineDeleteCommand( _
            ByVal vdsColumnName As ClsDigiUserDs _
            ) As OleDbCommand
        Dim oleCommand As OleDbCommand
        Dim strSqlDelete As String
        Dim strTableName As String
        Try
            ' Replacing the argument with a new ClsDigiUserDs means the table and column names
            ' come from a fresh instance, not the caller's data set. The argument is ByVal, so the
            ' caller's reference is unchanged.
            vdsColumnName = New ClsDigiUserDs
            strTableName = vdsColumnName.GetTableName( _
                    ClsDigiUserDs.TableNameEnum.DigiUser)

            strSqlDelete = "DELETE FROM " & strTableName _
                         & " WHERE " & vdsColumnName.GetColumnName( _
                             ClsDigiUserDs.ColumnNameEnum.RecNum) _
                         & " = ? "

            oleCommand = New OleDbCommand(strSqlDelete)
            ' This single parameter fills the one "?". Its source column is the RecNum column, so
            ' the adapter takes the record number from each deleted row. It uses the same Integer
            ' type as the record-number parameter of the update command.
            oleCommand.Parameters.Add( _
                    "@" & ClsDigiUserDs.ColumnNameEnum.RecNum.ToString, _
                    OleDbType.Integer, _
                    9, _
                    vdsColumnName.GetColumnName( _
                        ClsDigiUserDs.ColumnNameEnum.RecNum))

            Return oleCommand
        Catch oExcept As Exception
            Dim strErrMessage As String = oExcept.Message _
                    & " Source: " _
                    & "ClsDigiUserPa\DefineDeleteCommand"

            Throw New Exception(strErrMessage)
        End Try
    End Function
    ''' <summary>
    ''' Adds one parameter per inserted column. Each is tied by source column to the data set column
    ''' of the same enum member, so the adapter copies that row's value into it when the command
    ''' runs. UserID is sized 50 and the thirteen index levels 150.
    ''' </summary>
    Private Function AddParameterForInsertCommand( _
            ByVal vcmdCommand As OleDbCommand, _
            ByVal vdsColumnName As ClsDigiUserDs) _
             As OleDbCommand

        With vcmdCommand.Parameters

            ' The order of these calls is the binding order. The name "@UserID" is just the enum
            ' member's name and plays no part in matching.
            .Add("@" & ClsDigiUserDs.ColumnNameEnum.UserID.ToString, _
                OleDbType.VarChar, 50, _
                vdsColumnName.GetColumnName( _
                 ClsDigiUserDs.ColumnNameEnum.UserID))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel1.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                    ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel1))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel2.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                   ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel2))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel3.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                   ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel3))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel4.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                    ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel4))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel5.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                    ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel5))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel6.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                   ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel6))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel7.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                   ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel7))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel8.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                   ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel8))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel9.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                   ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel9))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel10.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                   ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel10))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel11.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                   ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel11))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel12.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                   ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel12))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel13.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                   ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel13))

        End With

        ' Returns the command it was given, now carrying fourteen parameters.
        Return vcmdCommand

    End Function
    ''' <summary>
    ''' Adds the same fourteen parameters as the insert helper, in the same order, then the record
    ''' number for the WHERE clause. The two helpers are kept in step by hand, so changing widths or
    ''' order in only one makes inserts and updates bind differently.
    ''' </summary>
    Private Function AddParameterForUpdateCommand( _
        ByVal vcmdCommand As OleDbCommand, _
        ByVal vdsColumnName As ClsDigiUserDs) _
        As OleDbCommand

        With vcmdCommand.Parameters

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.UserID.ToString, _
                OleDbType.VarChar, 50, _
                vdsColumnName.GetColumnName( _
                 ClsDigiUserDs.ColumnNameEnum.UserID))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel1.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                    ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel1))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel2.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                   ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel2))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel3.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                   ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel3))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel4.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                    ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel4))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel5.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                    ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel5))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel6.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                   ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel6))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel7.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                   ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel7))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel8.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                   ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel8))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel9.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                   ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel9))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel10.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                   ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel10))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel11.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                   ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel11))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel12.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                   ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel12))

            .Add("@" & ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel13.ToString, _
                OleDbType.VarChar, 150, _
                vdsColumnName.GetColumnName( _
                   ClsDigiUserDs.ColumnNameEnum.DefaultIndexLevel13))

        End With

        Dim oleParam As OleDbParameter
        ' Added last because the WHERE placeholder is the fifteenth "?" in the UPDATE text.
        ' Moving this earlier would bind the record number to a SET column.
        oleParam = vcmdCommand.Parameters.Add( _
            "@" & ClsDigiUserDs.ColumnNameEnum.RecNum.ToString, _
            OleDbType.Integer, _
            9, _
            vdsColumnName.GetColumnName( _
                ClsDigiUserDs.ColumnNameEnum.RecNum))

        ' The returned command carries fifteen parameters, one for each placeholder in the UPDATE
        ' text.
        Return vcmdCommand

    End Function
End Class
