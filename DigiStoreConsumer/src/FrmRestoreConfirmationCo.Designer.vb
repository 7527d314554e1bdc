Partial Class FrmRestoreConfirmationCo
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmRestoreConfirmationCo))
        Me.gbMain = New System.Windows.Forms.GroupBox
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.gbButtom = New System.Windows.Forms.GroupBox
        Me.btnReplaceToAll = New System.Windows.Forms.Button
        Me.btnReplace = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnAddToAll = New System.Windows.Forms.Button
        Me.btnSkipToAll = New System.Windows.Forms.Button
        Me.btnSkip = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbMain.SuspendLayout()
        Me.gbButtom.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbMain
        '
        Me.gbMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtTitle, Me.gbButtom})
        Me.gbMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbMain.Name = "gbMain"
        Me.gbMain.Size = New System.Drawing.Size(312, 350)
        Me.gbMain.TabIndex = 0
        Me.gbMain.TabStop = False
        '
        'txtTitle
        '
        Me.txtTitle.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTitle.Location = New System.Drawing.Point(3, 16)
        Me.txtTitle.Multiline = True
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ReadOnly = True
        Me.txtTitle.Size = New System.Drawing.Size(306, 235)
        Me.txtTitle.TabIndex = 0
        Me.txtTitle.TabStop = False
        Me.txtTitle.Text = ""
        '
        'gbButtom
        '
        Me.gbButtom.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnReplaceToAll, Me.btnReplace, Me.btnAdd, Me.btnAddToAll, Me.btnSkipToAll, Me.btnSkip, Me.btnCancel})
        Me.gbButtom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbButtom.Location = New System.Drawing.Point(3, 251)
        Me.gbButtom.Name = "gbButtom"
        Me.gbButtom.Size = New System.Drawing.Size(306, 96)
        Me.gbButtom.TabIndex = 8
        Me.gbButtom.TabStop = False
        '
        'btnReplaceToAll
        '
        Me.btnReplaceToAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReplaceToAll.Location = New System.Drawing.Point(8, 40)
        Me.btnReplaceToAll.Name = "btnReplaceToAll"
        Me.btnReplaceToAll.Size = New System.Drawing.Size(96, 24)
        Me.btnReplaceToAll.TabIndex = 2
        Me.btnReplaceToAll.Text = "Replace To All"
        Me.ToolTipMain.SetToolTip(Me.btnReplaceToAll, "Replace To All")
        '
        'btnReplace
        '
        Me.btnReplace.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReplace.Location = New System.Drawing.Point(8, 16)
        Me.btnReplace.Name = "btnReplace"
        Me.btnReplace.Size = New System.Drawing.Size(96, 24)
        Me.btnReplace.TabIndex = 1
        Me.btnReplace.Text = "Replace"
        Me.ToolTipMain.SetToolTip(Me.btnReplace, "Replace")
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(104, 16)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(96, 24)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "Add"
        Me.ToolTipMain.SetToolTip(Me.btnAdd, "Add")
        '
        'btnAddToAll
        '
        Me.btnAddToAll.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAddToAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddToAll.Location = New System.Drawing.Point(104, 40)
        Me.btnAddToAll.Name = "btnAddToAll"
        Me.btnAddToAll.Size = New System.Drawing.Size(96, 24)
        Me.btnAddToAll.TabIndex = 4
        Me.btnAddToAll.Text = "Add To All"
        Me.ToolTipMain.SetToolTip(Me.btnAddToAll, "Add To All")
        '
        'btnSkipToAll
        '
        Me.btnSkipToAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSkipToAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSkipToAll.Location = New System.Drawing.Point(200, 40)
        Me.btnSkipToAll.Name = "btnSkipToAll"
        Me.btnSkipToAll.Size = New System.Drawing.Size(96, 24)
        Me.btnSkipToAll.TabIndex = 6
        Me.btnSkipToAll.Text = "Skip To All"
        Me.ToolTipMain.SetToolTip(Me.btnSkipToAll, "Skip To All")
        '
        'btnSkip
        '
        Me.btnSkip.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSkip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSkip.Location = New System.Drawing.Point(200, 16)
        Me.btnSkip.Name = "btnSkip"
        Me.btnSkip.Size = New System.Drawing.Size(96, 24)
        Me.btnSkip.TabIndex = 5
        Me.btnSkip.Text = "Skip"
        Me.ToolTipMain.SetToolTip(Me.btnSkip, "Skip")
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(200, 64)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.ToolTipMain.SetToolTip(Me.btnCancel, "Cancel")
        '
        'FrmRestoreConfirmationCo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(312, 350)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbMain})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmRestoreConfirmationCo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Restore - Document Already Exists"
        Me.gbMain.ResumeLayout(False)
        Me.gbButtom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
    Friend WithEvents gbMain As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents btnSkip As System.Windows.Forms.Button
    Friend WithEvents btnReplaceToAll As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnReplace As System.Windows.Forms.Button
    Friend WithEvents btnAddToAll As System.Windows.Forms.Button
    Friend WithEvents btnSkipToAll As System.Windows.Forms.Button
    Friend WithEvents gbButtom As System.Windows.Forms.GroupBox
End Class
