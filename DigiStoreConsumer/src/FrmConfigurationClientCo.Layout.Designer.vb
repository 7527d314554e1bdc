Partial Class FrmConfigurationClientCo
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmConfigurationClientCo))
        Me.ToolBarMain = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonApply = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSep1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSep2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelMain = New System.Windows.Forms.Panel
        Me.gbMain = New System.Windows.Forms.GroupBox
        Me.pnContent = New System.Windows.Forms.Panel
        Me.lblScannerOption = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optSinglePage = New System.Windows.Forms.RadioButton
        Me.optADFFeederAppend = New System.Windows.Forms.RadioButton
        Me.optADFFeederReplace = New System.Windows.Forms.RadioButton
        Me.lblAutoArchive = New System.Windows.Forms.Label
        Me.cboAutoArchiveFor = New System.Windows.Forms.ComboBox
        Me.lblRootDirectory = New System.Windows.Forms.Label
        Me.txtDigiRoot = New System.Windows.Forms.TextBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblIndex1 = New System.Windows.Forms.Label
        Me.txtIndex1 = New System.Windows.Forms.TextBox
        Me.chkIndexVisible1 = New System.Windows.Forms.CheckBox
        Me.chkIndexMandatory1 = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.optIndexListOnly1 = New System.Windows.Forms.RadioButton
        Me.optIndexFreeTextOnly1 = New System.Windows.Forms.RadioButton
        Me.optIndexListAndFreeTextOnly1 = New System.Windows.Forms.RadioButton
        Me.btnIndexValue1 = New System.Windows.Forms.Button
        Me.lblIndex2 = New System.Windows.Forms.Label
        Me.txtIndex2 = New System.Windows.Forms.TextBox
        Me.chkIndexVisible2 = New System.Windows.Forms.CheckBox
        Me.chkIndexMandatory2 = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.optIndexListOnly2 = New System.Windows.Forms.RadioButton
        Me.optIndexFreeTextOnly2 = New System.Windows.Forms.RadioButton
        Me.optIndexListAndFreeTextOnly2 = New System.Windows.Forms.RadioButton
        Me.btnIndexValue2 = New System.Windows.Forms.Button
        Me.lblIndex3 = New System.Windows.Forms.Label
        Me.txtIndex3 = New System.Windows.Forms.TextBox
        Me.chkIndexVisible3 = New System.Windows.Forms.CheckBox
        Me.chkIndexMandatory3 = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.optIndexListOnly3 = New System.Windows.Forms.RadioButton
        Me.optIndexFreeTextOnly3 = New System.Windows.Forms.RadioButton
        Me.optIndexListAndFreeTextOnly3 = New System.Windows.Forms.RadioButton
        Me.btnIndexValue3 = New System.Windows.Forms.Button
        Me.lblIndex4 = New System.Windows.Forms.Label
        Me.txtUserDefined1 = New System.Windows.Forms.TextBox
        Me.chkUserDefinedVisible1 = New System.Windows.Forms.CheckBox
        Me.chkUserDefinedMandatory1 = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.optUserDefinedListOnly1 = New System.Windows.Forms.RadioButton
        Me.optUserDefinedFreeTextOnly1 = New System.Windows.Forms.RadioButton
        Me.optUserDefinedBoth1 = New System.Windows.Forms.RadioButton
        Me.btnIndexValue4 = New System.Windows.Forms.Button
        Me.lblIndex5 = New System.Windows.Forms.Label
        Me.txtUserDefined2 = New System.Windows.Forms.TextBox
        Me.chkUserDefinedVisible2 = New System.Windows.Forms.CheckBox
        Me.chkUserDefinedMandatory2 = New System.Windows.Forms.CheckBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.optUserDefinedListOnly2 = New System.Windows.Forms.RadioButton
        Me.optUserDefinedFreeTextOnly2 = New System.Windows.Forms.RadioButton
        Me.optUserDefinedBoth2 = New System.Windows.Forms.RadioButton
        Me.btnIndexValue5 = New System.Windows.Forms.Button
        Me.lblIndex6 = New System.Windows.Forms.Label
        Me.txtUserDefined3 = New System.Windows.Forms.TextBox
        Me.chkUserDefinedVisible3 = New System.Windows.Forms.CheckBox
        Me.chkUserDefinedMandatory3 = New System.Windows.Forms.CheckBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.optUserDefinedListOnly3 = New System.Windows.Forms.RadioButton
        Me.optUserDefinedFreeTextOnly3 = New System.Windows.Forms.RadioButton
        Me.optUserDefinedBoth3 = New System.Windows.Forms.RadioButton
        Me.btnIndexValue6 = New System.Windows.Forms.Button
        Me.lblIndex7 = New System.Windows.Forms.Label
        Me.txtUserDefined4 = New System.Windows.Forms.TextBox
        Me.chkUserDefinedVisible4 = New System.Windows.Forms.CheckBox
        Me.chkUserDefinedMandatory4 = New System.Windows.Forms.CheckBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.optUserDefinedListOnly4 = New System.Windows.Forms.RadioButton
        Me.optUserDefinedFreeTextOnly4 = New System.Windows.Forms.RadioButton
        Me.optUserDefinedBoth4 = New System.Windows.Forms.RadioButton
        Me.btnIndexValue7 = New System.Windows.Forms.Button
        Me.lblIndex8 = New System.Windows.Forms.Label
        Me.txtUserDefined5 = New System.Windows.Forms.TextBox
        Me.chkUserDefinedVisible5 = New System.Windows.Forms.CheckBox
        Me.chkUserDefinedMandatory5 = New System.Windows.Forms.CheckBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.optUserDefinedListOnly5 = New System.Windows.Forms.RadioButton
        Me.optUserDefinedFreeTextOnly5 = New System.Windows.Forms.RadioButton
        Me.optUserDefinedBoth5 = New System.Windows.Forms.RadioButton
        Me.btnIndexValue8 = New System.Windows.Forms.Button
        Me.lblIndex9 = New System.Windows.Forms.Label
        Me.txtUserDefined6 = New System.Windows.Forms.TextBox
        Me.chkUserDefinedVisible6 = New System.Windows.Forms.CheckBox
        Me.chkUserDefinedMandatory6 = New System.Windows.Forms.CheckBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.optUserDefinedListOnly6 = New System.Windows.Forms.RadioButton
        Me.optUserDefinedFreeTextOnly6 = New System.Windows.Forms.RadioButton
        Me.optUserDefinedBoth6 = New System.Windows.Forms.RadioButton
        Me.btnIndexValue9 = New System.Windows.Forms.Button
        Me.lblIndex10 = New System.Windows.Forms.Label
        Me.txtUserDefined7 = New System.Windows.Forms.TextBox
        Me.chkUserDefinedVisible7 = New System.Windows.Forms.CheckBox
        Me.chkUserDefinedMandatory7 = New System.Windows.Forms.CheckBox
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.optUserDefinedListOnly7 = New System.Windows.Forms.RadioButton
        Me.optUserDefinedFreeTextOnly7 = New System.Windows.Forms.RadioButton
        Me.optUserDefinedBoth7 = New System.Windows.Forms.RadioButton
        Me.btnIndexValue10 = New System.Windows.Forms.Button
        Me.lblIndex11 = New System.Windows.Forms.Label
        Me.txtUserDefined8 = New System.Windows.Forms.TextBox
        Me.chkUserDefinedVisible8 = New System.Windows.Forms.CheckBox
        Me.chkUserDefinedMandatory8 = New System.Windows.Forms.CheckBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.optUserDefinedListOnly8 = New System.Windows.Forms.RadioButton
        Me.optUserDefinedFreeTextOnly8 = New System.Windows.Forms.RadioButton
        Me.optUserDefinedBoth8 = New System.Windows.Forms.RadioButton
        Me.btnIndexValue11 = New System.Windows.Forms.Button
        Me.lblIndex12 = New System.Windows.Forms.Label
        Me.txtUserDefined9 = New System.Windows.Forms.TextBox
        Me.chkUserDefinedVisible9 = New System.Windows.Forms.CheckBox
        Me.chkUserDefinedMandatory9 = New System.Windows.Forms.CheckBox
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.optUserDefinedListOnly9 = New System.Windows.Forms.RadioButton
        Me.optUserDefinedFreeTextOnly9 = New System.Windows.Forms.RadioButton
        Me.optUserDefinedBoth9 = New System.Windows.Forms.RadioButton
        Me.btnIndexValue12 = New System.Windows.Forms.Button
        Me.lblIndex13 = New System.Windows.Forms.Label
        Me.txtUserDefined10 = New System.Windows.Forms.TextBox
        Me.chkUserDefinedVisible10 = New System.Windows.Forms.CheckBox
        Me.chkUserDefinedMandatory10 = New System.Windows.Forms.CheckBox
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.optUserDefinedListOnly10 = New System.Windows.Forms.RadioButton
        Me.optUserDefinedFreeTextOnly10 = New System.Windows.Forms.RadioButton
        Me.optUserDefinedBoth10 = New System.Windows.Forms.RadioButton
        Me.btnIndexValue13 = New System.Windows.Forms.Button
        Me.gbButton = New System.Windows.Forms.GroupBox
        Me.btnSetPassword = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.PanelMain.SuspendLayout()
        Me.gbMain.SuspendLayout()
        Me.pnContent.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.gbButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolBarMain
        '
        Me.ToolBarMain.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBarMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonApply, Me.ToolBarButtonSep1, Me.ToolBarButtonSave, Me.ToolBarButtonSep2, Me.ToolBarButtonClose})
        Me.ToolBarMain.ButtonSize = New System.Drawing.Size(56, 36)
        Me.ToolBarMain.DropDownArrows = True
        Me.ToolBarMain.ImageList = Me.ImageList
        Me.ToolBarMain.Location = New System.Drawing.Point(0, 0)
        Me.ToolBarMain.Name = "ToolBarMain"
        Me.ToolBarMain.ShowToolTips = True
        Me.ToolBarMain.Size = New System.Drawing.Size(680, 42)
        Me.ToolBarMain.TabIndex = 0
        '
        'ToolBarButtonApply
        '
        Me.ToolBarButtonApply.ImageIndex = 0
        Me.ToolBarButtonApply.Tag = 1
        Me.ToolBarButtonApply.Text = "Apply"
        Me.ToolBarButtonApply.ToolTipText = "Apply the changes"
        '
        'ToolBarButtonSave
        '
        Me.ToolBarButtonSave.ImageIndex = 0
        Me.ToolBarButtonSave.Tag = 2
        Me.ToolBarButtonSave.Text = "Save"
        Me.ToolBarButtonSave.ToolTipText = "Save the changes and close"
        '
        'ToolBarButtonClose
        '
        Me.ToolBarButtonClose.ImageIndex = 0
        Me.ToolBarButtonClose.Tag = 3
        Me.ToolBarButtonClose.Text = "Close"
        Me.ToolBarButtonClose.ToolTipText = "Close"
        '
        'ToolBarButtonSep1
        '
        Me.ToolBarButtonSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonSep2
        '
        Me.ToolBarButtonSep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ImageList
        '
        Me.ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList.Images.Add(CType(resources.GetObject("ImageList.Blank"), System.Drawing.Bitmap))
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'PanelMain
        '
        Me.PanelMain.AutoScroll = True
        Me.PanelMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbMain})
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 42)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(680, 542)
        Me.PanelMain.TabIndex = 1
        '
        'gbMain
        '
        Me.gbMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnContent, Me.GroupBox2})
        Me.gbMain.Location = New System.Drawing.Point(4, 0)
        Me.gbMain.Name = "gbMain"
        Me.gbMain.Size = New System.Drawing.Size(656, 536)
        Me.gbMain.TabIndex = 0
        Me.gbMain.TabStop = False
        '
        'pnContent
        '
        Me.pnContent.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblScannerOption, Me.GroupBox1, Me.lblAutoArchive, Me.cboAutoArchiveFor, Me.lblRootDirectory, Me.txtDigiRoot, Me.btnBrowse})
        Me.pnContent.Location = New System.Drawing.Point(8, 14)
        Me.pnContent.Name = "pnContent"
        Me.pnContent.Size = New System.Drawing.Size(640, 110)
        Me.pnContent.TabIndex = 0
        '
        'lblScannerOption
        '
        Me.lblScannerOption.Location = New System.Drawing.Point(0, 16)
        Me.lblScannerOption.Name = "lblScannerOption"
        Me.lblScannerOption.Size = New System.Drawing.Size(120, 16)
        Me.lblScannerOption.TabIndex = 0
        Me.lblScannerOption.Text = "Scanner option :"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.optSinglePage, Me.optADFFeederAppend, Me.optADFFeederReplace})
        Me.GroupBox1.Location = New System.Drawing.Point(128, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(504, 40)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'optSinglePage
        '
        Me.optSinglePage.Location = New System.Drawing.Point(8, 14)
        Me.optSinglePage.Name = "optSinglePage"
        Me.optSinglePage.Size = New System.Drawing.Size(152, 20)
        Me.optSinglePage.TabIndex = 0
        Me.optSinglePage.Text = "Single page"
        Me.ToolTipMain.SetToolTip(Me.optSinglePage, "Scan one page at a time")
        '
        'optADFFeederAppend
        '
        Me.optADFFeederAppend.Location = New System.Drawing.Point(168, 14)
        Me.optADFFeederAppend.Name = "optADFFeederAppend"
        Me.optADFFeederAppend.Size = New System.Drawing.Size(152, 20)
        Me.optADFFeederAppend.TabIndex = 1
        Me.optADFFeederAppend.Text = "Feeder - append"
        Me.ToolTipMain.SetToolTip(Me.optADFFeederAppend, "Scan from the document feeder, adding pages")
        '
        'optADFFeederReplace
        '
        Me.optADFFeederReplace.Location = New System.Drawing.Point(328, 14)
        Me.optADFFeederReplace.Name = "optADFFeederReplace"
        Me.optADFFeederReplace.Size = New System.Drawing.Size(152, 20)
        Me.optADFFeederReplace.TabIndex = 2
        Me.optADFFeederReplace.Text = "Feeder - replace"
        Me.ToolTipMain.SetToolTip(Me.optADFFeederReplace, "Scan from the document feeder, replacing pages")
        '
        'lblAutoArchive
        '
        Me.lblAutoArchive.Location = New System.Drawing.Point(0, 52)
        Me.lblAutoArchive.Name = "lblAutoArchive"
        Me.lblAutoArchive.Size = New System.Drawing.Size(120, 16)
        Me.lblAutoArchive.TabIndex = 2
        Me.lblAutoArchive.Text = "Auto archive :"
        '
        'cboAutoArchiveFor
        '
        Me.cboAutoArchiveFor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAutoArchiveFor.Location = New System.Drawing.Point(128, 48)
        Me.cboAutoArchiveFor.Name = "cboAutoArchiveFor"
        Me.cboAutoArchiveFor.Size = New System.Drawing.Size(176, 21)
        Me.cboAutoArchiveFor.TabIndex = 3
        '
        'lblRootDirectory
        '
        Me.lblRootDirectory.Location = New System.Drawing.Point(0, 84)
        Me.lblRootDirectory.Name = "lblRootDirectory"
        Me.lblRootDirectory.Size = New System.Drawing.Size(120, 16)
        Me.lblRootDirectory.TabIndex = 4
        Me.lblRootDirectory.Text = "Root directory :"
        '
        'txtDigiRoot
        '
        Me.txtDigiRoot.Location = New System.Drawing.Point(128, 82)
        Me.txtDigiRoot.Name = "txtDigiRoot"
        Me.txtDigiRoot.Size = New System.Drawing.Size(408, 20)
        Me.txtDigiRoot.TabIndex = 5
        Me.txtDigiRoot.Text = ""
        '
        'btnBrowse
        '
        Me.btnBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.Location = New System.Drawing.Point(544, 80)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(88, 24)
        Me.btnBrowse.TabIndex = 6
        Me.btnBrowse.Text = "Browse..."
        Me.ToolTipMain.SetToolTip(Me.btnBrowse, "Select the root directory")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label18, Me.Label1, Me.Label11, Me.Label13, Me.Label14, Me.Label17, Me.lblIndex1, Me.txtIndex1, Me.chkIndexVisible1, Me.chkIndexMandatory1, Me.GroupBox3, Me.btnIndexValue1, Me.lblIndex2, Me.txtIndex2, Me.chkIndexVisible2, Me.chkIndexMandatory2, Me.GroupBox4, Me.btnIndexValue2, Me.lblIndex3, Me.txtIndex3, Me.chkIndexVisible3, Me.chkIndexMandatory3, Me.GroupBox5, Me.btnIndexValue3, Me.lblIndex4, Me.txtUserDefined1, Me.chkUserDefinedVisible1, Me.chkUserDefinedMandatory1, Me.GroupBox6, Me.btnIndexValue4, Me.lblIndex5, Me.txtUserDefined2, Me.chkUserDefinedVisible2, Me.chkUserDefinedMandatory2, Me.GroupBox7, Me.btnIndexValue5, Me.lblIndex6, Me.txtUserDefined3, Me.chkUserDefinedVisible3, Me.chkUserDefinedMandatory3, Me.GroupBox8, Me.btnIndexValue6, Me.lblIndex7, Me.txtUserDefined4, Me.chkUserDefinedVisible4, Me.chkUserDefinedMandatory4, Me.GroupBox9, Me.btnIndexValue7, Me.lblIndex8, Me.txtUserDefined5, Me.chkUserDefinedVisible5, Me.chkUserDefinedMandatory5, Me.GroupBox10, Me.btnIndexValue8, Me.lblIndex9, Me.txtUserDefined6, Me.chkUserDefinedVisible6, Me.chkUserDefinedMandatory6, Me.GroupBox11, Me.btnIndexValue9, Me.lblIndex10, Me.txtUserDefined7, Me.chkUserDefinedVisible7, Me.chkUserDefinedMandatory7, Me.GroupBox12, Me.btnIndexValue10, Me.lblIndex11, Me.txtUserDefined8, Me.chkUserDefinedVisible8, Me.chkUserDefinedMandatory8, Me.GroupBox13, Me.btnIndexValue11, Me.lblIndex12, Me.txtUserDefined9, Me.chkUserDefinedVisible9, Me.chkUserDefinedMandatory9, Me.GroupBox14, Me.btnIndexValue12, Me.lblIndex13, Me.txtUserDefined10, Me.chkUserDefinedVisible10, Me.chkUserDefinedMandatory10, Me.GroupBox15, Me.btnIndexValue13})
        Me.GroupBox2.Location = New System.Drawing.Point(8, 128)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(640, 400)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Index"
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(8, 18)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(104, 16)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Field"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(112, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Caption"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(316, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Visible"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(368, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Mandatory"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(440, 18)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(156, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "List     Text     Both"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(598, 18)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(40, 16)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Values"
        '
        'lblIndex1
        '
        Me.lblIndex1.Location = New System.Drawing.Point(8, 43)
        Me.lblIndex1.Name = "lblIndex1"
        Me.lblIndex1.Size = New System.Drawing.Size(104, 16)
        Me.lblIndex1.TabIndex = 1
        Me.lblIndex1.Text = "Index 1 :"
        '
        'txtIndex1
        '
        Me.txtIndex1.Location = New System.Drawing.Point(112, 40)
        Me.txtIndex1.Name = "txtIndex1"
        Me.txtIndex1.Size = New System.Drawing.Size(196, 20)
        Me.txtIndex1.TabIndex = 2
        Me.txtIndex1.Text = ""
        '
        'chkIndexVisible1
        '
        Me.chkIndexVisible1.Checked = True
        Me.chkIndexVisible1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIndexVisible1.Enabled = False
        Me.chkIndexVisible1.Location = New System.Drawing.Point(332, 42)
        Me.chkIndexVisible1.Name = "chkIndexVisible1"
        Me.chkIndexVisible1.Size = New System.Drawing.Size(16, 16)
        Me.chkIndexVisible1.TabIndex = 3
        '
        'chkIndexMandatory1
        '
        Me.chkIndexMandatory1.Checked = True
        Me.chkIndexMandatory1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIndexMandatory1.Enabled = False
        Me.chkIndexMandatory1.Location = New System.Drawing.Point(392, 42)
        Me.chkIndexMandatory1.Name = "chkIndexMandatory1"
        Me.chkIndexMandatory1.Size = New System.Drawing.Size(16, 16)
        Me.chkIndexMandatory1.TabIndex = 4
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.AddRange(New System.Windows.Forms.Control() {Me.optIndexListOnly1, Me.optIndexFreeTextOnly1, Me.optIndexListAndFreeTextOnly1})
        Me.GroupBox3.Enabled = False
        Me.GroupBox3.Location = New System.Drawing.Point(436, 34)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(160, 28)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        '
        'optIndexListOnly1
        '
        Me.optIndexListOnly1.Location = New System.Drawing.Point(8, 9)
        Me.optIndexListOnly1.Name = "optIndexListOnly1"
        Me.optIndexListOnly1.Size = New System.Drawing.Size(44, 16)
        Me.optIndexListOnly1.TabIndex = 0
        Me.ToolTipMain.SetToolTip(Me.optIndexListOnly1, "List only")
        '
        'optIndexFreeTextOnly1
        '
        Me.optIndexFreeTextOnly1.Location = New System.Drawing.Point(60, 9)
        Me.optIndexFreeTextOnly1.Name = "optIndexFreeTextOnly1"
        Me.optIndexFreeTextOnly1.Size = New System.Drawing.Size(44, 16)
        Me.optIndexFreeTextOnly1.TabIndex = 1
        Me.ToolTipMain.SetToolTip(Me.optIndexFreeTextOnly1, "Free text only")
        '
        'optIndexListAndFreeTextOnly1
        '
        Me.optIndexListAndFreeTextOnly1.Checked = True
        Me.optIndexListAndFreeTextOnly1.Location = New System.Drawing.Point(112, 9)
        Me.optIndexListAndFreeTextOnly1.Name = "optIndexListAndFreeTextOnly1"
        Me.optIndexListAndFreeTextOnly1.Size = New System.Drawing.Size(44, 16)
        Me.optIndexListAndFreeTextOnly1.TabIndex = 2
        Me.ToolTipMain.SetToolTip(Me.optIndexListAndFreeTextOnly1, "List and free text")
        '
        'btnIndexValue1
        '
        Me.btnIndexValue1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIndexValue1.Location = New System.Drawing.Point(604, 39)
        Me.btnIndexValue1.Name = "btnIndexValue1"
        Me.btnIndexValue1.Size = New System.Drawing.Size(28, 22)
        Me.btnIndexValue1.TabIndex = 6
        Me.btnIndexValue1.Text = "..."
        '
        'lblIndex2
        '
        Me.lblIndex2.Location = New System.Drawing.Point(8, 70)
        Me.lblIndex2.Name = "lblIndex2"
        Me.lblIndex2.Size = New System.Drawing.Size(104, 16)
        Me.lblIndex2.TabIndex = 7
        Me.lblIndex2.Text = "Index 2 :"
        '
        'txtIndex2
        '
        Me.txtIndex2.Location = New System.Drawing.Point(112, 67)
        Me.txtIndex2.Name = "txtIndex2"
        Me.txtIndex2.Size = New System.Drawing.Size(196, 20)
        Me.txtIndex2.TabIndex = 8
        Me.txtIndex2.Text = ""
        '
        'chkIndexVisible2
        '
        Me.chkIndexVisible2.Checked = True
        Me.chkIndexVisible2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIndexVisible2.Enabled = False
        Me.chkIndexVisible2.Location = New System.Drawing.Point(332, 69)
        Me.chkIndexVisible2.Name = "chkIndexVisible2"
        Me.chkIndexVisible2.Size = New System.Drawing.Size(16, 16)
        Me.chkIndexVisible2.TabIndex = 9
        '
        'chkIndexMandatory2
        '
        Me.chkIndexMandatory2.Checked = True
        Me.chkIndexMandatory2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIndexMandatory2.Enabled = False
        Me.chkIndexMandatory2.Location = New System.Drawing.Point(392, 69)
        Me.chkIndexMandatory2.Name = "chkIndexMandatory2"
        Me.chkIndexMandatory2.Size = New System.Drawing.Size(16, 16)
        Me.chkIndexMandatory2.TabIndex = 10
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.AddRange(New System.Windows.Forms.Control() {Me.optIndexListOnly2, Me.optIndexFreeTextOnly2, Me.optIndexListAndFreeTextOnly2})
        Me.GroupBox4.Enabled = False
        Me.GroupBox4.Location = New System.Drawing.Point(436, 61)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(160, 28)
        Me.GroupBox4.TabIndex = 11
        Me.GroupBox4.TabStop = False
        '
        'optIndexListOnly2
        '
        Me.optIndexListOnly2.Location = New System.Drawing.Point(8, 9)
        Me.optIndexListOnly2.Name = "optIndexListOnly2"
        Me.optIndexListOnly2.Size = New System.Drawing.Size(44, 16)
        Me.optIndexListOnly2.TabIndex = 0
        Me.ToolTipMain.SetToolTip(Me.optIndexListOnly2, "List only")
        '
        'optIndexFreeTextOnly2
        '
        Me.optIndexFreeTextOnly2.Location = New System.Drawing.Point(60, 9)
        Me.optIndexFreeTextOnly2.Name = "optIndexFreeTextOnly2"
        Me.optIndexFreeTextOnly2.Size = New System.Drawing.Size(44, 16)
        Me.optIndexFreeTextOnly2.TabIndex = 1
        Me.ToolTipMain.SetToolTip(Me.optIndexFreeTextOnly2, "Free text only")
        '
        'optIndexListAndFreeTextOnly2
        '
        Me.optIndexListAndFreeTextOnly2.Checked = True
        Me.optIndexListAndFreeTextOnly2.Location = New System.Drawing.Point(112, 9)
        Me.optIndexListAndFreeTextOnly2.Name = "optIndexListAndFreeTextOnly2"
        Me.optIndexListAndFreeTextOnly2.Size = New System.Drawing.Size(44, 16)
        Me.optIndexListAndFreeTextOnly2.TabIndex = 2
        Me.ToolTipMain.SetToolTip(Me.optIndexListAndFreeTextOnly2, "List and free text")
        '
        'btnIndexValue2
        '
        Me.btnIndexValue2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIndexValue2.Location = New System.Drawing.Point(604, 66)
        Me.btnIndexValue2.Name = "btnIndexValue2"
        Me.btnIndexValue2.Size = New System.Drawing.Size(28, 22)
        Me.btnIndexValue2.TabIndex = 12
        Me.btnIndexValue2.Text = "..."
        '
        'lblIndex3
        '
        Me.lblIndex3.Location = New System.Drawing.Point(8, 97)
        Me.lblIndex3.Name = "lblIndex3"
        Me.lblIndex3.Size = New System.Drawing.Size(104, 16)
        Me.lblIndex3.TabIndex = 13
        Me.lblIndex3.Text = "Index 3 :"
        '
        'txtIndex3
        '
        Me.txtIndex3.Location = New System.Drawing.Point(112, 94)
        Me.txtIndex3.Name = "txtIndex3"
        Me.txtIndex3.Size = New System.Drawing.Size(196, 20)
        Me.txtIndex3.TabIndex = 14
        Me.txtIndex3.Text = ""
        '
        'chkIndexVisible3
        '
        Me.chkIndexVisible3.Checked = True
        Me.chkIndexVisible3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIndexVisible3.Enabled = False
        Me.chkIndexVisible3.Location = New System.Drawing.Point(332, 96)
        Me.chkIndexVisible3.Name = "chkIndexVisible3"
        Me.chkIndexVisible3.Size = New System.Drawing.Size(16, 16)
        Me.chkIndexVisible3.TabIndex = 15
        '
        'chkIndexMandatory3
        '
        Me.chkIndexMandatory3.Checked = True
        Me.chkIndexMandatory3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIndexMandatory3.Enabled = False
        Me.chkIndexMandatory3.Location = New System.Drawing.Point(392, 96)
        Me.chkIndexMandatory3.Name = "chkIndexMandatory3"
        Me.chkIndexMandatory3.Size = New System.Drawing.Size(16, 16)
        Me.chkIndexMandatory3.TabIndex = 16
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.AddRange(New System.Windows.Forms.Control() {Me.optIndexListOnly3, Me.optIndexFreeTextOnly3, Me.optIndexListAndFreeTextOnly3})
        Me.GroupBox5.Enabled = False
        Me.GroupBox5.Location = New System.Drawing.Point(436, 88)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(160, 28)
        Me.GroupBox5.TabIndex = 17
        Me.GroupBox5.TabStop = False
        '
        'optIndexListOnly3
        '
        Me.optIndexListOnly3.Location = New System.Drawing.Point(8, 9)
        Me.optIndexListOnly3.Name = "optIndexListOnly3"
        Me.optIndexListOnly3.Size = New System.Drawing.Size(44, 16)
        Me.optIndexListOnly3.TabIndex = 0
        Me.ToolTipMain.SetToolTip(Me.optIndexListOnly3, "List only")
        '
        'optIndexFreeTextOnly3
        '
        Me.optIndexFreeTextOnly3.Location = New System.Drawing.Point(60, 9)
        Me.optIndexFreeTextOnly3.Name = "optIndexFreeTextOnly3"
        Me.optIndexFreeTextOnly3.Size = New System.Drawing.Size(44, 16)
        Me.optIndexFreeTextOnly3.TabIndex = 1
        Me.ToolTipMain.SetToolTip(Me.optIndexFreeTextOnly3, "Free text only")
        '
        'optIndexListAndFreeTextOnly3
        '
        Me.optIndexListAndFreeTextOnly3.Checked = True
        Me.optIndexListAndFreeTextOnly3.Location = New System.Drawing.Point(112, 9)
        Me.optIndexListAndFreeTextOnly3.Name = "optIndexListAndFreeTextOnly3"
        Me.optIndexListAndFreeTextOnly3.Size = New System.Drawing.Size(44, 16)
        Me.optIndexListAndFreeTextOnly3.TabIndex = 2
        Me.ToolTipMain.SetToolTip(Me.optIndexListAndFreeTextOnly3, "List and free text")
        '
        'btnIndexValue3
        '
        Me.btnIndexValue3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIndexValue3.Location = New System.Drawing.Point(604, 93)
        Me.btnIndexValue3.Name = "btnIndexValue3"
        Me.btnIndexValue3.Size = New System.Drawing.Size(28, 22)
        Me.btnIndexValue3.TabIndex = 18
        Me.btnIndexValue3.Text = "..."
        '
        'lblIndex4
        '
        Me.lblIndex4.Location = New System.Drawing.Point(8, 124)
        Me.lblIndex4.Name = "lblIndex4"
        Me.lblIndex4.Size = New System.Drawing.Size(104, 16)
        Me.lblIndex4.TabIndex = 19
        Me.lblIndex4.Text = "User Defined 1 :"
        '
        'txtUserDefined1
        '
        Me.txtUserDefined1.Location = New System.Drawing.Point(112, 121)
        Me.txtUserDefined1.Name = "txtUserDefined1"
        Me.txtUserDefined1.Size = New System.Drawing.Size(196, 20)
        Me.txtUserDefined1.TabIndex = 20
        Me.txtUserDefined1.Text = ""
        '
        'chkUserDefinedVisible1
        '
        Me.chkUserDefinedVisible1.Location = New System.Drawing.Point(332, 123)
        Me.chkUserDefinedVisible1.Name = "chkUserDefinedVisible1"
        Me.chkUserDefinedVisible1.Size = New System.Drawing.Size(16, 16)
        Me.chkUserDefinedVisible1.TabIndex = 21
        '
        'chkUserDefinedMandatory1
        '
        Me.chkUserDefinedMandatory1.Location = New System.Drawing.Point(392, 123)
        Me.chkUserDefinedMandatory1.Name = "chkUserDefinedMandatory1"
        Me.chkUserDefinedMandatory1.Size = New System.Drawing.Size(16, 16)
        Me.chkUserDefinedMandatory1.TabIndex = 22
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.AddRange(New System.Windows.Forms.Control() {Me.optUserDefinedListOnly1, Me.optUserDefinedFreeTextOnly1, Me.optUserDefinedBoth1})
        Me.GroupBox6.Location = New System.Drawing.Point(436, 115)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(160, 28)
        Me.GroupBox6.TabIndex = 23
        Me.GroupBox6.TabStop = False
        '
        'optUserDefinedListOnly1
        '
        Me.optUserDefinedListOnly1.Location = New System.Drawing.Point(8, 9)
        Me.optUserDefinedListOnly1.Name = "optUserDefinedListOnly1"
        Me.optUserDefinedListOnly1.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedListOnly1.TabIndex = 0
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedListOnly1, "List only")
        '
        'optUserDefinedFreeTextOnly1
        '
        Me.optUserDefinedFreeTextOnly1.Location = New System.Drawing.Point(60, 9)
        Me.optUserDefinedFreeTextOnly1.Name = "optUserDefinedFreeTextOnly1"
        Me.optUserDefinedFreeTextOnly1.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedFreeTextOnly1.TabIndex = 1
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedFreeTextOnly1, "Free text only")
        '
        'optUserDefinedBoth1
        '
        Me.optUserDefinedBoth1.Location = New System.Drawing.Point(112, 9)
        Me.optUserDefinedBoth1.Name = "optUserDefinedBoth1"
        Me.optUserDefinedBoth1.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedBoth1.TabIndex = 2
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedBoth1, "List and free text")
        '
        'btnIndexValue4
        '
        Me.btnIndexValue4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIndexValue4.Location = New System.Drawing.Point(604, 120)
        Me.btnIndexValue4.Name = "btnIndexValue4"
        Me.btnIndexValue4.Size = New System.Drawing.Size(28, 22)
        Me.btnIndexValue4.TabIndex = 24
        Me.btnIndexValue4.Text = "..."
        '
        'lblIndex5
        '
        Me.lblIndex5.Location = New System.Drawing.Point(8, 151)
        Me.lblIndex5.Name = "lblIndex5"
        Me.lblIndex5.Size = New System.Drawing.Size(104, 16)
        Me.lblIndex5.TabIndex = 25
        Me.lblIndex5.Text = "User Defined 2 :"
        '
        'txtUserDefined2
        '
        Me.txtUserDefined2.Location = New System.Drawing.Point(112, 148)
        Me.txtUserDefined2.Name = "txtUserDefined2"
        Me.txtUserDefined2.Size = New System.Drawing.Size(196, 20)
        Me.txtUserDefined2.TabIndex = 26
        Me.txtUserDefined2.Text = ""
        '
        'chkUserDefinedVisible2
        '
        Me.chkUserDefinedVisible2.Location = New System.Drawing.Point(332, 150)
        Me.chkUserDefinedVisible2.Name = "chkUserDefinedVisible2"
        Me.chkUserDefinedVisible2.Size = New System.Drawing.Size(16, 16)
        Me.chkUserDefinedVisible2.TabIndex = 27
        '
        'chkUserDefinedMandatory2
        '
        Me.chkUserDefinedMandatory2.Location = New System.Drawing.Point(392, 150)
        Me.chkUserDefinedMandatory2.Name = "chkUserDefinedMandatory2"
        Me.chkUserDefinedMandatory2.Size = New System.Drawing.Size(16, 16)
        Me.chkUserDefinedMandatory2.TabIndex = 28
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.AddRange(New System.Windows.Forms.Control() {Me.optUserDefinedListOnly2, Me.optUserDefinedFreeTextOnly2, Me.optUserDefinedBoth2})
        Me.GroupBox7.Location = New System.Drawing.Point(436, 142)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(160, 28)
        Me.GroupBox7.TabIndex = 29
        Me.GroupBox7.TabStop = False
        '
        'optUserDefinedListOnly2
        '
        Me.optUserDefinedListOnly2.Location = New System.Drawing.Point(8, 9)
        Me.optUserDefinedListOnly2.Name = "optUserDefinedListOnly2"
        Me.optUserDefinedListOnly2.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedListOnly2.TabIndex = 0
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedListOnly2, "List only")
        '
        'optUserDefinedFreeTextOnly2
        '
        Me.optUserDefinedFreeTextOnly2.Location = New System.Drawing.Point(60, 9)
        Me.optUserDefinedFreeTextOnly2.Name = "optUserDefinedFreeTextOnly2"
        Me.optUserDefinedFreeTextOnly2.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedFreeTextOnly2.TabIndex = 1
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedFreeTextOnly2, "Free text only")
        '
        'optUserDefinedBoth2
        '
        Me.optUserDefinedBoth2.Location = New System.Drawing.Point(112, 9)
        Me.optUserDefinedBoth2.Name = "optUserDefinedBoth2"
        Me.optUserDefinedBoth2.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedBoth2.TabIndex = 2
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedBoth2, "List and free text")
        '
        'btnIndexValue5
        '
        Me.btnIndexValue5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIndexValue5.Location = New System.Drawing.Point(604, 147)
        Me.btnIndexValue5.Name = "btnIndexValue5"
        Me.btnIndexValue5.Size = New System.Drawing.Size(28, 22)
        Me.btnIndexValue5.TabIndex = 30
        Me.btnIndexValue5.Text = "..."
        '
        'lblIndex6
        '
        Me.lblIndex6.Location = New System.Drawing.Point(8, 178)
        Me.lblIndex6.Name = "lblIndex6"
        Me.lblIndex6.Size = New System.Drawing.Size(104, 16)
        Me.lblIndex6.TabIndex = 31
        Me.lblIndex6.Text = "User Defined 3 :"
        '
        'txtUserDefined3
        '
        Me.txtUserDefined3.Location = New System.Drawing.Point(112, 175)
        Me.txtUserDefined3.Name = "txtUserDefined3"
        Me.txtUserDefined3.Size = New System.Drawing.Size(196, 20)
        Me.txtUserDefined3.TabIndex = 32
        Me.txtUserDefined3.Text = ""
        '
        'chkUserDefinedVisible3
        '
        Me.chkUserDefinedVisible3.Location = New System.Drawing.Point(332, 177)
        Me.chkUserDefinedVisible3.Name = "chkUserDefinedVisible3"
        Me.chkUserDefinedVisible3.Size = New System.Drawing.Size(16, 16)
        Me.chkUserDefinedVisible3.TabIndex = 33
        '
        'chkUserDefinedMandatory3
        '
        Me.chkUserDefinedMandatory3.Location = New System.Drawing.Point(392, 177)
        Me.chkUserDefinedMandatory3.Name = "chkUserDefinedMandatory3"
        Me.chkUserDefinedMandatory3.Size = New System.Drawing.Size(16, 16)
        Me.chkUserDefinedMandatory3.TabIndex = 34
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.AddRange(New System.Windows.Forms.Control() {Me.optUserDefinedListOnly3, Me.optUserDefinedFreeTextOnly3, Me.optUserDefinedBoth3})
        Me.GroupBox8.Location = New System.Drawing.Point(436, 169)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(160, 28)
        Me.GroupBox8.TabIndex = 35
        Me.GroupBox8.TabStop = False
        '
        'optUserDefinedListOnly3
        '
        Me.optUserDefinedListOnly3.Location = New System.Drawing.Point(8, 9)
        Me.optUserDefinedListOnly3.Name = "optUserDefinedListOnly3"
        Me.optUserDefinedListOnly3.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedListOnly3.TabIndex = 0
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedListOnly3, "List only")
        '
        'optUserDefinedFreeTextOnly3
        '
        Me.optUserDefinedFreeTextOnly3.Location = New System.Drawing.Point(60, 9)
        Me.optUserDefinedFreeTextOnly3.Name = "optUserDefinedFreeTextOnly3"
        Me.optUserDefinedFreeTextOnly3.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedFreeTextOnly3.TabIndex = 1
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedFreeTextOnly3, "Free text only")
        '
        'optUserDefinedBoth3
        '
        Me.optUserDefinedBoth3.Location = New System.Drawing.Point(112, 9)
        Me.optUserDefinedBoth3.Name = "optUserDefinedBoth3"
        Me.optUserDefinedBoth3.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedBoth3.TabIndex = 2
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedBoth3, "List and free text")
        '
        'btnIndexValue6
        '
        Me.btnIndexValue6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIndexValue6.Location = New System.Drawing.Point(604, 174)
        Me.btnIndexValue6.Name = "btnIndexValue6"
        Me.btnIndexValue6.Size = New System.Drawing.Size(28, 22)
        Me.btnIndexValue6.TabIndex = 36
        Me.btnIndexValue6.Text = "..."
        '
        'lblIndex7
        '
        Me.lblIndex7.Location = New System.Drawing.Point(8, 205)
        Me.lblIndex7.Name = "lblIndex7"
        Me.lblIndex7.Size = New System.Drawing.Size(104, 16)
        Me.lblIndex7.TabIndex = 37
        Me.lblIndex7.Text = "User Defined 4 :"
        '
        'txtUserDefined4
        '
        Me.txtUserDefined4.Location = New System.Drawing.Point(112, 202)
        Me.txtUserDefined4.Name = "txtUserDefined4"
        Me.txtUserDefined4.Size = New System.Drawing.Size(196, 20)
        Me.txtUserDefined4.TabIndex = 38
        Me.txtUserDefined4.Text = ""
        '
        'chkUserDefinedVisible4
        '
        Me.chkUserDefinedVisible4.Location = New System.Drawing.Point(332, 204)
        Me.chkUserDefinedVisible4.Name = "chkUserDefinedVisible4"
        Me.chkUserDefinedVisible4.Size = New System.Drawing.Size(16, 16)
        Me.chkUserDefinedVisible4.TabIndex = 39
        '
        'chkUserDefinedMandatory4
        '
        Me.chkUserDefinedMandatory4.Location = New System.Drawing.Point(392, 204)
        Me.chkUserDefinedMandatory4.Name = "chkUserDefinedMandatory4"
        Me.chkUserDefinedMandatory4.Size = New System.Drawing.Size(16, 16)
        Me.chkUserDefinedMandatory4.TabIndex = 40
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.AddRange(New System.Windows.Forms.Control() {Me.optUserDefinedListOnly4, Me.optUserDefinedFreeTextOnly4, Me.optUserDefinedBoth4})
        Me.GroupBox9.Location = New System.Drawing.Point(436, 196)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(160, 28)
        Me.GroupBox9.TabIndex = 41
        Me.GroupBox9.TabStop = False
        '
        'optUserDefinedListOnly4
        '
        Me.optUserDefinedListOnly4.Location = New System.Drawing.Point(8, 9)
        Me.optUserDefinedListOnly4.Name = "optUserDefinedListOnly4"
        Me.optUserDefinedListOnly4.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedListOnly4.TabIndex = 0
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedListOnly4, "List only")
        '
        'optUserDefinedFreeTextOnly4
        '
        Me.optUserDefinedFreeTextOnly4.Location = New System.Drawing.Point(60, 9)
        Me.optUserDefinedFreeTextOnly4.Name = "optUserDefinedFreeTextOnly4"
        Me.optUserDefinedFreeTextOnly4.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedFreeTextOnly4.TabIndex = 1
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedFreeTextOnly4, "Free text only")
        '
        'optUserDefinedBoth4
        '
        Me.optUserDefinedBoth4.Location = New System.Drawing.Point(112, 9)
        Me.optUserDefinedBoth4.Name = "optUserDefinedBoth4"
        Me.optUserDefinedBoth4.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedBoth4.TabIndex = 2
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedBoth4, "List and free text")
        '
        'btnIndexValue7
        '
        Me.btnIndexValue7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIndexValue7.Location = New System.Drawing.Point(604, 201)
        Me.btnIndexValue7.Name = "btnIndexValue7"
        Me.btnIndexValue7.Size = New System.Drawing.Size(28, 22)
        Me.btnIndexValue7.TabIndex = 42
        Me.btnIndexValue7.Text = "..."
        '
        'lblIndex8
        '
        Me.lblIndex8.Location = New System.Drawing.Point(8, 232)
        Me.lblIndex8.Name = "lblIndex8"
        Me.lblIndex8.Size = New System.Drawing.Size(104, 16)
        Me.lblIndex8.TabIndex = 43
        Me.lblIndex8.Text = "User Defined 5 :"
        '
        'txtUserDefined5
        '
        Me.txtUserDefined5.Location = New System.Drawing.Point(112, 229)
        Me.txtUserDefined5.Name = "txtUserDefined5"
        Me.txtUserDefined5.Size = New System.Drawing.Size(196, 20)
        Me.txtUserDefined5.TabIndex = 44
        Me.txtUserDefined5.Text = ""
        '
        'chkUserDefinedVisible5
        '
        Me.chkUserDefinedVisible5.Location = New System.Drawing.Point(332, 231)
        Me.chkUserDefinedVisible5.Name = "chkUserDefinedVisible5"
        Me.chkUserDefinedVisible5.Size = New System.Drawing.Size(16, 16)
        Me.chkUserDefinedVisible5.TabIndex = 45
        '
        'chkUserDefinedMandatory5
        '
        Me.chkUserDefinedMandatory5.Location = New System.Drawing.Point(392, 231)
        Me.chkUserDefinedMandatory5.Name = "chkUserDefinedMandatory5"
        Me.chkUserDefinedMandatory5.Size = New System.Drawing.Size(16, 16)
        Me.chkUserDefinedMandatory5.TabIndex = 46
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.AddRange(New System.Windows.Forms.Control() {Me.optUserDefinedListOnly5, Me.optUserDefinedFreeTextOnly5, Me.optUserDefinedBoth5})
        Me.GroupBox10.Location = New System.Drawing.Point(436, 223)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(160, 28)
        Me.GroupBox10.TabIndex = 47
        Me.GroupBox10.TabStop = False
        '
        'optUserDefinedListOnly5
        '
        Me.optUserDefinedListOnly5.Location = New System.Drawing.Point(8, 9)
        Me.optUserDefinedListOnly5.Name = "optUserDefinedListOnly5"
        Me.optUserDefinedListOnly5.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedListOnly5.TabIndex = 0
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedListOnly5, "List only")
        '
        'optUserDefinedFreeTextOnly5
        '
        Me.optUserDefinedFreeTextOnly5.Location = New System.Drawing.Point(60, 9)
        Me.optUserDefinedFreeTextOnly5.Name = "optUserDefinedFreeTextOnly5"
        Me.optUserDefinedFreeTextOnly5.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedFreeTextOnly5.TabIndex = 1
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedFreeTextOnly5, "Free text only")
        '
        'optUserDefinedBoth5
        '
        Me.optUserDefinedBoth5.Location = New System.Drawing.Point(112, 9)
        Me.optUserDefinedBoth5.Name = "optUserDefinedBoth5"
        Me.optUserDefinedBoth5.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedBoth5.TabIndex = 2
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedBoth5, "List and free text")
        '
        'btnIndexValue8
        '
        Me.btnIndexValue8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIndexValue8.Location = New System.Drawing.Point(604, 228)
        Me.btnIndexValue8.Name = "btnIndexValue8"
        Me.btnIndexValue8.Size = New System.Drawing.Size(28, 22)
        Me.btnIndexValue8.TabIndex = 48
        Me.btnIndexValue8.Text = "..."
        '
        'lblIndex9
        '
        Me.lblIndex9.Location = New System.Drawing.Point(8, 259)
        Me.lblIndex9.Name = "lblIndex9"
        Me.lblIndex9.Size = New System.Drawing.Size(104, 16)
        Me.lblIndex9.TabIndex = 49
        Me.lblIndex9.Text = "User Defined 6 :"
        '
        'txtUserDefined6
        '
        Me.txtUserDefined6.Location = New System.Drawing.Point(112, 256)
        Me.txtUserDefined6.Name = "txtUserDefined6"
        Me.txtUserDefined6.Size = New System.Drawing.Size(196, 20)
        Me.txtUserDefined6.TabIndex = 50
        Me.txtUserDefined6.Text = ""
        '
        'chkUserDefinedVisible6
        '
        Me.chkUserDefinedVisible6.Location = New System.Drawing.Point(332, 258)
        Me.chkUserDefinedVisible6.Name = "chkUserDefinedVisible6"
        Me.chkUserDefinedVisible6.Size = New System.Drawing.Size(16, 16)
        Me.chkUserDefinedVisible6.TabIndex = 51
        '
        'chkUserDefinedMandatory6
        '
        Me.chkUserDefinedMandatory6.Location = New System.Drawing.Point(392, 258)
        Me.chkUserDefinedMandatory6.Name = "chkUserDefinedMandatory6"
        Me.chkUserDefinedMandatory6.Size = New System.Drawing.Size(16, 16)
        Me.chkUserDefinedMandatory6.TabIndex = 52
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.AddRange(New System.Windows.Forms.Control() {Me.optUserDefinedListOnly6, Me.optUserDefinedFreeTextOnly6, Me.optUserDefinedBoth6})
        Me.GroupBox11.Location = New System.Drawing.Point(436, 250)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(160, 28)
        Me.GroupBox11.TabIndex = 53
        Me.GroupBox11.TabStop = False
        '
        'optUserDefinedListOnly6
        '
        Me.optUserDefinedListOnly6.Location = New System.Drawing.Point(8, 9)
        Me.optUserDefinedListOnly6.Name = "optUserDefinedListOnly6"
        Me.optUserDefinedListOnly6.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedListOnly6.TabIndex = 0
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedListOnly6, "List only")
        '
        'optUserDefinedFreeTextOnly6
        '
        Me.optUserDefinedFreeTextOnly6.Location = New System.Drawing.Point(60, 9)
        Me.optUserDefinedFreeTextOnly6.Name = "optUserDefinedFreeTextOnly6"
        Me.optUserDefinedFreeTextOnly6.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedFreeTextOnly6.TabIndex = 1
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedFreeTextOnly6, "Free text only")
        '
        'optUserDefinedBoth6
        '
        Me.optUserDefinedBoth6.Location = New System.Drawing.Point(112, 9)
        Me.optUserDefinedBoth6.Name = "optUserDefinedBoth6"
        Me.optUserDefinedBoth6.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedBoth6.TabIndex = 2
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedBoth6, "List and free text")
        '
        'btnIndexValue9
        '
        Me.btnIndexValue9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIndexValue9.Location = New System.Drawing.Point(604, 255)
        Me.btnIndexValue9.Name = "btnIndexValue9"
        Me.btnIndexValue9.Size = New System.Drawing.Size(28, 22)
        Me.btnIndexValue9.TabIndex = 54
        Me.btnIndexValue9.Text = "..."
        '
        'lblIndex10
        '
        Me.lblIndex10.Location = New System.Drawing.Point(8, 286)
        Me.lblIndex10.Name = "lblIndex10"
        Me.lblIndex10.Size = New System.Drawing.Size(104, 16)
        Me.lblIndex10.TabIndex = 55
        Me.lblIndex10.Text = "User Defined 7 :"
        '
        'txtUserDefined7
        '
        Me.txtUserDefined7.Location = New System.Drawing.Point(112, 283)
        Me.txtUserDefined7.Name = "txtUserDefined7"
        Me.txtUserDefined7.Size = New System.Drawing.Size(196, 20)
        Me.txtUserDefined7.TabIndex = 56
        Me.txtUserDefined7.Text = ""
        '
        'chkUserDefinedVisible7
        '
        Me.chkUserDefinedVisible7.Location = New System.Drawing.Point(332, 285)
        Me.chkUserDefinedVisible7.Name = "chkUserDefinedVisible7"
        Me.chkUserDefinedVisible7.Size = New System.Drawing.Size(16, 16)
        Me.chkUserDefinedVisible7.TabIndex = 57
        '
        'chkUserDefinedMandatory7
        '
        Me.chkUserDefinedMandatory7.Location = New System.Drawing.Point(392, 285)
        Me.chkUserDefinedMandatory7.Name = "chkUserDefinedMandatory7"
        Me.chkUserDefinedMandatory7.Size = New System.Drawing.Size(16, 16)
        Me.chkUserDefinedMandatory7.TabIndex = 58
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.AddRange(New System.Windows.Forms.Control() {Me.optUserDefinedListOnly7, Me.optUserDefinedFreeTextOnly7, Me.optUserDefinedBoth7})
        Me.GroupBox12.Location = New System.Drawing.Point(436, 277)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(160, 28)
        Me.GroupBox12.TabIndex = 59
        Me.GroupBox12.TabStop = False
        '
        'optUserDefinedListOnly7
        '
        Me.optUserDefinedListOnly7.Location = New System.Drawing.Point(8, 9)
        Me.optUserDefinedListOnly7.Name = "optUserDefinedListOnly7"
        Me.optUserDefinedListOnly7.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedListOnly7.TabIndex = 0
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedListOnly7, "List only")
        '
        'optUserDefinedFreeTextOnly7
        '
        Me.optUserDefinedFreeTextOnly7.Location = New System.Drawing.Point(60, 9)
        Me.optUserDefinedFreeTextOnly7.Name = "optUserDefinedFreeTextOnly7"
        Me.optUserDefinedFreeTextOnly7.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedFreeTextOnly7.TabIndex = 1
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedFreeTextOnly7, "Free text only")
        '
        'optUserDefinedBoth7
        '
        Me.optUserDefinedBoth7.Location = New System.Drawing.Point(112, 9)
        Me.optUserDefinedBoth7.Name = "optUserDefinedBoth7"
        Me.optUserDefinedBoth7.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedBoth7.TabIndex = 2
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedBoth7, "List and free text")
        '
        'btnIndexValue10
        '
        Me.btnIndexValue10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIndexValue10.Location = New System.Drawing.Point(604, 282)
        Me.btnIndexValue10.Name = "btnIndexValue10"
        Me.btnIndexValue10.Size = New System.Drawing.Size(28, 22)
        Me.btnIndexValue10.TabIndex = 60
        Me.btnIndexValue10.Text = "..."
        '
        'lblIndex11
        '
        Me.lblIndex11.Location = New System.Drawing.Point(8, 313)
        Me.lblIndex11.Name = "lblIndex11"
        Me.lblIndex11.Size = New System.Drawing.Size(104, 16)
        Me.lblIndex11.TabIndex = 61
        Me.lblIndex11.Text = "User Defined 8 :"
        '
        'txtUserDefined8
        '
        Me.txtUserDefined8.Location = New System.Drawing.Point(112, 310)
        Me.txtUserDefined8.Name = "txtUserDefined8"
        Me.txtUserDefined8.Size = New System.Drawing.Size(196, 20)
        Me.txtUserDefined8.TabIndex = 62
        Me.txtUserDefined8.Text = ""
        '
        'chkUserDefinedVisible8
        '
        Me.chkUserDefinedVisible8.Location = New System.Drawing.Point(332, 312)
        Me.chkUserDefinedVisible8.Name = "chkUserDefinedVisible8"
        Me.chkUserDefinedVisible8.Size = New System.Drawing.Size(16, 16)
        Me.chkUserDefinedVisible8.TabIndex = 63
        '
        'chkUserDefinedMandatory8
        '
        Me.chkUserDefinedMandatory8.Location = New System.Drawing.Point(392, 312)
        Me.chkUserDefinedMandatory8.Name = "chkUserDefinedMandatory8"
        Me.chkUserDefinedMandatory8.Size = New System.Drawing.Size(16, 16)
        Me.chkUserDefinedMandatory8.TabIndex = 64
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.AddRange(New System.Windows.Forms.Control() {Me.optUserDefinedListOnly8, Me.optUserDefinedFreeTextOnly8, Me.optUserDefinedBoth8})
        Me.GroupBox13.Location = New System.Drawing.Point(436, 304)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(160, 28)
        Me.GroupBox13.TabIndex = 65
        Me.GroupBox13.TabStop = False
        '
        'optUserDefinedListOnly8
        '
        Me.optUserDefinedListOnly8.Location = New System.Drawing.Point(8, 9)
        Me.optUserDefinedListOnly8.Name = "optUserDefinedListOnly8"
        Me.optUserDefinedListOnly8.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedListOnly8.TabIndex = 0
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedListOnly8, "List only")
        '
        'optUserDefinedFreeTextOnly8
        '
        Me.optUserDefinedFreeTextOnly8.Location = New System.Drawing.Point(60, 9)
        Me.optUserDefinedFreeTextOnly8.Name = "optUserDefinedFreeTextOnly8"
        Me.optUserDefinedFreeTextOnly8.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedFreeTextOnly8.TabIndex = 1
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedFreeTextOnly8, "Free text only")
        '
        'optUserDefinedBoth8
        '
        Me.optUserDefinedBoth8.Location = New System.Drawing.Point(112, 9)
        Me.optUserDefinedBoth8.Name = "optUserDefinedBoth8"
        Me.optUserDefinedBoth8.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedBoth8.TabIndex = 2
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedBoth8, "List and free text")
        '
        'btnIndexValue11
        '
        Me.btnIndexValue11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIndexValue11.Location = New System.Drawing.Point(604, 309)
        Me.btnIndexValue11.Name = "btnIndexValue11"
        Me.btnIndexValue11.Size = New System.Drawing.Size(28, 22)
        Me.btnIndexValue11.TabIndex = 66
        Me.btnIndexValue11.Text = "..."
        '
        'lblIndex12
        '
        Me.lblIndex12.Location = New System.Drawing.Point(8, 340)
        Me.lblIndex12.Name = "lblIndex12"
        Me.lblIndex12.Size = New System.Drawing.Size(104, 16)
        Me.lblIndex12.TabIndex = 67
        Me.lblIndex12.Text = "User Defined 9 :"
        '
        'txtUserDefined9
        '
        Me.txtUserDefined9.Location = New System.Drawing.Point(112, 337)
        Me.txtUserDefined9.Name = "txtUserDefined9"
        Me.txtUserDefined9.Size = New System.Drawing.Size(196, 20)
        Me.txtUserDefined9.TabIndex = 68
        Me.txtUserDefined9.Text = ""
        '
        'chkUserDefinedVisible9
        '
        Me.chkUserDefinedVisible9.Location = New System.Drawing.Point(332, 339)
        Me.chkUserDefinedVisible9.Name = "chkUserDefinedVisible9"
        Me.chkUserDefinedVisible9.Size = New System.Drawing.Size(16, 16)
        Me.chkUserDefinedVisible9.TabIndex = 69
        '
        'chkUserDefinedMandatory9
        '
        Me.chkUserDefinedMandatory9.Location = New System.Drawing.Point(392, 339)
        Me.chkUserDefinedMandatory9.Name = "chkUserDefinedMandatory9"
        Me.chkUserDefinedMandatory9.Size = New System.Drawing.Size(16, 16)
        Me.chkUserDefinedMandatory9.TabIndex = 70
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.AddRange(New System.Windows.Forms.Control() {Me.optUserDefinedListOnly9, Me.optUserDefinedFreeTextOnly9, Me.optUserDefinedBoth9})
        Me.GroupBox14.Location = New System.Drawing.Point(436, 331)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(160, 28)
        Me.GroupBox14.TabIndex = 71
        Me.GroupBox14.TabStop = False
        '
        'optUserDefinedListOnly9
        '
        Me.optUserDefinedListOnly9.Location = New System.Drawing.Point(8, 9)
        Me.optUserDefinedListOnly9.Name = "optUserDefinedListOnly9"
        Me.optUserDefinedListOnly9.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedListOnly9.TabIndex = 0
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedListOnly9, "List only")
        '
        'optUserDefinedFreeTextOnly9
        '
        Me.optUserDefinedFreeTextOnly9.Location = New System.Drawing.Point(60, 9)
        Me.optUserDefinedFreeTextOnly9.Name = "optUserDefinedFreeTextOnly9"
        Me.optUserDefinedFreeTextOnly9.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedFreeTextOnly9.TabIndex = 1
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedFreeTextOnly9, "Free text only")
        '
        'optUserDefinedBoth9
        '
        Me.optUserDefinedBoth9.Location = New System.Drawing.Point(112, 9)
        Me.optUserDefinedBoth9.Name = "optUserDefinedBoth9"
        Me.optUserDefinedBoth9.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedBoth9.TabIndex = 2
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedBoth9, "List and free text")
        '
        'btnIndexValue12
        '
        Me.btnIndexValue12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIndexValue12.Location = New System.Drawing.Point(604, 336)
        Me.btnIndexValue12.Name = "btnIndexValue12"
        Me.btnIndexValue12.Size = New System.Drawing.Size(28, 22)
        Me.btnIndexValue12.TabIndex = 72
        Me.btnIndexValue12.Text = "..."
        '
        'lblIndex13
        '
        Me.lblIndex13.Location = New System.Drawing.Point(8, 367)
        Me.lblIndex13.Name = "lblIndex13"
        Me.lblIndex13.Size = New System.Drawing.Size(104, 16)
        Me.lblIndex13.TabIndex = 73
        Me.lblIndex13.Text = "User Defined 10 :"
        '
        'txtUserDefined10
        '
        Me.txtUserDefined10.Location = New System.Drawing.Point(112, 364)
        Me.txtUserDefined10.Name = "txtUserDefined10"
        Me.txtUserDefined10.Size = New System.Drawing.Size(196, 20)
        Me.txtUserDefined10.TabIndex = 74
        Me.txtUserDefined10.Text = ""
        '
        'chkUserDefinedVisible10
        '
        Me.chkUserDefinedVisible10.Location = New System.Drawing.Point(332, 366)
        Me.chkUserDefinedVisible10.Name = "chkUserDefinedVisible10"
        Me.chkUserDefinedVisible10.Size = New System.Drawing.Size(16, 16)
        Me.chkUserDefinedVisible10.TabIndex = 75
        '
        'chkUserDefinedMandatory10
        '
        Me.chkUserDefinedMandatory10.Location = New System.Drawing.Point(392, 366)
        Me.chkUserDefinedMandatory10.Name = "chkUserDefinedMandatory10"
        Me.chkUserDefinedMandatory10.Size = New System.Drawing.Size(16, 16)
        Me.chkUserDefinedMandatory10.TabIndex = 76
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.AddRange(New System.Windows.Forms.Control() {Me.optUserDefinedListOnly10, Me.optUserDefinedFreeTextOnly10, Me.optUserDefinedBoth10})
        Me.GroupBox15.Location = New System.Drawing.Point(436, 358)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(160, 28)
        Me.GroupBox15.TabIndex = 77
        Me.GroupBox15.TabStop = False
        '
        'optUserDefinedListOnly10
        '
        Me.optUserDefinedListOnly10.Location = New System.Drawing.Point(8, 9)
        Me.optUserDefinedListOnly10.Name = "optUserDefinedListOnly10"
        Me.optUserDefinedListOnly10.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedListOnly10.TabIndex = 0
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedListOnly10, "List only")
        '
        'optUserDefinedFreeTextOnly10
        '
        Me.optUserDefinedFreeTextOnly10.Location = New System.Drawing.Point(60, 9)
        Me.optUserDefinedFreeTextOnly10.Name = "optUserDefinedFreeTextOnly10"
        Me.optUserDefinedFreeTextOnly10.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedFreeTextOnly10.TabIndex = 1
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedFreeTextOnly10, "Free text only")
        '
        'optUserDefinedBoth10
        '
        Me.optUserDefinedBoth10.Location = New System.Drawing.Point(112, 9)
        Me.optUserDefinedBoth10.Name = "optUserDefinedBoth10"
        Me.optUserDefinedBoth10.Size = New System.Drawing.Size(44, 16)
        Me.optUserDefinedBoth10.TabIndex = 2
        Me.ToolTipMain.SetToolTip(Me.optUserDefinedBoth10, "List and free text")
        '
        'btnIndexValue13
        '
        Me.btnIndexValue13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIndexValue13.Location = New System.Drawing.Point(604, 363)
        Me.btnIndexValue13.Name = "btnIndexValue13"
        Me.btnIndexValue13.Size = New System.Drawing.Size(28, 22)
        Me.btnIndexValue13.TabIndex = 78
        Me.btnIndexValue13.Text = "..."
        '
        'gbButton
        '
        Me.gbButton.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnSetPassword, Me.btnApply, Me.btnSave, Me.btnClose})
        Me.gbButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbButton.Location = New System.Drawing.Point(0, 584)
        Me.gbButton.Name = "gbButton"
        Me.gbButton.Size = New System.Drawing.Size(680, 56)
        Me.gbButton.TabIndex = 2
        Me.gbButton.TabStop = False
        '
        'btnSetPassword
        '
        Me.btnSetPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetPassword.Location = New System.Drawing.Point(8, 16)
        Me.btnSetPassword.Name = "btnSetPassword"
        Me.btnSetPassword.Size = New System.Drawing.Size(112, 32)
        Me.btnSetPassword.TabIndex = 0
        Me.btnSetPassword.Text = "Set Password"
        Me.ToolTipMain.SetToolTip(Me.btnSetPassword, "Set the access password")
        '
        'btnApply
        '
        Me.btnApply.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApply.Location = New System.Drawing.Point(472, 16)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(64, 32)
        Me.btnApply.TabIndex = 1
        Me.btnApply.Text = "Apply"
        Me.ToolTipMain.SetToolTip(Me.btnApply, "Apply the changes")
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(544, 16)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(56, 32)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Save"
        Me.ToolTipMain.SetToolTip(Me.btnSave, "Save the changes and close")
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(608, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(64, 32)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.ToolTipMain.SetToolTip(Me.btnClose, "Close")
        '
        'FrmConfigurationClientCo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(680, 640)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.PanelMain, Me.gbButton, Me.ToolBarMain})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmConfigurationClientCo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = SCREEN_TITLE
        Me.PanelMain.ResumeLayout(False)
        Me.gbMain.ResumeLayout(False)
        Me.pnContent.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.gbButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
