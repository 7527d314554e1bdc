Imports System.Collections.Generic
Imports System.IO
Imports Stubs.OleDb
Imports DigiStore.DataSets

' The archive: FrmArchiveCo created directly behind the licence, on a database of the test's own in
' either mode: a PostgreSQL database (SQL Server mode) or a SQLite .mdb in a temporary folder (Access
' mode). The form is driven through its own buttons; a timer answers its message boxes as a user
' would, pressing Yes (or OK).
Public Class ArchiveFormTests
    Implements IDisposable

    ''' <summary>
    ''' In SQL Server mode this names the PostgreSQL database; in Access mode it names the .mdb
    ''' file. xUnit builds a new instance for each test, so tests reuse this one name one after
    ''' another.
    ''' </summary>
    Private Const DATABASE_NAME As String = "digistore_archive_test"

    ''' <summary>
    ''' A new GUID for each instance keeps each test's Access folder apart from the others; the
    ''' folder exists only once OpenForm has created it in Access mode.
    ''' </summary>
    Private ReadOnly mstrFolder As String = Path.Combine(Path.GetTempPath(), "digistore_archive_" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Dispose reads this to decide whether a PostgreSQL database must be dropped; it stays Nothing
    ''' if OpenForm never ran, and then nothing is dropped.
    ''' </summary>
    Private mstrBackEnd As String
    Private mdsDigiUser As ClsDigiUserDs
    Private mfrm As Form
    ''' <summary>
    ''' The captions of the answered message boxes, in the order they were shown; the tests compare
    ''' the whole list, so one extra box fails them.
    ''' </summary>
    Private ReadOnly mcolAnswered As New List(Of String)

    ' Four documents: three current, one archived.
    Private Sub OpenForm(ByVal vstrBackEnd As String)
        Dim cn As OleDbConnection
        mstrBackEnd = vstrBackEnd
        If vstrBackEnd = "sql" Then
            CreatePostgreSql(DATABASE_NAME)
            cn = New OleDbConnection("Provider=SQLOLEDB;Data Source=(local);Initial Catalog=" & DATABASE_NAME & ";User Id=" & ADMIN_NAME & ";Password=" & ADMIN_PASSWORD & ";Connect Timeout=15;")
        Else
            Directory.CreateDirectory(mstrFolder)
            CreateSqlite(Path.Combine(mstrFolder, DATABASE_NAME & ".mdb"))
            cn = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.Combine(mstrFolder, DATABASE_NAME & ".mdb") & ";")
        End If

        ' The connection is closed again in Finally and handed to the data set closed;
        ' ArchiveFlags opens and closes it itself, so it must not be left open.
        cn.Open()
        Try
            Dim strUserRefs As String = ""
            ' Adds 20 columns, UserRef1Text through UserRef10Visible, matching the 20 values after
            ' 'Year': two named, visible fields, then eight empty, hidden ones.
            For i As Integer = 1 To 10
                strUserRefs &= ", UserRef" & i & "Text, UserRef" & i & "Visible"
            Next
            Execute(cn, "INSERT INTO Configuration (ScannerOption, AutoArchivePeriod, Index1Text, Index2Text, Index3Text" & strUserRefs & ") " & _
                        "VALUES (1, 1, 'Department', 'Project', 'Year', 'Colour', 1, 'Fruit', 1, '', 0, '', 0, '', 0, '', 0, '', 0, '', 0, '', 0, '', 0)")
            Dim strInsert As String = "INSERT INTO DocumentMaster (OwnerName, Name, IndexLevel1, IndexLevel5, Remark, CreatedOn, ArchiveFlag) VALUES (?, ?, ?, ?, ?, ?, ?)"
            ' The first three rows have ArchiveFlag 0 and the fourth has 1. The tests expect
            ' RecNum to follow insertion order, 1 to 4, so "4" is Dan Koh's archived report.
            Execute(cn, strInsert, "Alice Tan", "Invoice", "Sales", "green", "", New Date(2019, 6, 1, 10, 0, 0), 0)
            Execute(cn, strInsert, "Bob Lim", "Contract", "Legal", "red apple", "", New Date(2021, 3, 5, 10, 0, 0), 0)
            Execute(cn, strInsert, "Carol Ng", "Memo", "Sales", "blue", "apple pie", New Date(2022, 1, 7, 10, 0, 0), 0)
            Execute(cn, strInsert, "Dan Koh", "Old Report", "Legal", "grey", "", New Date(2018, 2, 2, 10, 0, 0), 1)
        Finally
            cn.Close()
        End Try

        mdsDigiUser = New ClsDigiUserDs(ADMIN_NAME, ADMIN_PASSWORD, "Demo", "DigiStore", "(local)", DATABASE_NAME)
        mdsDigiUser.Connection = cn
        mdsDigiUser.DataSource = If(vstrBackEnd = "sql", ClsDigiUserDs.DataSourceTypeEnum.SqlServer, ClsDigiUserDs.DataSourceTypeEnum.Access)

        ' The form is found by name in the assembly that holds ClsSortListViewAsc. It is built
        ' with the user data set as its only constructor argument.
        Dim typForm As Type = GetType(DigiStore.Consumer.ClsSortListViewAsc).Assembly.GetType("DigiStore.Consumer.FrmArchiveCo")
        mfrm = CType(Activator.CreateInstance(typForm, mdsDigiUser), Form)
        mfrm.Show()
        ' Lets the form's load and pending messages run before the tests read its lists.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form goes before its database is dropped. The folder check is needed because SQL
        ' Server mode never creates the folder.
        If mfrm IsNot Nothing Then mfrm.Dispose()
        If mstrBackEnd = "sql" Then DropPostgreSql(DATABASE_NAME)
        If Directory.Exists(mstrFolder) Then Directory.Delete(mstrFolder, True)
    End Sub

    <Theory>
    <InlineData("sql")>
    <InlineData("access")>
    Public Sub ArchivingTwoSelectedDocumentsSetsTheirFlagAndMovesThemToTheArchivedList(ByVal vstrBackEnd As String)
        OpenForm(vstrBackEnd)
        Assert.Equal(New String() {"1", "2", "3"}, RecNums("lstvwDocument"))
        Assert.Equal(New String() {"4"}, RecNums("lstvwDocumentArchive"))

        ' SelectRows also deselects every row it is not given, so only 1 and 3 are archived.
        SelectRows("lstvwDocument", "1", "3")
        Click("btnAdd")

        ' Exactly one box, captioned "Archive", was answered, so the click asked for confirmation
        ' once.
        Assert.Equal(New String() {"Archive"}, mcolAnswered.ToArray())
        Assert.Equal(New String() {"2"}, RecNums("lstvwDocument"))
        Assert.Equal(New String() {"1", "3", "4"}, RecNums("lstvwDocumentArchive"))
        ' Flags in RecNum order: rows 1 and 3 are newly set, row 2 is untouched, and row 4 was
        ' already archived.
        Assert.Equal(New Integer() {1, 0, 1, 1}, ArchiveFlags())
    End Sub

    <Theory>
    <InlineData("sql")>
    <InlineData("access")>
    Public Sub UnarchivingOneMovesItBack(ByVal vstrBackEnd As String)
        OpenForm(vstrBackEnd)
        SelectRows("lstvwDocumentArchive", "4")
        Click("btnRemove")

        Assert.Equal(New String() {"UnArchive"}, mcolAnswered.ToArray())
        Assert.Equal(New String() {"1", "2", "3", "4"}, RecNums("lstvwDocument"))
        Assert.Empty(RecNums("lstvwDocumentArchive"))
        ' Row 4's flag is cleared in the table, not only moved in the list.
        Assert.Equal(New Integer() {0, 0, 0, 0}, ArchiveFlags())
        ' The moved row keeps its cells under the column header: owner and document name.
        Dim item As ListViewItem = List("lstvwDocument").Items(3)
        Assert.Equal("Dan Koh", item.SubItems(3).Text)
        Assert.Equal("Old Report", item.SubItems(8).Text)
    End Sub

    ' "apple" is in a user field (IndexLevel5) of document 2 and the remark of document 3; document 4
    ' would match nothing either, and stays in the archived list.
    <Theory>
    <InlineData("sql")>
    <InlineData("access")>
    Public Sub KeywordSearchListsOnlyTheMatchingDocuments(ByVal vstrBackEnd As String)
        OpenForm(vstrBackEnd)
        Find(Of ComboBox)("cboKeyword").Text = "apple"
        Click("btnSerachByKeyword")

        ' A search shows no message box when something matches.
        Assert.Empty(mcolAnswered)
        Assert.Equal(New String() {"2", "3"}, RecNums("lstvwDocument"))
        Assert.Equal(New String() {"4"}, RecNums("lstvwDocumentArchive"))
    End Sub

    ' Fields are joined with OR; a text field matches by LIKE also when a date range follows it. The
    ' dates are read the same under a day-first culture.
    <Theory>
    <InlineData("sql")>
    <InlineData("access")>
    Public Sub SearchByFieldKeepsThePartialMatchOfATextFieldBesideADateRange(ByVal vstrBackEnd As String)
        OpenForm(vstrBackEnd)
        Find(Of ComboBox)("cboOwnerName").Text = "lice"
        ' The month is spelt out, so the string cannot swap day and month under either culture
        ' order.
        Find(Of ComboBox)("cboCreatedDateFrom").Text = "05-Mar-2021"
        Find(Of ComboBox)("cboCreatedDateTo").Text = "05-Mar-2021"
        FormDriver.UnderDayFirstCulture(Sub() Click("btnSearchByField"))

        Assert.Empty(mcolAnswered)
        ' "lice" matches "Alice Tan" (document 1) by LIKE. Document 2 was created at 10:00 on 5
        ' March 2021, and the test expects it inside a From-To range of that same day.
        Assert.Equal(New String() {"1", "2"}, RecNums("lstvwDocument"))
    End Sub

#Region " Helpers "

    Private Function Find(Of T As Control)(ByVal vstrName As String) As T
        ' Searching all children finds controls nested in panels or tabs. A name that matches
        ' nothing makes (0) throw, and a control of another type makes CType throw.
        Return CType(mfrm.Controls.Find(vstrName, True)(0), T)
    End Function

    Private Function List(ByVal vstrName As String) As ListView
        Return Find(Of ListView)(vstrName)
    End Function

    ' Sub-item 1 holds RecNum; sorted, as the lists keep no order of their own.
    Private Function RecNums(ByVal vstrList As String) As String()
        Dim col As New List(Of String)
        For Each item As ListViewItem In List(vstrList).Items
            ' Sub-item 0 is skipped; column 1 holds RecNum.
            col.Add(item.SubItems(1).Text)
        Next
        ' A string sort: it is correct for single digits, but "10" would sort before "2".
        col.Sort()
        Return col.ToArray()
    End Function

    Private Sub SelectRows(ByVal vstrList As String, ByVal ParamArray vstrRecNums() As String)
        For Each item As ListViewItem In List(vstrList).Items
            item.Selected = Array.IndexOf(vstrRecNums, item.SubItems(1).Text) >= 0
        Next
    End Sub

    ' Clicks the button; while its handler waits in a message box, the form driver presses Yes or OK and
    ' notes the box's caption.
    Private Sub Click(ByVal vstrButton As String)
        Using driver As New FormDriver(AddressOf AnswerMessageBox)
            Find(Of Button)(vstrButton).PerformClick()
            ' Runs the messages the click queued while the driver still answers boxes; the driver
            ' is disposed once the click is over.
            System.Windows.Forms.Application.DoEvents()
        End Using
    End Sub

    Private Sub AnswerMessageBox(ByVal frm As Form)
        ' Forms other than message boxes, such as the archive form itself, are ignored.
        If Not FormDriver.IsMessageBox(frm) Then Return
        For Each ctl As Control In frm.Controls
            ' Button texts can carry "&" as a mnemonic marker ("&Yes"), which would otherwise fail
            ' the comparison.
            Dim strText As String = ctl.Text.Replace("&", "")
            If TypeOf ctl Is Button AndAlso (strText = "Yes" OrElse strText = "OK") Then
                ' The caption is recorded before the click closes the box; tests assert on it as
                ' "Archive" or "UnArchive".
                mcolAnswered.Add(frm.Text)
                CType(ctl, Button).PerformClick()
                ' Stops after pressing one button, so a box is never answered twice.
                Exit Sub
            End If
        Next
    End Sub

    Private Function ArchiveFlags() As Integer()
        Dim cn As OleDbConnection = mdsDigiUser.Connection
        Dim dt As New DataTable
        cn.Open()
        Try
            Dim cmd As New OleDbCommand("SELECT ArchiveFlag FROM DocumentMaster ORDER BY RecNum", cn)
            ' ORDER BY RecNum makes the array positions match the insertion order in OpenForm.
            dt.Load(cmd.ExecuteReader())
        Finally
            cn.Close()
        End Try
        ' An empty table gives an upper bound of -1, which is an empty array.
        Dim intFlags(dt.Rows.Count - 1) As Integer
        For i As Integer = 0 To dt.Rows.Count - 1
            intFlags(i) = CInt(dt.Rows(i)(0))
        Next
        Return intFlags
    End Function

    Private Shared Sub Execute(ByVal cn As OleDbConnection, ByVal vstrSql As String, ByVal ParamArray vobjValues() As Object)
        Dim cmd As New OleDbCommand(vstrSql, cn)
        For Each objValue As Object In vobjValues
            ' OLE DB "?" placeholders are positional, so the unnamed parameters are bound in the
            ' order they are given.
            cmd.Parameters.Add(New OleDbParameter("", objValue))
        Next
        cmd.ExecuteNonQuery()
    End Sub

#End Region

End Class
