' Declares the controls and state of a Windows Forms window that shows documents in a ListView and
' filters them in two ways: by a keyword combo box, or by per-field combo boxes for name, owner,
' three index fields, ten user-defined fields, and from/to pairs for created, document and
' last-modified dates. Commands are offered three ways: menu items, toolbar buttons and plain
' buttons. Every control is declared WithEvents, so any method with a matching Handles clause is
' bound to its events when the field is assigned. Four private fields hold per-window data, and a
' Win32 import returns short path names.
Imports DigiStore.Applications
Imports System.Drawing.Printing
Imports System.Runtime.Remoting.Messaging
Imports System.Security.AccessControl

Partial Friend Class FrmMainSummaryCo
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' WithEvents fields are properties under the hood: assigning a new control detaches
    ''' Handles-bound handlers from the old instance and attaches them to the new one, so replacing
    ''' a control keeps its event wiring.
    ''' </summary>
    Friend WithEvents ToolBarButtonSep3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblKeyword As System.Windows.Forms.Label
    Friend WithEvents lblCreatedDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblCreatedDateTo As System.Windows.Forms.Label
    Friend WithEvents lblDocumentDateFrom As System.Windows.Forms.Label
    Friend WithEvents lblDocumentName As System.Windows.Forms.Label
    Friend WithEvents lblDocumentDateTo As System.Windows.Forms.Label
    Friend WithEvents lblOwnerName As System.Windows.Forms.Label
    ''' <summary>
    ''' The field-search area is split into a content panel holding the label/combo pairs and a
    ''' button panel holding the search and clear buttons for that area.
    ''' </summary>
    Friend WithEvents pnSearchByFieldContent As System.Windows.Forms.Panel
    Friend WithEvents pnSearchByFieldButton As System.Windows.Forms.Panel
    ''' <summary>
    ''' Each date bound is a ComboBox paired with its own Button, so every from/to date has two
    ''' controls to keep in step.
    ''' </summary>
    Friend WithEvents cboDocumentDateTo As System.Windows.Forms.ComboBox
    Friend WithEvents btnGetDocumentDateTo As System.Windows.Forms.Button
    Friend WithEvents cboDocumentDateFrom As System.Windows.Forms.ComboBox
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTools As System.Windows.Forms.MenuItem
    Friend WithEvents btnGetDocumentDateFrom As System.Windows.Forms.Button
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents lblIndex1 As System.Windows.Forms.Label
    Friend WithEvents mnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents lblIndex2 As System.Windows.Forms.Label
    Friend WithEvents mnuView As System.Windows.Forms.MenuItem
    Friend WithEvents lblIndex3 As System.Windows.Forms.Label
    Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.MenuItem
    Friend WithEvents lblLastModifiedTo As System.Windows.Forms.Label
    Friend WithEvents lblLastModifiedFrom As System.Windows.Forms.Label
    Friend WithEvents gbExit As System.Windows.Forms.GroupBox
    Friend WithEvents PanelButtonButtom As System.Windows.Forms.Panel
    Friend WithEvents btnClearDoc As System.Windows.Forms.Button
    Friend WithEvents ToolBarButtonBackup As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonConfigureServer As System.Windows.Forms.ToolBarButton
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ToolBarButtonConfigureClient As System.Windows.Forms.ToolBarButton
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents ToolBarButtonView As System.Windows.Forms.ToolBarButton
    Friend WithEvents PanelSearch As System.Windows.Forms.Panel
    Friend WithEvents ToolBarButtonDelete As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Two separate search-within check boxes exist; with one in each search group box, keyword and
    ''' field searches can keep their own setting.
    ''' </summary>
    Friend WithEvents chkSearchWithin2 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolBarButtonEdit As System.Windows.Forms.ToolBarButton
    Friend WithEvents chkSearchWithin As System.Windows.Forms.CheckBox
    Friend WithEvents ToolBarMain As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButtonNew As System.Windows.Forms.ToolBarButton
    Friend WithEvents PanelView As System.Windows.Forms.Panel
    Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
    Friend WithEvents ToolBarButtonSep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuArchive As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuBackup As System.Windows.Forms.MenuItem
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents ToolBarButtonArchive As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuAboutDigiDocument As System.Windows.Forms.MenuItem
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarMain As System.Windows.Forms.StatusBar
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnShowAll As System.Windows.Forms.Button
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConfigServer As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The member name is spelled mnuConfigCleint; references and Handles clauses must use this
    ''' exact spelling.
    ''' </summary>
    Friend WithEvents mnuConfigCleint As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents gbButton As System.Windows.Forms.GroupBox
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    ''' <summary>
    ''' The document list draws its item icons from the ImageList declared above, so the images must
    ''' be in place before items refer to them by index.
    ''' </summary>
    Friend WithEvents lstvwDocument As System.Windows.Forms.ListView
    Friend WithEvents gbSearchByKeyword As System.Windows.Forms.GroupBox
    Friend WithEvents gbSearchByField As System.Windows.Forms.GroupBox
    Friend WithEvents cboKeyword As System.Windows.Forms.ComboBox
    Friend WithEvents PanelButton As System.Windows.Forms.Panel
    Friend WithEvents btnClearKeyword As System.Windows.Forms.Button
    ''' <summary>
    ''' The member name is spelled btnSerachByKeyword; references and Handles clauses must use this
    ''' exact spelling.
    ''' </summary>
    Friend WithEvents btnSerachByKeyword As System.Windows.Forms.Button
    Friend WithEvents btnClearField As System.Windows.Forms.Button
    Friend WithEvents btnSearchByField As System.Windows.Forms.Button
    Friend WithEvents cboOwnerName As System.Windows.Forms.ComboBox
    Friend WithEvents cboIndex1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboIndex2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboIndex3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboDocumentName As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' This option check box sits in gbOption, apart from both search groups.
    ''' </summary>
    Friend WithEvents chkShowArchive As System.Windows.Forms.CheckBox
    Friend WithEvents lblUserDefined2 As System.Windows.Forms.Label
    Friend WithEvents gbOption As System.Windows.Forms.GroupBox
    Friend WithEvents cboUserDefined2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined3 As System.Windows.Forms.Label
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents cboUserDefined3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined4 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined4 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined5 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined5 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined6 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined6 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' User-defined fields come as label/combo pairs numbered 1 to 10. A change to how one is shown
    ''' or read usually applies to all ten.
    ''' </summary>
    Friend WithEvents lblUserDefined1 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined7 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined7 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined8 As System.Windows.Forms.Label
    Friend WithEvents ToolBarButtonSep As System.Windows.Forms.ToolBarButton
    Friend WithEvents cboUserDefined8 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined9 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined9 As System.Windows.Forms.ComboBox
    Friend WithEvents lblUserDefined10 As System.Windows.Forms.Label
    Friend WithEvents cboUserDefined10 As System.Windows.Forms.ComboBox
    Friend WithEvents cboCreatedDateFrom As System.Windows.Forms.ComboBox
    Friend WithEvents cboCreatedDateTo As System.Windows.Forms.ComboBox
    Friend WithEvents cboLastModifiedDateFrom As System.Windows.Forms.ComboBox
    Friend WithEvents cboLastModifiedDateTo As System.Windows.Forms.ComboBox
    Friend WithEvents btnCreatedFromDate As System.Windows.Forms.Button
    Friend WithEvents btnCreatedToDate As System.Windows.Forms.Button
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents btnModifiedFromDate As System.Windows.Forms.Button
    Friend WithEvents btnModifiedToDate As System.Windows.Forms.Button
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem

    ''' <summary>
    ''' An IContainer disposes each component added to it when it is disposed itself. Components
    ''' that are not controls, such as ToolTipMain and ImageList, are not disposed through the
    ''' Controls collection.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#End Region

    ''' <summary>
    ''' Typed dataset for the user.
    ''' </summary>
    Private mdsDigiUser As DigiStore.DataSets.ClsDigiUserDs
    ''' <summary>
    ''' Typed dataset for the client configuration.
    ''' </summary>
    Private mdsClientConfig As DigiStore.DataSets.ClsClientConfigurationDs
    ''' <summary>
    ''' ArrayList is untyped, so each GUID read back is an Object and must be cast. It is Nothing
    ''' until assigned, so any use before assignment throws.
    ''' </summary>
    Private mcolAccessedDigiDocGuid As ArrayList
    ''' <summary>
    ''' Boolean fields start as False, so no action counts as cancelled until the flag is set.
    ''' </summary>
    Private mblnCancelAction As Boolean

    ''' <summary>
    ''' Win32 GetShortPathName writes the short 8.3 form of lpszLongPath into lpszShortPath, and
    ''' cchBuffer is that buffer's capacity in characters. The StringBuilder must already have at
    ''' least that capacity. The return value is the length written, not counting the terminator, or
    ''' 0 on failure. If the buffer is too small, it returns the size needed including the
    ''' terminator: for example, capacity 10 for a 20-character short path returns 21, so retry with
    ''' 21. A Declare with no charset modifier marshals strings as Ansi.
    ''' </summary>
    Public Declare Function GetShortPathName Lib "kernel32.dll" (ByVal lpszLongPath As String, ByVal lpszShortPath As System.Text.StringBuilder, ByVal cchBuffer As Integer) As Integer

End Class
