Partial Friend Class FrmConfigurationClientCo
    Inherits System.Windows.Forms.Form

    'Declarations

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Keeps the reference it is given, not a copy, and does not check it for Nothing.
    ''' </summary>
    Public Sub New(ByVal vdsDigiUser As DigiStore.DataSets.ClsDigiUserDs)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        mdsDigiUser = vdsDigiUser

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, never from the finalizer path.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

#End Region

    Private Sub FrmConfigurationClientCo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try

            PopulateClientConfiguration()

            txtDigiRoot.BackColor = Drawing.Color.AliceBlue

            ' Cleared only after PopulateClientConfiguration and the colour change, so the form
            ' opens with no pending change even if loading the controls set this flag.
            mblnChange = False

        Finally

            ' Runs in Finally so the default cursor comes back even when loading throws; the
            ' exception still propagates to the caller.
            Cursor.Current = Cursors.Default

        End Try


    End Sub

End Class
