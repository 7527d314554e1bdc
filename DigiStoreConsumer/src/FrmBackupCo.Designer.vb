Partial Class FrmBackupCo
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboCreatedDateFrom As System.Windows.Forms.ComboBox
    Friend WithEvents lblRestoreFrom As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined10 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined10 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined9 As System.Windows.Forms.ComboBox
    Friend WithEvents lblBackupTo As System.Windows.Forms.Label
    Friend WithEvents lblUserDefined9 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined8 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined8 As System.Windows.Forms.Label
    Friend WithEvents pnSearchByFieldButtom As System.Windows.Forms.Panel
    Friend WithEvents cboUserDefined7 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined7 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined1 As System.Windows.Forms.ComboBox
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents lblUserDefined1 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined6 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined6 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cboUserDefined5 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined5 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined4 As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblUserDefined4 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined3 As System.Windows.Forms.Label
    Friend WithEvents PanelRestoreRight As System.Windows.Forms.Panel
    Friend WithEvents cboUserDefined2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined2 As System.Windows.Forms.Label
    Friend WithEvents cboDocumentName As System.Windows.Forms.ComboBox
    Friend WithEvents PanelRestoreMain As System.Windows.Forms.Panel
    Friend WithEvents cboIndex3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboIndex2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboIndex1 As System.Windows.Forms.ComboBox
    Friend WithEvents PanelRestoreLeftButton As System.Windows.Forms.Panel
    Friend WithEvents cboOwnerName As System.Windows.Forms.ComboBox
    Friend WithEvents btnSearchByField As System.Windows.Forms.Button
    Friend WithEvents btnClearField As System.Windows.Forms.Button
    Friend WithEvents PanelRestoreLeft As System.Windows.Forms.Panel
    Friend WithEvents btnSerachByKeyword As System.Windows.Forms.Button
    Friend WithEvents btnClearKeyword As System.Windows.Forms.Button
    Friend WithEvents cboKeyword As System.Windows.Forms.ComboBox
    Friend WithEvents PanelRestoreDoc As System.Windows.Forms.Panel
    Friend WithEvents gbSearchByField As System.Windows.Forms.GroupBox
    Friend WithEvents gbSearchByKeyword As System.Windows.Forms.GroupBox
    Friend WithEvents lstvwDocument As System.Windows.Forms.ListView
    Friend WithEvents PanelDir As System.Windows.Forms.Panel
    Friend WithEvents gbButton As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents PanelMainDir As System.Windows.Forms.Panel

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolBarMain = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonAdd = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonRemove = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSep1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonBackupRestore = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSep2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblOwnerName = New System.Windows.Forms.Label
        Me.cboOwnerName = New System.Windows.Forms.ComboBox
        Me.lblIndex1 = New System.Windows.Forms.Label
        Me.cboIndex1 = New System.Windows.Forms.ComboBox
        Me.lblIndex2 = New System.Windows.Forms.Label
        Me.cboIndex2 = New System.Windows.Forms.ComboBox
        Me.lblIndex3 = New System.Windows.Forms.Label
        Me.cboIndex3 = New System.Windows.Forms.ComboBox
        Me.lblDocumentName = New System.Windows.Forms.Label
        Me.cboDocumentName = New System.Windows.Forms.ComboBox
        Me.lblDocumentDateFrom = New System.Windows.Forms.Label
        Me.cboDocumentDateFrom = New System.Windows.Forms.ComboBox
        Me.btnGetDocumentDateFrom = New System.Windows.Forms.Button
        Me.lblDocumentDateTo = New System.Windows.Forms.Label
        Me.cboDocumentDateTo = New System.Windows.Forms.ComboBox
        Me.btnGetDocumentDateTo = New System.Windows.Forms.Button
        Me.lblUserDefined1 = New System.Windows.Forms.Label
        Me.cboUserDefined1 = New System.Windows.Forms.ComboBox
        Me.lblUserDefined2 = New System.Windows.Forms.Label
        Me.cboUserDefined2 = New System.Windows.Forms.ComboBox
        Me.lblUserDefined3 = New System.Windows.Forms.Label
        Me.cboUserDefined3 = New System.Windows.Forms.ComboBox
        Me.lblUserDefined4 = New System.Windows.Forms.Label
        Me.cboUserDefined4 = New System.Windows.Forms.ComboBox
        Me.lblUserDefined5 = New System.Windows.Forms.Label
        Me.cboUserDefined5 = New System.Windows.Forms.ComboBox
        Me.lblUserDefined6 = New System.Windows.Forms.Label
        Me.cboUserDefined6 = New System.Windows.Forms.ComboBox
        Me.lblUserDefined7 = New System.Windows.Forms.Label
        Me.cboUserDefined7 = New System.Windows.Forms.ComboBox
        Me.lblUserDefined8 = New System.Windows.Forms.Label
        Me.cboUserDefined8 = New System.Windows.Forms.ComboBox
        Me.lblUserDefined9 = New System.Windows.Forms.Label
        Me.cboUserDefined9 = New System.Windows.Forms.ComboBox
        Me.lblUserDefined10 = New System.Windows.Forms.Label
        Me.cboUserDefined10 = New System.Windows.Forms.ComboBox
        Me.lblCreatedDateFrom = New System.Windows.Forms.Label
        Me.cboCreatedDateFrom = New System.Windows.Forms.ComboBox
        Me.btnCreatedFromDate = New System.Windows.Forms.Button
        Me.lblCreatedDateTo = New System.Windows.Forms.Label
        Me.cboCreatedDateTo = New System.Windows.Forms.ComboBox
        Me.btnCreatedToDate = New System.Windows.Forms.Button
        Me.lblLastModifiedDateFrom = New System.Windows.Forms.Label
        Me.cboLastModifiedDateFrom = New System.Windows.Forms.ComboBox
        Me.btnModifiedFromDate = New System.Windows.Forms.Button
        Me.lblLastModifiedDateTo = New System.Windows.Forms.Label
        Me.cboLastModifiedDateTo = New System.Windows.Forms.ComboBox
        Me.btnModifiedToDate = New System.Windows.Forms.Button
        Me.pnSearchByFieldContent = New System.Windows.Forms.Panel
        Me.chkSearchWithin = New System.Windows.Forms.CheckBox
        Me.btnSearchByField = New System.Windows.Forms.Button
        Me.btnClearField = New System.Windows.Forms.Button
        Me.pnSearchByFieldButtom = New System.Windows.Forms.Panel
        Me.gbSearchByField = New System.Windows.Forms.GroupBox
        Me.lblKeyword = New System.Windows.Forms.Label
        Me.cboKeyword = New System.Windows.Forms.ComboBox
        Me.chkSearchWithin2 = New System.Windows.Forms.CheckBox
        Me.btnSerachByKeyword = New System.Windows.Forms.Button
        Me.btnClearKeyword = New System.Windows.Forms.Button
        Me.gbSearchByKeyword = New System.Windows.Forms.GroupBox
        Me.PanelBackupSearch = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.lstvwDocument = New System.Windows.Forms.ListView
        Me.lblLsitOfNormalDoc = New System.Windows.Forms.Label
        Me.btnShowAll = New System.Windows.Forms.Button
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.btnUnselectAll = New System.Windows.Forms.Button
        Me.chkShowArchive = New System.Windows.Forms.CheckBox
        Me.gbButton = New System.Windows.Forms.GroupBox
        Me.PanelLeftButton = New System.Windows.Forms.Panel
        Me.PanelLeft = New System.Windows.Forms.Panel
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.btnAdd = New System.Windows.Forms.Button
        Me.gbAdd = New System.Windows.Forms.GroupBox
        Me.btnRemove = New System.Windows.Forms.Button
        Me.gbRemove = New System.Windows.Forms.GroupBox
        Me.PanelRightButton = New System.Windows.Forms.Panel
        Me.lstvwDocumentToBeBackuped = New System.Windows.Forms.ListView
        Me.lblListOfDocToBackup = New System.Windows.Forms.Label
        Me.btnSelectAllBackup = New System.Windows.Forms.Button
        Me.btnUnselectAllBackup = New System.Windows.Forms.Button
        Me.chkDeleteBackedDocument = New System.Windows.Forms.CheckBox
        Me.gbOption = New System.Windows.Forms.GroupBox
        Me.lblBackupTo = New System.Windows.Forms.Label
        Me.txtBackupTo = New System.Windows.Forms.TextBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.gbMain = New System.Windows.Forms.GroupBox
        Me.btnBackup = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.gbClose = New System.Windows.Forms.GroupBox
        Me.gbButtonBackup = New System.Windows.Forms.GroupBox
        Me.PanelRight = New System.Windows.Forms.Panel
        Me.PanelDoc = New System.Windows.Forms.Panel
        Me.PanelMain = New System.Windows.Forms.Panel
        Me.lblRestoreFrom = New System.Windows.Forms.Label
        Me.txtRestoreFrom = New System.Windows.Forms.TextBox
        Me.btnBrowseRestoreFrom = New System.Windows.Forms.Button
        Me.PanelDir = New System.Windows.Forms.Panel
        Me.gbMain2 = New System.Windows.Forms.GroupBox
        Me.PanelMainDir = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lstvwDocumentAvailableBackup = New System.Windows.Forms.ListView
        Me.Label10 = New System.Windows.Forms.Label
        Me.btnSelectAllAvailableBackup = New System.Windows.Forms.Button
        Me.btnUnselectAllAvailableBackup = New System.Windows.Forms.Button
        Me.btnRestore = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.PanelRestoreLeftButton = New System.Windows.Forms.Panel
        Me.PanelRestoreLeft = New System.Windows.Forms.Panel
        Me.Splitter3 = New System.Windows.Forms.Splitter
        Me.lstvwDocumentToBeRestored = New System.Windows.Forms.ListView
        Me.Label34 = New System.Windows.Forms.Label
        Me.btnSelectAllToBeRestored = New System.Windows.Forms.Button
        Me.btnUnselectAllToBeRestored = New System.Windows.Forms.Button
        Me.btnRemoveToBeRestored = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnRestoreFromBackup = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnClose2 = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PanelRestoreRight = New System.Windows.Forms.Panel
        Me.PanelRestoreDoc = New System.Windows.Forms.Panel
        Me.PanelRestoreMain = New System.Windows.Forms.Panel
        Me.TabPageBackup = New System.Windows.Forms.TabPage
        Me.TabPageRestore = New System.Windows.Forms.TabPage
        Me.TabControlMain = New System.Windows.Forms.TabControl
        Me.pnSearchByFieldContent.SuspendLayout()
        Me.pnSearchByFieldButtom.SuspendLayout()
        Me.gbSearchByField.SuspendLayout()
        Me.gbSearchByKeyword.SuspendLayout()
        Me.PanelBackupSearch.SuspendLayout()
        Me.gbButton.SuspendLayout()
        Me.PanelLeftButton.SuspendLayout()
        Me.PanelLeft.SuspendLayout()
        Me.gbAdd.SuspendLayout()
        Me.gbRemove.SuspendLayout()
        Me.PanelRightButton.SuspendLayout()
        Me.gbOption.SuspendLayout()
        Me.gbMain.SuspendLayout()
        Me.gbClose.SuspendLayout()
        Me.gbButtonBackup.SuspendLayout()
        Me.PanelRight.SuspendLayout()
        Me.PanelDoc.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.PanelDir.SuspendLayout()
        Me.gbMain2.SuspendLayout()
        Me.PanelMainDir.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.PanelRestoreLeftButton.SuspendLayout()
        Me.PanelRestoreLeft.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelRestoreRight.SuspendLayout()
        Me.PanelRestoreDoc.SuspendLayout()
        Me.PanelRestoreMain.SuspendLayout()
        Me.TabPageBackup.SuspendLayout()
        Me.TabPageRestore.SuspendLayout()
        Me.TabControlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolBarMain
        '
        Me.ToolBarMain.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBarMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonAdd, Me.ToolBarButtonRemove, Me.ToolBarButtonSep1, Me.ToolBarButtonBackupRestore, Me.ToolBarButtonSep2, Me.ToolBarButtonClose})
        Me.ToolBarMain.DropDownArrows = True
        Me.ToolBarMain.ImageList = Me.ImageList
        Me.ToolBarMain.Name = "ToolBarMain"
        Me.ToolBarMain.ShowToolTips = True
        Me.ToolBarMain.Size = New System.Drawing.Size(1000, 42)
        Me.ToolBarMain.TabIndex = 0
        Me.ToolBarMain.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'ToolBarButtonAdd
        '
        Me.ToolBarButtonAdd.Tag = 1
        Me.ToolBarButtonAdd.Text = "Add"
        Me.ToolBarButtonAdd.ToolTipText = "Add to the list"
        '
        'ToolBarButtonRemove
        '
        Me.ToolBarButtonRemove.Tag = 2
        Me.ToolBarButtonRemove.Text = "Remove"
        Me.ToolBarButtonRemove.ToolTipText = "Remove from the list"
        '
        'ToolBarButtonSep1
        '
        Me.ToolBarButtonSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonBackupRestore
        '
        Me.ToolBarButtonBackupRestore.Tag = 3
        Me.ToolBarButtonBackupRestore.Text = "Backup / Restore"
        Me.ToolBarButtonBackupRestore.ToolTipText = "Backup"
        '
        'ToolBarButtonSep2
        '
        Me.ToolBarButtonSep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonClose
        '
        Me.ToolBarButtonClose.Tag = 4
        Me.ToolBarButtonClose.Text = "Close"
        Me.ToolBarButtonClose.ToolTipText = "Close"
        '
        'ImageList
        '
        Me.ImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'TabControlMain
        '
        Me.TabControlMain.TabPages.AddRange(New System.Windows.Forms.TabPage() {Me.TabPageBackup, Me.TabPageRestore})
        Me.TabControlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.SelectedIndex = 0
        Me.TabControlMain.Size = New System.Drawing.Size(1000, 600)
        Me.TabControlMain.TabIndex = 1
        '
        'TabPageRestore
        '
        Me.TabPageRestore.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelRestoreMain})
        Me.TabPageRestore.Name = "TabPageRestore"
        Me.TabPageRestore.Size = New System.Drawing.Size(992, 560)
        Me.TabPageRestore.TabIndex = 1
        Me.TabPageRestore.Text = "Restore"
        '
        'TabPageBackup
        '
        Me.TabPageBackup.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelMain})
        Me.TabPageBackup.Name = "TabPageBackup"
        Me.TabPageBackup.Size = New System.Drawing.Size(992, 560)
        Me.TabPageBackup.TabIndex = 0
        Me.TabPageBackup.Text = "Backup"
        '
        'PanelRestoreMain
        '
        Me.PanelRestoreMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelRestoreDoc, Me.Panel2, Me.PanelMainDir})
        Me.PanelRestoreMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelRestoreMain.Name = "PanelRestoreMain"
        Me.PanelRestoreMain.Size = New System.Drawing.Size(992, 560)
        Me.PanelRestoreMain.TabIndex = 0
        '
        'PanelRestoreDoc
        '
        Me.PanelRestoreDoc.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelRestoreRight, Me.Splitter3, Me.PanelRestoreLeft})
        Me.PanelRestoreDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelRestoreDoc.Name = "PanelRestoreDoc"
        Me.PanelRestoreDoc.Size = New System.Drawing.Size(992, 500)
        Me.PanelRestoreDoc.TabIndex = 0
        '
        'PanelRestoreRight
        '
        Me.PanelRestoreRight.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstvwDocumentToBeRestored, Me.Label34, Me.Panel1})
        Me.PanelRestoreRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelRestoreRight.Name = "PanelRestoreRight"
        Me.PanelRestoreRight.Size = New System.Drawing.Size(504, 500)
        Me.PanelRestoreRight.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox3, Me.GroupBox4, Me.GroupBox5})
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(504, 48)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnClose2})
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(90, 48)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = ""
        '
        'btnClose2
        '
        Me.btnClose2.Location = New System.Drawing.Point(8, 14)
        Me.btnClose2.Name = "btnClose2"
        Me.btnClose2.Size = New System.Drawing.Size(75, 24)
        Me.btnClose2.TabIndex = 0
        Me.btnClose2.Text = "Close"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnRestoreFromBackup})
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(96, 48)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = ""
        '
        'btnRestoreFromBackup
        '
        Me.btnRestoreFromBackup.Location = New System.Drawing.Point(8, 14)
        Me.btnRestoreFromBackup.Name = "btnRestoreFromBackup"
        Me.btnRestoreFromBackup.Size = New System.Drawing.Size(80, 24)
        Me.btnRestoreFromBackup.TabIndex = 0
        Me.btnRestoreFromBackup.Text = "Restore"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnSelectAllToBeRestored, Me.btnUnselectAllToBeRestored, Me.btnRemoveToBeRestored})
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(300, 48)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = ""
        '
        'btnRemoveToBeRestored
        '
        Me.btnRemoveToBeRestored.Location = New System.Drawing.Point(176, 14)
        Me.btnRemoveToBeRestored.Name = "btnRemoveToBeRestored"
        Me.btnRemoveToBeRestored.Size = New System.Drawing.Size(75, 24)
        Me.btnRemoveToBeRestored.TabIndex = 0
        Me.btnRemoveToBeRestored.Text = "<< Remove"
        '
        'btnUnselectAllToBeRestored
        '
        Me.btnUnselectAllToBeRestored.Location = New System.Drawing.Point(88, 14)
        Me.btnUnselectAllToBeRestored.Name = "btnUnselectAllToBeRestored"
        Me.btnUnselectAllToBeRestored.Size = New System.Drawing.Size(80, 24)
        Me.btnUnselectAllToBeRestored.TabIndex = 0
        Me.btnUnselectAllToBeRestored.Text = "Unselect All"
        '
        'btnSelectAllToBeRestored
        '
        Me.btnSelectAllToBeRestored.Location = New System.Drawing.Point(8, 14)
        Me.btnSelectAllToBeRestored.Name = "btnSelectAllToBeRestored"
        Me.btnSelectAllToBeRestored.Size = New System.Drawing.Size(75, 24)
        Me.btnSelectAllToBeRestored.TabIndex = 0
        Me.btnSelectAllToBeRestored.Text = "Select All"
        '
        'Label34
        '
        Me.Label34.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(300, 20)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "Documents to be restored"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstvwDocumentToBeRestored
        '
        Me.lstvwDocumentToBeRestored.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstvwDocumentToBeRestored.FullRowSelect = True
        Me.lstvwDocumentToBeRestored.HideSelection = False
        Me.lstvwDocumentToBeRestored.Name = "lstvwDocumentToBeRestored"
        Me.lstvwDocumentToBeRestored.Size = New System.Drawing.Size(300, 300)
        Me.lstvwDocumentToBeRestored.TabIndex = 0
        Me.lstvwDocumentToBeRestored.View = System.Windows.Forms.View.Details
        '
        'Splitter3
        '
        Me.Splitter3.Location = New System.Drawing.Point(480, 0)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(4, 500)
        Me.Splitter3.TabIndex = 1
        Me.Splitter3.TabStop = False
        '
        'PanelRestoreLeft
        '
        Me.PanelRestoreLeft.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstvwDocumentAvailableBackup, Me.Label10, Me.PanelRestoreLeftButton})
        Me.PanelRestoreLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelRestoreLeft.Name = "PanelRestoreLeft"
        Me.PanelRestoreLeft.Size = New System.Drawing.Size(480, 500)
        Me.PanelRestoreLeft.TabIndex = 0
        '
        'PanelRestoreLeftButton
        '
        Me.PanelRestoreLeftButton.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox2})
        Me.PanelRestoreLeftButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelRestoreLeftButton.Name = "PanelRestoreLeftButton"
        Me.PanelRestoreLeftButton.Size = New System.Drawing.Size(480, 48)
        Me.PanelRestoreLeftButton.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnSelectAllAvailableBackup, Me.btnUnselectAllAvailableBackup, Me.btnRestore})
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(480, 48)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = ""
        '
        'btnRestore
        '
        Me.btnRestore.Location = New System.Drawing.Point(176, 14)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(75, 24)
        Me.btnRestore.TabIndex = 0
        Me.btnRestore.Text = "Add >>"
        '
        'btnUnselectAllAvailableBackup
        '
        Me.btnUnselectAllAvailableBackup.Location = New System.Drawing.Point(88, 14)
        Me.btnUnselectAllAvailableBackup.Name = "btnUnselectAllAvailableBackup"
        Me.btnUnselectAllAvailableBackup.Size = New System.Drawing.Size(80, 24)
        Me.btnUnselectAllAvailableBackup.TabIndex = 0
        Me.btnUnselectAllAvailableBackup.Text = "Unselect All"
        '
        'btnSelectAllAvailableBackup
        '
        Me.btnSelectAllAvailableBackup.Location = New System.Drawing.Point(8, 14)
        Me.btnSelectAllAvailableBackup.Name = "btnSelectAllAvailableBackup"
        Me.btnSelectAllAvailableBackup.Size = New System.Drawing.Size(75, 24)
        Me.btnSelectAllAvailableBackup.TabIndex = 0
        Me.btnSelectAllAvailableBackup.Text = "Select All"
        '
        'Label10
        '
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(300, 20)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Documents in the backup"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstvwDocumentAvailableBackup
        '
        Me.lstvwDocumentAvailableBackup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstvwDocumentAvailableBackup.FullRowSelect = True
        Me.lstvwDocumentAvailableBackup.HideSelection = False
        Me.lstvwDocumentAvailableBackup.Name = "lstvwDocumentAvailableBackup"
        Me.lstvwDocumentAvailableBackup.Size = New System.Drawing.Size(300, 300)
        Me.lstvwDocumentAvailableBackup.TabIndex = 0
        Me.lstvwDocumentAvailableBackup.View = System.Windows.Forms.View.Details
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(992, 4)
        Me.Panel2.TabIndex = 1
        '
        'PanelMainDir
        '
        Me.PanelMainDir.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbMain2})
        Me.PanelMainDir.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMainDir.Name = "PanelMainDir"
        Me.PanelMainDir.Size = New System.Drawing.Size(992, 52)
        Me.PanelMainDir.TabIndex = 0
        '
        'gbMain2
        '
        Me.gbMain2.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelDir})
        Me.gbMain2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbMain2.Name = "gbMain2"
        Me.gbMain2.Size = New System.Drawing.Size(992, 52)
        Me.gbMain2.TabIndex = 0
        Me.gbMain2.TabStop = False
        Me.gbMain2.Text = ""
        '
        'PanelDir
        '
        Me.PanelDir.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblRestoreFrom, Me.txtRestoreFrom, Me.btnBrowseRestoreFrom})
        Me.PanelDir.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDir.Name = "PanelDir"
        Me.PanelDir.Size = New System.Drawing.Size(980, 36)
        Me.PanelDir.TabIndex = 0
        '
        'btnBrowseRestoreFrom
        '
        Me.btnBrowseRestoreFrom.Location = New System.Drawing.Point(506, 8)
        Me.btnBrowseRestoreFrom.Name = "btnBrowseRestoreFrom"
        Me.btnBrowseRestoreFrom.Size = New System.Drawing.Size(75, 24)
        Me.btnBrowseRestoreFrom.TabIndex = 0
        Me.btnBrowseRestoreFrom.Text = "Browse..."
        '
        'txtRestoreFrom
        '
        Me.txtRestoreFrom.Location = New System.Drawing.Point(100, 10)
        Me.txtRestoreFrom.Name = "txtRestoreFrom"
        Me.txtRestoreFrom.Size = New System.Drawing.Size(400, 20)
        Me.txtRestoreFrom.TabIndex = 1
        Me.txtRestoreFrom.Text = ""
        '
        'lblRestoreFrom
        '
        Me.lblRestoreFrom.Location = New System.Drawing.Point(8, 10)
        Me.lblRestoreFrom.Name = "lblRestoreFrom"
        Me.lblRestoreFrom.Size = New System.Drawing.Size(90, 21)
        Me.lblRestoreFrom.TabIndex = 0
        Me.lblRestoreFrom.Text = "Restore From :"
        Me.lblRestoreFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelMain
        '
        Me.PanelMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelDoc, Me.Splitter1, Me.PanelBackupSearch})
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(992, 560)
        Me.PanelMain.TabIndex = 0
        '
        'PanelDoc
        '
        Me.PanelDoc.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelRight, Me.Splitter2, Me.PanelLeft})
        Me.PanelDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDoc.Name = "PanelDoc"
        Me.PanelDoc.Size = New System.Drawing.Size(660, 560)
        Me.PanelDoc.TabIndex = 0
        '
        'PanelRight
        '
        Me.PanelRight.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstvwDocumentToBeBackuped, Me.lblListOfDocToBackup, Me.PanelRightButton, Me.gbButtonBackup})
        Me.PanelRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelRight.Name = "PanelRight"
        Me.PanelRight.Size = New System.Drawing.Size(540, 560)
        Me.PanelRight.TabIndex = 0
        '
        'gbButtonBackup
        '
        Me.gbButtonBackup.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnSelectAllBackup, Me.btnUnselectAllBackup, Me.gbOption, Me.gbMain, Me.btnBackup, Me.gbClose})
        Me.gbButtonBackup.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbButtonBackup.Name = "gbButtonBackup"
        Me.gbButtonBackup.Size = New System.Drawing.Size(540, 176)
        Me.gbButtonBackup.TabIndex = 0
        Me.gbButtonBackup.TabStop = False
        Me.gbButtonBackup.Text = ""
        '
        'gbClose
        '
        Me.gbClose.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnClose})
        Me.gbClose.Location = New System.Drawing.Point(104, 128)
        Me.gbClose.Name = "gbClose"
        Me.gbClose.Size = New System.Drawing.Size(92, 44)
        Me.gbClose.TabIndex = 0
        Me.gbClose.TabStop = False
        Me.gbClose.Text = ""
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(8, 14)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 24)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Close"
        '
        'btnBackup
        '
        Me.btnBackup.Location = New System.Drawing.Point(8, 138)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(90, 28)
        Me.btnBackup.TabIndex = 0
        Me.btnBackup.Text = "Backup"
        '
        'gbMain
        '
        Me.gbMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblBackupTo, Me.txtBackupTo, Me.btnBrowse})
        Me.gbMain.Location = New System.Drawing.Point(8, 82)
        Me.gbMain.Name = "gbMain"
        Me.gbMain.Size = New System.Drawing.Size(330, 44)
        Me.gbMain.TabIndex = 0
        Me.gbMain.TabStop = False
        Me.gbMain.Text = ""
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(250, 14)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(72, 24)
        Me.btnBrowse.TabIndex = 0
        Me.btnBrowse.Text = "Browse..."
        '
        'txtBackupTo
        '
        Me.txtBackupTo.Location = New System.Drawing.Point(80, 16)
        Me.txtBackupTo.Name = "txtBackupTo"
        Me.txtBackupTo.Size = New System.Drawing.Size(166, 20)
        Me.txtBackupTo.TabIndex = 1
        Me.txtBackupTo.Text = ""
        '
        'lblBackupTo
        '
        Me.lblBackupTo.Location = New System.Drawing.Point(8, 16)
        Me.lblBackupTo.Name = "lblBackupTo"
        Me.lblBackupTo.Size = New System.Drawing.Size(70, 21)
        Me.lblBackupTo.TabIndex = 0
        Me.lblBackupTo.Text = "Backup To :"
        Me.lblBackupTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbOption
        '
        Me.gbOption.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkDeleteBackedDocument})
        Me.gbOption.Location = New System.Drawing.Point(8, 40)
        Me.gbOption.Name = "gbOption"
        Me.gbOption.Size = New System.Drawing.Size(330, 40)
        Me.gbOption.TabIndex = 0
        Me.gbOption.TabStop = False
        Me.gbOption.Text = "Option"
        '
        'chkDeleteBackedDocument
        '
        Me.chkDeleteBackedDocument.Location = New System.Drawing.Point(8, 14)
        Me.chkDeleteBackedDocument.Name = "chkDeleteBackedDocument"
        Me.chkDeleteBackedDocument.Size = New System.Drawing.Size(300, 20)
        Me.chkDeleteBackedDocument.TabIndex = 0
        Me.chkDeleteBackedDocument.Text = "Delete the documents after backup"
        '
        'btnUnselectAllBackup
        '
        Me.btnUnselectAllBackup.Location = New System.Drawing.Point(88, 14)
        Me.btnUnselectAllBackup.Name = "btnUnselectAllBackup"
        Me.btnUnselectAllBackup.Size = New System.Drawing.Size(80, 24)
        Me.btnUnselectAllBackup.TabIndex = 0
        Me.btnUnselectAllBackup.Text = "Unselect All"
        '
        'btnSelectAllBackup
        '
        Me.btnSelectAllBackup.Location = New System.Drawing.Point(8, 14)
        Me.btnSelectAllBackup.Name = "btnSelectAllBackup"
        Me.btnSelectAllBackup.Size = New System.Drawing.Size(75, 24)
        Me.btnSelectAllBackup.TabIndex = 0
        Me.btnSelectAllBackup.Text = "Select All"
        '
        'lblListOfDocToBackup
        '
        Me.lblListOfDocToBackup.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblListOfDocToBackup.Name = "lblListOfDocToBackup"
        Me.lblListOfDocToBackup.Size = New System.Drawing.Size(300, 20)
        Me.lblListOfDocToBackup.TabIndex = 0
        Me.lblListOfDocToBackup.Text = "List of documents to back up"
        Me.lblListOfDocToBackup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstvwDocumentToBeBackuped
        '
        Me.lstvwDocumentToBeBackuped.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstvwDocumentToBeBackuped.FullRowSelect = True
        Me.lstvwDocumentToBeBackuped.HideSelection = False
        Me.lstvwDocumentToBeBackuped.Name = "lstvwDocumentToBeBackuped"
        Me.lstvwDocumentToBeBackuped.Size = New System.Drawing.Size(300, 300)
        Me.lstvwDocumentToBeBackuped.TabIndex = 0
        Me.lstvwDocumentToBeBackuped.View = System.Windows.Forms.View.Details
        '
        'PanelRightButton
        '
        Me.PanelRightButton.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbRemove, Me.gbAdd})
        Me.PanelRightButton.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelRightButton.Name = "PanelRightButton"
        Me.PanelRightButton.Size = New System.Drawing.Size(88, 400)
        Me.PanelRightButton.TabIndex = 0
        '
        'gbRemove
        '
        Me.gbRemove.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnRemove})
        Me.gbRemove.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbRemove.Name = "gbRemove"
        Me.gbRemove.Size = New System.Drawing.Size(88, 52)
        Me.gbRemove.TabIndex = 0
        Me.gbRemove.TabStop = False
        Me.gbRemove.Text = ""
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(8, 18)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(72, 24)
        Me.btnRemove.TabIndex = 0
        Me.btnRemove.Text = "<< Remove"
        '
        'gbAdd
        '
        Me.gbAdd.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnAdd})
        Me.gbAdd.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbAdd.Name = "gbAdd"
        Me.gbAdd.Size = New System.Drawing.Size(88, 52)
        Me.gbAdd.TabIndex = 0
        Me.gbAdd.TabStop = False
        Me.gbAdd.Text = ""
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(8, 18)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.Text = "Add >>"
        '
        'Splitter2
        '
        Me.Splitter2.Location = New System.Drawing.Point(290, 0)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(4, 560)
        Me.Splitter2.TabIndex = 1
        Me.Splitter2.TabStop = False
        '
        'PanelLeft
        '
        Me.PanelLeft.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstvwDocument, Me.lblLsitOfNormalDoc, Me.PanelLeftButton})
        Me.PanelLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelLeft.Name = "PanelLeft"
        Me.PanelLeft.Size = New System.Drawing.Size(290, 560)
        Me.PanelLeft.TabIndex = 0
        '
        'PanelLeftButton
        '
        Me.PanelLeftButton.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbButton})
        Me.PanelLeftButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelLeftButton.Name = "PanelLeftButton"
        Me.PanelLeftButton.Size = New System.Drawing.Size(330, 70)
        Me.PanelLeftButton.TabIndex = 0
        '
        'gbButton
        '
        Me.gbButton.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnShowAll, Me.btnSelectAll, Me.btnUnselectAll, Me.chkShowArchive})
        Me.gbButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbButton.Name = "gbButton"
        Me.gbButton.Size = New System.Drawing.Size(330, 70)
        Me.gbButton.TabIndex = 0
        Me.gbButton.TabStop = False
        Me.gbButton.Text = ""
        '
        'chkShowArchive
        '
        Me.chkShowArchive.Location = New System.Drawing.Point(8, 42)
        Me.chkShowArchive.Name = "chkShowArchive"
        Me.chkShowArchive.Size = New System.Drawing.Size(120, 20)
        Me.chkShowArchive.TabIndex = 0
        Me.chkShowArchive.Text = "Show archived"
        '
        'btnUnselectAll
        '
        Me.btnUnselectAll.Location = New System.Drawing.Point(168, 14)
        Me.btnUnselectAll.Name = "btnUnselectAll"
        Me.btnUnselectAll.Size = New System.Drawing.Size(80, 24)
        Me.btnUnselectAll.TabIndex = 0
        Me.btnUnselectAll.Text = "Unselect All"
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Location = New System.Drawing.Point(88, 14)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(75, 24)
        Me.btnSelectAll.TabIndex = 0
        Me.btnSelectAll.Text = "Select All"
        '
        'btnShowAll
        '
        Me.btnShowAll.Location = New System.Drawing.Point(8, 14)
        Me.btnShowAll.Name = "btnShowAll"
        Me.btnShowAll.Size = New System.Drawing.Size(75, 24)
        Me.btnShowAll.TabIndex = 0
        Me.btnShowAll.Text = "Show All"
        '
        'lblLsitOfNormalDoc
        '
        Me.lblLsitOfNormalDoc.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLsitOfNormalDoc.Name = "lblLsitOfNormalDoc"
        Me.lblLsitOfNormalDoc.Size = New System.Drawing.Size(300, 20)
        Me.lblLsitOfNormalDoc.TabIndex = 0
        Me.lblLsitOfNormalDoc.Text = "List of documents found"
        Me.lblLsitOfNormalDoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstvwDocument
        '
        Me.lstvwDocument.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstvwDocument.FullRowSelect = True
        Me.lstvwDocument.HideSelection = False
        Me.lstvwDocument.Name = "lstvwDocument"
        Me.lstvwDocument.Size = New System.Drawing.Size(300, 300)
        Me.lstvwDocument.TabIndex = 0
        Me.lstvwDocument.View = System.Windows.Forms.View.Details
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(323, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 560)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'PanelBackupSearch
        '
        Me.PanelBackupSearch.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbSearchByField, Me.gbSearchByKeyword})
        Me.PanelBackupSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelBackupSearch.Name = "PanelBackupSearch"
        Me.PanelBackupSearch.Size = New System.Drawing.Size(323, 560)
        Me.PanelBackupSearch.TabIndex = 0
        '
        'gbSearchByKeyword
        '
        Me.gbSearchByKeyword.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblKeyword, Me.cboKeyword, Me.chkSearchWithin2, Me.btnSerachByKeyword, Me.btnClearKeyword})
        Me.gbSearchByKeyword.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbSearchByKeyword.Name = "gbSearchByKeyword"
        Me.gbSearchByKeyword.Size = New System.Drawing.Size(302, 106)
        Me.gbSearchByKeyword.TabIndex = 0
        Me.gbSearchByKeyword.TabStop = False
        Me.gbSearchByKeyword.Text = "Search By Keyword"
        '
        'btnClearKeyword
        '
        Me.btnClearKeyword.Location = New System.Drawing.Point(208, 74)
        Me.btnClearKeyword.Name = "btnClearKeyword"
        Me.btnClearKeyword.Size = New System.Drawing.Size(75, 24)
        Me.btnClearKeyword.TabIndex = 0
        Me.btnClearKeyword.Text = "Clear"
        '
        'btnSerachByKeyword
        '
        Me.btnSerachByKeyword.Location = New System.Drawing.Point(128, 74)
        Me.btnSerachByKeyword.Name = "btnSerachByKeyword"
        Me.btnSerachByKeyword.Size = New System.Drawing.Size(75, 24)
        Me.btnSerachByKeyword.TabIndex = 0
        Me.btnSerachByKeyword.Text = "Search"
        '
        'chkSearchWithin2
        '
        Me.chkSearchWithin2.Location = New System.Drawing.Point(8, 48)
        Me.chkSearchWithin2.Name = "chkSearchWithin2"
        Me.chkSearchWithin2.Size = New System.Drawing.Size(110, 20)
        Me.chkSearchWithin2.TabIndex = 0
        Me.chkSearchWithin2.Text = "Search within"
        '
        'cboKeyword
        '
        Me.cboKeyword.Location = New System.Drawing.Point(118, 20)
        Me.cboKeyword.Name = "cboKeyword"
        Me.cboKeyword.Size = New System.Drawing.Size(170, 21)
        Me.cboKeyword.TabIndex = 0
        '
        'lblKeyword
        '
        Me.lblKeyword.Location = New System.Drawing.Point(8, 20)
        Me.lblKeyword.Name = "lblKeyword"
        Me.lblKeyword.Size = New System.Drawing.Size(100, 21)
        Me.lblKeyword.TabIndex = 0
        Me.lblKeyword.Text = "Keyword :"
        Me.lblKeyword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbSearchByField
        '
        Me.gbSearchByField.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnSearchByFieldContent, Me.pnSearchByFieldButtom})
        Me.gbSearchByField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbSearchByField.Name = "gbSearchByField"
        Me.gbSearchByField.Size = New System.Drawing.Size(302, 420)
        Me.gbSearchByField.TabIndex = 0
        Me.gbSearchByField.TabStop = False
        Me.gbSearchByField.Text = "Search By Field"
        '
        'pnSearchByFieldButtom
        '
        Me.pnSearchByFieldButtom.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkSearchWithin, Me.btnSearchByField, Me.btnClearField})
        Me.pnSearchByFieldButtom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnSearchByFieldButtom.Name = "pnSearchByFieldButtom"
        Me.pnSearchByFieldButtom.Size = New System.Drawing.Size(296, 36)
        Me.pnSearchByFieldButtom.TabIndex = 0
        '
        'btnClearField
        '
        Me.btnClearField.Location = New System.Drawing.Point(208, 6)
        Me.btnClearField.Name = "btnClearField"
        Me.btnClearField.Size = New System.Drawing.Size(75, 24)
        Me.btnClearField.TabIndex = 0
        Me.btnClearField.Text = "Clear"
        '
        'btnSearchByField
        '
        Me.btnSearchByField.Location = New System.Drawing.Point(128, 6)
        Me.btnSearchByField.Name = "btnSearchByField"
        Me.btnSearchByField.Size = New System.Drawing.Size(75, 24)
        Me.btnSearchByField.TabIndex = 0
        Me.btnSearchByField.Text = "Search"
        '
        'chkSearchWithin
        '
        Me.chkSearchWithin.Location = New System.Drawing.Point(4, 8)
        Me.chkSearchWithin.Name = "chkSearchWithin"
        Me.chkSearchWithin.Size = New System.Drawing.Size(110, 20)
        Me.chkSearchWithin.TabIndex = 0
        Me.chkSearchWithin.Text = "Search within"
        '
        'pnSearchByFieldContent
        '
        Me.pnSearchByFieldContent.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblOwnerName, Me.cboOwnerName, Me.lblIndex1, Me.cboIndex1, Me.lblIndex2, Me.cboIndex2, Me.lblIndex3, Me.cboIndex3, Me.lblDocumentName, Me.cboDocumentName, Me.lblDocumentDateFrom, Me.cboDocumentDateFrom, Me.btnGetDocumentDateFrom, Me.lblDocumentDateTo, Me.cboDocumentDateTo, Me.btnGetDocumentDateTo, Me.lblUserDefined1, Me.cboUserDefined1, Me.lblUserDefined2, Me.cboUserDefined2, Me.lblUserDefined3, Me.cboUserDefined3, Me.lblUserDefined4, Me.cboUserDefined4, Me.lblUserDefined5, Me.cboUserDefined5, Me.lblUserDefined6, Me.cboUserDefined6, Me.lblUserDefined7, Me.cboUserDefined7, Me.lblUserDefined8, Me.cboUserDefined8, Me.lblUserDefined9, Me.cboUserDefined9, Me.lblUserDefined10, Me.cboUserDefined10, Me.lblCreatedDateFrom, Me.cboCreatedDateFrom, Me.btnCreatedFromDate, Me.lblCreatedDateTo, Me.cboCreatedDateTo, Me.btnCreatedToDate, Me.lblLastModifiedDateFrom, Me.cboLastModifiedDateFrom, Me.btnModifiedFromDate, Me.lblLastModifiedDateTo, Me.cboLastModifiedDateTo, Me.btnModifiedToDate})
        Me.pnSearchByFieldContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnSearchByFieldContent.AutoScroll = True
        Me.pnSearchByFieldContent.Name = "pnSearchByFieldContent"
        Me.pnSearchByFieldContent.Size = New System.Drawing.Size(296, 400)
        Me.pnSearchByFieldContent.TabIndex = 0
        '
        'btnModifiedToDate
        '
        Me.btnModifiedToDate.Location = New System.Drawing.Point(270, 430)
        Me.btnModifiedToDate.Name = "btnModifiedToDate"
        Me.btnModifiedToDate.Size = New System.Drawing.Size(20, 17)
        Me.btnModifiedToDate.TabIndex = 47
        Me.btnModifiedToDate.Text = "..."
        '
        'cboLastModifiedDateTo
        '
        Me.cboLastModifiedDateTo.Location = New System.Drawing.Point(118, 428)
        Me.cboLastModifiedDateTo.Name = "cboLastModifiedDateTo"
        Me.cboLastModifiedDateTo.Size = New System.Drawing.Size(150, 21)
        Me.cboLastModifiedDateTo.TabIndex = 46
        '
        'lblLastModifiedDateTo
        '
        Me.lblLastModifiedDateTo.Location = New System.Drawing.Point(4, 428)
        Me.lblLastModifiedDateTo.Name = "lblLastModifiedDateTo"
        Me.lblLastModifiedDateTo.Size = New System.Drawing.Size(110, 21)
        Me.lblLastModifiedDateTo.TabIndex = 45
        Me.lblLastModifiedDateTo.Text = "Modified To :"
        Me.lblLastModifiedDateTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnModifiedFromDate
        '
        Me.btnModifiedFromDate.Location = New System.Drawing.Point(270, 409)
        Me.btnModifiedFromDate.Name = "btnModifiedFromDate"
        Me.btnModifiedFromDate.Size = New System.Drawing.Size(20, 17)
        Me.btnModifiedFromDate.TabIndex = 44
        Me.btnModifiedFromDate.Text = "..."
        '
        'cboLastModifiedDateFrom
        '
        Me.cboLastModifiedDateFrom.Location = New System.Drawing.Point(118, 407)
        Me.cboLastModifiedDateFrom.Name = "cboLastModifiedDateFrom"
        Me.cboLastModifiedDateFrom.Size = New System.Drawing.Size(150, 21)
        Me.cboLastModifiedDateFrom.TabIndex = 43
        '
        'lblLastModifiedDateFrom
        '
        Me.lblLastModifiedDateFrom.Location = New System.Drawing.Point(4, 407)
        Me.lblLastModifiedDateFrom.Name = "lblLastModifiedDateFrom"
        Me.lblLastModifiedDateFrom.Size = New System.Drawing.Size(110, 21)
        Me.lblLastModifiedDateFrom.TabIndex = 42
        Me.lblLastModifiedDateFrom.Text = "Modified From :"
        Me.lblLastModifiedDateFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCreatedToDate
        '
        Me.btnCreatedToDate.Location = New System.Drawing.Point(270, 388)
        Me.btnCreatedToDate.Name = "btnCreatedToDate"
        Me.btnCreatedToDate.Size = New System.Drawing.Size(20, 17)
        Me.btnCreatedToDate.TabIndex = 41
        Me.btnCreatedToDate.Text = "..."
        '
        'cboCreatedDateTo
        '
        Me.cboCreatedDateTo.Location = New System.Drawing.Point(118, 386)
        Me.cboCreatedDateTo.Name = "cboCreatedDateTo"
        Me.cboCreatedDateTo.Size = New System.Drawing.Size(150, 21)
        Me.cboCreatedDateTo.TabIndex = 40
        '
        'lblCreatedDateTo
        '
        Me.lblCreatedDateTo.Location = New System.Drawing.Point(4, 386)
        Me.lblCreatedDateTo.Name = "lblCreatedDateTo"
        Me.lblCreatedDateTo.Size = New System.Drawing.Size(110, 21)
        Me.lblCreatedDateTo.TabIndex = 39
        Me.lblCreatedDateTo.Text = "Created To :"
        Me.lblCreatedDateTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCreatedFromDate
        '
        Me.btnCreatedFromDate.Location = New System.Drawing.Point(270, 367)
        Me.btnCreatedFromDate.Name = "btnCreatedFromDate"
        Me.btnCreatedFromDate.Size = New System.Drawing.Size(20, 17)
        Me.btnCreatedFromDate.TabIndex = 38
        Me.btnCreatedFromDate.Text = "..."
        '
        'cboCreatedDateFrom
        '
        Me.cboCreatedDateFrom.Location = New System.Drawing.Point(118, 365)
        Me.cboCreatedDateFrom.Name = "cboCreatedDateFrom"
        Me.cboCreatedDateFrom.Size = New System.Drawing.Size(150, 21)
        Me.cboCreatedDateFrom.TabIndex = 37
        '
        'lblCreatedDateFrom
        '
        Me.lblCreatedDateFrom.Location = New System.Drawing.Point(4, 365)
        Me.lblCreatedDateFrom.Name = "lblCreatedDateFrom"
        Me.lblCreatedDateFrom.Size = New System.Drawing.Size(110, 21)
        Me.lblCreatedDateFrom.TabIndex = 36
        Me.lblCreatedDateFrom.Text = "Created From :"
        Me.lblCreatedDateFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboUserDefined10
        '
        Me.cboUserDefined10.Location = New System.Drawing.Point(118, 344)
        Me.cboUserDefined10.Name = "cboUserDefined10"
        Me.cboUserDefined10.Size = New System.Drawing.Size(170, 21)
        Me.cboUserDefined10.TabIndex = 35
        '
        'lblUserDefined10
        '
        Me.lblUserDefined10.Location = New System.Drawing.Point(4, 344)
        Me.lblUserDefined10.Name = "lblUserDefined10"
        Me.lblUserDefined10.Size = New System.Drawing.Size(110, 21)
        Me.lblUserDefined10.TabIndex = 34
        Me.lblUserDefined10.Text = "User Defined 10 :"
        Me.lblUserDefined10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboUserDefined9
        '
        Me.cboUserDefined9.Location = New System.Drawing.Point(118, 323)
        Me.cboUserDefined9.Name = "cboUserDefined9"
        Me.cboUserDefined9.Size = New System.Drawing.Size(170, 21)
        Me.cboUserDefined9.TabIndex = 33
        '
        'lblUserDefined9
        '
        Me.lblUserDefined9.Location = New System.Drawing.Point(4, 323)
        Me.lblUserDefined9.Name = "lblUserDefined9"
        Me.lblUserDefined9.Size = New System.Drawing.Size(110, 21)
        Me.lblUserDefined9.TabIndex = 32
        Me.lblUserDefined9.Text = "User Defined 9 :"
        Me.lblUserDefined9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboUserDefined8
        '
        Me.cboUserDefined8.Location = New System.Drawing.Point(118, 302)
        Me.cboUserDefined8.Name = "cboUserDefined8"
        Me.cboUserDefined8.Size = New System.Drawing.Size(170, 21)
        Me.cboUserDefined8.TabIndex = 31
        '
        'lblUserDefined8
        '
        Me.lblUserDefined8.Location = New System.Drawing.Point(4, 302)
        Me.lblUserDefined8.Name = "lblUserDefined8"
        Me.lblUserDefined8.Size = New System.Drawing.Size(110, 21)
        Me.lblUserDefined8.TabIndex = 30
        Me.lblUserDefined8.Text = "User Defined 8 :"
        Me.lblUserDefined8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboUserDefined7
        '
        Me.cboUserDefined7.Location = New System.Drawing.Point(118, 281)
        Me.cboUserDefined7.Name = "cboUserDefined7"
        Me.cboUserDefined7.Size = New System.Drawing.Size(170, 21)
        Me.cboUserDefined7.TabIndex = 29
        '
        'lblUserDefined7
        '
        Me.lblUserDefined7.Location = New System.Drawing.Point(4, 281)
        Me.lblUserDefined7.Name = "lblUserDefined7"
        Me.lblUserDefined7.Size = New System.Drawing.Size(110, 21)
        Me.lblUserDefined7.TabIndex = 28
        Me.lblUserDefined7.Text = "User Defined 7 :"
        Me.lblUserDefined7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboUserDefined6
        '
        Me.cboUserDefined6.Location = New System.Drawing.Point(118, 260)
        Me.cboUserDefined6.Name = "cboUserDefined6"
        Me.cboUserDefined6.Size = New System.Drawing.Size(170, 21)
        Me.cboUserDefined6.TabIndex = 27
        '
        'lblUserDefined6
        '
        Me.lblUserDefined6.Location = New System.Drawing.Point(4, 260)
        Me.lblUserDefined6.Name = "lblUserDefined6"
        Me.lblUserDefined6.Size = New System.Drawing.Size(110, 21)
        Me.lblUserDefined6.TabIndex = 26
        Me.lblUserDefined6.Text = "User Defined 6 :"
        Me.lblUserDefined6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboUserDefined5
        '
        Me.cboUserDefined5.Location = New System.Drawing.Point(118, 239)
        Me.cboUserDefined5.Name = "cboUserDefined5"
        Me.cboUserDefined5.Size = New System.Drawing.Size(170, 21)
        Me.cboUserDefined5.TabIndex = 25
        '
        'lblUserDefined5
        '
        Me.lblUserDefined5.Location = New System.Drawing.Point(4, 239)
        Me.lblUserDefined5.Name = "lblUserDefined5"
        Me.lblUserDefined5.Size = New System.Drawing.Size(110, 21)
        Me.lblUserDefined5.TabIndex = 24
        Me.lblUserDefined5.Text = "User Defined 5 :"
        Me.lblUserDefined5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboUserDefined4
        '
        Me.cboUserDefined4.Location = New System.Drawing.Point(118, 218)
        Me.cboUserDefined4.Name = "cboUserDefined4"
        Me.cboUserDefined4.Size = New System.Drawing.Size(170, 21)
        Me.cboUserDefined4.TabIndex = 23
        '
        'lblUserDefined4
        '
        Me.lblUserDefined4.Location = New System.Drawing.Point(4, 218)
        Me.lblUserDefined4.Name = "lblUserDefined4"
        Me.lblUserDefined4.Size = New System.Drawing.Size(110, 21)
        Me.lblUserDefined4.TabIndex = 22
        Me.lblUserDefined4.Text = "User Defined 4 :"
        Me.lblUserDefined4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboUserDefined3
        '
        Me.cboUserDefined3.Location = New System.Drawing.Point(118, 197)
        Me.cboUserDefined3.Name = "cboUserDefined3"
        Me.cboUserDefined3.Size = New System.Drawing.Size(170, 21)
        Me.cboUserDefined3.TabIndex = 21
        '
        'lblUserDefined3
        '
        Me.lblUserDefined3.Location = New System.Drawing.Point(4, 197)
        Me.lblUserDefined3.Name = "lblUserDefined3"
        Me.lblUserDefined3.Size = New System.Drawing.Size(110, 21)
        Me.lblUserDefined3.TabIndex = 20
        Me.lblUserDefined3.Text = "User Defined 3 :"
        Me.lblUserDefined3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboUserDefined2
        '
        Me.cboUserDefined2.Location = New System.Drawing.Point(118, 176)
        Me.cboUserDefined2.Name = "cboUserDefined2"
        Me.cboUserDefined2.Size = New System.Drawing.Size(170, 21)
        Me.cboUserDefined2.TabIndex = 19
        '
        'lblUserDefined2
        '
        Me.lblUserDefined2.Location = New System.Drawing.Point(4, 176)
        Me.lblUserDefined2.Name = "lblUserDefined2"
        Me.lblUserDefined2.Size = New System.Drawing.Size(110, 21)
        Me.lblUserDefined2.TabIndex = 18
        Me.lblUserDefined2.Text = "User Defined 2 :"
        Me.lblUserDefined2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboUserDefined1
        '
        Me.cboUserDefined1.Location = New System.Drawing.Point(118, 155)
        Me.cboUserDefined1.Name = "cboUserDefined1"
        Me.cboUserDefined1.Size = New System.Drawing.Size(170, 21)
        Me.cboUserDefined1.TabIndex = 17
        '
        'lblUserDefined1
        '
        Me.lblUserDefined1.Location = New System.Drawing.Point(4, 155)
        Me.lblUserDefined1.Name = "lblUserDefined1"
        Me.lblUserDefined1.Size = New System.Drawing.Size(110, 21)
        Me.lblUserDefined1.TabIndex = 16
        Me.lblUserDefined1.Text = "User Defined 1 :"
        Me.lblUserDefined1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnGetDocumentDateTo
        '
        Me.btnGetDocumentDateTo.Location = New System.Drawing.Point(270, 136)
        Me.btnGetDocumentDateTo.Name = "btnGetDocumentDateTo"
        Me.btnGetDocumentDateTo.Size = New System.Drawing.Size(20, 17)
        Me.btnGetDocumentDateTo.TabIndex = 15
        Me.btnGetDocumentDateTo.Text = "..."
        '
        'cboDocumentDateTo
        '
        Me.cboDocumentDateTo.Location = New System.Drawing.Point(118, 134)
        Me.cboDocumentDateTo.Name = "cboDocumentDateTo"
        Me.cboDocumentDateTo.Size = New System.Drawing.Size(150, 21)
        Me.cboDocumentDateTo.TabIndex = 14
        '
        'lblDocumentDateTo
        '
        Me.lblDocumentDateTo.Location = New System.Drawing.Point(4, 134)
        Me.lblDocumentDateTo.Name = "lblDocumentDateTo"
        Me.lblDocumentDateTo.Size = New System.Drawing.Size(110, 21)
        Me.lblDocumentDateTo.TabIndex = 13
        Me.lblDocumentDateTo.Text = "Doc. Date To :"
        Me.lblDocumentDateTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnGetDocumentDateFrom
        '
        Me.btnGetDocumentDateFrom.Location = New System.Drawing.Point(270, 115)
        Me.btnGetDocumentDateFrom.Name = "btnGetDocumentDateFrom"
        Me.btnGetDocumentDateFrom.Size = New System.Drawing.Size(20, 17)
        Me.btnGetDocumentDateFrom.TabIndex = 12
        Me.btnGetDocumentDateFrom.Text = "..."
        '
        'cboDocumentDateFrom
        '
        Me.cboDocumentDateFrom.Location = New System.Drawing.Point(118, 113)
        Me.cboDocumentDateFrom.Name = "cboDocumentDateFrom"
        Me.cboDocumentDateFrom.Size = New System.Drawing.Size(150, 21)
        Me.cboDocumentDateFrom.TabIndex = 11
        '
        'lblDocumentDateFrom
        '
        Me.lblDocumentDateFrom.Location = New System.Drawing.Point(4, 113)
        Me.lblDocumentDateFrom.Name = "lblDocumentDateFrom"
        Me.lblDocumentDateFrom.Size = New System.Drawing.Size(110, 21)
        Me.lblDocumentDateFrom.TabIndex = 10
        Me.lblDocumentDateFrom.Text = "Doc. Date From :"
        Me.lblDocumentDateFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboDocumentName
        '
        Me.cboDocumentName.Location = New System.Drawing.Point(118, 92)
        Me.cboDocumentName.Name = "cboDocumentName"
        Me.cboDocumentName.Size = New System.Drawing.Size(170, 21)
        Me.cboDocumentName.TabIndex = 9
        '
        'lblDocumentName
        '
        Me.lblDocumentName.Location = New System.Drawing.Point(4, 92)
        Me.lblDocumentName.Name = "lblDocumentName"
        Me.lblDocumentName.Size = New System.Drawing.Size(110, 21)
        Me.lblDocumentName.TabIndex = 8
        Me.lblDocumentName.Text = "Document Name :"
        Me.lblDocumentName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboIndex3
        '
        Me.cboIndex3.Location = New System.Drawing.Point(118, 71)
        Me.cboIndex3.Name = "cboIndex3"
        Me.cboIndex3.Size = New System.Drawing.Size(170, 21)
        Me.cboIndex3.TabIndex = 7
        '
        'lblIndex3
        '
        Me.lblIndex3.Location = New System.Drawing.Point(4, 71)
        Me.lblIndex3.Name = "lblIndex3"
        Me.lblIndex3.Size = New System.Drawing.Size(110, 21)
        Me.lblIndex3.TabIndex = 6
        Me.lblIndex3.Text = "Index 3 :"
        Me.lblIndex3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboIndex2
        '
        Me.cboIndex2.Location = New System.Drawing.Point(118, 50)
        Me.cboIndex2.Name = "cboIndex2"
        Me.cboIndex2.Size = New System.Drawing.Size(170, 21)
        Me.cboIndex2.TabIndex = 5
        '
        'lblIndex2
        '
        Me.lblIndex2.Location = New System.Drawing.Point(4, 50)
        Me.lblIndex2.Name = "lblIndex2"
        Me.lblIndex2.Size = New System.Drawing.Size(110, 21)
        Me.lblIndex2.TabIndex = 4
        Me.lblIndex2.Text = "Index 2 :"
        Me.lblIndex2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboIndex1
        '
        Me.cboIndex1.Location = New System.Drawing.Point(118, 29)
        Me.cboIndex1.Name = "cboIndex1"
        Me.cboIndex1.Size = New System.Drawing.Size(170, 21)
        Me.cboIndex1.TabIndex = 3
        '
        'lblIndex1
        '
        Me.lblIndex1.Location = New System.Drawing.Point(4, 29)
        Me.lblIndex1.Name = "lblIndex1"
        Me.lblIndex1.Size = New System.Drawing.Size(110, 21)
        Me.lblIndex1.TabIndex = 2
        Me.lblIndex1.Text = "Index 1 :"
        Me.lblIndex1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboOwnerName
        '
        Me.cboOwnerName.Location = New System.Drawing.Point(118, 8)
        Me.cboOwnerName.Name = "cboOwnerName"
        Me.cboOwnerName.Size = New System.Drawing.Size(170, 21)
        Me.cboOwnerName.TabIndex = 1
        '
        'lblOwnerName
        '
        Me.lblOwnerName.Location = New System.Drawing.Point(4, 8)
        Me.lblOwnerName.Name = "lblOwnerName"
        Me.lblOwnerName.Size = New System.Drawing.Size(110, 21)
        Me.lblOwnerName.TabIndex = 0
        Me.lblOwnerName.Text = "Owner Name :"
        Me.lblOwnerName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmBackupCo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(960, 600)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabControlMain, Me.ToolBarMain})
        Me.MinimizeBox = False
        Me.Name = "FrmBackupCo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Backup And Restore"
        Me.TabControlMain.ResumeLayout(False)
        Me.TabPageRestore.ResumeLayout(False)
        Me.TabPageBackup.ResumeLayout(False)
        Me.PanelRestoreMain.ResumeLayout(False)
        Me.PanelRestoreDoc.ResumeLayout(False)
        Me.PanelRestoreRight.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.PanelRestoreLeft.ResumeLayout(False)
        Me.PanelRestoreLeftButton.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.PanelMainDir.ResumeLayout(False)
        Me.gbMain2.ResumeLayout(False)
        Me.PanelDir.ResumeLayout(False)
        Me.PanelMain.ResumeLayout(False)
        Me.PanelDoc.ResumeLayout(False)
        Me.PanelRight.ResumeLayout(False)
        Me.gbButtonBackup.ResumeLayout(False)
        Me.gbClose.ResumeLayout(False)
        Me.gbMain.ResumeLayout(False)
        Me.gbOption.ResumeLayout(False)
        Me.PanelRightButton.ResumeLayout(False)
        Me.gbRemove.ResumeLayout(False)
        Me.gbAdd.ResumeLayout(False)
        Me.PanelLeft.ResumeLayout(False)
        Me.PanelLeftButton.ResumeLayout(False)
        Me.gbButton.ResumeLayout(False)
        Me.PanelBackupSearch.ResumeLayout(False)
        Me.gbSearchByKeyword.ResumeLayout(False)
        Me.gbSearchByField.ResumeLayout(False)
        Me.pnSearchByFieldButtom.ResumeLayout(False)
        Me.pnSearchByFieldContent.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub




#End Region

End Class
