Imports System.IO
Imports System.Collections.Generic
Imports System.Linq
Imports System.Reflection
Imports Microsoft.Win32
Imports DigiStore.Application
Imports DigiStore.DataSets
Imports Stubs.OleDb

''' <summary>
''' Back up and restore through FrmBackupCo, created directly behind the licence, on a database of its
''' own (PostgreSQL in SQL Server mode, a SQLite .mdb in Access mode). The root folder of the .fit
''' images is the registry's AccessDBPath, which the form and ClsBackupAp read; the tests point it at
''' a folder of their own and put the old value back afterwards.
''' </summary>
Public Class FrmBackupCoTests
    Implements IDisposable

    Private Const DATABASE_NAME As String = "digistore_backup_test"
    Private Const REG_CLIENT As String = "SOFTWARE\Calderia\DigitalStorageSystem\Client"
    Private Const FLAGS As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Private ReadOnly mstrFolder As String = Path.Combine(Path.GetTempPath(), "digistore_backup_test_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly mstrRoot As String = Path.Combine(mstrFolder, "root")
    Private ReadOnly mstrBackup As String = Path.Combine(mstrFolder, "backup")
    Private ReadOnly mobjOldRoot As Object
    Private mdsDigiUser As ClsDigiUserDs
    Private mfrm As Form
    Private ReadOnly mcolAnswers As New Queue(Of String)
    Private ReadOnly mcolDialogs As New List(Of String)

    Public Sub New()
        Directory.CreateDirectory(mstrRoot)
        Directory.CreateDirectory(mstrBackup)
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(REG_CLIENT)
            mobjOldRoot = key.GetValue("AccessDBPath")
            key.SetValue("AccessDBPath", mstrRoot)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If mfrm IsNot Nothing Then mfrm.Dispose()
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(REG_CLIENT)
            If mobjOldRoot Is Nothing Then key.DeleteValue("AccessDBPath", False) Else key.SetValue("AccessDBPath", mobjOldRoot)
        End Using
        If mdsDigiUser IsNot Nothing AndAlso mdsDigiUser.DataSource = ClsDigiUserDs.DataSourceTypeEnum.SqlServer Then DropPostgreSql(DATABASE_NAME)
        Directory.Delete(mstrFolder, True)
    End Sub

    ' Two documents found by Show All, added to the backup list and backed up to a new folder.
    <Theory>
    <InlineData(ClsDigiUserDs.DataSourceTypeEnum.SqlServer)>
    <InlineData(ClsDigiUserDs.DataSourceTypeEnum.Access)>
    Public Sub BackupOfTwoDocumentsWritesTheXmlTheXsdAndTheirImages(ByVal venumDataSource As ClsDigiUserDs.DataSourceTypeEnum)
        Dim astrGuid() As String = OpenDatabaseWithTwoDocuments(venumDataSource)

        BackUp(False)

        Assert.True(File.Exists(Path.Combine(mstrBackup, "DigiDocMaster.xml")))
        Assert.True(File.Exists(Path.Combine(mstrBackup, "DigiDocMaster.xsd")))
        Assert.Equal(2, Directory.GetFiles(mstrBackup, "*.fit").Length)
        For Each strGuid As String In astrGuid
            Assert.Equal(ImageOf(strGuid), File.ReadAllBytes(Path.Combine(mstrBackup, strGuid & ".fit")))
            Assert.True(File.Exists(Path.Combine(mstrRoot, strGuid & ".fit")))
        Next
        Assert.Equal(2, DocumentRows().Count)
        Assert.False(CBool(Prop("DocumentDeletedAfterBackup")))
        Assert.Contains("Backup Complete", mcolDialogs)
    End Sub

    ' With "delete after backup" the rows and the images leave the database and the root folder, and
    ' the form tells the main window so.
    <Fact>
    Public Sub BackupWithDeleteRemovesTheRowsAndTheImages()
        Dim astrGuid() As String = OpenDatabaseWithTwoDocuments(ClsDigiUserDs.DataSourceTypeEnum.SqlServer)

        BackUp(True)

        Assert.Equal(0, DocumentRows().Count)
        Assert.Empty(Directory.GetFiles(mstrRoot, "*.fit"))
        Assert.Equal(2, Directory.GetFiles(mstrBackup, "*.fit").Length)
        Assert.True(CBool(Prop("DocumentDeletedAfterBackup")))
        Assert.Equal(0, Control(Of ListView)("lstvwDocumentToBeBackuped").Items.Count)
    End Sub

    ' The backup folder read back into an empty database adds both documents again, under their
    ' own GUIDs, with their images.
    <Theory>
    <InlineData(ClsDigiUserDs.DataSourceTypeEnum.SqlServer)>
    <InlineData(ClsDigiUserDs.DataSourceTypeEnum.Access)>
    Public Sub RestoreIntoAnEmptyDatabaseAddsBothDocumentsWithTheirImages(ByVal venumDataSource As ClsDigiUserDs.DataSourceTypeEnum)
        Dim astrGuid() As String = OpenDatabaseWithTwoDocuments(venumDataSource)
        BackUp(True)
        Assert.Equal(0, DocumentRows().Count)

        ListBackupFolder()
        Assert.Equal(2, Control(Of ListView)("lstvwDocumentAvailableBackup").Items.Count)
        Handler("btnSelectAllAvailableBackup_Click")
        Handler("btnRestore_Click")
        Assert.Equal(2, Control(Of ListView)("lstvwDocumentToBeRestored").Items.Count)
        mcolAnswers.Enqueue("OK")
        Handler("btnRestoreFromBackup_Click")

        Assert.Equal({"Restore Completed"}, mcolDialogs.ToArray())
        Dim colRows As DataRowCollection = DocumentRows()
        Assert.Equal(2, colRows.Count)
        For i As Integer = 0 To 1
            Dim row As DataRow = colRows.Cast(Of DataRow)().Single(Function(r) CStr(r("DocGuid")) = astrGuid(i))
            Assert.Equal("Document " & i, CStr(row("Name")))
            Assert.Equal("Owner " & i, CStr(row("OwnerName")))
            Assert.Equal(ImageOf(astrGuid(i)), File.ReadAllBytes(Path.Combine(mstrRoot, astrGuid(i) & ".fit")))
        Next
    End Sub

    ' A document that is still in the database asks FrmRestoreConfirmationCo; Replace puts the
    ' backed-up name and image back over the changed ones, and adds no row.
    <Fact>
    Public Sub RestoreOfAnExistingDocumentWithReplaceOverwritesIt()
        Dim astrGuid() As String = OpenDatabaseWithTwoDocuments(ClsDigiUserDs.DataSourceTypeEnum.SqlServer)
        BackUp(False)
        Dim objEntryAp As New ClsDocumentEntryAp(mdsDigiUser)
        Dim dsDocument As ClsDocumentDs = objEntryAp.GetDigiDocumentMasterViaDocGuid(astrGuid(0))
        dsDocument.Tables(0).Rows(0)("Name") = "Changed"
        objEntryAp.UpdateDigiDocumentMaster(dsDocument)
        File.WriteAllBytes(Path.Combine(mstrRoot, astrGuid(0) & ".fit"), New Byte() {9, 9, 9})

        ListBackupFolder()
        Dim lstvwAvailable As ListView = Control(Of ListView)("lstvwDocumentAvailableBackup")
        lstvwAvailable.Items.Cast(Of ListViewItem)().Single(Function(item) item.SubItems(7).Text = astrGuid(0)).Selected = True
        Handler("btnRestore_Click")
        mcolAnswers.Enqueue("Replace")
        mcolAnswers.Enqueue("OK")
        Handler("btnRestoreFromBackup_Click")

        Assert.Equal({"FrmRestoreConfirmationCo", "Restore Completed"}, mcolDialogs.ToArray())
        Assert.Equal(2, DocumentRows().Count)
        Assert.Equal("Document 0", CStr(objEntryAp.GetDigiDocumentMasterViaDocGuid(astrGuid(0)).Tables(0).Rows(0)("Name")))
        Assert.Equal(ImageOf(astrGuid(0)), File.ReadAllBytes(Path.Combine(mstrRoot, astrGuid(0) & ".fit")))
    End Sub

    ' The backup search: the fields are joined with OR, and a text field beside a date range still matches
    ' part of the text; a date alone is read the same under a day-first culture; the keyword search
    ' looks through the index fields.
    <Theory>
    <InlineData(ClsDigiUserDs.DataSourceTypeEnum.SqlServer)>
    <InlineData(ClsDigiUserDs.DataSourceTypeEnum.Access)>
    Public Sub SearchByFieldAndByKeywordListTheMatchingDocuments(ByVal venumDataSource As ClsDigiUserDs.DataSourceTypeEnum)
        OpenDatabaseWithTwoDocuments(venumDataSource)
        Dim lstvwDocument As ListView = Control(Of ListView)("lstvwDocument")

        Control(Of ComboBox)("cboOwnerName").Text = "wner 1"
        Control(Of ComboBox)("cboDocumentDateFrom").Text = New Date(2020, 1, 11).ToShortDateString()
        Handler("btnSearchByField_Click")
        Assert.Equal({"Document 1"}, lstvwDocument.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(8).Text).ToArray())

        Control(Of ComboBox)("cboOwnerName").Text = ""
        Control(Of ComboBox)("cboDocumentDateFrom").Text = "10-Jan-2026"
        FormDriver.UnderDayFirstCulture(Sub() Handler("btnSearchByField_Click"))
        Assert.Equal({"Document 0"}, lstvwDocument.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(8).Text).ToArray())

        Control(Of ComboBox)("cboKeyword").Text = "ey 0"
        Handler("btnSerachByKeyword_Click")
        Assert.Equal({"Document 0"}, lstvwDocument.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(8).Text).ToArray())
        Assert.Empty(mcolDialogs)
    End Sub

    ' Add restores a document that is still in the database as a new one, under a new GUID, with
    ' a copy of its backed-up image; the one in the database stays as it is.
    <Fact>
    Public Sub RestoreOfAnExistingDocumentWithAddKeepsBothUnderANewGuid()
        Dim astrGuid() As String = OpenDatabaseWithTwoDocuments(ClsDigiUserDs.DataSourceTypeEnum.Access)
        BackUp(False)
        File.WriteAllBytes(Path.Combine(mstrRoot, astrGuid(1) & ".fit"), New Byte() {9, 9, 9})

        ListBackupFolder()
        Control(Of ListView)("lstvwDocumentAvailableBackup").Items.Cast(Of ListViewItem)().Single(Function(item) item.SubItems(7).Text = astrGuid(1)).Selected = True
        Handler("btnRestore_Click")
        mcolAnswers.Enqueue("Add")
        mcolAnswers.Enqueue("OK")
        Handler("btnRestoreFromBackup_Click")

        Assert.Equal({"FrmRestoreConfirmationCo", "Restore Completed"}, mcolDialogs.ToArray())
        Dim colAdded As List(Of DataRow) = DocumentRows().Cast(Of DataRow)().Where(Function(r) CStr(r("Name")) = "Document 1").ToList()
        Assert.Equal(2, colAdded.Count)
        Dim strNewGuid As String = CStr(colAdded.Single(Function(r) CStr(r("DocGuid")) <> astrGuid(1))("DocGuid"))
        Assert.Equal(ImageOf(astrGuid(1)), File.ReadAllBytes(Path.Combine(mstrRoot, strNewGuid & ".fit")))
        Assert.Equal(New Byte() {9, 9, 9}, File.ReadAllBytes(Path.Combine(mstrRoot, astrGuid(1) & ".fit")))
    End Sub

    ' ---- the way a user drives the form ----

    ' Show All, select every document, Add, type the folder, (tick delete,) Backup, answer Yes and OK.
    Private Sub BackUp(ByVal vblnDelete As Boolean)
        Handler("btnShowAll_Click")
        Assert.Equal(2, Control(Of ListView)("lstvwDocument").Items.Count)
        Handler("btnSelectAll_Click", Control(Of Button)("btnSelectAll"))
        Handler("btnAdd_Click")
        Assert.Equal(2, Control(Of ListView)("lstvwDocumentToBeBackuped").Items.Count)
        Control(Of TextBox)("txtBackupTo").Text = mstrBackup
        Control(Of CheckBox)("chkDeleteBackedDocument").Checked = vblnDelete
        mcolAnswers.Enqueue("Yes")
        mcolAnswers.Enqueue("OK")
        Handler("btnBackup_Click")
        Assert.Equal(0, mcolAnswers.Count)
        mcolDialogs.Remove("Backup") ' the question
    End Sub

    ' The restore tab with the backup folder chosen: what Browse does once the folder dialog closes.
    Private Sub ListBackupFolder()
        mcolDialogs.Clear()
        Control(Of TabControl)("TabControlMain").SelectedIndex = 1
        Control(Of TextBox)("txtRestoreFrom").Text = mstrBackup
        Handler("PopulateDigiDocumentDataAvailableBackup")
    End Sub

    Private Sub Handler(ByVal vstrName As String, Optional ByVal vobjSender As Object = Nothing)
        Dim method As MethodInfo = mfrm.GetType().GetMethod(vstrName, FLAGS)
        Using driver As New FormDriver(AddressOf Answer)
            method.Invoke(mfrm, If(method.GetParameters().Length = 0, New Object() {}, New Object() {vobjSender, EventArgs.Empty}))
        End Using
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Function Control(Of T)(ByVal vstrName As String) As T
        Return CType(Prop(vstrName), T)
    End Function

    Private Function Prop(ByVal vstrName As String) As Object
        Return mfrm.GetType().GetProperty(vstrName, FLAGS).GetValue(mfrm, Nothing)
    End Function

    ' Answers the modal dialogs as they open: a message box by its button text, the restore
    ' confirmation by its button. Each dialog's caption (or the confirmation's type name) is kept.
    Private Sub Answer(ByVal frm As Form)
        If frm Is mfrm OrElse Not frm.Modal Then Return
        ' A dialog nobody expected is noted and closed, so that the test fails on what it saw.
        Dim strAnswer As String = If(mcolAnswers.Count = 0, Nothing, mcolAnswers.Dequeue())
        If strAnswer Is Nothing Then
            mcolDialogs.Add("unexpected: " & frm.Text)
            frm.Close()
        ElseIf frm.GetType().Name = "FrmRestoreConfirmationCo" Then
            mcolDialogs.Add(frm.GetType().Name)
            CType(frm.GetType().GetProperty("btn" & strAnswer, FLAGS).GetValue(frm, Nothing), Button).PerformClick()
        Else
            mcolDialogs.Add(frm.Text)
            Dim colButtons As New List(Of Button)
            CollectButtons(frm, colButtons)
            colButtons.First(Function(b) b.Text.Replace("&", "") = strAnswer).PerformClick()
        End If
    End Sub

    Private Shared Sub CollectButtons(ByVal vctl As System.Windows.Forms.Control, ByVal vcolButtons As List(Of Button))
        For Each ctl As System.Windows.Forms.Control In vctl.Controls
            If TypeOf ctl Is Button Then vcolButtons.Add(CType(ctl, Button))
            CollectButtons(ctl, vcolButtons)
        Next
    End Sub

    ' ---- the test database ----

    ' The database with its tables, a configuration row and two documents with their images, then
    ' the form, created and shown as the main window's Backup menu does it.
    Private Function OpenDatabaseWithTwoDocuments(ByVal venumDataSource As ClsDigiUserDs.DataSourceTypeEnum) As String()
        mdsDigiUser = New ClsDigiUserDs(ADMIN_NAME, ADMIN_PASSWORD, "Demo", "DigiStore", "(local)", DATABASE_NAME)
        mdsDigiUser.DataSource = venumDataSource
        If venumDataSource = ClsDigiUserDs.DataSourceTypeEnum.SqlServer Then
            CreatePostgreSql(DATABASE_NAME)
        Else
            CreateSqlite(Path.Combine(mstrRoot, DATABASE_NAME & ".mdb"))
        End If
        mdsDigiUser.Connection = New ClsConnectionMgrAp(venumDataSource, "(local)", DATABASE_NAME).GetConnection(ADMIN_NAME, ADMIN_PASSWORD)
        Execute(mdsDigiUser.Connection, "INSERT INTO Configuration (ScannerOption, AutoArchivePeriod, Index1Text, Index2Text, Index3Text, " & _
            String.Join(", ", Enumerable.Range(1, 10).Select(Function(n) "UserRef" & n & "Text, UserRef" & n & "Visible")) & ") VALUES (1, 0, 'Key 1', 'Key 2', 'Key 3', " & _
            String.Join(", ", Enumerable.Range(1, 10).Select(Function(n) "'Field " & n & "', " & (n Mod 2))) & ")")

        Dim astrGuid(1) As String
        Dim objEntryAp As New ClsDocumentEntryAp(mdsDigiUser)
        Dim dsDocument As ClsDocumentDs = objEntryAp.GetDigiDocumentMaster(-1)
        For i As Integer = 0 To 1
            astrGuid(i) = objEntryAp.GetDocumentGUID()
            Dim row As DataRow = dsDocument.Tables(0).NewRow()
            row("OwnerName") = "Owner " & i
            row("IndexLevel1") = "Key " & i
            row("DocGuid") = astrGuid(i)
            row("Name") = "Document " & i
            row("VersionMajor") = 0
            row("VersionMinor") = 0
            row("DocumentDate") = New Date(2026, 1, 10 + i)
            row("ArchiveFlag") = 0
            row("CreatedBy") = ADMIN_NAME
            row("CreatedOn") = New Date(2026, 2, 1)
            row("ModifiedBy") = ADMIN_NAME
            row("ModifiedOn") = New Date(2026, 2, 1 + i)
            dsDocument.Tables(0).Rows.Add(row)
            File.WriteAllBytes(Path.Combine(mstrRoot, astrGuid(i) & ".fit"), ImageOf(astrGuid(i)))
        Next
        objEntryAp.UpdateDigiDocumentMaster(dsDocument)

        mfrm = CType(Activator.CreateInstance(Assembly.Load("DigiStoreConsumer").GetType("DigiStore.Consumer.FrmBackupCo"), FLAGS, Nothing, New Object() {mdsDigiUser}, Nothing), Form)
        mfrm.Show()
        System.Windows.Forms.Application.DoEvents()
        Return astrGuid
    End Function

    ' Stands for the encrypted image: backup and restore copy the file as it is.
    Private Shared Function ImageOf(ByVal vstrGuid As String) As Byte()
        Return System.Text.Encoding.ASCII.GetBytes("image of " & vstrGuid)
    End Function

    Private Function DocumentRows() As DataRowCollection
        Return New ClsDocumentEntryAp(mdsDigiUser).GetDigiDocumentMaster().Tables(0).Rows
    End Function

    Private Shared Sub Execute(ByVal vcnConnection As OleDbConnection, ByVal vstrSql As String)
        vcnConnection.Open()
        Try
            Using cmd As New OleDbCommand(vstrSql, vcnConnection)
                cmd.ExecuteNonQuery()
            End Using
        Finally
            vcnConnection.Close()
        End Try
    End Sub

End Class
