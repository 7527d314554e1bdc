Partial Class FrmAboutCo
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

    Friend WithEvents pnBottom As System.Windows.Forms.Panel
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents pnLogo As System.Windows.Forms.Panel
    Friend WithEvents lblAbout As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.pnLogo = New System.Windows.Forms.Panel
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.lblAbout = New System.Windows.Forms.Label
        Me.pnBottom = New System.Windows.Forms.Panel
        Me.lblReg = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.pnLogo.SuspendLayout()
        Me.pnBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnLogo
        '
        Me.pnLogo.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblAbout, Me.picLogo})
        Me.pnLogo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnLogo.Location = New System.Drawing.Point(0, 0)
        Me.pnLogo.Name = "pnLogo"
        Me.pnLogo.Size = New System.Drawing.Size(416, 176)
        Me.pnLogo.TabIndex = 0
        '
        'picLogo
        '
        Me.picLogo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picLogo.Location = New System.Drawing.Point(8, 8)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(160, 160)
        Me.picLogo.TabIndex = 0
        Me.picLogo.TabStop = False
        '
        'lblAbout
        '
        Me.lblAbout.Location = New System.Drawing.Point(176, 8)
        Me.lblAbout.Name = "lblAbout"
        Me.lblAbout.Size = New System.Drawing.Size(232, 160)
        Me.lblAbout.TabIndex = 1
        '
        'pnBottom
        '
        Me.pnBottom.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnOK, Me.lblReg})
        Me.pnBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnBottom.Location = New System.Drawing.Point(0, 176)
        Me.pnBottom.Name = "pnBottom"
        Me.pnBottom.Size = New System.Drawing.Size(416, 130)
        Me.pnBottom.TabIndex = 1
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReg.Location = New System.Drawing.Point(8, 8)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(400, 80)
        Me.lblReg.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(328, 96)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "&OK"
        '
        'FrmAboutCo
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(416, 306)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnBottom, Me.pnLogo})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAboutCo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.pnLogo.ResumeLayout(False)
        Me.pnBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
