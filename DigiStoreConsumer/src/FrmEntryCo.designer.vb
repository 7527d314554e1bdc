Partial Friend Class FrmEntryCo
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboUserDefined3 As System.Windows.Forms.ComboBox
    Friend WithEvents ToolBarButtonLastPage As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSep4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblUserDefined4 As System.Windows.Forms.Label
    Friend WithEvents ToolBarButtonDeletePage As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSep5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonZoomIn As System.Windows.Forms.ToolBarButton
    Friend WithEvents cboUserDefined4 As System.Windows.Forms.ComboBox
    Friend WithEvents ToolBarButtonZoomOut As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonFitToHeight As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonFitToWidth As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblUserDefined5 As System.Windows.Forms.Label
    Friend WithEvents ToolBarButtonBestToFit As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonActualSize As System.Windows.Forms.ToolBarButton
    Friend WithEvents cboUserDefined5 As System.Windows.Forms.ComboBox
    Friend WithEvents ToolBarButtonSep6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSaveUpdate As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblUserDefined6 As System.Windows.Forms.Label
    Friend WithEvents mnuOption As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPage As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoom As System.Windows.Forms.MenuItem
    Friend WithEvents cboUserDefined6 As System.Windows.Forms.ComboBox
    Friend WithEvents mnuAnnotation As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScannerOption As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSinglePage As System.Windows.Forms.MenuItem
    Friend WithEvents lblUserDefined1 As System.Windows.Forms.Label
    Friend WithEvents mnuFeederAppend As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFeederReplace As System.Windows.Forms.MenuItem
    Friend WithEvents PanelIndex As System.Windows.Forms.Panel
    Friend WithEvents cboUserDefined1 As System.Windows.Forms.ComboBox
    Friend WithEvents PanelImage As System.Windows.Forms.Panel
    Friend WithEvents PanelButton As System.Windows.Forms.Panel
    Friend WithEvents PanelButtonImage As System.Windows.Forms.Panel
    Friend WithEvents lblUserDefined7 As System.Windows.Forms.Label
    Friend WithEvents txtDocumentDate As System.Windows.Forms.TextBox
    Friend WithEvents btnGetDocumentDate As System.Windows.Forms.Button
    Friend WithEvents pnDocumentInfo As System.Windows.Forms.Panel
    Friend WithEvents cboUserDefined7 As System.Windows.Forms.ComboBox
    Friend WithEvents PanelImageContent As System.Windows.Forms.Panel
    Friend WithEvents lblRemark As System.Windows.Forms.Label
    Friend WithEvents txtRemark2 As System.Windows.Forms.TextBox
    Friend WithEvents lblUserDefined8 As System.Windows.Forms.Label
    Friend WithEvents mnuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem

End Class
