Partial Friend Class FrmEntryCo
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuSave = New System.Windows.Forms.MenuItem
        Me.mnuSaveAs = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuPrint = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuOption = New System.Windows.Forms.MenuItem
        Me.mnuSelectScanner = New System.Windows.Forms.MenuItem
        Me.mnuScannerOption = New System.Windows.Forms.MenuItem
        Me.mnuSinglePage = New System.Windows.Forms.MenuItem
        Me.mnuFeederAppend = New System.Windows.Forms.MenuItem
        Me.mnuFeederReplace = New System.Windows.Forms.MenuItem
        Me.mnuShowUI = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.mnuScanPageAppend = New System.Windows.Forms.MenuItem
        Me.mnuScanPageInsert = New System.Windows.Forms.MenuItem
        Me.mnuScanPageReplace = New System.Windows.Forms.MenuItem
        Me.mnuPage = New System.Windows.Forms.MenuItem
        Me.mnuFirstPage = New System.Windows.Forms.MenuItem
        Me.mnuPreviousPage = New System.Windows.Forms.MenuItem
        Me.mnuNextPage = New System.Windows.Forms.MenuItem
        Me.mnuLastPage = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.mnuDeletePage = New System.Windows.Forms.MenuItem
        Me.mnuRotate = New System.Windows.Forms.MenuItem
        Me.mnuRotatePageLeft = New System.Windows.Forms.MenuItem
        Me.mnuRotatePageRight = New System.Windows.Forms.MenuItem
        Me.mnuRotatePage180 = New System.Windows.Forms.MenuItem
        Me.mnuRemoveBolder = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.mnuShowThumbnail = New System.Windows.Forms.MenuItem
        Me.mnuRefreshThumbnail = New System.Windows.Forms.MenuItem
        Me.mnuZoom = New System.Windows.Forms.MenuItem
        Me.mnuZoomIn = New System.Windows.Forms.MenuItem
        Me.mnuZoomOut = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.mnuFitToHeight = New System.Windows.Forms.MenuItem
        Me.mnuFitToWidth = New System.Windows.Forms.MenuItem
        Me.mnuBestToFit = New System.Windows.Forms.MenuItem
        Me.mnuActualSize = New System.Windows.Forms.MenuItem
        Me.MenuItem23 = New System.Windows.Forms.MenuItem
        Me.mnuZoom25 = New System.Windows.Forms.MenuItem
        Me.mnuZoom50 = New System.Windows.Forms.MenuItem
        Me.mnuZoom75 = New System.Windows.Forms.MenuItem
        Me.mnuZoom100 = New System.Windows.Forms.MenuItem
        Me.mnuZoom200 = New System.Windows.Forms.MenuItem
        Me.mnuZoom400 = New System.Windows.Forms.MenuItem
        Me.MainMenu = New System.Windows.Forms.MainMenu
        Me.ToolBarMain = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonSep1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSelectScanner = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonScanAppend = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSep2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonPrint = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSep3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonFirstPage = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonPreviousPage = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonNextPage = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonLastPage = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSep4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonDeletePage = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonRotateLeft = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonRotateRight = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonRotate180 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSep5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonZoomIn = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonZoomOut = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSep6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonFitToHeight = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonFitToWidth = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonBestToFit = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonActualSize = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSep7 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSaveUpdate = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
        Me.PanelMain = New System.Windows.Forms.Panel
        Me.PanelIndex = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.PanelImage = New System.Windows.Forms.Panel
        Me.pnDocumentInfo = New System.Windows.Forms.Panel
        Me.gbDocumentInfo = New System.Windows.Forms.GroupBox
        Me.gbUser = New System.Windows.Forms.GroupBox
        Me.PanelButton = New System.Windows.Forms.Panel
        Me.gbButton = New System.Windows.Forms.GroupBox
        Me.btnSaveUpdate = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.PanelButtonImage = New System.Windows.Forms.Panel
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.gbPage = New System.Windows.Forms.GroupBox
        Me.gbZoom = New System.Windows.Forms.GroupBox
        Me.gbScan = New System.Windows.Forms.GroupBox
        Me.gbSetting = New System.Windows.Forms.GroupBox
        Me.PanelRight = New System.Windows.Forms.Panel
        Me.Splitter3 = New System.Windows.Forms.Splitter
        Me.gbThumbnail = New System.Windows.Forms.GroupBox
        Me.PanelImageContent = New System.Windows.Forms.Panel
        Me.lblOwnerName = New System.Windows.Forms.Label
        Me.txtOwnerName = New System.Windows.Forms.TextBox
        Me.lblIndex1 = New System.Windows.Forms.Label
        Me.cboIndexKey1 = New System.Windows.Forms.ComboBox
        Me.lblIndex2 = New System.Windows.Forms.Label
        Me.cboIndexKey2 = New System.Windows.Forms.ComboBox
        Me.lblIndex3 = New System.Windows.Forms.Label
        Me.cboIndexKey3 = New System.Windows.Forms.ComboBox
        Me.lblDocumentName = New System.Windows.Forms.Label
        Me.txtDocumentName = New System.Windows.Forms.TextBox
        Me.lblRemark = New System.Windows.Forms.Label
        Me.txtRemark = New System.Windows.Forms.TextBox
        Me.lblVersion = New System.Windows.Forms.Label
        Me.txtVersion = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.lblDocumentDate = New System.Windows.Forms.Label
        Me.txtDocumentDate = New System.Windows.Forms.TextBox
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
        Me.btnRemarkSize = New System.Windows.Forms.Button
        Me.txtRemark2 = New System.Windows.Forms.TextBox
        Me.btnGetDocumentDate = New System.Windows.Forms.Button
        Me.lblCreatedBy = New System.Windows.Forms.Label
        Me.txtCreatedBy = New System.Windows.Forms.TextBox
        Me.lblCreatedOn = New System.Windows.Forms.Label
        Me.txtCreatedOn = New System.Windows.Forms.TextBox
        Me.lblLastModifiedBy = New System.Windows.Forms.Label
        Me.txtLastModifiedBy = New System.Windows.Forms.TextBox
        Me.lblLastModifiedOn = New System.Windows.Forms.Label
        Me.txtLastModifiedOn = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCurrentPage = New System.Windows.Forms.TextBox
        Me.txtTotalPage = New System.Windows.Forms.TextBox
        Me.cboPage = New System.Windows.Forms.ComboBox
        Me.btnPreviousPage = New System.Windows.Forms.Button
        Me.btnNextPage = New System.Windows.Forms.Button
        Me.cboZoom = New System.Windows.Forms.ComboBox
        Me.cboFit = New System.Windows.Forms.ComboBox
        Me.btnZoomIn = New System.Windows.Forms.Button
        Me.btnZoomOut = New System.Windows.Forms.Button
        Me.Label23 = New System.Windows.Forms.Label
        Me.updownBrigthness = New System.Windows.Forms.NumericUpDown
        Me.Label24 = New System.Windows.Forms.Label
        Me.updownContrast = New System.Windows.Forms.NumericUpDown
        Me.Label25 = New System.Windows.Forms.Label
        Me.updownResolution = New System.Windows.Forms.NumericUpDown
        Me.ILDocOcxMain = New AxProjectDigiDoc.AxDigiDoc
        Me.AxDigiDoc1 = New AxProjectDigiDoc.AxDigiDoc
        Me.ThumbNail = New CalnoRix.zenretixThumbNail
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelMain.SuspendLayout()
        Me.PanelIndex.SuspendLayout()
        Me.PanelImage.SuspendLayout()
        Me.pnDocumentInfo.SuspendLayout()
        Me.gbDocumentInfo.SuspendLayout()
        Me.gbUser.SuspendLayout()
        Me.PanelButton.SuspendLayout()
        Me.gbButton.SuspendLayout()
        Me.PanelButtonImage.SuspendLayout()
        Me.gbPage.SuspendLayout()
        Me.gbZoom.SuspendLayout()
        Me.gbScan.SuspendLayout()
        Me.gbSetting.SuspendLayout()
        Me.PanelRight.SuspendLayout()
        Me.gbThumbnail.SuspendLayout()
        Me.PanelImageContent.SuspendLayout()
        CType(Me.updownBrigthness, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updownContrast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updownResolution, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.mnuOption, Me.mnuPage, Me.mnuZoom})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSave, Me.mnuSaveAs, Me.MenuItem2, Me.mnuPrint, Me.MenuItem3, Me.mnuExit})
        Me.MenuItem1.Text = "&File"
        '
        'mnuSave
        '
        Me.mnuSave.Index = 0
        Me.mnuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSave.Text = "&Save"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Index = 1
        Me.mnuSaveAs.Text = "Save &As..."
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "-"
        '
        'mnuPrint
        '
        Me.mnuPrint.Index = 3
        Me.mnuPrint.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.mnuPrint.Text = "&Print..."
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 4
        Me.MenuItem3.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 5
        Me.mnuExit.Text = "E&xit"
        '
        'mnuOption
        '
        Me.mnuOption.Index = 1
        Me.mnuOption.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSelectScanner, Me.mnuScannerOption, Me.mnuShowUI, Me.MenuItem14, Me.mnuScanPageAppend, Me.mnuScanPageInsert, Me.mnuScanPageReplace})
        Me.mnuOption.Text = "&Scan"
        '
        'mnuSelectScanner
        '
        Me.mnuSelectScanner.Index = 0
        Me.mnuSelectScanner.Text = "Select &Scanner..."
        '
        'mnuScannerOption
        '
        Me.mnuScannerOption.Index = 1
        Me.mnuScannerOption.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSinglePage, Me.mnuFeederAppend, Me.mnuFeederReplace})
        Me.mnuScannerOption.Text = "Scanner &Option"
        '
        'mnuSinglePage
        '
        Me.mnuSinglePage.Index = 0
        Me.mnuSinglePage.Checked = True
        Me.mnuSinglePage.RadioCheck = True
        Me.mnuSinglePage.Text = "&Single Page"
        '
        'mnuFeederAppend
        '
        Me.mnuFeederAppend.Index = 1
        Me.mnuFeederAppend.RadioCheck = True
        Me.mnuFeederAppend.Text = "Feeder - &Append"
        '
        'mnuFeederReplace
        '
        Me.mnuFeederReplace.Index = 2
        Me.mnuFeederReplace.RadioCheck = True
        Me.mnuFeederReplace.Text = "Feeder - &Replace"
        '
        'mnuShowUI
        '
        Me.mnuShowUI.Index = 2
        Me.mnuShowUI.Text = "Show Scanner &UI"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 3
        Me.MenuItem14.Text = "-"
        '
        'mnuScanPageAppend
        '
        Me.mnuScanPageAppend.Index = 4
        Me.mnuScanPageAppend.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.mnuScanPageAppend.Text = "Scan &Page"
        '
        'mnuScanPageInsert
        '
        Me.mnuScanPageInsert.Index = 5
        Me.mnuScanPageInsert.Visible = False
        Me.mnuScanPageInsert.Text = "Scan Page &Insert"
        '
        'mnuScanPageReplace
        '
        Me.mnuScanPageReplace.Index = 6
        Me.mnuScanPageReplace.Visible = False
        Me.mnuScanPageReplace.Text = "Scan Page &Replace"
        '
        'mnuPage
        '
        Me.mnuPage.Index = 2
        Me.mnuPage.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFirstPage, Me.mnuPreviousPage, Me.mnuNextPage, Me.mnuLastPage, Me.MenuItem15, Me.mnuDeletePage, Me.mnuRotate, Me.mnuRemoveBolder, Me.MenuItem17, Me.mnuShowThumbnail, Me.mnuRefreshThumbnail})
        Me.mnuPage.Text = "&Page"
        '
        'mnuFirstPage
        '
        Me.mnuFirstPage.Index = 0
        Me.mnuFirstPage.Text = "&First Page"
        '
        'mnuPreviousPage
        '
        Me.mnuPreviousPage.Index = 1
        Me.mnuPreviousPage.Text = "&Previous Page"
        '
        'mnuNextPage
        '
        Me.mnuNextPage.Index = 2
        Me.mnuNextPage.Text = "&Next Page"
        '
        'mnuLastPage
        '
        Me.mnuLastPage.Index = 3
        Me.mnuLastPage.Text = "&Last Page"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 4
        Me.MenuItem15.Text = "-"
        '
        'mnuDeletePage
        '
        Me.mnuDeletePage.Index = 5
        Me.mnuDeletePage.Text = "&Delete Page"
        '
        'mnuRotate
        '
        Me.mnuRotate.Index = 6
        Me.mnuRotate.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRotatePageLeft, Me.mnuRotatePageRight, Me.mnuRotatePage180})
        Me.mnuRotate.Text = "&Rotate"
        '
        'mnuRotatePageLeft
        '
        Me.mnuRotatePageLeft.Index = 0
        Me.mnuRotatePageLeft.Text = "Rotate &Left"
        '
        'mnuRotatePageRight
        '
        Me.mnuRotatePageRight.Index = 1
        Me.mnuRotatePageRight.Text = "Rotate &Right"
        '
        'mnuRotatePage180
        '
        Me.mnuRotatePage180.Index = 2
        Me.mnuRotatePage180.Text = "Rotate &180"
        '
        'mnuRemoveBolder
        '
        Me.mnuRemoveBolder.Index = 7
        Me.mnuRemoveBolder.Text = "Remove &Border"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 8
        Me.MenuItem17.Text = "-"
        '
        'mnuShowThumbnail
        '
        Me.mnuShowThumbnail.Index = 9
        Me.mnuShowThumbnail.Checked = True
        Me.mnuShowThumbnail.Text = "Show &Thumbnail"
        '
        'mnuRefreshThumbnail
        '
        Me.mnuRefreshThumbnail.Index = 10
        Me.mnuRefreshThumbnail.Text = "Re&fresh Thumbnail"
        '
        'mnuZoom
        '
        Me.mnuZoom.Index = 3
        Me.mnuZoom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuZoomIn, Me.mnuZoomOut, Me.MenuItem19, Me.mnuFitToHeight, Me.mnuFitToWidth, Me.mnuBestToFit, Me.mnuActualSize, Me.MenuItem23, Me.mnuZoom25, Me.mnuZoom50, Me.mnuZoom75, Me.mnuZoom100, Me.mnuZoom200, Me.mnuZoom400})
        Me.mnuZoom.Text = "&Zoom"
        '
        'mnuZoomIn
        '
        Me.mnuZoomIn.Index = 0
        Me.mnuZoomIn.Text = "Zoom &In"
        '
        'mnuZoomOut
        '
        Me.mnuZoomOut.Index = 1
        Me.mnuZoomOut.Text = "Zoom &Out"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 2
        Me.MenuItem19.Text = "-"
        '
        'mnuFitToHeight
        '
        Me.mnuFitToHeight.Index = 3
        Me.mnuFitToHeight.Text = "Fit To &Height"
        '
        'mnuFitToWidth
        '
        Me.mnuFitToWidth.Index = 4
        Me.mnuFitToWidth.Text = "Fit To &Width"
        '
        'mnuBestToFit
        '
        Me.mnuBestToFit.Index = 5
        Me.mnuBestToFit.Text = "&Best To Fit"
        '
        'mnuActualSize
        '
        Me.mnuActualSize.Index = 6
        Me.mnuActualSize.Text = "&Actual Size"
        '
        'MenuItem23
        '
        Me.MenuItem23.Index = 7
        Me.MenuItem23.Text = "-"
        '
        'mnuZoom25
        '
        Me.mnuZoom25.Index = 8
        Me.mnuZoom25.Text = "25%"
        '
        'mnuZoom50
        '
        Me.mnuZoom50.Index = 9
        Me.mnuZoom50.Text = "50%"
        '
        'mnuZoom75
        '
        Me.mnuZoom75.Index = 10
        Me.mnuZoom75.Text = "75%"
        '
        'mnuZoom100
        '
        Me.mnuZoom100.Index = 11
        Me.mnuZoom100.Text = "100%"
        '
        'mnuZoom200
        '
        Me.mnuZoom200.Index = 12
        Me.mnuZoom200.Text = "200%"
        '
        'mnuZoom400
        '
        Me.mnuZoom400.Index = 13
        Me.mnuZoom400.Text = "400%"
        '
        'ToolBarMain
        '
        Me.ToolBarMain.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBarMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonSep1, Me.ToolBarButtonSelectScanner, Me.ToolBarButtonScanAppend, Me.ToolBarButtonSep2, Me.ToolBarButtonPrint, Me.ToolBarButtonSep3, Me.ToolBarButtonFirstPage, Me.ToolBarButtonPreviousPage, Me.ToolBarButtonNextPage, Me.ToolBarButtonLastPage, Me.ToolBarButtonSep4, Me.ToolBarButtonDeletePage, Me.ToolBarButtonRotateLeft, Me.ToolBarButtonRotateRight, Me.ToolBarButtonRotate180, Me.ToolBarButtonSep5, Me.ToolBarButtonZoomIn, Me.ToolBarButtonZoomOut, Me.ToolBarButtonSep6, Me.ToolBarButtonFitToHeight, Me.ToolBarButtonFitToWidth, Me.ToolBarButtonBestToFit, Me.ToolBarButtonActualSize, Me.ToolBarButtonSep7, Me.ToolBarButtonSaveUpdate, Me.ToolBarButtonClose})
        Me.ToolBarMain.ButtonSize = New System.Drawing.Size(23, 22)
        Me.ToolBarMain.DropDownArrows = True
        Me.ToolBarMain.Location = New System.Drawing.Point(0, 0)
        Me.ToolBarMain.Name = "ToolBarMain"
        Me.ToolBarMain.ShowToolTips = True
        Me.ToolBarMain.Size = New System.Drawing.Size(1008, 28)
        Me.ToolBarMain.TabIndex = 0
        Me.ToolBarMain.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        Me.ToolBarMain.Wrappable = True
        '
        'ToolBarButtonSep1
        '
        Me.ToolBarButtonSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonSelectScanner
        '
        Me.ToolBarButtonSelectScanner.Tag = "10"
        Me.ToolBarButtonSelectScanner.Text = "Select Scanner"
        Me.ToolBarButtonSelectScanner.ToolTipText = "Select Scanner"
        '
        'ToolBarButtonScanAppend
        '
        Me.ToolBarButtonScanAppend.Tag = "15"
        Me.ToolBarButtonScanAppend.Text = "Scan"
        Me.ToolBarButtonScanAppend.ToolTipText = "Scan"
        '
        'ToolBarButtonSep2
        '
        Me.ToolBarButtonSep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonPrint
        '
        Me.ToolBarButtonPrint.Tag = "20"
        Me.ToolBarButtonPrint.Text = "Print"
        Me.ToolBarButtonPrint.ToolTipText = "Print"
        '
        'ToolBarButtonSep3
        '
        Me.ToolBarButtonSep3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonFirstPage
        '
        Me.ToolBarButtonFirstPage.Tag = "25"
        Me.ToolBarButtonFirstPage.Text = "First"
        Me.ToolBarButtonFirstPage.ToolTipText = "First"
        '
        'ToolBarButtonPreviousPage
        '
        Me.ToolBarButtonPreviousPage.Tag = "30"
        Me.ToolBarButtonPreviousPage.Text = "Previous"
        Me.ToolBarButtonPreviousPage.ToolTipText = "Previous"
        '
        'ToolBarButtonNextPage
        '
        Me.ToolBarButtonNextPage.Tag = "35"
        Me.ToolBarButtonNextPage.Text = "Next"
        Me.ToolBarButtonNextPage.ToolTipText = "Next"
        '
        'ToolBarButtonLastPage
        '
        Me.ToolBarButtonLastPage.Tag = "40"
        Me.ToolBarButtonLastPage.Text = "Last"
        Me.ToolBarButtonLastPage.ToolTipText = "Last"
        '
        'ToolBarButtonSep4
        '
        Me.ToolBarButtonSep4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonDeletePage
        '
        Me.ToolBarButtonDeletePage.Tag = "45"
        Me.ToolBarButtonDeletePage.Text = "Delete Page"
        Me.ToolBarButtonDeletePage.ToolTipText = "Delete Page"
        '
        'ToolBarButtonRotateLeft
        '
        Me.ToolBarButtonRotateLeft.Tag = "47"
        Me.ToolBarButtonRotateLeft.Text = "Rotate Left"
        Me.ToolBarButtonRotateLeft.ToolTipText = "Rotate Left"
        '
        'ToolBarButtonRotateRight
        '
        Me.ToolBarButtonRotateRight.Tag = "48"
        Me.ToolBarButtonRotateRight.Text = "Rotate Right"
        Me.ToolBarButtonRotateRight.ToolTipText = "Rotate Right"
        '
        'ToolBarButtonRotate180
        '
        Me.ToolBarButtonRotate180.Tag = "49"
        Me.ToolBarButtonRotate180.Text = "Rotate 180"
        Me.ToolBarButtonRotate180.ToolTipText = "Rotate 180"
        '
        'ToolBarButtonSep5
        '
        Me.ToolBarButtonSep5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonZoomIn
        '
        Me.ToolBarButtonZoomIn.Tag = "50"
        Me.ToolBarButtonZoomIn.Text = "Zoom In"
        Me.ToolBarButtonZoomIn.ToolTipText = "Zoom In"
        '
        'ToolBarButtonZoomOut
        '
        Me.ToolBarButtonZoomOut.Tag = "55"
        Me.ToolBarButtonZoomOut.Text = "Zoom Out"
        Me.ToolBarButtonZoomOut.ToolTipText = "Zoom Out"
        '
        'ToolBarButtonSep6
        '
        Me.ToolBarButtonSep6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonFitToHeight
        '
        Me.ToolBarButtonFitToHeight.Tag = "60"
        Me.ToolBarButtonFitToHeight.Text = "Fit To Height"
        Me.ToolBarButtonFitToHeight.ToolTipText = "Fit To Height"
        '
        'ToolBarButtonFitToWidth
        '
        Me.ToolBarButtonFitToWidth.Tag = "65"
        Me.ToolBarButtonFitToWidth.Text = "Fit To Width"
        Me.ToolBarButtonFitToWidth.ToolTipText = "Fit To Width"
        '
        'ToolBarButtonBestToFit
        '
        Me.ToolBarButtonBestToFit.Tag = "70"
        Me.ToolBarButtonBestToFit.Text = "Best To Fit"
        Me.ToolBarButtonBestToFit.ToolTipText = "Best To Fit"
        '
        'ToolBarButtonActualSize
        '
        Me.ToolBarButtonActualSize.Tag = "75"
        Me.ToolBarButtonActualSize.Text = "Actual Size"
        Me.ToolBarButtonActualSize.ToolTipText = "Actual Size"
        '
        'ToolBarButtonSep7
        '
        Me.ToolBarButtonSep7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonSaveUpdate
        '
        Me.ToolBarButtonSaveUpdate.Tag = "80"
        Me.ToolBarButtonSaveUpdate.Text = "Save"
        Me.ToolBarButtonSaveUpdate.ToolTipText = "Save"
        '
        'ToolBarButtonClose
        '
        Me.ToolBarButtonClose.Tag = "85"
        Me.ToolBarButtonClose.Text = "Close"
        Me.ToolBarButtonClose.ToolTipText = "Close"
        '
        'PanelMain
        '
        Me.PanelMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelImage, Me.Splitter1, Me.PanelIndex})
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 28)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(1008, 681)
        Me.PanelMain.TabIndex = 1
        '
        'PanelIndex
        '
        Me.PanelIndex.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnDocumentInfo, Me.PanelButton})
        Me.PanelIndex.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelIndex.Location = New System.Drawing.Point(0, 0)
        Me.PanelIndex.Name = "PanelIndex"
        Me.PanelIndex.Size = New System.Drawing.Size(315, 681)
        Me.PanelIndex.TabIndex = 0
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Splitter1.Location = New System.Drawing.Point(315, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 681)
        Me.Splitter1.TabIndex = 1
        '
        'PanelImage
        '
        Me.PanelImage.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelImageContent, Me.Splitter3, Me.PanelRight, Me.Splitter2, Me.PanelButtonImage})
        Me.PanelImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelImage.Location = New System.Drawing.Point(319, 0)
        Me.PanelImage.Name = "PanelImage"
        Me.PanelImage.Size = New System.Drawing.Size(689, 681)
        Me.PanelImage.TabIndex = 2
        '
        'pnDocumentInfo
        '
        Me.pnDocumentInfo.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbDocumentInfo})
        Me.pnDocumentInfo.AutoScroll = True
        Me.pnDocumentInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnDocumentInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnDocumentInfo.Name = "pnDocumentInfo"
        Me.pnDocumentInfo.Size = New System.Drawing.Size(315, 617)
        Me.pnDocumentInfo.TabIndex = 0
        '
        'gbDocumentInfo
        '
        Me.gbDocumentInfo.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblOwnerName, Me.txtOwnerName, Me.lblIndex1, Me.cboIndexKey1, Me.lblIndex2, Me.cboIndexKey2, Me.lblIndex3, Me.cboIndexKey3, Me.lblDocumentName, Me.txtDocumentName, Me.lblRemark, Me.txtRemark, Me.lblVersion, Me.txtVersion, Me.lblStatus, Me.txtStatus, Me.lblDocumentDate, Me.txtDocumentDate, Me.lblUserDefined1, Me.cboUserDefined1, Me.lblUserDefined2, Me.cboUserDefined2, Me.lblUserDefined3, Me.cboUserDefined3, Me.lblUserDefined4, Me.cboUserDefined4, Me.lblUserDefined5, Me.cboUserDefined5, Me.lblUserDefined6, Me.cboUserDefined6, Me.lblUserDefined7, Me.cboUserDefined7, Me.lblUserDefined8, Me.cboUserDefined8, Me.lblUserDefined9, Me.cboUserDefined9, Me.lblUserDefined10, Me.cboUserDefined10, Me.btnRemarkSize, Me.txtRemark2, Me.btnGetDocumentDate, Me.gbUser})
        Me.gbDocumentInfo.Location = New System.Drawing.Point(0, 0)
        Me.gbDocumentInfo.Name = "gbDocumentInfo"
        Me.gbDocumentInfo.Size = New System.Drawing.Size(298, 560)
        Me.gbDocumentInfo.TabIndex = 0
        Me.gbDocumentInfo.TabStop = False
        Me.gbDocumentInfo.Text = "Document Information"
        '
        'lblOwnerName
        '
        Me.lblOwnerName.Location = New System.Drawing.Point(8, 19)
        Me.lblOwnerName.Name = "lblOwnerName"
        Me.lblOwnerName.Size = New System.Drawing.Size(100, 16)
        Me.lblOwnerName.TabIndex = 0
        Me.lblOwnerName.Text = "Owner : "
        '
        'txtOwnerName
        '
        Me.txtOwnerName.Text = ""
        Me.txtOwnerName.ReadOnly = True
        Me.txtOwnerName.Location = New System.Drawing.Point(104, 16)
        Me.txtOwnerName.Name = "txtOwnerName"
        Me.txtOwnerName.Size = New System.Drawing.Size(186, 21)
        Me.txtOwnerName.TabIndex = 1
        '
        'lblIndex1
        '
        Me.lblIndex1.Location = New System.Drawing.Point(8, 40)
        Me.lblIndex1.Name = "lblIndex1"
        Me.lblIndex1.Size = New System.Drawing.Size(100, 16)
        Me.lblIndex1.TabIndex = 2
        Me.lblIndex1.Text = "Index Key 1 : "
        '
        'cboIndexKey1
        '
        Me.cboIndexKey1.Location = New System.Drawing.Point(104, 37)
        Me.cboIndexKey1.Name = "cboIndexKey1"
        Me.cboIndexKey1.Size = New System.Drawing.Size(186, 21)
        Me.cboIndexKey1.TabIndex = 3
        '
        'lblIndex2
        '
        Me.lblIndex2.Location = New System.Drawing.Point(8, 61)
        Me.lblIndex2.Name = "lblIndex2"
        Me.lblIndex2.Size = New System.Drawing.Size(100, 16)
        Me.lblIndex2.TabIndex = 4
        Me.lblIndex2.Text = "Index Key 2 : "
        '
        'cboIndexKey2
        '
        Me.cboIndexKey2.Location = New System.Drawing.Point(104, 58)
        Me.cboIndexKey2.Name = "cboIndexKey2"
        Me.cboIndexKey2.Size = New System.Drawing.Size(186, 21)
        Me.cboIndexKey2.TabIndex = 5
        '
        'lblIndex3
        '
        Me.lblIndex3.Location = New System.Drawing.Point(8, 82)
        Me.lblIndex3.Name = "lblIndex3"
        Me.lblIndex3.Size = New System.Drawing.Size(100, 16)
        Me.lblIndex3.TabIndex = 6
        Me.lblIndex3.Text = "Index Key 3 : "
        '
        'cboIndexKey3
        '
        Me.cboIndexKey3.Location = New System.Drawing.Point(104, 79)
        Me.cboIndexKey3.Name = "cboIndexKey3"
        Me.cboIndexKey3.Size = New System.Drawing.Size(186, 21)
        Me.cboIndexKey3.TabIndex = 7
        '
        'lblDocumentName
        '
        Me.lblDocumentName.Location = New System.Drawing.Point(8, 103)
        Me.lblDocumentName.Name = "lblDocumentName"
        Me.lblDocumentName.Size = New System.Drawing.Size(100, 16)
        Me.lblDocumentName.TabIndex = 8
        Me.lblDocumentName.Text = "Document Name : "
        '
        'txtDocumentName
        '
        Me.txtDocumentName.Text = ""
        Me.txtDocumentName.Location = New System.Drawing.Point(104, 100)
        Me.txtDocumentName.Name = "txtDocumentName"
        Me.txtDocumentName.Size = New System.Drawing.Size(186, 21)
        Me.txtDocumentName.TabIndex = 9
        '
        'lblRemark
        '
        Me.lblRemark.Location = New System.Drawing.Point(8, 124)
        Me.lblRemark.Name = "lblRemark"
        Me.lblRemark.Size = New System.Drawing.Size(60, 16)
        Me.lblRemark.TabIndex = 10
        Me.lblRemark.Text = "Remark : "
        '
        'txtRemark
        '
        Me.txtRemark.Text = ""
        Me.txtRemark.Multiline = True
        Me.txtRemark.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRemark.Location = New System.Drawing.Point(104, 121)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(186, 60)
        Me.txtRemark.TabIndex = 11
        '
        'btnRemarkSize
        '
        Me.btnRemarkSize.Location = New System.Drawing.Point(68, 121)
        Me.btnRemarkSize.Name = "btnRemarkSize"
        Me.btnRemarkSize.Size = New System.Drawing.Size(34, 20)
        Me.btnRemarkSize.TabIndex = 12
        Me.btnRemarkSize.Text = "<->"
        '
        'txtRemark2
        '
        Me.txtRemark2.Text = ""
        Me.txtRemark2.Multiline = True
        Me.txtRemark2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRemark2.Visible = False
        Me.txtRemark2.Location = New System.Drawing.Point(8, 149)
        Me.txtRemark2.Name = "txtRemark2"
        Me.txtRemark2.Size = New System.Drawing.Size(282, 240)
        Me.txtRemark2.TabIndex = 13
        '
        'lblVersion
        '
        Me.lblVersion.Location = New System.Drawing.Point(8, 184)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(100, 16)
        Me.lblVersion.TabIndex = 14
        Me.lblVersion.Text = "Version : "
        '
        'txtVersion
        '
        Me.txtVersion.Text = ""
        Me.txtVersion.ReadOnly = True
        Me.txtVersion.Location = New System.Drawing.Point(104, 181)
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.Size = New System.Drawing.Size(186, 21)
        Me.txtVersion.TabIndex = 15
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(8, 205)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(100, 16)
        Me.lblStatus.TabIndex = 16
        Me.lblStatus.Text = "Status : "
        '
        'txtStatus
        '
        Me.txtStatus.Text = ""
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Location = New System.Drawing.Point(104, 202)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(186, 21)
        Me.txtStatus.TabIndex = 17
        '
        'lblDocumentDate
        '
        Me.lblDocumentDate.Location = New System.Drawing.Point(8, 226)
        Me.lblDocumentDate.Name = "lblDocumentDate"
        Me.lblDocumentDate.Size = New System.Drawing.Size(100, 16)
        Me.lblDocumentDate.TabIndex = 18
        Me.lblDocumentDate.Text = "Document Date : "
        '
        'txtDocumentDate
        '
        Me.txtDocumentDate.Text = ""
        Me.txtDocumentDate.Location = New System.Drawing.Point(104, 223)
        Me.txtDocumentDate.Name = "txtDocumentDate"
        Me.txtDocumentDate.Size = New System.Drawing.Size(166, 21)
        Me.txtDocumentDate.TabIndex = 19
        '
        'btnGetDocumentDate
        '
        Me.btnGetDocumentDate.Location = New System.Drawing.Point(272, 225)
        Me.btnGetDocumentDate.Name = "btnGetDocumentDate"
        Me.btnGetDocumentDate.Size = New System.Drawing.Size(18, 18)
        Me.btnGetDocumentDate.TabIndex = 20
        Me.btnGetDocumentDate.Text = "..."
        '
        'lblUserDefined1
        '
        Me.lblUserDefined1.Location = New System.Drawing.Point(8, 247)
        Me.lblUserDefined1.Name = "lblUserDefined1"
        Me.lblUserDefined1.Size = New System.Drawing.Size(100, 16)
        Me.lblUserDefined1.TabIndex = 21
        Me.lblUserDefined1.Text = "User Defined 1 : "
        '
        'cboUserDefined1
        '
        Me.cboUserDefined1.Location = New System.Drawing.Point(104, 244)
        Me.cboUserDefined1.Name = "cboUserDefined1"
        Me.cboUserDefined1.Size = New System.Drawing.Size(186, 21)
        Me.cboUserDefined1.TabIndex = 22
        '
        'lblUserDefined2
        '
        Me.lblUserDefined2.Location = New System.Drawing.Point(8, 268)
        Me.lblUserDefined2.Name = "lblUserDefined2"
        Me.lblUserDefined2.Size = New System.Drawing.Size(100, 16)
        Me.lblUserDefined2.TabIndex = 23
        Me.lblUserDefined2.Text = "User Defined 2 : "
        '
        'cboUserDefined2
        '
        Me.cboUserDefined2.Location = New System.Drawing.Point(104, 265)
        Me.cboUserDefined2.Name = "cboUserDefined2"
        Me.cboUserDefined2.Size = New System.Drawing.Size(186, 21)
        Me.cboUserDefined2.TabIndex = 24
        '
        'lblUserDefined3
        '
        Me.lblUserDefined3.Location = New System.Drawing.Point(8, 289)
        Me.lblUserDefined3.Name = "lblUserDefined3"
        Me.lblUserDefined3.Size = New System.Drawing.Size(100, 16)
        Me.lblUserDefined3.TabIndex = 25
        Me.lblUserDefined3.Text = "User Defined 3 : "
        '
        'cboUserDefined3
        '
        Me.cboUserDefined3.Location = New System.Drawing.Point(104, 286)
        Me.cboUserDefined3.Name = "cboUserDefined3"
        Me.cboUserDefined3.Size = New System.Drawing.Size(186, 21)
        Me.cboUserDefined3.TabIndex = 26
        '
        'lblUserDefined4
        '
        Me.lblUserDefined4.Location = New System.Drawing.Point(8, 310)
        Me.lblUserDefined4.Name = "lblUserDefined4"
        Me.lblUserDefined4.Size = New System.Drawing.Size(100, 16)
        Me.lblUserDefined4.TabIndex = 27
        Me.lblUserDefined4.Text = "User Defined 4 : "
        '
        'cboUserDefined4
        '
        Me.cboUserDefined4.Location = New System.Drawing.Point(104, 307)
        Me.cboUserDefined4.Name = "cboUserDefined4"
        Me.cboUserDefined4.Size = New System.Drawing.Size(186, 21)
        Me.cboUserDefined4.TabIndex = 28
        '
        'lblUserDefined5
        '
        Me.lblUserDefined5.Location = New System.Drawing.Point(8, 331)
        Me.lblUserDefined5.Name = "lblUserDefined5"
        Me.lblUserDefined5.Size = New System.Drawing.Size(100, 16)
        Me.lblUserDefined5.TabIndex = 29
        Me.lblUserDefined5.Text = "User Defined 5 : "
        '
        'cboUserDefined5
        '
        Me.cboUserDefined5.Location = New System.Drawing.Point(104, 328)
        Me.cboUserDefined5.Name = "cboUserDefined5"
        Me.cboUserDefined5.Size = New System.Drawing.Size(186, 21)
        Me.cboUserDefined5.TabIndex = 30
        '
        'lblUserDefined6
        '
        Me.lblUserDefined6.Location = New System.Drawing.Point(8, 352)
        Me.lblUserDefined6.Name = "lblUserDefined6"
        Me.lblUserDefined6.Size = New System.Drawing.Size(100, 16)
        Me.lblUserDefined6.TabIndex = 31
        Me.lblUserDefined6.Text = "User Defined 6 : "
        '
        'cboUserDefined6
        '
        Me.cboUserDefined6.Location = New System.Drawing.Point(104, 349)
        Me.cboUserDefined6.Name = "cboUserDefined6"
        Me.cboUserDefined6.Size = New System.Drawing.Size(186, 21)
        Me.cboUserDefined6.TabIndex = 32
        '
        'lblUserDefined7
        '
        Me.lblUserDefined7.Location = New System.Drawing.Point(8, 373)
        Me.lblUserDefined7.Name = "lblUserDefined7"
        Me.lblUserDefined7.Size = New System.Drawing.Size(100, 16)
        Me.lblUserDefined7.TabIndex = 33
        Me.lblUserDefined7.Text = "User Defined 7 : "
        '
        'cboUserDefined7
        '
        Me.cboUserDefined7.Location = New System.Drawing.Point(104, 370)
        Me.cboUserDefined7.Name = "cboUserDefined7"
        Me.cboUserDefined7.Size = New System.Drawing.Size(186, 21)
        Me.cboUserDefined7.TabIndex = 34
        '
        'lblUserDefined8
        '
        Me.lblUserDefined8.Location = New System.Drawing.Point(8, 394)
        Me.lblUserDefined8.Name = "lblUserDefined8"
        Me.lblUserDefined8.Size = New System.Drawing.Size(100, 16)
        Me.lblUserDefined8.TabIndex = 35
        Me.lblUserDefined8.Text = "User Defined 8 : "
        '
        'cboUserDefined8
        '
        Me.cboUserDefined8.Location = New System.Drawing.Point(104, 391)
        Me.cboUserDefined8.Name = "cboUserDefined8"
        Me.cboUserDefined8.Size = New System.Drawing.Size(186, 21)
        Me.cboUserDefined8.TabIndex = 36
        '
        'lblUserDefined9
        '
        Me.lblUserDefined9.Location = New System.Drawing.Point(8, 415)
        Me.lblUserDefined9.Name = "lblUserDefined9"
        Me.lblUserDefined9.Size = New System.Drawing.Size(100, 16)
        Me.lblUserDefined9.TabIndex = 37
        Me.lblUserDefined9.Text = "User Defined 9 : "
        '
        'cboUserDefined9
        '
        Me.cboUserDefined9.Location = New System.Drawing.Point(104, 412)
        Me.cboUserDefined9.Name = "cboUserDefined9"
        Me.cboUserDefined9.Size = New System.Drawing.Size(186, 21)
        Me.cboUserDefined9.TabIndex = 38
        '
        'lblUserDefined10
        '
        Me.lblUserDefined10.Location = New System.Drawing.Point(8, 436)
        Me.lblUserDefined10.Name = "lblUserDefined10"
        Me.lblUserDefined10.Size = New System.Drawing.Size(100, 16)
        Me.lblUserDefined10.TabIndex = 39
        Me.lblUserDefined10.Text = "User Defined 10 : "
        '
        'cboUserDefined10
        '
        Me.cboUserDefined10.Location = New System.Drawing.Point(104, 433)
        Me.cboUserDefined10.Name = "cboUserDefined10"
        Me.cboUserDefined10.Size = New System.Drawing.Size(186, 21)
        Me.cboUserDefined10.TabIndex = 40
        '
        'gbUser
        '
        Me.gbUser.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblCreatedBy, Me.txtCreatedBy, Me.lblCreatedOn, Me.txtCreatedOn, Me.lblLastModifiedBy, Me.txtLastModifiedBy, Me.lblLastModifiedOn, Me.txtLastModifiedOn})
        Me.gbUser.Visible = False
        Me.gbUser.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbUser.Location = New System.Drawing.Point(0, 468)
        Me.gbUser.Name = "gbUser"
        Me.gbUser.Size = New System.Drawing.Size(298, 92)
        Me.gbUser.TabIndex = 41
        Me.gbUser.TabStop = False
        Me.gbUser.Text = ""
        '
        'lblCreatedBy
        '
        Me.lblCreatedBy.Location = New System.Drawing.Point(8, 15)
        Me.lblCreatedBy.Name = "lblCreatedBy"
        Me.lblCreatedBy.Size = New System.Drawing.Size(100, 16)
        Me.lblCreatedBy.TabIndex = 42
        Me.lblCreatedBy.Text = "Created By : "
        '
        'txtCreatedBy
        '
        Me.txtCreatedBy.Text = ""
        Me.txtCreatedBy.ReadOnly = True
        Me.txtCreatedBy.Location = New System.Drawing.Point(104, 12)
        Me.txtCreatedBy.Name = "txtCreatedBy"
        Me.txtCreatedBy.Size = New System.Drawing.Size(186, 20)
        Me.txtCreatedBy.TabIndex = 43
        '
        'lblCreatedOn
        '
        Me.lblCreatedOn.Location = New System.Drawing.Point(8, 34)
        Me.lblCreatedOn.Name = "lblCreatedOn"
        Me.lblCreatedOn.Size = New System.Drawing.Size(100, 16)
        Me.lblCreatedOn.TabIndex = 44
        Me.lblCreatedOn.Text = "Created On : "
        '
        'txtCreatedOn
        '
        Me.txtCreatedOn.Text = ""
        Me.txtCreatedOn.ReadOnly = True
        Me.txtCreatedOn.Location = New System.Drawing.Point(104, 31)
        Me.txtCreatedOn.Name = "txtCreatedOn"
        Me.txtCreatedOn.Size = New System.Drawing.Size(186, 20)
        Me.txtCreatedOn.TabIndex = 45
        '
        'lblLastModifiedBy
        '
        Me.lblLastModifiedBy.Location = New System.Drawing.Point(8, 53)
        Me.lblLastModifiedBy.Name = "lblLastModifiedBy"
        Me.lblLastModifiedBy.Size = New System.Drawing.Size(100, 16)
        Me.lblLastModifiedBy.TabIndex = 46
        Me.lblLastModifiedBy.Text = "Modified By : "
        '
        'txtLastModifiedBy
        '
        Me.txtLastModifiedBy.Text = ""
        Me.txtLastModifiedBy.ReadOnly = True
        Me.txtLastModifiedBy.Location = New System.Drawing.Point(104, 50)
        Me.txtLastModifiedBy.Name = "txtLastModifiedBy"
        Me.txtLastModifiedBy.Size = New System.Drawing.Size(186, 20)
        Me.txtLastModifiedBy.TabIndex = 47
        '
        'lblLastModifiedOn
        '
        Me.lblLastModifiedOn.Location = New System.Drawing.Point(8, 72)
        Me.lblLastModifiedOn.Name = "lblLastModifiedOn"
        Me.lblLastModifiedOn.Size = New System.Drawing.Size(100, 16)
        Me.lblLastModifiedOn.TabIndex = 48
        Me.lblLastModifiedOn.Text = "Modified On : "
        '
        'txtLastModifiedOn
        '
        Me.txtLastModifiedOn.Text = ""
        Me.txtLastModifiedOn.ReadOnly = True
        Me.txtLastModifiedOn.Location = New System.Drawing.Point(104, 69)
        Me.txtLastModifiedOn.Name = "txtLastModifiedOn"
        Me.txtLastModifiedOn.Size = New System.Drawing.Size(186, 20)
        Me.txtLastModifiedOn.TabIndex = 49
        '
        'PanelButton
        '
        Me.PanelButton.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbButton})
        Me.PanelButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelButton.Location = New System.Drawing.Point(0, 617)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.Size = New System.Drawing.Size(315, 64)
        Me.PanelButton.TabIndex = 1
        '
        'gbButton
        '
        Me.gbButton.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnClose, Me.btnSaveUpdate})
        Me.gbButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbButton.Location = New System.Drawing.Point(0, 0)
        Me.gbButton.Name = "gbButton"
        Me.gbButton.Size = New System.Drawing.Size(315, 64)
        Me.gbButton.TabIndex = 0
        Me.gbButton.TabStop = False
        Me.gbButton.Text = ""
        '
        'btnSaveUpdate
        '
        Me.btnSaveUpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveUpdate.Location = New System.Drawing.Point(160, 16)
        Me.btnSaveUpdate.Name = "btnSaveUpdate"
        Me.btnSaveUpdate.Size = New System.Drawing.Size(64, 40)
        Me.btnSaveUpdate.TabIndex = 0
        Me.btnSaveUpdate.Text = "Save"
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(232, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(64, 40)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        '
        'PanelButtonImage
        '
        Me.PanelButtonImage.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbScan, Me.gbZoom, Me.gbPage})
        Me.PanelButtonImage.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelButtonImage.Location = New System.Drawing.Point(0, 0)
        Me.PanelButtonImage.Name = "PanelButtonImage"
        Me.PanelButtonImage.Size = New System.Drawing.Size(689, 72)
        Me.PanelButtonImage.TabIndex = 4
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.Location = New System.Drawing.Point(0, 72)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(689, 4)
        Me.Splitter2.TabIndex = 3
        '
        'gbPage
        '
        Me.gbPage.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnNextPage, Me.btnPreviousPage, Me.cboPage, Me.txtTotalPage, Me.Label4, Me.txtCurrentPage})
        Me.gbPage.Dock = System.Windows.Forms.DockStyle.Left
        Me.gbPage.Location = New System.Drawing.Point(0, 0)
        Me.gbPage.Name = "gbPage"
        Me.gbPage.Size = New System.Drawing.Size(216, 72)
        Me.gbPage.TabIndex = 0
        Me.gbPage.TabStop = False
        Me.gbPage.Text = "Page"
        '
        'txtCurrentPage
        '
        Me.txtCurrentPage.Text = ""
        Me.txtCurrentPage.ReadOnly = True
        Me.txtCurrentPage.Location = New System.Drawing.Point(8, 16)
        Me.txtCurrentPage.Name = "txtCurrentPage"
        Me.txtCurrentPage.Size = New System.Drawing.Size(40, 20)
        Me.txtCurrentPage.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(52, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "of"
        '
        'txtTotalPage
        '
        Me.txtTotalPage.Text = ""
        Me.txtTotalPage.ReadOnly = True
        Me.txtTotalPage.Location = New System.Drawing.Point(72, 16)
        Me.txtTotalPage.Name = "txtTotalPage"
        Me.txtTotalPage.Size = New System.Drawing.Size(40, 20)
        Me.txtTotalPage.TabIndex = 2
        '
        'cboPage
        '
        Me.cboPage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPage.Location = New System.Drawing.Point(120, 16)
        Me.cboPage.Name = "cboPage"
        Me.cboPage.Size = New System.Drawing.Size(88, 21)
        Me.cboPage.TabIndex = 3
        '
        'btnPreviousPage
        '
        Me.btnPreviousPage.Location = New System.Drawing.Point(8, 42)
        Me.btnPreviousPage.Name = "btnPreviousPage"
        Me.btnPreviousPage.Size = New System.Drawing.Size(96, 24)
        Me.btnPreviousPage.TabIndex = 4
        Me.btnPreviousPage.Text = "< Previous"
        '
        'btnNextPage
        '
        Me.btnNextPage.Location = New System.Drawing.Point(112, 42)
        Me.btnNextPage.Name = "btnNextPage"
        Me.btnNextPage.Size = New System.Drawing.Size(96, 24)
        Me.btnNextPage.TabIndex = 5
        Me.btnNextPage.Text = "Next >"
        '
        'gbZoom
        '
        Me.gbZoom.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnZoomOut, Me.btnZoomIn, Me.cboFit, Me.cboZoom})
        Me.gbZoom.Dock = System.Windows.Forms.DockStyle.Left
        Me.gbZoom.Location = New System.Drawing.Point(216, 0)
        Me.gbZoom.Name = "gbZoom"
        Me.gbZoom.Size = New System.Drawing.Size(240, 72)
        Me.gbZoom.TabIndex = 1
        Me.gbZoom.TabStop = False
        Me.gbZoom.Text = "Zoom"
        '
        'cboZoom
        '
        Me.cboZoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZoom.Items.AddRange(New Object() {"25%", "50%", "75%", "100%", "200%", "400%"})
        Me.cboZoom.Location = New System.Drawing.Point(8, 16)
        Me.cboZoom.Name = "cboZoom"
        Me.cboZoom.Size = New System.Drawing.Size(96, 21)
        Me.cboZoom.TabIndex = 0
        '
        'cboFit
        '
        Me.cboFit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFit.Items.AddRange(New Object() {"Fit To Height", "Fit To Width", "Best To Fit", "Actual Size"})
        Me.cboFit.Location = New System.Drawing.Point(112, 16)
        Me.cboFit.Name = "cboFit"
        Me.cboFit.Size = New System.Drawing.Size(120, 21)
        Me.cboFit.TabIndex = 1
        '
        'btnZoomIn
        '
        Me.btnZoomIn.Location = New System.Drawing.Point(8, 42)
        Me.btnZoomIn.Name = "btnZoomIn"
        Me.btnZoomIn.Size = New System.Drawing.Size(96, 24)
        Me.btnZoomIn.TabIndex = 2
        Me.btnZoomIn.Text = "Zoom In"
        '
        'btnZoomOut
        '
        Me.btnZoomOut.Location = New System.Drawing.Point(112, 42)
        Me.btnZoomOut.Name = "btnZoomOut"
        Me.btnZoomOut.Size = New System.Drawing.Size(96, 24)
        Me.btnZoomOut.TabIndex = 3
        Me.btnZoomOut.Text = "Zoom Out"
        '
        'gbScan
        '
        Me.gbScan.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbSetting})
        Me.gbScan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbScan.Location = New System.Drawing.Point(456, 0)
        Me.gbScan.Name = "gbScan"
        Me.gbScan.Size = New System.Drawing.Size(233, 72)
        Me.gbScan.TabIndex = 2
        Me.gbScan.TabStop = False
        Me.gbScan.Text = "Scan"
        '
        'gbSetting
        '
        Me.gbSetting.Controls.AddRange(New System.Windows.Forms.Control() {Me.updownResolution, Me.Label25, Me.updownContrast, Me.Label24, Me.updownBrigthness, Me.Label23})
        Me.gbSetting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbSetting.Location = New System.Drawing.Point(3, 16)
        Me.gbSetting.Name = "gbSetting"
        Me.gbSetting.Size = New System.Drawing.Size(227, 53)
        Me.gbSetting.TabIndex = 0
        Me.gbSetting.TabStop = False
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(4, 6)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(64, 16)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Brightness"
        '
        'updownBrigthness
        '
        Me.updownBrigthness.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.updownBrigthness.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.updownBrigthness.Location = New System.Drawing.Point(4, 24)
        Me.updownBrigthness.Name = "updownBrigthness"
        Me.updownBrigthness.Size = New System.Drawing.Size(64, 20)
        Me.updownBrigthness.TabIndex = 1
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(76, 6)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(64, 16)
        Me.Label24.TabIndex = 2
        Me.Label24.Text = "Contrast"
        '
        'updownContrast
        '
        Me.updownContrast.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.updownContrast.Minimum = New Decimal(New Integer() {1000, 0, 0, -2147483648})
        Me.updownContrast.Location = New System.Drawing.Point(76, 24)
        Me.updownContrast.Name = "updownContrast"
        Me.updownContrast.Size = New System.Drawing.Size(64, 20)
        Me.updownContrast.TabIndex = 3
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(148, 6)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(72, 16)
        Me.Label25.TabIndex = 4
        Me.Label25.Text = "Resolution"
        '
        'updownResolution
        '
        Me.updownResolution.Increment = New Decimal(New Integer() {50, 0, 0, 0})
        Me.updownResolution.Maximum = New Decimal(New Integer() {1200, 0, 0, 0})
        Me.updownResolution.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.updownResolution.Value = New Decimal(New Integer() {200, 0, 0, 0})
        Me.updownResolution.Location = New System.Drawing.Point(148, 24)
        Me.updownResolution.Name = "updownResolution"
        Me.updownResolution.Size = New System.Drawing.Size(64, 20)
        Me.updownResolution.TabIndex = 5
        '
        'PanelRight
        '
        Me.PanelRight.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbThumbnail})
        Me.PanelRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelRight.Location = New System.Drawing.Point(545, 76)
        Me.PanelRight.Name = "PanelRight"
        Me.PanelRight.Size = New System.Drawing.Size(144, 605)
        Me.PanelRight.TabIndex = 2
        '
        'Splitter3
        '
        Me.Splitter3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter3.Location = New System.Drawing.Point(541, 76)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(4, 605)
        Me.Splitter3.TabIndex = 1
        '
        'gbThumbnail
        '
        Me.gbThumbnail.Controls.AddRange(New System.Windows.Forms.Control() {Me.ThumbNail})
        Me.gbThumbnail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbThumbnail.Location = New System.Drawing.Point(0, 0)
        Me.gbThumbnail.Name = "gbThumbnail"
        Me.gbThumbnail.Size = New System.Drawing.Size(144, 605)
        Me.gbThumbnail.TabIndex = 0
        Me.gbThumbnail.TabStop = False
        Me.gbThumbnail.Text = "Thumbnail"
        '
        'ThumbNail
        '
        Me.ThumbNail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ThumbNail.Location = New System.Drawing.Point(3, 16)
        Me.ThumbNail.Name = "ThumbNail"
        Me.ThumbNail.Size = New System.Drawing.Size(138, 586)
        Me.ThumbNail.TabIndex = 0
        '
        'PanelImageContent
        '
        Me.PanelImageContent.Controls.AddRange(New System.Windows.Forms.Control() {Me.ILDocOcxMain, Me.AxDigiDoc1})
        Me.PanelImageContent.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.PanelImageContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelImageContent.Location = New System.Drawing.Point(0, 76)
        Me.PanelImageContent.Name = "PanelImageContent"
        Me.PanelImageContent.Size = New System.Drawing.Size(541, 605)
        Me.PanelImageContent.TabIndex = 0
        '
        'ILDocOcxMain
        '
        Me.ILDocOcxMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ILDocOcxMain.Location = New System.Drawing.Point(0, 0)
        Me.ILDocOcxMain.Name = "ILDocOcxMain"
        Me.ILDocOcxMain.Size = New System.Drawing.Size(541, 605)
        Me.ILDocOcxMain.TabIndex = 0
        '
        'AxDigiDoc1
        '
        Me.AxDigiDoc1.Location = New System.Drawing.Point(0, 0)
        Me.AxDigiDoc1.Name = "AxDigiDoc1"
        Me.AxDigiDoc1.Size = New System.Drawing.Size(100, 100)
        Me.AxDigiDoc1.TabIndex = 1
        Me.AxDigiDoc1.Visible = False
        '
        'FrmEntryCo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(1008, 709)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelMain, Me.ToolBarMain})
        Me.KeyPreview = True
        Me.Menu = Me.MainMenu
        Me.Name = "FrmEntryCo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DigiStore - Document Entry"
        CType(Me.updownBrigthness, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updownContrast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updownResolution, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelIndex.ResumeLayout(False)
        Me.PanelImage.ResumeLayout(False)
        Me.pnDocumentInfo.ResumeLayout(False)
        Me.gbDocumentInfo.ResumeLayout(False)
        Me.gbUser.ResumeLayout(False)
        Me.PanelButton.ResumeLayout(False)
        Me.gbButton.ResumeLayout(False)
        Me.PanelButtonImage.ResumeLayout(False)
        Me.gbPage.ResumeLayout(False)
        Me.gbZoom.ResumeLayout(False)
        Me.gbScan.ResumeLayout(False)
        Me.gbSetting.ResumeLayout(False)
        Me.PanelRight.ResumeLayout(False)
        Me.gbThumbnail.ResumeLayout(False)
        Me.PanelImageContent.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


#End Region

End Class
