Imports Microsoft.VisualBasic
Imports QuickThumbNail
Imports System.Drawing.Color
Imports System.Drawing
Imports DigiStore.DataSets
Imports DigiStore.Application

Partial Friend Class FrmMainSummaryCo
    Inherits System.Windows.Forms.Form

#Region "Searching Folders and Documents"

    ''' <summary>
    ''' Builds two filter strings from the search fields on this form and hands them back through
    ''' the ByRef parameters. The first matches each text field exactly with =, and the second
    ''' matches it as a contained substring with LIKE '%...%'. Date ranges are written the same way
    ''' into both strings. Every clause is joined with AND. When chkSearchWithin is checked, the
    ''' result can also be limited to the documents already listed in lstvwDocument.
    ''' </summary>
    Private Sub GenerateSearchCriteriaByField(ByRef vstrFirstSearchCriteria As String, ByRef vstrSecondSearchCriteria As String)
        Dim mblnFirst As Boolean = True
        ' The dataset is created only so GetColumnName can supply column names. No table in it is
        ' read or filled here.
        Dim mdsDocument As ClsDocumentDs

        ' Both builders start as Nothing. VB string comparison treats Nothing as equal to
        ' String.Empty, so the first filled field gets no leading separator.
        Dim mstrFirstSearchCriteria As String
        Dim mstrSecondSearchCriteria As String

        ' mstrOR joins one field clause to the next. mstrAND joins the bracketed field group to
        ' the RecNum IN clause further down. Both hold " AND ", so changing one changes only that
        ' join.
        Dim mstrOR, mstrAND As String

        Dim mintDocument As Integer
        Dim mstrDocumentID As String
        ' Holds the 1-based position in the first string where the current date clause begins. Mid
        ' uses it to copy that clause, and only that clause, into the second string.
        Dim mintDateClauseStart As Integer

        Try
            ' Set before any parsing. Finally puts the default cursor back on every path,
            ' including a failed CDate.
            Cursor.Current = Cursors.WaitCursor
            mdsDocument = New ClsDocumentDs

            'set AND/OR operator: every filled field narrows the search
            mstrOR = " AND "
            mstrAND = " AND "

            'Owner Name
            If cboOwnerName.Text <> String.Empty Then
                ' Each block adds a separator only when its string already holds a clause. This
                ' prevents a leading " AND " and keeps both strings in step clause for clause.
                If mstrFirstSearchCriteria <> String.Empty Then
                    mstrFirstSearchCriteria = mstrFirstSearchCriteria & mstrOR
                End If
                If mstrSecondSearchCriteria <> String.Empty Then
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & mstrOR
                End If
                ' Single quotes in the typed text are doubled so the literal stays closed. O'Neil
                ' becomes 'O''Neil'. Each clause ends with a space, so the next separator still
                ' parses.
                mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName) & " = '" & _
                    Replace(Me.cboOwnerName.Text, "'", "''") & "' "
                ' The second string wraps the same escaped text in % on both sides, so a row
                ' matches when the column contains the text anywhere.
                mstrSecondSearchCriteria = mstrSecondSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName) & " LIKE '%" & _
                    Replace(Me.cboOwnerName.Text, "'", "''") & "%' "
                'history lists for Owner Name
                If Not cboOwnerName.Items.Contains(cboOwnerName.Text) Then
                    cboOwnerName.Items.Add(cboOwnerName.Text)
                End If
            End If

            'Index 1
            If cboIndex1.Text <> String.Empty Then
                If mstrFirstSearchCriteria <> String.Empty Then
                    mstrFirstSearchCriteria = mstrFirstSearchCriteria & mstrOR
                End If
                If mstrSecondSearchCriteria <> String.Empty Then
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & mstrOR
                End If
                ' Index 1 filters the IndexLevel1 column. Index 2 and Index 3 below follow the
                ' same pattern with IndexLevel2 and IndexLevel3.
                mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1) & " = '" & _
                    Replace(Me.cboIndex1.Text, "'", "''") & "' "
                mstrSecondSearchCriteria = mstrSecondSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1) & " LIKE '%" & _
                    Replace(Me.cboIndex1.Text, "'", "''") & "%' "
                'history lists for Index 1
                If Not cboIndex1.Items.Contains(cboIndex1.Text) Then
                    cboIndex1.Items.Add(cboIndex1.Text)
                End If
            End If

            'Index 2
            If cboIndex2.Text <> String.Empty Then
                If mstrFirstSearchCriteria <> String.Empty Then
                    mstrFirstSearchCriteria = mstrFirstSearchCriteria & mstrOR
                End If
                If mstrSecondSearchCriteria <> String.Empty Then
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & mstrOR
                End If
                mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2) & " = '" & _
                    Replace(Me.cboIndex2.Text, "'", "''") & "' "
                mstrSecondSearchCriteria = mstrSecondSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2) & " LIKE '%" & _
                    Replace(Me.cboIndex2.Text, "'", "''") & "%' "
                'history lists for Index 2
                If Not cboIndex2.Items.Contains(cboIndex2.Text) Then
                    cboIndex2.Items.Add(cboIndex2.Text)
                End If
            End If

            'Index 3
            If cboIndex3.Text <> String.Empty Then
                If mstrFirstSearchCriteria <> String.Empty Then
                    mstrFirstSearchCriteria = mstrFirstSearchCriteria & mstrOR
                End If
                If mstrSecondSearchCriteria <> String.Empty Then
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & mstrOR
                End If
                mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3) & " = '" & _
                    Replace(Me.cboIndex3.Text, "'", "''") & "' "
                mstrSecondSearchCriteria = mstrSecondSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3) & " LIKE '%" & _
                    Replace(Me.cboIndex3.Text, "'", "''") & "%' "
                'history lists for Index 3
                If Not cboIndex3.Items.Contains(cboIndex3.Text) Then
                    cboIndex3.Items.Add(cboIndex3.Text)
                End If
            End If

            'Document Name
            If cboDocumentName.Text <> String.Empty Then
                If mstrFirstSearchCriteria <> String.Empty Then
                    mstrFirstSearchCriteria = mstrFirstSearchCriteria & mstrOR
                End If
                If mstrSecondSearchCriteria <> String.Empty Then
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & mstrOR
                End If
                ' Document Name filters the Name column, with the same exact and contains pair as
                ' the index fields.
                mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name) & " = '" & _
                    Replace(Me.cboDocumentName.Text, "'", "''") & "' "
                mstrSecondSearchCriteria = mstrSecondSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name) & " LIKE '%" & _
                    Replace(Me.cboDocumentName.Text, "'", "''") & "%' "
                'history lists for Document Name
                If Not cboDocumentName.Items.Contains(cboDocumentName.Text) Then
                    cboDocumentName.Items.Add(cboDocumentName.Text)
                End If
            End If

            'Document Date
            If cboDocumentDateFrom.Text <> String.Empty Or cboDocumentDateTo.Text <> String.Empty Then
                If mstrFirstSearchCriteria <> String.Empty Then
                    mstrFirstSearchCriteria = mstrFirstSearchCriteria & mstrOR
                End If
                If mstrSecondSearchCriteria <> String.Empty Then
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & mstrOR
                End If

                ' Taken after the separator is added, so Mid later copies the date clause without
                ' the separator. Suppose the first string is 16 characters long at this point. The
                ' start is then 17, and Mid from 17 returns just the text appended below.
                mintDateClauseStart = Len(mstrFirstSearchCriteria) + 1
                ' With only From filled, the range is that single day, from 00:00:00 through
                ' 23:59:59. It is not open-ended.
                If Me.cboDocumentDateTo.Text = String.Empty Then
                    ' The literal form depends on the user's data source. Access receives dates
                    ' between # signs in yyyy-MM-dd form. SQL Server receives a quoted yyyyMMdd
                    ' string with a time.
                    Select Case mdsDigiUser.DataSource
                        Case ClsDigiUserDs.DataSourceTypeEnum.Access
                            ' CDate parses the combo text by the current culture. Text it cannot
                            ' read throws here, and the Catch below reports the error.
                            mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " >= #" & _
                                Format(CDate(Me.cboDocumentDateFrom.Text), "yyyy-MM-dd") & " 00:00:00# AND " & _
                                mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " <= #" & Format(CDate(Me.cboDocumentDateFrom.Text), "yyyy-MM-dd") & " 23:59:59# "
                        Case ClsDigiUserDs.DataSourceTypeEnum.SqlServer
                            mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " >= '" & _
                                Format(CDate(Me.cboDocumentDateFrom.Text), "yyyyMMdd") & " 00:00:00' AND " & _
                                mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " <= '" & Format(CDate(Me.cboDocumentDateFrom.Text), "yyyyMMdd") & " 23:59:59' "
                    End Select
                    ' The date clause is copied exactly rather than rebuilt. Dates have no LIKE
                    ' form, so both strings filter dates the same way.
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & Mid(mstrFirstSearchCriteria, mintDateClauseStart)
                ElseIf Me.cboDocumentDateFrom.Text = String.Empty Then
                    Select Case mdsDigiUser.DataSource
                        Case ClsDigiUserDs.DataSourceTypeEnum.Access
                            mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " >= #" & _
                                Format(CDate(Me.cboDocumentDateTo.Text), "yyyy-MM-dd") & " 00:00:00# AND " & _
                                mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " <= #" & Format(CDate(Me.cboDocumentDateTo.Text), "yyyy-MM-dd") & " 23:59:59# "
                        Case ClsDigiUserDs.DataSourceTypeEnum.SqlServer
                            mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " >= '" & _
                                Format(CDate(Me.cboDocumentDateTo.Text), "yyyyMMdd") & " 00:00:00' AND " & _
                                mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " <= '" & Format(CDate(Me.cboDocumentDateTo.Text), "yyyyMMdd") & " 23:59:59' "
                    End Select
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & Mid(mstrFirstSearchCriteria, mintDateClauseStart)
                Else
                    Select Case mdsDigiUser.DataSource
                        Case ClsDigiUserDs.DataSourceTypeEnum.Access
                            mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " >= #" & _
                                Format(CDate(Me.cboDocumentDateFrom.Text), "yyyy-MM-dd") & " 00:00:00# AND " & _
                                mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " <= #" & Format(CDate(Me.cboDocumentDateTo.Text), "yyyy-MM-dd") & " 23:59:59# "
                        Case ClsDigiUserDs.DataSourceTypeEnum.SqlServer
                            mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " >= '" & _
                                Format(CDate(Me.cboDocumentDateFrom.Text), "yyyyMMdd") & " 00:00:00' AND " & _
                                mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " <= '" & Format(CDate(Me.cboDocumentDateTo.Text), "yyyyMMdd") & " 23:59:59' "
                    End Select
                    ' The same Mid copy keeps the second string's date condition identical to the
                    ' first.
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & Mid(mstrFirstSearchCriteria, mintDateClauseStart)
                End If

            End If

            'User Defined 1
            If cboUserDefined1.Text <> String.Empty Then
                If mstrFirstSearchCriteria <> String.Empty Then
                    mstrFirstSearchCriteria = mstrFirstSearchCriteria & mstrOR
                End If
                If mstrSecondSearchCriteria <> String.Empty Then
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & mstrOR
                End If
                ' User Defined 1 filters IndexLevel4. Each following User Defined field moves up
                ' one level, so User Defined 10 filters IndexLevel13.
                mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4) & " = '" & _
                    Replace(Me.cboUserDefined1.Text, "'", "''") & "' "
                mstrSecondSearchCriteria = mstrSecondSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4) & " LIKE '%" & _
                    Replace(Me.cboUserDefined1.Text, "'", "''") & "%' "
                'history lists for User Defined 1
                If Not cboUserDefined1.Items.Contains(cboUserDefined1.Text) Then
                    cboUserDefined1.Items.Add(cboUserDefined1.Text)
                End If
            End If

            'User Defined 2
            If cboUserDefined2.Text <> String.Empty Then
                If mstrFirstSearchCriteria <> String.Empty Then
                    mstrFirstSearchCriteria = mstrFirstSearchCriteria & mstrOR
                End If
                If mstrSecondSearchCriteria <> String.Empty Then
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & mstrOR
                End If
                ' User Defined 2 uses IndexLevel5, with the same quoting, LIKE form and history
                ' update as every text field.
                mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5) & " = '" & _
                    Replace(Me.cboUserDefined2.Text, "'", "''") & "' "
                mstrSecondSearchCriteria = mstrSecondSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5) & " LIKE '%" & _
                    Replace(Me.cboUserDefined2.Text, "'", "''") & "%' "
                'history lists for User Defined 2
                If Not cboUserDefined2.Items.Contains(cboUserDefined2.Text) Then
                    cboUserDefined2.Items.Add(cboUserDefined2.Text)
                End If
            End If

            'User Defined 3
            If cboUserDefined3.Text <> String.Empty Then
                If mstrFirstSearchCriteria <> String.Empty Then
                    mstrFirstSearchCriteria = mstrFirstSearchCriteria & mstrOR
                End If
                If mstrSecondSearchCriteria <> String.Empty Then
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & mstrOR
                End If
                mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6) & " = '" & _
                    Replace(Me.cboUserDefined3.Text, "'", "''") & "' "
                mstrSecondSearchCriteria = mstrSecondSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6) & " LIKE '%" & _
                    Replace(Me.cboUserDefined3.Text, "'", "''") & "%' "
                'history lists for User Defined 3
                If Not cboUserDefined3.Items.Contains(cboUserDefined3.Text) Then
                    cboUserDefined3.Items.Add(cboUserDefined3.Text)
                End If
            End If

            'User Defined 4
            If cboUserDefined4.Text <> String.Empty Then
                If mstrFirstSearchCriteria <> String.Empty Then
                    mstrFirstSearchCriteria = mstrFirstSearchCriteria & mstrOR
                End If
                If mstrSecondSearchCriteria <> String.Empty Then
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & mstrOR
                End If
                mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7) & " = '" & _
                    Replace(Me.cboUserDefined4.Text, "'", "''") & "' "
                mstrSecondSearchCriteria = mstrSecondSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7) & " LIKE '%" & _
                    Replace(Me.cboUserDefined4.Text, "'", "''") & "%' "
                'history lists for User Defined 4
                If Not cboUserDefined4.Items.Contains(cboUserDefined4.Text) Then
                    cboUserDefined4.Items.Add(cboUserDefined4.Text)
                End If
            End If

            'User Defined 5
            If cboUserDefined5.Text <> String.Empty Then
                If mstrFirstSearchCriteria <> String.Empty Then
                    mstrFirstSearchCriteria = mstrFirstSearchCriteria & mstrOR
                End If
                If mstrSecondSearchCriteria <> String.Empty Then
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & mstrOR
                End If
                mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8) & " = '" & _
                    Replace(Me.cboUserDefined5.Text, "'", "''") & "' "
                mstrSecondSearchCriteria = mstrSecondSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8) & " LIKE '%" & _
                    Replace(Me.cboUserDefined5.Text, "'", "''") & "%' "
                'history lists for User Defined 5
                If Not cboUserDefined5.Items.Contains(cboUserDefined5.Text) Then
                    cboUserDefined5.Items.Add(cboUserDefined5.Text)
                End If
            End If

            'User Defined 6
            If cboUserDefined6.Text <> String.Empty Then
                If mstrFirstSearchCriteria <> String.Empty Then
                    mstrFirstSearchCriteria = mstrFirstSearchCriteria & mstrOR
                End If
                If mstrSecondSearchCriteria <> String.Empty Then
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & mstrOR
                End If
                mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9) & " = '" & _
                    Replace(Me.cboUserDefined6.Text, "'", "''") & "' "
                mstrSecondSearchCriteria = mstrSecondSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9) & " LIKE '%" & _
                    Replace(Me.cboUserDefined6.Text, "'", "''") & "%' "
                'history lists for User Defined 6
                If Not cboUserDefined6.Items.Contains(cboUserDefined6.Text) Then
                    cboUserDefined6.Items.Add(cboUserDefined6.Text)
                End If
            End If

            'User Defined 7
            If cboUserDefined7.Text <> String.Empty Then
                If mstrFirstSearchCriteria <> String.Empty Then
                    mstrFirstSearchCriteria = mstrFirstSearchCriteria & mstrOR
                End If
                If mstrSecondSearchCriteria <> String.Empty Then
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & mstrOR
                End If
                mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10) & " = '" & _
                    Replace(Me.cboUserDefined7.Text, "'", "''") & "' "
                mstrSecondSearchCriteria = mstrSecondSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10) & " LIKE '%" & _
                    Replace(Me.cboUserDefined7.Text, "'", "''") & "%' "
                'history lists for User Defined 7
                If Not cboUserDefined7.Items.Contains(cboUserDefined7.Text) Then
                    cboUserDefined7.Items.Add(cboUserDefined7.Text)
                End If
            End If

            'User Defined 8
            If cboUserDefined8.Text <> String.Empty Then
                If mstrFirstSearchCriteria <> String.Empty Then
                    mstrFirstSearchCriteria = mstrFirstSearchCriteria & mstrOR
                End If
                If mstrSecondSearchCriteria <> String.Empty Then
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & mstrOR
                End If
                mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11) & " = '" & _
                    Replace(Me.cboUserDefined8.Text, "'", "''") & "' "
                mstrSecondSearchCriteria = mstrSecondSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11) & " LIKE '%" & _
                    Replace(Me.cboUserDefined8.Text, "'", "''") & "%' "
                'history lists for User Defined 8
                If Not cboUserDefined8.Items.Contains(cboUserDefined8.Text) Then
                    cboUserDefined8.Items.Add(cboUserDefined8.Text)
                End If
            End If

            'User Defined 9
            If cboUserDefined9.Text <> String.Empty Then
                If mstrFirstSearchCriteria <> String.Empty Then
                    mstrFirstSearchCriteria = mstrFirstSearchCriteria & mstrOR
                End If
                If mstrSecondSearchCriteria <> String.Empty Then
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & mstrOR
                End If
                mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12) & " = '" & _
                    Replace(Me.cboUserDefined9.Text, "'", "''") & "' "
                mstrSecondSearchCriteria = mstrSecondSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12) & " LIKE '%" & _
                    Replace(Me.cboUserDefined9.Text, "'", "''") & "%' "
                'history lists for User Defined 9
                If Not cboUserDefined9.Items.Contains(cboUserDefined9.Text) Then
                    cboUserDefined9.Items.Add(cboUserDefined9.Text)
                End If
            End If

            'User Defined 10
            If cboUserDefined10.Text <> String.Empty Then
                If mstrFirstSearchCriteria <> String.Empty Then
                    mstrFirstSearchCriteria = mstrFirstSearchCriteria & mstrOR
                End If
                If mstrSecondSearchCriteria <> String.Empty Then
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & mstrOR
                End If
                ' User Defined 10 is the last text field and maps to IndexLevel13, the highest
                ' index column used here.
                mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13) & " = '" & _
                    Replace(Me.cboUserDefined10.Text, "'", "''") & "' "
                mstrSecondSearchCriteria = mstrSecondSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13) & " LIKE '%" & _
                    Replace(Me.cboUserDefined10.Text, "'", "''") & "%' "
                'history lists for User Defined 10
                If Not cboUserDefined10.Items.Contains(cboUserDefined10.Text) Then
                    cboUserDefined10.Items.Add(cboUserDefined10.Text)
                End If
            End If

            'Created Date
            If cboCreatedDateFrom.Text <> String.Empty Or cboCreatedDateTo.Text <> String.Empty Then
                If mstrFirstSearchCriteria <> String.Empty Then
                    mstrFirstSearchCriteria = mstrFirstSearchCriteria & mstrOR
                End If
                If mstrSecondSearchCriteria <> String.Empty Then
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & mstrOR
                End If

                ' The start position is measured after this block's separator, as in the Document
                ' Date block, so only the CreatedOn clause is copied.
                mintDateClauseStart = Len(mstrFirstSearchCriteria) + 1
                If Me.cboCreatedDateTo.Text = String.Empty Then
                    Select Case mdsDigiUser.DataSource
                        Case ClsDigiUserDs.DataSourceTypeEnum.Access
                            mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " >= #" & _
                                Format(CDate(Me.cboCreatedDateFrom.Text), "yyyy-MM-dd") & " 00:00:00# AND " & _
                                mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " <= #" & Format(CDate(Me.cboCreatedDateFrom.Text), "yyyy-MM-dd") & " 23:59:59# "
                        Case ClsDigiUserDs.DataSourceTypeEnum.SqlServer
                            mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " >= '" & _
                                Format(CDate(Me.cboCreatedDateFrom.Text), "yyyyMMdd") & " 00:00:00' AND " & _
                                mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " <= '" & Format(CDate(Me.cboCreatedDateFrom.Text), "yyyyMMdd") & " 23:59:59' "
                    End Select
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & Mid(mstrFirstSearchCriteria, mintDateClauseStart)
                ElseIf Me.cboCreatedDateFrom.Text = String.Empty Then
                    Select Case mdsDigiUser.DataSource
                        Case ClsDigiUserDs.DataSourceTypeEnum.Access
                            mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " >= #" & _
                                Format(CDate(Me.cboCreatedDateTo.Text), "yyyy-MM-dd") & " 00:00:00# AND " & _
                                mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " <= #" & Format(CDate(Me.cboCreatedDateTo.Text), "yyyy-MM-dd") & " 23:59:59# "
                        Case ClsDigiUserDs.DataSourceTypeEnum.SqlServer
                            mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " >= '" & _
                                Format(CDate(Me.cboCreatedDateTo.Text), "yyyyMMdd") & " 00:00:00' AND " & _
                                mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " <= '" & Format(CDate(Me.cboCreatedDateTo.Text), "yyyyMMdd") & " 23:59:59' "
                    End Select
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & Mid(mstrFirstSearchCriteria, mintDateClauseStart)
                Else
                    Select Case mdsDigiUser.DataSource
                        Case ClsDigiUserDs.DataSourceTypeEnum.Access
                            mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " >= #" & _
                                Format(CDate(Me.cboCreatedDateFrom.Text), "yyyy-MM-dd") & " 00:00:00# AND " & _
                                mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " <= #" & Format(CDate(Me.cboCreatedDateTo.Text), "yyyy-MM-dd") & " 23:59:59# "
                        Case ClsDigiUserDs.DataSourceTypeEnum.SqlServer
                            mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " >= '" & _
                                Format(CDate(Me.cboCreatedDateFrom.Text), "yyyyMMdd") & " 00:00:00' AND " & _
                                mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " <= '" & Format(CDate(Me.cboCreatedDateTo.Text), "yyyyMMdd") & " 23:59:59' "
                    End Select
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & Mid(mstrFirstSearchCriteria, mintDateClauseStart)
                End If

            End If

            'Last Modified Date
            If cboLastModifiedDateFrom.Text <> String.Empty Or cboLastModifiedDateTo.Text <> String.Empty Then
                If mstrFirstSearchCriteria <> String.Empty Then
                    mstrFirstSearchCriteria = mstrFirstSearchCriteria & mstrOR
                End If
                If mstrSecondSearchCriteria <> String.Empty Then
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & mstrOR
                End If

                ' The start position is measured again here, because earlier clauses have made the
                ' first string longer.
                mintDateClauseStart = Len(mstrFirstSearchCriteria) + 1
                If Me.cboLastModifiedDateTo.Text = String.Empty Then
                    Select Case mdsDigiUser.DataSource
                        Case ClsDigiUserDs.DataSourceTypeEnum.Access
                            mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " >= #" & _
                                Format(CDate(Me.cboLastModifiedDateFrom.Text), "yyyy-MM-dd") & " 00:00:00# AND " & _
                                mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " <= #" & Format(CDate(Me.cboLastModifiedDateFrom.Text), "yyyy-MM-dd") & " 23:59:59# "
                        Case ClsDigiUserDs.DataSourceTypeEnum.SqlServer
                            mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " >= '" & _
                                Format(CDate(Me.cboLastModifiedDateFrom.Text), "yyyyMMdd") & " 00:00:00' AND " & _
                                mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " <= '" & Format(CDate(Me.cboLastModifiedDateFrom.Text), "yyyyMMdd") & " 23:59:59' "
                    End Select
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & Mid(mstrFirstSearchCriteria, mintDateClauseStart)
                ElseIf Me.cboLastModifiedDateFrom.Text = String.Empty Then
                    Select Case mdsDigiUser.DataSource
                        Case ClsDigiUserDs.DataSourceTypeEnum.Access
                            mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " >= #" & _
                                Format(CDate(Me.cboLastModifiedDateTo.Text), "yyyy-MM-dd") & " 00:00:00# AND " & _
                                mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " <= #" & Format(CDate(Me.cboLastModifiedDateTo.Text), "yyyy-MM-dd") & " 23:59:59# "
                        Case ClsDigiUserDs.DataSourceTypeEnum.SqlServer
                            mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " >= '" & _
                                Format(CDate(Me.cboLastModifiedDateTo.Text), "yyyyMMdd") & " 00:00:00' AND " & _
                                mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " <= '" & Format(CDate(Me.cboLastModifiedDateTo.Text), "yyyyMMdd") & " 23:59:59' "
                    End Select
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & Mid(mstrFirstSearchCriteria, mintDateClauseStart)
                Else
                    Select Case mdsDigiUser.DataSource
                        Case ClsDigiUserDs.DataSourceTypeEnum.Access
                            mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " >= #" & _
                                Format(CDate(Me.cboLastModifiedDateFrom.Text), "yyyy-MM-dd") & " 00:00:00# AND " & _
                                mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " <= #" & Format(CDate(Me.cboLastModifiedDateTo.Text), "yyyy-MM-dd") & " 23:59:59# "
                        Case ClsDigiUserDs.DataSourceTypeEnum.SqlServer
                            mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " >= '" & _
                                Format(CDate(Me.cboLastModifiedDateFrom.Text), "yyyyMMdd") & " 00:00:00' AND " & _
                                mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " <= '" & Format(CDate(Me.cboLastModifiedDateTo.Text), "yyyyMMdd") & " 23:59:59' "
                    End Select
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & Mid(mstrFirstSearchCriteria, mintDateClauseStart)
                End If

            End If

            ' Search within limits the results to documents already in the list, so a new search
            ' can narrow the previous result.
            If Me.chkSearchWithin.Checked = True Then
                ' With an empty list, no restriction is added, even when the box is checked. The
                ' search then covers everything the field clauses match.
                If Me.lstvwDocument.Items.Count > 0 Then
                    ' Every item in the list is included, checked or not. SubItems(1) is the
                    ' RecNum column filled by DisplayDigiDocumentData.
                    For mintDocument = 0 To Me.lstvwDocument.Items.Count - 1
                        ' The IDs are joined with ", " and inserted without quotes. Three items
                        ' with RecNum 5, 9 and 12 give "5, 9, 12".
                        mstrDocumentID = mstrDocumentID & Me.lstvwDocument.Items.Item(mintDocument).SubItems.Item(1).Text
                        If mintDocument <> Me.lstvwDocument.Items.Count - 1 Then
                            mstrDocumentID = mstrDocumentID & ", "
                        End If
                    Next
                    ' The field clauses are placed in parentheses before the IN clause is joined
                    ' on. A result looks like "(A AND B ) AND RecNum IN (5, 9, 12) ".
                    If mstrFirstSearchCriteria <> String.Empty Then
                        mstrFirstSearchCriteria = "(" & mstrFirstSearchCriteria
                        mstrFirstSearchCriteria = mstrFirstSearchCriteria & ") "
                        mstrFirstSearchCriteria = mstrFirstSearchCriteria & mstrAND
                    End If
                    ' When no field is filled, this is skipped and the string holds only the IN
                    ' clause.
                    If mstrSecondSearchCriteria <> String.Empty Then
                        mstrSecondSearchCriteria = "(" & mstrSecondSearchCriteria
                        mstrSecondSearchCriteria = mstrSecondSearchCriteria & ") "
                        mstrSecondSearchCriteria = mstrSecondSearchCriteria & mstrAND
                    End If
                    ' Both strings receive the same IN clause, so exact and contains searches are
                    ' limited to the same set of documents.
                    mstrFirstSearchCriteria = mstrFirstSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum) & " IN (" & _
                        mstrDocumentID & ") "
                    mstrSecondSearchCriteria = mstrSecondSearchCriteria & mdsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum) & " IN (" & _
                        mstrDocumentID & ") "
                End If
            End If

            ' The caller's variables are set only here, at the end. An exception in any block
            ' leaves them as they were before the call. When nothing is filled and search within
            ' adds nothing, both come back as Nothing.
            vstrFirstSearchCriteria = mstrFirstSearchCriteria
            vstrSecondSearchCriteria = mstrSecondSearchCriteria

        Catch ex As Exception
            ' Errors are reported to the user and not rethrown. After a failure, the caller can
            ' tell only by its own variables staying unchanged.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Restores the cursor set at the start, whether the build succeeded or the Catch ran.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

End Class
