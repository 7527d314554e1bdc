Imports DigiStore.Consumer

' The client configuration from the main window's Configure Client, behind the access password.
' Part of ConfigurationClientTests; it joins the build with FrmMainSummaryCo.
Partial Public Class ConfigurationClientTests

    ' J13: the password set in FrmSetPasswordCo is the one the main window asks for before it
    ' opens the client configuration: a wrong one is refused, the right one opens it.
    <Fact>
    Public Sub ConfigureClientAsksForThePasswordSetInFrmSetPasswordCo()
        OpenDatabase(1)
        Dim frmPassword As FrmSetPasswordCo = Shown(New FrmSetPasswordCo)
        frmPassword.txtNewPassword.Text = "Secret-7"
        frmPassword.txtConfirmPassword.Text = "Secret-7"
        Click(frmPassword.btnOK)
        Dim frmMain As FrmMainSummaryCo = Shown(New FrmMainSummaryCo(mdsUser))

        Dim strTyped As String = "secret-7"
        Dim strOpened As String = Nothing
        mobjAnswers.WhenShown(Sub(frmInput As FrmInputDialogCo)
                                  frmInput.txtInput.Text = strTyped
                                  Click(frmInput.btnOK)
                              End Sub)
        mobjAnswers.WhenShown(Sub(frmConfig As FrmConfigurationClientCo)
                                  strOpened = frmConfig.txtIndex1.Text
                                  frmConfig.Close()
                              End Sub)
        frmMain.mnuConfigCleint.PerformClick()
        Assert.Equal("Invalid Password. The password is required to enter this screen.", mobjAnswers.Texts.Single())
        Assert.Null(strOpened)

        strTyped = "Secret-7"
        frmMain.mnuConfigCleint.PerformClick()
        Assert.Single(mobjAnswers.Texts)
        ' It opened on the configuration that the main window made at its first start.
        Assert.NotNull(strOpened)
    End Sub

End Class
