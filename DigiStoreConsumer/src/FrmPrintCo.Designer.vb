Partial Class FrmPrintCo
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

    Friend WithEvents gbButton As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
    Friend WithEvents btnPrinterSetup As System.Windows.Forms.Button
    Friend WithEvents PrintDialogMain As System.Windows.Forms.PrintDialog
    Friend WithEvents optAllPages As System.Windows.Forms.RadioButton
    Friend WithEvents gbMain As System.Windows.Forms.GroupBox
    Friend WithEvents optOddPages As System.Windows.Forms.RadioButton
    Friend WithEvents optEvenPages As System.Windows.Forms.RadioButton
    Friend WithEvents optCurrentPages As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optPages As System.Windows.Forms.RadioButton
    Friend WithEvents txtPages As System.Windows.Forms.TextBox
    Friend WithEvents PrintPreviewDialogMain As System.Windows.Forms.PrintPreviewDialog
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmPrintCo))
        Me.btnPrint = New System.Windows.Forms.Button
        Me.gbMain = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPages = New System.Windows.Forms.TextBox
        Me.optPages = New System.Windows.Forms.RadioButton
        Me.optCurrentPages = New System.Windows.Forms.RadioButton
        Me.optEvenPages = New System.Windows.Forms.RadioButton
        Me.optOddPages = New System.Windows.Forms.RadioButton
        Me.optAllPages = New System.Windows.Forms.RadioButton
        Me.btnPrinterSetup = New System.Windows.Forms.Button
        Me.PrintDialogMain = New System.Windows.Forms.PrintDialog
        Me.gbButton = New System.Windows.Forms.GroupBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.PrintPreviewDialogMain = New System.Windows.Forms.PrintPreviewDialog
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.gbMain.SuspendLayout()
        Me.gbButton.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(72, 16)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(56, 40)
        Me.btnPrint.TabIndex = 1
        Me.btnPrint.Text = "Print"
        Me.ToolTipMain.SetToolTip(Me.btnPrint, "Print")
        '
        'gbMain
        '
        Me.gbMain.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtPages, Me.optPages, Me.optCurrentPages, Me.optEvenPages, Me.optOddPages, Me.optAllPages})
        Me.gbMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbMain.Name = "gbMain"
        Me.gbMain.Size = New System.Drawing.Size(200, 212)
        Me.gbMain.TabIndex = 0
        Me.gbMain.TabStop = False
        Me.gbMain.Text = "Page Range : "
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 160)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 40)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Enter page numbers and/or page ranges separated by commas. For example, 1,3,5-12"
        '
        'txtPages
        '
        Me.txtPages.Enabled = False
        Me.txtPages.Location = New System.Drawing.Point(16, 136)
        Me.txtPages.Name = "txtPages"
        Me.txtPages.Size = New System.Drawing.Size(176, 20)
        Me.txtPages.TabIndex = 5
        Me.txtPages.Text = ""
        '
        'optPages
        '
        Me.optPages.Location = New System.Drawing.Point(16, 120)
        Me.optPages.Name = "optPages"
        Me.optPages.Size = New System.Drawing.Size(176, 16)
        Me.optPages.TabIndex = 4
        Me.optPages.Text = "Pages : "
        '
        'optCurrentPages
        '
        Me.optCurrentPages.Location = New System.Drawing.Point(16, 96)
        Me.optCurrentPages.Name = "optCurrentPages"
        Me.optCurrentPages.Size = New System.Drawing.Size(176, 16)
        Me.optCurrentPages.TabIndex = 3
        Me.optCurrentPages.Text = "Current Page"
        Me.ToolTipMain.SetToolTip(Me.optCurrentPages, "Current Page")
        '
        'optEvenPages
        '
        Me.optEvenPages.Location = New System.Drawing.Point(16, 72)
        Me.optEvenPages.Name = "optEvenPages"
        Me.optEvenPages.Size = New System.Drawing.Size(176, 16)
        Me.optEvenPages.TabIndex = 2
        Me.optEvenPages.Text = "Even Pages (2, 4, ...)"
        Me.ToolTipMain.SetToolTip(Me.optEvenPages, "Even Pages (2, 4, ...)")
        '
        'optOddPages
        '
        Me.optOddPages.Location = New System.Drawing.Point(16, 48)
        Me.optOddPages.Name = "optOddPages"
        Me.optOddPages.Size = New System.Drawing.Size(176, 16)
        Me.optOddPages.TabIndex = 1
        Me.optOddPages.Text = "Odd Pages (1, 3, ...)"
        Me.ToolTipMain.SetToolTip(Me.optOddPages, "Odd Pages (1, 3, ...)")
        '
        'optAllPages
        '
        Me.optAllPages.Checked = True
        Me.optAllPages.Location = New System.Drawing.Point(16, 24)
        Me.optAllPages.Name = "optAllPages"
        Me.optAllPages.Size = New System.Drawing.Size(176, 16)
        Me.optAllPages.TabIndex = 0
        Me.optAllPages.TabStop = True
        Me.optAllPages.Text = "All Pages"
        Me.ToolTipMain.SetToolTip(Me.optAllPages, "All Pages")
        '
        'btnPrinterSetup
        '
        Me.btnPrinterSetup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrinterSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrinterSetup.Location = New System.Drawing.Point(8, 16)
        Me.btnPrinterSetup.Name = "btnPrinterSetup"
        Me.btnPrinterSetup.Size = New System.Drawing.Size(56, 40)
        Me.btnPrinterSetup.TabIndex = 0
        Me.btnPrinterSetup.Text = "Printer Setup"
        Me.ToolTipMain.SetToolTip(Me.btnPrinterSetup, "Printer Setup")
        '
        'gbButton
        '
        Me.gbButton.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnClose, Me.btnPrinterSetup, Me.btnPrint})
        Me.gbButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbButton.Location = New System.Drawing.Point(0, 212)
        Me.gbButton.Name = "gbButton"
        Me.gbButton.Size = New System.Drawing.Size(200, 64)
        Me.gbButton.TabIndex = 1
        Me.gbButton.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(136, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 40)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.ToolTipMain.SetToolTip(Me.btnClose, "Close")
        '
        'PrintPreviewDialogMain
        '
        Me.PrintPreviewDialogMain.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialogMain.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialogMain.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialogMain.Enabled = True
        Me.PrintPreviewDialogMain.Icon = CType(resources.GetObject("PrintPreviewDialogMain.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialogMain.Location = New System.Drawing.Point(135, 19)
        Me.PrintPreviewDialogMain.MaximumSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialogMain.Name = "PrintPreviewDialogMain"
        Me.PrintPreviewDialogMain.Opacity = 1
        Me.PrintPreviewDialogMain.TransparencyKey = System.Drawing.Color.Empty
        Me.PrintPreviewDialogMain.Visible = False
        '
        'FrmPrintCo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(200, 276)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.gbMain, Me.gbButton})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmPrintCo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DigiStore - Print"
        Me.gbMain.ResumeLayout(False)
        Me.gbButton.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
