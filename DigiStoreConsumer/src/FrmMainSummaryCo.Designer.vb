Partial Friend Class FrmMainSummaryCo
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmMainSummaryCo))
        Me.MainMenu = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuNew = New System.Windows.Forms.MenuItem
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.mnuDelete = New System.Windows.Forms.MenuItem
        Me.mnuView = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuTools = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuConfigCleint = New System.Windows.Forms.MenuItem
        Me.mnuConfigServer = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuArchive = New System.Windows.Forms.MenuItem
        Me.mnuBackup = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuAboutDigiDocument = New System.Windows.Forms.MenuItem
        Me.ToolBarMain = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonNew = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonEdit = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonDelete = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonView = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSep = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonConfigureClient = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonConfigureServer = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSep1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonArchive = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSep2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonBackup = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSep3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusBarMain = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.PanelMain = New System.Windows.Forms.Panel
        Me.PanelSearch = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.PanelView = New System.Windows.Forms.Panel
        Me.gbSearchByKeyword = New System.Windows.Forms.GroupBox
        Me.lblKeyword = New System.Windows.Forms.Label
        Me.cboKeyword = New System.Windows.Forms.ComboBox
        Me.chkSearchWithin2 = New System.Windows.Forms.CheckBox
        Me.btnSerachByKeyword = New System.Windows.Forms.Button
        Me.btnClearKeyword = New System.Windows.Forms.Button
        Me.gbSearchByField = New System.Windows.Forms.GroupBox
        Me.pnSearchByFieldContent = New System.Windows.Forms.Panel
        Me.pnSearchByFieldButton = New System.Windows.Forms.Panel
        Me.chkSearchWithin = New System.Windows.Forms.CheckBox
        Me.btnSearchByField = New System.Windows.Forms.Button
        Me.btnClearField = New System.Windows.Forms.Button
        Me.gbOption = New System.Windows.Forms.GroupBox
        Me.chkShowArchive = New System.Windows.Forms.CheckBox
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
        Me.lblLastModifiedFrom = New System.Windows.Forms.Label
        Me.cboLastModifiedDateFrom = New System.Windows.Forms.ComboBox
        Me.btnModifiedFromDate = New System.Windows.Forms.Button
        Me.lblLastModifiedTo = New System.Windows.Forms.Label
        Me.cboLastModifiedDateTo = New System.Windows.Forms.ComboBox
        Me.btnModifiedToDate = New System.Windows.Forms.Button
        Me.lstvwDocument = New System.Windows.Forms.ListView
        Me.PanelButton = New System.Windows.Forms.Panel
        Me.gbButton = New System.Windows.Forms.GroupBox
        Me.btnNew = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnView = New System.Windows.Forms.Button
        Me.btnShowAll = New System.Windows.Forms.Button
        Me.btnClearDoc = New System.Windows.Forms.Button
        Me.PanelButtonButtom = New System.Windows.Forms.Panel
        Me.gbExit = New System.Windows.Forms.GroupBox
        Me.btnClose = New System.Windows.Forms.Button
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMain.SuspendLayout()
        Me.PanelSearch.SuspendLayout()
        Me.PanelView.SuspendLayout()
        Me.gbSearchByKeyword.SuspendLayout()
        Me.gbSearchByField.SuspendLayout()
        Me.pnSearchByFieldContent.SuspendLayout()
        Me.pnSearchByFieldButton.SuspendLayout()
        Me.gbOption.SuspendLayout()
        Me.PanelButton.SuspendLayout()
        Me.gbButton.SuspendLayout()
        Me.PanelButtonButtom.SuspendLayout()
        Me.gbExit.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.mnuTools, Me.MenuItem3})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNew, Me.mnuEdit, Me.mnuDelete, Me.mnuView, Me.MenuItem5, Me.mnuExit})
        Me.MenuItem1.Text = "&Document"
        '
        'mnuNew
        '
        Me.mnuNew.Index = 0
        Me.mnuNew.Text = "&New"
        '
        'mnuEdit
        '
        Me.mnuEdit.Index = 1
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuDelete
        '
        Me.mnuDelete.Index = 2
        Me.mnuDelete.Text = "&Delete"
        '
        'mnuView
        '
        Me.mnuView.Index = 3
        Me.mnuView.Text = "&View"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 4
        Me.MenuItem5.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 5
        Me.mnuExit.Text = "E&xit"
        '
        'mnuTools
        '
        Me.mnuTools.Index = 1
        Me.mnuTools.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2, Me.MenuItem6, Me.mnuArchive, Me.mnuBackup})
        Me.mnuTools.Text = "&Tools"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 0
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConfigCleint, Me.mnuConfigServer})
        Me.MenuItem2.Text = "&Configuration"
        '
        'mnuConfigCleint
        '
        Me.mnuConfigCleint.Index = 0
        Me.mnuConfigCleint.Text = "&Client"
        '
        'mnuConfigServer
        '
        Me.mnuConfigServer.Index = 1
        Me.mnuConfigServer.Text = "&Server"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 1
        Me.MenuItem6.Text = "-"
        '
        'mnuArchive
        '
        Me.mnuArchive.Index = 2
        Me.mnuArchive.Text = "&Archive"
        '
        'mnuBackup
        '
        Me.mnuBackup.Index = 3
        Me.mnuBackup.Text = "&Backup"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelp, Me.mnuAboutDigiDocument})
        Me.MenuItem3.Text = "&Help"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 0
        Me.mnuHelp.Text = "&Help"
        '
        'mnuAboutDigiDocument
        '
        Me.mnuAboutDigiDocument.Index = 1
        Me.mnuAboutDigiDocument.Text = "&About Digi Document"
        '
        'ToolBarMain
        '
        Me.ToolBarMain.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBarMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonNew, Me.ToolBarButtonEdit, Me.ToolBarButtonDelete, Me.ToolBarButtonView, Me.ToolBarButtonSep, Me.ToolBarButtonConfigureClient, Me.ToolBarButtonConfigureServer, Me.ToolBarButtonSep1, Me.ToolBarButtonArchive, Me.ToolBarButtonSep2, Me.ToolBarButtonBackup, Me.ToolBarButtonSep3, Me.ToolBarButtonClose})
        Me.ToolBarMain.ButtonSize = New System.Drawing.Size(56, 36)
        Me.ToolBarMain.DropDownArrows = True
        Me.ToolBarMain.ImageList = Me.ImageList
        Me.ToolBarMain.Location = New System.Drawing.Point(0, 0)
        Me.ToolBarMain.Name = "ToolBarMain"
        Me.ToolBarMain.ShowToolTips = True
        Me.ToolBarMain.Size = New System.Drawing.Size(1000, 42)
        Me.ToolBarMain.TabIndex = 0
        '
        'ToolBarButtonNew
        '
        Me.ToolBarButtonNew.ImageIndex = 0
        Me.ToolBarButtonNew.Tag = 1
        Me.ToolBarButtonNew.Text = "New"
        Me.ToolBarButtonNew.ToolTipText = "New Document"
        '
        'ToolBarButtonEdit
        '
        Me.ToolBarButtonEdit.ImageIndex = 0
        Me.ToolBarButtonEdit.Tag = 2
        Me.ToolBarButtonEdit.Text = "Edit"
        Me.ToolBarButtonEdit.ToolTipText = "Edit Document"
        '
        'ToolBarButtonDelete
        '
        Me.ToolBarButtonDelete.ImageIndex = 0
        Me.ToolBarButtonDelete.Tag = 3
        Me.ToolBarButtonDelete.Text = "Delete"
        Me.ToolBarButtonDelete.ToolTipText = "Delete Document"
        '
        'ToolBarButtonView
        '
        Me.ToolBarButtonView.ImageIndex = 0
        Me.ToolBarButtonView.Tag = 4
        Me.ToolBarButtonView.Text = "View"
        Me.ToolBarButtonView.ToolTipText = "View Document"
        '
        'ToolBarButtonSep
        '
        Me.ToolBarButtonSep.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonConfigureClient
        '
        Me.ToolBarButtonConfigureClient.ImageIndex = 0
        Me.ToolBarButtonConfigureClient.Tag = 5
        Me.ToolBarButtonConfigureClient.Text = "Client"
        Me.ToolBarButtonConfigureClient.ToolTipText = "Configure Client"
        '
        'ToolBarButtonConfigureServer
        '
        Me.ToolBarButtonConfigureServer.ImageIndex = 0
        Me.ToolBarButtonConfigureServer.Tag = 6
        Me.ToolBarButtonConfigureServer.Text = "Server"
        Me.ToolBarButtonConfigureServer.ToolTipText = "Configure Server"
        '
        'ToolBarButtonSep1
        '
        Me.ToolBarButtonSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonArchive
        '
        Me.ToolBarButtonArchive.ImageIndex = 0
        Me.ToolBarButtonArchive.Tag = 7
        Me.ToolBarButtonArchive.Text = "Archive"
        Me.ToolBarButtonArchive.ToolTipText = "Archive"
        '
        'ToolBarButtonSep2
        '
        Me.ToolBarButtonSep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonBackup
        '
        Me.ToolBarButtonBackup.ImageIndex = 0
        Me.ToolBarButtonBackup.Tag = 8
        Me.ToolBarButtonBackup.Text = "Backup"
        Me.ToolBarButtonBackup.ToolTipText = "Backup"
        '
        'ToolBarButtonSep3
        '
        Me.ToolBarButtonSep3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonClose
        '
        Me.ToolBarButtonClose.ImageIndex = 0
        Me.ToolBarButtonClose.Tag = 9
        Me.ToolBarButtonClose.Text = "Close"
        Me.ToolBarButtonClose.ToolTipText = "Close"
        '
        'ImageList
        '
        Me.ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList.Images.Add(CType(resources.GetObject("ImageList.Blank"), System.Drawing.Bitmap))
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusBarMain
        '
        Me.StatusBarMain.Location = New System.Drawing.Point(0, 676)
        Me.StatusBarMain.Name = "StatusBarMain"
        Me.StatusBarMain.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2})
        Me.StatusBarMain.ShowPanels = True
        Me.StatusBarMain.Size = New System.Drawing.Size(1000, 22)
        Me.StatusBarMain.TabIndex = 2
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 784
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.Width = 200
        '
        'PanelMain
        '
        Me.PanelMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelView, Me.Splitter1, Me.PanelSearch})
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 42)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(1000, 634)
        Me.PanelMain.TabIndex = 1
        '
        'PanelSearch
        '
        Me.PanelSearch.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbSearchByField, Me.gbOption, Me.gbSearchByKeyword})
        Me.PanelSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelSearch.Location = New System.Drawing.Point(0, 0)
        Me.PanelSearch.Name = "PanelSearch"
        Me.PanelSearch.Size = New System.Drawing.Size(323, 634)
        Me.PanelSearch.TabIndex = 0
        '
        'Splitter1
        '
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter1.Location = New System.Drawing.Point(323, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 634)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'PanelView
        '
        Me.PanelView.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstvwDocument, Me.PanelButton})
        Me.PanelView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelView.Location = New System.Drawing.Point(327, 0)
        Me.PanelView.Name = "PanelView"
        Me.PanelView.Size = New System.Drawing.Size(673, 634)
        Me.PanelView.TabIndex = 2
        '
        'gbSearchByKeyword
        '
        Me.gbSearchByKeyword.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnClearKeyword, Me.btnSerachByKeyword, Me.chkSearchWithin2, Me.cboKeyword, Me.lblKeyword})
        Me.gbSearchByKeyword.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbSearchByKeyword.Location = New System.Drawing.Point(0, 0)
        Me.gbSearchByKeyword.Name = "gbSearchByKeyword"
        Me.gbSearchByKeyword.Size = New System.Drawing.Size(323, 100)
        Me.gbSearchByKeyword.TabIndex = 0
        Me.gbSearchByKeyword.TabStop = False
        Me.gbSearchByKeyword.Text = "Search By Keyword : "
        '
        'lblKeyword
        '
        Me.lblKeyword.Location = New System.Drawing.Point(8, 22)
        Me.lblKeyword.Name = "lblKeyword"
        Me.lblKeyword.Size = New System.Drawing.Size(100, 16)
        Me.lblKeyword.TabIndex = 0
        Me.lblKeyword.Text = "Keyword : "
        '
        'cboKeyword
        '
        Me.cboKeyword.Location = New System.Drawing.Point(112, 20)
        Me.cboKeyword.Name = "cboKeyword"
        Me.cboKeyword.Size = New System.Drawing.Size(160, 21)
        Me.cboKeyword.TabIndex = 1
        '
        'chkSearchWithin2
        '
        Me.chkSearchWithin2.Location = New System.Drawing.Point(112, 44)
        Me.chkSearchWithin2.Name = "chkSearchWithin2"
        Me.chkSearchWithin2.Size = New System.Drawing.Size(160, 20)
        Me.chkSearchWithin2.TabIndex = 2
        Me.chkSearchWithin2.Text = "Search within"
        '
        'btnSerachByKeyword
        '
        Me.btnSerachByKeyword.Location = New System.Drawing.Point(112, 68)
        Me.btnSerachByKeyword.Name = "btnSerachByKeyword"
        Me.btnSerachByKeyword.Size = New System.Drawing.Size(75, 24)
        Me.btnSerachByKeyword.TabIndex = 3
        Me.btnSerachByKeyword.Text = "Search"
        '
        'btnClearKeyword
        '
        Me.btnClearKeyword.Location = New System.Drawing.Point(197, 68)
        Me.btnClearKeyword.Name = "btnClearKeyword"
        Me.btnClearKeyword.Size = New System.Drawing.Size(75, 24)
        Me.btnClearKeyword.TabIndex = 4
        Me.btnClearKeyword.Text = "Clear"
        '
        'gbOption
        '
        Me.gbOption.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkShowArchive})
        Me.gbOption.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbOption.Location = New System.Drawing.Point(0, 586)
        Me.gbOption.Name = "gbOption"
        Me.gbOption.Size = New System.Drawing.Size(323, 48)
        Me.gbOption.TabIndex = 2
        Me.gbOption.TabStop = False
        Me.gbOption.Text = "Option : "
        '
        'chkShowArchive
        '
        Me.chkShowArchive.Location = New System.Drawing.Point(8, 18)
        Me.chkShowArchive.Name = "chkShowArchive"
        Me.chkShowArchive.Size = New System.Drawing.Size(264, 20)
        Me.chkShowArchive.TabIndex = 0
        Me.chkShowArchive.Text = "Show archived documents"
        '
        'gbSearchByField
        '
        Me.gbSearchByField.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnSearchByFieldContent, Me.pnSearchByFieldButton})
        Me.gbSearchByField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbSearchByField.Location = New System.Drawing.Point(0, 100)
        Me.gbSearchByField.Name = "gbSearchByField"
        Me.gbSearchByField.Size = New System.Drawing.Size(323, 486)
        Me.gbSearchByField.TabIndex = 1
        Me.gbSearchByField.TabStop = False
        Me.gbSearchByField.Text = "Search By Field : "
        '
        'pnSearchByFieldButton
        '
        Me.pnSearchByFieldButton.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnClearField, Me.btnSearchByField, Me.chkSearchWithin})
        Me.pnSearchByFieldButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnSearchByFieldButton.Location = New System.Drawing.Point(3, 419)
        Me.pnSearchByFieldButton.Name = "pnSearchByFieldButton"
        Me.pnSearchByFieldButton.Size = New System.Drawing.Size(317, 64)
        Me.pnSearchByFieldButton.TabIndex = 1
        '
        'chkSearchWithin
        '
        Me.chkSearchWithin.Location = New System.Drawing.Point(112, 6)
        Me.chkSearchWithin.Name = "chkSearchWithin"
        Me.chkSearchWithin.Size = New System.Drawing.Size(160, 20)
        Me.chkSearchWithin.TabIndex = 0
        Me.chkSearchWithin.Text = "Search within"
        '
        'btnSearchByField
        '
        Me.btnSearchByField.Location = New System.Drawing.Point(112, 32)
        Me.btnSearchByField.Name = "btnSearchByField"
        Me.btnSearchByField.Size = New System.Drawing.Size(75, 24)
        Me.btnSearchByField.TabIndex = 1
        Me.btnSearchByField.Text = "Search"
        '
        'btnClearField
        '
        Me.btnClearField.Location = New System.Drawing.Point(197, 32)
        Me.btnClearField.Name = "btnClearField"
        Me.btnClearField.Size = New System.Drawing.Size(75, 24)
        Me.btnClearField.TabIndex = 2
        Me.btnClearField.Text = "Clear"
        '
        'pnSearchByFieldContent
        '
        Me.pnSearchByFieldContent.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblOwnerName, Me.cboOwnerName, Me.lblIndex1, Me.cboIndex1, Me.lblIndex2, Me.cboIndex2, Me.lblIndex3, Me.cboIndex3, Me.lblDocumentName, Me.cboDocumentName, Me.lblDocumentDateFrom, Me.cboDocumentDateFrom, Me.btnGetDocumentDateFrom, Me.lblDocumentDateTo, Me.cboDocumentDateTo, Me.btnGetDocumentDateTo, Me.lblUserDefined1, Me.cboUserDefined1, Me.lblUserDefined2, Me.cboUserDefined2, Me.lblUserDefined3, Me.cboUserDefined3, Me.lblUserDefined4, Me.cboUserDefined4, Me.lblUserDefined5, Me.cboUserDefined5, Me.lblUserDefined6, Me.cboUserDefined6, Me.lblUserDefined7, Me.cboUserDefined7, Me.lblUserDefined8, Me.cboUserDefined8, Me.lblUserDefined9, Me.cboUserDefined9, Me.lblUserDefined10, Me.cboUserDefined10, Me.lblCreatedDateFrom, Me.cboCreatedDateFrom, Me.btnCreatedFromDate, Me.lblCreatedDateTo, Me.cboCreatedDateTo, Me.btnCreatedToDate, Me.lblLastModifiedFrom, Me.cboLastModifiedDateFrom, Me.btnModifiedFromDate, Me.lblLastModifiedTo, Me.cboLastModifiedDateTo, Me.btnModifiedToDate})
        Me.pnSearchByFieldContent.AutoScroll = True
        Me.pnSearchByFieldContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnSearchByFieldContent.Location = New System.Drawing.Point(3, 16)
        Me.pnSearchByFieldContent.Name = "pnSearchByFieldContent"
        Me.pnSearchByFieldContent.Size = New System.Drawing.Size(317, 403)
        Me.pnSearchByFieldContent.TabIndex = 0
        '
        'lblOwnerName
        '
        Me.lblOwnerName.Location = New System.Drawing.Point(8, 11)
        Me.lblOwnerName.Name = "lblOwnerName"
        Me.lblOwnerName.Size = New System.Drawing.Size(104, 16)
        Me.lblOwnerName.TabIndex = 0
        Me.lblOwnerName.Text = "Owner Name : "
        '
        'cboOwnerName
        '
        Me.cboOwnerName.Location = New System.Drawing.Point(112, 8)
        Me.cboOwnerName.Name = "cboOwnerName"
        Me.cboOwnerName.Size = New System.Drawing.Size(160, 21)
        Me.cboOwnerName.TabIndex = 1
        '
        'lblIndex1
        '
        Me.lblIndex1.Location = New System.Drawing.Point(8, 32)
        Me.lblIndex1.Name = "lblIndex1"
        Me.lblIndex1.Size = New System.Drawing.Size(104, 16)
        Me.lblIndex1.TabIndex = 2
        Me.lblIndex1.Text = "Index 1 : "
        '
        'cboIndex1
        '
        Me.cboIndex1.Location = New System.Drawing.Point(112, 29)
        Me.cboIndex1.Name = "cboIndex1"
        Me.cboIndex1.Size = New System.Drawing.Size(160, 21)
        Me.cboIndex1.TabIndex = 3
        '
        'lblIndex2
        '
        Me.lblIndex2.Location = New System.Drawing.Point(8, 53)
        Me.lblIndex2.Name = "lblIndex2"
        Me.lblIndex2.Size = New System.Drawing.Size(104, 16)
        Me.lblIndex2.TabIndex = 4
        Me.lblIndex2.Text = "Index 2 : "
        '
        'cboIndex2
        '
        Me.cboIndex2.Location = New System.Drawing.Point(112, 50)
        Me.cboIndex2.Name = "cboIndex2"
        Me.cboIndex2.Size = New System.Drawing.Size(160, 21)
        Me.cboIndex2.TabIndex = 5
        '
        'lblIndex3
        '
        Me.lblIndex3.Location = New System.Drawing.Point(8, 74)
        Me.lblIndex3.Name = "lblIndex3"
        Me.lblIndex3.Size = New System.Drawing.Size(104, 16)
        Me.lblIndex3.TabIndex = 6
        Me.lblIndex3.Text = "Index 3 : "
        '
        'cboIndex3
        '
        Me.cboIndex3.Location = New System.Drawing.Point(112, 71)
        Me.cboIndex3.Name = "cboIndex3"
        Me.cboIndex3.Size = New System.Drawing.Size(160, 21)
        Me.cboIndex3.TabIndex = 7
        '
        'lblDocumentName
        '
        Me.lblDocumentName.Location = New System.Drawing.Point(8, 95)
        Me.lblDocumentName.Name = "lblDocumentName"
        Me.lblDocumentName.Size = New System.Drawing.Size(104, 16)
        Me.lblDocumentName.TabIndex = 8
        Me.lblDocumentName.Text = "Document Name : "
        '
        'cboDocumentName
        '
        Me.cboDocumentName.Location = New System.Drawing.Point(112, 92)
        Me.cboDocumentName.Name = "cboDocumentName"
        Me.cboDocumentName.Size = New System.Drawing.Size(160, 21)
        Me.cboDocumentName.TabIndex = 9
        '
        'lblDocumentDateFrom
        '
        Me.lblDocumentDateFrom.Location = New System.Drawing.Point(8, 116)
        Me.lblDocumentDateFrom.Name = "lblDocumentDateFrom"
        Me.lblDocumentDateFrom.Size = New System.Drawing.Size(104, 16)
        Me.lblDocumentDateFrom.TabIndex = 10
        Me.lblDocumentDateFrom.Text = "Document Date From : "
        '
        'cboDocumentDateFrom
        '
        Me.cboDocumentDateFrom.Location = New System.Drawing.Point(112, 113)
        Me.cboDocumentDateFrom.Name = "cboDocumentDateFrom"
        Me.cboDocumentDateFrom.Size = New System.Drawing.Size(160, 21)
        Me.cboDocumentDateFrom.TabIndex = 11
        '
        'btnGetDocumentDateFrom
        '
        Me.btnGetDocumentDateFrom.Location = New System.Drawing.Point(276, 115)
        Me.btnGetDocumentDateFrom.Name = "btnGetDocumentDateFrom"
        Me.btnGetDocumentDateFrom.Size = New System.Drawing.Size(24, 19)
        Me.btnGetDocumentDateFrom.TabIndex = 12
        Me.btnGetDocumentDateFrom.Text = "..."
        '
        'lblDocumentDateTo
        '
        Me.lblDocumentDateTo.Location = New System.Drawing.Point(8, 137)
        Me.lblDocumentDateTo.Name = "lblDocumentDateTo"
        Me.lblDocumentDateTo.Size = New System.Drawing.Size(104, 16)
        Me.lblDocumentDateTo.TabIndex = 13
        Me.lblDocumentDateTo.Text = "Document Date To : "
        '
        'cboDocumentDateTo
        '
        Me.cboDocumentDateTo.Location = New System.Drawing.Point(112, 134)
        Me.cboDocumentDateTo.Name = "cboDocumentDateTo"
        Me.cboDocumentDateTo.Size = New System.Drawing.Size(160, 21)
        Me.cboDocumentDateTo.TabIndex = 14
        '
        'btnGetDocumentDateTo
        '
        Me.btnGetDocumentDateTo.Location = New System.Drawing.Point(276, 136)
        Me.btnGetDocumentDateTo.Name = "btnGetDocumentDateTo"
        Me.btnGetDocumentDateTo.Size = New System.Drawing.Size(24, 19)
        Me.btnGetDocumentDateTo.TabIndex = 15
        Me.btnGetDocumentDateTo.Text = "..."
        '
        'lblUserDefined1
        '
        Me.lblUserDefined1.Location = New System.Drawing.Point(8, 158)
        Me.lblUserDefined1.Name = "lblUserDefined1"
        Me.lblUserDefined1.Size = New System.Drawing.Size(104, 16)
        Me.lblUserDefined1.TabIndex = 16
        Me.lblUserDefined1.Text = "User Define 1 : "
        '
        'cboUserDefined1
        '
        Me.cboUserDefined1.Location = New System.Drawing.Point(112, 155)
        Me.cboUserDefined1.Name = "cboUserDefined1"
        Me.cboUserDefined1.Size = New System.Drawing.Size(160, 21)
        Me.cboUserDefined1.TabIndex = 17
        '
        'lblUserDefined2
        '
        Me.lblUserDefined2.Location = New System.Drawing.Point(8, 179)
        Me.lblUserDefined2.Name = "lblUserDefined2"
        Me.lblUserDefined2.Size = New System.Drawing.Size(104, 16)
        Me.lblUserDefined2.TabIndex = 18
        Me.lblUserDefined2.Text = "User Define 2 : "
        '
        'cboUserDefined2
        '
        Me.cboUserDefined2.Location = New System.Drawing.Point(112, 176)
        Me.cboUserDefined2.Name = "cboUserDefined2"
        Me.cboUserDefined2.Size = New System.Drawing.Size(160, 21)
        Me.cboUserDefined2.TabIndex = 19
        '
        'lblUserDefined3
        '
        Me.lblUserDefined3.Location = New System.Drawing.Point(8, 200)
        Me.lblUserDefined3.Name = "lblUserDefined3"
        Me.lblUserDefined3.Size = New System.Drawing.Size(104, 16)
        Me.lblUserDefined3.TabIndex = 20
        Me.lblUserDefined3.Text = "User Define 3 : "
        '
        'cboUserDefined3
        '
        Me.cboUserDefined3.Location = New System.Drawing.Point(112, 197)
        Me.cboUserDefined3.Name = "cboUserDefined3"
        Me.cboUserDefined3.Size = New System.Drawing.Size(160, 21)
        Me.cboUserDefined3.TabIndex = 21
        '
        'lblUserDefined4
        '
        Me.lblUserDefined4.Location = New System.Drawing.Point(8, 221)
        Me.lblUserDefined4.Name = "lblUserDefined4"
        Me.lblUserDefined4.Size = New System.Drawing.Size(104, 16)
        Me.lblUserDefined4.TabIndex = 22
        Me.lblUserDefined4.Text = "User Define 4 : "
        '
        'cboUserDefined4
        '
        Me.cboUserDefined4.Location = New System.Drawing.Point(112, 218)
        Me.cboUserDefined4.Name = "cboUserDefined4"
        Me.cboUserDefined4.Size = New System.Drawing.Size(160, 21)
        Me.cboUserDefined4.TabIndex = 23
        '
        'lblUserDefined5
        '
        Me.lblUserDefined5.Location = New System.Drawing.Point(8, 242)
        Me.lblUserDefined5.Name = "lblUserDefined5"
        Me.lblUserDefined5.Size = New System.Drawing.Size(104, 16)
        Me.lblUserDefined5.TabIndex = 24
        Me.lblUserDefined5.Text = "User Define 5 : "
        '
        'cboUserDefined5
        '
        Me.cboUserDefined5.Location = New System.Drawing.Point(112, 239)
        Me.cboUserDefined5.Name = "cboUserDefined5"
        Me.cboUserDefined5.Size = New System.Drawing.Size(160, 21)
        Me.cboUserDefined5.TabIndex = 25
        '
        'lblUserDefined6
        '
        Me.lblUserDefined6.Location = New System.Drawing.Point(8, 263)
        Me.lblUserDefined6.Name = "lblUserDefined6"
        Me.lblUserDefined6.Size = New System.Drawing.Size(104, 16)
        Me.lblUserDefined6.TabIndex = 26
        Me.lblUserDefined6.Text = "User Define 6 : "
        '
        'cboUserDefined6
        '
        Me.cboUserDefined6.Location = New System.Drawing.Point(112, 260)
        Me.cboUserDefined6.Name = "cboUserDefined6"
        Me.cboUserDefined6.Size = New System.Drawing.Size(160, 21)
        Me.cboUserDefined6.TabIndex = 27
        '
        'lblUserDefined7
        '
        Me.lblUserDefined7.Location = New System.Drawing.Point(8, 284)
        Me.lblUserDefined7.Name = "lblUserDefined7"
        Me.lblUserDefined7.Size = New System.Drawing.Size(104, 16)
        Me.lblUserDefined7.TabIndex = 28
        Me.lblUserDefined7.Text = "User Define 7 : "
        '
        'cboUserDefined7
        '
        Me.cboUserDefined7.Location = New System.Drawing.Point(112, 281)
        Me.cboUserDefined7.Name = "cboUserDefined7"
        Me.cboUserDefined7.Size = New System.Drawing.Size(160, 21)
        Me.cboUserDefined7.TabIndex = 29
        '
        'lblUserDefined8
        '
        Me.lblUserDefined8.Location = New System.Drawing.Point(8, 305)
        Me.lblUserDefined8.Name = "lblUserDefined8"
        Me.lblUserDefined8.Size = New System.Drawing.Size(104, 16)
        Me.lblUserDefined8.TabIndex = 30
        Me.lblUserDefined8.Text = "User Define 8 : "
        '
        'cboUserDefined8
        '
        Me.cboUserDefined8.Location = New System.Drawing.Point(112, 302)
        Me.cboUserDefined8.Name = "cboUserDefined8"
        Me.cboUserDefined8.Size = New System.Drawing.Size(160, 21)
        Me.cboUserDefined8.TabIndex = 31
        '
        'lblUserDefined9
        '
        Me.lblUserDefined9.Location = New System.Drawing.Point(8, 326)
        Me.lblUserDefined9.Name = "lblUserDefined9"
        Me.lblUserDefined9.Size = New System.Drawing.Size(104, 16)
        Me.lblUserDefined9.TabIndex = 32
        Me.lblUserDefined9.Text = "User Define 9 : "
        '
        'cboUserDefined9
        '
        Me.cboUserDefined9.Location = New System.Drawing.Point(112, 323)
        Me.cboUserDefined9.Name = "cboUserDefined9"
        Me.cboUserDefined9.Size = New System.Drawing.Size(160, 21)
        Me.cboUserDefined9.TabIndex = 33
        '
        'lblUserDefined10
        '
        Me.lblUserDefined10.Location = New System.Drawing.Point(8, 347)
        Me.lblUserDefined10.Name = "lblUserDefined10"
        Me.lblUserDefined10.Size = New System.Drawing.Size(104, 16)
        Me.lblUserDefined10.TabIndex = 34
        Me.lblUserDefined10.Text = "User Define 10 : "
        '
        'cboUserDefined10
        '
        Me.cboUserDefined10.Location = New System.Drawing.Point(112, 344)
        Me.cboUserDefined10.Name = "cboUserDefined10"
        Me.cboUserDefined10.Size = New System.Drawing.Size(160, 21)
        Me.cboUserDefined10.TabIndex = 35
        '
        'lblCreatedDateFrom
        '
        Me.lblCreatedDateFrom.Location = New System.Drawing.Point(8, 368)
        Me.lblCreatedDateFrom.Name = "lblCreatedDateFrom"
        Me.lblCreatedDateFrom.Size = New System.Drawing.Size(104, 16)
        Me.lblCreatedDateFrom.TabIndex = 36
        Me.lblCreatedDateFrom.Text = "Created Date From : "
        '
        'cboCreatedDateFrom
        '
        Me.cboCreatedDateFrom.Location = New System.Drawing.Point(112, 365)
        Me.cboCreatedDateFrom.Name = "cboCreatedDateFrom"
        Me.cboCreatedDateFrom.Size = New System.Drawing.Size(160, 21)
        Me.cboCreatedDateFrom.TabIndex = 37
        '
        'btnCreatedFromDate
        '
        Me.btnCreatedFromDate.Location = New System.Drawing.Point(276, 367)
        Me.btnCreatedFromDate.Name = "btnCreatedFromDate"
        Me.btnCreatedFromDate.Size = New System.Drawing.Size(24, 19)
        Me.btnCreatedFromDate.TabIndex = 38
        Me.btnCreatedFromDate.Text = "..."
        '
        'lblCreatedDateTo
        '
        Me.lblCreatedDateTo.Location = New System.Drawing.Point(8, 389)
        Me.lblCreatedDateTo.Name = "lblCreatedDateTo"
        Me.lblCreatedDateTo.Size = New System.Drawing.Size(104, 16)
        Me.lblCreatedDateTo.TabIndex = 39
        Me.lblCreatedDateTo.Text = "Created Date To : "
        '
        'cboCreatedDateTo
        '
        Me.cboCreatedDateTo.Location = New System.Drawing.Point(112, 386)
        Me.cboCreatedDateTo.Name = "cboCreatedDateTo"
        Me.cboCreatedDateTo.Size = New System.Drawing.Size(160, 21)
        Me.cboCreatedDateTo.TabIndex = 40
        '
        'btnCreatedToDate
        '
        Me.btnCreatedToDate.Location = New System.Drawing.Point(276, 388)
        Me.btnCreatedToDate.Name = "btnCreatedToDate"
        Me.btnCreatedToDate.Size = New System.Drawing.Size(24, 19)
        Me.btnCreatedToDate.TabIndex = 41
        Me.btnCreatedToDate.Text = "..."
        '
        'lblLastModifiedFrom
        '
        Me.lblLastModifiedFrom.Location = New System.Drawing.Point(8, 410)
        Me.lblLastModifiedFrom.Name = "lblLastModifiedFrom"
        Me.lblLastModifiedFrom.Size = New System.Drawing.Size(104, 16)
        Me.lblLastModifiedFrom.TabIndex = 42
        Me.lblLastModifiedFrom.Text = "Modified Date From : "
        '
        'cboLastModifiedDateFrom
        '
        Me.cboLastModifiedDateFrom.Location = New System.Drawing.Point(112, 407)
        Me.cboLastModifiedDateFrom.Name = "cboLastModifiedDateFrom"
        Me.cboLastModifiedDateFrom.Size = New System.Drawing.Size(160, 21)
        Me.cboLastModifiedDateFrom.TabIndex = 43
        '
        'btnModifiedFromDate
        '
        Me.btnModifiedFromDate.Location = New System.Drawing.Point(276, 409)
        Me.btnModifiedFromDate.Name = "btnModifiedFromDate"
        Me.btnModifiedFromDate.Size = New System.Drawing.Size(24, 19)
        Me.btnModifiedFromDate.TabIndex = 44
        Me.btnModifiedFromDate.Text = "..."
        '
        'lblLastModifiedTo
        '
        Me.lblLastModifiedTo.Location = New System.Drawing.Point(8, 431)
        Me.lblLastModifiedTo.Name = "lblLastModifiedTo"
        Me.lblLastModifiedTo.Size = New System.Drawing.Size(104, 16)
        Me.lblLastModifiedTo.TabIndex = 45
        Me.lblLastModifiedTo.Text = "Modified Date To : "
        '
        'cboLastModifiedDateTo
        '
        Me.cboLastModifiedDateTo.Location = New System.Drawing.Point(112, 428)
        Me.cboLastModifiedDateTo.Name = "cboLastModifiedDateTo"
        Me.cboLastModifiedDateTo.Size = New System.Drawing.Size(160, 21)
        Me.cboLastModifiedDateTo.TabIndex = 46
        '
        'btnModifiedToDate
        '
        Me.btnModifiedToDate.Location = New System.Drawing.Point(276, 430)
        Me.btnModifiedToDate.Name = "btnModifiedToDate"
        Me.btnModifiedToDate.Size = New System.Drawing.Size(24, 19)
        Me.btnModifiedToDate.TabIndex = 47
        Me.btnModifiedToDate.Text = "..."
        '
        'lstvwDocument
        '
        Me.lstvwDocument.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstvwDocument.FullRowSelect = True
        Me.lstvwDocument.GridLines = True
        Me.lstvwDocument.HideSelection = False
        Me.lstvwDocument.Location = New System.Drawing.Point(0, 0)
        Me.lstvwDocument.Name = "lstvwDocument"
        Me.lstvwDocument.Size = New System.Drawing.Size(673, 578)
        Me.lstvwDocument.TabIndex = 0
        Me.lstvwDocument.View = System.Windows.Forms.View.Details
        '
        'PanelButton
        '
        Me.PanelButton.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbButton, Me.PanelButtonButtom})
        Me.PanelButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelButton.Location = New System.Drawing.Point(0, 578)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.Size = New System.Drawing.Size(673, 56)
        Me.PanelButton.TabIndex = 1
        '
        'gbButton
        '
        Me.gbButton.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnNew, Me.btnEdit, Me.btnView, Me.btnDelete, Me.btnShowAll, Me.btnClearDoc})
        Me.gbButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbButton.Location = New System.Drawing.Point(0, 0)
        Me.gbButton.Name = "gbButton"
        Me.gbButton.Size = New System.Drawing.Size(583, 56)
        Me.gbButton.TabIndex = 0
        Me.gbButton.TabStop = False
        '
        'btnNew
        '
        Me.btnNew.Location = New System.Drawing.Point(8, 20)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(75, 28)
        Me.btnNew.TabIndex = 0
        Me.btnNew.Text = "New"
        '
        'btnEdit
        '
        Me.btnEdit.Location = New System.Drawing.Point(88, 20)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(75, 28)
        Me.btnEdit.TabIndex = 1
        Me.btnEdit.Text = "Edit"
        '
        'btnView
        '
        Me.btnView.Location = New System.Drawing.Point(168, 20)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(75, 28)
        Me.btnView.TabIndex = 2
        Me.btnView.Text = "View"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(248, 20)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 28)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "Delete"
        '
        'btnShowAll
        '
        Me.btnShowAll.Location = New System.Drawing.Point(328, 20)
        Me.btnShowAll.Name = "btnShowAll"
        Me.btnShowAll.Size = New System.Drawing.Size(75, 28)
        Me.btnShowAll.TabIndex = 4
        Me.btnShowAll.Text = "Show All"
        '
        'btnClearDoc
        '
        Me.btnClearDoc.Location = New System.Drawing.Point(408, 20)
        Me.btnClearDoc.Name = "btnClearDoc"
        Me.btnClearDoc.Size = New System.Drawing.Size(75, 28)
        Me.btnClearDoc.TabIndex = 5
        Me.btnClearDoc.Text = "Clear"
        '
        'PanelButtonButtom
        '
        Me.PanelButtonButtom.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbExit})
        Me.PanelButtonButtom.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelButtonButtom.Location = New System.Drawing.Point(583, 0)
        Me.PanelButtonButtom.Name = "PanelButtonButtom"
        Me.PanelButtonButtom.Size = New System.Drawing.Size(90, 56)
        Me.PanelButtonButtom.TabIndex = 1
        '
        'gbExit
        '
        Me.gbExit.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnClose})
        Me.gbExit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbExit.Location = New System.Drawing.Point(0, 0)
        Me.gbExit.Name = "gbExit"
        Me.gbExit.Size = New System.Drawing.Size(90, 56)
        Me.gbExit.TabIndex = 0
        Me.gbExit.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(8, 20)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 28)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Close"
        '
        'FrmMainSummaryCo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1000, 698)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelMain, Me.ToolBarMain, Me.StatusBarMain})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu
        Me.Name = "FrmMainSummaryCo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Digi Document Summary"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelSearch.ResumeLayout(False)
        Me.PanelView.ResumeLayout(False)
        Me.gbSearchByKeyword.ResumeLayout(False)
        Me.gbSearchByField.ResumeLayout(False)
        Me.pnSearchByFieldContent.ResumeLayout(False)
        Me.pnSearchByFieldButton.ResumeLayout(False)
        Me.gbOption.ResumeLayout(False)
        Me.PanelButton.ResumeLayout(False)
        Me.gbButton.ResumeLayout(False)
        Me.PanelButtonButtom.ResumeLayout(False)
        Me.gbExit.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
