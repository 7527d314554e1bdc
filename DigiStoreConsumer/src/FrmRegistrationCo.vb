' Runs the two-stage product registration dialog. The first stage takes a three-part initial key
' and a company name and yields a serial key; the second takes a four-part final key. The
' constructor receives the current registration state. The Load handler uses that state to choose
' which group box is active and to pre-fill fields from values an earlier initial registration
' stored in the registry. TextChanged handlers keep each register button disabled until its inputs
' are complete and move focus along the key boxes, and the Boolean that Show or ShowDialog returns
' is the mblnSuccess flag set along the way.
Imports KeyManagement
Imports KeyManagement.KeyManager

Partial Friend Class FrmRegistrationCo

#Region " Windows Form Designer generated code "

	''' <summary>
	''' Takes the registration state for the Load handler; both flags start False, so closing the
	''' dialog without any successful step reports failure.
	''' </summary>
	Public Sub New(ByVal venumRegState As KeyManagement.KeyManager.enumRegState)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

		mblnSuccess = False
		mblnExpire = False
		menumRegState = venumRegState
	End Sub

#End Region

#Region "Variable Declaration"

       ''' <summary>
       ''' Returned by Show and ShowDialog after the dialog closes. It becomes True on a successful
       ''' initial or final registration, on Continue answered Yes, or on load in the
       ''' Final_Registered state.
       ''' </summary>
       Dim mblnSuccess As Boolean
       ''' <summary>
       ''' True only when the form opened in the Expire_Registered state; it makes Continue close
       ''' with failure instead of asking the user.
       ''' </summary>
       Dim mblnExpire As Boolean
       ''' <summary>
       ''' Set once in the constructor and read only by the Load handler.
       ''' </summary>
       Dim menumRegState As enumRegState

#End Region

	Private Sub FrmRegistrationCo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' KeyManager gets the subkey path without the SOFTWARE prefix that the registry helper
		' below is given; here it is only used to read the use count in the Init_Registered case.
		Dim objKeyMgr As New KeyManager("Calderia\\DigitalStorageSystem\\Client\\RKey")
		Dim objClsRegistryMgr As DigiStore.Application.ClsRegistryMgrAp
		Dim strKey() As String

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		Try
			' Not_Registered enables only initial registration and hides the use count and
			' Continue until it succeeds; Final_Registered changes no controls and just sets
			' success.
			Select Case menumRegState
				Case KeyManagement.KeyManager.enumRegState.Not_Registered
					gbInitialReg.Enabled = True
					gbFinalRegistration.Enabled = False

					Me.lblNo.Visible = False
					Me.txtNumberOfTimeUse.Visible = False
					btnContinue.Visible = False

				Case KeyManagement.KeyManager.enumRegState.Init_Registered
					objClsRegistryMgr = New DigiStore.Application.ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
					txtCompanyName.Text = objClsRegistryMgr.Read("CompanyName")

					objClsRegistryMgr = New DigiStore.Application.ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
					' InitialRegister stores the three parts joined by hyphens, so splitting on
					' the hyphen refills the three boxes; for example "AB12-CD34-EF56" gives AB12,
					' CD34 and EF56.
					strKey = objClsRegistryMgr.Read("InitialRegKey").Split("-"c)
					txtIniRegKey1.Text = strKey(0)
					txtIniRegKey2.Text = strKey(1)
					txtIniRegKey3.Text = strKey(2)

					objClsRegistryMgr = New DigiStore.Application.ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
					txtSerialKey.Text = objClsRegistryMgr.Read("SerialKey")

					gbInitialReg.Enabled = False
					gbFinalRegistration.Enabled = True
					' Shows the use count that KeyManager reports, next to the visible Continue
					' button.
					Me.txtNumberOfTimeUse.Text = objKeyMgr.numberOfUse.ToString

				Case KeyManagement.KeyManager.enumRegState.Final_Registered
					mblnSuccess = True

				' Expired: the stored company name and serial are shown, the initial group is
				' locked and Continue is hidden, leaving final registration or Close as the ways
				' out.
				Case KeyManagement.KeyManager.enumRegState.Expire_Registered
					objClsRegistryMgr = New DigiStore.Application.ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
					txtCompanyName.Text = objClsRegistryMgr.Read("CompanyName")

					objClsRegistryMgr = New DigiStore.Application.ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
					txtSerialKey.Text = objClsRegistryMgr.Read("SerialKey")

					gbInitialReg.Enabled = False
					gbFinalRegistration.Enabled = True

					MessageBox.Show("The software has been expired. Please enter the final registration key to continue.", "Expire", MessageBoxButtons.OK, MessageBoxIcon.Information)
					mblnSuccess = False
					mblnExpire = True

					btnContinue.Visible = False
			End Select

		Finally
			' Restores the cursor even if a registry read or the key split throws.
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		End Try
	End Sub

       ''' <summary>
       ''' Hides the base Show with a modal call so the caller receives the success flag as a
       ''' Boolean once the dialog closes.
       ''' </summary>
       Overloads Function Show() As Boolean
           MyBase.ShowDialog()
           Show = mblnSuccess
       End Function

	''' <summary>
	''' Runs modally like Show and returns mblnSuccess rather than a DialogResult.
	''' </summary>
	Overloads Function ShowDialog() As Boolean
		MyBase.ShowDialog()

		ShowDialog = mblnSuccess

	End Function

	Private Sub btnInitialRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInitialRegister.Click
		Dim objClsRegistryMgr As DigiStore.Application.ClsRegistryMgrAp
		Dim strErrMsg As String = Nothing

		objClsRegistryMgr = New DigiStore.Application.ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")

		' CanWrite on the CompanyName value tests write access to the key before any registration
		' is attempted, because a successful InitialRegister writes three values there; on failure
		' the message CanWrite put into strErrMsg is shown.
		If objClsRegistryMgr.CanWrite("CompanyName", strErrMsg) = True Then
			InitialRegister()
		Else
               MessageBox.Show(strErrMsg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If

	End Sub

	Private Sub InitialRegister()
		Dim objKeyMgr As New KeyManager("Calderia\\DigitalStorageSystem\\Client\\RKey")
		Dim objClsRegistryMgr As DigiStore.Application.ClsRegistryMgrAp

		' KeyManager checks the three parts together with the company name; the name is passed
		' untrimmed here but trimmed when it is written below.
		If objKeyMgr.InitialRegistration(txtIniRegKey1.Text, txtIniRegKey2.Text, txtIniRegKey3.Text, txtCompanyName.Text) = True Then
			txtSerialKey.Text = objKeyMgr.SerialKey

			gbInitialReg.Enabled = False
			gbFinalRegistration.Enabled = True

			objClsRegistryMgr = New DigiStore.Application.ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
			' These three writes store the values that the Load handler reads back in the
			' Init_Registered and Expire_Registered states.
			objClsRegistryMgr.Write("CompanyName", Trim(txtCompanyName.Text))

			objClsRegistryMgr = New DigiStore.Application.ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
			objClsRegistryMgr.Write("InitialRegKey", txtIniRegKey1.Text & "-" & txtIniRegKey2.Text & "-" & txtIniRegKey3.Text)

			objClsRegistryMgr = New DigiStore.Application.ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
			objClsRegistryMgr.Write("SerialKey", txtSerialKey.Text)

			' After initial registration the user may finish final registration now or press
			' Continue; mblnSuccess is already True, so the dialog reports success unless Close or
			' Continue's No clears it.
			btnContinue.Visible = True

			lblNo.Visible = True
			txtNumberOfTimeUse.Visible = True

			mblnSuccess = True

			Me.txtNumberOfTimeUse.Text = objKeyMgr.numberOfUse.ToString
		Else
               MessageBox.Show("Invalid initial registration key. Initial Registration Fails.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub

	Private Sub txtIniRegKey1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIniRegKey1.TextChanged
		EnableInitialRegister()

		' Once a box reaches its MaxLength, focus moves to the next box, so a whole key can be
		' typed without tabbing.
		If txtIniRegKey1.Text.Length = txtIniRegKey1.MaxLength Then
			txtIniRegKey2.Focus()
		End If
	End Sub

	Private Sub txtIniRegKey2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIniRegKey2.TextChanged
		EnableInitialRegister()

		If txtIniRegKey2.Text.Length = txtIniRegKey2.MaxLength Then
			txtIniRegKey3.Focus()
		End If
	End Sub

	Private Sub txtIniRegKey3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIniRegKey3.TextChanged
		EnableInitialRegister()

		If txtIniRegKey3.Text.Length = txtIniRegKey3.MaxLength Then
			txtCompanyName.Focus()
		End If
	End Sub

	Private Sub txtCompanyName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCompanyName.TextChanged
		EnableInitialRegister()
	End Sub

	Private Sub EnableInitialRegister()
		' Enables the button only when every initial key box holds exactly MaxLength characters
		' and the trimmed company name is not empty; And evaluates all four tests each time.
		If txtIniRegKey1.Text.Length = txtIniRegKey1.MaxLength And txtIniRegKey2.Text.Length = txtIniRegKey2.MaxLength And txtIniRegKey3.Text.Length = txtIniRegKey3.MaxLength And Trim(txtCompanyName.Text) <> String.Empty Then
			btnInitialRegister.Enabled = True
		Else
			btnInitialRegister.Enabled = False
		End If
	End Sub

	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
		mblnSuccess = False
		Close()
	End Sub

	Private Sub btnFinalRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinalRegister.Click
		Dim objClsRegistryMgr As DigiStore.Application.ClsRegistryMgrAp
		Dim strErrMsg As String = Nothing

		objClsRegistryMgr = New DigiStore.Application.ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")

		If objClsRegistryMgr.CanWrite("CompanyName", strErrMsg) = True Then
			FinalRegister()
		Else
               MessageBox.Show(strErrMsg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub

	Private Sub FinalRegister()
		Dim objKeyMgr As New KeyManager("Calderia\\DigitalStorageSystem\\Client\\RKey")
		Dim objClsRegistryMgr As DigiStore.Application.ClsRegistryMgrAp

		' The final key has four parts and is checked against the company name shown on the form.
		If objKeyMgr.FinalRegistration(txtFinRegKey1.Text, txtFinRegKey2.Text, txtFinRegKey3.Text, txtFinRegKey4.Text, txtCompanyName.Text) = True Then
			objClsRegistryMgr = New DigiStore.Application.ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
			' Stored hyphen-joined in the same way as the initial key.
			objClsRegistryMgr.Write("FinalRegKey", txtFinRegKey1.Text & "-" & txtFinRegKey2.Text & "-" & txtFinRegKey3.Text & "-" & txtFinRegKey4.Text)

			mblnSuccess = True

			MessageBox.Show("Final Registration Success.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
			mblnSuccess = True
			' Close ends the modal loop, so Show or ShowDialog returns True to the caller.
			Close()

		Else

			MessageBox.Show("Invalid final registration key. Final Registration Fails.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub

	Private Sub txtFinRegKey1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFinRegKey1.TextChanged
		' Each of the four final key handlers repeats the same all-boxes-full test, because any
		' box may be the last one edited.
		If txtFinRegKey1.Text.Length = txtFinRegKey1.MaxLength And txtFinRegKey2.Text.Length = txtFinRegKey2.MaxLength And txtFinRegKey3.Text.Length = txtFinRegKey3.MaxLength And txtFinRegKey4.Text.Length = txtFinRegKey4.MaxLength Then
			btnFinalRegister.Enabled = True
		Else
			btnFinalRegister.Enabled = False
		End If

		If txtFinRegKey1.Text.Length = txtFinRegKey1.MaxLength Then
			txtFinRegKey2.Focus()
		End If
	End Sub

	Private Sub txtFinRegKey2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFinRegKey2.TextChanged
		If txtFinRegKey1.Text.Length = txtFinRegKey1.MaxLength And txtFinRegKey2.Text.Length = txtFinRegKey2.MaxLength And txtFinRegKey3.Text.Length = txtFinRegKey3.MaxLength And txtFinRegKey4.Text.Length = txtFinRegKey4.MaxLength Then
			btnFinalRegister.Enabled = True
		Else
			btnFinalRegister.Enabled = False
		End If

		If txtFinRegKey2.Text.Length = txtFinRegKey2.MaxLength Then
			txtFinRegKey3.Focus()
		End If
	End Sub

	Private Sub txtFinRegKey3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFinRegKey3.TextChanged
		If txtFinRegKey1.Text.Length = txtFinRegKey1.MaxLength And txtFinRegKey2.Text.Length = txtFinRegKey2.MaxLength And txtFinRegKey3.Text.Length = txtFinRegKey3.MaxLength And txtFinRegKey4.Text.Length = txtFinRegKey4.MaxLength Then
			btnFinalRegister.Enabled = True
		Else
			btnFinalRegister.Enabled = False
		End If

		If txtFinRegKey3.Text.Length = txtFinRegKey3.MaxLength Then
			txtFinRegKey4.Focus()
		End If
	End Sub

	''' <summary>
	''' As the last box, it has no next box to move focus to.
	''' </summary>
	Private Sub txtFinRegKey4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFinRegKey4.TextChanged
		If txtFinRegKey1.Text.Length = txtFinRegKey1.MaxLength And txtFinRegKey2.Text.Length = txtFinRegKey2.MaxLength And txtFinRegKey3.Text.Length = txtFinRegKey3.MaxLength And txtFinRegKey4.Text.Length = txtFinRegKey4.MaxLength Then
			btnFinalRegister.Enabled = True
		Else
			btnFinalRegister.Enabled = False
		End If
	End Sub

       Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
           Dim dlgResult As System.Windows.Forms.DialogResult

           ' Yes closes with success without final registration and No closes with failure;
           ' Cancel, the default button, leaves the dialog open.
           If mblnExpire = False Then
               dlgResult = MessageBox.Show("Are you sure you want to cotinue?" & vbCrLf & "Click <Yes> to continue without final registration. " & vbCrLf & "Click <No> to exit.", "Continue?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
               If dlgResult = System.Windows.Forms.DialogResult.Yes Then
                   mblnSuccess = True
                   Close()
               ElseIf dlgResult = System.Windows.Forms.DialogResult.No Then
                   mblnSuccess = False
                   Me.Close()
                   Exit Sub
               End If
           Else
               ' In the expired state Load hides Continue, so this branch only closes the dialog
               ' with failure if it is reached.
               mblnSuccess = False
               Me.Close()
               Exit Sub
           End If

       End Sub
   End Class
