Imports DigiStore.Application

''' <summary>
''' Sets the access password: the registry's AccessKey, which the main window asks for before it
''' opens the client configuration or deletes a document. An empty password means none is asked.
''' </summary>
Friend Class FrmSetPasswordCo

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim objRegistry As ClsRegistryMgrAp

        ' The password is typed twice; the two must match, case included.
        If StrComp(txtNewPassword.Text, txtConfirmPassword.Text, CompareMethod.Binary) <> 0 Then
            MessageBox.Show("The passwords do not match. Please enter the same password twice.", "Set Password", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtConfirmPassword.Focus()
            Exit Sub
        End If

        Try
            objRegistry = New ClsRegistryMgrAp(REG_MAIN_PATH)
            objRegistry.Write(REG_CLIENT_DATABASE_KEYNAME7, txtNewPassword.Text)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
