<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSplashScreenCo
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
  Friend WithEvents lblProductName As System.Windows.Forms.Label
  Friend WithEvents gbMain As System.Windows.Forms.GroupBox
  Friend WithEvents lblLoading As System.Windows.Forms.Label
  Friend WithEvents picSplash As System.Windows.Forms.PictureBox
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmSplashScreenCo))
    Me.gbMain = New System.Windows.Forms.GroupBox
    Me.lblLoading = New System.Windows.Forms.Label
    Me.Label1 = New System.Windows.Forms.Label
    Me.lblProductName = New System.Windows.Forms.Label
    Me.picSplash = New System.Windows.Forms.PictureBox
    Me.gbMain.SuspendLayout()
    Me.SuspendLayout()
    '
    'gbMain
    '
    Me.gbMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblLoading, Me.Label1, Me.lblProductName, Me.picSplash})
    Me.gbMain.Location = New System.Drawing.Point(0, 0)
    Me.gbMain.Name = "gbMain"
    Me.gbMain.Size = New System.Drawing.Size(352, 304)
    Me.gbMain.TabIndex = 0
    Me.gbMain.TabStop = False
    '
    'lblLoading
    '
    Me.lblLoading.BackColor = System.Drawing.Color.Transparent
    Me.lblLoading.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblLoading.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.lblLoading.Location = New System.Drawing.Point(8, 208)
    Me.lblLoading.Name = "lblLoading"
    Me.lblLoading.Size = New System.Drawing.Size(344, 48)
    Me.lblLoading.TabIndex = 3
    Me.lblLoading.Text = "Loading..."
    Me.lblLoading.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'Label1
    '
    Me.Label1.BackColor = System.Drawing.Color.Transparent
    Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.Label1.Location = New System.Drawing.Point(8, 8)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(336, 72)
    Me.Label1.TabIndex = 2
    Me.Label1.Text = "DigiStore Document Management System"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblProductName
    '
    Me.lblProductName.Font = New System.Drawing.Font("Franklin Gothic Demi", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblProductName.ForeColor = System.Drawing.Color.White
    Me.lblProductName.Location = New System.Drawing.Point(136, 112)
    Me.lblProductName.Name = "lblProductName"
    Me.lblProductName.Size = New System.Drawing.Size(216, 24)
    Me.lblProductName.TabIndex = 1
    '
    'picSplash
    '
    Me.picSplash.Image = CType(resources.GetObject("picSplash.Image"), System.Drawing.Image)
    Me.picSplash.Location = New System.Drawing.Point(80, 4)
    Me.picSplash.Name = "picSplash"
    Me.picSplash.Size = New System.Drawing.Size(192, 300)
    Me.picSplash.TabIndex = 0
    Me.picSplash.TabStop = False
    '
    'FrmSplashScreenCo
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.ClientSize = New System.Drawing.Size(352, 304)
    Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbMain})
    Me.Name = "FrmSplashScreenCo"
    Me.gbMain.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
