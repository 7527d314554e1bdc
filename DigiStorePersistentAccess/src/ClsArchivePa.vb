Option Explicit On
Imports Stubs.OleDb
Imports DigiStore.DataSets.ClsClientConfigurationDs

''' <summary>
''' Each method runs one UPDATE against the document table that sets or clears its archive flag.
''' Table and column names come from a new ClsDocumentDs instance, and the method opens and closes
''' the held connection around that single statement.
''' </summary>
Public Class ClsArchivePa

#Region "Class Members Declaration"
    Private Const CLASS_NAME As String = "ClsArchivePa"

    Private msqlConnection As OleDbConnection
    Private msqlTransaction As OleDbTransaction
#End Region

#Region "Public Function"

    ' construtor
    ' parameter:
    '           1) OleDbConnection,
    '           2) OleDbTransaction
    Public Sub New(ByVal vsqlConnection As Stubs.OleDb.OleDbConnection, ByVal vsqlTransaction As Stubs.OleDb.OleDbTransaction)
        ' The connection is stored, not created, so the caller owns it. Each method opens it and
        ' closes it in Finally, so it has to arrive closed.
        msqlConnection = vsqlConnection
        msqlTransaction = vsqlTransaction
    End Sub

    Public Sub ArchiveDigiDocument(ByVal venumAutoArchivePeriod As DigiStore.DataSets.ClsClientConfigurationDs.AutoArchivePeriodEnum)
        Dim strSql As String
        Dim cmd As OleDbCommand
        Dim dsDocument As DataSets.ClsDocumentDs

        dsDocument = New DataSets.ClsDocumentDs

        Dim dtimeEntryDateBefore As Date

        ' The cutoff is counted back from the current date and time. For example, OneMonth on 15
        ' March gives 15 February at the same time of day. AddMonths clamps to the month's end, so
        ' 31 May with ThreeMonths gives the last day of February. DISABLED assigns nothing, so the
        ' parameter carries the default Date value and the UPDATE still runs.
        Select Case venumAutoArchivePeriod
            Case AutoArchivePeriodEnum.DISABLED
                ' do nth
            Case AutoArchivePeriodEnum.OneMonth
                dtimeEntryDateBefore = Now.AddMonths(-1)
            Case AutoArchivePeriodEnum.ThreeMonths
                dtimeEntryDateBefore = Now.AddMonths(-3)
            Case AutoArchivePeriodEnum.SixMonths
                dtimeEntryDateBefore = Now.AddMonths(-6)
            Case AutoArchivePeriodEnum.NineMonths
                dtimeEntryDateBefore = Now.AddMonths(-9)
            Case AutoArchivePeriodEnum.OneYear
                dtimeEntryDateBefore = Now.AddMonths(-12)
        End Select

        Dim strDateCriteria As String

        ' The comparison is strict: a row whose LastAccessDate equals the cutoff exactly is not
        ' flagged.
        strDateCriteria = dsDocument.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.LastAccessDate) + " < ? "

        strSql = "UPDATE " + dsDocument.GetTableName(DataSets.ClsDocumentDs.TableNameEnum.DigiDocument) _
                + " SET " + dsDocument.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.Archive) _
                + " = 1" _
                + " WHERE " + strDateCriteria + " "

        cmd = New OleDbCommand(strSql, msqlConnection)
        ' The placeholder is positional, so the empty name does no harm; this one value fills the
        ' single "?" in the date criterion.
        cmd.Parameters.Add("", OleDbType.DBDate).Value = dtimeEntryDateBefore

        msqlConnection.Open()

        ' Finally closes the connection even if the UPDATE throws, so a later call can open it
        ' again.
        Try
            cmd.ExecuteNonQuery()

        Finally

            msqlConnection.Close()

        End Try
    End Sub

    Public Sub ArchiveDigiDocument(ByVal vstrFilter As String)
        Dim strSql As String
        Dim cmd As OleDbCommand
        Dim dsDocument As DataSets.ClsDocumentDs

        dsDocument = New DataSets.ClsDocumentDs

        ' vstrFilter is placed verbatim after WHERE, so it must be a complete condition written
        ' with the table's own column names. Every row it matches is flagged.
        strSql = "UPDATE " + dsDocument.GetTableName(DataSets.ClsDocumentDs.TableNameEnum.DigiDocument) _
                + " SET " + dsDocument.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.Archive) _
                + " = 1" _
                + " WHERE " + vstrFilter + " "
        cmd = New OleDbCommand(strSql, msqlConnection)

        msqlConnection.Open()

        Try
            cmd.ExecuteNonQuery()

        Finally

            msqlConnection.Close()

        End Try
    End Sub

    ''' <summary>
    ''' The method used to archive a doc which has no indexvalue at all 
    ''' and cannot be searchable at all in auto archive 
    ''' </summary>
    ''' <param name="vint32DigiDocMaster"></param>
    ''' <remarks></remarks>
    Public Sub ArchiveDigiDocument(ByVal vint32DigiDocMaster As Integer)
        Dim strSql As String
        Dim cmd As OleDbCommand
        Dim dsDocument As DataSets.ClsDocumentDs

        dsDocument = New DataSets.ClsDocumentDs

        ' For example, 42 yields "WHERE <record number column> = 42", so only rows carrying that
        ' record number are flagged.
        strSql = "UPDATE " + dsDocument.GetTableName(DataSets.ClsDocumentDs.TableNameEnum.DigiDocument) _
                + " SET " + dsDocument.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.Archive) _
                + " = 1" _
                + " WHERE " + dsDocument.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.DigiDocRecNum) + " = " + CStr(vint32DigiDocMaster) + " "
        cmd = New OleDbCommand(strSql, msqlConnection)

        msqlConnection.Open()

        Try
            cmd.ExecuteNonQuery()

        Finally

            msqlConnection.Close()

        End Try
    End Sub

    Public Sub UnArchiveDigiDocument(ByVal vint32DigiDocMaster As Integer)
        Dim strSql As String
        Dim cmd As OleDbCommand
        Dim dsDocument As DataSets.ClsDocumentDs

        dsDocument = New DataSets.ClsDocumentDs
        ' Clearing the flag also stamps LastAccessDate, so the period-based overload measures from
        ' this new date rather than the old one.
        strSql = "UPDATE " + dsDocument.GetTableName(DataSets.ClsDocumentDs.TableNameEnum.DigiDocument) _
                + " SET " + dsDocument.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.Archive) _
                + " = 0, " _
                + dsDocument.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.LastAccessDate) _
                + " = ?" _
                + " WHERE " + dsDocument.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.DigiDocRecNum) + " = " + CStr(vint32DigiDocMaster) + " "
        cmd = New OleDbCommand(strSql, msqlConnection)

        ' Now.Date drops the time of day, so the stored value is midnight of the current day.
        cmd.Parameters.Add("@LastAccess", OleDbType.DBDate).Value = Now.Date

        msqlConnection.Open()

        Try
            cmd.ExecuteNonQuery()

        Finally

            msqlConnection.Close()

        End Try
    End Sub


#End Region

End Class
