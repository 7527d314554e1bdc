''' <summary>
''' A modal dialog that shows a document already in the database next to the matching document from
''' a backup, and asks the user to replace it, add it, skip it or cancel. The constructor stores
''' both sets of details, and the Load handler composes them into the message. Each button handler
''' records the choice in menumRestoreButtonOption, sets mblnGetResponce and then closes the form.
''' Show and ShowDialog both open the form modally and return the recorded choice. The Closing
''' handler cancels any close attempt made before a button has set mblnGetResponce.
''' </summary>
Friend Class FrmRestoreConfirmationCo

#Region " Constructor "

    ''' <summary>
    ''' The six values are only copied into fields here. They are read later, when the Load event
    ''' builds the message text.
    ''' </summary>
    Public Sub New(ByVal vstrDBOwnerName As String, ByVal vstrDBDocumentName As String, ByVal vdtDBLastModified As Date, ByVal vstrBackupOwnerName As String, ByVal vstrBackupDocumentName As String, ByVal vdtBackupLastModified As Date)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mstrDBOwnerName = vstrDBOwnerName
        mstrDBDocumentName = vstrDBDocumentName
        mdtDBLastModified = vdtDBLastModified
        mstrBackupOwnerName = vstrBackupOwnerName
        mstrBackupDocumentName = vstrBackupDocumentName
        mdtBackupLastModified = vdtBackupLastModified
    End Sub

#End Region

#Region "Declarations"
#Region "DB Place Declarations"
    Private mstrDBOwnerName As String
    Private mstrDBDocumentName As String
    Private mdtDBLastModified As Date
#End Region
#Region "Backuped Place Declarations"
    Private mstrBackupOwnerName As String
    Private mstrBackupDocumentName As String
    Private mdtBackupLastModified As Date
#End Region
    ''' <summary>
    ''' This is the gate checked by the Closing handler. Each button handler sets it to True just
    ''' before calling Close, which lets that close go through.
    ''' </summary>
    Private mblnGetResponce As Boolean = False

    ''' <summary>
    ''' Show and ShowDialog return this value. It starts as None and is overwritten by whichever
    ''' button handler closes the form.
    ''' </summary>
    Private menumRestoreButtonOption As RestoreButtonOptionEnum = RestoreButtonOptionEnum.None
#End Region

#Region "Properties & Methods"
    ''' <summary>
    ''' No code in this form assigns None. It is only the initial value of menumRestoreButtonOption.
    ''' </summary>
    Enum RestoreButtonOptionEnum
        None
        Replace
        ReplaceToAll
        Add
        AddToAll
        Skip
        SkipToAll
        Cancel
    End Enum

    ''' <summary>
    ''' This hides the base, non-blocking Show, but it still calls ShowDialog. The caller therefore
    ''' blocks until the form closes and then receives the choice.
    ''' </summary>
    Public Overloads Function Show() As RestoreButtonOptionEnum
        MyBase.ShowDialog()
        Return menumRestoreButtonOption
    End Function

    Public Overloads Function ShowDialog() As RestoreButtonOptionEnum
        MyBase.ShowDialog()
        Return menumRestoreButtonOption
    End Function
#End Region

#Region "Event Handlers"
    Private Sub FrmRestoreConfirmationCo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The dates are joined in with their default string conversion, so their format follows
        ' the current culture. Both document names are wrapped in double quotes.
        txtTitle.Text = "The digi document database already contains the same document. " & vbCrLf & vbCrLf & "Would you like to replace the existing document " & vbCrLf & _
            ControlChars.Tab & "Document Name : " & """" & mstrDBDocumentName & """" & vbCrLf & _
            ControlChars.Tab & "Owner Name : " & mstrDBOwnerName & vbCrLf & _
            ControlChars.Tab & "Last Modified On : " & mdtDBLastModified & vbCrLf & vbCrLf & _
            "with this one? " & vbCrLf & _
            ControlChars.Tab & "Document Name : " & """" & mstrBackupDocumentName & """" & vbCrLf & _
            ControlChars.Tab & "Owner Name : " & mstrBackupOwnerName & vbCrLf & _
            ControlChars.Tab & "Last Modified On : " & mdtBackupLastModified & vbCrLf & vbCrLf & _
            "or add it as a new document?"
        txtTitle.BackColor = Color.AliceBlue
    End Sub

    Private Sub btnReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplace.Click
        mblnGetResponce = True
        menumRestoreButtonOption = RestoreButtonOptionEnum.Replace
        ' The flag must be set before Close is called. Otherwise the Closing handler would cancel
        ' the close and the form would stay open.
        Close()
    End Sub

    Private Sub btnReplaceToAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplaceToAll.Click
        mblnGetResponce = True
        menumRestoreButtonOption = RestoreButtonOptionEnum.ReplaceToAll
        Close()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        mblnGetResponce = True
        menumRestoreButtonOption = RestoreButtonOptionEnum.Add
        Close()
    End Sub

    Private Sub btnAddToAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddToAll.Click
        mblnGetResponce = True
        menumRestoreButtonOption = RestoreButtonOptionEnum.AddToAll
        Close()
    End Sub

    Private Sub btnSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSkip.Click
        mblnGetResponce = True
        menumRestoreButtonOption = RestoreButtonOptionEnum.Skip
        Close()
    End Sub

    Private Sub btnSkipToAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSkipToAll.Click
        mblnGetResponce = True
        menumRestoreButtonOption = RestoreButtonOptionEnum.SkipToAll
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The cancel choice is only recorded after the user confirms it. If the user answers No,
        ' the flag stays False and the dialog stays open.
        If MessageBox.Show("Are you sure you want to cancel the restore?", "Cancel Restore", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            mblnGetResponce = True
            menumRestoreButtonOption = RestoreButtonOptionEnum.Cancel
            Close()
        End If
    End Sub

    Private Sub FrmRestoreConfirmationCo_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Any close attempt made before a button sets the flag is cancelled here, including one
        ' from the window's close box.
        If mblnGetResponce = False Then e.Cancel = True
    End Sub

    Private Sub txtTitle_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitle.MouseEnter
        ' The tooltip is reset to the full message text on every hover.
        ToolTipMain.SetToolTip(txtTitle, txtTitle.Text)
    End Sub
#End Region
End Class
