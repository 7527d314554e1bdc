Partial Class FrmIndexValueListCo
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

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

    Friend WithEvents ToolBarButtonClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents gbMain As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents ToolBarButtonApply As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButtonDefault As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButtonSep1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents ToolBarMain As System.Windows.Forms.ToolBar
    Friend WithEvents dgIndexValueList As System.Windows.Forms.DataGrid
    Friend WithEvents gbButton As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
#End Region
End Class
