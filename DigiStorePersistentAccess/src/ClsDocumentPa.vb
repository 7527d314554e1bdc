Option Strict On
Imports DigiStore.DataSets
Imports Stubs.OleDb

''' <summary>
''' Persistence class for the document master table: it reads rows into ClsDocumentDs datasets and
''' writes a changed dataset back. It never creates, commits or disposes a connection or
''' transaction; it only uses the pair handed to its constructor. Table and column names always come
''' from ClsDocumentDs.GetTableName and GetColumnName, so the SQL follows whatever names that
''' dataset reports.
''' </summary>
Public Class ClsDocumentPa
    ' ==============================================================================================
    ' This is a "child" Class, so it has module-level variables holding the OleDb connection
    ' and transaction objects that are provided by the requesting client
    ' ==============================================================================================
    Private Const CLASS_NAME As String = "ClsDocumentPa"

    ''' <summary>
    ''' Shared with every other class the client builds with the same pair, so opening or closing it
    ''' here affects them too. The adapter-based methods only attach it to commands, while
    ''' UpdateLastAccessedDate, CanFindDocGuid and GetDocRecNumViaDocGuid open and close it
    ''' themselves.
    ''' </summary>
    Private msqlConnection As OleDbConnection
    ''' <summary>
    ''' The caller's transaction. It is attached to each adapter command so those statements run
    ''' inside the same unit of work as the other classes sharing it, and commit or rollback stays
    ''' with the caller.
    ''' </summary>
    Private msqlTransaction As OleDbTransaction

    ''' <summary>
    ''' Both arguments are stored as given and are not checked. If the connection is Nothing, the
    ''' first command built from it fails in whichever method runs first, not here.
    ''' </summary>
    Public Sub New(ByVal vsqlConnection As OleDbConnection, ByVal vsqlTransaction As OleDbTransaction)
        MyBase.New()

        ' =============================================================================
        ' Initialize the module-level object variables
        ' When an instance of a "child" Class is created, the SqlConnection and 
        ' SqlTransaction objects are provided to it by the requesting client. This is
        ' so that the "child" Class can "play in" the same Transaction as all other
        ' "child" classes called in to play at the same time by the same client.
        ' =============================================================================
        msqlConnection = vsqlConnection
        ' The transaction may be Nothing. Commands then simply get no transaction, because every
        ' method copies this field onto its commands without testing it.
        msqlTransaction = vsqlTransaction

    End Sub

    ' ===================================================================
    ' Persistent Access Class for ClsDocuments
    ' Each public method is customized to 
    '   (a) fetch a specific collection of rows from the database
    '   (b) commit or update changes from a client-populated DataSet
    ' 
    ' Each "Update" method creates a set of OleDbParameter
    ' objects that are required for processing.
    ' =====================================================================

    Public Sub Update(ByVal vdsDigiDocMaster As ClsDocumentDs)
        ' ===========================================================================
        ' Insert, Update or Delete rows to match the updated ClsDocumentDs DataSet
        ' passed by the/a client in "Connected" mode
        ' ===========================================================================

        ' =====================================================
        ' Connect a DataAdapter to the DataSet 
        ' =====================================================
        Try
            ' A new adapter is built on every call, so no command or parameter object carries over
            ' between calls. The three commands below must each get the connection and transaction
            ' before the adapter runs.
            Dim sqlTableAdapter As New OleDbDataAdapter

            ' ================================================
            ' Define DML Commands for Insert, Update, Delete
            ' ================================================
            sqlTableAdapter.InsertCommand = DefineInsertCommand(vdsDigiDocMaster)
            ' The define methods build commands with text and parameters only, so connection and
            ' transaction are set here after each one returns. An insert left without them could
            ' not run.
            sqlTableAdapter.InsertCommand.Connection = Me.msqlConnection
            sqlTableAdapter.InsertCommand.Transaction = Me.msqlTransaction

            ' Changed rows go through this command. Its WHERE clause matches on RecNum alone, so a
            ' row whose RecNum the database no longer holds changes nothing.
            sqlTableAdapter.UpdateCommand = DefineUpdateCommand(vdsDigiDocMaster)
            sqlTableAdapter.UpdateCommand.Connection = Me.msqlConnection
            sqlTableAdapter.UpdateCommand.Transaction = Me.msqlTransaction

            ' Deleted rows go through this command, which removes the database row whose RecNum
            ' matches the row's RecNum value.
            sqlTableAdapter.DeleteCommand = DefineDeleteCommand(vdsDigiDocMaster)
            sqlTableAdapter.DeleteCommand.Connection = Me.msqlConnection
            sqlTableAdapter.DeleteCommand.Transaction = Me.msqlTransaction

            ' With False, the first row that fails stops the adapter and the exception comes out
            ' of the Update call that follows. Rows sent before it have already run inside the
            ' caller's transaction, and the caller must roll back to undo them. Only the
            ' DocumentMaster table of the dataset is written; rows in other tables are left alone.
            sqlTableAdapter.ContinueUpdateOnError = False

            ' ============================================================
            ' Self-populating DataSet Method: Update via the Parent Table
            ' =============================================================
            sqlTableAdapter.Update(vdsDigiDocMaster, _
                vdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster))

        Catch exp As DBConcurrencyException
            ' Reached when the adapter reports a concurrency failure, such as an update or delete
            ' that matched no row. The same exception type is thrown again, so callers can still
            ' catch it as a concurrency case.
            Dim strError As String
            strError = exp.Message & vbCrLf & _
                "The data has been updated by other user. You may need to refresh your data." & vbCrLf & _
                "Source: ClsDocumentPa\Update"
            ' The new exception carries only the combined message text. The original exception
            ' object and its stack trace are not attached.
            Throw New DBConcurrencyException(strError)

        Catch Exp As Exception
            ' Every other failure is rethrown as a plain Exception whose message has the source
            ' tag appended. Callers therefore cannot catch a specific database exception type from
            ' this method.
            Dim strError As String
            strError = Exp.Message & vbCrLf & _
                "Source: ClsDocumentPa\Update"
            Throw New Exception(strError)

        End Try

    End Sub

    ''' <summary>
    ''' Returns every row of the document master table. An empty table gives a dataset that has the
    ''' table's schema and zero rows, not Nothing.
    ''' </summary>
    Public Function Fetch() As ClsDocumentDs
        ' =======================================================================
        'Retrieve and return ALL ClsDocuments rows from the database 
        ' for the ClsDocumentDs Table
        ' =======================================================================

        'Prepare a DataAdapter for a LIST SELECT...
        Try
            ' A new dataset on each call, so the caller gets its own copy and never shares rows
            ' with an earlier fetch.
            Dim dsClsDocuments As New ClsDocumentDs
            Dim strTableName As String = _
                dsClsDocuments.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)
            Dim strCommand As String = _
                "SELECT * " & _
                    "FROM " & strTableName & " "
            ' The SQL has no WHERE clause, so the time and memory this takes grow with the size of
            ' the table.
            Dim sqlDataAdapter As New OleDbDataAdapter(strCommand, msqlConnection)
            ' The select command is put into the caller's transaction, so the fetch runs in the
            ' same unit of work as any pending changes on this connection.
            sqlDataAdapter.SelectCommand.Transaction = msqlTransaction
            ' The source schema, including key information, is loaded before the rows, so the
            ' filled table carries the database's column definitions for later updates through
            ' this class.
            sqlDataAdapter.FillSchema(dsClsDocuments, SchemaType.Source, strTableName)
            ' Rows fill the table named by GetTableName, the same name Update later writes from. A
            ' dataset from any Fetch overload can therefore be passed to Update unchanged.
            sqlDataAdapter.Fill(dsClsDocuments, strTableName)

            Return dsClsDocuments

        Catch Exp As Exception
            Dim strError As String
            strError = Exp.Message & vbCrLf & _
                "Source: ClsDocumentPa\Fetch"
            Throw New Exception(strError)

        End Try

    End Function

    ''' <summary>
    ''' Fetches the single row whose RecNum equals the argument. A RecNum that matches nothing gives
    ''' the schema with zero rows, not an error.
    ''' </summary>
    Public Function Fetch(ByVal vint32DigiDocMasterRecNum As Int32) As ClsDocumentDs
        ' =========================================================================
        ' Retrieve and return ONE ClsDocument for the requested 
        ' DigiDocMasterRecNum
        ' =========================================================================
        Dim sqlDataAdapter As OleDbDataAdapter
        Dim dsClsDocuments As ClsDocumentDs

        'Prepare a DataAdapter for a Single Item fetch
        Try
            'Create a new instance of the typed DataSet to be filled
            dsClsDocuments = New ClsDocumentDs

            Dim strTableName As String = _
                dsClsDocuments.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)
            ' The Int32 is converted to its decimal digits, so the text can only be a number. For
            ' example, 42 produces "WHERE <RecNum column> = 42". A negative value such as -5
            ' becomes " = -5" and matches nothing unless such a RecNum exists.
            Dim strCommand As String = _
                "SELECT * " & _
                    "FROM " & strTableName & " " & _
                    "WHERE " & dsClsDocuments.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum) & _
                        " = " & CType(vint32DigiDocMasterRecNum, String)
            ' The adapter is given the connection but does not open it here. Whether the
            ' connection is open or closed when this runs is left to the caller.
            sqlDataAdapter = New OleDbDataAdapter(strCommand, msqlConnection)
            sqlDataAdapter.SelectCommand.Transaction = msqlTransaction
            sqlDataAdapter.FillSchema(dsClsDocuments, SchemaType.Source, strTableName)
            sqlDataAdapter.Fill(dsClsDocuments, strTableName)

            Return dsClsDocuments

        Catch Exp As Exception
            Dim strError As String
            strError = Exp.Message & vbCrLf & _
                "Source: ClsDocumentPa\Fetch"
            Throw New Exception(strError)

        End Try

    End Function

    ''' <summary>
    ''' The argument is appended as raw SQL after WHERE, so it must be a complete, valid condition
    ''' written with the database's own column names. An empty string leaves "WHERE " with nothing
    ''' after it, and the database rejects the statement.
    ''' </summary>
    Public Function Fetch(ByVal vstrSearchCriteria As String) As ClsDocumentDs
        ' =========================================================================
        ' Retrieve and return ClsDocuments based on specified Search Criteria
        ' =========================================================================
        Dim sqlDataAdapter As OleDbDataAdapter
        Dim dsClsDocuments As ClsDocumentDs

        'Prepare a DataAdapter for a criteria fetch
        Try
            'Create a new instance of the typed DataSet to be filled
            dsClsDocuments = New ClsDocumentDs

            Dim strTableName As String = _
                dsClsDocuments.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)
            ' Every "[" in the criteria is removed before the text is appended, while any "]" is
            ' kept. For example, "[Name] = 'A'" becomes "Name] = 'A'", so criteria should be
            ' written without brackets.
            Dim strCommand As String = _
                "SELECT * " & _
                    "FROM " & strTableName & " WHERE " & _
                        Replace(vstrSearchCriteria, "[", "")

            sqlDataAdapter = New OleDbDataAdapter(strCommand, msqlConnection)
            sqlDataAdapter.SelectCommand.Transaction = msqlTransaction
            sqlDataAdapter.FillSchema(dsClsDocuments, SchemaType.Source, strTableName)
            sqlDataAdapter.Fill(dsClsDocuments, strTableName)

            Return dsClsDocuments

        Catch Exp As Exception
            Dim strError As String
            strError = Exp.Message & vbCrLf & _
                "Source: ClsDocumentPa\Fetch"
            Throw New Exception(strError)

        End Try

    End Function

    ''' <summary>
    ''' Looks up rows by document GUID using a parameter rather than SQL text, so quote characters
    ''' in the GUID need no escaping. No uniqueness is enforced here: every matching row is
    ''' returned.
    ''' </summary>
    Public Function FetchViaDigiDocGuid(ByVal vstrDigiDocGuid As String) As ClsDocumentDs
        ' =========================================================================
        'Retrieve and return ClsDocuments based on a DigiDocGuid
        ' =========================================================================
        Dim sqlDataAdapter As OleDbDataAdapter
        Dim dsClsDocuments As ClsDocumentDs

        'Prepare a DataAdapter for a Single Item fetch
        Try
            'Create a new instance of the typed DataSet to be filled
            dsClsDocuments = New ClsDocumentDs

            Dim strTableName As String = _
                dsClsDocuments.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)
            ' The single "?" placeholder is filled by position from the one parameter added below.
            ' The parameter name is only a label.
            Dim strCommand As String = _
                "SELECT * " & _
                    "FROM " & strTableName & " " & _
                    "WHERE " & dsClsDocuments.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid) & _
                        " = ? "

            sqlDataAdapter = New OleDbDataAdapter(strCommand, msqlConnection)
            sqlDataAdapter.SelectCommand.Transaction = msqlTransaction
            ' Appending "" turns a Nothing GUID into an empty string, so a Nothing argument
            ' searches for an empty DocGuid instead of failing. The parameter is declared VarChar
            ' of size 150.
            sqlDataAdapter.SelectCommand.Parameters.Add("@" & ClsDocumentDs.ColumnNameEnum.DocGuid.ToString(), _
                OleDbType.VarChar, 150).Value = vstrDigiDocGuid & ""
            sqlDataAdapter.FillSchema(dsClsDocuments, SchemaType.Source, strTableName)
            sqlDataAdapter.Fill(dsClsDocuments, strTableName)

            Return dsClsDocuments

        Catch Exp As Exception
            Dim strError As String
            strError = Exp.Message & vbCrLf & _
                "Source: ClsDocumentPa\Fetch"
            Throw New Exception(strError)

        End Try

    End Function

    ''' <summary>
    ''' Builds the INSERT used by Update for added rows. The command gets its text and parameters
    ''' here; Update supplies the connection and transaction. The argument is used only to read the
    ''' table and column names.
    ''' </summary>
    Private Function DefineInsertCommand(ByVal vdsColumnName As ClsDocumentDs) As OleDbCommand
        'Prepare an OleDbCommand for INSERTs

        'Parameters are added with their OleDbType and source column
        Try
            Dim cmdInsert As OleDbCommand
            Dim strTableName As String = _
                vdsColumnName.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)

            ' The column list has 31 entries, and the VALUES list must hold exactly as many "?" in
            ' the same order. AddParameterForInsertCommand adds parameters in this same order
            ' because placeholders bind by position. Adding, removing or moving a column means
            ' changing both lists identically. RecNum is not among the inserted columns.
            Dim strCommand As String = "INSERT INTO " & strTableName & "( " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerRecNum) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMajor) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMinor) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.Remark) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.ArchiveFlag) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.StatusID) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.StatusName) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.LastAccessedOn) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.PostedBy) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.PostedOn) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedBy) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedBy) & ", " & _
                                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & _
                                    ") VALUES( ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?) "

            ' The command is created with text only. It has no connection yet, so it cannot run
            ' until Update attaches one.
            cmdInsert = New OleDbCommand(strCommand)
            ' The helper adds parameters to the same command object it is given and returns it.
            ' The reassignment keeps that same object.
            cmdInsert = AddParameterForInsertCommand(cmdInsert, vdsColumnName)

            DefineInsertCommand = cmdInsert

        Catch Exp As Exception
            Dim strError As String
            strError = Exp.Message & vbCrLf & " Source: ClsDocumentPa\DefineInsertCommand"
            Throw New Exception(strError)

        End Try

    End Function

    ''' <summary>
    ''' Builds the UPDATE used by Update for modified rows. It sets all 31 data columns, not just
    ''' the changed ones, so the whole row as held in the dataset overwrites the database row.
    ''' </summary>
    Private Function DefineUpdateCommand(ByVal vdsColumnName As ClsDocumentDs) As OleDbCommand
        'Prepare an OleDbCommand to UPDATE rows via the Parent table
        ' Best Practice: Specify the WHERE criteria using a key field
        '   and/or include the version check field in your WHERE clause

        ' Parameters are added with their OleDbType and source column
        Try
            Dim cmdUpdate As OleDbCommand
            Dim strTableName As String = _
                vdsColumnName.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)

            ' There are 31 SET placeholders followed by one WHERE placeholder, 32 in total.
            ' AddParameterForUpdateCommand adds the 31 SET parameters in this order and then
            ' RecNum last, so the WHERE must stay the final placeholder.
            Dim strCommand As String = "UPDATE " & strTableName & " SET " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerRecNum) & " =  ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName) & " =  ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMajor) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMinor) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.Remark) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.ArchiveFlag) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.StatusID) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.StatusName) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.LastAccessedOn) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.PostedBy) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.PostedOn) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedBy) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedBy) & " = ?, " & _
                                        vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " = ? " & _
                                        "WHERE " & vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum) & _
                                            " = ? "

            cmdUpdate = New OleDbCommand(strCommand)
            ' Same pattern as the insert: parameters are added to this command and it is returned.
            ' The command has no connection until Update attaches one.
            cmdUpdate = AddParameterForUpdateCommand(cmdUpdate, vdsColumnName)

            DefineUpdateCommand = cmdUpdate
        Catch Exp As Exception
            Dim strError As String
            strError = Exp.Message & _
                " Source: ClsDocumentPa\DefineUpdateCommand"
            Throw New Exception(strError)

        End Try

    End Function

    ''' <summary>
    ''' Builds the DELETE used by Update for deleted rows, matching on RecNum only. Any other column
    ''' values of the deleted row play no part in which database row is removed.
    ''' </summary>
    Private Function DefineDeleteCommand(ByVal vdsColumnName As ClsDocumentDs) As OleDbCommand
        ' ====================================================================
        ' Create and return a Delete Command using the Parent table
        ' ====================================================================
        Try
            ' The incoming dataset argument is replaced on the next line by a fresh ClsDocumentDs
            ' before any name is read. The names used here therefore come from a new instance, not
            ' from the caller's dataset.
            Dim cmdDelete As OleDbCommand

            'Create a new instance of the typed DataSet to learn names
            vdsColumnName = New ClsDocumentDs

            'Assign Command Text, specify parameterised WHERE criteria
            Dim strTableName As String = vdsColumnName.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)
            ' One "?" placeholder, bound to the single parameter added below.
            Dim strCommand As String = "DELETE FROM " & strTableName & " " & _
                                        "WHERE " & vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum) & " = ? "

            cmdDelete = New OleDbCommand(strCommand)

            With cmdDelete.Parameters
                ' The source column ties the parameter to each deleted row's RecNum, so the
                ' adapter fills it per row. The type here is Integer, while the update's WHERE
                ' parameter is Numeric.
                .Add("@" & ClsDocumentDs.ColumnNameEnum.RecNum.ToString(), _
                    OleDbType.Integer, _
                    9, _
                    vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum))
            End With

            DefineDeleteCommand = cmdDelete

        Catch Exp As Exception
            Dim strError As String
            strError = Exp.Message & _
                " Source: ClsDocumentPa\DefineDeleteCommand"
            Throw New Exception(strError)
        End Try
    End Function

    ''' <summary>
    ''' Adds the 31 insert parameters in the same order as the column list in DefineInsertCommand.
    ''' Each parameter's source column makes the adapter copy that row's value into it for every
    ''' added row. The "@" names are labels only; position decides which placeholder each value
    ''' fills.
    ''' </summary>
    Private Function AddParameterForInsertCommand _
            (ByVal vcmdCommand As OleDbCommand, _
             ByVal vdsColumnName As ClsDocumentDs) As OleDbCommand
        ' ====================================================================
        ' Add parameterized values with DbTypes
        '   Note: Just list the mapped column names here. They will be 
        '   prepended for you as string values via the function call to 
        '   was GetColumnName call
        ' ====================================================================
        With vcmdCommand.Parameters
            ' Numeric with size 9. Through the source column this receives the row's owner record
            ' number.
            .Add("@" & ClsDocumentDs.ColumnNameEnum.OwnerRecNum.ToString(), OleDbType.Numeric, 9, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerRecNum))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.OwnerName.ToString(), OleDbType.VarChar, 50, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel1.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel2.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel3.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.DocGuid.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.Name.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name))
            ' Both version numbers are Numeric with size 4, and each is taken from its own column
            ' of the row.
            .Add("@" & ClsDocumentDs.ColumnNameEnum.VersionMajor.ToString(), OleDbType.Numeric, 4, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMajor))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.VersionMinor.ToString(), OleDbType.Numeric, 4, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMinor))
            ' Date columns use DBDate with size 8. This applies to DocumentDate here and to
            ' LastAccessedOn, PostedOn, CreatedOn and ModifiedOn below.
            .Add("@" & ClsDocumentDs.ColumnNameEnum.DocumentDate.ToString(), OleDbType.DBDate, 8, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate))
            ' Remark is the only Unicode (VarWChar) parameter and is given size 0, so its size is
            ' not fixed here as the VarChar ones are.
            .Add("@" & ClsDocumentDs.ColumnNameEnum.Remark.ToString(), OleDbType.VarWChar, 0, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.Remark))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.ArchiveFlag.ToString(), OleDbType.Numeric, 4, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.ArchiveFlag))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.StatusID.ToString(), OleDbType.Numeric, 9, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.StatusID))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.StatusName.ToString(), OleDbType.VarChar, 50, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.StatusName))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel4.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel5.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel6.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel7.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel8.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel9.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel10.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel11.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel12.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel13.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.LastAccessedOn.ToString(), OleDbType.DBDate, 8, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.LastAccessedOn))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.PostedBy.ToString(), OleDbType.VarChar, 50, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.PostedBy))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.PostedOn.ToString(), OleDbType.DBDate, 8, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.PostedOn))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.CreatedBy.ToString(), OleDbType.VarChar, 50, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedBy))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.CreatedOn.ToString(), OleDbType.DBDate, 8, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.ModifiedBy.ToString(), OleDbType.VarChar, 50, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedBy))
            ' This is the 31st parameter. Its position must stay last to match the final "?" of
            ' the VALUES list.
            .Add("@" & ClsDocumentDs.ColumnNameEnum.ModifiedOn.ToString(), OleDbType.DBDate, 8, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn))
        End With

        AddParameterForInsertCommand = vcmdCommand

    End Function

    ''' <summary>
    ''' Adds the update parameters: 31 SET values in the same order as DefineUpdateCommand's SET
    ''' list, then RecNum for the WHERE. Each value comes from the row being updated through its
    ''' source column.
    ''' </summary>
    Private Function AddParameterForUpdateCommand _
            (ByVal vcmdCommand As OleDbCommand, _
            ByVal vdsColumnName As ClsDocumentDs) As OleDbCommand
        ' ====================================================================
        ' Add parameterized values with DbTypes
        '   Note: Just list the mapped column names here. They will be 
        '   prepended for you as string values via the function call to 
        '   was GetColumnName call
        ' ====================================================================
        Dim param As OleDbParameter
        ' The order inside this With block has to match the SET list exactly. Putting one
        ' parameter in the wrong place would write that value into a different column, with no
        ' error if the types happen to fit.
        With vcmdCommand.Parameters
            .Add("@" & ClsDocumentDs.ColumnNameEnum.OwnerRecNum.ToString(), OleDbType.Numeric, 9, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerRecNum))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.OwnerName.ToString(), OleDbType.VarChar, 50, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel1.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel2.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel3.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.DocGuid.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.Name.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.VersionMajor.ToString(), OleDbType.Numeric, 4, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMajor))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.VersionMinor.ToString(), OleDbType.Numeric, 4, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMinor))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.DocumentDate.ToString(), OleDbType.DBDate, 8, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.Remark.ToString(), OleDbType.VarWChar, 0, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.Remark))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.ArchiveFlag.ToString(), OleDbType.Numeric, 4, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.ArchiveFlag))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.StatusID.ToString(), OleDbType.Numeric, 9, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.StatusID))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.StatusName.ToString(), OleDbType.VarChar, 50, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.StatusName))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel4.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel5.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel6.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel7.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel8.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel9.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel10.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel11.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel12.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.IndexLevel13.ToString(), OleDbType.VarChar, 150, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.LastAccessedOn.ToString(), OleDbType.DBDate, 8, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.LastAccessedOn))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.PostedBy.ToString(), OleDbType.VarChar, 50, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.PostedBy))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.PostedOn.ToString(), OleDbType.DBDate, 8, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.PostedOn))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.CreatedBy.ToString(), OleDbType.VarChar, 50, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedBy))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.CreatedOn.ToString(), OleDbType.DBDate, 8, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn))
            .Add("@" & ClsDocumentDs.ColumnNameEnum.ModifiedBy.ToString(), OleDbType.VarChar, 50, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedBy))
            ' This is the last SET value. The RecNum parameter added next fills the WHERE
            ' placeholder, so nothing may be added between them.
            .Add("@" & ClsDocumentDs.ColumnNameEnum.ModifiedOn.ToString(), OleDbType.DBDate, 8, vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn))
        End With

        ' The final "Where" criteria uses an original identifier value
        param = vcmdCommand.Parameters.Add( _
            "@" & ClsDocumentDs.ColumnNameEnum.RecNum.ToString(), _
            OleDbType.Numeric, _
            9, _
            vdsColumnName.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum))

        ' The WHERE parameter keeps the default source version. The unused local param therefore
        ' changes nothing about how RecNum is read from the row.
        AddParameterForUpdateCommand = vcmdCommand

    End Function

    ' ======================================================================
    '' NOTE:
    '' Other methods defined for this class begin here. These are specific
    '' to each Class Module. they are not typically required for each class
    '' but it may serve as a useful examples...

    Public Function FetchDistinct(ByVal venumColumnName As ClsDocumentDs.ColumnNameEnum) As ArrayList
        ' =====================================================================================
        'Retrieve and return an ArrayList of distinct values for each ColumnName
        ' =====================================================================================

        'Prepare a DataAdapter
        Dim dsClsDocuments As New ClsDocumentDs
        ' Unlike the other public methods, this one has no Try block. Database errors come out as
        ' their original exception types, without the source tag.
        Dim sqlDataAdapter As OleDbDataAdapter
        Dim dtDistinct As DataTable
        Dim intRow As Integer
        Dim strColumnName As String
        Dim strCommand As String

        Dim strTableName As String = _
            dsClsDocuments.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)
        ' The column comes from the enum through GetColumnName, so only columns the dataset knows
        ' about can be queried. Caller text never reaches this SQL.
        strColumnName = dsClsDocuments.GetColumnName(venumColumnName)
        ' Produces one row per distinct value of the column across the whole table, NULL included
        ' as a single row.
        strCommand = "SELECT DISTINCT(" & strColumnName & ") " & _
            "FROM " & strTableName & " "
        sqlDataAdapter = New OleDbDataAdapter(strCommand, msqlConnection)
        sqlDataAdapter.SelectCommand.Transaction = msqlTransaction
        'Create a DataTable to contain the distinct items
        dtDistinct = New DataTable(strColumnName)
        ' The DataTable is filled directly with one column. Only Item(0) of each row is read
        ' below.
        sqlDataAdapter.Fill(dtDistinct)

        ' Create and populate an ArrayList
        Dim arlTemp As New ArrayList
        ' An empty table gives zero iterations and an empty ArrayList, never Nothing.
        For intRow = 0 To dtDistinct.Rows.Count - 1
            ' NULL rows are skipped, so the list can be one shorter than the distinct count. For
            ' example, distinct values "A", NULL, "B" give a list of two items. The order of the
            ' list is the order in which the rows came back.
            If Not IsDBNull(dtDistinct.Rows(intRow).Item(0)) Then
                arlTemp.Add(dtDistinct.Rows(intRow).Item(0))
            End If
        Next

        ' Return the ArrayList
        Return arlTemp

    End Function

    ''' <summary>
    ''' Writes the current time into LastAccessedOn for one RecNum. It runs its own command and
    ''' opens the shared connection itself, so the connection must be closed when this is called.
    ''' </summary>
    Public Sub UpdateLastAccessedDate(ByVal vint32RecNum As Int32)
        Dim dsClsDocuments As New ClsDocumentDs
        Dim strCommand As String
        ' Both values are placed into the SQL text. The time is the DateTime converted to a string
        ' with the current culture's format and wrapped in quotes, so the database must be able to
        ' read dates written in that format. RecNum is written as digits.
        strCommand = "UPDATE " & _
            dsClsDocuments.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster) & " SET " & _
                dsClsDocuments.GetColumnName(ClsDocumentDs.ColumnNameEnum.LastAccessedOn) & " = '" & _
                CType(DateTime.Now, String) & "' " & _
            "WHERE " & dsClsDocuments.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum) & _
                " = " & CType(vint32RecNum, String)

        Dim cmdToExecute As OleDbCommand
        cmdToExecute = New OleDbCommand(strCommand, Me.msqlConnection)

        ' Opening is done here, so a caller holding the connection open gets an exception at this
        ' call. The command is not given msqlTransaction.
        Me.msqlConnection.Open()
        Try
            cmdToExecute.ExecuteNonQuery()
        Finally
            ' Closing in Finally puts the shared connection back to closed even when the UPDATE
            ' fails, so later callers find it in the state it had before.
            Me.msqlConnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when at least one row has this DocGuid. A count of 2 or more also gives True,
    ''' so duplicates are not reported. The GUID is passed as a parameter, with Nothing becoming an
    ''' empty string.
    ''' </summary>
    Public Function CanFindDocGuid(ByVal vstrDocGuid As String) As Boolean
        'Used to determine whether a Document is fully logged-in to the database
        Dim dsClsDocuments As New ClsDocumentDs
        Dim strCommand As String
        ' COUNT over the matching rows returns exactly one row, holding zero or a positive number,
        ' which is why the scalar below is converted without a null check.
        strCommand = "SELECT COUNT('X') " & _
            "FROM " & dsClsDocuments.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster) & " " & _
            "WHERE " & dsClsDocuments.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid) & _
                " = ? "

        Dim cmdToExecute As OleDbCommand
        cmdToExecute = New OleDbCommand(strCommand, Me.msqlConnection)
        ' Same GUID parameter as in FetchViaDigiDocGuid: VarChar, size 150, bound to the single
        ' "?".
        cmdToExecute.Parameters.Add("@" & ClsDocumentDs.ColumnNameEnum.DocGuid.ToString(), _
            OleDbType.VarChar, 150).Value = vstrDocGuid & ""

        'Although it is possible that the ExecuteScalar() method will 
        'return Nothing, we can rest assured it will not do so in this instance.
        'It will either return a zero(0) or a positive count. This eliminates the need 
        '(in this specific case) to examine "IsDBNull(intReturned)" value before
        'performing a CType operation on it.

        Dim intReturned As Integer
        ' Opens the shared connection itself and closes it in Finally, so the same precondition
        ' applies as in UpdateLastAccessedDate: the connection must be closed at the call.
        Me.msqlConnection.Open()
        Try
            ' The count is converted to Integer. A count above Integer's range would make this
            ' conversion throw.
            intReturned = CType(cmdToExecute.ExecuteScalar(), Integer)
        Finally
            Me.msqlConnection.Close()
        End Try

        ' Only a positive count gives True. The count is zero when no row matches.
        If intReturned > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns the RecNum of a row with this DocGuid as an untyped Object. With several matches,
    ''' whichever row the database returns first decides the value. The caller has to handle every
    ''' case itself, including a value that is not a number.
    ''' </summary>
    Public Function GetDocRecNumViaDocGuid(ByVal vstrDocGuid As String) As Object
        Dim dsClsDocuments As New ClsDocumentDs
        Dim strCommand As String
        strCommand = "SELECT " & dsClsDocuments.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum) & _
            " FROM " & dsClsDocuments.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster) & " " & _
            "WHERE " & dsClsDocuments.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid) & _
                " = ? "

        Dim cmdToExecute As OleDbCommand
        cmdToExecute = New OleDbCommand(strCommand, Me.msqlConnection)
        ' The GUID is bound to the single "?" by position. Appending "" turns a Nothing argument
        ' into an empty-string search.
        cmdToExecute.Parameters.Add("@" & ClsDocumentDs.ColumnNameEnum.DocGuid.ToString(), _
            OleDbType.VarChar, 150).Value = vstrDocGuid & ""

        Dim objTemp As Object
        ' Like the other scalar lookups, this opens and closes the shared connection itself, so it
        ' must not already be open.
        Me.msqlConnection.Open()
        Try
            ' The result of ExecuteScalar is kept as it comes back, without conversion. Any
            ' conversion to a number is left to the caller.
            objTemp = cmdToExecute.ExecuteScalar()
        Finally
            Me.msqlConnection.Close()
        End Try

        ' Returned unchanged, so callers must check for Nothing or DBNull, which mean no matching
        ' row or a null RecNum, before converting it to a number.
        Return objTemp

    End Function

End Class
