Imports DigiStore.DataSets
Imports DigiStore.Application

''' <summary>
''' Collects a user ID and password, checks them against the local database, and hands the confirmed
''' credentials back to the caller through a ByRef dataset. The caller opens the form with
''' ShowDialog or Show, which store the incoming dataset in mdsUser and reset mblnSuccess. The OK
''' handler sets mblnSuccess only after a successful connection, or after it creates the server
''' login and database user. The Closing handler reads the same flag, so any close without it asks
''' the user to confirm leaving the application. The caller gets mdsUser back only when the flag is
''' set.
''' </summary>
Friend Class FrmUserLoginCo
  Inherits System.Windows.Forms.Form

#Region "Declarations"
  ''' <summary>
  ''' Holds the caller's dataset. Its company, application, server and database values seed the
  ''' connection check, and the OK handler writes UserID and Password into it.
  ''' </summary>
  Private mdsUser As ClsDigiUserDs
  ''' <summary>
  ''' Only the OK handler sets this to True. ShowDialog and Show read it after the form closes, and
  ''' the Closing handler reads it to skip the exit prompt.
  ''' </summary>
  Private mblnSuccess As Boolean

  Const SCREEN_TITLE As String = "User Login"
#End Region

#Region "Methods"

  ''' <summary>
  ''' The flag is reset before the form opens, so a result from an earlier display cannot carry
  ''' over. The ByRef argument is replaced only on success, so a cancelled login leaves the caller's
  ''' variable as it was passed.
  ''' </summary>
  Public Function ShowDialog(ByRef vdsUser As ClsDigiUserDs) As Boolean
    Const CONST_SUCCESS As Boolean = True

    mblnSuccess = False
    mdsUser = vdsUser

    MyBase.ShowDialog()

    If mblnSuccess = CONST_SUCCESS Then
      vdsUser = mdsUser
    End If

    Return mblnSuccess
  End Function

  ''' <summary>
  ''' Behaves exactly like ShowDialog: the form opens modally through MyBase.ShowDialog and the same
  ''' flag is returned.
  ''' </summary>
  Public Function Show(ByRef vdsUser As ClsDigiUserDs) As Boolean
    Const CONST_SUCCESS As Boolean = True

    mblnSuccess = False
    mdsUser = vdsUser

    MyBase.ShowDialog()

    If mblnSuccess = CONST_SUCCESS Then
      vdsUser = mdsUser
    End If

    Return mblnSuccess
  End Function

#End Region

#Region "Events"

  Private Sub FrmUserCo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Cursor.Current = Cursors.WaitCursor

    Try
      Me.Text = SCREEN_TITLE
    Finally
      Cursor.Current = Cursors.Default
    End Try


  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Const CONST_SUCCESS As Boolean = True
    Dim objConnectionMgrAp As ClsConnectionMgrAp
    Dim udsUser As ClsDigiUserDs
    Dim intConnectionResult As Boolean
    Dim intDataSource As Integer
    Dim enmDataSource As ClsDigiUserDs.DataSourceTypeEnum
    Dim objRegistryMgrAp As ClsRegistryMgrAp
    Dim intResult As Integer
    Dim objSqldmoMgrAp As ClsSqldmoMgrAp
    Dim strResult As String
    Dim blnContinue As Boolean
    Dim blnVerified As Boolean
    Dim dlgPasswordInput As FrmInputDialogCo
    Dim oSqldmoMgrAp As ClsSqldmoMgrAp
    Dim strNewPassword As String

    Try
      Cursor.Current = Cursors.WaitCursor

      ' The trimmed values are written back to the boxes. This makes whitespace-only input count
      ' as empty below, and later comparisons use the trimmed password.
      txtUserID.Text = Trim(txtUserID.Text)
      txtPassword.Text = Trim(txtPassword.Text)

      If txtUserID.Text <> String.Empty And txtPassword.Text <> String.Empty Then

        ' Builds a temporary dataset from the typed credentials, so mdsUser changes only after the
        ' connection succeeds.
        udsUser = New ClsDigiUserDs(txtUserID.Text, txtPassword.Text, mdsUser.Company, mdsUser.Application, _
                                    mdsUser.LocalServerName, mdsUser.LocalDatabaseName)

        objRegistryMgrAp = New ClsRegistryMgrAp(REG_MAIN_PATH)

        ' The DataSource registry value selects the database type: 2 selects Access, and any other
        ' number selects SQL Server. A non-numeric value makes CInt throw, and the outer Catch
        ' shows that error.
        intDataSource = CInt(objRegistryMgrAp.Read(REG_CLIENT_DATABASE_KEYNAME6))

        Select Case intDataSource
          Case 2
            enmDataSource = ClsDigiUserDs.DataSourceTypeEnum.Access
          Case Else
            enmDataSource = ClsDigiUserDs.DataSourceTypeEnum.SQLServer
        End Select

        objConnectionMgrAp = New ClsConnectionMgrAp(enmDataSource, udsUser.LocalServerName, udsUser.LocalDatabaseName, 15)

        Try
          ' The title shows progress during the check, and the Finally restores it even if the
          ' check throws.
          Me.Text = SCREEN_TITLE & " - Connecting..."

          intConnectionResult = objConnectionMgrAp.CanConnectToDatabase(udsUser.UserID, udsUser.Password)
        Finally
          Me.Text = SCREEN_TITLE
        End Try

        If intConnectionResult = CONST_SUCCESS Then

          mdsUser.UserID = udsUser.UserID
          mdsUser.Password = udsUser.Password

          ' Uses the admin credentials from ModCommon to add the user to the local database as
          ' db_owner when the user is missing, so a login that can connect also gets database
          ' access.
          oSqldmoMgrAp = New ClsSqldmoMgrAp(mdsUser.LocalServerName, LOCAL_DATABASE_ADMIN_USERNAME, LOCAL_DATABASE_ADMIN_PASSWORD)

          If oSqldmoMgrAp.CanFindDatabaseUser(mdsUser.LocalDatabaseName, mdsUser.UserID) = False Then
            Try
              Me.Text = SCREEN_TITLE & " - Creating Database User..."

              oSqldmoMgrAp.CreateDatabaseUser(mdsUser.LocalDatabaseName, mdsUser.UserID, mdsUser.UserID, "db_owner")

            Finally
              Me.Text = SCREEN_TITLE
            End Try

          End If

          mblnSuccess = CONST_SUCCESS
          Me.Close()
          Exit Sub
        Else

          ' When the connection fails, the user is offered the option of creating the login
          ' instead of being rejected outright.
          strResult = "The application cannot connect to local database server with this user ID and password. " & vbCrLf & _
                      "Do you want the application create this new user ID? " & vbCrLf & vbCrLf & _
                      "Click <Yes> to create a new user. " & vbCrLf & _
                      "Click <No> to go back to the previous screen and try to connect again."

          intResult = MessageBox.Show(strResult, "Cannot Connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

          If intResult = DialogResult.Yes Then

            blnVerified = False
            blnContinue = True

            dlgPasswordInput = New FrmInputDialogCo

            ' Repeats until the retyped password matches or the input dialog is cancelled, showing
            ' a message after each mismatch. The comparison uses CompareMethod.Text, so letter
            ' case is ignored.
            Do While blnVerified = False And blnContinue = CONST_SUCCESS

              If dlgPasswordInput.ShowDialog("Please reenter the password:", strNewPassword, FrmInputDialogCo.InputTypeEnum.String, True, "Reenter Password", String.Empty) = CONST_SUCCESS Then
                If StrComp(strNewPassword, txtPassword.Text, CompareMethod.Text) = 0 Then
                  blnVerified = True
                  mdsUser.UserID = txtUserID.Text
                  mdsUser.Password = txtPassword.Text
                Else
                  MessageBox.Show("Your password is not matched, please reenter again.", "Password Unmatched", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
              Else
                blnContinue = False
              End If

            Loop

            dlgPasswordInput.Dispose()

            If blnVerified = CONST_SUCCESS Then
              Try
                Me.Text = SCREEN_TITLE & " - Creating New User..."

                objSqldmoMgrAp = New ClsSqldmoMgrAp(mdsUser.LocalServerName, LOCAL_DATABASE_ADMIN_USERNAME, _
                                                    LOCAL_DATABASE_ADMIN_PASSWORD)
                ' Creates a new server login when none exists. If the login exists but cannot
                ' connect with the typed password, the user is sent back to the password box and
                ' mblnSuccess stays False. The Finally still resets the title after that Exit Sub.
                If objSqldmoMgrAp.CanFindServerLogin(mdsUser.UserID) = False Then
                  objSqldmoMgrAp.CreateServerLogin(mdsUser.UserID, mdsUser.Password, "db_owner")
                ElseIf New ClsSqldmoMgrAp(mdsUser.LocalServerName, mdsUser.UserID, mdsUser.Password).CanConnectToServer() = False Then
                  MessageBox.Show("This user ID already exists. Please enter the correct password.", "User", MessageBoxButtons.OK, MessageBoxIcon.Information)
                  txtPassword.Focus()
                  Exit Sub
                End If

                ' Adds the database user only when it is missing, so an existing mapping is left
                ' as it is.
                If objSqldmoMgrAp.CanFindDatabaseUser(mdsUser.LocalDatabaseName, mdsUser.UserID) = False Then
                  objSqldmoMgrAp.CreateDatabaseUser(mdsUser.LocalDatabaseName, mdsUser.UserID, mdsUser.UserID, "db_owner")
                End If

                mblnSuccess = CONST_SUCCESS
                Me.Close()
                Exit Sub
              Finally
                Me.Text = SCREEN_TITLE
              End Try
            End If
          Else
            ' Selecting the whole password lets the user type over it at once.
            txtPassword.Focus()
            txtPassword.SelectionStart = 0
            txtPassword.SelectionLength = txtPassword.Text.Length
            Exit Sub
          End If
        End If
      Else
        MessageBox.Show("Please enter the user ID and password.", "User", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' Focus goes to the first empty box.
        If txtUserID.Text = String.Empty Then
          txtUserID.Focus()
        Else
          txtPassword.Focus()
        End If
        Exit Sub
      End If
    Catch ex As Exception
      ' Any exception, whether from the registry, connection or SQL-DMO calls, is shown as a
      ' message and the form stays open for another attempt.
      MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
      Cursor.Current = Cursors.Default
    End Try
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' The flag is False here, so the Closing handler still asks for confirmation.
    mblnSuccess = False
    Me.Close()
  End Sub

  Private Sub FrmUserCo_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    Const CONST_SUCCESS As Boolean = True
    Dim intResult As Integer
    Dim strResult As String

    ' A successful login closes silently. Otherwise the user must confirm, with No as the default
    ' button, and answering No cancels the close and keeps the login open.
    If mblnSuccess = CONST_SUCCESS Then
      Exit Sub
    Else
      strResult = "The user ID and password are required to enter this application, are you sure you " & _
                  "want to cancel and exit this application?"

      intResult = MessageBox.Show(strResult, "Invalid User ID and Password", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

      If intResult = DialogResult.Yes Then
        Exit Sub
      Else
        e.Cancel = True
      End If

    End If
  End Sub

  Private Sub txtUserID_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserID.MouseEnter
    ' The tooltip repeats the user ID text. The password box gets an empty tooltip, so its text is
    ' never shown.
    ToolTipMain.SetToolTip(txtUserID, txtUserID.Text)
  End Sub

  Private Sub txtPassword_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.MouseEnter
    ToolTipMain.SetToolTip(txtPassword, String.Empty)
  End Sub

#End Region

End Class
