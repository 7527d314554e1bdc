Imports System.Collections.Generic
Imports System.IO
Imports Microsoft.Win32
Imports DigiStore.Application
Imports DigiStore.DataSets

''' <summary>
''' A place of their own for the entry form's tests: a root folder for the .fit images that the
''' client settings point at while the test runs (the old setting comes back afterwards), a database
''' of their own on the chosen back end (PostgreSQL for SQL Server mode, a SQLite .mdb in the root for
''' Access mode) made from 006's schema, the logged-in user's DigiUser row and a client configuration.
''' </summary>
Public Class EntryTestSite
    Implements IDisposable

    Public Const DATABASE_NAME As String = "digistore_entry_test"
    Private Const CLIENT_KEY As String = "SOFTWARE\Calderia\DigitalStorageSystem\Client"

    Public ReadOnly Root As String
    Public ReadOnly User As ClsDigiUserDs
    Private ReadOnly mOldRoot As Object

    Public Sub New(ByVal source As ClsDigiUserDs.DataSourceTypeEnum)
        Root = TestTiff.TempPath("root")
        Directory.CreateDirectory(Root)
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(CLIENT_KEY)
            mOldRoot = key.GetValue("AccessDBPath")
            key.SetValue("AccessDBPath", Root)
        End Using
        If source = ClsDigiUserDs.DataSourceTypeEnum.SqlServer Then
            CreatePostgreSql(DATABASE_NAME)
        Else
            CreateSqlite(Path.Combine(Root, DATABASE_NAME & ".mdb"))
        End If

        ' The logged-in user as the start makes it, with the user's DigiUser row.
        User = New ClsDigiUserDs(ADMIN_NAME, ADMIN_PASSWORD, "Demo", "DigiStore", "(local)", DATABASE_NAME)
        User.DataSource = source
        User.Connection = New ClsConnectionMgrAp(source, "(local)", DATABASE_NAME).GetConnection(ADMIN_NAME, ADMIN_PASSWORD)
        DigiStore.Consumer.ModMain.GetDigiUserRow(User)

        ' The client configuration: feeder append, three index captions, user fields 1 and 2 shown.
        Dim configAp As New ClsClientConfigurationAp(User)
        Dim config As ClsClientConfigurationDs = configAp.GetClientConfiguration()
        Dim table As DataTable = config.Tables(config.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration))
        Dim row As DataRow = table.NewRow()
        For n As Integer = 1 To 10
            row("UserRef" & n & "Text") = "Field " & n
            row("UserRef" & n & "Visible") = If(n <= 2, 1, 0)
            row("UserRef" & n & "Style") = ClsClientConfigurationDs.DisplayStyleEnum.ListAndFreeText
            row("UserRef" & n & "Mandatory") = 0
        Next
        row("ScannerOption") = ClsClientConfigurationDs.ScannerOptionEnum.ADFFeederAppend
        row("AutoArchivePeriod") = ClsClientConfigurationDs.AutoArchivePeriodEnum.DISABLED
        row("Index1Text") = "Cabinet"
        row("Index2Text") = "Drawer"
        row("Index3Text") = "Folder"
        row("CreatedBy") = ADMIN_NAME : row("CreatedOn") = Now
        row("ModifiedBy") = ADMIN_NAME : row("ModifiedOn") = Now
        table.Rows.Add(row)
        configAp.UpdateClientConfiguration(config)
    End Sub

    ''' <summary>The document rows that the database holds now.</summary>
    Public Function Documents() As DataTable
        Dim ds As ClsDocumentDs = New ClsDocumentEntryAp(User).GetDigiDocumentMaster()
        Return ds.Tables(ds.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster))
    End Function

    ''' <summary>The pages of a document's .fit image, decrypted as the program opens it.</summary>
    Public Function Pages(ByVal recNum As Integer) As List(Of Bitmap)
        Dim dir As String = TestTiff.TempPath("open")
        Directory.CreateDirectory(dir)
        Dim entryAp As New ClsDocumentEntryAp(User)
        Dim ds As ClsDocumentDs = entryAp.GetDigiDocumentMaster(recNum)
        entryAp.ImportDocumentToLocalWorkspace(ds, dir, True)
        Dim guid As String = CStr(ds.Tables(0).Rows(0)(ds.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid)))
        Return ReadPages(Path.Combine(dir, guid & ".tif"))
    End Function

    ''' <summary>Each page of a TIFF file as a bitmap of its own.</summary>
    Public Shared Function ReadPages(ByVal file As String) As List(Of Bitmap)
        Dim result As New List(Of Bitmap)
        Using img As Image = Image.FromStream(New MemoryStream(IO.File.ReadAllBytes(file)))
            For i As Integer = 0 To img.GetFrameCount(Imaging.FrameDimension.Page) - 1
                img.SelectActiveFrame(Imaging.FrameDimension.Page, i)
                result.Add(New Bitmap(img))
            Next
        End Using
        Return result
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("DIGIDOC_SCANNER_SOURCE", Nothing)
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(CLIENT_KEY)
            If mOldRoot Is Nothing Then key.DeleteValue("AccessDBPath", False) Else key.SetValue("AccessDBPath", mOldRoot)
        End Using
    End Sub
End Class
