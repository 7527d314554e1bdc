Partial Friend Class FrmRegistrationCo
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

       Friend WithEvents gbButton As System.Windows.Forms.GroupBox
       Friend WithEvents gbMain As System.Windows.Forms.GroupBox
       Friend WithEvents btnClose As System.Windows.Forms.Button
       Friend WithEvents Label1 As System.Windows.Forms.Label
       Friend WithEvents PanelNumberTimeOfUse As System.Windows.Forms.Panel
       Friend WithEvents gbInitialReg As System.Windows.Forms.GroupBox
       Friend WithEvents txtSerialKey As System.Windows.Forms.Label
       Friend WithEvents Label2 As System.Windows.Forms.Label
       Friend WithEvents btnInitialRegister As System.Windows.Forms.Button
       Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox
       Friend WithEvents lblNo As System.Windows.Forms.Label
       Friend WithEvents gbFinalRegistration As System.Windows.Forms.GroupBox
       Friend WithEvents txtIniRegKey1 As System.Windows.Forms.TextBox
       Friend WithEvents btnContinue As System.Windows.Forms.Button
       Friend WithEvents txtIniRegKey2 As System.Windows.Forms.TextBox
       Friend WithEvents txtIniRegKey3 As System.Windows.Forms.TextBox
       Friend WithEvents txtFinRegKey3 As System.Windows.Forms.TextBox
       Friend WithEvents txtFinRegKey2 As System.Windows.Forms.TextBox
       Friend WithEvents txtFinRegKey4 As System.Windows.Forms.TextBox
       Friend WithEvents txtFinRegKey1 As System.Windows.Forms.TextBox
       Friend WithEvents Label3 As System.Windows.Forms.Label
       Friend WithEvents btnFinalRegister As System.Windows.Forms.Button
       Friend WithEvents txtNumberOfTimeUse As System.Windows.Forms.TextBox

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmRegistrationCo))
		Me.gbMain = New System.Windows.Forms.GroupBox()
		Me.gbInitialReg = New System.Windows.Forms.GroupBox()
		Me.txtSerialKey = New System.Windows.Forms.Label()
		Me.btnInitialRegister = New System.Windows.Forms.Button()
		Me.txtCompanyName = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.txtIniRegKey3 = New System.Windows.Forms.TextBox()
		Me.txtIniRegKey2 = New System.Windows.Forms.TextBox()
		Me.txtIniRegKey1 = New System.Windows.Forms.TextBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.gbFinalRegistration = New System.Windows.Forms.GroupBox()
		Me.txtFinRegKey4 = New System.Windows.Forms.TextBox()
		Me.btnFinalRegister = New System.Windows.Forms.Button()
		Me.txtFinRegKey3 = New System.Windows.Forms.TextBox()
		Me.txtFinRegKey2 = New System.Windows.Forms.TextBox()
		Me.txtFinRegKey1 = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.lblNo = New System.Windows.Forms.Label()
		Me.txtNumberOfTimeUse = New System.Windows.Forms.TextBox()
		Me.btnClose = New System.Windows.Forms.Button()
		Me.btnContinue = New System.Windows.Forms.Button()
		Me.PanelNumberTimeOfUse = New System.Windows.Forms.Panel()
		Me.gbButton = New System.Windows.Forms.GroupBox()
		Me.gbMain.SuspendLayout()
		Me.gbInitialReg.SuspendLayout()
		Me.gbFinalRegistration.SuspendLayout()
		Me.PanelNumberTimeOfUse.SuspendLayout()
		Me.gbButton.SuspendLayout()
		Me.SuspendLayout()
		'
		'gbMain
		'
		Me.gbMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbInitialReg, Me.gbFinalRegistration})
		Me.gbMain.Dock = System.Windows.Forms.DockStyle.Fill
		Me.gbMain.Location = New System.Drawing.Point(0, 32)
		Me.gbMain.Name = "gbMain"
		Me.gbMain.Size = New System.Drawing.Size(248, 286)
		Me.gbMain.TabIndex = 2
		Me.gbMain.TabStop = False
		'
		'gbInitialReg
		'
		Me.gbInitialReg.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtSerialKey, Me.btnInitialRegister, Me.txtCompanyName, Me.Label2, Me.txtIniRegKey3, Me.txtIniRegKey2, Me.txtIniRegKey1, Me.Label1})
		Me.gbInitialReg.Dock = System.Windows.Forms.DockStyle.Fill
		Me.gbInitialReg.Location = New System.Drawing.Point(3, 16)
		Me.gbInitialReg.Name = "gbInitialReg"
		Me.gbInitialReg.Size = New System.Drawing.Size(242, 171)
		Me.gbInitialReg.TabIndex = 0
		Me.gbInitialReg.TabStop = False
		'
		'txtSerialKey
		'
		Me.txtSerialKey.Anchor = ((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right)
		Me.txtSerialKey.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.txtSerialKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSerialKey.Location = New System.Drawing.Point(8, 136)
		Me.txtSerialKey.Name = "txtSerialKey"
		Me.txtSerialKey.Size = New System.Drawing.Size(224, 24)
		Me.txtSerialKey.TabIndex = 8
		Me.txtSerialKey.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'btnInitialRegister
		'
		Me.btnInitialRegister.Anchor = ((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnInitialRegister.Enabled = False
		Me.btnInitialRegister.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnInitialRegister.Location = New System.Drawing.Point(8, 96)
		Me.btnInitialRegister.Name = "btnInitialRegister"
		Me.btnInitialRegister.Size = New System.Drawing.Size(224, 24)
		Me.btnInitialRegister.TabIndex = 6
		Me.btnInitialRegister.Text = "Initial Register"
		'
		'txtCompanyName
		'
		Me.txtCompanyName.Location = New System.Drawing.Point(8, 72)
		Me.txtCompanyName.MaxLength = 0
		Me.txtCompanyName.Name = "txtCompanyName"
		Me.txtCompanyName.Size = New System.Drawing.Size(216, 20)
		Me.txtCompanyName.TabIndex = 5
		Me.txtCompanyName.Text = ""
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(8, 56)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(128, 16)
		Me.Label2.TabIndex = 4
		Me.Label2.Text = "Company Name : "
		'
		'txtIniRegKey3
		'
		Me.txtIniRegKey3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.txtIniRegKey3.Location = New System.Drawing.Point(152, 32)
		Me.txtIniRegKey3.MaxLength = 5
		Me.txtIniRegKey3.Name = "txtIniRegKey3"
		Me.txtIniRegKey3.Size = New System.Drawing.Size(72, 20)
		Me.txtIniRegKey3.TabIndex = 3
		Me.txtIniRegKey3.Text = ""
		Me.txtIniRegKey3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtIniRegKey2
		'
		Me.txtIniRegKey2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.txtIniRegKey2.Location = New System.Drawing.Point(80, 32)
		Me.txtIniRegKey2.MaxLength = 5
		Me.txtIniRegKey2.Name = "txtIniRegKey2"
		Me.txtIniRegKey2.Size = New System.Drawing.Size(72, 20)
		Me.txtIniRegKey2.TabIndex = 2
		Me.txtIniRegKey2.Text = ""
		Me.txtIniRegKey2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtIniRegKey1
		'
		Me.txtIniRegKey1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.txtIniRegKey1.Location = New System.Drawing.Point(8, 32)
		Me.txtIniRegKey1.MaxLength = 5
		Me.txtIniRegKey1.Name = "txtIniRegKey1"
		Me.txtIniRegKey1.Size = New System.Drawing.Size(72, 20)
		Me.txtIniRegKey1.TabIndex = 1
		Me.txtIniRegKey1.Text = ""
		Me.txtIniRegKey1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(8, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(128, 16)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Initial Registration Key : "
		'
		'gbFinalRegistration
		'
		Me.gbFinalRegistration.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtFinRegKey4, Me.btnFinalRegister, Me.txtFinRegKey3, Me.txtFinRegKey2, Me.txtFinRegKey1, Me.Label3})
		Me.gbFinalRegistration.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.gbFinalRegistration.Location = New System.Drawing.Point(3, 187)
		Me.gbFinalRegistration.Name = "gbFinalRegistration"
		Me.gbFinalRegistration.Size = New System.Drawing.Size(242, 96)
		Me.gbFinalRegistration.TabIndex = 1
		Me.gbFinalRegistration.TabStop = False
		'
		'txtFinRegKey4
		'
		Me.txtFinRegKey4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.txtFinRegKey4.Location = New System.Drawing.Point(176, 32)
		Me.txtFinRegKey4.MaxLength = 5
		Me.txtFinRegKey4.Name = "txtFinRegKey4"
		Me.txtFinRegKey4.Size = New System.Drawing.Size(56, 20)
		Me.txtFinRegKey4.TabIndex = 5
		Me.txtFinRegKey4.Text = ""
		Me.txtFinRegKey4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'btnFinalRegister
		'
		Me.btnFinalRegister.Anchor = ((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnFinalRegister.Enabled = False
		Me.btnFinalRegister.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnFinalRegister.Location = New System.Drawing.Point(8, 64)
		Me.btnFinalRegister.Name = "btnFinalRegister"
		Me.btnFinalRegister.Size = New System.Drawing.Size(224, 24)
		Me.btnFinalRegister.TabIndex = 4
		Me.btnFinalRegister.Text = "Final Register"
		'
		'txtFinRegKey3
		'
		Me.txtFinRegKey3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.txtFinRegKey3.Location = New System.Drawing.Point(120, 32)
		Me.txtFinRegKey3.MaxLength = 5
		Me.txtFinRegKey3.Name = "txtFinRegKey3"
		Me.txtFinRegKey3.Size = New System.Drawing.Size(56, 20)
		Me.txtFinRegKey3.TabIndex = 3
		Me.txtFinRegKey3.Text = ""
		Me.txtFinRegKey3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtFinRegKey2
		'
		Me.txtFinRegKey2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.txtFinRegKey2.Location = New System.Drawing.Point(64, 32)
		Me.txtFinRegKey2.MaxLength = 5
		Me.txtFinRegKey2.Name = "txtFinRegKey2"
		Me.txtFinRegKey2.Size = New System.Drawing.Size(56, 20)
		Me.txtFinRegKey2.TabIndex = 2
		Me.txtFinRegKey2.Text = ""
		Me.txtFinRegKey2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtFinRegKey1
		'
		Me.txtFinRegKey1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.txtFinRegKey1.Location = New System.Drawing.Point(8, 32)
		Me.txtFinRegKey1.MaxLength = 5
		Me.txtFinRegKey1.Name = "txtFinRegKey1"
		Me.txtFinRegKey1.Size = New System.Drawing.Size(56, 20)
		Me.txtFinRegKey1.TabIndex = 1
		Me.txtFinRegKey1.Text = ""
		Me.txtFinRegKey1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(8, 16)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(128, 16)
		Me.Label3.TabIndex = 0
		Me.Label3.Text = "Final Registration Key : "
		'
		'lblNo
		'
		Me.lblNo.Location = New System.Drawing.Point(8, 8)
		Me.lblNo.Name = "lblNo"
		Me.lblNo.Size = New System.Drawing.Size(120, 16)
		Me.lblNo.TabIndex = 0
		Me.lblNo.Text = "Number times of use : "
		Me.lblNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtNumberOfTimeUse
		'
		Me.txtNumberOfTimeUse.Enabled = False
		Me.txtNumberOfTimeUse.Location = New System.Drawing.Point(128, 8)
		Me.txtNumberOfTimeUse.Name = "txtNumberOfTimeUse"
		Me.txtNumberOfTimeUse.Size = New System.Drawing.Size(72, 20)
		Me.txtNumberOfTimeUse.TabIndex = 1
		Me.txtNumberOfTimeUse.TabStop = False
		Me.txtNumberOfTimeUse.Text = ""
		Me.txtNumberOfTimeUse.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'btnClose
		'
		Me.btnClose.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.btnClose.Location = New System.Drawing.Point(176, 16)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(64, 32)
		Me.btnClose.TabIndex = 3
		Me.btnClose.Text = "Close"
		'
		'btnContinue
		'
		Me.btnContinue.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnContinue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnContinue.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.btnContinue.Location = New System.Drawing.Point(104, 16)
		Me.btnContinue.Name = "btnContinue"
		Me.btnContinue.Size = New System.Drawing.Size(64, 32)
		Me.btnContinue.TabIndex = 4
		Me.btnContinue.Text = "Continue"
		'
		'PanelNumberTimeOfUse
		'
		Me.PanelNumberTimeOfUse.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblNo, Me.txtNumberOfTimeUse})
		Me.PanelNumberTimeOfUse.Dock = System.Windows.Forms.DockStyle.Top
		Me.PanelNumberTimeOfUse.Name = "PanelNumberTimeOfUse"
		Me.PanelNumberTimeOfUse.Size = New System.Drawing.Size(248, 32)
		Me.PanelNumberTimeOfUse.TabIndex = 5
		'
		'gbButton
		'
		Me.gbButton.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnContinue, Me.btnClose})
		Me.gbButton.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.gbButton.Location = New System.Drawing.Point(0, 318)
		Me.gbButton.Name = "gbButton"
		Me.gbButton.Size = New System.Drawing.Size(248, 56)
		Me.gbButton.TabIndex = 6
		Me.gbButton.TabStop = False
		'
		'FrmRegistrationCo
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.AutoScroll = True
		Me.BackColor = System.Drawing.Color.AliceBlue
		Me.ClientSize = New System.Drawing.Size(248, 374)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbMain, Me.gbButton, Me.PanelNumberTimeOfUse})
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "FrmRegistrationCo"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "DigiStore - Registration"
		Me.gbMain.ResumeLayout(False)
		Me.gbInitialReg.ResumeLayout(False)
		Me.gbFinalRegistration.ResumeLayout(False)
		Me.PanelNumberTimeOfUse.ResumeLayout(False)
		Me.gbButton.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
