Imports Microsoft.Win32
Imports DigiStore.Application
Imports DigiStore.DataSets

' The data layer jobs through 003 as the forms call it, on both back ends of the OLE DB stand-in:
' SQL Server mode on a PostgreSQL database of the tests' own, Access mode on a SQLite .mdb that
' each test creates. 003 reads the root folder from the client key's AccessDBPath, so each test
' points it at a folder of its own and puts the old value back.
Public MustInherit Class DataLayerTests
    Implements IDisposable

    Protected Const DATABASE_NAME As String = "digistore_oledb_test"
    Private Const CLIENT_KEY As String = "SOFTWARE\Calderia\DigitalStorageSystem\Client"

    Protected ReadOnly Root As String
    Protected ReadOnly User As ClsDigiUserDs
    Private ReadOnly mobjOldRoot As Object

    ''' <summary>
    ''' Each subclass returns a constant here. The base constructor reads this property before the
    ''' subclass constructor body runs, so an override must not rely on subclass state.
    ''' </summary>
    Protected MustOverride ReadOnly Property DataSourceType As ClsDigiUserDs.DataSourceTypeEnum
    ' A date range in the back end's own syntax, as FrmMainSummaryCo builds it.
    Protected MustOverride Function CreatedOnCriteria(ByVal vdtmDay As Date) As String

    ' Makes the test's own empty database.
    Protected MustOverride Sub CreateDatabase()

    ''' <summary>
    ''' Order matters. Root is created before CreateDatabase because the Access-mode override writes
    ''' its .mdb under Root, and AccessDBPath is pointed at Root before any Ap class can read it.
    ''' </summary>
    Protected Sub New()
        ' The "N" format gives the GUID as bare hex digits, so each test instance gets a folder of
        ' its own.
        Root = IO.Path.Combine(IO.Path.GetTempPath(), "digistore-oledb-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Root)
        CreateDatabase()
        ' CreateSubKey opens the key for writing and creates it if it is absent, so the first run
        ' on a machine works too.
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(CLIENT_KEY)
            ' GetValue returns Nothing when the value does not exist yet; Dispose relies on that
            ' to decide between deleting and restoring.
            mobjOldRoot = key.GetValue("AccessDBPath")
            key.SetValue("AccessDBPath", Root)
        End Using
        ' The manager and ClsDigiUserDs get the same server, database and credentials. The manager
        ' opens the connection, and User then carries it and the back-end type to every Ap class
        ' the tests build.
        Dim connectionMgr As New ClsConnectionMgrAp(DataSourceType, "(local)", DATABASE_NAME, 15)
        User = New ClsDigiUserDs(ADMIN_NAME, ADMIN_PASSWORD, "Demo", "DigiStore", "(local)", DATABASE_NAME)
        User.DataSource = DataSourceType
        User.Connection = connectionMgr.GetConnection(ADMIN_NAME, ADMIN_PASSWORD)
    End Sub

    ''' <summary>
    ''' The connection is closed first, so the database file under Root is no longer held open when
    ''' the folder is deleted. Overridable so the PostgreSQL subclass can drop its database after
    ''' this runs.
    ''' </summary>
    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        User.Connection.Dispose()
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(CLIENT_KEY)
            ' The False argument makes DeleteValue a no-op when the value is already gone, instead
            ' of throwing.
            If mobjOldRoot Is Nothing Then key.DeleteValue("AccessDBPath", False) Else key.SetValue("AccessDBPath", mobjOldRoot)
        End Using
        ' Recursive delete of everything the test wrote: the .mdb in Access mode, the .fit images,
        ' and the workspace and backup folders.
        IO.Directory.Delete(Root, True)
    End Sub

    ' A document row as FrmEntryCo adds it, written through UpdateDigiDocumentMaster; returns its GUID.
    Private Function AddDocument(ByVal vstrName As String, ByVal vdtmCreatedOn As Date, ByVal vdtmLastAccessed As Date) As String
        Dim docEntry As New ClsDocumentEntryAp(User)
        ' The fetched dataset supplies the table and column names through GetTableName and
        ' GetColumnName. The new row is added to it and saved by UpdateDigiDocumentMaster.
        Dim ds As ClsDocumentDs = docEntry.GetDigiDocumentMaster(-999)
        Dim table As DataTable = ds.Tables(ds.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster))
        Dim row As DataRow = table.NewRow()
        ' This GUID is both the key the other helpers look rows up by and the base name of the
        ' document's .tif and .fit files.
        Dim strGuid As String = docEntry.GetDocumentGUID()
        row(ds.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerRecNum)) = 1
        row(ds.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName)) = ADMIN_NAME
        row(ds.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1)) = "Finance"
        row(ds.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)) = strGuid
        row(ds.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name)) = vstrName
        ' The apostrophe and question mark check that a quote and a placeholder character survive
        ' the save. AddedDocumentIsFoundByADateRangeSearch reads this value back.
        row(ds.GetColumnName(ClsDocumentDs.ColumnNameEnum.Remark)) = "it's a ? test"
        row(ds.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMajor)) = 0
        row(ds.GetColumnName(ClsDocumentDs.ColumnNameEnum.VersionMinor)) = 0
        row(ds.GetColumnName(ClsDocumentDs.ColumnNameEnum.ArchiveFlag)) = 0
        row(ds.GetColumnName(ClsDocumentDs.ColumnNameEnum.StatusID)) = ClsDocumentDs.DigiDocumentStatusEnum.Added
        ' The status name is the enum member's name, so it always matches StatusID.
        row(ds.GetColumnName(ClsDocumentDs.ColumnNameEnum.StatusName)) = ClsDocumentDs.DigiDocumentStatusEnum.Added.ToString()
        ' LastAccessedOn is a separate parameter so archive tests can age a document apart from
        ' its creation date.
        row(ds.GetColumnName(ClsDocumentDs.ColumnNameEnum.LastAccessedOn)) = vdtmLastAccessed
        row(ds.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedBy)) = ADMIN_NAME
        row(ds.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn)) = vdtmCreatedOn
        row(ds.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedBy)) = ADMIN_NAME
        row(ds.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn)) = vdtmCreatedOn
        table.Rows.Add(row)
        docEntry.UpdateDigiDocumentMaster(ds)
        Return strGuid
    End Function

    ''' <summary>
    ''' The row is re-read from the database on each call, so callers see the effect of the
    ''' preceding Ap call rather than a cached row. The count check fails the test if a GUID matches
    ''' zero rows or several.
    ''' </summary>
    Private Function DocumentRow(ByVal vstrGuid As String) As DataRow
        Dim ds As ClsDocumentDs = New ClsDocumentEntryAp(User).GetDigiDocumentMasterViaDocGuid(vstrGuid)
        Assert.Equal(1, ds.Tables(0).Rows.Count)
        Return ds.Tables(0).Rows(0)
    End Function

    ''' <summary>
    ''' The archive and delete calls take record numbers, so tests translate the GUID first.
    ''' </summary>
    Private Function RecNumOf(ByVal vstrGuid As String) As Integer
        Return CInt(New ClsDocumentEntryAp(User).GetDocRecNumViaDocGuid(vstrGuid))
    End Function

    ' An encrypted image in the root folder, as FrmEntryCo saves it.
    Private Function AddImage(ByVal vstrGuid As String) As Byte()
        ' The workspace is shared by every AddImage call in a test; CreateDirectory does nothing
        ' when it already exists.
        Dim workspace As String = IO.Path.Combine(Root, "ws")
        IO.Directory.CreateDirectory(workspace)
        ' One page per colour, as in DigiDocTests. The file is named by the GUID, and
        ' ImportDocumentToLocalRepository is given only the document row and the workspace to find
        ' it.
        Dim strTif As String = TestTiff.Make(IO.Path.Combine(workspace, vstrGuid & ".tif"), Color.Red, Color.Blue)
        Call New ClsDocumentEntryAp(User).ImportDocumentToLocalRepository(New ClsDocumentEntryAp(User).GetDigiDocumentMasterViaDocGuid(vstrGuid), workspace)
        ' The plain bytes are kept before the workspace copy is deleted, leaving the .fit in Root
        ' as the only copy. ImageRoundTripsThroughTheEncryptedFitFile compares against these
        ' bytes.
        Dim abytTif As Byte() = IO.File.ReadAllBytes(strTif)
        IO.File.Delete(strTif)
        Return abytTif
    End Function

    ' FrmUserLoginCo: a database that is not there is a failed login, not an error.
    <Fact>
    Public Sub CanConnectToDatabaseIsFalseForAMissingDatabase()
        ' The positive case shows the setup can connect, so the False below comes from the
        ' database name alone.
        Assert.True(New ClsConnectionMgrAp(DataSourceType, "(local)", DATABASE_NAME, 15).CanConnectToDatabase(ADMIN_NAME, ADMIN_PASSWORD))
        Assert.False(New ClsConnectionMgrAp(DataSourceType, "(local)", "digistore_oledb_none", 15).CanConnectToDatabase(ADMIN_NAME, ADMIN_PASSWORD))
    End Sub

    <Fact>
    Public Sub AddedDocumentIsFoundByADateRangeSearch()
        Dim dtmToday As Date = Now
        Dim strGuid As String = AddDocument("Invoice 1", dtmToday, dtmToday)
        Dim docEntry As New ClsDocumentEntryAp(User)

        ' CreatedOnCriteria gives a filter text in the back end's syntax, passed to the string
        ' overload of GetDigiDocumentMaster.
        Dim found As ClsDocumentDs = docEntry.GetDigiDocumentMaster(CreatedOnCriteria(dtmToday.Date))
        Assert.Equal(1, found.Tables(0).Rows.Count)
        Dim row As DataRow = found.Tables(0).Rows(0)
        Assert.Equal(strGuid, CStr(row("DocGuid")))
        Assert.Equal("Invoice 1", CStr(row("Name")))
        Assert.Equal("it's a ? test", CStr(row("Remark")))
        ' The saved CreatedOn reads back equal to the date alone, so the time of day given in
        ' AddDocument is not kept.
        Assert.Equal(dtmToday.Date, CDate(row("CreatedOn")))

        ' The previous day's range must find nothing. The parameterless overload returns every
        ' row, here the single one added.
        Assert.Equal(0, docEntry.GetDigiDocumentMaster(CreatedOnCriteria(dtmToday.Date.AddDays(-1))).Tables(0).Rows.Count)
        Assert.Equal(1, docEntry.GetDigiDocumentMaster().Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub ClientConfigurationSavesAndLoadsBack()
        Dim configAp As New ClsClientConfigurationAp(User)
        ' A new database has no configuration row; GetClientConfiguration still returns a dataset
        ' to add one to.
        Assert.False(configAp.CanFindClientConfiguration())
        Dim ds As ClsClientConfigurationDs = configAp.GetClientConfiguration()
        Dim row As DataRow = ds.Tables(0).NewRow()
        row(ds.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.ScannerOption)) = ClsClientConfigurationDs.ScannerOptionEnum.ADFFeederAppend
        row(ds.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.AutoArchivePeriod)) = ClsClientConfigurationDs.AutoArchivePeriodEnum.SixMonths
        row(ds.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index1Text)) = "Cabinet"
        row(ds.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Text)) = "Project"
        row(ds.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Visible)) = 1
        row(ds.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Style)) = ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
        row(ds.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.CreatedOn)) = Now
        ds.Tables(0).Rows.Add(row)
        configAp.UpdateClientConfiguration(ds)

        Assert.True(configAp.CanFindClientConfiguration())
        ds = configAp.GetClientConfiguration()
        row = ds.Tables(0).Rows(0)
        Assert.Equal(CInt(ClsClientConfigurationDs.ScannerOptionEnum.ADFFeederAppend), CInt(row("ScannerOption")))
        Assert.Equal(CInt(ClsClientConfigurationDs.AutoArchivePeriodEnum.SixMonths), CInt(row("AutoArchivePeriod")))
        Assert.Equal("Cabinet", CStr(row("Index1Text")))
        Assert.Equal("Project", CStr(row("UserRef10Text")))
        Assert.Equal(CInt(ClsClientConfigurationDs.DisplayStyleEnum.ListOnly), CInt(row("UserRef10Style")))

        ' A second save changes the row in place.
        row("Index1Text") = "Drawer"
        configAp.UpdateClientConfiguration(ds)
        ds = configAp.GetClientConfiguration()
        ' Still one row after the second save, so the update changed the existing row rather than
        ' inserting another.
        Assert.Equal(1, ds.Tables(0).Rows.Count)
        Assert.Equal("Drawer", CStr(ds.Tables(0).Rows(0)("Index1Text")))
        ' A column the second save left alone keeps its first value.
        Assert.Equal("Project", CStr(ds.Tables(0).Rows(0)("UserRef10Text")))
    End Sub

    <Fact>
    Public Sub IndexValuesAndTheirDefaultsAreFound()
        Dim valueAp As New ClsIndexValueReferenceAp(User)
        Dim values As ClsIndexValueReferenceDs = valueAp.GetIndexValueReference(ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel1)
        ' The apostrophe checks that CanFindIndexValue copes with a quote in the searched name.
        For Each strName As String In New String() {"Finance", "O'Brien"}
            Dim row As DataRow = values.Tables(0).NewRow()
            row(values.GetColumnName(ClsIndexValueReferenceDs.ColumnNameEnum.IndexLevel)) = ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel1
            row(values.GetColumnName(ClsIndexValueReferenceDs.ColumnNameEnum.Name)) = strName
            row(values.GetColumnName(ClsIndexValueReferenceDs.ColumnNameEnum.CreatedOn)) = Now
            values.Tables(0).Rows.Add(row)
        Next
        valueAp.UpdateIndexValueReference(values)

        Assert.True(valueAp.CanFindIndexValue("O'Brien", ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel1))
        ' The lookup is per index level: a name saved at level 1 is not found at level 2.
        Assert.False(valueAp.CanFindIndexValue("Finance", ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel2))
        ' Matching is on the whole name: the prefix "Fin" does not find "Finance".
        Assert.False(valueAp.CanFindIndexValue("Fin", ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel1))
        ' GetRecNumViaIndexValue takes no level. It returns the record number, and -1 for a name
        ' not saved, as the check with "Marketing" shows.
        Dim intRecNum As Integer = valueAp.GetRecNumViaIndexValue("Finance")
        Assert.True(intRecNum > 0)
        Assert.Equal("Finance", CStr(valueAp.GetIndexValueReference(intRecNum).Tables(0).Rows(0)("Name")))
        Assert.Equal(-1, valueAp.GetRecNumViaIndexValue("Marketing"))

        Dim defaultAp As New ClsIndexDefaultReferenceAp(User)
        ' Defaults are keyed by the index value's record number, and none exist before this row is
        ' added.
        Dim defaults As ClsIndexDefaultReferenceDs = defaultAp.GetIndexDefaultReference(intRecNum)
        Assert.Equal(0, defaults.Tables(0).Rows.Count)
        Dim defaultRow As DataRow = defaults.Tables(0).NewRow()
        defaultRow(defaults.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevelRecNum)) = intRecNum
        defaultRow(defaults.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue2)) = "Invoices"
        defaultRow(defaults.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue13)) = "Archive box 7"
        defaults.Tables(0).Rows.Add(defaultRow)
        defaultAp.UpdateIndexDefaultReference(defaults)

        Assert.Equal("Invoices", CStr(defaultAp.GetIndexDefaultReference(intRecNum).Tables(0).Rows(0)("IndexDefaultValue2")))
        ' The number picks the default column: 2 finds "Invoices" in IndexDefaultValue2 and 13
        ' finds the value in IndexDefaultValue13. 3 does not find "Invoices", because that text is
        ' only in column 2.
        Assert.True(defaultAp.CanFindDefaultValue(2, "Invoices"))
        Assert.True(defaultAp.CanFindDefaultValue(13, "Archive box 7"))
        Assert.False(defaultAp.CanFindDefaultValue(3, "Invoices"))
    End Sub

    <Fact>
    Public Sub ArchiveThenUnarchiveFlipsArchiveFlag()
        ' Last access is three days back, so the unarchive's change of LastAccessedOn to today
        ' shows in the final check.
        Dim strGuid As String = AddDocument("Contract", Now, Now.AddDays(-3))
        Dim intRecNum As Integer = RecNumOf(strGuid)
        Dim archiveAp As New ClsArchiveAp(User)

        archiveAp.ArchiveDigiDocument(intRecNum)
        Assert.Equal(1, CInt(DocumentRow(strGuid)("ArchiveFlag")))

        archiveAp.UnArchiveDigiDocument(intRecNum)
        Dim row As DataRow = DocumentRow(strGuid)
        Assert.Equal(0, CInt(row("ArchiveFlag")))
        ' Only the date part is compared, because LastAccessedOn is written at some moment during
        ' the unarchive call.
        Assert.Equal(Now.Date, CDate(row("LastAccessedOn")).Date)
    End Sub

    ' At start-up the configured period archives the documents last opened before it.
    <Fact>
    Public Sub AutoArchiveTakesOnlyDocumentsOlderThanThePeriod()
        ' Both documents are created two months ago and differ only in LastAccessedOn. With
        ' OneMonth, last access two months back is older than the period and three days back is
        ' not, so the period is measured from last access.
        Dim strOld As String = AddDocument("Old", Now.AddMonths(-2), Now.AddMonths(-2))
        Dim strRecent As String = AddDocument("Recent", Now.AddMonths(-2), Now.AddDays(-3))
        Dim configAp As New ClsClientConfigurationAp(User)
        Dim ds As ClsClientConfigurationDs = configAp.GetClientConfiguration()
        ' A row with only AutoArchivePeriod set is the whole configuration for this test.
        Dim row As DataRow = ds.Tables(0).NewRow()
        row(ds.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.AutoArchivePeriod)) = ClsClientConfigurationDs.AutoArchivePeriodEnum.OneMonth
        ds.Tables(0).Rows.Add(row)
        configAp.UpdateClientConfiguration(ds)

        ' Call is needed in Visual Basic to invoke a method directly on a New expression.
        Call New ClsArchiveAp(User).AutoArchiveForUserDefinedPeriod()

        Assert.Equal(1, CInt(DocumentRow(strOld)("ArchiveFlag")))
        Assert.Equal(0, CInt(DocumentRow(strRecent)("ArchiveFlag")))
    End Sub

    <Fact>
    Public Sub ImageRoundTripsThroughTheEncryptedFitFile()
        Dim strGuid As String = AddDocument("Scan", Now, Now)
        Dim abytTif As Byte() = AddImage(strGuid)
        Dim strFit As String = IO.Path.Combine(Root, strGuid & ".fit")
        Assert.True(IO.File.Exists(strFit))
        ' The start of the .fit must differ from the plain TIFF of the same length, so the stored
        ' file is not the raw image.
        Assert.NotEqual(abytTif, IO.File.ReadAllBytes(strFit).Take(abytTif.Length).ToArray())

        Dim docEntry As New ClsDocumentEntryAp(User)
        Dim ds As ClsDocumentDs = docEntry.GetDigiDocumentMasterViaDocGuid(strGuid)
        Assert.True(docEntry.CanFindDocumentImageInLocalRepository(ds))
        Dim workspace As String = IO.Path.Combine(Root, "view")
        IO.Directory.CreateDirectory(workspace)
        ' The workspace copy comes back as GUID.tif and must match the original byte for byte.
        docEntry.ImportDocumentToLocalWorkspace(ds, workspace)
        Assert.Equal(abytTif, IO.File.ReadAllBytes(IO.Path.Combine(workspace, strGuid & ".tif")))
    End Sub

    <Fact>
    Public Sub BackupWritesXmlSchemaAndImagesAndWithDeleteRemovesTheRows()
        ' Both documents get images, since a backup stops when one is missing (see the next test).
        Dim astrGuids As String() = {AddDocument("First", Now, Now), AddDocument("Second", Now, Now)}
        For Each strGuid As String In astrGuids
            AddImage(strGuid)
        Next
        Dim docEntry As New ClsDocumentEntryAp(User)
        Dim backupAp As New ClsBackupAp(User)

        Dim strCopy As String = IO.Path.Combine(Root, "backup1")
        IO.Directory.CreateDirectory(strCopy)
        Dim intProgress As Integer = 0
        ' False keeps the rows and the .fit files. intProgress comes back as the number of
        ' documents handled, 2 here.
        backupAp.BackupDigiDocument(docEntry.GetDigiDocumentMaster(), strCopy, False, intProgress)
        Assert.Equal(2, intProgress)
        Dim restored As New DataSet()
        ' The schema is read before the data so the XML loads into the saved table layout instead
        ' of an inferred one.
        restored.ReadXmlSchema(IO.Path.Combine(strCopy, "DigiDocMaster.xsd"))
        restored.ReadXml(IO.Path.Combine(strCopy, "DigiDocMaster.xml"))
        Assert.Equal(2, restored.Tables(0).Rows.Count)
        For Each strGuid As String In astrGuids
            Assert.True(IO.File.Exists(IO.Path.Combine(strCopy, strGuid & ".fit")))
            Assert.True(IO.File.Exists(IO.Path.Combine(Root, strGuid & ".fit")))
        Next
        Assert.Equal(2, docEntry.GetDigiDocumentMaster().Tables(0).Rows.Count)

        Dim strMove As String = IO.Path.Combine(Root, "backup2")
        IO.Directory.CreateDirectory(strMove)
        ' True moves the documents: afterwards the rows are gone from the database and the .fit
        ' files exist only in the backup folder.
        backupAp.BackupDigiDocument(docEntry.GetDigiDocumentMaster(), strMove, True, intProgress)
        Assert.Equal(0, docEntry.GetDigiDocumentMaster().Tables(0).Rows.Count)
        For Each strGuid As String In astrGuids
            Assert.True(IO.File.Exists(IO.Path.Combine(strMove, strGuid & ".fit")))
            Assert.False(IO.File.Exists(IO.Path.Combine(Root, strGuid & ".fit")))
        Next
    End Sub

    <Fact>
    Public Sub BackupWithAMissingImageStopsBeforeWritingAnything()
        Dim strGuid As String = AddDocument("No image", Now, Now)
        Dim strDir As String = IO.Path.Combine(Root, "backup")
        IO.Directory.CreateDirectory(strDir)
        Dim docEntry As New ClsDocumentEntryAp(User)
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)( _
            Sub() Call New ClsBackupAp(User).BackupDigiDocument(docEntry.GetDigiDocumentMaster(), strDir, True, 0))
        Assert.Contains("A document image cannot be found.", ex.Message)
        ' Even in delete mode, nothing is written and the row stays, so the image check happens
        ' before any output.
        Assert.Empty(IO.Directory.GetFiles(strDir))
        Assert.True(docEntry.CanFindDocGuid(strGuid))
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheRowAndItsFitFile()
        ' A second document shows that the delete removes only the record number given.
        Dim strKeep As String = AddDocument("Keep", Now, Now)
        Dim strGuid As String = AddDocument("Delete me", Now, Now)
        AddImage(strGuid)
        Dim docEntry As New ClsDocumentEntryAp(User)

        docEntry.DeleteDigiDocumentMaster(RecNumOf(strGuid))

        Assert.False(docEntry.CanFindDocGuid(strGuid))
        Assert.False(IO.File.Exists(IO.Path.Combine(Root, strGuid & ".fit")))
        Assert.True(docEntry.CanFindDocGuid(strKeep))
    End Sub

End Class

' SQL Server mode: PostgreSQL, database digistore_oledb_test made afresh for each test.
Public Class PostgreSqlDataLayerTests
    Inherits DataLayerTests

    Protected Overrides ReadOnly Property DataSourceType As ClsDigiUserDs.DataSourceTypeEnum
        Get
            Return ClsDigiUserDs.DataSourceTypeEnum.SqlServer
        End Get
    End Property

    Protected Overrides Function CreatedOnCriteria(ByVal vdtmDay As Date) As String
        ' Concatenating a Date that has no time part yields just the date, in the current
        ' culture's format, and the times are appended. The range covers the whole day up to its
        ' last second.
        Return "CreatedOn >= '" & vdtmDay & " 00:00:00' AND CreatedOn <= '" & vdtmDay & " 23:59:59' "
    End Function

    Protected Overrides Sub CreateDatabase()
        CreatePostgreSql(DATABASE_NAME)
    End Sub

    ''' <summary>
    ''' The base closes the connection first, because PostgreSQL will not drop a database that still
    ''' has an open connection.
    ''' </summary>
    Public Overrides Sub Dispose()
        MyBase.Dispose()
        DropPostgreSql(DATABASE_NAME)
    End Sub

    <Fact>
    Public Sub CanConnectToDatabaseIsFalseForAWrongPassword()
        ' Like the missing database, a wrong password must give False rather than an exception.
        Assert.False(New ClsConnectionMgrAp(DataSourceType, "(local)", DATABASE_NAME, 15).CanConnectToDatabase(ADMIN_NAME, "wrong"))
    End Sub
End Class

' Access mode: a SQLite file, <root>\digistore_oledb_test.mdb, made for each test.
Public Class SqliteDataLayerTests
    Inherits DataLayerTests

    Protected Overrides ReadOnly Property DataSourceType As ClsDigiUserDs.DataSourceTypeEnum
        Get
            Return ClsDigiUserDs.DataSourceTypeEnum.Access
        End Get
    End Property

    Protected Overrides Function CreatedOnCriteria(ByVal vdtmDay As Date) As String
        ' The same day range as the PostgreSQL subclass, with the dates delimited by # instead of
        ' quotes.
        Return "CreatedOn >= #" & vdtmDay & " 00:00:00# AND CreatedOn <= #" & vdtmDay & " 23:59:59# "
    End Function

    Protected Overrides Sub CreateDatabase()
        ' The .mdb goes in Root, the folder AccessDBPath is set to, and is named after
        ' DATABASE_NAME.
        CreateSqlite(IO.Path.Combine(Root, DATABASE_NAME & ".mdb"))
    End Sub
End Class
