' Copies the index and user-defined field settings from this configuration form's controls into a
' client configuration DataRow, and keeps related controls consistent while the user edits them.
' UpdateData writes the scanner option, auto-archive period, three index captions and ten
' user-defined field definitions into a row, then stamps who changed it and when. Paired
' CheckedChanged handlers hold the rule that a mandatory field is always visible. The index-value
' buttons open a modal value-list dialog for one index level, seeded with the caption currently
' typed in the paired text box. MouseEnter handlers refresh tooltips from current control text.
' The class-level mdsClientConfig supplies column names and mdsDigiUser supplies the user
' identity.
Imports DigiStore.DataSets
Imports DigiStore.Utilities.Directory

Partial Friend Class FrmConfigurationClientCo
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Writes into the row it is given and nothing else: it neither saves nor accepts changes, so
    ''' the caller must persist the row afterwards. Each column is found by name through
    ''' mdsClientConfig.GetColumnName, so the row must come from a table holding every named column;
    ''' a missing column makes DataRow.Item throw at that assignment, leaving earlier columns
    ''' already changed.
    ''' </summary>
    Private Sub UpdateData(ByVal vdrClientConfig As DataRow)
        With vdrClientConfig
            ' Three-way choice with a fallback: the append option wins, then the replace option,
            ' and anything else, including neither ADF option ticked, stores SinglePageScanner.
            If optADFFeederAppend.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.ScannerOption)) = ClsClientConfigurationDs.ScannerOptionEnum.ADFFeederAppend
            ElseIf optADFFeederReplace.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.ScannerOption)) = ClsClientConfigurationDs.ScannerOptionEnum.ADFFeederReplace
            Else
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.ScannerOption)) = ClsClientConfigurationDs.ScannerOptionEnum.SinglePageScanner
            End If
            ' Needs an item selected in the combo, and that item must be a ClsFillComboHp. With
            ' nothing selected, CType yields Nothing and reading ID raises NullReferenceException
            ' after the scanner option is already written. Only the item's ID is stored, not its
            ' display text.
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.AutoArchivePeriod)) = CType(cboAutoArchiveFor.SelectedItem, ClsFillComboHp).ID

            ' Captions are stored exactly as typed, with no trimming or length check, so an empty
            ' box stores an empty string.
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index1Text)) = txtIndex1.Text
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index2Text)) = txtIndex2.Text
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index3Text)) = txtIndex3.Text
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Text)) = txtUserDefined1.Text
            ' Visible and mandatory flags are stored as the integers 0 and 1, not as Booleans. For
            ' example, a ticked visible box makes Checked = False evaluate to False, so IIf
            ' returns 1. IIf returns Object, so the column type must accept an integer.
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Visible)) = IIf(chkUserDefinedVisible1.Checked = False, 0, 1)
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Mandatory)) = IIf(chkUserDefinedMandatory1.Checked = False, 0, 1)
            ' "List only" stores ListOnly and "free text only" stores FreeTextOnly. Anything else,
            ' including no option checked, stores ListAndFreeText. The same three-way fallback
            ' repeats for every user-defined field below, so a new style option needs a branch in
            ' each block.
            If optUserDefinedListOnly1.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Style)) = ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
            ElseIf optUserDefinedFreeTextOnly1.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Style)) = ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
            Else
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Style)) = ClsClientConfigurationDs.DisplayStyleEnum.ListAndFreeText
            End If
            ' Fields 2 to 10 repeat field 1's pattern, each block reading only the controls with
            ' its own number. A wrong digit in any control or column name silently stores one
            ' field's setting under another field's column.
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Text)) = txtUserDefined2.Text
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Visible)) = IIf(chkUserDefinedVisible2.Checked = False, 0, 1)
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Mandatory)) = IIf(chkUserDefinedMandatory2.Checked = False, 0, 1)
            If optUserDefinedListOnly2.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Style)) = ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
            ElseIf optUserDefinedFreeTextOnly2.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Style)) = ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
            Else
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Style)) = ClsClientConfigurationDs.DisplayStyleEnum.ListAndFreeText
            End If
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Text)) = txtUserDefined3.Text
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Visible)) = IIf(chkUserDefinedVisible3.Checked = False, 0, 1)
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Mandatory)) = IIf(chkUserDefinedMandatory3.Checked = False, 0, 1)
            If optUserDefinedListOnly3.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Style)) = ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
            ElseIf optUserDefinedFreeTextOnly3.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Style)) = ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
            Else
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Style)) = ClsClientConfigurationDs.DisplayStyleEnum.ListAndFreeText
            End If
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Text)) = txtUserDefined4.Text
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Visible)) = IIf(chkUserDefinedVisible4.Checked = False, 0, 1)
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Mandatory)) = IIf(chkUserDefinedMandatory4.Checked = False, 0, 1)
            If optUserDefinedListOnly4.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Style)) = ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
            ElseIf optUserDefinedFreeTextOnly4.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Style)) = ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
            Else
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Style)) = ClsClientConfigurationDs.DisplayStyleEnum.ListAndFreeText
            End If
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Text)) = txtUserDefined5.Text
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Visible)) = IIf(chkUserDefinedVisible5.Checked = False, 0, 1)
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Mandatory)) = IIf(chkUserDefinedMandatory5.Checked = False, 0, 1)
            If optUserDefinedListOnly5.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Style)) = ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
            ElseIf optUserDefinedFreeTextOnly5.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Style)) = ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
            Else
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Style)) = ClsClientConfigurationDs.DisplayStyleEnum.ListAndFreeText
            End If
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Text)) = txtUserDefined6.Text
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Visible)) = IIf(chkUserDefinedVisible6.Checked = False, 0, 1)
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Mandatory)) = IIf(chkUserDefinedMandatory6.Checked = False, 0, 1)
            If optUserDefinedListOnly6.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Style)) = ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
            ElseIf optUserDefinedFreeTextOnly6.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Style)) = ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
            Else
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Style)) = ClsClientConfigurationDs.DisplayStyleEnum.ListAndFreeText
            End If
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Text)) = txtUserDefined7.Text
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Visible)) = IIf(chkUserDefinedVisible7.Checked = False, 0, 1)
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Mandatory)) = IIf(chkUserDefinedMandatory7.Checked = False, 0, 1)
            If optUserDefinedListOnly7.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Style)) = ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
            ElseIf optUserDefinedFreeTextOnly7.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Style)) = ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
            Else
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Style)) = ClsClientConfigurationDs.DisplayStyleEnum.ListAndFreeText
            End If
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Text)) = txtUserDefined8.Text
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Visible)) = IIf(chkUserDefinedVisible8.Checked = False, 0, 1)
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Mandatory)) = IIf(chkUserDefinedMandatory8.Checked = False, 0, 1)
            If optUserDefinedListOnly8.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Style)) = ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
            ElseIf optUserDefinedFreeTextOnly8.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Style)) = ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
            Else
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Style)) = ClsClientConfigurationDs.DisplayStyleEnum.ListAndFreeText
            End If
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Text)) = txtUserDefined9.Text
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Visible)) = IIf(chkUserDefinedVisible9.Checked = False, 0, 1)
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Mandatory)) = IIf(chkUserDefinedMandatory9.Checked = False, 0, 1)
            If optUserDefinedListOnly9.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Style)) = ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
            ElseIf optUserDefinedFreeTextOnly9.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Style)) = ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
            Else
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Style)) = ClsClientConfigurationDs.DisplayStyleEnum.ListAndFreeText
            End If
            ' Field 10 is the last user-defined field. Adding another needs new columns in the
            ' enum, new controls and a copy of this block.
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Text)) = txtUserDefined10.Text
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Visible)) = IIf(chkUserDefinedVisible10.Checked = False, 0, 1)
            .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Mandatory)) = IIf(chkUserDefinedMandatory10.Checked = False, 0, 1)
            If optUserDefinedListOnly10.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Style)) = ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
            ElseIf optUserDefinedFreeTextOnly10.Checked = True Then
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Style)) = ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
            Else
                .Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Style)) = ClsClientConfigurationDs.DisplayStyleEnum.ListAndFreeText
            End If
            ' The audit stamp is written last, after every setting. vdrClientConfig here is the
            ' same row the With block targets. Date.Now records local time, not UTC.
            vdrClientConfig.Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.ModifiedBy)) = mdsDigiUser.UserID
            vdrClientConfig.Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.ModifiedOn)) = Date.Now

        End With
    End Sub


    ''' <summary>
    ''' Lets the user pick the root directory with a folder dialog and puts the chosen path into
    ''' txtDigiRoot.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click


        ' A new browse helper is created on each click and is not kept between clicks.
        Dim objBrowse As ClsBrowseDirectoryHp
        If objBrowse Is Nothing Then
            objBrowse = New ClsBrowseDirectoryHp
        End If
        Dim strDir As String = Nothing
        Dim strStartDir As String = Nothing
        If txtDigiRoot.Text = String.Empty Or System.IO.Directory.Exists(txtDigiRoot.Text) = False Then
            strStartDir = "C:\Documents And Settings"
        Else
            strStartDir = txtDigiRoot.Text
        End If

        Dim strBrowseForLocation As String

        ' GetFolder is given only this prompt text and returns the chosen path as a string.
        strBrowseForLocation = "Please select the root directory"

        strDir = objBrowse.GetFolder(strBrowseForLocation)

        ' An empty result leaves the current root path in place, so the box is overwritten only by
        ' a non-empty selection.
        If strDir.Length > 0 Then
            txtDigiRoot.Text = strDir
        End If
    End Sub

    ''' <summary>
    ''' Keeps the rule that a mandatory field must also be visible: ticking Mandatory ticks Visible.
    ''' Setting Visible to True raises Visible's CheckedChanged, but that handler acts only on
    ''' unticking, so the chain stops there. Unticking Mandatory leaves Visible unchanged.
    ''' </summary>
    Private Sub chkUserDefinedMandatory1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
       chkUserDefinedMandatory1.CheckedChanged
        If chkUserDefinedMandatory1.Checked = True Then
            chkUserDefinedVisible1.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Same mandatory-implies-visible rule for user-defined field 2; fields 3 to 10 below follow it
    ''' with their own numbered boxes.
    ''' </summary>
    Private Sub chkUserDefinedMandatory2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
 chkUserDefinedMandatory2.CheckedChanged
        If chkUserDefinedMandatory2.Checked = True Then
            chkUserDefinedVisible2.Checked = True
        End If
    End Sub

    Private Sub chkUserDefinedMandatory3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
       chkUserDefinedMandatory3.CheckedChanged
        If chkUserDefinedMandatory3.Checked = True Then
            chkUserDefinedVisible3.Checked = True
        End If
    End Sub

    Private Sub chkUserDefinedMandatory4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
           chkUserDefinedMandatory4.CheckedChanged
        If chkUserDefinedMandatory4.Checked = True Then
            chkUserDefinedVisible4.Checked = True
        End If
    End Sub

    Private Sub chkUserDefinedMandatory5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    chkUserDefinedMandatory5.CheckedChanged
        If chkUserDefinedMandatory5.Checked = True Then
            chkUserDefinedVisible5.Checked = True
        End If
    End Sub

    Private Sub chkUserDefinedMandatory6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
     chkUserDefinedMandatory6.CheckedChanged
        If chkUserDefinedMandatory6.Checked = True Then
            chkUserDefinedVisible6.Checked = True
        End If
    End Sub

    Private Sub chkUserDefinedMandatory7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    chkUserDefinedMandatory7.CheckedChanged
        If chkUserDefinedMandatory7.Checked = True Then
            chkUserDefinedVisible7.Checked = True
        End If
    End Sub

    Private Sub chkUserDefinedMandatory8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    chkUserDefinedMandatory8.CheckedChanged
        If chkUserDefinedMandatory8.Checked = True Then
            chkUserDefinedVisible8.Checked = True
        End If
    End Sub

    Private Sub chkUserDefinedMandatory9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    chkUserDefinedMandatory9.CheckedChanged
        If chkUserDefinedMandatory9.Checked = True Then
            chkUserDefinedVisible9.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Last of the ten mandatory handlers; each touches only the visible box with the same number.
    ''' </summary>
    Private Sub chkUserDefinedMandatory10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    chkUserDefinedMandatory10.CheckedChanged
        If chkUserDefinedMandatory10.Checked = True Then
            chkUserDefinedVisible10.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Other half of the rule: unticking Visible unticks Mandatory, so a hidden field can never
    ''' stay mandatory. The resulting Mandatory CheckedChanged acts only when ticked, so no loop
    ''' arises. Ticking Visible leaves Mandatory as it was.
    ''' </summary>
    Private Sub chkUserDefinedVisible1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
   chkUserDefinedVisible1.CheckedChanged
        If chkUserDefinedVisible1.Checked = False Then
            chkUserDefinedMandatory1.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Field 2's visible box clears its own mandatory box; the pattern repeats through field 10.
    ''' </summary>
    Private Sub chkUserDefinedVisible2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
chkUserDefinedVisible2.CheckedChanged
        If chkUserDefinedVisible2.Checked = False Then
            chkUserDefinedMandatory2.Checked = False
        End If
    End Sub

    Private Sub chkUserDefinedVisible3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
       chkUserDefinedVisible3.CheckedChanged
        If chkUserDefinedVisible3.Checked = False Then
            chkUserDefinedMandatory3.Checked = False
        End If
    End Sub

    Private Sub chkUserDefinedVisible4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
       chkUserDefinedVisible4.CheckedChanged
        If chkUserDefinedVisible4.Checked = False Then
            chkUserDefinedMandatory4.Checked = False
        End If
    End Sub

    Private Sub chkUserDefinedVisible5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
      chkUserDefinedVisible5.CheckedChanged
        If chkUserDefinedVisible5.Checked = False Then
            chkUserDefinedMandatory5.Checked = False
        End If
    End Sub

    Private Sub chkUserDefinedVisible6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    chkUserDefinedVisible6.CheckedChanged
        If chkUserDefinedVisible6.Checked = False Then
            chkUserDefinedMandatory6.Checked = False
        End If
    End Sub

    Private Sub chkUserDefinedVisible7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
      chkUserDefinedVisible7.CheckedChanged
        If chkUserDefinedVisible7.Checked = False Then
            chkUserDefinedMandatory7.Checked = False
        End If
    End Sub

    Private Sub chkUserDefinedVisible8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
      chkUserDefinedVisible8.CheckedChanged
        If chkUserDefinedVisible8.Checked = False Then
            chkUserDefinedMandatory8.Checked = False
        End If
    End Sub

    Private Sub chkUserDefinedVisible9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
      chkUserDefinedVisible9.CheckedChanged
        If chkUserDefinedVisible9.Checked = False Then
            chkUserDefinedMandatory9.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Last visible handler; together with the mandatory handlers it rules out the state Mandatory
    ''' ticked with Visible unticked, whichever box the user clicks.
    ''' </summary>
    Private Sub chkUserDefinedVisible10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
      chkUserDefinedVisible10.CheckedChanged
        If chkUserDefinedVisible10.Checked = False Then
            chkUserDefinedMandatory10.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the value list for index level 1 as a modal dialog, passing the user dataset, the
    ''' level and the caption currently in txtIndex1, so unsaved caption edits already show in the
    ''' dialog. The dialog result is not read, and nothing on this form changes afterwards.
    ''' </summary>
    Private Sub btnIndexValue1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIndexValue1.Click
        Dim objIndexValueListCo As New FrmIndexValueListCo(mdsDigiUser, ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel1, _
            txtIndex1.Text)
        ' Only the level 1 dialog is told to show its default button before opening; every other
        ' level opens without this call.
        objIndexValueListCo.SetDefaultButtonVisible()
        objIndexValueListCo.ShowDialog()
    End Sub

    ''' <summary>
    ''' Levels 2 and 3 use the same call as level 1, minus the default button, with captions from
    ''' txtIndex2 and txtIndex3.
    ''' </summary>
    Private Sub btnIndexValue2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIndexValue2.Click
        Dim objIndexValueListCo As New FrmIndexValueListCo(mdsDigiUser, ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel2, _
          txtIndex2.Text)
        objIndexValueListCo.ShowDialog()
    End Sub
    Private Sub btnIndexValue3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIndexValue3.Click

        Dim objIndexValueListCo As New FrmIndexValueListCo(mdsDigiUser, ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel3, _
          txtIndex3.Text)
        objIndexValueListCo.ShowDialog()
    End Sub

    ''' <summary>
    ''' From here the button number and the text box number differ by three: buttons 4 to 13 open
    ''' IndexLevel4 to IndexLevel13 but take their caption from txtUserDefined1 to txtUserDefined10.
    ''' For example, btnIndexValue7 opens IndexLevel7 with txtUserDefined4's text. Any renumbering
    ''' must keep this offset on both sides.
    ''' </summary>
    Private Sub btnIndexValue4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIndexValue4.Click
        Dim objIndexValueListCo As New FrmIndexValueListCo(mdsDigiUser, ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel4, _
          txtUserDefined1.Text)
        objIndexValueListCo.ShowDialog()
    End Sub
    Private Sub btnIndexValue5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIndexValue5.Click
        Dim objIndexValueListCo As New FrmIndexValueListCo(mdsDigiUser, ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel5, _
           txtUserDefined2.Text)
        objIndexValueListCo.ShowDialog()
    End Sub

    Private Sub btnIndexValue6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIndexValue6.Click
        Dim objIndexValueListCo As New FrmIndexValueListCo(mdsDigiUser, ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel6, _
           txtUserDefined3.Text)
        objIndexValueListCo.ShowDialog()
    End Sub

    Private Sub btnIndexValue7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIndexValue7.Click
        Dim objIndexValueListCo As New FrmIndexValueListCo(mdsDigiUser, ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel7, _
      txtUserDefined4.Text)
        objIndexValueListCo.ShowDialog()
    End Sub

    Private Sub btnIndexValue8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIndexValue8.Click
        Dim objIndexValueListCo As New FrmIndexValueListCo(mdsDigiUser, ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel8, _
       txtUserDefined5.Text)
        objIndexValueListCo.ShowDialog()
    End Sub


    Private Sub btnIndexValue9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIndexValue9.Click
        Dim objIndexValueListCo As New FrmIndexValueListCo(mdsDigiUser, ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel9, _
     txtUserDefined6.Text)
        objIndexValueListCo.ShowDialog()
    End Sub
    ''' <summary>
    ''' Button 10 pairs IndexLevel10 with txtUserDefined7, keeping the three-step offset.
    ''' </summary>
    Private Sub btnIndexValue10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIndexValue10.Click
        Dim objIndexValueListCo As New FrmIndexValueListCo(mdsDigiUser, ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel10, _
     txtUserDefined7.Text)
        objIndexValueListCo.ShowDialog()
    End Sub


    Private Sub btnIndexValue11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIndexValue11.Click
        Dim objIndexValueListCo As New FrmIndexValueListCo(mdsDigiUser, ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel11, _
             txtUserDefined8.Text)
        objIndexValueListCo.ShowDialog()
    End Sub

    Private Sub btnIndexValue12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIndexValue12.Click
        Dim objIndexValueListCo As New FrmIndexValueListCo(mdsDigiUser, ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel12, _
               txtUserDefined9.Text)
        objIndexValueListCo.ShowDialog()
    End Sub

    Private Sub btnIndexValue13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIndexValue13.Click
        ' Last button: IndexLevel13 pairs with txtUserDefined10, the final user-defined field.
        Dim objIndexValueListCo As New FrmIndexValueListCo(mdsDigiUser, ClsIndexValueReferenceDs.IndexNameListEnum.IndexLevel13, _
                txtUserDefined10.Text)
        objIndexValueListCo.ShowDialog()
    End Sub

    ''' <summary>
    ''' One handler serves the root box, the three index boxes and all ten user-defined boxes. It
    ''' shows each box's own text as its tooltip, so a value too long for the box can still be read.
    ''' The sender is cast to TextBox, so every control added to this Handles list must be a TextBox
    ''' or the cast throws.
    ''' </summary>
    Private Sub txtDigiRoot_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtDigiRoot.MouseEnter, txtIndex1.MouseEnter, txtIndex2.MouseEnter, txtIndex3.MouseEnter, _
                      txtUserDefined1.MouseEnter, txtUserDefined10.MouseEnter, txtUserDefined2.MouseEnter, txtUserDefined3.MouseEnter, txtUserDefined4.MouseEnter, _
                      txtUserDefined5.MouseEnter, txtUserDefined6.MouseEnter, txtUserDefined7.MouseEnter, txtUserDefined8.MouseEnter, txtUserDefined9.MouseEnter
        ToolTipMain.SetToolTip(CType(sender, System.Windows.Forms.TextBox), CType(sender, System.Windows.Forms.TextBox).Text)
    End Sub

    ''' <summary>
    ''' Shows the combo's current display text as its tooltip, read when the mouse enters, so a new
    ''' selection appears on the next hover.
    ''' </summary>
    Private Sub cboAutoArchiveFor_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cboAutoArchiveFor.MouseEnter
        ToolTipMain.SetToolTip(cboAutoArchiveFor, cboAutoArchiveFor.Text)
    End Sub
    ''' <summary>
    ''' Builds the button tooltip from the paired label at hover time, so label changes made at
    ''' runtime appear at once. Replace drops every colon, not just a trailing one; for example, a
    ''' label reading Department: gives the tooltip Enter values for Department. with a trailing
    ''' space.
    ''' </summary>
    Private Sub btnIndexValue1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) _
  Handles btnIndexValue1.MouseEnter
        ToolTipMain.SetToolTip(btnIndexValue1, "Enter values for " + lblIndex1.Text.Replace(":", "") + ". ")
    End Sub
    Private Sub btnIndexValue2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) _
 Handles btnIndexValue2.MouseEnter
        ToolTipMain.SetToolTip(btnIndexValue2, "Enter values for " + lblIndex2.Text.Replace(":", "") + ". ")
    End Sub
    Private Sub btnIndexValue3_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles btnIndexValue3.MouseEnter
        ToolTipMain.SetToolTip(btnIndexValue3, "Enter values for " + lblIndex3.Text.Replace(":", "") + ". ")
    End Sub
    ''' <summary>
    ''' lblIndex4 pairs with btnIndexValue4, which edits the list for the first user-defined field,
    ''' so this tooltip shows that field's label.
    ''' </summary>
    Private Sub btnIndexValue4_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles btnIndexValue4.MouseEnter
        ToolTipMain.SetToolTip(btnIndexValue4, "Enter values for " + lblIndex4.Text.Replace(":", "") + ". ")
    End Sub
    Private Sub btnIndexValue5_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles btnIndexValue5.MouseEnter
        ToolTipMain.SetToolTip(btnIndexValue5, "Enter values for " + lblIndex5.Text.Replace(":", "") + ". ")
    End Sub
    Private Sub btnIndexValue6_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles btnIndexValue6.MouseEnter
        ToolTipMain.SetToolTip(btnIndexValue6, "Enter values for " + lblIndex6.Text.Replace(":", "") + ". ")
    End Sub
    Private Sub btnIndexValue7_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles btnIndexValue7.MouseEnter
        ToolTipMain.SetToolTip(btnIndexValue7, "Enter values for " + lblIndex7.Text.Replace(":", "") + ". ")
    End Sub
    ''' <summary>
    ''' Button 8's tooltip reads lblIndex8, keeping the rule that each button's tooltip uses the
    ''' label with its own number.
    ''' </summary>
    Private Sub btnIndexValue8_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles btnIndexValue8.MouseEnter
        ToolTipMain.SetToolTip(btnIndexValue8, "Enter values for " + lblIndex8.Text.Replace(":", "") + ". ")
    End Sub

End Class
