Partial Class FrmSetPasswordCo
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
    Friend WithEvents gbMain As System.Windows.Forms.GroupBox
    Friend WithEvents lblNewPassword As System.Windows.Forms.Label
    Friend WithEvents txtNewPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblConfirmPassword As System.Windows.Forms.Label
    Friend WithEvents txtConfirmPassword As System.Windows.Forms.TextBox
    Friend WithEvents gbButton As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmSetPasswordCo))
        Me.gbMain = New System.Windows.Forms.GroupBox
        Me.lblNewPassword = New System.Windows.Forms.Label
        Me.txtNewPassword = New System.Windows.Forms.TextBox
        Me.lblConfirmPassword = New System.Windows.Forms.Label
        Me.txtConfirmPassword = New System.Windows.Forms.TextBox
        Me.gbButton = New System.Windows.Forms.GroupBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbMain.SuspendLayout()
        Me.gbButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbMain
        '
        Me.gbMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblNewPassword, Me.txtNewPassword, Me.lblConfirmPassword, Me.txtConfirmPassword})
        Me.gbMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbMain.Name = "gbMain"
        Me.gbMain.Size = New System.Drawing.Size(352, 96)
        Me.gbMain.TabIndex = 0
        Me.gbMain.TabStop = False
        '
        'lblNewPassword
        '
        Me.lblNewPassword.Location = New System.Drawing.Point(8, 24)
        Me.lblNewPassword.Name = "lblNewPassword"
        Me.lblNewPassword.Size = New System.Drawing.Size(120, 16)
        Me.lblNewPassword.TabIndex = 0
        Me.lblNewPassword.Text = "New password :"
        '
        'txtNewPassword
        '
        Me.txtNewPassword.Location = New System.Drawing.Point(136, 22)
        Me.txtNewPassword.Name = "txtNewPassword"
        Me.txtNewPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtNewPassword.Size = New System.Drawing.Size(208, 20)
        Me.txtNewPassword.TabIndex = 1
        Me.txtNewPassword.Text = ""
        Me.ToolTipMain.SetToolTip(Me.txtNewPassword, "Leave empty to ask for no password.")
        '
        'lblConfirmPassword
        '
        Me.lblConfirmPassword.Location = New System.Drawing.Point(8, 56)
        Me.lblConfirmPassword.Name = "lblConfirmPassword"
        Me.lblConfirmPassword.Size = New System.Drawing.Size(120, 16)
        Me.lblConfirmPassword.TabIndex = 2
        Me.lblConfirmPassword.Text = "Confirm password :"
        '
        'txtConfirmPassword
        '
        Me.txtConfirmPassword.Location = New System.Drawing.Point(136, 54)
        Me.txtConfirmPassword.Name = "txtConfirmPassword"
        Me.txtConfirmPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtConfirmPassword.Size = New System.Drawing.Size(208, 20)
        Me.txtConfirmPassword.TabIndex = 3
        Me.txtConfirmPassword.Text = ""
        '
        'gbButton
        '
        Me.gbButton.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnCancel, Me.btnOK})
        Me.gbButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbButton.Location = New System.Drawing.Point(0, 96)
        Me.gbButton.Name = "gbButton"
        Me.gbButton.Size = New System.Drawing.Size(352, 56)
        Me.gbButton.TabIndex = 1
        Me.gbButton.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(216, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(56, 32)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.ToolTipMain.SetToolTip(Me.btnOK, "Set the password")
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(280, 16)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(56, 32)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.ToolTipMain.SetToolTip(Me.btnCancel, "Cancel")
        '
        'FrmSetPasswordCo
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(352, 152)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbMain, Me.gbButton})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSetPasswordCo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set Password"
        Me.gbMain.ResumeLayout(False)
        Me.gbButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
