Imports DigiStore.Consumer

' The client configuration from the main window's Configure Client, behind the access password.
' Part of ConfigurationClientTests; it joins the build with FrmMainSummaryCo.
Partial Public Class ConfigurationClientTests

    ' The password set in FrmSetPasswordCo is the one the main window asks for before it
    ' opens the client configuration: a wrong one is refused, the right one opens it; the captions
    ' saved there are then the main window's list headers.
    <Fact>
    Public Sub ConfigureClientAsksForThePasswordSetInFrmSetPasswordCo()
        OpenDatabase(1)
        Dim frmPassword As FrmSetPasswordCo = Shown(New FrmSetPasswordCo)
        frmPassword.txtNewPassword.Text = "Secret-7"
        frmPassword.txtConfirmPassword.Text = "Secret-7"
        Click(frmPassword.btnOK)
        Dim frmMain As FrmMainSummaryCo = Shown(New FrmMainSummaryCo(mdsUser))

        Dim strTyped As String = "secret-7"
        Dim blnOpened As Boolean = False
        mobjAnswers.WhenShown(Sub(frmInput As FrmInputDialogCo)
                                  frmInput.txtInput.Text = strTyped
                                  Click(frmInput.btnOK)
                              End Sub)
        mobjAnswers.WhenShown(Sub(frmConfig As FrmConfigurationClientCo)
                                  blnOpened = True
                                  FillCaptions(frmConfig)
                                  frmConfig.txtUserDefined1.Text = "Client"
                                  frmConfig.chkUserDefinedVisible1.Checked = True
                                  Click(frmConfig.btnSave)
                              End Sub)
        frmMain.mnuConfigCleint.PerformClick()
        Assert.Equal("Invalid Password. The password is required to enter this screen.", mobjAnswers.Texts.Single())
        Assert.False(blnOpened)

        strTyped = "Secret-7"
        frmMain.mnuConfigCleint.PerformClick()
        Assert.Single(mobjAnswers.Texts)
        Assert.True(blnOpened)
        Assert.Equal("Cabinet", frmMain.lstvwDocument.Columns(4).Text)
        Assert.Equal("Client", frmMain.lstvwDocument.Columns(13).Text)
        Assert.NotEqual(0, frmMain.lstvwDocument.Columns(13).Width)
    End Sub

End Class
