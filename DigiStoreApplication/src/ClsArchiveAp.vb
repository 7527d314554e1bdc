Option Strict On
Option Explicit On

Imports DigiStore.PersistentAccess
Imports Stubs.OleDb
Imports DigiStore.DataSets

Public Class ClsArchiveAp
    Private Const CLASS_NAME As String = "ClsDigiDocumentArchiveAp"

    ''' <summary>
    ''' User dataset given at construction; its Connection is the connection every ClsArchivePa in
    ''' this class is built on.
    ''' </summary>
    Private mdsDigiUser As ClsDigiUserDs
    Private msqlcnConnection As OleDbConnection
    ''' <summary>
    ''' Passed with the connection to every ClsArchivePa this class creates; nothing in this class
    ''' assigns it.
    ''' </summary>
    Private msqltrxTransaction As OleDbTransaction

    Public Sub New(ByVal vdsDigiUser As ClsDigiUserDs)
        mdsDigiUser = vdsDigiUser
        msqlcnConnection = vdsDigiUser.Connection
    End Sub

    ''' <summary>
    ''' Archives by the AutoArchivePeriod of the first configuration row only, and does nothing when
    ''' the configuration table has no rows. The column value is cast to AutoArchivePeriodEnum so
    ''' that the enum overload of ArchiveDigiDocument is chosen, not the record-number overload.
    ''' </summary>
    Public Sub AutoArchiveForUserDefinedPeriod()
        Dim clsClientConfiguration As New ClsClientConfigurationAp(mdsDigiUser)
        Dim dsClientConfiguration As ClsClientConfigurationDs = clsClientConfiguration.GetClientConfiguration

        If dsClientConfiguration.Tables(0).Rows.Count > 0 Then
            Dim dsDocument As New ClsDocumentDs

            ArchiveDigiDocument(CType(dsClientConfiguration.Tables(0).Rows(0).Item(dsClientConfiguration.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.AutoArchivePeriod)), ClsClientConfigurationDs.AutoArchivePeriodEnum))
        End If
    End Sub

    ''' <summary>
    ''' Turns the configured period into a day threshold and archives by filter string instead of by
    ''' enum. Today's short date is put in quotes and the DateAdded column name is subtracted from
    ''' it, so ThreeMonths gives '&lt;today&gt;' - &lt;DateAdded column&gt; &gt;= 90. DISABLED, or
    ''' any value not listed, builds no filter and archives nothing.
    ''' </summary>
    Public Sub AutoArchiveForUserDefinedPeriod2()
        Dim clsClientConfiguration As New ClsClientConfigurationAp(mdsDigiUser)
        Dim dsClientConfiguration As ClsClientConfigurationDs = clsClientConfiguration.GetClientConfiguration

        If dsClientConfiguration.Tables(0).Rows.Count > 0 Then
            Dim dsDocument As New ClsDocumentDs
            Dim strFilter As String
            Select Case CType(dsClientConfiguration.Tables(0).Rows(0).Item(dsClientConfiguration.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.AutoArchivePeriod)), Integer)
                Case ClsClientConfigurationDs.AutoArchivePeriodEnum.DISABLED

                Case ClsClientConfigurationDs.AutoArchivePeriodEnum.OneMonth
                    strFilter = "'" & Now.Date.ToShortDateString & "' - " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DateAdded) & " >= 30 "
                    ArchiveDigiDocument(strFilter)
                Case ClsClientConfigurationDs.AutoArchivePeriodEnum.ThreeMonths
                    strFilter = "'" & Now.Date.ToShortDateString & "' - " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DateAdded) & " >= 90 "
                    ArchiveDigiDocument(strFilter)
                Case ClsClientConfigurationDs.AutoArchivePeriodEnum.SixMonths
                    strFilter = "'" & Now.Date.ToShortDateString & "' - " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DateAdded) & " >= 180 "
                    ArchiveDigiDocument(strFilter)
                Case ClsClientConfigurationDs.AutoArchivePeriodEnum.NineMonths
                    strFilter = "'" & Now.Date.ToShortDateString & "' - " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DateAdded) & " >= 270 "
                    ArchiveDigiDocument(strFilter)
                Case ClsClientConfigurationDs.AutoArchivePeriodEnum.OneYear
                    strFilter = "'" & Now.Date.ToShortDateString & "' - " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DateAdded) & " >= 365 "
                    ArchiveDigiDocument(strFilter)
            End Select
        End If
    End Sub


    ''' <summary>
    ''' Chosen for AutoArchivePeriodEnum arguments. Like each overload here, it builds a fresh
    ''' ClsArchivePa on the shared connection and transaction and hands it the work.
    ''' </summary>
    Public Sub ArchiveDigiDocument(ByVal venumAutoArchivePeriod As ClsClientConfigurationDs.AutoArchivePeriodEnum)
        Dim clsArchiveDigiDocumentPa As New ClsArchivePa(msqlcnConnection, msqltrxTransaction)

        clsArchiveDigiDocumentPa.ArchiveDigiDocument(venumAutoArchivePeriod)

    End Sub

    ''' <summary>
    ''' Takes a filter expression like those built in AutoArchiveForUserDefinedPeriod2 and passes it
    ''' on unchanged.
    ''' </summary>
    Public Sub ArchiveDigiDocument(ByVal vstrFilter As String)
        Dim clsArchiveDigiDocumentPa As New ClsArchivePa(msqlcnConnection, msqltrxTransaction)

        clsArchiveDigiDocumentPa.ArchiveDigiDocument(vstrFilter)

    End Sub

    ''' <summary>
    ''' Archives one document by its master record number. A plain Integer binds here, so a period
    ''' must stay typed as the enum to reach the period overload.
    ''' </summary>
    Public Sub ArchiveDigiDocument(ByVal vint32DigiDocMasterRecNum As Integer)
        Dim clsArchiveDigiDocumentPa As New ClsArchivePa(msqlcnConnection, msqltrxTransaction)

        clsArchiveDigiDocumentPa.ArchiveDigiDocument(vint32DigiDocMasterRecNum)

    End Sub

    ''' <summary>
    ''' Reverses archiving for one master record number, using the same per-call persistence object.
    ''' </summary>
    Public Sub UnArchiveDigiDocument(ByVal vint32DigiDocMasterRecNum As Integer)
        Dim clsArchiveDigiDocumentPa As New ClsArchivePa(msqlcnConnection, msqltrxTransaction)

        clsArchiveDigiDocumentPa.UnArchiveDigiDocument(vint32DigiDocMasterRecNum)

    End Sub

End Class
