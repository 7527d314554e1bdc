Imports System.Collections.Generic
Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports Microsoft.Win32
Imports DigiStore.Application
Imports DigiStore.Consumer
Imports DigiStore.DataSets

' The client configuration jobs (FrmConfigurationClientCo, FrmIndexValueListCo, FrmIndexDefaultListCo,
' FrmSetPasswordCo), created directly behind the licence on a database of the tests' own, on both
' back ends: 1 SQL Server mode (PostgreSQL), 2 Access mode (a SQLite .mdb in the root folder). Buttons
' are clicked; message boxes are answered.
Partial Public Class ConfigurationClientTests
    Implements IDisposable

    ' The program's own spelling of the key, doubled separators included: Mono caches a key's values
    ' per spelling, so a differently spelt key would not see the program's writes until they are flushed.
    Private Const CLIENT_KEY As String = "SOFTWARE\\Calderia\\DigitalStorageSystem\\Client"
    Private Const ANY_MEMBER As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ' A database of each test's own: a dropped one's pooled connections are not reused.
    Private ReadOnly DATABASE_NAME As String = "digistore_config_test_" & Guid.NewGuid().ToString("N").Substring(0, 8)
    Private ReadOnly mstrRoot As String = TestTiff.TempPath("config-root")
    Private ReadOnly mstrNewRoot As String = TestTiff.TempPath("config-newroot")
    Private ReadOnly mobjOldSettings As New Dictionary(Of String, Object)
    Private mdsUser As ClsDigiUserDs
    Private ReadOnly mobjAnswers As New Answerer()

    Public Sub New()
        Directory.CreateDirectory(mstrRoot)
        ' The settings these forms read and write are the program's own; they come back afterwards.
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(CLIENT_KEY)
            For Each name As String In New String() {"AccessDBPath", "AccessKey"}
                mobjOldSettings(name) = key.GetValue(name)
            Next
            key.SetValue("AccessDBPath", mstrRoot)
            key.SetValue("AccessKey", "")
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mobjAnswers.Dispose()
        For Each frm As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form)().ToList()
            frm.Dispose()
        Next
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(CLIENT_KEY)
            For Each name As String In mobjOldSettings.Keys
                If mobjOldSettings(name) Is Nothing Then key.DeleteValue(name, False) Else key.SetValue(name, mobjOldSettings(name))
            Next
        End Using
        DropPostgreSql(DATABASE_NAME)
        For Each strDir As String In New String() {mstrRoot, mstrNewRoot}
            If Directory.Exists(strDir) Then Directory.Delete(strDir, True)
        Next
    End Sub

    ' Two user fields made visible, one of them mandatory, the scanner option and the period
    ' saved through the form's Save load back the same in a new form.
    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    Public Sub SavedConfigurationLoadsBackTheSame(ByVal source As Integer)
        OpenDatabase(source)
        Dim frm As FrmConfigurationClientCo = Shown(New FrmConfigurationClientCo(mdsUser))
        ' No configuration yet: the first period (DISABLED) is chosen and the root is asked for.
        Assert.Equal("DISABLED", frm.cboAutoArchiveFor.Text)
        frm.txtDigiRoot.Text = mstrRoot
        frm.txtIndex1.Text = "Cabinet"
        frm.txtIndex2.Text = "Drawer"
        frm.txtIndex3.Text = "Folder"
        frm.txtUserDefined1.Text = "Client"
        frm.txtUserDefined2.Text = "Project"
        frm.chkUserDefinedVisible1.Checked = True
        frm.chkUserDefinedMandatory2.Checked = True
        frm.optUserDefinedListOnly2.Checked = True
        frm.optADFFeederReplace.Checked = True
        frm.cboAutoArchiveFor.SelectedIndex = 3
        Click(frm.btnSave)
        Assert.False(frm.Visible)
        Assert.Empty(mobjAnswers.Texts)

        Dim again As FrmConfigurationClientCo = Shown(New FrmConfigurationClientCo(mdsUser))
        Assert.Equal(mstrRoot, again.txtDigiRoot.Text)
        Assert.Equal("Cabinet", again.txtIndex1.Text)
        Assert.Equal("Folder", again.txtIndex3.Text)
        Assert.Equal("Project", again.txtUserDefined2.Text)
        Assert.True(again.chkUserDefinedVisible1.Checked)
        Assert.False(again.chkUserDefinedMandatory1.Checked)
        ' Mandatory made the field visible too.
        Assert.True(again.chkUserDefinedVisible2.Checked)
        Assert.True(again.chkUserDefinedMandatory2.Checked)
        Assert.False(again.chkUserDefinedVisible3.Checked)
        Assert.True(again.optUserDefinedListOnly2.Checked)
        Assert.True(again.optUserDefinedBoth1.Checked)
        Assert.True(again.optADFFeederReplace.Checked)
        Assert.Equal("Six Months", again.cboAutoArchiveFor.Text)

        ' The stored columns are the ones the other forms read.
        Dim row As DataRow = New ClsClientConfigurationAp(mdsUser).GetClientConfiguration().Tables(0).Rows(0)
        Assert.Equal(CInt(ClsClientConfigurationDs.ScannerOptionEnum.ADFFeederReplace), CInt(row("ScannerOption")))
        Assert.Equal(CInt(ClsClientConfigurationDs.AutoArchivePeriodEnum.SixMonths), CInt(row("AutoArchivePeriod")))
        Assert.Equal(CInt(ClsClientConfigurationDs.DisplayStyleEnum.ListOnly), CInt(row("UserRef2Style")))
    End Sub

    ' A save that validation refuses keeps the form open, the toolbar's Save (Tag 2) too, and keeps
    ' the change flag: closing still asks to save.
    <Fact>
    Public Sub RefusedSaveKeepsTheChangesToBeAskedAboutOnClosing()
        OpenDatabase(1)
        Dim frm As FrmConfigurationClientCo = Shown(New FrmConfigurationClientCo(mdsUser))
        frm.txtDigiRoot.Text = mstrRoot
        Click(frm.btnApply)
        Assert.Equal("Please enter the text name for index 1.", mobjAnswers.Texts.Single())
        GetType(FrmConfigurationClientCo).GetMethod("ToolBarMain_ButtonClick", ANY_MEMBER).Invoke(frm, _
            New Object() {frm.ToolBarMain, New ToolBarButtonClickEventArgs(frm.ToolBarButtonSave)})
        Assert.Equal(2, mobjAnswers.Texts.Count)
        Assert.True(frm.Visible)

        ' Asked on closing; No closes without saving.
        mobjAnswers.Answer = DialogResult.No
        frm.Close()
        Assert.Equal(3, mobjAnswers.Texts.Count)
        Assert.StartsWith("The configuration has been changed.", mobjAnswers.Texts(2))
        Assert.Equal(0, New ClsClientConfigurationAp(mdsUser).GetClientConfiguration().Tables(0).Rows.Count)
    End Sub

    ' A new root folder gets the .fit images (".FIT" too) and the .mdb, and AccessDBPath
    ' points at it; the first save of a configuration as well as a later one; if asked, the copied
    ' files leave the old folder, and the folder goes too unless it holds a file of another type.
    <Theory>
    <InlineData(1, True, False)>
    <InlineData(1, False, True)>
    <InlineData(2, True, True)>
    <InlineData(2, False, False)>
    Public Sub RootFolderChangeMovesTheImagesAndTheDatabase(ByVal source As Integer, ByVal firstSave As Boolean, ByVal deleteOld As Boolean)
        OpenDatabase(source)
        If Not firstSave Then SaveConfiguration(mstrRoot)
        File.WriteAllText(Path.Combine(mstrRoot, "a1.fit"), "page one")
        File.WriteAllText(Path.Combine(mstrRoot, "b2.fit"), "page two")
        File.WriteAllText(Path.Combine(mstrRoot, "C3.FIT"), "page three")
        If source = 2 Then File.WriteAllText(Path.Combine(mstrRoot, "notes.txt"), "notes")
        Dim newRoot As String = mstrNewRoot
        Directory.CreateDirectory(newRoot)

        Dim frm As FrmConfigurationClientCo = Shown(New FrmConfigurationClientCo(mdsUser))
        If firstSave Then FillCaptions(frm)
        frm.txtDigiRoot.Text = newRoot
        ' Asked whether to delete the old root.
        mobjAnswers.Answer = If(deleteOld, DialogResult.Yes, DialogResult.No)
        Click(frm.btnSave)
        Assert.False(frm.Visible)

        Assert.Equal(newRoot, Registry.LocalMachine.OpenSubKey(CLIENT_KEY).GetValue("AccessDBPath"))
        Assert.Equal("page one", File.ReadAllText(Path.Combine(newRoot, "a1.fit")))
        Assert.Equal("page two", File.ReadAllText(Path.Combine(newRoot, "b2.fit")))
        Assert.Equal("page three", File.ReadAllText(Path.Combine(newRoot, "C3.FIT")))
        If source = 2 Then
            Assert.True(File.Exists(Path.Combine(newRoot, DATABASE_NAME & ".mdb")))
            Assert.Equal(Not deleteOld, File.Exists(Path.Combine(mstrRoot, "a1.fit")))
            Assert.Equal("notes", File.ReadAllText(Path.Combine(mstrRoot, "notes.txt")))
        Else
            Assert.Equal(Not deleteOld, Directory.Exists(mstrRoot))
        End If
        ' The user's connection now reaches the configuration in its new place.
        Dim row As DataRow = New ClsClientConfigurationAp(mdsUser).GetClientConfiguration().Tables(0).Rows(0)
        Assert.Equal("Cabinet", row("Index1Text"))
    End Sub

    ' A value added to index level 1 and renamed, with defaults for keys 2 and 3 chosen from
    ' their lists, is what ClsIndexDefaultReferenceAp returns for it.
    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    Public Sub KeyOneValueGetsTheDefaultsChosenForIt(ByVal source As Integer)
        OpenDatabase(source)
        SaveConfiguration(mstrRoot)
        AddValue(2, "Drawer A")
        AddValue(3, "Folder B")
        Dim recNum As Integer = AddValue(1, "Cabinet X")

        Dim frmValues As FrmIndexValueListCo = Shown(New FrmIndexValueListCo(mdsUser, ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel1, "Cabinet"))
        RowsOf(frmValues).Rows(0)("Name") = "Cabinet Y"
        Click(frmValues.btnApply)
        Dim strShown As String = Nothing
        mobjAnswers.WhenShown(Sub(frmDefault As FrmIndexDefaultListCo)
                                  strShown = frmDefault.lblTitle.Text & "|" & frmDefault.lblIndex2.Text
                                  frmDefault.cboIndexKey2.SelectedItem = "Drawer A"
                                  frmDefault.cboIndexKey3.SelectedItem = "Folder B"
                                  Click(frmDefault.btnSave)
                              End Sub)
        frmValues.SetDefaultButtonVisible()
        Click(frmValues.btnDefault)
        Assert.Empty(mobjAnswers.Texts)
        ' The dialog names the value and shows the configured captions.
        Assert.Equal("Cabinet Y|Drawer : ", strShown)

        Dim defaults As ClsIndexDefaultReferenceDs = New ClsIndexDefaultReferenceAp(mdsUser).GetIndexDefaultReference(recNum)
        Dim row As DataRow = defaults.Tables(0).Rows.Cast(Of DataRow)().Single()
        Assert.Equal("Drawer A", row("IndexDefaultValue2"))
        Assert.Equal("Folder B", row("IndexDefaultValue3"))
        Assert.Equal("", row("IndexDefaultValue4"))
    End Sub

    ' A value that the list holds already is refused, and nothing is saved; saving it on closing
    ' is refused too, and the list stays open with it.
    <Fact>
    Public Sub DuplicateValueIsRefused()
        OpenDatabase(1)
        AddValue(2, "Drawer A")
        Dim frm As FrmIndexValueListCo = Shown(New FrmIndexValueListCo(mdsUser, ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel2, "Drawer"))
        Dim row As DataRow = RowsOf(frm).NewRow()
        row("Name") = "Drawer A"
        RowsOf(frm).Rows.Add(row)
        Click(frm.btnApply)
        Assert.StartsWith("The index value Drawer A has existed in the list.", mobjAnswers.Texts.Single())
        mobjAnswers.Answer = DialogResult.Yes
        frm.Close()
        Assert.StartsWith("The index value has been changed.", mobjAnswers.Texts(1))
        Assert.StartsWith("The index value Drawer A has existed in the list.", mobjAnswers.Texts(2))
        Assert.True(frm.Visible)
        Assert.Equal(1, New ClsIndexValueReferenceAp(mdsUser).GetIndexValueReference(ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel2).Tables(0).Rows.Count)
    End Sub

    ' Deleting a key-1 value warns that its defaults go, and Apply deletes them with it; on another
    ' level's list, where Apply deletes no defaults, nothing is said.
    <Fact>
    Public Sub DeletingAKeyOneValueWarnsAndDeletesItsDefaults()
        OpenDatabase(1)
        SaveConfiguration(mstrRoot)
        AddValue(2, "Drawer A")
        Dim cabinet As Integer = AddValue(1, "Cabinet X")
        Dim defaultAp As New ClsIndexDefaultReferenceAp(mdsUser)
        Dim defaults As ClsIndexDefaultReferenceDs = defaultAp.GetIndexDefaultReference(cabinet)
        Dim newRow As DataRow = defaults.Tables(0).NewRow()
        newRow("IndexLevelRecNum") = cabinet
        newRow("IndexDefaultValue2") = "Drawer A"
        defaults.Tables(0).Rows.Add(newRow)
        defaultAp.UpdateIndexDefaultReference(defaults)

        Dim frmDrawers As FrmIndexValueListCo = Shown(New FrmIndexValueListCo(mdsUser, ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel2, "Drawer"))
        RowsOf(frmDrawers).Rows(0).Delete()
        Assert.Empty(mobjAnswers.Texts)
        frmDrawers.Dispose()

        Dim frm As FrmIndexValueListCo = Shown(New FrmIndexValueListCo(mdsUser, ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel1, "Cabinet"))
        frm.SetDefaultButtonVisible()
        RowsOf(frm).Rows(0).Delete()
        Assert.Equal("The default value associated with this index 'Cabinet X' will be deleted.", mobjAnswers.Texts.Single())
        Click(frm.btnApply)
        Assert.Equal(0, defaultAp.GetIndexDefaultReference(cabinet).Tables(0).Rows.Count)
        Assert.Equal(0, New ClsIndexValueReferenceAp(mdsUser).GetIndexValueReference(ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel1).Tables(0).Rows.Count)
    End Sub

    ' The password set in FrmSetPasswordCo is the AccessKey that the main window asks for;
    ' two different entries are refused; an empty one means no password is asked.
    <Fact>
    Public Sub SetPasswordWritesTheAccessKey()
        Dim frm As FrmSetPasswordCo = Shown(New FrmSetPasswordCo)
        frm.txtNewPassword.Text = "Secret-7"
        frm.txtConfirmPassword.Text = "secret-7"
        Click(frm.btnOK)
        Assert.Equal("The passwords do not match. Please enter the same password twice.", mobjAnswers.Texts.Single())
        Assert.True(frm.Visible)
        Assert.Equal("", AccessKey())

        frm.txtConfirmPassword.Text = "Secret-7"
        Click(frm.btnOK)
        Assert.False(frm.Visible)
        Assert.Equal("Secret-7", AccessKey())

        Dim frmEmpty As FrmSetPasswordCo = Shown(New FrmSetPasswordCo)
        Click(frmEmpty.btnOK)
        Assert.Equal("", AccessKey())
    End Sub

    ' --- the tests' own database, settings and form driving ---

    Private Sub OpenDatabase(ByVal source As Integer)
        Dim enumSource As ClsDigiUserDs.DataSourceTypeEnum = CType(source, ClsDigiUserDs.DataSourceTypeEnum)
        If source = 1 Then
            CreatePostgreSql(DATABASE_NAME)
        Else
            CreateSqlite(Path.Combine(mstrRoot, DATABASE_NAME & ".mdb"))
        End If
        ' The logged-in user as the start makes it.
        mdsUser = New ClsDigiUserDs(ADMIN_NAME, ADMIN_PASSWORD, "Demo", "DigiStore", "(local)", DATABASE_NAME)
        mdsUser.DataSource = enumSource
        mdsUser.Connection = New ClsConnectionMgrAp(enumSource, "(local)", DATABASE_NAME).GetConnection(ADMIN_NAME, ADMIN_PASSWORD)
    End Sub

    ''' <summary>A first configuration with the given root, saved through the form.</summary>
    Private Sub SaveConfiguration(ByVal strRoot As String)
        Dim frm As FrmConfigurationClientCo = Shown(New FrmConfigurationClientCo(mdsUser))
        frm.txtDigiRoot.Text = strRoot
        FillCaptions(frm)
        Click(frm.btnSave)
        Assert.False(frm.Visible)
    End Sub

    Private Sub FillCaptions(ByVal frm As FrmConfigurationClientCo)
        frm.txtIndex1.Text = "Cabinet"
        frm.txtIndex2.Text = "Drawer"
        frm.txtIndex3.Text = "Folder"
    End Sub

    ''' <summary>Adds a value to an index level's list through its form; returns the value's RecNum.</summary>
    Private Function AddValue(ByVal level As Integer, ByVal strValue As String) As Integer
        Dim frm As FrmIndexValueListCo = Shown(New FrmIndexValueListCo(mdsUser, CType(level, ClsIndexValueReferenceDs.IndexNameListEnum), "Level " & level))
        Dim table As DataTable = RowsOf(frm)
        Dim row As DataRow = table.NewRow()
        row("Name") = strValue
        table.Rows.Add(row)
        Click(frm.btnApply)
        Dim saved As DataTable = RowsOf(frm)
        Click(frm.btnClose)
        Assert.Empty(mobjAnswers.Texts)
        Return CInt(saved.Select("Name = '" & strValue & "'").Single()("RecNum"))
    End Function

    Private Shared Function RowsOf(ByVal frm As FrmIndexValueListCo) As DataTable
        Return CType(frm.dgIndexValueList.DataSource, DataTable)
    End Function

    Private Shared Function AccessKey() As String
        Return CStr(Registry.LocalMachine.OpenSubKey(CLIENT_KEY).GetValue("AccessKey"))
    End Function

    Private Shared Function Shown(Of T As Form)(ByVal frm As T) As T
        frm.Show()
        System.Windows.Forms.Application.DoEvents()
        Return frm
    End Function

    Private Shared Sub Click(ByVal btn As Button)
        btn.PerformClick()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Answers each message box the forms show (with Answer, OK by default) and records its text;
    ''' hands a newly shown dialog of a given type to an action, through a FormDriver.
    ''' </summary>
    Private Class Answerer
        Implements IDisposable

        Public ReadOnly Texts As New List(Of String)
        Public Answer As DialogResult = DialogResult.OK
        Private ReadOnly mSeen As New HashSet(Of Form)
        Private ReadOnly mActions As New Dictionary(Of Type, Action(Of Form))
        Private ReadOnly mDriver As FormDriver

        Public Sub New()
            mDriver = New FormDriver(AddressOf Handle)
        End Sub

        Public Sub WhenShown(Of T As Form)(ByVal action As Action(Of T))
            mActions(GetType(T)) = Sub(f) action(CType(f, T))
        End Sub

        Private Sub Handle(ByVal f As Form)
            If mSeen.Contains(f) Then Return
            If FormDriver.IsMessageBox(f) Then
                mSeen.Add(f)
                Texts.Add(MessageText(f))
                f.DialogResult = If(f.Text = "Error", DialogResult.OK, Answer)
            ElseIf mActions.ContainsKey(f.GetType()) Then
                mSeen.Add(f)
                mActions(f.GetType())(f)
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mDriver.Dispose()
        End Sub
    End Class
End Class
