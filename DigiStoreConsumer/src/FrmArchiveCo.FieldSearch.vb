Option Strict On
Option Explicit On 

Imports DigiStore.DataSets
Imports DigiStore.Imaging.FileTypeFunctions
Imports DigiStore.Resources.BaseFormResources
Imports DigiStore.Resources.FrmDocumentResources
Imports DigiStore.Resources.FrmLoginResources

Partial Friend Class FrmArchiveCo
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Generates search criteria by field
    ''' </summary>
    ''' <param name="vstrFirstSearchCriteria">First search criteria</param>
    ''' <param name="vstrSecondSearchCriteria">Second search criteria</param>
    Private Sub GenerateSearchCriteriaByField(ByRef vstrFirstSearchCriteria As String, ByRef vstrSecondSearchCriteria As String)
        Dim dsDocument As ClsDocumentDs
        ' Two filters are built side by side. The first requires exact equality on every filled
        ' text field; the second matches the same text anywhere in the column with LIKE '%text%'.
        ' Both join their clauses with OR, so a document qualifies when any single filled field
        ' matches. Date clauses are the same in both filters.
        Dim strFirstCriteria As String
        Dim strSecondCriteria As String
        ' Both separators carry their own surrounding spaces, so they can be appended straight
        ' after a clause, which itself ends in a space.
        Dim strOr As String
        Dim strAnd As String
        Dim i As Integer
        ' Collects the RecNum values of the listed documents as a comma-separated list, for
        ' example "5, 9, 12". It is used only when searching within the current results.
        Dim strDocumentList As String
        ' Records where the current date clause begins in the first filter, so that exact clause
        ' can be copied into the second filter afterwards.
        Dim intDateStart As Integer

        Try
            ' The wait cursor stays up for the whole build, and the Finally block restores the
            ' default cursor even when a date fails to parse.
            Cursor.Current = Cursors.WaitCursor
            ' The dataset is created only to turn ClsDocumentDs.ColumnNameEnum values into column
            ' names through GetColumnName; no rows are read from it here.
            dsDocument = New ClsDocumentDs
            strOr = " OR "
            strAnd = " AND "

            ' Every text field follows the same steps. It is skipped when blank. Otherwise an OR
            ' is prefixed if the filter already holds a clause, and then an equality clause and a
            ' LIKE clause are appended. Both criteria start as Nothing, which VB compares equal to
            ' String.Empty, so the first filled field gets no leading OR.
            If cboOwnerName.Text <> String.Empty Then
                ' The separator goes in front of the new clause rather than after it, so the chain
                ' never ends with a trailing OR.
                If strFirstCriteria <> String.Empty Then strFirstCriteria &= strOr
                If strSecondCriteria <> String.Empty Then strSecondCriteria &= strOr

                ' Each single quote in the typed text is doubled so the value stays inside its SQL
                ' string literal; for example, the text it's becomes 'it''s'.
                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName) & " = '" & Replace(cboOwnerName.Text, "'", "''") & "' "
                ' With wildcards on both sides, the second filter matches the typed text as a
                ' substring. Any percent or underscore the user types also acts as a LIKE
                ' wildcard, because only quotes are escaped.
                strSecondCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName) & " LIKE '%" & Replace(cboOwnerName.Text, "'", "''") & "%' "
                ' Typed values are remembered in the combo's drop-down list so they can be picked
                ' again, and Contains stops the same text from being added twice. The item is
                ' added before any date is parsed, so it stays in the list even if a later date
                ' makes the build fail.
                If Not cboOwnerName.Items.Contains(cboOwnerName.Text) Then cboOwnerName.Items.Add(cboOwnerName.Text)
            End If

            ' The index fields repeat the same pattern, each bound to its own IndexLevel column.
            If cboIndex1.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then strFirstCriteria &= strOr
                If strSecondCriteria <> String.Empty Then strSecondCriteria &= strOr

                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1) & " = '" & Replace(cboIndex1.Text, "'", "''") & "' "
                strSecondCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1) & " LIKE '%" & Replace(cboIndex1.Text, "'", "''") & "%' "
                If Not cboIndex1.Items.Contains(cboIndex1.Text) Then cboIndex1.Items.Add(cboIndex1.Text)
            End If

            If cboIndex2.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then strFirstCriteria &= strOr
                If strSecondCriteria <> String.Empty Then strSecondCriteria &= strOr

                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2) & " = '" & Replace(cboIndex2.Text, "'", "''") & "' "
                strSecondCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2) & " LIKE '%" & Replace(cboIndex2.Text, "'", "''") & "%' "
                If Not cboIndex2.Items.Contains(cboIndex2.Text) Then cboIndex2.Items.Add(cboIndex2.Text)
            End If

            If cboIndex3.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then strFirstCriteria &= strOr
                If strSecondCriteria <> String.Empty Then strSecondCriteria &= strOr

                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3) & " = '" & Replace(cboIndex3.Text, "'", "''") & "' "
                strSecondCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3) & " LIKE '%" & Replace(cboIndex3.Text, "'", "''") & "%' "
                If Not cboIndex3.Items.Contains(cboIndex3.Text) Then cboIndex3.Items.Add(cboIndex3.Text)
            End If

            ' The document name is matched against the Name column with the same
            ' exact-and-substring pair.
            If cboDocumentName.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then strFirstCriteria &= strOr
                If strSecondCriteria <> String.Empty Then strSecondCriteria &= strOr

                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name) & " = '" & Replace(cboDocumentName.Text, "'", "''") & "' "
                strSecondCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name) & " LIKE '%" & Replace(cboDocumentName.Text, "'", "''") & "%' "
                If Not cboDocumentName.Items.Contains(cboDocumentName.Text) Then cboDocumentName.Items.Add(cboDocumentName.Text)
            End If

            ' A date range is added when either bound is filled. With only one bound, the search
            ' covers that single calendar day; with both, it runs from the start of the From day
            ' to the end of the To day. Dates never use LIKE, so one identical clause goes into
            ' both filters.
            If cboDocumentDateFrom.Text <> String.Empty Or cboDocumentDateTo.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then strFirstCriteria &= strOr
                If strSecondCriteria <> String.Empty Then strSecondCriteria &= strOr
                ' The length is taken after the OR has been appended, so Mid(..., intDateStart +
                ' 1) later returns just the date clause. For example, if the first filter reads
                ' "Name = 'x'  OR " (15 characters), the clause starts at character 16. The offset
                ' is measured on the first filter only, because the second filter has a different
                ' length after its LIKE clauses.
                intDateStart = Len(strFirstCriteria)

                ' Only From is filled, so both bounds come from the From date, giving a one-day
                ' window.
                If cboDocumentDateTo.Text = String.Empty Then
                    ' The date literal syntax depends on the data source. Access expects
                    ' #yyyy-MM-dd hh:mm:ss#, while SQL Server gets a quoted 'yyyyMMdd hh:mm:ss'
                    ' string; SQL Server reads this unseparated form the same way whatever its
                    ' language setting.
                    Select Case mdsDigiUser.DataSource
                        Case ClsDigiUserDs.DataSourceTypeEnum.Access
                            ' CDate parses the combo text using the current culture and throws on
                            ' text it cannot read, which sends the whole build to the Catch block.
                            ' The upper bound of 23:59:59 includes the day up to its last whole
                            ' second.
                            strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " >= #" & Format(CDate(cboDocumentDateFrom.Text), "yyyy-MM-dd") & " 00:00:00# AND " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " <= #" & Format(CDate(cboDocumentDateFrom.Text), "yyyy-MM-dd") & " 23:59:59# "
                        Case ClsDigiUserDs.DataSourceTypeEnum.SqlServer
                            strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " >= '" & Format(CDate(cboDocumentDateFrom.Text), "yyyyMMdd") & " 00:00:00' AND " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " <= '" & Format(CDate(cboDocumentDateFrom.Text), "yyyyMMdd") & " 23:59:59' "
                    End Select
                    ' Appends the clause just written to the first filter onto the end of the
                    ' second filter.
                    strSecondCriteria &= Mid(strFirstCriteria, intDateStart + 1)
                Else
                    ' Only To is filled, so the one-day window is taken from the To date instead.
                    If cboDocumentDateFrom.Text = String.Empty Then
                        Select Case mdsDigiUser.DataSource
                            Case ClsDigiUserDs.DataSourceTypeEnum.Access
                                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " >= #" & Format(CDate(cboDocumentDateTo.Text), "yyyy-MM-dd") & " 00:00:00# AND " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " <= #" & Format(CDate(cboDocumentDateTo.Text), "yyyy-MM-dd") & " 23:59:59# "
                            Case ClsDigiUserDs.DataSourceTypeEnum.SqlServer
                                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " >= '" & Format(CDate(cboDocumentDateTo.Text), "yyyyMMdd") & " 00:00:00' AND " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " <= '" & Format(CDate(cboDocumentDateTo.Text), "yyyyMMdd") & " 23:59:59' "
                        End Select
                        strSecondCriteria &= Mid(strFirstCriteria, intDateStart + 1)
                    Else
                        ' Both bounds are filled, so the window opens at midnight on the From date
                        ' and closes at 23:59:59 on the To date. If From is later than To, the two
                        ' conditions cannot both hold and the clause matches nothing.
                        Select Case mdsDigiUser.DataSource
                            Case ClsDigiUserDs.DataSourceTypeEnum.Access
                                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " >= #" & Format(CDate(cboDocumentDateFrom.Text), "yyyy-MM-dd") & " 00:00:00# AND " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " <= #" & Format(CDate(cboDocumentDateTo.Text), "yyyy-MM-dd") & " 23:59:59# "
                            Case ClsDigiUserDs.DataSourceTypeEnum.SqlServer
                                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " >= '" & Format(CDate(cboDocumentDateFrom.Text), "yyyyMMdd") & " 00:00:00' AND " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentDate) & " <= '" & Format(CDate(cboDocumentDateTo.Text), "yyyyMMdd") & " 23:59:59' "
                        End Select
                        ' This copy uses the same offset logic as the single-day branches, so the
                        ' second filter ends with the same range.
                        strSecondCriteria &= Mid(strFirstCriteria, intDateStart + 1)
                    End If
                End If
            End If

            ' The user-defined fields map in order onto IndexLevel4 through IndexLevel13, so
            ' user-defined field n uses column IndexLevel(n + 3).
            If cboUserDefined1.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then strFirstCriteria &= strOr
                If strSecondCriteria <> String.Empty Then strSecondCriteria &= strOr

                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4) & " = '" & Replace(cboUserDefined1.Text, "'", "''") & "' "
                strSecondCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4) & " LIKE '%" & Replace(cboUserDefined1.Text, "'", "''") & "%' "
                If Not cboUserDefined1.Items.Contains(cboUserDefined1.Text) Then cboUserDefined1.Items.Add(cboUserDefined1.Text)
            End If

            If cboUserDefined2.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then strFirstCriteria &= strOr
                If strSecondCriteria <> String.Empty Then strSecondCriteria &= strOr

                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5) & " = '" & Replace(cboUserDefined2.Text, "'", "''") & "' "
                strSecondCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5) & " LIKE '%" & Replace(cboUserDefined2.Text, "'", "''") & "%' "
                If Not cboUserDefined2.Items.Contains(cboUserDefined2.Text) Then cboUserDefined2.Items.Add(cboUserDefined2.Text)
            End If

            If cboUserDefined3.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then strFirstCriteria &= strOr
                If strSecondCriteria <> String.Empty Then strSecondCriteria &= strOr

                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6) & " = '" & Replace(cboUserDefined3.Text, "'", "''") & "' "
                strSecondCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6) & " LIKE '%" & Replace(cboUserDefined3.Text, "'", "''") & "%' "
                If Not cboUserDefined3.Items.Contains(cboUserDefined3.Text) Then cboUserDefined3.Items.Add(cboUserDefined3.Text)
            End If

            If cboUserDefined4.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then strFirstCriteria &= strOr
                If strSecondCriteria <> String.Empty Then strSecondCriteria &= strOr

                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7) & " = '" & Replace(cboUserDefined4.Text, "'", "''") & "' "
                strSecondCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7) & " LIKE '%" & Replace(cboUserDefined4.Text, "'", "''") & "%' "
                If Not cboUserDefined4.Items.Contains(cboUserDefined4.Text) Then cboUserDefined4.Items.Add(cboUserDefined4.Text)
            End If

            If cboUserDefined5.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then strFirstCriteria &= strOr
                If strSecondCriteria <> String.Empty Then strSecondCriteria &= strOr

                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8) & " = '" & Replace(cboUserDefined5.Text, "'", "''") & "' "
                strSecondCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8) & " LIKE '%" & Replace(cboUserDefined5.Text, "'", "''") & "%' "
                If Not cboUserDefined5.Items.Contains(cboUserDefined5.Text) Then cboUserDefined5.Items.Add(cboUserDefined5.Text)
            End If

            If cboUserDefined6.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then strFirstCriteria &= strOr
                If strSecondCriteria <> String.Empty Then strSecondCriteria &= strOr

                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9) & " = '" & Replace(cboUserDefined6.Text, "'", "''") & "' "
                strSecondCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9) & " LIKE '%" & Replace(cboUserDefined6.Text, "'", "''") & "%' "
                If Not cboUserDefined6.Items.Contains(cboUserDefined6.Text) Then cboUserDefined6.Items.Add(cboUserDefined6.Text)
            End If

            If cboUserDefined7.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then strFirstCriteria &= strOr
                If strSecondCriteria <> String.Empty Then strSecondCriteria &= strOr

                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10) & " = '" & Replace(cboUserDefined7.Text, "'", "''") & "' "
                strSecondCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10) & " LIKE '%" & Replace(cboUserDefined7.Text, "'", "''") & "%' "
                If Not cboUserDefined7.Items.Contains(cboUserDefined7.Text) Then cboUserDefined7.Items.Add(cboUserDefined7.Text)
            End If

            If cboUserDefined8.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then strFirstCriteria &= strOr
                If strSecondCriteria <> String.Empty Then strSecondCriteria &= strOr

                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11) & " = '" & Replace(cboUserDefined8.Text, "'", "''") & "' "
                strSecondCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11) & " LIKE '%" & Replace(cboUserDefined8.Text, "'", "''") & "%' "
                If Not cboUserDefined8.Items.Contains(cboUserDefined8.Text) Then cboUserDefined8.Items.Add(cboUserDefined8.Text)
            End If

            If cboUserDefined9.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then strFirstCriteria &= strOr
                If strSecondCriteria <> String.Empty Then strSecondCriteria &= strOr

                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12) & " = '" & Replace(cboUserDefined9.Text, "'", "''") & "' "
                strSecondCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12) & " LIKE '%" & Replace(cboUserDefined9.Text, "'", "''") & "%' "
                If Not cboUserDefined9.Items.Contains(cboUserDefined9.Text) Then cboUserDefined9.Items.Add(cboUserDefined9.Text)
            End If

            If cboUserDefined10.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then strFirstCriteria &= strOr
                If strSecondCriteria <> String.Empty Then strSecondCriteria &= strOr

                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13) & " = '" & Replace(cboUserDefined10.Text, "'", "''") & "' "
                strSecondCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13) & " LIKE '%" & Replace(cboUserDefined10.Text, "'", "''") & "%' "
                If Not cboUserDefined10.Items.Contains(cboUserDefined10.Text) Then cboUserDefined10.Items.Add(cboUserDefined10.Text)
            End If

            ' The creation-date range is built exactly like the document-date range, but on the
            ' CreatedOn column, with the same one-day and two-bound rules.
            If cboCreatedDateFrom.Text <> String.Empty Or cboCreatedDateTo.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then strFirstCriteria &= strOr
                If strSecondCriteria <> String.Empty Then strSecondCriteria &= strOr
                ' Taken afresh for this block's clause, after this block's own OR has been
                ' appended; the earlier date block's offset is no longer needed.
                intDateStart = Len(strFirstCriteria)

                If cboCreatedDateTo.Text = String.Empty Then
                    Select Case mdsDigiUser.DataSource
                        Case ClsDigiUserDs.DataSourceTypeEnum.Access
                            strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " >= #" & Format(CDate(cboCreatedDateFrom.Text), "yyyy-MM-dd") & " 00:00:00# AND " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " <= #" & Format(CDate(cboCreatedDateFrom.Text), "yyyy-MM-dd") & " 23:59:59# "
                        Case ClsDigiUserDs.DataSourceTypeEnum.SqlServer
                            strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " >= '" & Format(CDate(cboCreatedDateFrom.Text), "yyyyMMdd") & " 00:00:00' AND " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " <= '" & Format(CDate(cboCreatedDateFrom.Text), "yyyyMMdd") & " 23:59:59' "
                    End Select
                    strSecondCriteria &= Mid(strFirstCriteria, intDateStart + 1)
                Else
                    If cboCreatedDateFrom.Text = String.Empty Then
                        Select Case mdsDigiUser.DataSource
                            Case ClsDigiUserDs.DataSourceTypeEnum.Access
                                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " >= #" & Format(CDate(cboCreatedDateTo.Text), "yyyy-MM-dd") & " 00:00:00# AND " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " <= #" & Format(CDate(cboCreatedDateTo.Text), "yyyy-MM-dd") & " 23:59:59# "
                            Case ClsDigiUserDs.DataSourceTypeEnum.SqlServer
                                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " >= '" & Format(CDate(cboCreatedDateTo.Text), "yyyyMMdd") & " 00:00:00' AND " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " <= '" & Format(CDate(cboCreatedDateTo.Text), "yyyyMMdd") & " 23:59:59' "
                        End Select
                        strSecondCriteria &= Mid(strFirstCriteria, intDateStart + 1)
                    Else
                        Select Case mdsDigiUser.DataSource
                            Case ClsDigiUserDs.DataSourceTypeEnum.Access
                                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " >= #" & Format(CDate(cboCreatedDateFrom.Text), "yyyy-MM-dd") & " 00:00:00# AND " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " <= #" & Format(CDate(cboCreatedDateTo.Text), "yyyy-MM-dd") & " 23:59:59# "
                            Case ClsDigiUserDs.DataSourceTypeEnum.SqlServer
                                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " >= '" & Format(CDate(cboCreatedDateFrom.Text), "yyyyMMdd") & " 00:00:00' AND " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.CreatedOn) & " <= '" & Format(CDate(cboCreatedDateTo.Text), "yyyyMMdd") & " 23:59:59' "
                        End Select
                        strSecondCriteria &= Mid(strFirstCriteria, intDateStart + 1)
                    End If
                End If
            End If

            ' The last-modified range follows the same rules as the other two date ranges, on the
            ' ModifiedOn column.
            If cboLastModifiedDateFrom.Text <> String.Empty Or cboLastModifiedDateTo.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then strFirstCriteria &= strOr
                If strSecondCriteria <> String.Empty Then strSecondCriteria &= strOr
                ' As with the other ranges, this offset marks where the new clause starts so Mid
                ' can copy only this clause.
                intDateStart = Len(strFirstCriteria)

                If cboLastModifiedDateTo.Text = String.Empty Then
                    Select Case mdsDigiUser.DataSource
                        Case ClsDigiUserDs.DataSourceTypeEnum.Access
                            strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " >= #" & Format(CDate(cboLastModifiedDateFrom.Text), "yyyy-MM-dd") & " 00:00:00# AND " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " <= #" & Format(CDate(cboLastModifiedDateFrom.Text), "yyyy-MM-dd") & " 23:59:59# "
                        Case ClsDigiUserDs.DataSourceTypeEnum.SqlServer
                            strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " >= '" & Format(CDate(cboLastModifiedDateFrom.Text), "yyyyMMdd") & " 00:00:00' AND " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " <= '" & Format(CDate(cboLastModifiedDateFrom.Text), "yyyyMMdd") & " 23:59:59' "
                    End Select
                    strSecondCriteria &= Mid(strFirstCriteria, intDateStart + 1)
                Else
                    If cboLastModifiedDateFrom.Text = String.Empty Then
                        Select Case mdsDigiUser.DataSource
                            Case ClsDigiUserDs.DataSourceTypeEnum.Access
                                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " >= #" & Format(CDate(cboLastModifiedDateTo.Text), "yyyy-MM-dd") & " 00:00:00# AND " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " <= #" & Format(CDate(cboLastModifiedDateTo.Text), "yyyy-MM-dd") & " 23:59:59# "
                            Case ClsDigiUserDs.DataSourceTypeEnum.SqlServer
                                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " >= '" & Format(CDate(cboLastModifiedDateTo.Text), "yyyyMMdd") & " 00:00:00' AND " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " <= '" & Format(CDate(cboLastModifiedDateTo.Text), "yyyyMMdd") & " 23:59:59' "
                        End Select
                        strSecondCriteria &= Mid(strFirstCriteria, intDateStart + 1)
                    Else
                        Select Case mdsDigiUser.DataSource
                            Case ClsDigiUserDs.DataSourceTypeEnum.Access
                                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " >= #" & Format(CDate(cboLastModifiedDateFrom.Text), "yyyy-MM-dd") & " 00:00:00# AND " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " <= #" & Format(CDate(cboLastModifiedDateTo.Text), "yyyy-MM-dd") & " 23:59:59# "
                            Case ClsDigiUserDs.DataSourceTypeEnum.SqlServer
                                strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " >= '" & Format(CDate(cboLastModifiedDateFrom.Text), "yyyyMMdd") & " 00:00:00' AND " & dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " <= '" & Format(CDate(cboLastModifiedDateTo.Text), "yyyyMMdd") & " 23:59:59' "
                        End Select
                        strSecondCriteria &= Mid(strFirstCriteria, intDateStart + 1)
                    End If
                End If
            End If

            ' Searching within narrows the new search to the documents currently shown in the list
            ' view. With an empty list the checkbox has no effect, and the search covers
            ' everything the field criteria match.
            If chkSearchWithin.Checked = True Then
                If lstvwDocument.Items.Count > 0 Then
                    For i = 0 To lstvwDocument.Items.Count - 1
                        ' The subitem index comes from DocumentListViewColumnEnum.RecNum. The
                        ' values are inserted without quotes, so the IN list treats them as
                        ' numbers.
                        strDocumentList &= lstvwDocument.Items(i).SubItems(DocumentListViewColumnEnum.RecNum).Text
                        ' The comma is left out after the last item, so three rows give "5, 9, 12"
                        ' with no trailing separator.
                        If i <> lstvwDocument.Items.Count - 1 Then strDocumentList &= ", "
                    Next i

                    If strFirstCriteria <> String.Empty Then
                        ' The OR chain is wrapped in parentheses because AND binds more tightly
                        ' than OR. Without them, "A OR B AND RecNum IN (...)" would let any
                        ' document matching A through, whether or not it is in the list.
                        strFirstCriteria = "(" & strFirstCriteria
                        strFirstCriteria &= ") "
                        strFirstCriteria &= strAnd
                    End If

                    ' The second filter is wrapped separately because its clauses differ from the
                    ' first filter's, even though the IN list is shared.
                    If strSecondCriteria <> String.Empty Then
                        strSecondCriteria = "(" & strSecondCriteria
                        strSecondCriteria &= ") "
                        strSecondCriteria &= strAnd
                    End If

                    ' When no field was filled, both filters hold only this IN clause, so the
                    ' search returns exactly the documents already listed.
                    strFirstCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum) & " IN (" & strDocumentList & ") "
                    strSecondCriteria &= dsDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum) & " IN (" & strDocumentList & ") "
                End If
            End If

            ' The ByRef outputs are assigned only when every step succeeds; if a date fails to
            ' parse, the caller's variables keep their previous values. With no field filled and
            ' searching within turned off, both are set to Nothing.
            vstrFirstSearchCriteria = strFirstCriteria
            vstrSecondSearchCriteria = strSecondCriteria
        Catch ex As Exception
            ' Any failure, most often combo text that CDate cannot read as a date, is shown in a
            ' message box and not passed on to the caller.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on both the success and the failure path, so the wait cursor set at the start
            ' never stays on.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

End Class
