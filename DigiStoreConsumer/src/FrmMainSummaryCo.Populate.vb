' Fills the document search form in two ways: it lays out the search controls from the client
' configuration, and it loads matching document records into the display. The layout routine reads
' the first row of the configuration table held in mdsClientConfig, captions the index and
' user-defined fields from it, and stacks the controls one row apart. The search routines either
' fetch fresh rows through ClsDocumentEntryAp and keep them in mdsDigiDocument, or, when
' search-within is checked, filter that kept result in memory. A database search or show-all must
' therefore run before search-within can show anything.
Imports DigiStore.DataSets
Imports DigiStore.Application
Imports System.Security.Permissions
Imports System.Drawing.Drawing2D

Partial Friend Class FrmMainSummaryCo
    Inherits System.Windows.Forms.Form

#Region "Member Variables/Constants"

    ''' <summary>
    ''' Holds the last result from a database search or show-all. It is the source for
    ''' search-within filtering and stays Nothing until the first such search.
    ''' </summary>
    Private mdsDigiDocument As ClsDocumentDs

#End Region

#Region "Function/Sub Form Level Event"
    ''' <summary>
    ''' Stacks the search controls in a fixed order, one row height apart, starting one row below
    ''' the owner-name combo, and captions the index and user-defined fields from the configuration.
    ''' User-defined fields whose visible flag is 0 are hidden and take no row, so everything after
    ''' them moves up. Example with the owner combo at Y=10 and a row height of 21: Index 1 lands at
    ''' 31, Index 3 at 73 and Date To at 136. If only user-defined 1 and 3 are on, they land at 157
    ''' and 178, and Created Date From lands at 199.
    ''' </summary>
    Private Sub PopulateUserDefine()
        Dim dtbClientInfo As DataTable
        Dim intHeightOfTextBox As Integer
        Dim intNextYPosition As Integer

        ' The running Y coordinate. Each control row adds one row height before placing its
        ' controls, so the first placed row sits directly under the owner-name combo.
        intNextYPosition = Me.cboOwnerName.Location.Y
        ' The row step comes from the first user-defined combo even when that combo ends up
        ' hidden, because Height is still set on a hidden control. Every row is spaced by this one
        ' combo's height.
        intHeightOfTextBox = Me.cboUserDefined1.Height
        ' Only row 0 of the configuration table is read, and any further rows are ignored.
        dtbClientInfo = mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration))
        ' With no configuration row, nothing is moved or captioned and the panel's visibility is
        ' left as it was, so the designer layout stays in place.
        If dtbClientInfo.Rows.Count > 0 Then
            ' The panel is hidden while its children are repositioned. The Finally block shows it
            ' again even if a read below throws.
            Me.pnSearchByFieldContent.Visible = False
            Try


                'Index 1
                intNextYPosition = intNextYPosition + intHeightOfTextBox
                ' Each row moves the label and its combo to the same Y and keeps their designer X,
                ' so only the vertical placement changes.
                Me.lblIndex1.Location = New Point(Me.lblIndex1.Location.X, intNextYPosition)
                Me.cboIndex1.Location = New Point(Me.cboIndex1.Location.X, intNextYPosition)
                ' Each caption is the configured cell passed through GetDBStringValue, with " : "
                ' appended.
                Me.lblIndex1.Text = GetDBStringValue(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index1Text))) & " : "

                'Index 2
                intNextYPosition = intNextYPosition + intHeightOfTextBox
                Me.lblIndex2.Location = New Point(Me.lblIndex2.Location.X, intNextYPosition)
                Me.cboIndex2.Location = New Point(Me.cboIndex2.Location.X, intNextYPosition)
                Me.lblIndex2.Text = GetDBStringValue(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index2Text))) & " : "


                'Index 3
                intNextYPosition = intNextYPosition + intHeightOfTextBox
                Me.lblIndex3.Location = New Point(Me.lblIndex3.Location.X, intNextYPosition)
                Me.cboIndex3.Location = New Point(Me.cboIndex3.Location.X, intNextYPosition)
                Me.lblIndex3.Text = GetDBStringValue(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index3Text))) & " : "


                'Document Name
                intNextYPosition = intNextYPosition + intHeightOfTextBox
                ' The document name row has no configurable caption, so only its position changes.
                Me.lblDocumentName.Location = New Point(Me.lblDocumentName.Location.X, intNextYPosition)
                Me.cboDocumentName.Location = New Point(Me.cboDocumentName.Location.X, intNextYPosition)

                'Document Date From
                intNextYPosition = intNextYPosition + intHeightOfTextBox
                Me.lblDocumentDateFrom.Location = New Point(Me.lblDocumentDateFrom.Location.X, intNextYPosition)
                Me.cboDocumentDateFrom.Location = New Point(Me.cboDocumentDateFrom.Location.X, intNextYPosition)
                ' The date-picker buttons are placed 2 pixels below the row's Y, while the label
                ' and combo sit exactly on it.
                Me.btnGetDocumentDateFrom.Location = New Point(Me.btnGetDocumentDateFrom.Location.X, intNextYPosition + 2)

                'Document Date To
                intNextYPosition = intNextYPosition + intHeightOfTextBox
                Me.lblDocumentDateTo.Location = New Point(Me.lblDocumentDateTo.Location.X, intNextYPosition)
                Me.cboDocumentDateTo.Location = New Point(Me.cboDocumentDateTo.Location.X, intNextYPosition)
                Me.btnGetDocumentDateTo.Location = New Point(Me.btnGetDocumentDateTo.Location.X, intNextYPosition + 2)

                'User Define 1
                Dim flgUserDefined1 As Integer
                ' The visible flag is converted with CInt. A value of 0 hides the field and any
                ' other number shows it. A DBNull or non-numeric cell makes CInt throw, which
                ' leaves the rest of the layout undone while the Finally block still shows the
                ' panel.
                flgUserDefined1 = CInt(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Visible)))
                If flgUserDefined1 = 0 Then
                    Me.lblUserDefined1.Visible = False
                    Me.cboUserDefined1.Visible = False
                Else
                    ' Only shown fields advance the Y position, which is what closes the gap left
                    ' by hidden ones.
                    intNextYPosition = intNextYPosition + intHeightOfTextBox
                    Me.lblUserDefined1.Location = New Point(Me.lblUserDefined1.Location.X, intNextYPosition)
                    Me.cboUserDefined1.Location = _
                       New Point(Me.cboUserDefined1.Location.X, intNextYPosition)
                    ' Visible is set explicitly in both branches. Calling this routine again after
                    ' a configuration change therefore also re-shows fields that an earlier call
                    ' hid.
                    Me.lblUserDefined1.Text = GetDBStringValue(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Text))) & " : "
                    Me.lblUserDefined1.Visible = True
                    Me.cboUserDefined1.Visible = True
                End If

                'User Define 2
                Dim flgUserDefined2 As Integer
                flgUserDefined2 = CInt(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Visible)))
                If flgUserDefined2 = 0 Then
                    Me.lblUserDefined2.Visible = False
                    Me.cboUserDefined2.Visible = False
                Else
                    intNextYPosition = intNextYPosition + intHeightOfTextBox
                    Me.lblUserDefined2.Location = New Point(Me.lblUserDefined2.Location.X, intNextYPosition)
                    Me.cboUserDefined2.Location = _
                       New Point(Me.cboUserDefined2.Location.X, intNextYPosition)
                    Me.lblUserDefined2.Text = GetDBStringValue(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Text))) & " : "
                    Me.lblUserDefined2.Visible = True
                    Me.cboUserDefined2.Visible = True
                End If
                'User Define 3
                Dim flgUserDefined3 As Integer
                flgUserDefined3 = CInt(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Visible)))
                If flgUserDefined3 = 0 Then
                    Me.lblUserDefined3.Visible = False
                    Me.cboUserDefined3.Visible = False
                Else
                    intNextYPosition = intNextYPosition + intHeightOfTextBox
                    Me.lblUserDefined3.Location = New Point(Me.lblUserDefined3.Location.X, intNextYPosition)
                    Me.cboUserDefined3.Location = _
                       New Point(Me.cboUserDefined3.Location.X, intNextYPosition)
                    Me.lblUserDefined3.Text = GetDBStringValue(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Text))) & " : "
                    Me.lblUserDefined3.Visible = True
                    Me.cboUserDefined3.Visible = True
                End If
                'User Define 4
                Dim flgUserDefined4 As Integer
                flgUserDefined4 = CInt(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Visible)))
                If flgUserDefined4 = 0 Then
                    Me.lblUserDefined4.Visible = False
                    Me.cboUserDefined4.Visible = False
                Else
                    intNextYPosition = intNextYPosition + intHeightOfTextBox
                    Me.lblUserDefined4.Location = New Point(Me.lblUserDefined4.Location.X, intNextYPosition)
                    Me.cboUserDefined4.Location = _
                       New Point(Me.cboUserDefined4.Location.X, intNextYPosition)
                    Me.lblUserDefined4.Text = GetDBStringValue(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Text))) & " : "
                    Me.lblUserDefined4.Visible = True
                    Me.cboUserDefined4.Visible = True
                End If

                'User Define 5
                Dim flgUserDefined5 As Integer
                flgUserDefined5 = CInt(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Visible)))
                If flgUserDefined5 = 0 Then
                    Me.lblUserDefined5.Visible = False
                    Me.cboUserDefined5.Visible = False
                Else
                    intNextYPosition = intNextYPosition + intHeightOfTextBox
                    Me.lblUserDefined5.Location = New Point(Me.lblUserDefined5.Location.X, intNextYPosition)
                    Me.cboUserDefined5.Location = _
                       New Point(Me.cboUserDefined5.Location.X, intNextYPosition)
                    Me.lblUserDefined5.Text = GetDBStringValue(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Text))) & " : "
                    Me.lblUserDefined5.Visible = True
                    Me.cboUserDefined5.Visible = True
                End If

                'User Define 6
                Dim flgUserDefined6 As Integer
                flgUserDefined6 = CInt(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Visible)))
                If flgUserDefined6 = 0 Then
                    Me.lblUserDefined6.Visible = False
                    Me.cboUserDefined6.Visible = False
                Else
                    intNextYPosition = intNextYPosition + intHeightOfTextBox
                    Me.lblUserDefined6.Location = New Point(Me.lblUserDefined6.Location.X, intNextYPosition)
                    Me.cboUserDefined6.Location = _
                       New Point(Me.cboUserDefined6.Location.X, intNextYPosition)
                    Me.lblUserDefined6.Text = GetDBStringValue(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Text))) & " : "
                    Me.lblUserDefined6.Visible = True
                    Me.cboUserDefined6.Visible = True
                End If

                'User Define 7
                Dim flgUserDefined7 As Integer
                flgUserDefined7 = CInt(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Visible)))
                If flgUserDefined7 = 0 Then
                    Me.lblUserDefined7.Visible = False
                    Me.cboUserDefined7.Visible = False
                Else
                    intNextYPosition = intNextYPosition + intHeightOfTextBox
                    Me.lblUserDefined7.Location = New Point(Me.lblUserDefined7.Location.X, intNextYPosition)
                    Me.cboUserDefined7.Location = _
                       New Point(Me.cboUserDefined7.Location.X, intNextYPosition)
                    Me.lblUserDefined7.Text = GetDBStringValue(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Text))) & " : "
                    Me.lblUserDefined7.Visible = True
                    Me.cboUserDefined7.Visible = True
                End If

                'User Define 8
                Dim flgUserDefined8 As Integer
                flgUserDefined8 = CInt(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Visible)))
                If flgUserDefined8 = 0 Then
                    Me.lblUserDefined8.Visible = False
                    Me.cboUserDefined8.Visible = False
                Else
                    intNextYPosition = intNextYPosition + intHeightOfTextBox
                    Me.lblUserDefined8.Location = New Point(Me.lblUserDefined8.Location.X, intNextYPosition)
                    Me.cboUserDefined8.Location = _
                       New Point(Me.cboUserDefined8.Location.X, intNextYPosition)
                    Me.lblUserDefined8.Text = GetDBStringValue(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Text))) & " : "
                    Me.lblUserDefined8.Visible = True
                    Me.cboUserDefined8.Visible = True
                End If

                'User Define 9
                Dim flgUserDefined9 As Integer
                flgUserDefined9 = CInt(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Visible)))
                If flgUserDefined9 = 0 Then
                    Me.lblUserDefined9.Visible = False
                    Me.cboUserDefined9.Visible = False
                Else
                    intNextYPosition = intNextYPosition + intHeightOfTextBox
                    Me.lblUserDefined9.Location = New Point(Me.lblUserDefined9.Location.X, intNextYPosition)
                    Me.cboUserDefined9.Location = _
                       New Point(Me.cboUserDefined9.Location.X, intNextYPosition)
                    Me.lblUserDefined9.Text = GetDBStringValue(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Text))) & " : "
                    Me.lblUserDefined9.Visible = True
                    Me.cboUserDefined9.Visible = True
                End If

                'User Define 10
                Dim flgUserDefined10 As Integer
                flgUserDefined10 = CInt(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Visible)))
                If flgUserDefined10 = 0 Then
                    Me.lblUserDefined10.Visible = False
                    Me.cboUserDefined10.Visible = False
                Else
                    intNextYPosition = intNextYPosition + intHeightOfTextBox
                    Me.lblUserDefined10.Location = New Point(Me.lblUserDefined10.Location.X, intNextYPosition)
                    Me.cboUserDefined10.Location = _
                       New Point(Me.cboUserDefined10.Location.X, intNextYPosition)
                    Me.lblUserDefined10.Text = GetDBStringValue(dtbClientInfo.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Text))) & " : "
                    Me.lblUserDefined10.Visible = True
                    Me.cboUserDefined10.Visible = True
                End If

                'Created Date From 
                intNextYPosition = intNextYPosition + intHeightOfTextBox
                ' The created and modified date rows always follow the last shown user-defined
                ' field, so their final Y depends on how many of the ten flags are non-zero. With
                ' all ten on, Created Date From sits 17 rows below the owner combo; with none on,
                ' it sits 7 rows below.
                Me.lblCreatedDateFrom.Location = New Point(Me.lblCreatedDateFrom.Location.X, intNextYPosition)
                Me.cboCreatedDateFrom.Location = New Point(Me.cboCreatedDateFrom.Location.X, intNextYPosition)
                Me.btnCreatedFromDate.Location = New Point(Me.btnCreatedFromDate.Location.X, intNextYPosition + 2)

                'Created Date To
                intNextYPosition = intNextYPosition + intHeightOfTextBox
                Me.lblCreatedDateTo.Location = New Point(Me.lblCreatedDateTo.Location.X, intNextYPosition)
                Me.cboCreatedDateTo.Location = New Point(Me.cboCreatedDateTo.Location.X, intNextYPosition)
                Me.btnCreatedToDate.Location = New Point(Me.btnCreatedToDate.Location.X, intNextYPosition + 2)

                'Modified Date From
                intNextYPosition = intNextYPosition + intHeightOfTextBox
                Me.lblLastModifiedFrom.Location = New Point(Me.lblLastModifiedFrom.Location.X, intNextYPosition)
                Me.cboLastModifiedDateFrom.Location = New Point(Me.cboLastModifiedDateFrom.Location.X, intNextYPosition)
                Me.btnModifiedFromDate.Location = New Point(Me.btnModifiedFromDate.Location.X, intNextYPosition + 2)

                'Modified Date To
                intNextYPosition = intNextYPosition + intHeightOfTextBox
                Me.lblLastModifiedTo.Location = New Point(Me.lblLastModifiedTo.Location.X, intNextYPosition)
                Me.cboLastModifiedDateTo.Location = New Point(Me.cboLastModifiedDateTo.Location.X, intNextYPosition)
                Me.btnModifiedToDate.Location = New Point(Me.btnModifiedToDate.Location.X, intNextYPosition + 2)
            Finally
                ' The panel is restored whether or not the layout finished, so an exception from a
                ' configuration read does not leave the search fields hidden.
                Me.pnSearchByFieldContent.Visible = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs a search described by the second criteria string. It searches either the database or,
    ''' when search-within is checked, the last fetched result.
    ''' </summary>
    Private Sub PopulateDigiDocumentData(ByVal vstrFirstSearchCriteria As String, ByVal vstrSecondSearchCriteria As String)
        ' When search-within is unchecked, a fresh database query runs and its result replaces the
        ' stored dataset.
        If Me.chkSearchWithin.Checked = False Then
            'Get data from database
            Dim objDocumentEntryAp As New ClsDocumentEntryAp(mdsDigiUser)

            ' The stored result is replaced even when the query returns no rows. A later
            ' search-within then filters an empty set and can only report no match.
            mdsDigiDocument = objDocumentEntryAp.GetDigiDocumentMaster(vstrSecondSearchCriteria)

            Dim dtbDigiMaster As DataTable
            ' Only the DocumentMaster table decides whether anything was found; rows in other
            ' tables of the dataset are not counted.
            dtbDigiMaster = mdsDigiDocument.Tables(mdsDigiDocument.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster))
            If dtbDigiMaster.Rows.Count <> 0 Then
                ' The whole dataset is passed for display, not just the master table.
                DisplayDigiDocumentData(mdsDigiDocument)
            Else
                ' This branch calls no display routine, so whatever was shown before stays on
                ' screen behind the message.
                MessageBox.Show( _
       "No matched document is found. " & vbCrLf & "Please change your search criteria. ", _
       "No Document Found", _
       MessageBoxButtons.OK, _
       MessageBoxIcon.Information)
            End If
        Else
            ' Before any database search or show-all, the stored dataset is Nothing. In that case
            ' search-within does nothing at all, not even showing the no-match message.
            If Not mdsDigiDocument Is Nothing Then
                ' The same criteria string is used here as a DataTable.Select filter expression on
                ' the first table of the stored dataset, so it must also be valid in that syntax;
                ' an invalid expression makes Select throw. The matches are not stored, so each
                ' search-within filters the last database result again rather than narrowing the
                ' previous filter.
                Dim foundRows As DataRow() = mdsDigiDocument.Tables(0).Select(vstrSecondSearchCriteria)

                ' A filter that matches nothing gets the same message as an empty database search.
                If foundRows.Length = 0 Then
                    MessageBox.Show( _
       "No matched document is found. " & vbCrLf & "Please change your search criteria. ", _
       "No Document Found", _
       MessageBoxButtons.OK, _
       MessageBoxIcon.Information)
                Else
                    ' Only the matching rows are passed, through the display overload that takes a
                    ' DataRow array rather than the whole dataset.
                    DisplayDigiDocumentData(foundRows)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the parameterless fetch and keeps the result in mdsDigiDocument, so search-within
    ''' filters the documents shown. This overload never shows the no-match message.
    ''' </summary>
    Private Sub PopulateDigiDocumentData()
        'Get data from database
        Dim objDocumentEntryAp As New ClsDocumentEntryAp(mdsDigiUser)

        ' The stored result is replaced by this full fetch, so a following search-within filters
        ' everything this call returned.
        mdsDigiDocument = objDocumentEntryAp.GetDigiDocumentMaster()
        ' Display is called even when the fetch returns no rows, with no check on the master
        ' table's row count.
        DisplayDigiDocumentData(mdsDigiDocument)
    End Sub

#End Region


#Region "Designer Variables"


#End Region

End Class
