Option Explicit On
Imports Stubs.OleDb
Imports DigiStore.DataSets


''' <summary>
''' Reads and writes rows of the index value reference table through the connection and transaction
''' given at construction. Update pushes a dataset's pending changes using the insert, update and
''' delete command builders below. The Fetch and lookup methods each run one SELECT through a data
''' adapter.
''' </summary>
Public Class ClsIndexValueReferencePa
    
#Region "Class Members Declaration"
    Private Const CLASS_NAME As String = "ClsIndexValueReferencePa"

    ''' <summary>
    ''' Every adapter and command built here is given this connection and msqlTransaction. Reads and
    ''' writes made through one instance therefore share the caller's transaction, and committing or
    ''' rolling it back stays with the caller.
    ''' </summary>
    Private msqlConnection As OleDbConnection
    Private msqlTransaction As OleDbTransaction
#End Region

#Region "Public Function"
    
    ''' <summary>
    ''' constructor function
    ''' </summary>
    ''' <param name="vsqlConnection"></param>
    ''' <param name="vsqlTransaction"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal vsqlConnection As Stubs.OleDb.OleDbConnection, ByVal vsqlTransaction As Stubs.OleDb.OleDbTransaction)
        msqlConnection = vsqlConnection
        msqlTransaction = vsqlTransaction
    End Sub

    ''' <summary>
    ''' Update Method for ClsIndexValueReferenceDs
    ''' </summary>
    ''' <param name="vdsIndexValueReference"></param>
    ''' <remarks></remarks>
    Public Sub Update(ByVal vdsIndexValueReference As DataSets.ClsIndexValueReferenceDs)
        ' The adapter chooses a command for each row by its RowState. Added rows run the INSERT,
        ' Modified rows the UPDATE and Deleted rows the DELETE, while unchanged rows are skipped.
        ' Each parameter names a source column, so its value is read from the row being sent.
        Try
            Dim dataAdapter As New OleDbDataAdapter
            dataAdapter.InsertCommand = DefineInsertCommand(vdsIndexValueReference)
            dataAdapter.InsertCommand.Connection = msqlConnection
            dataAdapter.InsertCommand.Transaction = msqlTransaction

            dataAdapter.UpdateCommand = DefineUpdateCommand(vdsIndexValueReference)
            dataAdapter.UpdateCommand.Connection = msqlConnection
            dataAdapter.UpdateCommand.Transaction = msqlTransaction

            dataAdapter.DeleteCommand = DefineDeleteCommand(vdsIndexValueReference)
            dataAdapter.DeleteCommand.Connection = msqlConnection
            dataAdapter.DeleteCommand.Transaction = msqlTransaction

            ' With ContinueUpdateOnError off, the first failing row stops the batch and raises.
            ' Rows already sent remain written unless the caller rolls back the transaction.
            dataAdapter.ContinueUpdateOnError = False

            ' Only the index value reference table of the dataset is written; the table name
            ' passed must match the one Fetch fills.
            dataAdapter.Update(vdsIndexValueReference, vdsIndexValueReference.GetTableName(DataSets.ClsIndexValueReferenceDs.TableNameEnum.IndexValueReference))

        Catch DBConcurrencyex As DBConcurrencyException
            Throw New DBConcurrencyException(DBConcurrencyex.Message + vbCrLf + "The data has been updated by other user. You may need to refresh your data." + vbCrLf + "Source: ClsIndexValueReferencePa\Update")
        Catch ex As Exception
            ' Any other error is rethrown as a plain Exception whose message has this method's
            ' source tag appended.
            Throw New Exception(ex.Message + vbCrLf + "Source: ClsIndexValueReferencePa\Update")
        End Try
    End Sub

    ''' <summary>
    ''' Fetch Method returning  ClsIndexValueReferenceDs, must have index name list enum
    ''' </summary>
    ''' <param name="venumIndexNameList"></param>
    ''' <returns>ClsIndexValueReferenceDs</returns>
    ''' <remarks></remarks>
    Public Function Fetch(ByVal venumIndexNameList As DataSets.ClsIndexValueReferenceDs.IndexNameListEnum) As DataSets.ClsIndexValueReferenceDs
        Try
            Dim dsIndexValueReferece As New DataSets.ClsIndexValueReferenceDs
            Dim strTableName, strSql As String
            strTableName = dsIndexValueReferece.GetTableName(DataSets.ClsIndexValueReferenceDs.TableNameEnum.IndexValueReference)
            ' The enum value is spliced into the SQL text as the IndexLevel filter, so every row
            ' of that level is loaded.
            strSql = "SELECT * FROM " + strTableName + " WHERE " + dsIndexValueReferece.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.IndexLevel) + " = " + CStr(venumIndexNameList)
            Dim dataAdapter As New OleDbDataAdapter(strSql, msqlConnection)
            dataAdapter.SelectCommand.Transaction = msqlTransaction
            ' FillSchema runs first so the table takes the database's column definitions and key.
            ' The rows Fill then loads can be matched and written back by Update.
            dataAdapter.FillSchema(dsIndexValueReferece, SchemaType.Mapped, strTableName)
            dataAdapter.Fill(dsIndexValueReferece, strTableName)
            Return dsIndexValueReferece

        Catch ex As Exception
            Throw New Exception(ex.Message + vbCrLf + "Source: ClsIndexValueReferencePa\Fetch")

        End Try
    End Function

    ''' <summary>
    ''' Fetch method using user record number to fetch a particular index value set
    ''' </summary>
    ''' <param name="vint32RecNum"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Fetch(ByVal vint32RecNum As Integer) As DataSets.ClsIndexValueReferenceDs
        Try
            Dim dsIndexValueReferece As New DataSets.ClsIndexValueReferenceDs
            Dim strTableName, strSql As String
            strTableName = dsIndexValueReferece.GetTableName(DataSets.ClsIndexValueReferenceDs.TableNameEnum.IndexValueReference)
            ' This does the same load as the other Fetch but filters on RecNum. For example, 42
            ' loads the rows whose RecNum is 42; a number with no row returns the dataset with an
            ' empty table.
            strSql = "SELECT * FROM " + strTableName + " WHERE " + dsIndexValueReferece.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.RecNum) + " = " + CStr(vint32RecNum)
            Dim dataAdapter As New OleDbDataAdapter(strSql, msqlConnection)
            dataAdapter.SelectCommand.Transaction = msqlTransaction
            dataAdapter.FillSchema(dsIndexValueReferece, SchemaType.Mapped, strTableName)
            dataAdapter.Fill(dsIndexValueReferece, strTableName)

            Return dsIndexValueReferece
        Catch ex As Exception
            Throw New Exception(ex.Message + vbCrLf + "Source: ClsIndexValueReferencePa\Fetch")

        End Try
    End Function
#End Region

#Region "DefineInsertCommand, DefineUpdateCommand, DefineDeleteCommand"

    ''' <summary>
    ''' Define Insert Command
    ''' </summary>
    ''' <param name="vdsColumnName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DefineInsertCommand(ByVal vdsColumnName As DataSets.ClsIndexValueReferenceDs) As OleDbCommand
        Try
            Dim strTableName, strSql As String
            strTableName = vdsColumnName.GetTableName(DataSets.ClsIndexValueReferenceDs.TableNameEnum.IndexValueReference)

            ' RecNum is not in the column list, so its value is left to the database. The six
            ' placeholders are filled by position, in the order AddParameterForInsertCommand adds
            ' them.
            strSql = "INSERT INTO " + strTableName + "( " _
                        + vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.IndexLevel) + ", " _
                        + vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.Name) + ", " _
                        + vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.CreatedBy) + ", " _
                        + vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.CreatedOn) + ", " _
                        + vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.ModifiedBy) + ", " _
                        + vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.ModifiedOn) _
                        + ") VALUES( ?, ?, ?, ?, ?, ?) "
            ' The command has no connection yet; Update attaches the connection and transaction
            ' after this returns.
            Dim cmd As New OleDbCommand(strSql)
            cmd = AddParameterForInsertCommand(cmd, vdsColumnName)

            Return cmd

        Catch ex As Exception
            Throw New Exception(ex.Message + vbCrLf + " Source: ClsIndexValueReferencePa\DefineInsertCommand")

        End Try
    End Function

    ''' <summary>
    ''' Define Update Command
    ''' </summary>
    ''' <param name="vdsColumnName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DefineUpdateCommand(ByVal vdsColumnName As DataSets.ClsIndexValueReferenceDs) As OleDbCommand
        Try
            Dim strTableName, strSql As String
            strTableName = vdsColumnName.GetTableName(DataSets.ClsIndexValueReferenceDs.TableNameEnum.IndexValueReference)
            ' All six data columns are rewritten from the row, including CreatedBy and CreatedOn,
            ' so a modified row must still hold its creation values or they are overwritten.
            ' RecNum only selects the row.
            strSql = "UPDATE " + strTableName + " SET " _
                               + vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.IndexLevel) + " =  ?, " _
                               + vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.Name) + " =  ?, " _
                               + vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.CreatedBy) + " = ?, " _
                               + vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.CreatedOn) + " = ?, " _
                               + vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.ModifiedBy) + " = ?, " _
                               + vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.ModifiedOn) + " = ?" _
                       + " WHERE " _
                               + vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.RecNum) + " = ? "

            Dim cmd As New OleDbCommand(strSql)
            cmd = AddParameterForUpdateCommand(cmd, vdsColumnName)

            Return cmd

        Catch ex As Exception
            Throw New Exception(ex.Message + " Source: ClsIndexValueReferencePa\DefineUpdateCommand")
        End Try
    End Function

    ''' <summary>
    ''' Define Delete Command
    ''' </summary>
    ''' <param name="vdsColumnName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DefineDeleteCommand(ByVal vdsColumnName As DataSets.ClsIndexValueReferenceDs) As OleDbCommand
        Try
            ' Only the table and column names are read here, and they come from a new instance,
            ' not from the argument.
            vdsColumnName = New ClsIndexValueReferenceDs
            Dim strTableName, strSql As String
            strTableName = vdsColumnName.GetTableName(DataSets.ClsIndexValueReferenceDs.TableNameEnum.IndexValueReference)
            strSql = "DELETE FROM " + strTableName + " WHERE " + vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.RecNum) + " = ? "

            Dim cmd As New OleDbCommand(strSql)

            With cmd.Parameters
                ' The single parameter is mapped to the RecNum source column, so each deleted row
                ' supplies the key that is removed.
                .Add("@" + DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.RecNum.ToString, OleDbType.Integer, 9, vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.RecNum))
            End With

            Return cmd

        Catch ex As Exception
            Throw New Exception(ex.Message + " Source: ClsIndexValueReferencePa\DefineDeleteCommand")
        End Try
    End Function

    ''' <summary>
    ''' Add Parameters For Insert Command
    ''' </summary>
    ''' <param name="vcmdCommand"></param>
    ''' <param name="vdsColumnName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AddParameterForInsertCommand(ByVal vcmdCommand As OleDbCommand, ByVal vdsColumnName As DataSets.ClsIndexValueReferenceDs) As OleDbCommand
        ' The order here must match the placeholder order in the INSERT text, because "?" is bound
        ' by position and the "@" names do not select a placeholder. Name allows up to 150
        ' characters, and CreatedBy and ModifiedBy allow 50.
        With vcmdCommand.Parameters
            .Add("@" + DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.IndexLevel.ToString, OleDbType.Integer, 4, vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.IndexLevel))
            .Add("@" + DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.Name.ToString, OleDbType.VarChar, 150, vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.Name))
            .Add("@" + DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.CreatedBy.ToString, OleDbType.VarChar, 50, vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.CreatedBy))
            .Add("@" + DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.CreatedOn.ToString, OleDbType.Date, 8, vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.CreatedOn))
            .Add("@" + DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.ModifiedBy.ToString, OleDbType.VarChar, 50, vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.ModifiedBy))
            .Add("@" + DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.ModifiedOn.ToString, OleDbType.Date, 8, vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.ModifiedOn))
        End With

        Return vcmdCommand
    End Function

    ''' <summary>
    ''' Add Parameters For Update Command
    ''' </summary>
    ''' <param name="vcmdCommand"></param>
    ''' <param name="vdsColumnName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AddParameterForUpdateCommand(ByVal vcmdCommand As OleDbCommand, ByVal vdsColumnName As DataSets.ClsIndexValueReferenceDs) As OleDbCommand
        Dim prmRecNum As OleDbParameter

        With vcmdCommand.Parameters
            .Add("@" + DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.IndexLevel.ToString, OleDbType.Integer, 4, vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.IndexLevel))
            .Add("@" + DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.Name.ToString, OleDbType.VarChar, 150, vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.Name))
            .Add("@" + DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.CreatedBy.ToString, OleDbType.VarChar, 50, vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.CreatedBy))
            .Add("@" + DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.CreatedOn.ToString, OleDbType.Date, 8, vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.CreatedOn))
            .Add("@" + DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.ModifiedBy.ToString, OleDbType.VarChar, 50, vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.ModifiedBy))
            .Add("@" + DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.ModifiedOn.ToString, OleDbType.Date, 8, vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.ModifiedOn))
        End With

        ' RecNum is added after the six SET values because its placeholder is the last one, in the
        ' WHERE clause.
        prmRecNum = vcmdCommand.Parameters.Add("@" + DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.RecNum.ToString, OleDbType.Integer, 9, vdsColumnName.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.RecNum))

        Return vcmdCommand
    End Function
#End Region

#Region "FetchDistinctIndexValue"
    ''' <summary>
    ''' Fetch Distinct Index Value, this method will based on the result user want to view some specific indexvalue for some index name.
    ''' </summary>
    ''' <param name="venumIndexName"></param>
    ''' <returns>ArrayList</returns>
    ''' <remarks></remarks>
    Public Function FetchDistinctIndexValue(ByVal venumIndexName As DataSets.ClsIndexValueReferenceDs.IndexNameListEnum) As ArrayList

        Dim dsIndexValueReference As New DataSets.ClsIndexValueReferenceDs
        Dim dataTable As DataTable
        Dim i, numVenumString As Integer
        Dim strCriteria As String

        Dim strTableName As String = dsIndexValueReference.GetTableName(DataSets.ClsIndexValueReferenceDs.TableNameEnum.IndexValueReference)

        ' CInt takes the enum's underlying number, so a member whose value is 2 filters on
        ' IndexLevel = 2.
        numVenumString = CInt(venumIndexName)

        strCriteria = "SELECT DISTINCT(" + dsIndexValueReference.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.Name) + ") " _
                        + "FROM " + strTableName + " WHERE " + dsIndexValueReference.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.IndexLevel) + " = " + CStr(numVenumString)

        Dim dataAdapter As New OleDbDataAdapter(strCriteria, msqlConnection)
        dataAdapter.SelectCommand.Transaction = msqlTransaction
        ' The DataTable is named after the enum member, which only labels it. The single DISTINCT
        ' column sits at index 0.
        dataTable = New DataTable(venumIndexName.ToString)
        dataAdapter.Fill(dataTable)
        Dim arrValue As New ArrayList
        For i = 0 To dataTable.Rows.Count - 1
            ' Null names are skipped, so the list holds only non-null distinct values and is empty
            ' when the level has none.
            If IsDBNull(dataTable.Rows(i).Item(0)) = False Then
                arrValue.Add(dataTable.Rows(i).Item(0))
            End If
        Next
        Return arrValue
    End Function

#End Region

    ''' <summary>
    ''' This method returns whether the indexvalue entered during searching exists 
    ''' and can be found from the IndexValueReference database
    ''' </summary>
    ''' <param name="vstrIndexValue"></param>
    ''' <returns>True / False</returns>
    ''' <remarks></remarks>
    Public Function CanFindIndexValue(ByVal vstrIndexValue As String, ByVal venumIndexName As DataSets.ClsIndexValueReferenceDs.IndexNameListEnum) As Boolean

        Dim dsIndexValueReference As New DataSets.ClsIndexValueReferenceDs
        Dim dataTable As DataTable
        Dim numVenumString As Integer
        Dim strCriteria As String

        Dim strTableName As String = dsIndexValueReference.GetTableName(DataSets.ClsIndexValueReferenceDs.TableNameEnum.IndexValueReference)

        numVenumString = CInt(venumIndexName)

        ' Only whether a row exists matters here; the RecNum values selected are never read.
        strCriteria = "SELECT DISTINCT(" + dsIndexValueReference.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.RecNum) + ") " _
                        + "FROM " + strTableName + " WHERE " + dsIndexValueReference.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.IndexLevel) + " = " + CStr(numVenumString) _
                        + " AND " + dsIndexValueReference.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.Name) + " = ? "

        Dim dataAdapter As New OleDbDataAdapter(strCriteria, msqlConnection)
        dataAdapter.SelectCommand.Transaction = msqlTransaction
        ' The two-argument If turns Nothing into an empty string, so a missing value searches for
        ' an empty name rather than binding Nothing.
        dataAdapter.SelectCommand.Parameters.AddWithValue("@IndexValue", If(vstrIndexValue, String.Empty))
        dataTable = New DataTable(venumIndexName.ToString)
        dataAdapter.Fill(dataTable)

        ' One matching row or many gives True; no row gives False.
        If dataTable.Rows.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns the uniquely assigned record number for each distinct indexvalue 
    ''' so that DigiDocument will no need to repeatedly save the indexvalue 
    ''' but just the record number assigned to each indexvalue for any particular combinations of indexvalues
    ''' </summary>
    ''' <param name="vstrIndexValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetRecNumViaIndexValue(ByVal vstrIndexValue As String) As Integer
        '----------------- define value ----------------------
        Dim dsIndexValueReference As New DataSets.ClsIndexValueReferenceDs
        Dim dataTable As DataTable
        Dim intVenumString As Integer
        Dim strCriteria As String

        '----------------- define variables ------------------
        Dim strTableName As String = dsIndexValueReference.GetTableName(DataSets.ClsIndexValueReferenceDs.TableNameEnum.IndexValueReference)

        ' The level is fixed at 1 whatever the caller looks up, so values stored under any other
        ' IndexLevel are never matched by this method.
        intVenumString = 1
        strCriteria = "SELECT " + dsIndexValueReference.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.RecNum) + " " _
                        + "FROM " + strTableName + " WHERE " + dsIndexValueReference.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.IndexLevel) + " = " + CStr(intVenumString) _
                        + " AND " + dsIndexValueReference.GetColumnName(DataSets.ClsIndexValueReferenceDs.ColumnNameEnum.Name) + " = ? "

        Dim dataAdapter As New OleDbDataAdapter(strCriteria, msqlConnection)
        dataAdapter.SelectCommand.Transaction = msqlTransaction
        ' The value is bound as a parameter rather than spliced into the text, so quotes in it
        ' need no escaping. Nothing is searched as an empty string, as in CanFindIndexValue.
        dataAdapter.SelectCommand.Parameters.AddWithValue("@IndexValue", If(vstrIndexValue, String.Empty))

        '-------------------- fill dataset ------------------------------
        dataTable = New DataTable()
        dataAdapter.Fill(dataTable)

        If dataTable.Rows.Count = 0 Then
            Return -1 'mean user create new index entry, return -1 to indicate user create new index value
        Else
            ' When several rows share the name at level 1, the first row returned is used, in
            ' whatever order the database gives. For example, a single match with RecNum 17
            ' returns 17.
            Return CInt(dataTable.Rows(0).Item(0))
        End If
    End Function
End Class
