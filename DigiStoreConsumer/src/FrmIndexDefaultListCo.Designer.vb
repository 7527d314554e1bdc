Option Strict Off
Option Explicit On
Partial Friend Class FrmIndexDefaultListCo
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

	Private components As System.ComponentModel.IContainer

	Friend WithEvents cboUserDefined5 As System.Windows.Forms.ComboBox
	Friend WithEvents lblUserDefined6 As System.Windows.Forms.Label
	Friend WithEvents lblUserDefined5 As System.Windows.Forms.Label
	Friend WithEvents cboUserDefined6 As System.Windows.Forms.ComboBox
	Friend WithEvents cboUserDefined4 As System.Windows.Forms.ComboBox
	Friend WithEvents lblUserDefined1 As System.Windows.Forms.Label
	Friend WithEvents ImageListMain As System.Windows.Forms.ImageList
	Friend WithEvents ToolBarMain As System.Windows.Forms.ToolBar
	Friend WithEvents lblUserDefined4 As System.Windows.Forms.Label
	Friend WithEvents cboUserDefined1 As System.Windows.Forms.ComboBox
	Friend WithEvents ToolBarButtonSep As System.Windows.Forms.ToolBarButton
	Friend WithEvents btnSave As System.Windows.Forms.Button
	Friend WithEvents cboUserDefined3 As System.Windows.Forms.ComboBox
	Friend WithEvents lblUserDefined7 As System.Windows.Forms.Label
	Friend WithEvents lblTitle As System.Windows.Forms.Label
	Friend WithEvents lblUserDefined3 As System.Windows.Forms.Label
	Friend WithEvents cboUserDefined2 As System.Windows.Forms.ComboBox
	Friend WithEvents cboUserDefined7 As System.Windows.Forms.ComboBox
	Friend WithEvents lblUserDefined2 As System.Windows.Forms.Label
	Friend WithEvents lblUserDefined8 As System.Windows.Forms.Label
	Friend WithEvents cboUserDefined8 As System.Windows.Forms.ComboBox
	Friend WithEvents lblUserDefined9 As System.Windows.Forms.Label
	Friend WithEvents cboUserDefined9 As System.Windows.Forms.ComboBox
	Friend WithEvents lblUserDefined10 As System.Windows.Forms.Label
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
	Friend WithEvents cboUserDefined10 As System.Windows.Forms.ComboBox
	Friend WithEvents PanelMain As System.Windows.Forms.Panel
	Friend WithEvents gbMain As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents ToolBarButtonSave As System.Windows.Forms.ToolBarButton
	Friend WithEvents lblIndex3 As System.Windows.Forms.Label
	Friend WithEvents lblIndex2 As System.Windows.Forms.Label
	Friend WithEvents cboIndexKey3 As System.Windows.Forms.ComboBox
	Friend WithEvents cboIndexKey2 As System.Windows.Forms.ComboBox

	'NOTE: The following procedure is required by the Windows Form Designer
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmIndexDefaultListCo))
		Me.ToolBarMain = New System.Windows.Forms.ToolBar
		Me.ToolBarButtonSave = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButtonSep = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
		Me.ImageListMain = New System.Windows.Forms.ImageList(Me.components)
		Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
		Me.gbMain = New System.Windows.Forms.GroupBox
		Me.lblTitle = New System.Windows.Forms.Label
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.lblIndex2 = New System.Windows.Forms.Label
		Me.cboIndexKey2 = New System.Windows.Forms.ComboBox
		Me.lblIndex3 = New System.Windows.Forms.Label
		Me.cboIndexKey3 = New System.Windows.Forms.ComboBox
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
		Me.PanelMain = New System.Windows.Forms.Panel
		Me.btnSave = New System.Windows.Forms.Button
		Me.btnClose = New System.Windows.Forms.Button
		Me.gbMain.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.PanelMain.SuspendLayout()
		Me.SuspendLayout()
		'
		'ToolBarMain
		'
		Me.ToolBarMain.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
		Me.ToolBarMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonSave, Me.ToolBarButtonSep, Me.ToolBarButtonClose})
		Me.ToolBarMain.ButtonSize = New System.Drawing.Size(56, 36)
		Me.ToolBarMain.DropDownArrows = True
		Me.ToolBarMain.ImageList = Me.ImageListMain
		Me.ToolBarMain.Location = New System.Drawing.Point(0, 0)
		Me.ToolBarMain.Name = "ToolBarMain"
		Me.ToolBarMain.ShowToolTips = True
		Me.ToolBarMain.Size = New System.Drawing.Size(416, 42)
		Me.ToolBarMain.TabIndex = 0
		'
		'ToolBarButtonSave
		'
		Me.ToolBarButtonSave.ImageIndex = 0
		Me.ToolBarButtonSave.Tag = 1
		Me.ToolBarButtonSave.Text = "Save"
		Me.ToolBarButtonSave.ToolTipText = "Save the default values and close"
		'
		'ToolBarButtonSep
		'
		Me.ToolBarButtonSep.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'ToolBarButtonClose
		'
		Me.ToolBarButtonClose.ImageIndex = 0
		Me.ToolBarButtonClose.Tag = 2
		Me.ToolBarButtonClose.Text = "Close"
		Me.ToolBarButtonClose.ToolTipText = "Close"
		'
		'ImageListMain
		'
		Me.ImageListMain.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
		Me.ImageListMain.ImageSize = New System.Drawing.Size(16, 16)
		Me.ImageListMain.Images.Add(CType(resources.GetObject("ImageListMain.Blank"), System.Drawing.Bitmap))
		Me.ImageListMain.TransparentColor = System.Drawing.Color.Transparent
		'
		'gbMain
		'
		Me.gbMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblTitle, Me.GroupBox1})
		Me.gbMain.Dock = System.Windows.Forms.DockStyle.Fill
		Me.gbMain.Location = New System.Drawing.Point(0, 42)
		Me.gbMain.Name = "gbMain"
		Me.gbMain.Size = New System.Drawing.Size(416, 400)
		Me.gbMain.TabIndex = 1
		Me.gbMain.TabStop = False
		'
		'lblTitle
		'
		Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTitle.Location = New System.Drawing.Point(8, 16)
		Me.lblTitle.Name = "lblTitle"
		Me.lblTitle.Size = New System.Drawing.Size(400, 20)
		Me.lblTitle.TabIndex = 0
		Me.lblTitle.Text = ""
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblIndex2, Me.cboIndexKey2, Me.lblIndex3, Me.cboIndexKey3, Me.lblUserDefined1, Me.cboUserDefined1, Me.lblUserDefined2, Me.cboUserDefined2, Me.lblUserDefined3, Me.cboUserDefined3, Me.lblUserDefined4, Me.cboUserDefined4, Me.lblUserDefined5, Me.cboUserDefined5, Me.lblUserDefined6, Me.cboUserDefined6, Me.lblUserDefined7, Me.cboUserDefined7, Me.lblUserDefined8, Me.cboUserDefined8, Me.lblUserDefined9, Me.cboUserDefined9, Me.lblUserDefined10, Me.cboUserDefined10})
		Me.GroupBox1.Location = New System.Drawing.Point(8, 40)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(400, 352)
		Me.GroupBox1.TabIndex = 1
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Default values"
		'
		'lblIndex2
		'
		Me.lblIndex2.Location = New System.Drawing.Point(8, 23)
		Me.lblIndex2.Name = "lblIndex2"
		Me.lblIndex2.Size = New System.Drawing.Size(136, 16)
		Me.lblIndex2.TabIndex = 0
		Me.lblIndex2.Text = "Index 2 :"
		'
		'cboIndexKey2
		'
		Me.cboIndexKey2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboIndexKey2.Location = New System.Drawing.Point(152, 20)
		Me.cboIndexKey2.Name = "cboIndexKey2"
		Me.cboIndexKey2.Size = New System.Drawing.Size(240, 21)
		Me.cboIndexKey2.TabIndex = 1
		'
		'lblIndex3
		'
		Me.lblIndex3.Location = New System.Drawing.Point(8, 50)
		Me.lblIndex3.Name = "lblIndex3"
		Me.lblIndex3.Size = New System.Drawing.Size(136, 16)
		Me.lblIndex3.TabIndex = 2
		Me.lblIndex3.Text = "Index 3 :"
		'
		'cboIndexKey3
		'
		Me.cboIndexKey3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboIndexKey3.Location = New System.Drawing.Point(152, 47)
		Me.cboIndexKey3.Name = "cboIndexKey3"
		Me.cboIndexKey3.Size = New System.Drawing.Size(240, 21)
		Me.cboIndexKey3.TabIndex = 3
		'
		'lblUserDefined1
		'
		Me.lblUserDefined1.Location = New System.Drawing.Point(8, 77)
		Me.lblUserDefined1.Name = "lblUserDefined1"
		Me.lblUserDefined1.Size = New System.Drawing.Size(136, 16)
		Me.lblUserDefined1.TabIndex = 4
		Me.lblUserDefined1.Text = "User Defined 1 :"
		'
		'cboUserDefined1
		'
		Me.cboUserDefined1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboUserDefined1.Location = New System.Drawing.Point(152, 74)
		Me.cboUserDefined1.Name = "cboUserDefined1"
		Me.cboUserDefined1.Size = New System.Drawing.Size(240, 21)
		Me.cboUserDefined1.TabIndex = 5
		'
		'lblUserDefined2
		'
		Me.lblUserDefined2.Location = New System.Drawing.Point(8, 104)
		Me.lblUserDefined2.Name = "lblUserDefined2"
		Me.lblUserDefined2.Size = New System.Drawing.Size(136, 16)
		Me.lblUserDefined2.TabIndex = 6
		Me.lblUserDefined2.Text = "User Defined 2 :"
		'
		'cboUserDefined2
		'
		Me.cboUserDefined2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboUserDefined2.Location = New System.Drawing.Point(152, 101)
		Me.cboUserDefined2.Name = "cboUserDefined2"
		Me.cboUserDefined2.Size = New System.Drawing.Size(240, 21)
		Me.cboUserDefined2.TabIndex = 7
		'
		'lblUserDefined3
		'
		Me.lblUserDefined3.Location = New System.Drawing.Point(8, 131)
		Me.lblUserDefined3.Name = "lblUserDefined3"
		Me.lblUserDefined3.Size = New System.Drawing.Size(136, 16)
		Me.lblUserDefined3.TabIndex = 8
		Me.lblUserDefined3.Text = "User Defined 3 :"
		'
		'cboUserDefined3
		'
		Me.cboUserDefined3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboUserDefined3.Location = New System.Drawing.Point(152, 128)
		Me.cboUserDefined3.Name = "cboUserDefined3"
		Me.cboUserDefined3.Size = New System.Drawing.Size(240, 21)
		Me.cboUserDefined3.TabIndex = 9
		'
		'lblUserDefined4
		'
		Me.lblUserDefined4.Location = New System.Drawing.Point(8, 158)
		Me.lblUserDefined4.Name = "lblUserDefined4"
		Me.lblUserDefined4.Size = New System.Drawing.Size(136, 16)
		Me.lblUserDefined4.TabIndex = 10
		Me.lblUserDefined4.Text = "User Defined 4 :"
		'
		'cboUserDefined4
		'
		Me.cboUserDefined4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboUserDefined4.Location = New System.Drawing.Point(152, 155)
		Me.cboUserDefined4.Name = "cboUserDefined4"
		Me.cboUserDefined4.Size = New System.Drawing.Size(240, 21)
		Me.cboUserDefined4.TabIndex = 11
		'
		'lblUserDefined5
		'
		Me.lblUserDefined5.Location = New System.Drawing.Point(8, 185)
		Me.lblUserDefined5.Name = "lblUserDefined5"
		Me.lblUserDefined5.Size = New System.Drawing.Size(136, 16)
		Me.lblUserDefined5.TabIndex = 12
		Me.lblUserDefined5.Text = "User Defined 5 :"
		'
		'cboUserDefined5
		'
		Me.cboUserDefined5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboUserDefined5.Location = New System.Drawing.Point(152, 182)
		Me.cboUserDefined5.Name = "cboUserDefined5"
		Me.cboUserDefined5.Size = New System.Drawing.Size(240, 21)
		Me.cboUserDefined5.TabIndex = 13
		'
		'lblUserDefined6
		'
		Me.lblUserDefined6.Location = New System.Drawing.Point(8, 212)
		Me.lblUserDefined6.Name = "lblUserDefined6"
		Me.lblUserDefined6.Size = New System.Drawing.Size(136, 16)
		Me.lblUserDefined6.TabIndex = 14
		Me.lblUserDefined6.Text = "User Defined 6 :"
		'
		'cboUserDefined6
		'
		Me.cboUserDefined6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboUserDefined6.Location = New System.Drawing.Point(152, 209)
		Me.cboUserDefined6.Name = "cboUserDefined6"
		Me.cboUserDefined6.Size = New System.Drawing.Size(240, 21)
		Me.cboUserDefined6.TabIndex = 15
		'
		'lblUserDefined7
		'
		Me.lblUserDefined7.Location = New System.Drawing.Point(8, 239)
		Me.lblUserDefined7.Name = "lblUserDefined7"
		Me.lblUserDefined7.Size = New System.Drawing.Size(136, 16)
		Me.lblUserDefined7.TabIndex = 16
		Me.lblUserDefined7.Text = "User Defined 7 :"
		'
		'cboUserDefined7
		'
		Me.cboUserDefined7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboUserDefined7.Location = New System.Drawing.Point(152, 236)
		Me.cboUserDefined7.Name = "cboUserDefined7"
		Me.cboUserDefined7.Size = New System.Drawing.Size(240, 21)
		Me.cboUserDefined7.TabIndex = 17
		'
		'lblUserDefined8
		'
		Me.lblUserDefined8.Location = New System.Drawing.Point(8, 266)
		Me.lblUserDefined8.Name = "lblUserDefined8"
		Me.lblUserDefined8.Size = New System.Drawing.Size(136, 16)
		Me.lblUserDefined8.TabIndex = 18
		Me.lblUserDefined8.Text = "User Defined 8 :"
		'
		'cboUserDefined8
		'
		Me.cboUserDefined8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboUserDefined8.Location = New System.Drawing.Point(152, 263)
		Me.cboUserDefined8.Name = "cboUserDefined8"
		Me.cboUserDefined8.Size = New System.Drawing.Size(240, 21)
		Me.cboUserDefined8.TabIndex = 19
		'
		'lblUserDefined9
		'
		Me.lblUserDefined9.Location = New System.Drawing.Point(8, 293)
		Me.lblUserDefined9.Name = "lblUserDefined9"
		Me.lblUserDefined9.Size = New System.Drawing.Size(136, 16)
		Me.lblUserDefined9.TabIndex = 20
		Me.lblUserDefined9.Text = "User Defined 9 :"
		'
		'cboUserDefined9
		'
		Me.cboUserDefined9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboUserDefined9.Location = New System.Drawing.Point(152, 290)
		Me.cboUserDefined9.Name = "cboUserDefined9"
		Me.cboUserDefined9.Size = New System.Drawing.Size(240, 21)
		Me.cboUserDefined9.TabIndex = 21
		'
		'lblUserDefined10
		'
		Me.lblUserDefined10.Location = New System.Drawing.Point(8, 320)
		Me.lblUserDefined10.Name = "lblUserDefined10"
		Me.lblUserDefined10.Size = New System.Drawing.Size(136, 16)
		Me.lblUserDefined10.TabIndex = 22
		Me.lblUserDefined10.Text = "User Defined 10 :"
		'
		'cboUserDefined10
		'
		Me.cboUserDefined10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboUserDefined10.Location = New System.Drawing.Point(152, 317)
		Me.cboUserDefined10.Name = "cboUserDefined10"
		Me.cboUserDefined10.Size = New System.Drawing.Size(240, 21)
		Me.cboUserDefined10.TabIndex = 23
		'
		'PanelMain
		'
		Me.PanelMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnSave, Me.btnClose})
		Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.PanelMain.Location = New System.Drawing.Point(0, 442)
		Me.PanelMain.Name = "PanelMain"
		Me.PanelMain.Size = New System.Drawing.Size(416, 48)
		Me.PanelMain.TabIndex = 2
		'
		'btnSave
		'
		Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnSave.Location = New System.Drawing.Point(280, 8)
		Me.btnSave.Name = "btnSave"
		Me.btnSave.Size = New System.Drawing.Size(56, 32)
		Me.btnSave.TabIndex = 0
		Me.btnSave.Text = "Save"
		Me.ToolTipMain.SetToolTip(Me.btnSave, "Save the default values and close")
		'
		'btnClose
		'
		Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnClose.Location = New System.Drawing.Point(344, 8)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(56, 32)
		Me.btnClose.TabIndex = 1
		Me.btnClose.Text = "Close"
		Me.ToolTipMain.SetToolTip(Me.btnClose, "Close")
		'
		'FrmIndexDefaultListCo
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.Color.AliceBlue
		Me.ClientSize = New System.Drawing.Size(416, 490)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbMain, Me.PanelMain, Me.ToolBarMain})
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FrmIndexDefaultListCo"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Index Default Values"
		Me.gbMain.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		Me.PanelMain.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
End Class
