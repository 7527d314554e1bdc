Partial Class FrmArchiveCo
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboUserDefined10 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined10 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined9 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined9 As System.Windows.Forms.Label
    Friend WithEvents pnSearchByFieldButton As System.Windows.Forms.Panel
    Friend WithEvents cboUserDefined8 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined8 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined7 As System.Windows.Forms.ComboBox
    Friend WithEvents cboDocumentDateTo As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined7 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined1 As System.Windows.Forms.Label
    Friend WithEvents btnGetDocumentDateTo As System.Windows.Forms.Button
    Friend WithEvents cboUserDefined6 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined6 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined5 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined5 As System.Windows.Forms.Label
    Friend WithEvents cboDocumentDateFrom As System.Windows.Forms.ComboBox
    Friend WithEvents cboUserDefined4 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined4 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined3 As System.Windows.Forms.ComboBox
    Friend WithEvents btnGetDocumentDateFrom As System.Windows.Forms.Button
    Friend WithEvents lblUserDefined3 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined2 As System.Windows.Forms.Label
    Friend WithEvents lblIndex1 As System.Windows.Forms.Label
    Friend WithEvents cboDocumentName As System.Windows.Forms.ComboBox
    Friend WithEvents cboIndex3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboIndex2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboIndex1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblIndex2 As System.Windows.Forms.Label
    Friend WithEvents cboOwnerName As System.Windows.Forms.ComboBox
    Friend WithEvents btnSearchByField As System.Windows.Forms.Button
    Friend WithEvents btnClearField As System.Windows.Forms.Button
    Friend WithEvents lblIndex3 As System.Windows.Forms.Label
    Friend WithEvents btnSerachByKeyword As System.Windows.Forms.Button
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents btnClearKeyword As System.Windows.Forms.Button
    Friend WithEvents PanelRightButton As System.Windows.Forms.Panel
    Friend WithEvents cboKeyword As System.Windows.Forms.ComboBox
    Friend WithEvents gbSearchByField As System.Windows.Forms.GroupBox
    Friend WithEvents gbSearchByKeyword As System.Windows.Forms.GroupBox
    Friend WithEvents lstvwDocument As System.Windows.Forms.ListView
    Friend WithEvents PanelRight As System.Windows.Forms.Panel
    Friend WithEvents gbButton As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lstvwDocumentArchive As System.Windows.Forms.ListView
    Friend WithEvents PanelLeftButton As System.Windows.Forms.Panel
    Friend WithEvents btnAdd As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmArchiveCo))
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonShowAll = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonArchive = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonRestore = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelSearch = New System.Windows.Forms.Panel
        Me.gbMain = New System.Windows.Forms.GroupBox
        Me.gbSearchByField = New System.Windows.Forms.GroupBox
        Me.pnSearchByFieldContent = New System.Windows.Forms.Panel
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
        Me.pnSearchByFieldButton = New System.Windows.Forms.Panel
        Me.chkSearchWithin = New System.Windows.Forms.CheckBox
        Me.btnSearchByField = New System.Windows.Forms.Button
        Me.btnClearField = New System.Windows.Forms.Button
        Me.gbSearchByKeyword = New System.Windows.Forms.GroupBox
        Me.lblKeyword = New System.Windows.Forms.Label
        Me.cboKeyword = New System.Windows.Forms.ComboBox
        Me.chkSearchWithin2 = New System.Windows.Forms.CheckBox
        Me.btnSerachByKeyword = New System.Windows.Forms.Button
        Me.btnClearKeyword = New System.Windows.Forms.Button
        Me.PanelDoc = New System.Windows.Forms.Panel
        Me.PanelMain = New System.Windows.Forms.Panel
        Me.PanelLeft = New System.Windows.Forms.Panel
        Me.PanelLeftDoc = New System.Windows.Forms.Panel
        Me.gbArchive = New System.Windows.Forms.GroupBox
        Me.lstvwDocument = New System.Windows.Forms.ListView
        Me.lblLsitOfNormalDoc = New System.Windows.Forms.Label
        Me.PanelLeftButton = New System.Windows.Forms.Panel
        Me.gbButton = New System.Windows.Forms.GroupBox
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.btnUnselectAll = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.PanelRight = New System.Windows.Forms.Panel
        Me.PanelRightDoc = New System.Windows.Forms.Panel
        Me.gbRestore = New System.Windows.Forms.GroupBox
        Me.lstvwDocumentArchive = New System.Windows.Forms.ListView
        Me.lblLsitOfArchivedDoc = New System.Windows.Forms.Label
        Me.PanelRightButton = New System.Windows.Forms.Panel
        Me.gbButtonArchive = New System.Windows.Forms.GroupBox
        Me.btnSelectAllArchive = New System.Windows.Forms.Button
        Me.btnUnselectAllArchive = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnbtnShowAllArchive = New System.Windows.Forms.Button
        Me.gbClose = New System.Windows.Forms.GroupBox
        Me.btnShowAll = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.PanelSearch.SuspendLayout()
        Me.gbMain.SuspendLayout()
        Me.gbSearchByField.SuspendLayout()
        Me.pnSearchByFieldContent.SuspendLayout()
        Me.pnSearchByFieldButton.SuspendLayout()
        Me.gbSearchByKeyword.SuspendLayout()
        Me.PanelDoc.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.PanelLeft.SuspendLayout()
        Me.PanelLeftDoc.SuspendLayout()
        Me.gbArchive.SuspendLayout()
        Me.PanelLeftButton.SuspendLayout()
        Me.gbButton.SuspendLayout()
        Me.PanelRight.SuspendLayout()
        Me.PanelRightDoc.SuspendLayout()
        Me.gbRestore.SuspendLayout()
        Me.PanelRightButton.SuspendLayout()
        Me.gbButtonArchive.SuspendLayout()
        Me.gbClose.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonShowAll, Me.ToolBarButton1, Me.ToolBarButtonArchive, Me.ToolBarButtonRestore, Me.ToolBarButton4, Me.ToolBarButtonClose})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(960, 28)
        Me.ToolBar1.TabIndex = 0
        Me.ToolBar1.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'ToolBarButtonShowAll
        '
        Me.ToolBarButtonShowAll.Tag = "1"
        Me.ToolBarButtonShowAll.Text = "Show All"
        Me.ToolBarButtonShowAll.ToolTipText = "Show All"
        '
        'ToolBarButtonArchive
        '
        Me.ToolBarButtonArchive.Tag = "2"
        Me.ToolBarButtonArchive.Text = "Archive"
        Me.ToolBarButtonArchive.ToolTipText = "Archive"
        '
        'ToolBarButtonRestore
        '
        Me.ToolBarButtonRestore.Tag = "3"
        Me.ToolBarButtonRestore.Text = "Unarchive"
        Me.ToolBarButtonRestore.ToolTipText = "Unarchive"
        '
        'ToolBarButtonClose
        '
        Me.ToolBarButtonClose.Tag = "4"
        Me.ToolBarButtonClose.Text = "Close"
        Me.ToolBarButtonClose.ToolTipText = "Close"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ImageList
        '
        Me.ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'PanelSearch
        '
        Me.PanelSearch.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbMain})
        Me.PanelSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelSearch.Location = New System.Drawing.Point(0, 28)
        Me.PanelSearch.Name = "PanelSearch"
        Me.PanelSearch.Size = New System.Drawing.Size(323, 612)
        Me.PanelSearch.TabIndex = 1
        '
        'gbMain
        '
        Me.gbMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbSearchByField, Me.gbSearchByKeyword})
        Me.gbMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbMain.Location = New System.Drawing.Point(0, 0)
        Me.gbMain.Name = "gbMain"
        Me.gbMain.Size = New System.Drawing.Size(323, 612)
        Me.gbMain.TabIndex = 0
        Me.gbMain.TabStop = False
        '
        'gbSearchByField
        '
        Me.gbSearchByField.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnSearchByFieldContent, Me.pnSearchByFieldButton})
        Me.gbSearchByField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbSearchByField.Location = New System.Drawing.Point(3, 16)
        Me.gbSearchByField.Name = "gbSearchByField"
        Me.gbSearchByField.Size = New System.Drawing.Size(317, 469)
        Me.gbSearchByField.TabIndex = 0
        Me.gbSearchByField.TabStop = False
        Me.gbSearchByField.Text = "Search By Field"
        '
        'pnSearchByFieldContent
        '
        Me.pnSearchByFieldContent.AutoScroll = True
        Me.pnSearchByFieldContent.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblOwnerName, Me.cboOwnerName, Me.lblIndex1, Me.cboIndex1, Me.lblIndex2, Me.cboIndex2, Me.lblIndex3, Me.cboIndex3, Me.lblDocumentName, Me.cboDocumentName, Me.lblDocumentDateFrom, Me.cboDocumentDateFrom, Me.btnGetDocumentDateFrom, Me.lblDocumentDateTo, Me.cboDocumentDateTo, Me.btnGetDocumentDateTo, Me.lblUserDefined1, Me.cboUserDefined1, Me.lblUserDefined2, Me.cboUserDefined2, Me.lblUserDefined3, Me.cboUserDefined3, Me.lblUserDefined4, Me.cboUserDefined4, Me.lblUserDefined5, Me.cboUserDefined5, Me.lblUserDefined6, Me.cboUserDefined6, Me.lblUserDefined7, Me.cboUserDefined7, Me.lblUserDefined8, Me.cboUserDefined8, Me.lblUserDefined9, Me.cboUserDefined9, Me.lblUserDefined10, Me.cboUserDefined10, Me.lblCreatedDateFrom, Me.cboCreatedDateFrom, Me.btnCreatedFromDate, Me.lblCreatedDateTo, Me.cboCreatedDateTo, Me.btnCreatedToDate, Me.lblLastModifiedDateFrom, Me.cboLastModifiedDateFrom, Me.btnModifiedFromDate, Me.lblLastModifiedDateTo, Me.cboLastModifiedDateTo, Me.btnModifiedToDate})
        Me.pnSearchByFieldContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnSearchByFieldContent.Location = New System.Drawing.Point(3, 16)
        Me.pnSearchByFieldContent.Name = "pnSearchByFieldContent"
        Me.pnSearchByFieldContent.Size = New System.Drawing.Size(311, 394)
        Me.pnSearchByFieldContent.TabIndex = 0
        '
        'lblOwnerName
        '
        Me.lblOwnerName.Location = New System.Drawing.Point(8, 8)
        Me.lblOwnerName.Name = "lblOwnerName"
        Me.lblOwnerName.Size = New System.Drawing.Size(120, 21)
        Me.lblOwnerName.TabIndex = 0
        Me.lblOwnerName.Text = "Owner Name : "
        Me.lblOwnerName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboOwnerName
        '
        Me.cboOwnerName.Location = New System.Drawing.Point(128, 8)
        Me.cboOwnerName.MaxLength = 50
        Me.cboOwnerName.Name = "cboOwnerName"
        Me.cboOwnerName.Size = New System.Drawing.Size(160, 21)
        Me.cboOwnerName.TabIndex = 1
        '
        'lblIndex1
        '
        Me.lblIndex1.Location = New System.Drawing.Point(8, 29)
        Me.lblIndex1.Name = "lblIndex1"
        Me.lblIndex1.Size = New System.Drawing.Size(120, 21)
        Me.lblIndex1.TabIndex = 2
        Me.lblIndex1.Text = "Index 1 : "
        Me.lblIndex1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboIndex1
        '
        Me.cboIndex1.Location = New System.Drawing.Point(128, 29)
        Me.cboIndex1.MaxLength = 50
        Me.cboIndex1.Name = "cboIndex1"
        Me.cboIndex1.Size = New System.Drawing.Size(160, 21)
        Me.cboIndex1.TabIndex = 3
        '
        'lblIndex2
        '
        Me.lblIndex2.Location = New System.Drawing.Point(8, 50)
        Me.lblIndex2.Name = "lblIndex2"
        Me.lblIndex2.Size = New System.Drawing.Size(120, 21)
        Me.lblIndex2.TabIndex = 4
        Me.lblIndex2.Text = "Index 2 : "
        Me.lblIndex2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboIndex2
        '
        Me.cboIndex2.Location = New System.Drawing.Point(128, 50)
        Me.cboIndex2.MaxLength = 50
        Me.cboIndex2.Name = "cboIndex2"
        Me.cboIndex2.Size = New System.Drawing.Size(160, 21)
        Me.cboIndex2.TabIndex = 5
        '
        'lblIndex3
        '
        Me.lblIndex3.Location = New System.Drawing.Point(8, 71)
        Me.lblIndex3.Name = "lblIndex3"
        Me.lblIndex3.Size = New System.Drawing.Size(120, 21)
        Me.lblIndex3.TabIndex = 6
        Me.lblIndex3.Text = "Index 3 : "
        Me.lblIndex3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboIndex3
        '
        Me.cboIndex3.Location = New System.Drawing.Point(128, 71)
        Me.cboIndex3.MaxLength = 50
        Me.cboIndex3.Name = "cboIndex3"
        Me.cboIndex3.Size = New System.Drawing.Size(160, 21)
        Me.cboIndex3.TabIndex = 7
        '
        'lblDocumentName
        '
        Me.lblDocumentName.Location = New System.Drawing.Point(8, 92)
        Me.lblDocumentName.Name = "lblDocumentName"
        Me.lblDocumentName.Size = New System.Drawing.Size(120, 21)
        Me.lblDocumentName.TabIndex = 8
        Me.lblDocumentName.Text = "Document Name : "
        Me.lblDocumentName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboDocumentName
        '
        Me.cboDocumentName.Location = New System.Drawing.Point(128, 92)
        Me.cboDocumentName.MaxLength = 50
        Me.cboDocumentName.Name = "cboDocumentName"
        Me.cboDocumentName.Size = New System.Drawing.Size(160, 21)
        Me.cboDocumentName.TabIndex = 9
        '
        'lblDocumentDateFrom
        '
        Me.lblDocumentDateFrom.Location = New System.Drawing.Point(8, 113)
        Me.lblDocumentDateFrom.Name = "lblDocumentDateFrom"
        Me.lblDocumentDateFrom.Size = New System.Drawing.Size(120, 21)
        Me.lblDocumentDateFrom.TabIndex = 10
        Me.lblDocumentDateFrom.Text = "Document Date From : "
        Me.lblDocumentDateFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboDocumentDateFrom
        '
        Me.cboDocumentDateFrom.Location = New System.Drawing.Point(128, 113)
        Me.cboDocumentDateFrom.MaxLength = 50
        Me.cboDocumentDateFrom.Name = "cboDocumentDateFrom"
        Me.cboDocumentDateFrom.Size = New System.Drawing.Size(136, 21)
        Me.cboDocumentDateFrom.TabIndex = 11
        '
        'btnGetDocumentDateFrom
        '
        Me.btnGetDocumentDateFrom.Location = New System.Drawing.Point(266, 115)
        Me.btnGetDocumentDateFrom.Name = "btnGetDocumentDateFrom"
        Me.btnGetDocumentDateFrom.Size = New System.Drawing.Size(22, 17)
        Me.btnGetDocumentDateFrom.TabIndex = 12
        Me.btnGetDocumentDateFrom.Text = "..."
        Me.ToolTipMain.SetToolTip(Me.btnGetDocumentDateFrom, "Pick a date")
        '
        'lblDocumentDateTo
        '
        Me.lblDocumentDateTo.Location = New System.Drawing.Point(8, 134)
        Me.lblDocumentDateTo.Name = "lblDocumentDateTo"
        Me.lblDocumentDateTo.Size = New System.Drawing.Size(120, 21)
        Me.lblDocumentDateTo.TabIndex = 13
        Me.lblDocumentDateTo.Text = "Document Date To : "
        Me.lblDocumentDateTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboDocumentDateTo
        '
        Me.cboDocumentDateTo.Location = New System.Drawing.Point(128, 134)
        Me.cboDocumentDateTo.MaxLength = 50
        Me.cboDocumentDateTo.Name = "cboDocumentDateTo"
        Me.cboDocumentDateTo.Size = New System.Drawing.Size(136, 21)
        Me.cboDocumentDateTo.TabIndex = 14
        '
        'btnGetDocumentDateTo
        '
        Me.btnGetDocumentDateTo.Location = New System.Drawing.Point(266, 136)
        Me.btnGetDocumentDateTo.Name = "btnGetDocumentDateTo"
        Me.btnGetDocumentDateTo.Size = New System.Drawing.Size(22, 17)
        Me.btnGetDocumentDateTo.TabIndex = 15
        Me.btnGetDocumentDateTo.Text = "..."
        Me.ToolTipMain.SetToolTip(Me.btnGetDocumentDateTo, "Pick a date")
        '
        'lblUserDefined1
        '
        Me.lblUserDefined1.Location = New System.Drawing.Point(8, 155)
        Me.lblUserDefined1.Name = "lblUserDefined1"
        Me.lblUserDefined1.Size = New System.Drawing.Size(120, 21)
        Me.lblUserDefined1.TabIndex = 16
        Me.lblUserDefined1.Text = "User Defined 1 : "
        Me.lblUserDefined1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboUserDefined1
        '
        Me.cboUserDefined1.Location = New System.Drawing.Point(128, 155)
        Me.cboUserDefined1.MaxLength = 50
        Me.cboUserDefined1.Name = "cboUserDefined1"
        Me.cboUserDefined1.Size = New System.Drawing.Size(160, 21)
        Me.cboUserDefined1.TabIndex = 17
        '
        'lblUserDefined2
        '
        Me.lblUserDefined2.Location = New System.Drawing.Point(8, 176)
        Me.lblUserDefined2.Name = "lblUserDefined2"
        Me.lblUserDefined2.Size = New System.Drawing.Size(120, 21)
        Me.lblUserDefined2.TabIndex = 18
        Me.lblUserDefined2.Text = "User Defined 2 : "
        Me.lblUserDefined2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboUserDefined2
        '
        Me.cboUserDefined2.Location = New System.Drawing.Point(128, 176)
        Me.cboUserDefined2.MaxLength = 50
        Me.cboUserDefined2.Name = "cboUserDefined2"
        Me.cboUserDefined2.Size = New System.Drawing.Size(160, 21)
        Me.cboUserDefined2.TabIndex = 19
        '
        'lblUserDefined3
        '
        Me.lblUserDefined3.Location = New System.Drawing.Point(8, 197)
        Me.lblUserDefined3.Name = "lblUserDefined3"
        Me.lblUserDefined3.Size = New System.Drawing.Size(120, 21)
        Me.lblUserDefined3.TabIndex = 20
        Me.lblUserDefined3.Text = "User Defined 3 : "
        Me.lblUserDefined3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboUserDefined3
        '
        Me.cboUserDefined3.Location = New System.Drawing.Point(128, 197)
        Me.cboUserDefined3.MaxLength = 50
        Me.cboUserDefined3.Name = "cboUserDefined3"
        Me.cboUserDefined3.Size = New System.Drawing.Size(160, 21)
        Me.cboUserDefined3.TabIndex = 21
        '
        'lblUserDefined4
        '
        Me.lblUserDefined4.Location = New System.Drawing.Point(8, 218)
        Me.lblUserDefined4.Name = "lblUserDefined4"
        Me.lblUserDefined4.Size = New System.Drawing.Size(120, 21)
        Me.lblUserDefined4.TabIndex = 22
        Me.lblUserDefined4.Text = "User Defined 4 : "
        Me.lblUserDefined4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboUserDefined4
        '
        Me.cboUserDefined4.Location = New System.Drawing.Point(128, 218)
        Me.cboUserDefined4.MaxLength = 50
        Me.cboUserDefined4.Name = "cboUserDefined4"
        Me.cboUserDefined4.Size = New System.Drawing.Size(160, 21)
        Me.cboUserDefined4.TabIndex = 23
        '
        'lblUserDefined5
        '
        Me.lblUserDefined5.Location = New System.Drawing.Point(8, 239)
        Me.lblUserDefined5.Name = "lblUserDefined5"
        Me.lblUserDefined5.Size = New System.Drawing.Size(120, 21)
        Me.lblUserDefined5.TabIndex = 24
        Me.lblUserDefined5.Text = "User Defined 5 : "
        Me.lblUserDefined5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboUserDefined5
        '
        Me.cboUserDefined5.Location = New System.Drawing.Point(128, 239)
        Me.cboUserDefined5.MaxLength = 50
        Me.cboUserDefined5.Name = "cboUserDefined5"
        Me.cboUserDefined5.Size = New System.Drawing.Size(160, 21)
        Me.cboUserDefined5.TabIndex = 25
        '
        'lblUserDefined6
        '
        Me.lblUserDefined6.Location = New System.Drawing.Point(8, 260)
        Me.lblUserDefined6.Name = "lblUserDefined6"
        Me.lblUserDefined6.Size = New System.Drawing.Size(120, 21)
        Me.lblUserDefined6.TabIndex = 26
        Me.lblUserDefined6.Text = "User Defined 6 : "
        Me.lblUserDefined6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboUserDefined6
        '
        Me.cboUserDefined6.Location = New System.Drawing.Point(128, 260)
        Me.cboUserDefined6.MaxLength = 50
        Me.cboUserDefined6.Name = "cboUserDefined6"
        Me.cboUserDefined6.Size = New System.Drawing.Size(160, 21)
        Me.cboUserDefined6.TabIndex = 27
        '
        'lblUserDefined7
        '
        Me.lblUserDefined7.Location = New System.Drawing.Point(8, 281)
        Me.lblUserDefined7.Name = "lblUserDefined7"
        Me.lblUserDefined7.Size = New System.Drawing.Size(120, 21)
        Me.lblUserDefined7.TabIndex = 28
        Me.lblUserDefined7.Text = "User Defined 7 : "
        Me.lblUserDefined7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboUserDefined7
        '
        Me.cboUserDefined7.Location = New System.Drawing.Point(128, 281)
        Me.cboUserDefined7.MaxLength = 50
        Me.cboUserDefined7.Name = "cboUserDefined7"
        Me.cboUserDefined7.Size = New System.Drawing.Size(160, 21)
        Me.cboUserDefined7.TabIndex = 29
        '
        'lblUserDefined8
        '
        Me.lblUserDefined8.Location = New System.Drawing.Point(8, 302)
        Me.lblUserDefined8.Name = "lblUserDefined8"
        Me.lblUserDefined8.Size = New System.Drawing.Size(120, 21)
        Me.lblUserDefined8.TabIndex = 30
        Me.lblUserDefined8.Text = "User Defined 8 : "
        Me.lblUserDefined8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboUserDefined8
        '
        Me.cboUserDefined8.Location = New System.Drawing.Point(128, 302)
        Me.cboUserDefined8.MaxLength = 50
        Me.cboUserDefined8.Name = "cboUserDefined8"
        Me.cboUserDefined8.Size = New System.Drawing.Size(160, 21)
        Me.cboUserDefined8.TabIndex = 31
        '
        'lblUserDefined9
        '
        Me.lblUserDefined9.Location = New System.Drawing.Point(8, 323)
        Me.lblUserDefined9.Name = "lblUserDefined9"
        Me.lblUserDefined9.Size = New System.Drawing.Size(120, 21)
        Me.lblUserDefined9.TabIndex = 32
        Me.lblUserDefined9.Text = "User Defined 9 : "
        Me.lblUserDefined9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboUserDefined9
        '
        Me.cboUserDefined9.Location = New System.Drawing.Point(128, 323)
        Me.cboUserDefined9.MaxLength = 50
        Me.cboUserDefined9.Name = "cboUserDefined9"
        Me.cboUserDefined9.Size = New System.Drawing.Size(160, 21)
        Me.cboUserDefined9.TabIndex = 33
        '
        'lblUserDefined10
        '
        Me.lblUserDefined10.Location = New System.Drawing.Point(8, 344)
        Me.lblUserDefined10.Name = "lblUserDefined10"
        Me.lblUserDefined10.Size = New System.Drawing.Size(120, 21)
        Me.lblUserDefined10.TabIndex = 34
        Me.lblUserDefined10.Text = "User Defined 10 : "
        Me.lblUserDefined10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboUserDefined10
        '
        Me.cboUserDefined10.Location = New System.Drawing.Point(128, 344)
        Me.cboUserDefined10.MaxLength = 50
        Me.cboUserDefined10.Name = "cboUserDefined10"
        Me.cboUserDefined10.Size = New System.Drawing.Size(160, 21)
        Me.cboUserDefined10.TabIndex = 35
        '
        'lblCreatedDateFrom
        '
        Me.lblCreatedDateFrom.Location = New System.Drawing.Point(8, 365)
        Me.lblCreatedDateFrom.Name = "lblCreatedDateFrom"
        Me.lblCreatedDateFrom.Size = New System.Drawing.Size(120, 21)
        Me.lblCreatedDateFrom.TabIndex = 36
        Me.lblCreatedDateFrom.Text = "Created Date From : "
        Me.lblCreatedDateFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboCreatedDateFrom
        '
        Me.cboCreatedDateFrom.Location = New System.Drawing.Point(128, 365)
        Me.cboCreatedDateFrom.MaxLength = 50
        Me.cboCreatedDateFrom.Name = "cboCreatedDateFrom"
        Me.cboCreatedDateFrom.Size = New System.Drawing.Size(136, 21)
        Me.cboCreatedDateFrom.TabIndex = 37
        '
        'btnCreatedFromDate
        '
        Me.btnCreatedFromDate.Location = New System.Drawing.Point(266, 367)
        Me.btnCreatedFromDate.Name = "btnCreatedFromDate"
        Me.btnCreatedFromDate.Size = New System.Drawing.Size(22, 17)
        Me.btnCreatedFromDate.TabIndex = 38
        Me.btnCreatedFromDate.Text = "..."
        Me.ToolTipMain.SetToolTip(Me.btnCreatedFromDate, "Pick a date")
        '
        'lblCreatedDateTo
        '
        Me.lblCreatedDateTo.Location = New System.Drawing.Point(8, 386)
        Me.lblCreatedDateTo.Name = "lblCreatedDateTo"
        Me.lblCreatedDateTo.Size = New System.Drawing.Size(120, 21)
        Me.lblCreatedDateTo.TabIndex = 39
        Me.lblCreatedDateTo.Text = "Created Date To : "
        Me.lblCreatedDateTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboCreatedDateTo
        '
        Me.cboCreatedDateTo.Location = New System.Drawing.Point(128, 386)
        Me.cboCreatedDateTo.MaxLength = 50
        Me.cboCreatedDateTo.Name = "cboCreatedDateTo"
        Me.cboCreatedDateTo.Size = New System.Drawing.Size(136, 21)
        Me.cboCreatedDateTo.TabIndex = 40
        '
        'btnCreatedToDate
        '
        Me.btnCreatedToDate.Location = New System.Drawing.Point(266, 388)
        Me.btnCreatedToDate.Name = "btnCreatedToDate"
        Me.btnCreatedToDate.Size = New System.Drawing.Size(22, 17)
        Me.btnCreatedToDate.TabIndex = 41
        Me.btnCreatedToDate.Text = "..."
        Me.ToolTipMain.SetToolTip(Me.btnCreatedToDate, "Pick a date")
        '
        'lblLastModifiedDateFrom
        '
        Me.lblLastModifiedDateFrom.Location = New System.Drawing.Point(8, 407)
        Me.lblLastModifiedDateFrom.Name = "lblLastModifiedDateFrom"
        Me.lblLastModifiedDateFrom.Size = New System.Drawing.Size(120, 21)
        Me.lblLastModifiedDateFrom.TabIndex = 42
        Me.lblLastModifiedDateFrom.Text = "Modified Date From : "
        Me.lblLastModifiedDateFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboLastModifiedDateFrom
        '
        Me.cboLastModifiedDateFrom.Location = New System.Drawing.Point(128, 407)
        Me.cboLastModifiedDateFrom.MaxLength = 50
        Me.cboLastModifiedDateFrom.Name = "cboLastModifiedDateFrom"
        Me.cboLastModifiedDateFrom.Size = New System.Drawing.Size(136, 21)
        Me.cboLastModifiedDateFrom.TabIndex = 43
        '
        'btnModifiedFromDate
        '
        Me.btnModifiedFromDate.Location = New System.Drawing.Point(266, 409)
        Me.btnModifiedFromDate.Name = "btnModifiedFromDate"
        Me.btnModifiedFromDate.Size = New System.Drawing.Size(22, 17)
        Me.btnModifiedFromDate.TabIndex = 44
        Me.btnModifiedFromDate.Text = "..."
        Me.ToolTipMain.SetToolTip(Me.btnModifiedFromDate, "Pick a date")
        '
        'lblLastModifiedDateTo
        '
        Me.lblLastModifiedDateTo.Location = New System.Drawing.Point(8, 428)
        Me.lblLastModifiedDateTo.Name = "lblLastModifiedDateTo"
        Me.lblLastModifiedDateTo.Size = New System.Drawing.Size(120, 21)
        Me.lblLastModifiedDateTo.TabIndex = 45
        Me.lblLastModifiedDateTo.Text = "Modified Date To : "
        Me.lblLastModifiedDateTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboLastModifiedDateTo
        '
        Me.cboLastModifiedDateTo.Location = New System.Drawing.Point(128, 428)
        Me.cboLastModifiedDateTo.MaxLength = 50
        Me.cboLastModifiedDateTo.Name = "cboLastModifiedDateTo"
        Me.cboLastModifiedDateTo.Size = New System.Drawing.Size(136, 21)
        Me.cboLastModifiedDateTo.TabIndex = 46
        '
        'btnModifiedToDate
        '
        Me.btnModifiedToDate.Location = New System.Drawing.Point(266, 430)
        Me.btnModifiedToDate.Name = "btnModifiedToDate"
        Me.btnModifiedToDate.Size = New System.Drawing.Size(22, 17)
        Me.btnModifiedToDate.TabIndex = 47
        Me.btnModifiedToDate.Text = "..."
        Me.ToolTipMain.SetToolTip(Me.btnModifiedToDate, "Pick a date")
        '
        'pnSearchByFieldButton
        '
        Me.pnSearchByFieldButton.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkSearchWithin, Me.btnSearchByField, Me.btnClearField})
        Me.pnSearchByFieldButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnSearchByFieldButton.Location = New System.Drawing.Point(3, 410)
        Me.pnSearchByFieldButton.Name = "pnSearchByFieldButton"
        Me.pnSearchByFieldButton.Size = New System.Drawing.Size(311, 56)
        Me.pnSearchByFieldButton.TabIndex = 1
        '
        'chkSearchWithin
        '
        Me.chkSearchWithin.Location = New System.Drawing.Point(8, 4)
        Me.chkSearchWithin.Name = "chkSearchWithin"
        Me.chkSearchWithin.Size = New System.Drawing.Size(160, 20)
        Me.chkSearchWithin.TabIndex = 0
        Me.chkSearchWithin.Text = "Search within the list"
        '
        'btnSearchByField
        '
        Me.btnSearchByField.Location = New System.Drawing.Point(152, 26)
        Me.btnSearchByField.Name = "btnSearchByField"
        Me.btnSearchByField.Size = New System.Drawing.Size(72, 26)
        Me.btnSearchByField.TabIndex = 1
        Me.btnSearchByField.Text = "Search"
        Me.ToolTipMain.SetToolTip(Me.btnSearchByField, "Search by field")
        '
        'btnClearField
        '
        Me.btnClearField.Location = New System.Drawing.Point(232, 26)
        Me.btnClearField.Name = "btnClearField"
        Me.btnClearField.Size = New System.Drawing.Size(72, 26)
        Me.btnClearField.TabIndex = 2
        Me.btnClearField.Text = "Clear"
        '
        'gbSearchByKeyword
        '
        Me.gbSearchByKeyword.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblKeyword, Me.cboKeyword, Me.chkSearchWithin2, Me.btnSerachByKeyword, Me.btnClearKeyword})
        Me.gbSearchByKeyword.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbSearchByKeyword.Location = New System.Drawing.Point(3, 485)
        Me.gbSearchByKeyword.Name = "gbSearchByKeyword"
        Me.gbSearchByKeyword.Size = New System.Drawing.Size(317, 124)
        Me.gbSearchByKeyword.TabIndex = 1
        Me.gbSearchByKeyword.TabStop = False
        Me.gbSearchByKeyword.Text = "Search By Keyword"
        '
        'lblKeyword
        '
        Me.lblKeyword.Location = New System.Drawing.Point(8, 20)
        Me.lblKeyword.Name = "lblKeyword"
        Me.lblKeyword.Size = New System.Drawing.Size(72, 21)
        Me.lblKeyword.TabIndex = 0
        Me.lblKeyword.Text = "Keyword : "
        Me.lblKeyword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboKeyword
        '
        Me.cboKeyword.Location = New System.Drawing.Point(80, 20)
        Me.cboKeyword.MaxLength = 50
        Me.cboKeyword.Name = "cboKeyword"
        Me.cboKeyword.Size = New System.Drawing.Size(224, 21)
        Me.cboKeyword.TabIndex = 1
        '
        'chkSearchWithin2
        '
        Me.chkSearchWithin2.Location = New System.Drawing.Point(8, 48)
        Me.chkSearchWithin2.Name = "chkSearchWithin2"
        Me.chkSearchWithin2.Size = New System.Drawing.Size(160, 20)
        Me.chkSearchWithin2.TabIndex = 2
        Me.chkSearchWithin2.Text = "Search within the list"
        '
        'btnSerachByKeyword
        '
        Me.btnSerachByKeyword.Location = New System.Drawing.Point(152, 76)
        Me.btnSerachByKeyword.Name = "btnSerachByKeyword"
        Me.btnSerachByKeyword.Size = New System.Drawing.Size(72, 26)
        Me.btnSerachByKeyword.TabIndex = 3
        Me.btnSerachByKeyword.Text = "Search"
        Me.ToolTipMain.SetToolTip(Me.btnSerachByKeyword, "Search by keyword")
        '
        'btnClearKeyword
        '
        Me.btnClearKeyword.Location = New System.Drawing.Point(232, 76)
        Me.btnClearKeyword.Name = "btnClearKeyword"
        Me.btnClearKeyword.Size = New System.Drawing.Size(72, 26)
        Me.btnClearKeyword.TabIndex = 4
        Me.btnClearKeyword.Text = "Clear"
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(323, 28)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 612)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'PanelDoc
        '
        Me.PanelDoc.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelMain, Me.gbClose})
        Me.PanelDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDoc.Location = New System.Drawing.Point(327, 28)
        Me.PanelDoc.Name = "PanelDoc"
        Me.PanelDoc.Size = New System.Drawing.Size(633, 612)
        Me.PanelDoc.TabIndex = 3
        '
        'PanelMain
        '
        Me.PanelMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelRight, Me.Splitter2, Me.PanelLeft})
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 0)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(633, 556)
        Me.PanelMain.TabIndex = 0
        '
        'PanelLeft
        '
        Me.PanelLeft.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelLeftDoc, Me.PanelLeftButton})
        Me.PanelLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.PanelLeft.Name = "PanelLeft"
        Me.PanelLeft.Size = New System.Drawing.Size(310, 556)
        Me.PanelLeft.TabIndex = 0
        '
        'PanelLeftDoc
        '
        Me.PanelLeftDoc.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbArchive})
        Me.PanelLeftDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLeftDoc.Location = New System.Drawing.Point(0, 0)
        Me.PanelLeftDoc.Name = "PanelLeftDoc"
        Me.PanelLeftDoc.Size = New System.Drawing.Size(310, 500)
        Me.PanelLeftDoc.TabIndex = 0
        '
        'gbArchive
        '
        Me.gbArchive.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstvwDocument, Me.lblLsitOfNormalDoc})
        Me.gbArchive.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbArchive.Location = New System.Drawing.Point(0, 0)
        Me.gbArchive.Name = "gbArchive"
        Me.gbArchive.Size = New System.Drawing.Size(310, 500)
        Me.gbArchive.TabIndex = 0
        Me.gbArchive.TabStop = False
        '
        'lblLsitOfNormalDoc
        '
        Me.lblLsitOfNormalDoc.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLsitOfNormalDoc.Location = New System.Drawing.Point(3, 16)
        Me.lblLsitOfNormalDoc.Name = "lblLsitOfNormalDoc"
        Me.lblLsitOfNormalDoc.Size = New System.Drawing.Size(304, 20)
        Me.lblLsitOfNormalDoc.TabIndex = 0
        Me.lblLsitOfNormalDoc.Text = "List of documents"
        Me.lblLsitOfNormalDoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstvwDocument
        '
        Me.lstvwDocument.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstvwDocument.FullRowSelect = True
        Me.lstvwDocument.GridLines = True
        Me.lstvwDocument.HideSelection = False
        Me.lstvwDocument.Location = New System.Drawing.Point(3, 36)
        Me.lstvwDocument.MultiSelect = True
        Me.lstvwDocument.Name = "lstvwDocument"
        Me.lstvwDocument.Size = New System.Drawing.Size(304, 461)
        Me.lstvwDocument.TabIndex = 1
        Me.lstvwDocument.View = System.Windows.Forms.View.Details
        '
        'PanelLeftButton
        '
        Me.PanelLeftButton.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbButton})
        Me.PanelLeftButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelLeftButton.Location = New System.Drawing.Point(0, 500)
        Me.PanelLeftButton.Name = "PanelLeftButton"
        Me.PanelLeftButton.Size = New System.Drawing.Size(310, 56)
        Me.PanelLeftButton.TabIndex = 1
        '
        'gbButton
        '
        Me.gbButton.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnSelectAll, Me.btnUnselectAll, Me.btnAdd})
        Me.gbButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbButton.Location = New System.Drawing.Point(0, 0)
        Me.gbButton.Name = "gbButton"
        Me.gbButton.Size = New System.Drawing.Size(310, 56)
        Me.gbButton.TabIndex = 0
        Me.gbButton.TabStop = False
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Location = New System.Drawing.Point(8, 16)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(72, 30)
        Me.btnSelectAll.TabIndex = 0
        Me.btnSelectAll.Text = "Select All"
        Me.ToolTipMain.SetToolTip(Me.btnSelectAll, "Select all documents")
        '
        'btnUnselectAll
        '
        Me.btnUnselectAll.Location = New System.Drawing.Point(84, 16)
        Me.btnUnselectAll.Name = "btnUnselectAll"
        Me.btnUnselectAll.Size = New System.Drawing.Size(72, 30)
        Me.btnUnselectAll.TabIndex = 1
        Me.btnUnselectAll.Text = "Unselect All"
        Me.ToolTipMain.SetToolTip(Me.btnUnselectAll, "Unselect all documents")
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(160, 16)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 30)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "Archive >>"
        Me.ToolTipMain.SetToolTip(Me.btnAdd, "Archive the selected documents")
        '
        'Splitter2
        '
        Me.Splitter2.Location = New System.Drawing.Point(310, 0)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(4, 556)
        Me.Splitter2.TabIndex = 1
        Me.Splitter2.TabStop = False
        '
        'PanelRight
        '
        Me.PanelRight.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelRightDoc, Me.PanelRightButton})
        Me.PanelRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelRight.Location = New System.Drawing.Point(314, 0)
        Me.PanelRight.Name = "PanelRight"
        Me.PanelRight.Size = New System.Drawing.Size(319, 556)
        Me.PanelRight.TabIndex = 2
        '
        'PanelRightDoc
        '
        Me.PanelRightDoc.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbRestore})
        Me.PanelRightDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelRightDoc.Location = New System.Drawing.Point(0, 0)
        Me.PanelRightDoc.Name = "PanelRightDoc"
        Me.PanelRightDoc.Size = New System.Drawing.Size(319, 500)
        Me.PanelRightDoc.TabIndex = 0
        '
        'gbRestore
        '
        Me.gbRestore.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstvwDocumentArchive, Me.lblLsitOfArchivedDoc})
        Me.gbRestore.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbRestore.Location = New System.Drawing.Point(0, 0)
        Me.gbRestore.Name = "gbRestore"
        Me.gbRestore.Size = New System.Drawing.Size(319, 500)
        Me.gbRestore.TabIndex = 0
        Me.gbRestore.TabStop = False
        '
        'lblLsitOfArchivedDoc
        '
        Me.lblLsitOfArchivedDoc.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLsitOfArchivedDoc.Location = New System.Drawing.Point(3, 16)
        Me.lblLsitOfArchivedDoc.Name = "lblLsitOfArchivedDoc"
        Me.lblLsitOfArchivedDoc.Size = New System.Drawing.Size(313, 20)
        Me.lblLsitOfArchivedDoc.TabIndex = 0
        Me.lblLsitOfArchivedDoc.Text = "List of archived documents"
        Me.lblLsitOfArchivedDoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstvwDocumentArchive
        '
        Me.lstvwDocumentArchive.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstvwDocumentArchive.FullRowSelect = True
        Me.lstvwDocumentArchive.GridLines = True
        Me.lstvwDocumentArchive.HideSelection = False
        Me.lstvwDocumentArchive.Location = New System.Drawing.Point(3, 36)
        Me.lstvwDocumentArchive.MultiSelect = True
        Me.lstvwDocumentArchive.Name = "lstvwDocumentArchive"
        Me.lstvwDocumentArchive.Size = New System.Drawing.Size(313, 461)
        Me.lstvwDocumentArchive.TabIndex = 1
        Me.lstvwDocumentArchive.View = System.Windows.Forms.View.Details
        '
        'PanelRightButton
        '
        Me.PanelRightButton.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbButtonArchive})
        Me.PanelRightButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelRightButton.Location = New System.Drawing.Point(0, 500)
        Me.PanelRightButton.Name = "PanelRightButton"
        Me.PanelRightButton.Size = New System.Drawing.Size(319, 56)
        Me.PanelRightButton.TabIndex = 1
        '
        'gbButtonArchive
        '
        Me.gbButtonArchive.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnSelectAllArchive, Me.btnUnselectAllArchive, Me.btnRemove, Me.btnbtnShowAllArchive})
        Me.gbButtonArchive.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbButtonArchive.Location = New System.Drawing.Point(0, 0)
        Me.gbButtonArchive.Name = "gbButtonArchive"
        Me.gbButtonArchive.Size = New System.Drawing.Size(319, 56)
        Me.gbButtonArchive.TabIndex = 0
        Me.gbButtonArchive.TabStop = False
        '
        'btnSelectAllArchive
        '
        Me.btnSelectAllArchive.Location = New System.Drawing.Point(8, 16)
        Me.btnSelectAllArchive.Name = "btnSelectAllArchive"
        Me.btnSelectAllArchive.Size = New System.Drawing.Size(72, 30)
        Me.btnSelectAllArchive.TabIndex = 0
        Me.btnSelectAllArchive.Text = "Select All"
        Me.ToolTipMain.SetToolTip(Me.btnSelectAllArchive, "Select all archived documents")
        '
        'btnUnselectAllArchive
        '
        Me.btnUnselectAllArchive.Location = New System.Drawing.Point(84, 16)
        Me.btnUnselectAllArchive.Name = "btnUnselectAllArchive"
        Me.btnUnselectAllArchive.Size = New System.Drawing.Size(72, 30)
        Me.btnUnselectAllArchive.TabIndex = 1
        Me.btnUnselectAllArchive.Text = "Unselect All"
        Me.ToolTipMain.SetToolTip(Me.btnUnselectAllArchive, "Unselect all archived documents")
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(160, 16)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(72, 30)
        Me.btnRemove.TabIndex = 2
        Me.btnRemove.Text = "<< Unarchive"
        Me.ToolTipMain.SetToolTip(Me.btnRemove, "Unarchive the selected documents")
        '
        'btnbtnShowAllArchive
        '
        Me.btnbtnShowAllArchive.Location = New System.Drawing.Point(236, 16)
        Me.btnbtnShowAllArchive.Name = "btnbtnShowAllArchive"
        Me.btnbtnShowAllArchive.Size = New System.Drawing.Size(72, 30)
        Me.btnbtnShowAllArchive.TabIndex = 3
        Me.btnbtnShowAllArchive.Text = "Show All"
        Me.ToolTipMain.SetToolTip(Me.btnbtnShowAllArchive, "Show all archived documents")
        '
        'gbClose
        '
        Me.gbClose.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnShowAll, Me.btnClose})
        Me.gbClose.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbClose.Location = New System.Drawing.Point(0, 556)
        Me.gbClose.Name = "gbClose"
        Me.gbClose.Size = New System.Drawing.Size(633, 56)
        Me.gbClose.TabIndex = 1
        Me.gbClose.TabStop = False
        '
        'btnShowAll
        '
        Me.btnShowAll.Location = New System.Drawing.Point(8, 16)
        Me.btnShowAll.Name = "btnShowAll"
        Me.btnShowAll.Size = New System.Drawing.Size(80, 30)
        Me.btnShowAll.TabIndex = 0
        Me.btnShowAll.Text = "Show All"
        Me.ToolTipMain.SetToolTip(Me.btnShowAll, "Show all documents")
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(545, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 30)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        Me.ToolTipMain.SetToolTip(Me.btnClose, "Close")
        '
        'FrmArchiveCo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(960, 640)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelDoc, Me.Splitter1, Me.PanelSearch, Me.ToolBar1})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(760, 560)
        Me.Name = "FrmArchiveCo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DigiStore - Archive"
        Me.PanelSearch.ResumeLayout(False)
        Me.gbMain.ResumeLayout(False)
        Me.gbSearchByField.ResumeLayout(False)
        Me.pnSearchByFieldContent.ResumeLayout(False)
        Me.pnSearchByFieldButton.ResumeLayout(False)
        Me.gbSearchByKeyword.ResumeLayout(False)
        Me.PanelDoc.ResumeLayout(False)
        Me.PanelMain.ResumeLayout(False)
        Me.PanelLeft.ResumeLayout(False)
        Me.PanelLeftDoc.ResumeLayout(False)
        Me.gbArchive.ResumeLayout(False)
        Me.PanelLeftButton.ResumeLayout(False)
        Me.gbButton.ResumeLayout(False)
        Me.PanelRight.ResumeLayout(False)
        Me.PanelRightDoc.ResumeLayout(False)
        Me.gbRestore.ResumeLayout(False)
        Me.PanelRightButton.ResumeLayout(False)
        Me.gbButtonArchive.ResumeLayout(False)
        Me.gbClose.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
