Partial Class zenretixThumbNail
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
    Friend WithEvents btnPanel As System.Windows.Forms.Panel
    Friend WithEvents ThumbTip As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnPanel = New System.Windows.Forms.Panel
        Me.ThumbTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'btnPanel
        '
        Me.btnPanel.AutoScroll = True
        Me.btnPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btnPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPanel.Name = "btnPanel"
        Me.btnPanel.Size = New System.Drawing.Size(104, 168)
        Me.btnPanel.TabIndex = 0
        '
        'zenretixThumbNail
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnPanel})
        Me.Name = "zenretixThumbNail"
        Me.Size = New System.Drawing.Size(104, 168)
        Me.ResumeLayout(False)

    End Sub

End Class
