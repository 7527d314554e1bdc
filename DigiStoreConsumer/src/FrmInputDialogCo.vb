''' <summary>
''' Modal prompt that asks for one value, checks it against a requested kind, and returns it through
''' a ByRef argument. Show and ShowDialog do identical work: they reset the success flag, set the
''' label, title, mask and default text, then block on the base ShowDialog. btnOK_Click sets the
''' shared flag mblnSuccess only when validation passes. The Closing handler reads that flag to
''' decide whether to ask for confirmation. The caller's variable is written only when the flag is
''' set.
''' </summary>
Friend Class FrmInputDialogCo

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    ''' <summary>
    ''' Set True only by btnOK_Click after the entry passes its checks, and read once the modal loop
    ''' ends.
    ''' </summary>
    Private mblnSuccess As Boolean
	Private vstrInput As String
	''' <summary>
	''' Chosen per call; decides which check btnOK_Click runs.
	''' </summary>
	Private menumInputType As InputTypeEnum

	Enum InputTypeEnum
		Numeric = 1
		[Date] = 2
		[String] = 3
	End Enum
	
    Public Function Show(ByVal vstrInstruction As String, ByRef vstrInput As String, ByVal venumInputType As InputTypeEnum, Optional ByVal vblnIsPassword As Boolean = False, Optional ByVal vstrInputDialogTitle As String = "", Optional ByVal vstrInputDefaultValue As String = "") As Boolean
        Const mc_blnTRUE As Boolean = True

		' Reset each call, so a form reused after an earlier OK reports success only if the user
		' confirms again.
		mblnSuccess = False

		lblLabel.Text = vstrInstruction
		menumInputType = venumInputType

		If vblnIsPassword = mc_blnTRUE Then
			txtInput.PasswordChar = "*"c
		End If

		If vstrInputDialogTitle <> "" Then
			Me.Text = vstrInputDialogTitle
		End If

		If vstrInputDefaultValue <> "" Then
			txtInput.Text = vstrInputDefaultValue
		End If

		' Blocks until the form closes; its return value is ignored and success is read from the
		' flag instead.
		MyBase.ShowDialog()

		If mblnSuccess = mc_blnTRUE Then
			' On cancel the caller's variable keeps whatever it held.
			vstrInput = txtInput.Text
			Show = True
		Else
			Show = False
		End If
	End Function

    ''' <summary>
    ''' Repeats Show step for step, so a change to one must be mirrored in the other.
    ''' </summary>
    Public Function ShowDialog(ByVal vstrInstruction As String, ByRef vstrInput As String, ByVal venumInputType As InputTypeEnum, Optional ByVal vblnIsPassword As Boolean = False, Optional ByVal vstrInputDialogTitle As String = "", Optional ByVal vstrInputDefaultValue As String = "") As Boolean
        Const mc_blnTRUE As Boolean = True
        mblnSuccess = False

        lblLabel.Text = vstrInstruction
        menumInputType = venumInputType

        If vblnIsPassword = mc_blnTRUE Then
            txtInput.PasswordChar = "*"c
        End If

        If vstrInputDialogTitle <> "" Then
            Me.Text = vstrInputDialogTitle
        End If

        If vstrInputDefaultValue <> "" Then
            txtInput.Text = vstrInputDefaultValue
        End If

        MyBase.ShowDialog()

        If mblnSuccess = mc_blnTRUE Then
            vstrInput = txtInput.Text
            ShowDialog = True
        Else
            ShowDialog = False
        End If
    End Function

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Const mc_blnTRUE As Boolean = True
        ' True here means the entry is acceptable; each failed check sets it False, which keeps
        ' the form open.
        Dim blnErrorFound As Boolean = mc_blnTRUE

        If txtInput.Text = String.Empty Then
            MessageBox.Show("Please enter a value.", "Enter Value", MessageBoxButtons.OK, MessageBoxIcon.Information)
            blnErrorFound = False
            txtInput.Focus()
        Else
			' String entries get no check beyond being non-empty; for example "12.5" passes
			' Numeric while "abc" fails it.
			Select Case menumInputType
				Case InputTypeEnum.Numeric
					If Not IsNumeric(txtInput.Text) Then
						MessageBox.Show("Please enter a numeric value.", "Enter Value", MessageBoxButtons.OK, MessageBoxIcon.Information)
						blnErrorFound = False
					End If

				Case InputTypeEnum.[Date]
					If Not IsDate(txtInput.Text) Then
						MessageBox.Show("Please enter a date value.", "Enter Value", MessageBoxButtons.OK, MessageBoxIcon.Information)
						blnErrorFound = False
					End If
			End Select
		End If

		If blnErrorFound = mc_blnTRUE Then
			mblnSuccess = mc_blnTRUE
			' The flag is set before Close so the Closing handler skips its confirmation.
			Me.Close()
		Else
			txtInput.Focus()
			txtInput.SelectionStart = 0
			txtInput.SelectionLength = txtInput.Text.Length
		End If
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.Close()
	End Sub

	Private Sub FrmInputDialogCo_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If mblnSuccess = False Then
            ' Button2 makes No the default, so pressing Enter keeps the form open; this runs for
            ' Cancel and the close box alike.
            If MessageBox.Show("Are you sure you want to close this form?", "Cancel", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

	Private Sub FrmInputDialogCo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Selecting the whole text lets typing replace any default value at once.
		txtInput.Focus()
		txtInput.SelectionStart = 0
		txtInput.SelectionLength = txtInput.Text.Length
	End Sub

	Private Sub txtInput_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput.MouseEnter
		' The tooltip shows the whole entry, which may be wider than the box. A masked entry gets none.
		If txtInput.PasswordChar = ControlChars.NullChar Then
			ToolTipMain.SetToolTip(txtInput, txtInput.Text)
		Else
			ToolTipMain.SetToolTip(txtInput, String.Empty)
		End If
	End Sub

End Class
