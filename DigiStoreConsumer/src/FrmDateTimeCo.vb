Friend Class FrmDateTimeCo
    Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
	End Sub

    Private mdtSelectedDateTime As Date
    Private mblnOKIsClicked As Boolean = False


    ''' <summary>
    ''' Returns the picked Date after OK, or Nothing if the dialog was closed any other way, so
    ''' callers must check before converting. Each instance asks once: it is disposed on return.
    ''' </summary>
    Public Overloads Function ShowDialog() As Object
        MyBase.ShowDialog()
        Me.Dispose()
        If mblnOKIsClicked = True Then
            Return mdtSelectedDateTime
        Else
            Return Nothing
        End If
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        mblnOKIsClicked = True
        mdtSelectedDateTime = dtpProvider.Value
        Me.Close()
    End Sub

End Class
