' Edits the default values of one index level record: twelve combo boxes, two index keys and ten
' user-defined fields, are filled with pick lists and caption labels, then preset from any stored
' defaults. The caller opens the form through the ShowDialog or Show overload, which stores the
' record number before Load runs. Load fills the lists and labels, fetches the defaults dataset
' and keeps it in a field. Save writes the combo texts into that same dataset, either editing its
' first row or adding a new one, and sends it back through the application layer. A dirty flag,
' set by selection changes and cleared after Load and after a successful Save, decides whether
' closing the form first asks to save.
Imports DigiStore.DataSets
Imports System.Windows.Forms
Friend Class FrmIndexDefaultListCo
	Inherits System.Windows.Forms.Form
	'----------------------------------------------------------------------------------------------
	' Name			: FrmIndexDefaultListCo
	'----------------------------------------------------------------------------------------------
	Private mint32RecNum As Integer
	''' <summary>
	''' User dataset received by the constructor; every application-layer object this form creates
	''' is built with it.
	''' </summary>
	Private mdsDigiUser As ClsDigiUserDs
	''' <summary>
	''' Defaults dataset fetched in Load and kept until Save, which edits or extends its first table
	''' and passes the same dataset back for update, so Save depends on Load having run first.
	''' </summary>
	Private mdsIndexDefault As ClsIndexDefaultReferenceDs
	''' <summary>
	''' Dirty flag: set by any combo SelectedIndexChanged handler, cleared at the end of Load and
	''' after a successful Save, and read by the Closing handler to decide whether to prompt.
	''' </summary>
	Private mblnChange As Boolean

	''' <summary>
	''' The user dataset is the only constructor input; the record number arrives later through the
	''' Show or ShowDialog overloads, so it is still zero after construction.
	''' </summary>
	Public Sub New(ByVal vdsDigiUser As ClsDigiUserDs)
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()

		' Stored after InitializeComponent and before the form can load, because Load passes it to
		' the application objects it creates.
		mdsDigiUser = vdsDigiUser
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name 			: FrmIndexDefaultListCo_Load
	'----------------------------------------------------------------------------------------------
	Private Sub FrmIndexDefaultListCo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Application-layer object that reads the stored defaults for the current record number.
		Dim objIndexDefault As Application.ClsIndexDefaultReferenceAp

		' The wait cursor covers all the loads below, and the Finally block restores it even when
		' one of them throws.
		Cursor.Current = Cursors.WaitCursor

		' There is no Catch here, so any failure in the lookups or conversions below leaves Load
		' as an exception after the cursor is reset.
		Try
			' The pick lists are filled before the defaults are assigned, so a stored default that
			' matches a list entry can become the selected item of its combo.
			Call PopulateIndexValue()
			' Replaces the field captions with the configured names before the form is shown.
			Call PopulateUserDefine()

			' A fresh application object reads the defaults; mint32RecNum already holds the value
			' set by the Show or ShowDialog overload, because MyBase.ShowDialog raises Load only
			' after that assignment.
			objIndexDefault = New Application.ClsIndexDefaultReferenceAp(mdsDigiUser)
			' The returned dataset is kept in mdsIndexDefault so that Save later edits the same
			' rows and the update can tell an edited row from an added one.
			mdsIndexDefault = objIndexDefault.GetIndexDefaultReference(mint32RecNum)
			' Only the first table and its first row are used, both here and in Save.
			With mdsIndexDefault.Tables(0).Rows
				' With no stored row the combos keep their empty text; otherwise each combo takes
				' one column, with IndexDefaultValue2 and 3 going to the two index keys and
				' IndexDefaultValue4 to 13 going to cboUserDefined1 to 10, so for example
				' cboUserDefined5 receives IndexDefaultValue8.
				If .Count > 0 Then
					'load default value
					cboIndexKey2.Text = CStr(mdsIndexDefault.Tables(0).Rows(0).Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue2)))
					' CStr throws on a DBNull cell, so a stored row with an empty default column
					' ends Load with an exception instead of showing a blank.
					cboIndexKey3.Text = CStr(mdsIndexDefault.Tables(0).Rows(0).Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue3)))
					cboUserDefined1.Text = CStr(mdsIndexDefault.Tables(0).Rows(0).Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue4)))
					cboUserDefined2.Text = CStr(mdsIndexDefault.Tables(0).Rows(0).Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue5)))
					cboUserDefined3.Text = CStr(mdsIndexDefault.Tables(0).Rows(0).Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue6)))
					cboUserDefined4.Text = CStr(mdsIndexDefault.Tables(0).Rows(0).Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue7)))
					cboUserDefined5.Text = CStr(mdsIndexDefault.Tables(0).Rows(0).Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue8)))
					cboUserDefined6.Text = CStr(mdsIndexDefault.Tables(0).Rows(0).Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue9)))
					cboUserDefined7.Text = CStr(mdsIndexDefault.Tables(0).Rows(0).Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue10)))
					cboUserDefined8.Text = CStr(mdsIndexDefault.Tables(0).Rows(0).Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue11)))
					cboUserDefined9.Text = CStr(mdsIndexDefault.Tables(0).Rows(0).Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue12)))
					cboUserDefined10.Text = CStr(mdsIndexDefault.Tables(0).Rows(0).Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue13)))
				End If
			End With
			' Setting Text on a combo whose list holds a matching entry can change its selection
			' and raise SelectedIndexChanged, which sets the flag, so it is cleared here to make a
			' freshly loaded form count as unchanged.
			mblnChange = False
		Finally
			' Runs on success and on failure alike, so the cursor never stays as the wait cursor.
			Cursor.Current = Cursors.Default
		End Try
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: ShowDialog
	'----------------------------------------------------------------------------------------------
	Public Overloads Sub ShowDialog(ByVal vint32RecNum As Integer, ByVal vstrName As String)
		' The record number must be stored before the base ShowDialog call, because that call
		' raises Load and Load reads it.
		mint32RecNum = vint32RecNum
		' The name is appended to whatever caption the form already has, separated by a dash.
		Me.Text &= " - " & vstrName
		lblTitle.Text = vstrName
		' Blocks until the form closes; Load, Save and the Closing prompt all run inside this
		' call.
		MyBase.ShowDialog()
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name 			: Show
	'----------------------------------------------------------------------------------------------
	Public Overloads Sub Show(ByVal vint32RecNum As Integer, ByVal vstrName As String)

		' Same setup as the ShowDialog overload: the record number is stored before the form is
		' displayed so Load can read it.
		mint32RecNum = vint32RecNum
		Me.Text &= " - " & vstrName
		lblTitle.Text = vstrName
		' The base ShowDialog is called here too, so this overload also blocks until the form
		' closes.
		MyBase.ShowDialog()

	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: PopulateIndexValue
	'----------------------------------------------------------------------------------------------
	Private Sub PopulateIndexValue()
		' Lookup object that returns the distinct stored values for one index level.
		Dim objIndexValue As Application.ClsIndexValueReferenceAp
		' Reused for each level in turn; each call below replaces it with the list for the next
		' level.
		Dim arrDistinct As ArrayList
		Dim int32Cnt As Integer

		' Created with the user dataset like every other application object in this form.
		objIndexValue = New Application.ClsIndexValueReferenceAp(mdsDigiUser)

		'insert combo list box value
		arrDistinct = objIndexValue.GetDistinctIndexValue(ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel2)
		' Items are appended in the order returned, with no sorting or duplicate check here; an
		' empty list leaves the combo with no items because the loop runs from 0 to minus one.
		For int32Cnt = 0 To arrDistinct.Count - 1
			cboIndexKey2.Items.Add(arrDistinct(int32Cnt))
		Next
		'insert combo list box value
		arrDistinct = objIndexValue.GetDistinctIndexValue(ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel3)
		' Level 3 feeds the second index key combo.
		For int32Cnt = 0 To arrDistinct.Count - 1
			cboIndexKey3.Items.Add(arrDistinct(int32Cnt))
		Next
		'insert combo list box value
		arrDistinct = objIndexValue.GetDistinctIndexValue(ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel4)
		' From level 4 onward the levels feed the user-defined combos, shifted by three: level 4
		' goes to cboUserDefined1.
		For int32Cnt = 0 To arrDistinct.Count - 1
			cboUserDefined1.Items.Add(arrDistinct(int32Cnt))
		Next
		'insert combo list box value
		arrDistinct = objIndexValue.GetDistinctIndexValue(ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel5)
		' Level 5 feeds cboUserDefined2, following the same level minus three rule.
		For int32Cnt = 0 To arrDistinct.Count - 1
			cboUserDefined2.Items.Add(arrDistinct(int32Cnt))
		Next
		'insert combo list box value
		arrDistinct = objIndexValue.GetDistinctIndexValue(ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel6)
		' Level 6 feeds cboUserDefined3.
		For int32Cnt = 0 To arrDistinct.Count - 1
			cboUserDefined3.Items.Add(arrDistinct(int32Cnt))
		Next
		'insert combo list box value
		arrDistinct = objIndexValue.GetDistinctIndexValue(ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel7)
		' Level 7 feeds cboUserDefined4.
		For int32Cnt = 0 To arrDistinct.Count - 1
			cboUserDefined4.Items.Add(arrDistinct(int32Cnt))
		Next
		'insert combo list box value
		arrDistinct = objIndexValue.GetDistinctIndexValue(ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel8)
		' Level 8 feeds cboUserDefined5, matching the IndexDefaultValue8 column that Load and Save
		' use for this combo.
		For int32Cnt = 0 To arrDistinct.Count - 1
			cboUserDefined5.Items.Add(arrDistinct(int32Cnt))
		Next
		'insert combo list box value
		arrDistinct = objIndexValue.GetDistinctIndexValue(ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel9)
		' Level 9 feeds cboUserDefined6.
		For int32Cnt = 0 To arrDistinct.Count - 1
			cboUserDefined6.Items.Add(arrDistinct(int32Cnt))
		Next
		'insert combo list box value
		arrDistinct = objIndexValue.GetDistinctIndexValue(ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel10)
		' Level 10 feeds cboUserDefined7.
		For int32Cnt = 0 To arrDistinct.Count - 1
			cboUserDefined7.Items.Add(arrDistinct(int32Cnt))
		Next
		'insert combo list box value
		arrDistinct = objIndexValue.GetDistinctIndexValue(ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel11)
		' Level 11 feeds cboUserDefined8.
		For int32Cnt = 0 To arrDistinct.Count - 1
			cboUserDefined8.Items.Add(arrDistinct(int32Cnt))
		Next
		'insert combo list box value
		arrDistinct = objIndexValue.GetDistinctIndexValue(ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel12)
		' Level 12 feeds cboUserDefined9.
		For int32Cnt = 0 To arrDistinct.Count - 1
			cboUserDefined9.Items.Add(arrDistinct(int32Cnt))
		Next
		'insert combo list box value
		arrDistinct = objIndexValue.GetDistinctIndexValue(ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel13)
		' Level 13, the last level, feeds cboUserDefined10.
		For int32Cnt = 0 To arrDistinct.Count - 1
			cboUserDefined10.Items.Add(arrDistinct(int32Cnt))
		Next
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: PopulateUserDefine
	'----------------------------------------------------------------------------------------------
	Private Sub PopulateUserDefine()
		' Application object that reads the client configuration holding the caption text for each
		' field.
		Dim objConfig As Application.ClsClientConfigurationAp
		Dim dsConfig As ClsClientConfigurationDs
		' Table of the configuration dataset that holds the caption columns; only its first row is
		' read.
		Dim MyDataTable As System.Data.DataTable

		' Built with the same user dataset as the other lookups.
		objConfig = New Application.ClsClientConfigurationAp(mdsDigiUser)
		dsConfig = objConfig.GetClientConfiguration()
		' The table is found by the name the dataset reports for the ClientConfiguration entry,
		' not by position.
		MyDataTable = dsConfig.Tables(dsConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.ClientConfiguration))

		' With no configuration row the labels keep the captions set in the designer.
		If MyDataTable.Rows.Count > 0 Then
			'Index Key 2,3
			lblIndex2.Text = GetDBStringValue(MyDataTable.Rows(0).Item(dsConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index2Text))) & " : "
			' Every caption gets a trailing space, colon and space, so an Index3Text of Branch
			' shows as "Branch : ".
			lblIndex3.Text = GetDBStringValue(MyDataTable.Rows(0).Item(dsConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index3Text))) & " : "

			'Index User Defined field
			lblUserDefined1.Text = GetDBStringValue(MyDataTable.Rows(0).Item(dsConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Text))) & " : "
			' The ten user reference captions map one to one onto the user-defined labels,
			' UserRef1Text to lblUserDefined1 through UserRef10Text to lblUserDefined10.
			lblUserDefined2.Text = GetDBStringValue(MyDataTable.Rows(0).Item(dsConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Text))) & " : "
			lblUserDefined3.Text = GetDBStringValue(MyDataTable.Rows(0).Item(dsConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Text))) & " : "
			lblUserDefined4.Text = GetDBStringValue(MyDataTable.Rows(0).Item(dsConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Text))) & " : "
			lblUserDefined5.Text = GetDBStringValue(MyDataTable.Rows(0).Item(dsConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Text))) & " : "
			lblUserDefined6.Text = GetDBStringValue(MyDataTable.Rows(0).Item(dsConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Text))) & " : "
			lblUserDefined7.Text = GetDBStringValue(MyDataTable.Rows(0).Item(dsConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Text))) & " : "
			lblUserDefined8.Text = GetDBStringValue(MyDataTable.Rows(0).Item(dsConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Text))) & " : "
			lblUserDefined9.Text = GetDBStringValue(MyDataTable.Rows(0).Item(dsConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Text))) & " : "
			lblUserDefined10.Text = GetDBStringValue(MyDataTable.Rows(0).Item(dsConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Text))) & " : "
		End If
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name 			: btnSave_Click
	'----------------------------------------------------------------------------------------------
	Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
		' The button path and the toolbar Save button both run the same Save routine.
		Call Save()
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name 			: Save
	'----------------------------------------------------------------------------------------------
	Private Sub Save()
		' A fresh application object sends the changed dataset back; it is created only after the
		' row has been prepared.
		Dim objIndexDefault As Application.ClsIndexDefaultReferenceAp
		' Either the existing first row or a new row, chosen by whether the loaded table had any
		' rows.
		Dim drwIndexDefault As DataRow

		' Any failure while filling the row or updating shows its message and leaves the form open
		' with the flag unchanged.
		Try
			' The row count is read twice in this block and gives the same answer both times,
			' because a new row is not in the collection until the Add at the end.
			With mdsIndexDefault.Tables(0).Rows
				'find previous data
				If .Count > 0 Then
					'edit record
					drwIndexDefault = mdsIndexDefault.Tables(0).Rows(0)
					' BeginEdit groups the twelve assignments below so they are committed together
					' by EndEdit.
					drwIndexDefault.BeginEdit()
				Else
					'insert record
					drwIndexDefault = mdsIndexDefault.Tables(0).NewRow
					' Only a new row gets the record number, which ties it to the index level this
					' form was opened for; an existing row keeps the one it was loaded with.
					drwIndexDefault.Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexLevelRecNum)) = mint32RecNum
				End If

				'create data row
				drwIndexDefault.Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue2)) = cboIndexKey2.Text
				' The column mapping is the same one Load uses, so each combo writes back to the
				' column it was read from.
				drwIndexDefault.Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue3)) = cboIndexKey3.Text
				drwIndexDefault.Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue4)) = cboUserDefined1.Text
				drwIndexDefault.Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue5)) = cboUserDefined2.Text
				drwIndexDefault.Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue6)) = cboUserDefined3.Text
				drwIndexDefault.Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue7)) = cboUserDefined4.Text
				drwIndexDefault.Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue8)) = cboUserDefined5.Text
				drwIndexDefault.Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue9)) = cboUserDefined6.Text
				drwIndexDefault.Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue10)) = cboUserDefined7.Text
				drwIndexDefault.Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue11)) = cboUserDefined8.Text
				drwIndexDefault.Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue12)) = cboUserDefined9.Text
				drwIndexDefault.Item(mdsIndexDefault.GetColumnName(ClsIndexDefaultReferenceDs.ColumnNameEnum.IndexDefaultValue13)) = cboUserDefined10.Text

				' Same condition as above, so an edited row is closed with EndEdit and a new row
				' is added to the first table exactly once.
				If .Count > 0 Then
					'end edit record
					drwIndexDefault.EndEdit()
				Else
					'add new data row
					mdsIndexDefault.Tables(0).Rows.Add(drwIndexDefault)
				End If
			End With
			'update table to database
			objIndexDefault = New Application.ClsIndexDefaultReferenceAp(mdsDigiUser)
			' The whole dataset is passed, holding either a modified row or an added row for the
			' update to apply.
			objIndexDefault.UpdateIndexDefaultReference(mdsIndexDefault)
			' Cleared before Close so that the Closing handler does not prompt about changes that
			' were just saved.
			mblnChange = False
			' The form closes only when the update returned without an exception.
			Close()
		Catch ex As Exception
			' The exception text is shown as is; nothing is rolled back in the dataset, so the
			' edited or added row stays in mdsIndexDefault for a later retry.
			MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name 			: btnClose_Click
	'----------------------------------------------------------------------------------------------
	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
		' Closing goes through the Closing handler, which prompts if the flag is set.
		Close()
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name 			: ToolBarMain_ButtonClick
	'----------------------------------------------------------------------------------------------
	Private Sub ToolBarMain_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBarMain.ButtonClick
		' The toolbar buttons are told apart by their Tag values; a tag other than 1 or 2 does
		' nothing.
		Select Case e.Button.Tag
			' Tag 1 runs the same Save routine as the Save button.
			Case 1 'Save
				Call Save()
			' Tag 2 closes the form and so passes through the Closing prompt.
			Case 2 'Close
				Close()
		End Select
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name 			: cboIndexKey2_MouseEnter
	'----------------------------------------------------------------------------------------------
	Private Sub cboIndexKey2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIndexKey2.MouseEnter, cboIndexKey3.MouseEnter, cboUserDefined1.MouseEnter, cboUserDefined2.MouseEnter, cboUserDefined3.MouseEnter, cboUserDefined4.MouseEnter, cboUserDefined5.MouseEnter, cboUserDefined6.MouseEnter, cboUserDefined7.MouseEnter, cboUserDefined8.MouseEnter, cboUserDefined9.MouseEnter, cboUserDefined10.MouseEnter
		' One handler serves all twelve combos; the tooltip text is read on each mouse enter, so
		' it always shows the combo's current text, including edits made since the last hover.
		Call ToolTipMain.SetToolTip(CType(sender, ComboBox), CType(sender, ComboBox).Text)
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboIndexKey2_KeyPress
	'----------------------------------------------------------------------------------------------
	Private Sub cboIndexKey2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboIndexKey2.KeyPress
		' Asc of the pressed character is compared with the Keys.Back value, so only Backspace is
		' handled; all other keys keep their normal behaviour.
		If Asc(e.KeyChar) = System.Windows.Forms.Keys.Back Then
			' Only a DropDownList combo, whose text cannot be edited directly, is cleared this
			' way; in other styles Backspace edits the text as usual.
			If cboIndexKey2.DropDownStyle = ComboBoxStyle.DropDownList Then
				' Setting SelectedIndex to minus one blanks the combo and, when an item was
				' selected, raises SelectedIndexChanged, which marks the form as changed.
				cboIndexKey2.SelectedIndex = -1
			End If
		End If
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboIndexKey3_KeyPress
	'----------------------------------------------------------------------------------------------
	Private Sub cboIndexKey3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboIndexKey3.KeyPress
		' Same Backspace rule for the second index key combo.
		If Asc(e.KeyChar) = System.Windows.Forms.Keys.Back Then
			If cboIndexKey3.DropDownStyle = ComboBoxStyle.DropDownList Then
				cboIndexKey3.SelectedIndex = -1
			End If
		End If
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboUserDefined1_KeyPress
	'----------------------------------------------------------------------------------------------
	Private Sub cboUserDefined1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUserDefined1.KeyPress
		' Same Backspace rule for the first user-defined combo; each of the ten user-defined
		' combos has its own copy of this handler.
		If Asc(e.KeyChar) = System.Windows.Forms.Keys.Back Then
			If cboUserDefined1.DropDownStyle = ComboBoxStyle.DropDownList Then
				cboUserDefined1.SelectedIndex = -1
			End If
		End If
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboUserDefined2_KeyPress
	'----------------------------------------------------------------------------------------------
	Private Sub cboUserDefined2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUserDefined2.KeyPress
		' Same Backspace rule for cboUserDefined2.
		If Asc(e.KeyChar) = System.Windows.Forms.Keys.Back Then
			If cboUserDefined2.DropDownStyle = ComboBoxStyle.DropDownList Then
				cboUserDefined2.SelectedIndex = -1
			End If
		End If
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboUserDefined3_KeyPress
	'----------------------------------------------------------------------------------------------
	Private Sub cboUserDefined3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUserDefined3.KeyPress
		' Same Backspace rule for cboUserDefined3.
		If Asc(e.KeyChar) = System.Windows.Forms.Keys.Back Then
			If cboUserDefined3.DropDownStyle = ComboBoxStyle.DropDownList Then
				cboUserDefined3.SelectedIndex = -1
			End If
		End If
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboUserDefined4_KeyPress
	'----------------------------------------------------------------------------------------------
	Private Sub cboUserDefined4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUserDefined4.KeyPress
		' Same Backspace rule for cboUserDefined4.
		If Asc(e.KeyChar) = System.Windows.Forms.Keys.Back Then
			If cboUserDefined4.DropDownStyle = ComboBoxStyle.DropDownList Then
				cboUserDefined4.SelectedIndex = -1
			End If
		End If
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboUserDefined5_KeyPress
	'----------------------------------------------------------------------------------------------
	Private Sub cboUserDefined5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUserDefined5.KeyPress
		' Same Backspace rule for cboUserDefined5.
		If Asc(e.KeyChar) = System.Windows.Forms.Keys.Back Then
			If cboUserDefined5.DropDownStyle = ComboBoxStyle.DropDownList Then
				cboUserDefined5.SelectedIndex = -1
			End If
		End If
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboUserDefined6_KeyPress
	'----------------------------------------------------------------------------------------------
	Private Sub cboUserDefined6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUserDefined6.KeyPress
		' Same Backspace rule for cboUserDefined6.
		If Asc(e.KeyChar) = System.Windows.Forms.Keys.Back Then
			If cboUserDefined6.DropDownStyle = ComboBoxStyle.DropDownList Then
				cboUserDefined6.SelectedIndex = -1
			End If
		End If
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboUserDefined7_KeyPress
	'----------------------------------------------------------------------------------------------
	Private Sub cboUserDefined7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUserDefined7.KeyPress
		' Same Backspace rule for cboUserDefined7.
		If Asc(e.KeyChar) = System.Windows.Forms.Keys.Back Then
			If cboUserDefined7.DropDownStyle = ComboBoxStyle.DropDownList Then
				cboUserDefined7.SelectedIndex = -1
			End If
		End If
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboUserDefined8_KeyPress
	'----------------------------------------------------------------------------------------------
	Private Sub cboUserDefined8_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUserDefined8.KeyPress
		' Same Backspace rule for cboUserDefined8.
		If Asc(e.KeyChar) = System.Windows.Forms.Keys.Back Then
			If cboUserDefined8.DropDownStyle = ComboBoxStyle.DropDownList Then
				cboUserDefined8.SelectedIndex = -1
			End If
		End If
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboUserDefined9_KeyPress
	'----------------------------------------------------------------------------------------------
	Private Sub cboUserDefined9_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUserDefined9.KeyPress
		' Same Backspace rule for cboUserDefined9.
		If Asc(e.KeyChar) = System.Windows.Forms.Keys.Back Then
			If cboUserDefined9.DropDownStyle = ComboBoxStyle.DropDownList Then
				cboUserDefined9.SelectedIndex = -1
			End If
		End If
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboUserDefined10_KeyPress
	'----------------------------------------------------------------------------------------------
	Private Sub cboUserDefined10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboUserDefined10.KeyPress
		' Same Backspace rule for cboUserDefined10.
		If Asc(e.KeyChar) = System.Windows.Forms.Keys.Back Then
			If cboUserDefined10.DropDownStyle = ComboBoxStyle.DropDownList Then
				cboUserDefined10.SelectedIndex = -1
			End If
		End If
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboIndexKey2_SelectedIndexChanged
	'----------------------------------------------------------------------------------------------
	Private Sub cboIndexKey2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboIndexKey2.SelectedIndexChanged
		' Only a selection change sets the flag; these handlers are wired to SelectedIndexChanged,
		' not to TextChanged.
		mblnChange = True
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboIndexKey3_SelectedIndexChanged
	'----------------------------------------------------------------------------------------------
	Private Sub cboIndexKey3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboIndexKey3.SelectedIndexChanged
		' Marks the form as changed when the second index key selection changes.
		mblnChange = True
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboUserDefined1_SelectedIndexChanged
	'----------------------------------------------------------------------------------------------
	Private Sub cboUserDefined1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUserDefined1.SelectedIndexChanged
		' The same flag is shared by all twelve combos, so one changed field is enough to trigger
		' the prompt on closing.
		mblnChange = True
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboUserDefined2_SelectedIndexChanged
	'----------------------------------------------------------------------------------------------
	Private Sub cboUserDefined2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUserDefined2.SelectedIndexChanged
		' Marks the form as changed for cboUserDefined2.
		mblnChange = True
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboUserDefined3_SelectedIndexChanged
	'----------------------------------------------------------------------------------------------
	Private Sub cboUserDefined3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUserDefined3.SelectedIndexChanged
		' Marks the form as changed for cboUserDefined3.
		mblnChange = True
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboUserDefined4_SelectedIndexChanged
	'----------------------------------------------------------------------------------------------
	Private Sub cboUserDefined4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUserDefined4.SelectedIndexChanged
		' Marks the form as changed for cboUserDefined4.
		mblnChange = True
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboUserDefined5_SelectedIndexChanged
	'----------------------------------------------------------------------------------------------
	Private Sub cboUserDefined5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUserDefined5.SelectedIndexChanged
		' Marks the form as changed for cboUserDefined5.
		mblnChange = True
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboUserDefined6_SelectedIndexChanged
	'----------------------------------------------------------------------------------------------
	Private Sub cboUserDefined6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUserDefined6.SelectedIndexChanged
		' Marks the form as changed for cboUserDefined6.
		mblnChange = True
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboUserDefined7_SelectedIndexChanged
	'----------------------------------------------------------------------------------------------
	Private Sub cboUserDefined7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUserDefined7.SelectedIndexChanged
		' Marks the form as changed for cboUserDefined7.
		mblnChange = True
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboUserDefined8_SelectedIndexChanged
	'----------------------------------------------------------------------------------------------
	Private Sub cboUserDefined8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUserDefined8.SelectedIndexChanged
		' Marks the form as changed for cboUserDefined8.
		mblnChange = True
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboUserDefined9_SelectedIndexChanged
	'----------------------------------------------------------------------------------------------
	Private Sub cboUserDefined9_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUserDefined9.SelectedIndexChanged
		' Marks the form as changed for cboUserDefined9.
		mblnChange = True
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: cboUserDefined10_SelectedIndexChanged
	'----------------------------------------------------------------------------------------------
	Private Sub cboUserDefined10_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUserDefined10.SelectedIndexChanged
		' Marks the form as changed for cboUserDefined10.
		mblnChange = True
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: FrmIndexDefaultListCo_Closing
	'----------------------------------------------------------------------------------------------
	Private Sub FrmIndexDefaultListCo_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' Holds True so the comparison below is the same as testing the flag itself.
		Dim blnSave As Boolean
		Dim enuSave As DialogResult

		' With the flag clear the handler does nothing and the form closes without a prompt.
		blnSave = True
		' Prompts only while the flag is set, that is after a selection change since Load or since
		' the last successful Save.
		If mblnChange = blnSave Then
			' The message names the index through the title label, which the Show or ShowDialog
			' overload set to the name passed in; Yes is the default button.
			enuSave = MessageBox.Show("The default value of index """ & lblTitle.Text & """ has been changed. " & vbCrLf & _
			                          "Do you want to save the changes? ", "Close", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
			' Yes saves first; No lets the close go ahead and discards the edits.
			If enuSave = DialogResult.Yes Then
				Save()
				' A failed save leaves the flag set; the form then stays open with the edits.
				If mblnChange = True Then e.Cancel = True
			ElseIf enuSave = DialogResult.No Then
			Else
				' Cancel, or closing the message box any other way, keeps the form open with its
				' edits.
				e.Cancel = True
			End If
		End If
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: lblIndex2_Click
	'----------------------------------------------------------------------------------------------
	Private Sub lblIndex2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblIndex2.Click
		' Clicking a caption label moves focus to the combo it describes.
		cboIndexKey2.Focus()
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: lblIndex3_Click
	'----------------------------------------------------------------------------------------------
	Private Sub lblIndex3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblIndex3.Click
		' Focuses the second index key combo.
		cboIndexKey3.Focus()
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: lblUserDefined1_Click
	'----------------------------------------------------------------------------------------------
	Private Sub lblUserDefined1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUserDefined1.Click
		' Focuses the first user-defined combo; each user-defined label has a matching handler.
		cboUserDefined1.Focus()
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: lblUserDefined2_Click
	'----------------------------------------------------------------------------------------------
	Private Sub lblUserDefined2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUserDefined2.Click
		' Focuses cboUserDefined2.
		cboUserDefined2.Focus()
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: lblUserDefined3_Click
	'----------------------------------------------------------------------------------------------
	Private Sub lblUserDefined3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUserDefined3.Click
		' Focuses cboUserDefined3.
		cboUserDefined3.Focus()
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: lblUserDefined4_Click
	'----------------------------------------------------------------------------------------------
	Private Sub lblUserDefined4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUserDefined4.Click
		' Focuses cboUserDefined4.
		cboUserDefined4.Focus()
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: lblUserDefined5_Click
	'----------------------------------------------------------------------------------------------
	Private Sub lblUserDefined5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUserDefined5.Click
		' Focuses cboUserDefined5.
		cboUserDefined5.Focus()
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: lblUserDefined6_Click
	'----------------------------------------------------------------------------------------------
	Private Sub lblUserDefined6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUserDefined6.Click
		' Focuses cboUserDefined6.
		cboUserDefined6.Focus()
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: lblUserDefined7_Click
	'----------------------------------------------------------------------------------------------
	Private Sub lblUserDefined7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUserDefined7.Click
		' Focuses cboUserDefined7.
		cboUserDefined7.Focus()
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: lblUserDefined8_Click
	'----------------------------------------------------------------------------------------------
	Private Sub lblUserDefined8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUserDefined8.Click
		' Focuses cboUserDefined8.
		cboUserDefined8.Focus()
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: lblUserDefined9_Click
	'----------------------------------------------------------------------------------------------
	Private Sub lblUserDefined9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUserDefined9.Click
		' Focuses cboUserDefined9.
		cboUserDefined9.Focus()
	End Sub

	'----------------------------------------------------------------------------------------------
	' Name			: lblUserDefined10_Click
	'----------------------------------------------------------------------------------------------
	Private Sub lblUserDefined10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUserDefined10.Click
		' Focuses cboUserDefined10, the last of the twelve fields.
		cboUserDefined10.Focus()
	End Sub

End Class
