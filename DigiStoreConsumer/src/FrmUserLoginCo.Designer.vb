<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmUserLoginCo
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmUserLoginCo))
    Me.gbMain = New System.Windows.Forms.GroupBox
    Me.txtPassword = New System.Windows.Forms.TextBox
    Me.Label2 = New System.Windows.Forms.Label
    Me.txtUserID = New System.Windows.Forms.TextBox
    Me.Label1 = New System.Windows.Forms.Label
    Me.gbButton = New System.Windows.Forms.GroupBox
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnOK = New System.Windows.Forms.Button
    Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
    Me.gbMain.SuspendLayout()
    Me.gbButton.SuspendLayout()
    Me.SuspendLayout()
    '
    'gbMain
    '
    Me.gbMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtPassword, Me.Label2, Me.txtUserID, Me.Label1})
    Me.gbMain.Location = New System.Drawing.Point(8, 0)
    Me.gbMain.Name = "gbMain"
    Me.gbMain.Size = New System.Drawing.Size(264, 72)
    Me.gbMain.TabIndex = 0
    Me.gbMain.TabStop = False
    '
    'txtPassword
    '
    Me.txtPassword.Location = New System.Drawing.Point(120, 40)
    Me.txtPassword.MaxLength = 50
    Me.txtPassword.Name = "txtPassword"
    Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
    Me.txtPassword.Size = New System.Drawing.Size(136, 20)
    Me.txtPassword.TabIndex = 3
    Me.txtPassword.Text = ""
    '
    'Label2
    '
    Me.Label2.Location = New System.Drawing.Point(8, 40)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(104, 24)
    Me.Label2.TabIndex = 2
    Me.Label2.Text = "Password : "
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'txtUserID
    '
    Me.txtUserID.Location = New System.Drawing.Point(120, 16)
    Me.txtUserID.MaxLength = 50
    Me.txtUserID.Name = "txtUserID"
    Me.txtUserID.Size = New System.Drawing.Size(136, 20)
    Me.txtUserID.TabIndex = 1
    Me.txtUserID.Text = ""
    '
    'Label1
    '
    Me.Label1.Location = New System.Drawing.Point(8, 16)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(104, 24)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "User ID : "
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'gbButton
    '
    Me.gbButton.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnCancel, Me.btnOK})
    Me.gbButton.Location = New System.Drawing.Point(8, 72)
    Me.gbButton.Name = "gbButton"
    Me.gbButton.Size = New System.Drawing.Size(264, 56)
    Me.gbButton.TabIndex = 1
    Me.gbButton.TabStop = False
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnCancel.Location = New System.Drawing.Point(200, 16)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(56, 32)
    Me.btnCancel.TabIndex = 1
    Me.btnCancel.Text = "Cancel"
    Me.ToolTipMain.SetToolTip(Me.btnCancel, "Cancel")
    '
    'btnOK
    '
    Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnOK.Location = New System.Drawing.Point(136, 16)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(56, 32)
    Me.btnOK.TabIndex = 0
    Me.btnOK.Text = "OK"
    Me.ToolTipMain.SetToolTip(Me.btnOK, "OK")
    '
    'FrmUserLoginCo
    '
    Me.AcceptButton = Me.btnOK
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.AutoScroll = True
    Me.BackColor = System.Drawing.Color.AliceBlue
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(278, 132)
    Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbButton, Me.gbMain})
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "FrmUserLoginCo"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "DigiStore - User Login"
    Me.gbMain.ResumeLayout(False)
    Me.gbButton.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents gbButton As System.Windows.Forms.GroupBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents txtUserID As System.Windows.Forms.TextBox
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents txtPassword As System.Windows.Forms.TextBox
  Friend WithEvents gbMain As System.Windows.Forms.GroupBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
