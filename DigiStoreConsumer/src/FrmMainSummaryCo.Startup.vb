' Hosts the main summary window, which opens document entry screens and the client and server
' configuration screens. The constructor stores the user dataset in mdsDigiUser, and every later
' call passes it on. Load then prepares defaults, runs the auto-archive and reads the client
' configuration into mdsClientConfig. New and Edit each check that a client configuration exists
' before opening FrmEntryCo. Client configuration is refused while mcolAccessedDigiDocGuid holds
' any entry. After a successful save it reloads mdsClientConfig and refreshes the list columns.
Option Strict On
Imports DigiStore.DataSets
Imports DigiStore.Application

Partial Friend Class FrmMainSummaryCo
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Sets the status bar text, so the status bar must have at least two panels or construction
    ''' throws.
    ''' </summary>
    Public Sub New(ByVal vdsDigiUser As ClsDigiUserDs)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mdsDigiUser = vdsDigiUser

        'Purposes: keep track the accessed DigiDocGuid
        mcolAccessedDigiDocGuid = New ArrayList

        StatusBarMain.Panels(0).Text = "Calderia Digital Document"
        StatusBarMain.Panels(1).Text = "User ID : " & mdsDigiUser.UserID.ToString
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub


    ''' <summary>
    ''' Hides the base Show so the form always opens modally and the caller waits until it closes.
    ''' The hiding applies only when the call is made through a FrmMainSummaryCo reference.
    ''' </summary>
    Public Overloads Sub Show()

        Me.ShowDialog()

    End Sub

    Private Sub FrmDigiDocumentSummaryCo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The wait cursor is reset in the Finally block, so it is restored even when a step fails.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The steps share one Try block, so an exception stops all the steps after it. For
        ' example, if auto-archiving throws, the configuration is not read and the list view
        ' columns are not set up.
        Try
            Call InsertDefaultValueForFirstTimeUse()

            Dim oArchiveAp As New ClsArchiveAp(mdsDigiUser)
            Call oArchiveAp.AutoArchiveForUserDefinedPeriod()

            mdsClientConfig = New ClsClientConfigurationAp(mdsDigiUser).GetClientConfiguration
            Call PopulateUserDefine()

            Call InitDocumentListViewColumn()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try


    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Call CreateNewDocument()
    End Sub

    ''' <summary>
    ''' Opens the entry screen modelessly with this form as owner, so several entry screens can be
    ''' open together.
    ''' </summary>
    Private Sub CreateNewDocument()

        Const CONST_Success As Boolean = True

        Try
            Dim oClientConfigurationAp As New ClsClientConfigurationAp(mdsDigiUser)
            If oClientConfigurationAp.CanFindClientConfiguration = CONST_Success Then
                Dim objEntryDigiDocumentCo As New FrmEntryCo(mdsDigiUser)
                objEntryDigiDocumentCo.Show(Me)
            Else
                MessageBox.Show("The client configuration is not found. Please go to Tools -> Configuration -> Client menu to configure.", "Configuration Not Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Call EditDocument()
    End Sub

    Private Sub EditDocument()

        Const CONST_Success As Boolean = True

        Try
            ' Only the first selected row is used when several rows are selected.
            If Me.lstvwDocument.SelectedIndices.Count > 0 Then
                Dim oClientConfigurationAp As New ClsClientConfigurationAp(mdsDigiUser)
                If oClientConfigurationAp.CanFindClientConfiguration = CONST_Success Then
                    ' A False result from ModifyDocument is reported as the document being open in
                    ' another viewer, and nothing is opened.
                    If Me.ModifyDocument(Me.lstvwDocument.Items(Me.lstvwDocument.SelectedIndices(0)).SubItems(DocumentListViewColumnEnum.DocGuid).Text) = CONST_Success Then
                        ' The record number is read from the list view text. Non-numeric text
                        ' makes CInt throw, and the Catch below shows that error.
                        Dim lngDigiId As Integer = CInt(Me.lstvwDocument.Items(Me.lstvwDocument.SelectedIndices(0)).SubItems(DocumentListViewColumnEnum.RecNum).Text)

                        Dim oArchiveAp As New ClsArchiveAp(mdsDigiUser)
                        ' The document is unarchived before its entry screen opens.
                        Call oArchiveAp.UnArchiveDigiDocument(lngDigiId)

                        Dim objEntryDigiDocumentCo As New FrmEntryCo(mdsDigiUser, lngDigiId, False)
                        objEntryDigiDocumentCo.Show(Me)
                    Else
                        MessageBox.Show("The document has been openned in other viewer. ", "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("The client configuration is not found. Please go to Tools -> Configuration -> Client menu to configure.", "Configuration Not Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox.Show("Please select a document to edit.", "Configuration", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.lstvwDocument.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try

    End Sub

    Private Sub mnuConfigCleint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConfigCleint.Click
        Call ConfigureClient()
    End Sub

    ''' <summary>
    ''' Guards the client configuration screen in two ways. It first checks for open entry screens,
    ''' then checks the optional password stored in the registry.
    ''' </summary>
    Private Sub ConfigureClient()

        Const CONST_Success As Boolean = True

        Try
            If Me.mcolAccessedDigiDocGuid.Count = 0 Then

                Dim oClientRegistry As New ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
                Dim blnRegistrySuccess As Boolean = False
                ' An empty stored value means no password has been configured, so the screen opens
                ' without a prompt.
                Dim strActivateKeyRegistry As String = oClientRegistry.Read("AccessKey")
                If strActivateKeyRegistry = String.Empty Then
                    'No Active Key configuration
                    blnRegistrySuccess = True
                Else
                    Dim objFrmInputDialog As New FrmInputDialogCo
                    Dim strActiveKey As String
                    ' If the dialog does not return True, for example when it is cancelled,
                    ' blnRegistrySuccess stays False and the method ends without a message.
                    If objFrmInputDialog.ShowDialog("Please enter your password.", strActiveKey, FrmInputDialogCo.InputTypeEnum.String, True, "Enter Password", "") = CONST_Success Then
                        ' StrComp returns 0 only for equal strings. Under the default binary
                        ' comparison this check is case-sensitive.
                        If StrComp(strActivateKeyRegistry, strActiveKey) = 0 Then
                            blnRegistrySuccess = True
                        Else
                            MessageBox.Show("Invalid Password. The password is required to enter this screen.", "Invalid Password", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            blnRegistrySuccess = False
                        End If
                    End If
                    objFrmInputDialog.Dispose()
                End If

                If blnRegistrySuccess = CONST_Success Then
                    ' Lets pending window messages be handled before the configuration form opens.
                    System.Windows.Forms.Application.DoEvents()

                    Dim objFrmConfigClientCo As New FrmConfigurationClientCo(mdsDigiUser)
                    objFrmConfigClientCo.ShowDialog()
                    'Reload the config after FrmSignDigiDocConfigCl
                    mdsClientConfig = New ClsClientConfigurationAp(mdsDigiUser).GetClientConfiguration
                    Call PopulateUserDefine()
                    Call UpdateDocumentListViewColumn()

                End If

            Else
                MessageBox.Show("There is at least one Digi Document Entry screen is active, please close all the Digi Document Entry screen and try again. ", "Configure Client", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try



    End Sub

    Private Sub mnuConfigServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConfigServer.Click
        Call ConfigureServer()
    End Sub

    ''' <summary>
    ''' Unlike the client screen, the server configuration screen opens without a password check or
    ''' an open-entry check.
    ''' </summary>
    Private Sub ConfigureServer()

        Try
            Dim objFrmConfigServerCo As New FrmConfigurationServerCo
            objFrmConfigServerCo.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub mnuAboutDigiDocument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAboutDigiDocument.Click
        Try
            Dim objAboutCo As New FrmAboutCo
            objAboutCo.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
