' Declares the controls and state fields of a Windows Forms window: buttons, date combo boxes,
' labels, group boxes, panels, splitters, a toolbar with its buttons, check boxes and a tooltip,
' plus two data-set fields and a component container. The Imports brings the DigiStore.DataSets
' namespace into scope so the two data-set field types resolve by their short names. No event
' handling or layout logic appears here, so each control is usable only after it is created and
' assigned.
Imports DigiStore.DataSets

Partial Friend Class FrmArchiveCo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every control field is declared WithEvents, so a method whose Handles clause names the field
    ''' is attached when the field is assigned and detached if it is reassigned. Each field is
    ''' Nothing until assigned. Friend access lets other code in the same assembly reach the
    ''' controls.
    ''' </summary>
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnUnselectAll As System.Windows.Forms.Button
    Friend WithEvents btnUnselectAllArchive As System.Windows.Forms.Button
    Friend WithEvents btnSelectAllArchive As System.Windows.Forms.Button
    Friend WithEvents lblLsitOfNormalDoc As System.Windows.Forms.Label
    Friend WithEvents cboCreatedDateFrom As System.Windows.Forms.ComboBox
    Friend WithEvents lblLsitOfArchivedDoc As System.Windows.Forms.Label
    Friend WithEvents gbButtonArchive As System.Windows.Forms.GroupBox
    Friend WithEvents cboCreatedDateTo As System.Windows.Forms.ComboBox
    Friend WithEvents btnbtnShowAllArchive As System.Windows.Forms.Button
    Friend WithEvents cboLastModifiedDateFrom As System.Windows.Forms.ComboBox
    Friend WithEvents cboLastModifiedDateTo As System.Windows.Forms.ComboBox
    Friend WithEvents btnCreatedFromDate As System.Windows.Forms.Button
    Friend WithEvents btnShowAll As System.Windows.Forms.Button
    Friend WithEvents btnCreatedToDate As System.Windows.Forms.Button
    Friend WithEvents btnModifiedFromDate As System.Windows.Forms.Button
    Friend WithEvents btnModifiedToDate As System.Windows.Forms.Button
    Friend WithEvents gbMain As System.Windows.Forms.GroupBox
    Friend WithEvents lblKeyword As System.Windows.Forms.Label
    Friend WithEvents lblCreatedDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblCreatedDateTo As System.Windows.Forms.Label
    Friend WithEvents lblLastModifiedDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblLastModifiedDateTo As System.Windows.Forms.Label
    Friend WithEvents lblDocumentDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblDocumentName As System.Windows.Forms.Label
    Friend WithEvents lblDocumentDateTo As System.Windows.Forms.Label
    Friend WithEvents lblOwnerName As System.Windows.Forms.Label
    Friend WithEvents pnSearchByFieldContent As System.Windows.Forms.Panel
    Friend WithEvents gbClose As System.Windows.Forms.GroupBox
    Friend WithEvents gbArchive As System.Windows.Forms.GroupBox
    Friend WithEvents gbRestore As System.Windows.Forms.GroupBox
    Friend WithEvents PanelLeft As System.Windows.Forms.Panel
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents PanelLeftDoc As System.Windows.Forms.Panel
    Friend WithEvents PanelRightDoc As System.Windows.Forms.Panel
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    ''' <summary>
    ''' A ToolBarButton raises no click event of its own. Clicks arrive through the owning ToolBar's
    ''' ButtonClick event, where a handler tells the buttons apart by the button carried in the
    ''' event arguments.
    ''' </summary>
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PanelDoc As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents PanelSearch As System.Windows.Forms.Panel
    Friend WithEvents chkSearchWithin2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSearchWithin As System.Windows.Forms.CheckBox
    Friend WithEvents ToolBarButtonArchive As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonShowAll As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonRestore As System.Windows.Forms.ToolBarButton
#Region " Member Variable "
    ''' <summary>
    ''' Both data-set fields are private and start as Nothing, so any code that reads them must
    ''' assign them first.
    ''' </summary>
    Private mdsDigiUser As ClsDigiUserDs
    Private mdsClientConfig As ClsClientConfigurationDs

#End Region

    ''' <summary>
    ''' Typed as the IContainer interface, so any container implementation can be stored here; it is
    ''' Nothing until assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

End Class
