Partial Friend Class FrmSaveAsCo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Friend WithEvents gbMain As System.Windows.Forms.GroupBox
    Friend WithEvents txtDirectory As System.Windows.Forms.TextBox
    Friend WithEvents gbSaveAs As System.Windows.Forms.GroupBox
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents cboFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lblDirectory As System.Windows.Forms.Label
    Friend WithEvents lblFormat As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents gbButton As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
    Friend WithEvents txtPages As System.Windows.Forms.TextBox
    Friend WithEvents optPages As System.Windows.Forms.RadioButton
    Friend WithEvents optAllPages As System.Windows.Forms.RadioButton
    Friend WithEvents optOddPages As System.Windows.Forms.RadioButton
    Friend WithEvents optCurrentPages As System.Windows.Forms.RadioButton
    Friend WithEvents optEvenPages As System.Windows.Forms.RadioButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmSaveAsCo))
        Me.btnSave = New System.Windows.Forms.Button
        Me.gbMain = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPages = New System.Windows.Forms.TextBox
        Me.optPages = New System.Windows.Forms.RadioButton
        Me.optCurrentPages = New System.Windows.Forms.RadioButton
        Me.optEvenPages = New System.Windows.Forms.RadioButton
        Me.optOddPages = New System.Windows.Forms.RadioButton
        Me.optAllPages = New System.Windows.Forms.RadioButton
        Me.gbButton = New System.Windows.Forms.GroupBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.txtDirectory = New System.Windows.Forms.TextBox
        Me.lblDirectory = New System.Windows.Forms.Label
        Me.gbSaveAs = New System.Windows.Forms.GroupBox
        Me.lblFormat = New System.Windows.Forms.Label
        Me.cboFormat = New System.Windows.Forms.ComboBox
        Me.lblName = New System.Windows.Forms.Label
        Me.txtFileName = New System.Windows.Forms.TextBox
        Me.gbMain.SuspendLayout()
        Me.gbButton.SuspendLayout()
        Me.gbSaveAs.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(104, 16)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(56, 40)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Save"
        Me.ToolTipMain.SetToolTip(Me.btnSave, "Save")
        '
        'gbMain
        '
        Me.gbMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtPages, Me.optPages, Me.optCurrentPages, Me.optEvenPages, Me.optOddPages, Me.optAllPages})
        Me.gbMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbMain.Location = New System.Drawing.Point(0, 104)
        Me.gbMain.Name = "gbMain"
        Me.gbMain.Size = New System.Drawing.Size(232, 206)
        Me.gbMain.TabIndex = 0
        Me.gbMain.TabStop = False
        Me.gbMain.Text = "Page Range : "
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.Location = New System.Drawing.Point(28, 160)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 40)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Enter page numbers and/or page ranges separated by commas. For example, 1,3,5-12"
        '
        'txtPages
        '
        Me.txtPages.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.txtPages.Enabled = False
        Me.txtPages.Location = New System.Drawing.Point(28, 136)
        Me.txtPages.Name = "txtPages"
        Me.txtPages.Size = New System.Drawing.Size(176, 20)
        Me.txtPages.TabIndex = 5
        Me.txtPages.Text = ""
        '
        'optPages
        '
        Me.optPages.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.optPages.Location = New System.Drawing.Point(28, 120)
        Me.optPages.Name = "optPages"
        Me.optPages.Size = New System.Drawing.Size(176, 16)
        Me.optPages.TabIndex = 4
        Me.optPages.Text = "Pages : "
        '
        'optCurrentPages
        '
        Me.optCurrentPages.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.optCurrentPages.Location = New System.Drawing.Point(28, 96)
        Me.optCurrentPages.Name = "optCurrentPages"
        Me.optCurrentPages.Size = New System.Drawing.Size(176, 16)
        Me.optCurrentPages.TabIndex = 3
        Me.optCurrentPages.Text = "Current Page"
        Me.ToolTipMain.SetToolTip(Me.optCurrentPages, "Current Page")
        '
        'optEvenPages
        '
        Me.optEvenPages.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.optEvenPages.Location = New System.Drawing.Point(28, 72)
        Me.optEvenPages.Name = "optEvenPages"
        Me.optEvenPages.Size = New System.Drawing.Size(176, 16)
        Me.optEvenPages.TabIndex = 2
        Me.optEvenPages.Text = "Even Pages (2, 4, ...)"
        Me.ToolTipMain.SetToolTip(Me.optEvenPages, "Even Pages (2, 4, ...)")
        '
        'optOddPages
        '
        Me.optOddPages.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.optOddPages.Location = New System.Drawing.Point(28, 48)
        Me.optOddPages.Name = "optOddPages"
        Me.optOddPages.Size = New System.Drawing.Size(176, 16)
        Me.optOddPages.TabIndex = 1
        Me.optOddPages.Text = "Odd Pages (1, 3, ...)"
        Me.ToolTipMain.SetToolTip(Me.optOddPages, "Odd Pages (1, 3, ...)")
        '
        'optAllPages
        '
        Me.optAllPages.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.optAllPages.Checked = True
        Me.optAllPages.Location = New System.Drawing.Point(28, 24)
        Me.optAllPages.Name = "optAllPages"
        Me.optAllPages.Size = New System.Drawing.Size(176, 16)
        Me.optAllPages.TabIndex = 0
        Me.optAllPages.TabStop = True
        Me.optAllPages.Text = "All Pages"
        Me.ToolTipMain.SetToolTip(Me.optAllPages, "All Pages")
        '
        'gbButton
        '
        Me.gbButton.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnClose, Me.btnSave})
        Me.gbButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbButton.Location = New System.Drawing.Point(0, 310)
        Me.gbButton.Name = "gbButton"
        Me.gbButton.Size = New System.Drawing.Size(232, 64)
        Me.gbButton.TabIndex = 1
        Me.gbButton.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(168, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 40)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.ToolTipMain.SetToolTip(Me.btnClose, "Close")
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.Location = New System.Drawing.Point(202, 26)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(20, 16)
        Me.btnBrowse.TabIndex = 8
        Me.btnBrowse.Text = "..."
        Me.ToolTipMain.SetToolTip(Me.btnBrowse, "Select save directory.")
        '
        'txtDirectory
        '
        Me.txtDirectory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDirectory.Location = New System.Drawing.Point(72, 24)
        Me.txtDirectory.Name = "txtDirectory"
        Me.txtDirectory.ReadOnly = True
        Me.txtDirectory.Size = New System.Drawing.Size(152, 20)
        Me.txtDirectory.TabIndex = 2
        Me.txtDirectory.Text = ""
        '
        'lblDirectory
        '
        Me.lblDirectory.Location = New System.Drawing.Point(8, 24)
        Me.lblDirectory.Name = "lblDirectory"
        Me.lblDirectory.Size = New System.Drawing.Size(56, 16)
        Me.lblDirectory.TabIndex = 3
        Me.lblDirectory.Text = "Directory : "
        '
        'gbSaveAs
        '
        Me.gbSaveAs.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnBrowse, Me.lblFormat, Me.cboFormat, Me.lblName, Me.txtFileName, Me.lblDirectory, Me.txtDirectory})
        Me.gbSaveAs.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbSaveAs.Name = "gbSaveAs"
        Me.gbSaveAs.Size = New System.Drawing.Size(232, 104)
        Me.gbSaveAs.TabIndex = 4
        Me.gbSaveAs.TabStop = False
        Me.gbSaveAs.Text = "Save As"
        '
        'lblFormat
        '
        Me.lblFormat.Location = New System.Drawing.Point(8, 72)
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.Size = New System.Drawing.Size(56, 16)
        Me.lblFormat.TabIndex = 7
        Me.lblFormat.Text = "Format : "
        '
        'cboFormat
        '
        Me.cboFormat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormat.Items.AddRange(New Object() {"BMP", "JPG", "PNG", "PCX", "GIF", "TNG", "WMF", "TIF"})
        Me.cboFormat.Location = New System.Drawing.Point(72, 72)
        Me.cboFormat.Name = "cboFormat"
        Me.cboFormat.Size = New System.Drawing.Size(152, 21)
        Me.cboFormat.TabIndex = 6
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(8, 48)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(56, 16)
        Me.lblName.TabIndex = 5
        Me.lblName.Text = "Name : "
        '
        'txtFileName
        '
        Me.txtFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileName.Location = New System.Drawing.Point(72, 48)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(152, 20)
        Me.txtFileName.TabIndex = 4
        Me.txtFileName.Text = ""
        '
        'FrmSaveAsCo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(232, 374)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbMain, Me.gbSaveAs, Me.gbButton})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmSaveAsCo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DigiStore - Save As"
        Me.gbMain.ResumeLayout(False)
        Me.gbButton.ResumeLayout(False)
        Me.gbSaveAs.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
