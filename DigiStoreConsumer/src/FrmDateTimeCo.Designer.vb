Partial Friend Class FrmDateTimeCo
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

	Friend WithEvents dtpProvider As System.Windows.Forms.DateTimePicker
	Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents gbMain As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dtpProvider = New System.Windows.Forms.DateTimePicker
        Me.btnOK = New System.Windows.Forms.Button
        Me.gbMain = New System.Windows.Forms.GroupBox
        Me.gbMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'dtpProvider
        '
        Me.dtpProvider.Location = New System.Drawing.Point(8, 8)
        Me.dtpProvider.Name = "dtpProvider"
        Me.dtpProvider.Size = New System.Drawing.Size(240, 20)
        Me.dtpProvider.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.ImageIndex = 0
        Me.btnOK.Location = New System.Drawing.Point(264, 8)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(40, 20)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "&OK"
        '
        'gbMain
        '
        Me.gbMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.dtpProvider, Me.btnOK})
        Me.gbMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbMain.Name = "gbMain"
        Me.gbMain.Size = New System.Drawing.Size(312, 32)
        Me.gbMain.TabIndex = 4
        Me.gbMain.TabStop = False
        '
        'FrmDateTimeCo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(312, 32)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbMain})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "FrmDateTimeCo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Date"
        Me.gbMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
