' Builds and fills a document search form with two list views: a main list and an archive list. On
' load it fetches the client configuration, calls the user-defined setup and the column setup for
' both lists, then fills both lists with the full document master. Four date buttons and a shared
' Validating handler put dates into the criteria boxes in dd-MMM-yyyy form. The field and keyword
' search buttons either reload the main list with criteria strings built from the boxes, or offer
' to show every document when nothing was entered. The user dataset given to the constructor is
' passed to every application-layer object the form creates.
Imports System.Drawing.Printing
Imports DigiStore.DataSets
Imports System.Data.SqlTypes

Partial Friend Class FrmArchiveCo
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
    Public Sub New(ByVal vdsDigiUser As ClsDigiUserDs)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Stored only after InitializeComponent, and read later by the Load handler and every
        ' populate routine, so the form must be built through this constructor with that dataset.
        mdsDigiUser = vdsDigiUser

        'Add any initialization after the InitializeComponent() call
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit dispose; the base call runs in both
        ' cases.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

    Private Sub FrmDigiDocumentArchiveCo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The wait cursor covers all the loading steps below; the Finally restores it even when a
        ' step throws.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' There is no Catch here, so an exception from any step leaves Load after the cursor is
        ' reset.
        Try
            Dim loClientConfiguration As New Application.ClsClientConfigurationAp(mdsDigiUser)
            ' The configuration dataset is assigned before any of the calls below run, so each of
            ' them sees the current value of mdsClientConfig.
            mdsClientConfig = loClientConfiguration.GetClientConfiguration

            Call PopulateUserDefine()

            Call InitDocumentListViewColumn()
            Call InitDocumentListViewColumnArchive()

            ' Both lists load the same unfiltered master data, each through its own display
            ' routine.
            Call PopulateDigiDocumentData()
            Call PopulateDigiDocumentDataArchive()
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub btnCreatedFromDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreatedFromDate.Click
        Dim frm As New FrmDateTimeCo()
        Dim dtResult As Object
        ' The dialog's return value is held as Object and checked only for Nothing before CDate
        ' turns it into the text shown in the box.
        dtResult = frm.ShowDialog()
        If Not dtResult Is Nothing Then
            ' dd-MMM-yyyy gives a two-digit day, an abbreviated month name and a four-digit year,
            ' matching the form the Validating handler writes.
            cboCreatedDateFrom.Text = Format(CDate(dtResult), "dd-MMM-yyyy")
        End If
    End Sub

    Private Sub btnCreatedToDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreatedToDate.Click
        Dim frm As New FrmDateTimeCo()
        Dim dtResult As Object
        dtResult = frm.ShowDialog()
        If Not dtResult Is Nothing Then
            Me.cboCreatedDateTo.Text = Format(CDate(dtResult), "dd-MMM-yyyy")
        End If
    End Sub

    Private Sub btnModifiedFromDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifiedFromDate.Click
        Dim frm As New FrmDateTimeCo()
        Dim dtResult As Object
        dtResult = frm.ShowDialog()
        If Not dtResult Is Nothing Then
            Me.cboLastModifiedDateFrom.Text = Format(CDate(dtResult), "dd-MMM-yyyy")
        End If
    End Sub

    Private Sub btnModifiedToDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifiedToDate.Click
        Dim frm As New FrmDateTimeCo()
        Dim dtResult As Object
        dtResult = frm.ShowDialog()
        If Not dtResult Is Nothing Then
            Me.cboLastModifiedDateTo.Text = Format(CDate(dtResult), "dd-MMM-yyyy")
        End If
    End Sub
    ''' <summary>
    ''' One handler serves all six date boxes; an empty box passes with no check, so date criteria
    ''' stay optional.
    ''' </summary>
    Private Sub cboDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboCreatedDateFrom.Validating, cboCreatedDateTo.Validating, cboLastModifiedDateFrom.Validating, cboLastModifiedDateTo.Validating, cboDocumentDateFrom.Validating, cboDocumentDateTo.Validating
        Dim vcboText As ComboBox = CType(sender, ComboBox)
        If vcboText.Text <> String.Empty Then
            If Not IsDate(vcboText.Text) Then
                ' A failed check warns and keeps the focus in the box until the date is valid.
                MessageBox.Show("Invalid date format.", "Date", MessageBoxButtons.OK, MessageBoxIcon.Information)
                vcboText.Focus()
                e.Cancel = True
            Else
                ' A valid entry is rewritten in the shared dd-MMM-yyyy form, so other formats the
                ' current culture's IsDate accepts are normalised on leaving the box.
                vcboText.Text = Format(CDate(vcboText.Text), "dd-MMM-yyyy")
            End If
        End If
    End Sub

    Private Sub btnSearchByField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchByField.Click
        Dim lstrFirstSearchCriteria As String
        Dim lstrSecondSearchCriteria As String

        ' The check uses And, not AndAlso, so all 21 box texts are read, and the prompt appears
        ' only when every one of them is empty.
        Try
            'If the text is empty or dont have any selected item.
            'Even the dropdownlist cannot keying character outside.

            If cboOwnerName.Text = String.Empty And _
                    cboIndex1.Text = String.Empty And _
                    cboIndex2.Text = String.Empty And _
                    cboDocumentName.Text = String.Empty And _
                    cboDocumentDateFrom.Text = String.Empty And _
                    cboDocumentDateTo.Text = String.Empty And _
                    cboIndex3.Text = String.Empty And _
                    cboUserDefined1.Text = String.Empty And _
                    cboUserDefined2.Text = String.Empty And _
                    cboUserDefined3.Text = String.Empty And _
                    cboUserDefined4.Text = String.Empty And _
                    cboUserDefined5.Text = String.Empty And _
                    cboUserDefined6.Text = String.Empty And _
                    cboUserDefined7.Text = String.Empty And _
                    cboUserDefined8.Text = String.Empty And _
                    cboUserDefined9.Text = String.Empty And _
                    cboUserDefined10.Text = String.Empty And _
                    cboCreatedDateFrom.Text = String.Empty And _
                    cboCreatedDateTo.Text = String.Empty And _
                    cboLastModifiedDateFrom.Text = String.Empty And _
                    cboLastModifiedDateTo.Text = String.Empty Then

                ' Yes reloads the whole master list through the parameterless overload; No leaves
                ' the list as it is and exits, and the Finally still resets the cursor.
                If MessageBox.Show("Please enter at least one document field to search, or do you want to display all document? " & vbCrLf & "Please press <Yes> to display all document." _
                                    , "No Criteria", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = _
                                    Windows.Forms.DialogResult.Yes Then

                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    Call PopulateDigiDocumentData()
                Else
                    Exit Sub
                End If
            Else

                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                ' Both criteria strings are declared with no value and handed to the builder
                ' before being passed on to the filtered overload.
                Call GenerateSearchCriteriaByField(lstrFirstSearchCriteria, lstrSecondSearchCriteria)
                Call PopulateDigiDocumentData(lstrFirstSearchCriteria, lstrSecondSearchCriteria)

            End If

        Catch loException As Exception
            ' Any exception from building criteria or loading data is shown in a message box, so a
            ' failed search does not close the form.
            MessageBox.Show(loException.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub btnSerachByKeyword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSerachByKeyword.Click
        Dim lstrFirstSearchCriteria As String
        Dim lstrSecondSearchCriteria As String

        Try
            ' Same flow as the field search, but only the keyword box decides whether criteria
            ' exist.
            If cboKeyword.Text = String.Empty Then

                If MessageBox.Show("Please enter a keyword to search, or do you want to display all document? " & vbCrLf & "Please press <Yes> to display all document." _
                                    , "No Criteria", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = _
                                    Windows.Forms.DialogResult.Yes Then

                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    Call PopulateDigiDocumentData()
                Else
                    Exit Sub
                End If
            Else

                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                Call GenerateSearchCriteriaByKeyword(lstrFirstSearchCriteria, lstrSecondSearchCriteria)
                Call PopulateDigiDocumentData(lstrFirstSearchCriteria, lstrSecondSearchCriteria)

            End If

        Catch loException As Exception
            MessageBox.Show(loException.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    'Purpose   : Populate ListView with DigiDocument.
    Private Sub PopulateDigiDocumentData()

        ' Unfiltered load: the result goes to the display with no row count check, unlike the
        ' filtered overload below.
        Dim loDocumentEntry As New Application.ClsDocumentEntryAp(mdsDigiUser)
        Dim lds As ClsDocumentDs

        lds = loDocumentEntry.GetDigiDocumentMaster()
        '* 2. Display the data (Presentation Layer)
        Call DisplayDigiDocumentData(lds)
    End Sub

    'Purpose   : Populate ListView with DigiDocument.
    'Called by : btnSearchByKeyWord_Click
    '            btnSearchByField_Click
    Private Sub PopulateDigiDocumentData(ByVal vstrFirstSearchCriteria As String, ByVal vstrSecondSearchCriteria As String)

        Dim loDocumentEntry As New Application.ClsDocumentEntryAp(mdsDigiUser)
        Dim lds As ClsDocumentDs


        '* 1. Get the data from database (Application Layer)
        lds = loDocumentEntry.GetDigiDocumentMaster(vstrSecondSearchCriteria)
        '* 2. Display the data (Presentaiton Layer)
        If lds.Tables(lds.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows.Count <> 0 Then
            Call DisplayDigiDocumentData(lds)
        Else
            MessageBox.Show("No matched document is found. " & vbCrLf & "Please change your search criteria. ", "No Document Found", _
             MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    'Purpose   : Populate ListView with DigiDocument.
    Private Sub PopulateDigiDocumentDataArchive()

        ' Fetches the same unfiltered master data as the main list, but sends it to the archive
        ' display; Load is its only caller here, so the searches never refresh the archive list.
        Dim loDocumentEntry As New Application.ClsDocumentEntryAp(mdsDigiUser)
        Dim lds As ClsDocumentDs

        lds = loDocumentEntry.GetDigiDocumentMaster()
        '* 2. Display the data (Presentation Layer)
        Call DisplayDigiDocumentDataArchive(lds)
    End Sub

End Class
