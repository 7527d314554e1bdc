''' <summary>
''' Only an empty group box and panel; nothing is loaded or saved.
''' </summary>
Friend Class FrmConfigurationServerCo
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

End Class
