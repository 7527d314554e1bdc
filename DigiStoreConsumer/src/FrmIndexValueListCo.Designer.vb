Partial Class FrmIndexValueListCo
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents gbMain As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents ToolBarButtonApply As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButtonDefault As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents ToolBarMain As System.Windows.Forms.ToolBar
    Friend WithEvents dgIndexValueList As System.Windows.Forms.DataGrid
    Friend WithEvents gbButton As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmIndexValueListCo))
        Me.ToolBarMain = New System.Windows.Forms.ToolBar
        Me.ToolBarButtonApply = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonDefault = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonSep1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButtonClose = New System.Windows.Forms.ToolBarButton
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbMain = New System.Windows.Forms.GroupBox
        Me.dgIndexValueList = New System.Windows.Forms.DataGrid
        Me.gbButton = New System.Windows.Forms.GroupBox
        Me.btnDefault = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        CType(Me.dgIndexValueList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbMain.SuspendLayout()
        Me.gbButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolBarMain
        '
        Me.ToolBarMain.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBarMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButtonApply, Me.ToolBarButtonDefault, Me.ToolBarButtonSep1, Me.ToolBarButtonClose})
        Me.ToolBarMain.ButtonSize = New System.Drawing.Size(56, 36)
        Me.ToolBarMain.DropDownArrows = True
        Me.ToolBarMain.ImageList = Me.ImageList
        Me.ToolBarMain.Location = New System.Drawing.Point(0, 0)
        Me.ToolBarMain.Name = "ToolBarMain"
        Me.ToolBarMain.ShowToolTips = True
        Me.ToolBarMain.Size = New System.Drawing.Size(352, 42)
        Me.ToolBarMain.TabIndex = 0
        '
        'ToolBarButtonApply
        '
        Me.ToolBarButtonApply.ImageIndex = 0
        Me.ToolBarButtonApply.Tag = 2
        Me.ToolBarButtonApply.Text = "Apply"
        Me.ToolBarButtonApply.ToolTipText = "Save the index values"
        '
        'ToolBarButtonDefault
        '
        Me.ToolBarButtonDefault.ImageIndex = 0
        Me.ToolBarButtonDefault.Tag = 1
        Me.ToolBarButtonDefault.Text = "Default"
        Me.ToolBarButtonDefault.ToolTipText = "Set the default values of the selected index value"
        Me.ToolBarButtonDefault.Visible = False
        '
        'ToolBarButtonSep1
        '
        Me.ToolBarButtonSep1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButtonClose
        '
        Me.ToolBarButtonClose.ImageIndex = 0
        Me.ToolBarButtonClose.Tag = 3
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
        'gbMain
        '
        Me.gbMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.dgIndexValueList})
        Me.gbMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbMain.Location = New System.Drawing.Point(0, 42)
        Me.gbMain.Name = "gbMain"
        Me.gbMain.Size = New System.Drawing.Size(352, 322)
        Me.gbMain.TabIndex = 1
        Me.gbMain.TabStop = False
        '
        'dgIndexValueList
        '
        Me.dgIndexValueList.CaptionVisible = False
        Me.dgIndexValueList.DataMember = ""
        Me.dgIndexValueList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgIndexValueList.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgIndexValueList.Location = New System.Drawing.Point(3, 16)
        Me.dgIndexValueList.Name = "dgIndexValueList"
        Me.dgIndexValueList.Size = New System.Drawing.Size(346, 303)
        Me.dgIndexValueList.TabIndex = 0
        '
        'gbButton
        '
        Me.gbButton.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnDefault, Me.btnApply, Me.btnClose})
        Me.gbButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbButton.Location = New System.Drawing.Point(0, 364)
        Me.gbButton.Name = "gbButton"
        Me.gbButton.Size = New System.Drawing.Size(352, 56)
        Me.gbButton.TabIndex = 2
        Me.gbButton.TabStop = False
        '
        'btnDefault
        '
        Me.btnDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDefault.Location = New System.Drawing.Point(8, 16)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(64, 32)
        Me.btnDefault.TabIndex = 0
        Me.btnDefault.Text = "Default"
        Me.ToolTipMain.SetToolTip(Me.btnDefault, "Set the default values of the selected index value")
        Me.btnDefault.Visible = False
        '
        'btnApply
        '
        Me.btnApply.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApply.Location = New System.Drawing.Point(216, 16)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(56, 32)
        Me.btnApply.TabIndex = 1
        Me.btnApply.Text = "Apply"
        Me.ToolTipMain.SetToolTip(Me.btnApply, "Save the index values")
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(280, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 32)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.ToolTipMain.SetToolTip(Me.btnClose, "Close")
        '
        'FrmIndexValueListCo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(352, 420)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbMain, Me.gbButton, Me.ToolBarMain})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmIndexValueListCo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Index Value List"
        CType(Me.dgIndexValueList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbMain.ResumeLayout(False)
        Me.gbButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
