' Declares the controls of a Windows Forms window as event-bound fields: two tab pages, a toolbar,
' three list views and several date combo boxes with buttons beside them. It also keeps the user
' data set handed to the constructor. The constructor builds the controls with InitializeComponent
' first and only then stores the data set, so anything that reads the set must run after
' construction. A Boolean backing field is exposed read-only, so calling code can read the flag
' but only this class can set it. Dispose releases the designer's component container and then
' lets the base form clean up.
Partial Friend Class FrmBackupCo
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles clauses bind to these fields, so assigning a
    ''' different control to a field moves those handlers onto the new control.
    ''' </summary>
    Friend WithEvents lblCreatedDateTo As System.Windows.Forms.Label
    Friend WithEvents lblLastModifiedDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblLastModifiedDateTo As System.Windows.Forms.Label
    Friend WithEvents lblDocumentDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblDocumentName As System.Windows.Forms.Label
    Friend WithEvents PanelBackupSearch As System.Windows.Forms.Panel
    Friend WithEvents lblDocumentDateTo As System.Windows.Forms.Label
    ''' <summary>
    ''' A ToolBar raises a single ButtonClick event for all its buttons, so handlers must compare
    ''' the clicked button against the ToolBarButton fields to decide what to do.
    ''' </summary>
    Friend WithEvents ToolBarMain As System.Windows.Forms.ToolBar
    Friend WithEvents lblOwnerName As System.Windows.Forms.Label
    Friend WithEvents ToolBarButtonBackupRestore As System.Windows.Forms.ToolBarButton
    Friend WithEvents pnSearchByFieldContent As System.Windows.Forms.Panel
    Friend WithEvents ToolBarButtonSep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonRemove As System.Windows.Forms.ToolBarButton
    Friend WithEvents cboDocumentDateTo As System.Windows.Forms.ComboBox
    Friend WithEvents ToolBarButtonAdd As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnGetDocumentDateTo As System.Windows.Forms.Button
    Friend WithEvents ToolBarButtonSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents cboDocumentDateFrom As System.Windows.Forms.ComboBox
    Friend WithEvents gbRemove As System.Windows.Forms.GroupBox
    Friend WithEvents btnGetDocumentDateFrom As System.Windows.Forms.Button
    Friend WithEvents gbAdd As System.Windows.Forms.GroupBox
    Friend WithEvents lblIndex1 As System.Windows.Forms.Label
    Friend WithEvents lstvwDocumentToBeBackuped As System.Windows.Forms.ListView
    Friend WithEvents lblIndex2 As System.Windows.Forms.Label
    Friend WithEvents gbMain2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblIndex3 As System.Windows.Forms.Label
    Friend WithEvents btnRemoveToBeRestored As System.Windows.Forms.Button
    Friend WithEvents PanelRightButton As System.Windows.Forms.Panel
    Friend WithEvents btnRestoreFromBackup As System.Windows.Forms.Button
    Friend WithEvents PanelRight As System.Windows.Forms.Panel
    Friend WithEvents btnClose2 As System.Windows.Forms.Button
    Friend WithEvents PanelLeftButton As System.Windows.Forms.Panel
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents PanelLeft As System.Windows.Forms.Panel
    Friend WithEvents btnSelectAllToBeRestored As System.Windows.Forms.Button
    Friend WithEvents btnUnselectAllToBeRestored As System.Windows.Forms.Button
    Friend WithEvents btnSelectAllAvailableBackup As System.Windows.Forms.Button
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents btnUnselectAllAvailableBackup As System.Windows.Forms.Button
    Friend WithEvents PanelDoc As System.Windows.Forms.Panel
    Friend WithEvents lstvwDocumentToBeRestored As System.Windows.Forms.ListView
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents lstvwDocumentAvailableBackup As System.Windows.Forms.ListView
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents TabControlMain As System.Windows.Forms.TabControl
    Friend WithEvents txtRestoreFrom As System.Windows.Forms.TextBox
    Friend WithEvents chkSearchWithin2 As System.Windows.Forms.CheckBox
    Friend WithEvents btnBrowseRestoreFrom As System.Windows.Forms.Button
    Friend WithEvents chkSearchWithin As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    ''' <summary>
    ''' One ToolTip component serves every control; each control's text is registered on this
    ''' component rather than stored on the control itself.
    ''' </summary>
    Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblListOfDocToBackup As System.Windows.Forms.Label
    Friend WithEvents btnSelectAllBackup As System.Windows.Forms.Button
    Friend WithEvents btnUnselectAllBackup As System.Windows.Forms.Button
    Friend WithEvents gbButtonBackup As System.Windows.Forms.GroupBox
    Friend WithEvents chkDeleteBackedDocument As System.Windows.Forms.CheckBox
    Friend WithEvents gbClose As System.Windows.Forms.GroupBox
    Friend WithEvents txtBackupTo As System.Windows.Forms.TextBox
    Friend WithEvents btnShowAll As System.Windows.Forms.Button
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents btnBackup As System.Windows.Forms.Button
    Friend WithEvents TabPageRestore As System.Windows.Forms.TabPage
    Friend WithEvents TabPageBackup As System.Windows.Forms.TabPage
    Friend WithEvents lblLsitOfNormalDoc As System.Windows.Forms.Label
    Friend WithEvents chkShowArchive As System.Windows.Forms.CheckBox
    Friend WithEvents gbOption As System.Windows.Forms.GroupBox
    Friend WithEvents btnUnselectAll As System.Windows.Forms.Button
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents lblCreatedDateFrom As System.Windows.Forms.Label
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    ''' <summary>
    ''' List views and toolbar buttons that share this ImageList refer to pictures by index or key,
    ''' so reordering its images changes what those controls display.
    ''' </summary>
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents lblKeyword As System.Windows.Forms.Label
    Friend WithEvents cboCreatedDateTo As System.Windows.Forms.ComboBox
    Friend WithEvents cboLastModifiedDateFrom As System.Windows.Forms.ComboBox
    Friend WithEvents cboLastModifiedDateTo As System.Windows.Forms.ComboBox
    Friend WithEvents btnCreatedFromDate As System.Windows.Forms.Button
    Friend WithEvents btnCreatedToDate As System.Windows.Forms.Button
    Friend WithEvents btnModifiedFromDate As System.Windows.Forms.Button
    Friend WithEvents btnModifiedToDate As System.Windows.Forms.Button
    Friend WithEvents gbMain As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' The argument is stored without any check, so passing Nothing leaves the field Nothing until
    ''' something else assigns it.
    ''' </summary>
    Public Sub New(ByVal vdsDigiUser As DataSets.ClsDigiUserDs)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Load builds the configuration and the lists from this user data set.
        mdsDigiUser = vdsDigiUser
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, not during finalization, so the
        ' managed container is released only then.
        If disposing Then
            ' The container is only created when the designer adds components that need one, so it
            ' can be Nothing here.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs whether or not disposing is True, so the base form always gets to release its
        ' own resources, including its child controls.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

#Region " Member variables and Enums "

    ''' <summary>
    ''' Set only in the constructor in this code, so it is Nothing on any path that runs before the
    ''' constructor body finishes.
    ''' </summary>
    Private mdsDigiUser As DataSets.ClsDigiUserDs
    Private mdsClientConfig As DataSets.ClsClientConfigurationDs

    ''' <summary>
    ''' A Boolean field starts as False, so the property reports False unless code in this class
    ''' sets it.
    ''' </summary>
    Private mblnDocumentDeletedAfterBackup As Boolean

    ''' <summary>
    ''' True after a backup that deleted the documents it backed up; the main window then refreshes
    ''' its list.
    ''' </summary>
    Public ReadOnly Property DocumentDeletedAfterBackup() As Boolean
        Get
            ' The property has no setter, so outside code can only observe the value. Any change
            ' must come from inside the class by assigning the backing field directly.
            Return mblnDocumentDeletedAfterBackup
        End Get
    End Property

#End Region

End Class
