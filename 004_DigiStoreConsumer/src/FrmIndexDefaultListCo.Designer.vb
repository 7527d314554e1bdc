Option Strict Off
Option Explicit On
Partial Friend Class FrmIndexDefaultListCo
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	Friend WithEvents cboUserDefined5 As System.Windows.Forms.ComboBox
	Friend WithEvents lblUserDefined6 As System.Windows.Forms.Label
	Friend WithEvents lblUserDefined5 As System.Windows.Forms.Label
	Friend WithEvents cboUserDefined6 As System.Windows.Forms.ComboBox
	Friend WithEvents cboUserDefined4 As System.Windows.Forms.ComboBox
	Friend WithEvents lblUserDefined1 As System.Windows.Forms.Label
	Friend WithEvents ImageListMain As System.Windows.Forms.ImageList
	Friend WithEvents ToolBarMain As System.Windows.Forms.ToolBar
	Friend WithEvents lblUserDefined4 As System.Windows.Forms.Label
	Friend WithEvents cboUserDefined1 As System.Windows.Forms.ComboBox
	Friend WithEvents ToolBarButtonSep As System.Windows.Forms.ToolBarButton
	Friend WithEvents btnSave As System.Windows.Forms.Button
	Friend WithEvents cboUserDefined3 As System.Windows.Forms.ComboBox
	Friend WithEvents lblUserDefined7 As System.Windows.Forms.Label
	Friend WithEvents lblTitle As System.Windows.Forms.Label
	Friend WithEvents lblUserDefined3 As System.Windows.Forms.Label
	Friend WithEvents cboUserDefined2 As System.Windows.Forms.ComboBox
	Friend WithEvents cboUserDefined7 As System.Windows.Forms.ComboBox
	Friend WithEvents lblUserDefined2 As System.Windows.Forms.Label
	Friend WithEvents lblUserDefined8 As System.Windows.Forms.Label
	Friend WithEvents cboUserDefined8 As System.Windows.Forms.ComboBox
	Friend WithEvents lblUserDefined9 As System.Windows.Forms.Label
	Friend WithEvents cboUserDefined9 As System.Windows.Forms.ComboBox
	Friend WithEvents lblUserDefined10 As System.Windows.Forms.Label
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
	Friend WithEvents cboUserDefined10 As System.Windows.Forms.ComboBox
	Friend WithEvents PanelMain As System.Windows.Forms.Panel
	Friend WithEvents gbMain As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents ToolBarButtonSave As System.Windows.Forms.ToolBarButton
	Friend WithEvents lblIndex3 As System.Windows.Forms.Label
	Friend WithEvents lblIndex2 As System.Windows.Forms.Label
	Friend WithEvents cboIndexKey3 As System.Windows.Forms.ComboBox
	Friend WithEvents cboIndexKey2 As System.Windows.Forms.ComboBox
End Class
