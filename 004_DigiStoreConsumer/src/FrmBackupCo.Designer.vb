Partial Class FrmBackupCo
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboCreatedDateFrom As System.Windows.Forms.ComboBox
    Friend WithEvents lblRestoreFrom As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined10 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined10 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined9 As System.Windows.Forms.ComboBox
    Friend WithEvents lblBackupTo As System.Windows.Forms.Label
    Friend WithEvents lblUserDefined9 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined8 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined8 As System.Windows.Forms.Label
    Friend WithEvents pnSearchByFieldButtom As System.Windows.Forms.Panel
    Friend WithEvents cboUserDefined7 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined7 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined1 As System.Windows.Forms.ComboBox
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents lblUserDefined1 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined6 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined6 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cboUserDefined5 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined5 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined4 As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblUserDefined4 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined3 As System.Windows.Forms.Label
    Friend WithEvents PanelRestoreRight As System.Windows.Forms.Panel
    Friend WithEvents cboUserDefined2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined2 As System.Windows.Forms.Label
    Friend WithEvents cboDocumentName As System.Windows.Forms.ComboBox
    Friend WithEvents PanelRestoreMain As System.Windows.Forms.Panel
    Friend WithEvents cboIndex3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboIndex2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboIndex1 As System.Windows.Forms.ComboBox
    Friend WithEvents PanelRestoreLeftButton As System.Windows.Forms.Panel
    Friend WithEvents cboOwnerName As System.Windows.Forms.ComboBox
    Friend WithEvents btnSearchByField As System.Windows.Forms.Button
    Friend WithEvents btnClearField As System.Windows.Forms.Button
    Friend WithEvents PanelRestoreLeft As System.Windows.Forms.Panel
    Friend WithEvents btnSerachByKeyword As System.Windows.Forms.Button
    Friend WithEvents btnClearKeyword As System.Windows.Forms.Button
    Friend WithEvents cboKeyword As System.Windows.Forms.ComboBox
    Friend WithEvents PanelRestoreDoc As System.Windows.Forms.Panel
    Friend WithEvents gbSearchByField As System.Windows.Forms.GroupBox
    Friend WithEvents gbSearchByKeyword As System.Windows.Forms.GroupBox
    Friend WithEvents lstvwDocument As System.Windows.Forms.ListView
    Friend WithEvents PanelDir As System.Windows.Forms.Panel
    Friend WithEvents gbButton As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents PanelMainDir As System.Windows.Forms.Panel

End Class
