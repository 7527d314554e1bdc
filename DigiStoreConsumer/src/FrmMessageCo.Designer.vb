Partial Friend Class FrmMessageCo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

	Friend WithEvents pnControl As System.Windows.Forms.Panel
	Friend WithEvents pnMain As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents pnMessage As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnMessage As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmMessageCo))
        Me.btnMessage = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnMessage = New System.Windows.Forms.Panel()
        Me.pnMain = New System.Windows.Forms.Panel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.pnControl = New System.Windows.Forms.Panel()
        Me.pnMessage.SuspendLayout()
        Me.pnMain.SuspendLayout()
        Me.pnControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnMessage
        '
        Me.btnMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMessage.Enabled = False
        Me.btnMessage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMessage.Name = "btnMessage"
        Me.btnMessage.Size = New System.Drawing.Size(290, 74)
        Me.btnMessage.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(208, 8)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Cancel"
        '
        'pnMessage
        '
        Me.pnMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnMessage.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnMain, Me.pnControl})
        Me.pnMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnMessage.DockPadding.All = 2
        Me.pnMessage.Name = "pnMessage"
        Me.pnMessage.Size = New System.Drawing.Size(296, 136)
        Me.pnMessage.TabIndex = 2
        '
        'pnMain
        '
        Me.pnMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnMessage, Me.ProgressBar1})
        Me.pnMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnMain.Location = New System.Drawing.Point(2, 2)
        Me.pnMain.Name = "pnMain"
        Me.pnMain.Size = New System.Drawing.Size(290, 90)
        Me.pnMain.TabIndex = 2
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 74)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(290, 16)
        Me.ProgressBar1.Step = 1
        Me.ProgressBar1.TabIndex = 1
        Me.ProgressBar1.Visible = False
        '
        'pnControl
        '
        Me.pnControl.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnCancel})
        Me.pnControl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnControl.Location = New System.Drawing.Point(2, 92)
        Me.pnControl.Name = "pnControl"
        Me.pnControl.Size = New System.Drawing.Size(290, 40)
        Me.pnControl.TabIndex = 3
        '
        'FrmMessageCo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(296, 136)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnMessage})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmMessageCo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Message"
        Me.pnMessage.ResumeLayout(False)
        Me.pnMain.ResumeLayout(False)
        Me.pnControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
