Imports DigiStore.DataSets
Imports DigiStore.Application
Imports KeyManagement

''' <summary>
''' The start: the registration check, the splash screen, the login, then the main window.
''' </summary>
Module ModMain

    Public Sub Main()
        Dim objKeyMgr As New KeyManager(REG_MAIN_PATH_2)
        Dim enmRegState As KeyManager.enumRegState = objKeyMgr.QueryRegistration()

        ' Unless the product is registered, the registration form decides; closing it without
        ' success ends the program.
        If enmRegState <> KeyManager.enumRegState.Final_Registered Then
            If New FrmRegistrationCo(enmRegState).ShowDialog() = False Then Exit Sub
        End If

        Dim frmSplash As New FrmSplashScreenCo
        frmSplash.Show()
        frmSplash.Refresh()

        Dim objRegistryMgr As New ClsRegistryMgrAp(REG_MAIN_PATH)
        Dim dsUser As New ClsDigiUserDs(String.Empty, String.Empty, objRegistryMgr.Read(REG_CLIENT_DATABASE_KEYNAME2), _
                                        System.Windows.Forms.Application.ProductName, "(local)", objRegistryMgr.Read(REG_CLIENT_DATABASE_KEYNAME1))
        If CInt(objRegistryMgr.Read(REG_CLIENT_DATABASE_KEYNAME6)) = ClsDigiUserDs.DataSourceTypeEnum.Access Then
            dsUser.DataSource = ClsDigiUserDs.DataSourceTypeEnum.Access
        Else
            dsUser.DataSource = ClsDigiUserDs.DataSourceTypeEnum.SqlServer
        End If
        frmSplash.Close()

        If New FrmUserLoginCo().ShowDialog(dsUser) = False Then Exit Sub

        dsUser.Connection = New ClsConnectionMgrAp(dsUser.DataSource, dsUser.LocalServerName, dsUser.LocalDatabaseName) _
                                .GetConnection(dsUser.UserID, dsUser.Password)

        GetDigiUserRow(dsUser)

        ' FrmMainSummaryCo's Show is modal.
        Call New FrmMainSummaryCo(dsUser).Show()
    End Sub

    ''' <summary>
    ''' Fetches the user's DigiUser row, which the entry form reads: a user who has none gets it here.
    ''' </summary>
    Friend Sub GetDigiUserRow(ByVal dsUser As ClsDigiUserDs)
        Dim objDigiUserAp As New ClsDigiUserAp(dsUser)
        objDigiUserAp.GetDigiUser(dsUser.UserID, dsUser)
        Dim dtUser As DataTable = dsUser.Tables(dsUser.GetTableName(ClsDigiUserDs.TableNameEnum.DigiUser))
        If dtUser.Rows.Count = 0 Then
            Dim drUser As DataRow = dtUser.NewRow()
            drUser(dsUser.GetColumnName(ClsDigiUserDs.ColumnNameEnum.UserID)) = dsUser.UserID
            dtUser.Rows.Add(drUser)
            objDigiUserAp.UpdateDigiUser(dsUser)
            dtUser.Clear()
            objDigiUserAp.GetDigiUser(dsUser.UserID, dsUser)
        End If
    End Sub

End Module
