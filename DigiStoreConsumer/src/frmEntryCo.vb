' Declares the controls and form-level state of a Windows Forms entry screen built around
' AxDigiDoc controls, with toolbar buttons, menu items, zoom and fit combo boxes, page navigation,
' rotation commands, scanner setting spinners and editable document and index fields. Each control
' field is declared WithEvents, so a Handles clause in this class can bind a method to that
' control's events. The state fields hold three data sets, a form action value, a workspace
' directory path, page and image figures, and flags that guard loading, track edits and record
' summary-screen updates. No field has an initializer, so each starts at its type's default:
' Nothing, zero or False. Option Strict Off allows late binding and implicit narrowing
' conversions, while Option Explicit On still requires every variable to be declared.
#Region "Option Statements"

Option Explicit On 
Option Strict Off

#End Region

#Region "Imports Statements"

Imports AxProjectDigiDoc.AxDigiDoc
Imports System.Drawing.Printing
Imports DigiStore.DataSets
Imports CalnoRix

#End Region

' frmEntryCo Class
Partial Friend Class FrmEntryCo
    Inherits System.Windows.Forms.Form

#Region "Form Element Declaration"

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new instance to one of them detaches the
    ''' Handles-bound methods from the old instance and attaches them to the new one, so replacing a
    ''' control at run time keeps its handlers working.
    ''' </summary>
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonFirstPage As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonNextPage As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonPreviousPage As System.Windows.Forms.ToolBarButton
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents ToolBarButtonSep3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonPrint As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonScanAppend As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSelectScanner As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuRemoveBolder As System.Windows.Forms.MenuItem
    Friend WithEvents gbThumbnail As System.Windows.Forms.GroupBox
    Friend WithEvents btnRemarkSize As System.Windows.Forms.Button
    Friend WithEvents gbPage As System.Windows.Forms.GroupBox
    Friend WithEvents gbZoom As System.Windows.Forms.GroupBox
    Friend WithEvents gbUser As System.Windows.Forms.GroupBox
    Friend WithEvents PanelRight As System.Windows.Forms.Panel
    Friend WithEvents lblLastModifiedBy As System.Windows.Forms.Label
    Friend WithEvents lblIndex3 As System.Windows.Forms.Label
    Friend WithEvents txtLastModifiedBy As System.Windows.Forms.TextBox
    Friend WithEvents lblIndex2 As System.Windows.Forms.Label
    Friend WithEvents lblIndex1 As System.Windows.Forms.Label
    Friend WithEvents lblLastModifiedOn As System.Windows.Forms.Label
    Friend WithEvents txtLastModifiedOn As System.Windows.Forms.TextBox
    Friend WithEvents lblCreatedBy As System.Windows.Forms.Label
    Friend WithEvents lblOwnerName As System.Windows.Forms.Label
    Friend WithEvents txtCreatedBy As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblDocumentName As System.Windows.Forms.Label
    Friend WithEvents lblCreatedOn As System.Windows.Forms.Label
    Friend WithEvents gbButton As System.Windows.Forms.GroupBox
    Friend WithEvents txtCreatedOn As System.Windows.Forms.TextBox
    Friend WithEvents lblDocumentDate As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btnZoomOut As System.Windows.Forms.Button
    Friend WithEvents gbTemp As System.Windows.Forms.GroupBox
    Friend WithEvents mnuShowUI As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents btnZoomIn As System.Windows.Forms.Button
    ''' <summary>
    ''' AxDigiDoc1 and ILDocOcxMain share the type AxProjectDigiDoc.AxDigiDoc but are two separate
    ''' instances, each with its own loaded content, state and event handlers; a change made through
    ''' one is not seen by the other.
    ''' </summary>
    Friend WithEvents AxDigiDoc1 As AxProjectDigiDoc.AxDigiDoc
    Friend WithEvents ILDocOcxMain As AxProjectDigiDoc.AxDigiDoc
    Friend WithEvents mnuRotate As System.Windows.Forms.MenuItem
    Friend WithEvents cboFit As System.Windows.Forms.ComboBox
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowThumbnail As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRefreshThumbnail As System.Windows.Forms.MenuItem
    Friend WithEvents cboZoom As System.Windows.Forms.ComboBox
    Friend WithEvents ToolBarButtonRotateLeft As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonRotateRight As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonRotate180 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButtonSep7 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ThumbNail As zenretixThumbNail
    Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButtonSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuRotatePage180 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButtonSep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarMain As System.Windows.Forms.ToolBar
    Friend WithEvents mnuRotatePageRight As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRotatePageLeft As System.Windows.Forms.MenuItem
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents mnuZoom400 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoom200 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoom100 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoom75 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoom50 As System.Windows.Forms.MenuItem
    Friend WithEvents lblUserDefined2 As System.Windows.Forms.Label
    Friend WithEvents mnuZoom25 As System.Windows.Forms.MenuItem
    Friend WithEvents cboUserDefined2 As System.Windows.Forms.ComboBox
    Friend WithEvents mnuActualSize As System.Windows.Forms.MenuItem
    Friend WithEvents lblUserDefined3 As System.Windows.Forms.Label
    Friend WithEvents mnuBestToFit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFitToWidth As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFitToHeight As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoomOut As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoomIn As System.Windows.Forms.MenuItem
    Friend WithEvents btnPreviousPage As System.Windows.Forms.Button
    Friend WithEvents btnNextPage As System.Windows.Forms.Button
    Friend WithEvents gbScan As System.Windows.Forms.GroupBox
    Friend WithEvents gbSetting As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents updownBrigthness As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents updownContrast As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboUserDefined8 As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblUserDefined9 As System.Windows.Forms.Label
    ''' <summary>
    ''' updownResolution.Value, like the other NumericUpDown values, is a Decimal. Under Option
    ''' Strict Off it can be stored in the Short field mshortResolution without a cast, but a value
    ''' above 32767 then raises an OverflowException at run time, and fractions are rounded to the
    ''' nearest even number.
    ''' </summary>
    Friend WithEvents updownResolution As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboUserDefined9 As System.Windows.Forms.ComboBox
    Friend WithEvents txtCurrentPage As System.Windows.Forms.TextBox
    Friend WithEvents lblUserDefined10 As System.Windows.Forms.Label
    Friend WithEvents txtTotalPage As System.Windows.Forms.TextBox
    Friend WithEvents cboUserDefined10 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboPage As System.Windows.Forms.ComboBox
    Friend WithEvents mnuDeletePage As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLastPage As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFirstPage As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNextPage As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPreviousPage As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents gbDocumentInfo As System.Windows.Forms.GroupBox
    Friend WithEvents mnuScanPageInsert As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScanPageReplace As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScanPageAppend As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSelectScanner As System.Windows.Forms.MenuItem
    Friend WithEvents txtDocumentName As System.Windows.Forms.TextBox
    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents txtVersion As System.Windows.Forms.TextBox
    Friend WithEvents txtRemark As System.Windows.Forms.TextBox
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents cboIndexKey3 As System.Windows.Forms.ComboBox
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents cboIndexKey2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboIndexKey1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtOwnerName As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents btnSaveUpdate As System.Windows.Forms.Button
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem37 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem36 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem35 As System.Windows.Forms.MenuItem

    Private components As System.ComponentModel.IContainer

#End Region

#Region "Class Form Level Variables"

    ''' <summary>
    ''' The three data sets start as Nothing, so any member access on one of them before it has been
    ''' assigned raises a NullReferenceException.
    ''' </summary>
    Private mdsDigiUser As ClsDigiUserDs
    Private mdsDigiDocMaster As ClsDocumentDs
    Private mdsClientConfig As ClsClientConfigurationDs

    ''' <summary>
    ''' An enum field defaults to the member whose value is zero, so until it is assigned the form
    ''' action reads as that member rather than as an unset value.
    ''' </summary>
    Private menumFormAction As FormActionEnum

    ''' <summary>
    ''' Starts as Nothing rather than an empty string, so code that builds paths from it must assign
    ''' it first.
    ''' </summary>
    Private mstrLocalWorkspaceDirectory As String

    ''' <summary>
    ''' Record number of the document master row; it reads 0 until assigned.
    ''' </summary>
    Private mint32DocMasterRecNum As Int32
    ''' <summary>
    ''' The page counters mshortCurrentPageNumber and mshortTotalPage are Short and so top out at
    ''' 32767. With integer overflow checks on, which is the Visual Basic default, adding 1 to 32767
    ''' raises an OverflowException instead of wrapping to -32768.
    ''' </summary>
    Private mshortCurrentPageNumber As Short
    ''' <summary>
    ''' Width and height are Int32, but their product can overflow: 40000 times 60000 is
    ''' 2,400,000,000, which exceeds Int32.MaxValue of 2,147,483,647, so an area must be computed in
    ''' Int64 or Double.
    ''' </summary>
    Private mint32Width As Int32
    Private mint32Height As Int32
    ''' <summary>
    ''' Stored as a Short, so any code copied into it from a wider source is range-checked on
    ''' conversion under Option Strict Off.
    ''' </summary>
    Private mshortCompress As Short
    Private mint32ColorMap As Int32
    Private mshortTotalPage As Short
    ''' <summary>
    ''' Shares the 32767 upper limit of the other Short fields and receives its value from the
    ''' resolution spinner.
    ''' </summary>
    Private mshortResolution As Short

    ''' <summary>
    ''' Reference to a FrmMainSummaryCo form. It starts as Nothing and, because it is a plain field
    ''' rather than WithEvents, that form's events cannot be bound to through Handles clauses;
    ''' AddHandler would be needed instead.
    ''' </summary>
    Private mcoDigiSummaryScreen As FrmMainSummaryCo


    ''' <summary>
    ''' Indicate Control under loading program. If it is True, means that  the program is under loading values into form and control.
    ''' </summary>
    ''' <remarks>It is to prevent change event to occur.</remarks>
    Private mblnUnderLoading As Boolean
    ''' <summary>
    ''' Zoom step held as an Int32 starting at 0; the field carries no range check of its own, so
    ''' any limit on it has to be enforced where it is changed.
    ''' </summary>
    Private mint32ZoomNo As Int32
    ''' <summary>
    ''' Indicate wheter any change have been made into document info (name,date,remark,Folder/index,1-9) on manual search.
    ''' </summary>
    ''' <remarks>To indicate no change happen in document information update before close the entry screen.</remarks>
    Private mblnChange As Boolean
    ''' <summary>
    ''' Indicate wheter entry screen have been update the summary screen (grid of result).
    ''' Use for when load of summary screen in onLoad.
    ''' </summary>
    Private mblnUpdateToMainScreen As Boolean
    ''' <summary>
    ''' Thumbnail display flag, starting False as every Boolean field does, so it reads as off until
    ''' set.
    ''' </summary>
    Private mblnShowThumbNail As Boolean

#End Region

End Class
