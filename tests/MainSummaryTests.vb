Imports System.Linq
Imports Microsoft.Win32
Imports DigiStore.Application
Imports DigiStore.Consumer
Imports DigiStore.DataSets

' The main window's jobs, with FrmMainSummaryCo created directly (behind the licence) on a test
' database of its own: SQL Server mode on PostgreSQL, Access mode on a SQLite .mdb. The form is
' driven as a user drives it: text typed into its boxes, its buttons clicked, its message boxes
' answered. 003 reads the root folder and the access password from the client key, so each test
' points AccessDBPath at a folder of its own, clears AccessKey and puts both back afterwards.
Public MustInherit Class MainSummaryTests
    Implements IDisposable

    Protected Const DATABASE_NAME As String = "digistore_mainform_test"
    Private Const CLIENT_KEY As String = "SOFTWARE\Calderia\DigitalStorageSystem\Client"

    Protected ReadOnly Root As String
    Protected ReadOnly User As ClsDigiUserDs
    Private ReadOnly mOldValues As New Dictionary(Of String, Object)
    Private mfrmMain As FrmMainSummaryCo
    Private mdriver As FormDriver
    ' Caption of a message box or dialog -> the button or text that answers it, or (close).
    Private ReadOnly mAnswers As New Dictionary(Of String, String)
    ' The captions of the modal windows that opened, in order.
    Protected ReadOnly Asked As New List(Of String)

    Protected MustOverride ReadOnly Property DataSourceType As ClsDigiUserDs.DataSourceTypeEnum

    Protected Sub New()
        Root = IO.Path.Combine(IO.Path.GetTempPath(), "digistore-mainform-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Root)
        User = New ClsDigiUserDs(ADMIN_NAME, ADMIN_PASSWORD, "Demo", "DigiStore", "(local)", DATABASE_NAME)
        SetClientValue("AccessDBPath", Root)
        SetClientValue("AccessKey", "")
    End Sub

    Protected Sub SetClientValue(ByVal vstrName As String, ByVal vstrValue As String)
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(CLIENT_KEY)
            If Not mOldValues.ContainsKey(vstrName) Then mOldValues(vstrName) = key.GetValue(vstrName)
            key.SetValue(vstrName, vstrValue)
        End Using
    End Sub

    ' The logged-in user as the start makes it, with the user's DigiUser row.
    Protected Sub Connect()
        User.DataSource = DataSourceType
        User.Connection = New ClsConnectionMgrAp(DataSourceType, "(local)", DATABASE_NAME, 15).GetConnection(ADMIN_NAME, ADMIN_PASSWORD)
        ModMain.GetDigiUserRow(User)
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        If mfrmMain IsNot Nothing Then
            mAnswers("Exit") = "Yes"
            mfrmMain.Close()
            mfrmMain.Dispose()
            mdriver.Dispose()
        End If
        If User.Connection IsNot Nothing Then User.Connection.Dispose()
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(CLIENT_KEY)
            For Each pair As KeyValuePair(Of String, Object) In mOldValues
                If pair.Value Is Nothing Then key.DeleteValue(pair.Key, False) Else key.SetValue(pair.Key, pair.Value)
            Next
        End Using
        IO.Directory.Delete(Root, True)
    End Sub

    ' A document row as FrmEntryCo adds it; returns its GUID.
    Protected Function AddDocument(ByVal vstrName As String, ByVal vstrOwner As String, ByVal vdtmDocumentDate As Date, _
                                   Optional ByVal vstrUserField4 As String = "", Optional ByVal vdtmLastAccessed As Date = Nothing) As String
        Dim docEntry As New ClsDocumentEntryAp(User)
        Dim ds As ClsDocumentDs = docEntry.GetDigiDocumentMaster(-999)
        Dim row As DataRow = ds.Tables(0).NewRow()
        Dim strGuid As String = docEntry.GetDocumentGUID()
        If vdtmLastAccessed = Nothing Then vdtmLastAccessed = Now
        row("OwnerRecNum") = 1
        row("OwnerName") = vstrOwner
        row("DocGuid") = strGuid
        row("Name") = vstrName
        row("DocumentDate") = vdtmDocumentDate
        row("IndexLevel7") = vstrUserField4
        row("VersionMajor") = 0
        row("VersionMinor") = 0
        row("ArchiveFlag") = 0
        row("StatusID") = ClsDocumentDs.DigiDocumentStatusEnum.Added
        row("LastAccessedOn") = vdtmLastAccessed
        row("CreatedBy") = ADMIN_NAME
        row("CreatedOn") = Now
        row("ModifiedBy") = ADMIN_NAME
        row("ModifiedOn") = Now
        ds.Tables(0).Rows.Add(row)
        docEntry.UpdateDigiDocumentMaster(ds)
        Return strGuid
    End Function

    ' The main window as the start opens it, its Load run.
    Friend Function MainForm() As FrmMainSummaryCo
        mdriver = New FormDriver(AddressOf AnswerModal)
        mfrmMain = New FrmMainSummaryCo(User)
        CType(mfrmMain, Form).Show()
        System.Windows.Forms.Application.DoEvents()
        Return mfrmMain
    End Function

    Protected Sub Type(ByVal vcbo As ComboBox, ByVal vstrText As String)
        vcbo.Text = vstrText
    End Sub

    Protected Sub Click(ByVal vbtn As Button)
        vbtn.PerformClick()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Protected Sub Answer(ByVal vstrCaption As String, ByVal vstrWith As String)
        mAnswers(vstrCaption) = vstrWith
    End Sub

    ' The list as shown: sub-item 8 (the document name) of each row, in order.
    Protected Function ListedNames() As String()
        Return mfrmMain.lstvwDocument.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(8).Text).ToArray()
    End Function

    Protected Function Sorted(ByVal ParamArray vastrNames() As String) As String()
        Array.Sort(vastrNames)
        Return vastrNames
    End Function

    ' Answers the modal window that is open: a message box by its button, the password dialog
    ' with its text, any other dialog by closing it.
    Private Sub AnswerModal(ByVal frm As Form)
        If Not frm.Modal Then Exit Sub
        Dim strAnswer As String = Nothing
        mAnswers.TryGetValue(frm.Text, strAnswer)
        If Asked.Count = 0 OrElse Asked(Asked.Count - 1) <> frm.Text Then Asked.Add(frm.Text)
        If strAnswer = "(close)" Then
            frm.Close()
        ElseIf TypeOf frm Is FrmInputDialogCo Then
            FormDriver.Find(Of TextBox)(frm, "txtInput").Text = strAnswer
            FormDriver.Find(Of Button)(frm, "btnOK").PerformClick()
        Else
            For Each btn As Button In frm.Controls.OfType(Of Button)()
                If strAnswer Is Nothing OrElse btn.Text.Replace("&", "") = strAnswer Then
                    btn.PerformClick()
                    Exit For
                End If
            Next
        End If
    End Sub

    <Fact>
    Public Sub FieldSearchByOwnerAndDateRangeFindsExactlyTheMatchingRows()
        AddDocument("A", "Smith", #3/10/2024#)
        AddDocument("B", "Smithers", #3/20/2024#)
        AddDocument("C", "Jones", #3/15/2024#)
        AddDocument("D", "Smith", #6/1/2024#)
        Dim frm As FrmMainSummaryCo = MainForm()

        Type(frm.cboOwnerName, "Smith")
        Type(frm.cboDocumentDateFrom, "01-Mar-2024")
        Type(frm.cboDocumentDateTo, "31-Mar-2024")
        ' The dates are read the same under a day-first culture.
        FormDriver.UnderDayFirstCulture(Sub() Click(frm.btnSearchByField))

        Assert.Equal(Sorted("A", "B"), Sorted(ListedNames()))
        ' The row follows the header: RecNum at 1, the owner at 3 and the GUID at 7.
        Dim item As ListViewItem = frm.lstvwDocument.Items(0)
        Dim row As DataRow = New ClsDocumentEntryAp(User).GetDigiDocumentMasterViaDocGuid(item.SubItems(7).Text).Tables(0).Rows(0)
        Assert.Equal(CStr(row("RecNum")), item.SubItems(1).Text)
        Assert.Equal(CStr(row("OwnerName")), item.SubItems(3).Text)
    End Sub

    <Fact>
    Public Sub KeywordSearchFindsAWordHeldInAUserField()
        AddDocument("Pump", "Smith", Now, "turbine blade")
        AddDocument("Valve", "Jones", Now, "gasket")
        Dim frm As FrmMainSummaryCo = MainForm()

        Type(frm.cboKeyword, "blade")
        Click(frm.btnSerachByKeyword)

        Assert.Equal(New String() {"Pump"}, ListedNames())
    End Sub

    ' Search within filters the documents listed, here those of show all after an earlier search.
    <Fact>
    Public Sub SearchWithinFiltersTheListedDocuments()
        AddDocument("Alpha", "Smith", Now)
        AddDocument("Alpine", "Jones", Now)
        AddDocument("Beta", "Smith", Now)
        Dim frm As FrmMainSummaryCo = MainForm()
        Type(frm.cboOwnerName, "Smith")
        Click(frm.btnSearchByField)
        Click(frm.btnShowAll)

        frm.chkSearchWithin.Checked = True
        Type(frm.cboOwnerName, "")
        Type(frm.cboDocumentName, "Alp")
        Click(frm.btnSearchByField)

        Assert.Equal(Sorted("Alpha", "Alpine"), Sorted(ListedNames()))
    End Sub

    <Fact>
    Public Sub SortingAColumnTwiceReversesTheOrder()
        AddDocument("Beta", "Smith", Now)
        AddDocument("Alpha", "Smith", Now)
        AddDocument("Gamma", "Smith", Now)
        Dim frm As FrmMainSummaryCo = MainForm()
        Click(frm.btnShowAll)
        Dim miColumnClick As Reflection.MethodInfo = GetType(FrmMainSummaryCo).GetMethod("lstvwDocument_ColumnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)

        miColumnClick.Invoke(frm, New Object() {frm.lstvwDocument, New ColumnClickEventArgs(8)})
        Dim astrFirst As String() = ListedNames()
        miColumnClick.Invoke(frm, New Object() {frm.lstvwDocument, New ColumnClickEventArgs(8)})

        Assert.Equal(New String() {"Gamma", "Beta", "Alpha"}, astrFirst)
        Assert.Equal(New String() {"Alpha", "Beta", "Gamma"}, ListedNames())
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheRowAndItsFitFile()
        AddDocument("Keep", "Smith", Now)
        Dim strGuid As String = AddDocument("Drop", "Smith", Now)
        Dim strFit As String = IO.Path.Combine(Root, strGuid & ".fit")
        IO.File.WriteAllBytes(strFit, New Byte() {1, 2, 3})
        Dim frm As FrmMainSummaryCo = MainForm()
        Click(frm.btnShowAll)
        frm.lstvwDocument.Items(Array.IndexOf(ListedNames(), "Drop")).Selected = True

        Answer("Delete", "Yes")
        Click(frm.btnDelete)

        Assert.Equal(New String() {"Keep"}, ListedNames())
        Assert.False(New ClsDocumentEntryAp(User).CanFindDocGuid(strGuid))
        Assert.False(IO.File.Exists(strFit))
    End Sub

    <Fact>
    Public Sub DeleteBehindAnAccessPasswordRefusesAWrongOne()
        Dim strGuid As String = AddDocument("Drop", "Smith", Now)
        SetClientValue("AccessKey", "Secret")
        Dim frm As FrmMainSummaryCo = MainForm()
        Click(frm.btnShowAll)
        frm.lstvwDocument.Items(0).Selected = True

        Answer("Enter Password", "secret")
        Answer("Delete", "Yes")
        Click(frm.btnDelete)

        Assert.Equal(New String() {"Enter Password", "Invalid Password"}, Asked.ToArray())
        Assert.Equal(New String() {"Drop"}, ListedNames())
        Assert.True(New ClsDocumentEntryAp(User).CanFindDocGuid(strGuid))
    End Sub

    ' The configured period archives, when the window loads, the documents last opened before it.
    <Fact>
    Public Sub AutoArchiveAtLoadHidesDocumentsNotOpenedWithinThePeriod()
        AddDocument("Recent", "Smith", Now)
        AddDocument("Old", "Smith", Now, "", Now.AddYears(-2))
        Dim frm As FrmMainSummaryCo = MainForm()

        Click(frm.btnShowAll)

        Assert.Equal(New String() {"Recent"}, ListedNames())
    End Sub

    ' View opens the document in the entry form; until that form returns, the document counts as
    ' open and cannot be deleted.
    <Fact>
    Public Sub ViewOpensTheEntryFormAndTheDocumentStaysOpenUntilItReturns()
        Dim strGuid As String = AddDocument("Scan", "Smith", Now)
        Dim strWorkspace As String = IO.Path.Combine(Root, "ws")
        IO.Directory.CreateDirectory(strWorkspace)
        TestTiff.Make(IO.Path.Combine(strWorkspace, strGuid & ".tif"), Color.Red, Color.Blue)
        Call New ClsDocumentEntryAp(User).ImportDocumentToLocalRepository(New ClsDocumentEntryAp(User).GetDigiDocumentMasterViaDocGuid(strGuid), strWorkspace)
        Dim frm As FrmMainSummaryCo = MainForm()
        Click(frm.btnShowAll)
        frm.lstvwDocument.Items(0).Selected = True

        Click(frm.btnView)
        Dim entry As FrmEntryCo = System.Windows.Forms.Application.OpenForms.OfType(Of FrmEntryCo)().Single()
        Assert.Equal("2", entry.txtTotalPage.Text)
        Answer("Configuration", "OK")
        Click(frm.btnDelete)
        Assert.Equal(New String() {"Configuration"}, Asked.ToArray())
        Assert.Equal(New String() {"Scan"}, ListedNames())

        entry.Close()
        Answer("Delete", "Yes")
        Click(frm.btnDelete)
        Assert.Empty(ListedNames())
    End Sub

    ' FrmEntryCo hands a saved document back; the row that shows it is replaced, not grown.
    <Fact>
    Public Sub ASavedDocumentReplacesItsRow()
        Dim strGuid As String = AddDocument("Draft", "Smith", Now)
        Dim frm As FrmMainSummaryCo = MainForm()
        Click(frm.btnShowAll)
        Dim docEntry As New ClsDocumentEntryAp(User)
        Dim ds As ClsDocumentDs = docEntry.GetDigiDocumentMasterViaDocGuid(strGuid)
        ds.Tables(0).Rows(0)("Name") = "Final"
        docEntry.UpdateDigiDocumentMaster(ds)

        frm.NotifyReturnFromScanScreen(strGuid, False, True, docEntry.GetDigiDocumentMasterViaDocGuid(strGuid).Tables(0).Rows(0))

        Assert.Equal(New String() {"Final"}, ListedNames())
        Assert.Equal(frm.lstvwDocument.Columns.Count, frm.lstvwDocument.Items(0).SubItems.Count)
        Assert.Equal(strGuid, frm.lstvwDocument.Items(0).SubItems(7).Text)
    End Sub

    ' The Tools and Help menus open their forms (each closed again as it opens).
    <Fact>
    Public Sub MenusOpenTheirForms()
        Dim frm As FrmMainSummaryCo = MainForm()
        Dim astrOpened As String() = {"DigiStore - Archive", "Backup And Restore", "FrmConfigurationServerCo", "About"}
        For Each strCaption As String In astrOpened
            Answer(strCaption, "(close)")
        Next

        For Each mnu As MenuItem In New MenuItem() {frm.mnuArchive, frm.mnuBackup, frm.mnuConfigServer, frm.mnuAboutDigiDocument}
            mnu.PerformClick()
        Next

        Assert.Equal(astrOpened, Asked.ToArray())
    End Sub

    <Fact>
    Public Sub ExitAsksFirst()
        Dim frm As FrmMainSummaryCo = MainForm()

        Answer("Exit", "No")
        Click(frm.btnClose)
        Assert.True(frm.Visible)
        ' The toolbar's Close (Tag 9) asks the same.
        Answer("Exit", "Yes")
        GetType(FrmMainSummaryCo).GetMethod("ToolBarMain_ButtonClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
            .Invoke(frm, New Object() {frm.ToolBarMain, New ToolBarButtonClickEventArgs(frm.ToolBarButtonClose)})
        Assert.False(frm.Visible)
    End Sub

End Class

' SQL Server mode: PostgreSQL, database digistore_mainform_test made afresh for each test.
Public Class PostgreSqlMainSummaryTests
    Inherits MainSummaryTests

    Protected Overrides ReadOnly Property DataSourceType As ClsDigiUserDs.DataSourceTypeEnum
        Get
            Return ClsDigiUserDs.DataSourceTypeEnum.SqlServer
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        CreatePostgreSql(DATABASE_NAME)
        Connect()
    End Sub

    Public Overrides Sub Dispose()
        MyBase.Dispose()
        DropPostgreSql(DATABASE_NAME)
    End Sub
End Class

' Access mode: a SQLite file, <root>\digistore_mainform_test.mdb, made for each test.
Public Class SqliteMainSummaryTests
    Inherits MainSummaryTests

    Protected Overrides ReadOnly Property DataSourceType As ClsDigiUserDs.DataSourceTypeEnum
        Get
            Return ClsDigiUserDs.DataSourceTypeEnum.Access
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        CreateSqlite(IO.Path.Combine(Root, DATABASE_NAME & ".mdb"))
        Connect()
    End Sub
End Class
