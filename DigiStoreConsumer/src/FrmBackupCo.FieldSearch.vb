Option Strict Off
Option Explicit On

Partial Friend Class FrmBackupCo
    Inherits System.Windows.Forms.Form

#Region "Methods"

    ''' <summary>
    ''' Fills two filters from the form: the first uses exact matches, the second uses substring
    ''' LIKE matches. Both are passed ByRef and assigned only at the very end, so any exception
    ''' leaves the caller's variables exactly as they were passed in.
    ''' </summary>
    Private Sub GenerateSearchCriteriaByField(ByRef vstrFirstSearchCriteria As String, ByRef vstrSecondSearchCriteria As String)
        ' Every step, including creating the data set and converting dates, sits inside this Try,
        ' so any exception skips the final assignments to the ByRef outputs.
        Try

            ' Finally resets the cursor, so it is restored even when a date fails to convert and
            ' the Catch block runs.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' In this method the data set is used only through GetColumnName, to turn each enum
            ' value into the column name written into the filter. No rows are loaded into it.
            Dim sstrField As DataSets.ClsDocumentDs = New DataSets.ClsDocumentDs
            ' Field clauses are joined with OR, so a row qualifies when any one filled-in field
            ' matches, not all of them.
            Dim sstrOperator As String = " OR "
            ' sstrAddOperator appears only when search within adds the id restriction at the end.
            Dim sstrAddOperator As String = " AND "
            Dim strFirstCriteria As String
            Dim strSecondCriteria As String
            ' strDocumentsId starts as Nothing and, like the criteria, grows by concatenation.
            Dim strDocumentsId As String
            Dim docIdx As Integer
            ' intDateStart holds the length of the first filter just before a date clause is
            ' written, so that clause alone can be copied to the second filter.
            Dim intDateStart As Integer

            ' The criteria locals start as Nothing. VB string comparison treats Nothing as equal
            ' to String.Empty, so the first clause gets no leading OR. Concatenating onto Nothing
            ' also behaves like concatenating onto "".
            If cboOwnerName.Text <> String.Empty Then
                ' Both filters get a clause for each filled-in field, so they become non-empty
                ' together. Each still tests itself before adding OR.
                If strFirstCriteria <> String.Empty Then
                    strFirstCriteria &= sstrOperator
                End If

                ' The second filter is joined with the same OR, so it mirrors the first clause for
                ' clause.
                If strSecondCriteria <> String.Empty Then
                    strSecondCriteria &= sstrOperator
                End If

                ' Single quotes are doubled so the text stays inside the SQL literal, for example
                ' it's becomes 'it''s'. Every clause ends with a space so the next operator joins
                ' cleanly.
                strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.OwnerName) & " = '" & Replace(cboOwnerName.Text, "'", "''", , , CompareMethod.Binary) & "' "
                ' Wrapping the value in % on both sides matches it anywhere in the column, so abc
                ' finds xabcx.
                strSecondCriteria = strSecondCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.OwnerName) & " LIKE '%" & Replace(cboOwnerName.Text, "'", "''", , , CompareMethod.Binary) & "%' "

                ' The typed value is added to the dropdown history only when the same text is not
                ' listed yet, so typing ab adds it even if abc is already listed.
                If Not cboOwnerName.Items.Contains(cboOwnerName.Text) Then
                    ' Contains compares with Equals, so case counts: Abc is added even when abc is
                    ' already listed.
                    cboOwnerName.Items.Add(cboOwnerName.Text)
                End If
            End If

            ' Index levels 1 to 3 follow the owner pattern: = in the first filter and LIKE in the
            ' second, on the matching IndexLevel column.
            If cboIndex1.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then
                    strFirstCriteria &= sstrOperator
                End If

                If strSecondCriteria <> String.Empty Then
                    strSecondCriteria &= sstrOperator
                End If

                ' The text is used as typed, without trimming, so a trailing space becomes part of
                ' the literal, and an exact match then needs that space in the column too.
                strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel1) & " = '" & Replace(cboIndex1.Text, "'", "''", , , CompareMethod.Binary) & "' "
                ' Worked example with owner o1 and index 1 i1 filled in: the first filter is the
                ' owner column = 'o1' OR the index column = 'i1'. The second is the owner column
                ' LIKE '%o1%' OR the index column LIKE '%i1%'.
                strSecondCriteria = strSecondCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel1) & " LIKE '%" & Replace(cboIndex1.Text, "'", "''", , , CompareMethod.Binary) & "%' "

                ' The history check here and in every later text block works exactly as for the
                ' owner box.
                If Not cboIndex1.Items.Contains(cboIndex1.Text) Then
                    cboIndex1.Items.Add(cboIndex1.Text)
                End If
            End If

            If cboIndex2.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then
                    strFirstCriteria &= sstrOperator
                End If

                If strSecondCriteria <> String.Empty Then
                    strSecondCriteria &= sstrOperator
                End If

                strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel2) & " = '" & Replace(cboIndex2.Text, "'", "''", , , CompareMethod.Binary) & "' "
                strSecondCriteria = strSecondCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel2) & " LIKE '%" & Replace(cboIndex2.Text, "'", "''", , , CompareMethod.Binary) & "%' "

                If Not cboIndex2.Items.Contains(cboIndex2.Text) Then
                    cboIndex2.Items.Add(cboIndex2.Text)
                End If
            End If

            ' Clauses are appended in a fixed order: owner, index 1 to 3, name, document date,
            ' user-defined 1 to 10, created date, then modified date. The filter lists them in
            ' that order no matter which boxes were filled.
            If cboIndex3.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then
                    strFirstCriteria &= sstrOperator
                End If

                If strSecondCriteria <> String.Empty Then
                    strSecondCriteria &= sstrOperator
                End If

                strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel3) & " = '" & Replace(cboIndex3.Text, "'", "''", , , CompareMethod.Binary) & "' "
                strSecondCriteria = strSecondCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel3) & " LIKE '%" & Replace(cboIndex3.Text, "'", "''", , , CompareMethod.Binary) & "%' "

                If Not cboIndex3.Items.Contains(cboIndex3.Text) Then
                    cboIndex3.Items.Add(cboIndex3.Text)
                End If
            End If

            If cboDocumentName.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then
                    strFirstCriteria &= sstrOperator
                End If

                If strSecondCriteria <> String.Empty Then
                    strSecondCriteria &= sstrOperator
                End If

                ' An exact match needs the whole document name, while the second filter finds the
                ' text as any part of the name.
                strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.Name) & " = '" & Replace(cboDocumentName.Text, "'", "''", , , CompareMethod.Binary) & "' "
                strSecondCriteria = strSecondCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.Name) & " LIKE '%" & Replace(cboDocumentName.Text, "'", "''", , , CompareMethod.Binary) & "%' "

                If Not cboDocumentName.Items.Contains(cboDocumentName.Text) Then
                    cboDocumentName.Items.Add(cboDocumentName.Text)
                End If
            End If

            ' A date range is added when either bound is filled in. Both the exact and the partial
            ' filter get the same date clause, because LIKE does not apply to dates.
            If cboDocumentDateFrom.Text <> String.Empty Or cboDocumentDateTo.Text <> String.Empty Then
                ' The OR is added before intDateStart is taken, so the copied date clause does not
                ' include it. The second filter gets its own OR just below.
                If strFirstCriteria <> String.Empty Then
                    strFirstCriteria &= sstrOperator
                End If

                If strSecondCriteria <> String.Empty Then
                    strSecondCriteria &= sstrOperator
                End If
                ' For a first filter of X = 'a' followed by OR, 12 characters, intDateStart is 12
                ' and Mid from 13 returns only the date clause. With no earlier clause the filter
                ' is Nothing, Len gives 0, and Mid from 1 copies the whole clause.
                intDateStart = Len(strFirstCriteria)

                ' With only From filled in, the filter covers that single day from 00:00:00
                ' through 23:59:59, not everything after it.
                If cboDocumentDateTo.Text = String.Empty Then
                    ' The literal syntax depends on the database type recorded in mdsDigiUser.
                    ' Each branch writes the same two bounds in that database's form.
                    Select Case mdsDigiUser.DataSource
                        Case DataSets.ClsDigiUserDs.DataSourceTypeEnum.Access
                            ' Access date literals need # delimiters. CDate parses the text with
                            ' the current culture and throws on unparsable text, which jumps
                            ' straight to Catch. The date is written year first, which Access reads
                            ' the same under any culture, and the appended time completes the literal.
                            strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.DocumentDate) & " >= #" & Format(CDate(cboDocumentDateFrom.Text), "yyyy-MM-dd") & " 00:00:00# AND " & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.DocumentDate) & " <= #" & Format(CDate(cboDocumentDateFrom.Text), "yyyy-MM-dd") & " 23:59:59# "
                        ' SQL Server is the other recognised source type, and its literal is
                        ' quoted instead of delimited with #.
                        Case DataSets.ClsDigiUserDs.DataSourceTypeEnum.SQLServer
                            ' SQL Server takes the date as a quoted string and parses it on the
                            ' server. The yyyyMMdd form reads the same under any server language.
                            strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.DocumentDate) & " >= '" & Format(CDate(cboDocumentDateFrom.Text), "yyyyMMdd") & " 00:00:00' AND " & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.DocumentDate) & " <= '" & Format(CDate(cboDocumentDateFrom.Text), "yyyyMMdd") & " 23:59:59' "
                    End Select
                    ' Mid is 1-based, hence the + 1 to start right after the recorded length.
                    strSecondCriteria &= Mid(strFirstCriteria, intDateStart + 1)
                ElseIf cboDocumentDateFrom.Text = String.Empty Then
                    ' With only To filled in, the same one-day window is built on the To date, so
                    ' To alone does not mean everything up to that day.
                    Select Case mdsDigiUser.DataSource
                        Case DataSets.ClsDigiUserDs.DataSourceTypeEnum.Access
                            ' The From box is empty in this branch and is not read; only To goes
                            ' through CDate.
                            strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.DocumentDate) & " >= #" & Format(CDate(cboDocumentDateTo.Text), "yyyy-MM-dd") & " 00:00:00# AND " & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.DocumentDate) & " <= #" & Format(CDate(cboDocumentDateTo.Text), "yyyy-MM-dd") & " 23:59:59# "
                        Case DataSets.ClsDigiUserDs.DataSourceTypeEnum.SQLServer
                            strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.DocumentDate) & " >= '" & Format(CDate(cboDocumentDateTo.Text), "yyyyMMdd") & " 00:00:00' AND " & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.DocumentDate) & " <= '" & Format(CDate(cboDocumentDateTo.Text), "yyyyMMdd") & " 23:59:59' "
                    End Select
                    strSecondCriteria &= Mid(strFirstCriteria, intDateStart + 1)
                Else
                    ' With both filled in, the range runs from From at 00:00:00 to To at 23:59:59,
                    ' both ends included, so bounds two days apart cover three whole days. A To
                    ' earlier than From leaves no value that passes both tests.
                    Select Case mdsDigiUser.DataSource
                        Case DataSets.ClsDigiUserDs.DataSourceTypeEnum.Access
                            ' The two comparisons are joined with AND, which binds tighter than
                            ' the OR between fields, so a range stays one unit without
                            ' parentheses.
                            strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.DocumentDate) & " >= #" & Format(CDate(cboDocumentDateFrom.Text), "yyyy-MM-dd") & " 00:00:00# AND " & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.DocumentDate) & " <= #" & Format(CDate(cboDocumentDateTo.Text), "yyyy-MM-dd") & " 23:59:59# "
                        Case DataSets.ClsDigiUserDs.DataSourceTypeEnum.SQLServer
                            ' Both bounds are converted separately, so an unparsable To throws
                            ' even when From is valid, and the whole build stops.
                            strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.DocumentDate) & " >= '" & Format(CDate(cboDocumentDateFrom.Text), "yyyyMMdd") & " 00:00:00' AND " & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.DocumentDate) & " <= '" & Format(CDate(cboDocumentDateTo.Text), "yyyyMMdd") & " 23:59:59' "
                    End Select
                    strSecondCriteria &= Mid(strFirstCriteria, intDateStart + 1)
                End If
            End If

            ' User-defined boxes 1 to 10 filter IndexLevel4 to IndexLevel13, offset by three, so
            ' cboUserDefined7 filters IndexLevel10.
            If cboUserDefined1.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then
                    strFirstCriteria &= sstrOperator
                End If

                If strSecondCriteria <> String.Empty Then
                    strSecondCriteria &= sstrOperator
                End If

                strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel4) & " = '" & Replace(cboUserDefined1.Text, "'", "''", , , CompareMethod.Binary) & "' "
                strSecondCriteria = strSecondCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel4) & " LIKE '%" & Replace(cboUserDefined1.Text, "'", "''", , , CompareMethod.Binary) & "%' "

                If Not cboUserDefined1.Items.Contains(cboUserDefined1.Text) Then
                    cboUserDefined1.Items.Add(cboUserDefined1.Text)
                End If
            End If

            If cboUserDefined2.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then
                    strFirstCriteria &= sstrOperator
                End If

                If strSecondCriteria <> String.Empty Then
                    strSecondCriteria &= sstrOperator
                End If

                strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel5) & " = '" & Replace(cboUserDefined2.Text, "'", "''", , , CompareMethod.Binary) & "' "
                strSecondCriteria = strSecondCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel5) & " LIKE '%" & Replace(cboUserDefined2.Text, "'", "''", , , CompareMethod.Binary) & "%' "

                If Not cboUserDefined2.Items.Contains(cboUserDefined2.Text) Then
                    cboUserDefined2.Items.Add(cboUserDefined2.Text)
                End If
            End If

            If cboUserDefined3.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then
                    strFirstCriteria &= sstrOperator
                End If

                If strSecondCriteria <> String.Empty Then
                    strSecondCriteria &= sstrOperator
                End If

                strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel6) & " = '" & Replace(cboUserDefined3.Text, "'", "''", , , CompareMethod.Binary) & "' "
                strSecondCriteria = strSecondCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel6) & " LIKE '%" & Replace(cboUserDefined3.Text, "'", "''", , , CompareMethod.Binary) & "%' "

                If Not cboUserDefined3.Items.Contains(cboUserDefined3.Text) Then
                    cboUserDefined3.Items.Add(cboUserDefined3.Text)
                End If
            End If

            If cboUserDefined4.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then
                    strFirstCriteria &= sstrOperator
                End If

                If strSecondCriteria <> String.Empty Then
                    strSecondCriteria &= sstrOperator
                End If

                strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel7) & " = '" & Replace(cboUserDefined4.Text, "'", "''", , , CompareMethod.Binary) & "' "
                strSecondCriteria = strSecondCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel7) & " LIKE '%" & Replace(cboUserDefined4.Text, "'", "''", , , CompareMethod.Binary) & "%' "

                If Not cboUserDefined4.Items.Contains(cboUserDefined4.Text) Then
                    cboUserDefined4.Items.Add(cboUserDefined4.Text)
                End If
            End If

            If cboUserDefined5.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then
                    strFirstCriteria &= sstrOperator
                End If

                If strSecondCriteria <> String.Empty Then
                    strSecondCriteria &= sstrOperator
                End If

                strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel8) & " = '" & Replace(cboUserDefined5.Text, "'", "''", , , CompareMethod.Binary) & "' "
                strSecondCriteria = strSecondCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel8) & " LIKE '%" & Replace(cboUserDefined5.Text, "'", "''", , , CompareMethod.Binary) & "%' "

                If Not cboUserDefined5.Items.Contains(cboUserDefined5.Text) Then
                    cboUserDefined5.Items.Add(cboUserDefined5.Text)
                End If
            End If

            ' From here to cboUserDefined10 the blocks differ only in box and column. Adding a
            ' field takes all three parts: the OR join on both filters, both clauses, and the
            ' history update.
            If cboUserDefined6.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then
                    strFirstCriteria &= sstrOperator
                End If

                If strSecondCriteria <> String.Empty Then
                    strSecondCriteria &= sstrOperator
                End If

                strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel9) & " = '" & Replace(cboUserDefined6.Text, "'", "''", , , CompareMethod.Binary) & "' "
                strSecondCriteria = strSecondCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel9) & " LIKE '%" & Replace(cboUserDefined6.Text, "'", "''", , , CompareMethod.Binary) & "%' "

                If Not cboUserDefined6.Items.Contains(cboUserDefined6.Text) Then
                    cboUserDefined6.Items.Add(cboUserDefined6.Text)
                End If
            End If

            If cboUserDefined7.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then
                    strFirstCriteria &= sstrOperator
                End If

                If strSecondCriteria <> String.Empty Then
                    strSecondCriteria &= sstrOperator
                End If

                strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel10) & " = '" & Replace(cboUserDefined7.Text, "'", "''", , , CompareMethod.Binary) & "' "
                strSecondCriteria = strSecondCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel10) & " LIKE '%" & Replace(cboUserDefined7.Text, "'", "''", , , CompareMethod.Binary) & "%' "

                If Not cboUserDefined7.Items.Contains(cboUserDefined7.Text) Then
                    cboUserDefined7.Items.Add(cboUserDefined7.Text)
                End If
            End If

            If cboUserDefined8.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then
                    strFirstCriteria &= sstrOperator
                End If

                If strSecondCriteria <> String.Empty Then
                    strSecondCriteria &= sstrOperator
                End If

                strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel11) & " = '" & Replace(cboUserDefined8.Text, "'", "''", , , CompareMethod.Binary) & "' "
                strSecondCriteria = strSecondCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel11) & " LIKE '%" & Replace(cboUserDefined8.Text, "'", "''", , , CompareMethod.Binary) & "%' "

                If Not cboUserDefined8.Items.Contains(cboUserDefined8.Text) Then
                    cboUserDefined8.Items.Add(cboUserDefined8.Text)
                End If
            End If

            If cboUserDefined9.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then
                    strFirstCriteria &= sstrOperator
                End If

                If strSecondCriteria <> String.Empty Then
                    strSecondCriteria &= sstrOperator
                End If

                strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel12) & " = '" & Replace(cboUserDefined9.Text, "'", "''", , , CompareMethod.Binary) & "' "
                strSecondCriteria = strSecondCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel12) & " LIKE '%" & Replace(cboUserDefined9.Text, "'", "''", , , CompareMethod.Binary) & "%' "

                If Not cboUserDefined9.Items.Contains(cboUserDefined9.Text) Then
                    cboUserDefined9.Items.Add(cboUserDefined9.Text)
                End If
            End If

            ' The last user-defined box maps to IndexLevel13, ending the offset-by-three run.
            If cboUserDefined10.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then
                    strFirstCriteria &= sstrOperator
                End If

                If strSecondCriteria <> String.Empty Then
                    strSecondCriteria &= sstrOperator
                End If

                strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel13) & " = '" & Replace(cboUserDefined10.Text, "'", "''", , , CompareMethod.Binary) & "' "
                strSecondCriteria = strSecondCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.IndexLevel13) & " LIKE '%" & Replace(cboUserDefined10.Text, "'", "''", , , CompareMethod.Binary) & "%' "

                If Not cboUserDefined10.Items.Contains(cboUserDefined10.Text) Then
                    cboUserDefined10.Items.Add(cboUserDefined10.Text)
                End If
            End If

            ' Created date follows the same single-day and inclusive-range rules as the document
            ' date above.
            If cboCreatedDateFrom.Text <> String.Empty Or cboCreatedDateTo.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then
                    strFirstCriteria &= sstrOperator
                End If

                If strSecondCriteria <> String.Empty Then
                    strSecondCriteria &= sstrOperator
                End If
                ' intDateStart is taken again here, overwriting the document-date value, so each
                ' date block copies only its own clause.
                intDateStart = Len(strFirstCriteria)

                ' The single-day rule for From alone, now on the CreatedOn column.
                If cboCreatedDateTo.Text = String.Empty Then
                    Select Case mdsDigiUser.DataSource
                        Case DataSets.ClsDigiUserDs.DataSourceTypeEnum.Access
                            strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.CreatedOn) & " >= #" & Format(CDate(cboCreatedDateFrom.Text), "yyyy-MM-dd") & " 00:00:00# AND " & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.CreatedOn) & " <= #" & Format(CDate(cboCreatedDateFrom.Text), "yyyy-MM-dd") & " 23:59:59# "
                        Case DataSets.ClsDigiUserDs.DataSourceTypeEnum.SQLServer
                            strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.CreatedOn) & " >= '" & Format(CDate(cboCreatedDateFrom.Text), "yyyyMMdd") & " 00:00:00' AND " & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.CreatedOn) & " <= '" & Format(CDate(cboCreatedDateFrom.Text), "yyyyMMdd") & " 23:59:59' "
                    End Select
                    strSecondCriteria &= Mid(strFirstCriteria, intDateStart + 1)
                ElseIf cboCreatedDateFrom.Text = String.Empty Then
                    Select Case mdsDigiUser.DataSource
                        Case DataSets.ClsDigiUserDs.DataSourceTypeEnum.Access
                            strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.CreatedOn) & " >= #" & Format(CDate(cboCreatedDateTo.Text), "yyyy-MM-dd") & " 00:00:00# AND " & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.CreatedOn) & " <= #" & Format(CDate(cboCreatedDateTo.Text), "yyyy-MM-dd") & " 23:59:59# "
                        Case DataSets.ClsDigiUserDs.DataSourceTypeEnum.SQLServer
                            strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.CreatedOn) & " >= '" & Format(CDate(cboCreatedDateTo.Text), "yyyyMMdd") & " 00:00:00' AND " & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.CreatedOn) & " <= '" & Format(CDate(cboCreatedDateTo.Text), "yyyyMMdd") & " 23:59:59' "
                    End Select
                    strSecondCriteria &= Mid(strFirstCriteria, intDateStart + 1)
                Else
                    Select Case mdsDigiUser.DataSource
                        Case DataSets.ClsDigiUserDs.DataSourceTypeEnum.Access
                            ' The same From-to-To range as the document date, written for
                            ' CreatedOn.
                            strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.CreatedOn) & " >= #" & Format(CDate(cboCreatedDateFrom.Text), "yyyy-MM-dd") & " 00:00:00# AND " & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.CreatedOn) & " <= #" & Format(CDate(cboCreatedDateTo.Text), "yyyy-MM-dd") & " 23:59:59# "
                        Case DataSets.ClsDigiUserDs.DataSourceTypeEnum.SQLServer
                            strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.CreatedOn) & " >= '" & Format(CDate(cboCreatedDateFrom.Text), "yyyyMMdd") & " 00:00:00' AND " & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.CreatedOn) & " <= '" & Format(CDate(cboCreatedDateTo.Text), "yyyyMMdd") & " 23:59:59' "
                    End Select
                    strSecondCriteria &= Mid(strFirstCriteria, intDateStart + 1)
                End If
            End If

            ' Last-modified date follows the same single-day and inclusive-range rules as the
            ' document date above.
            If cboLastModifiedDateFrom.Text <> String.Empty Or cboLastModifiedDateTo.Text <> String.Empty Then
                If strFirstCriteria <> String.Empty Then
                    strFirstCriteria &= sstrOperator
                End If

                If strSecondCriteria <> String.Empty Then
                    strSecondCriteria &= sstrOperator
                End If
                ' Taken afresh for the modified-date clause, as for the created date.
                intDateStart = Len(strFirstCriteria)

                ' All six writes below name ModifiedOn for both bounds, so changing the column
                ' means changing every one of them.
                If cboLastModifiedDateTo.Text = String.Empty Then
                    Select Case mdsDigiUser.DataSource
                        Case DataSets.ClsDigiUserDs.DataSourceTypeEnum.Access
                            strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " >= #" & Format(CDate(cboLastModifiedDateFrom.Text), "yyyy-MM-dd") & " 00:00:00# AND " & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " <= #" & Format(CDate(cboLastModifiedDateFrom.Text), "yyyy-MM-dd") & " 23:59:59# "
                        Case DataSets.ClsDigiUserDs.DataSourceTypeEnum.SQLServer
                            strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " >= '" & Format(CDate(cboLastModifiedDateFrom.Text), "yyyyMMdd") & " 00:00:00' AND " & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " <= '" & Format(CDate(cboLastModifiedDateFrom.Text), "yyyyMMdd") & " 23:59:59' "
                    End Select
                    strSecondCriteria &= Mid(strFirstCriteria, intDateStart + 1)
                ElseIf cboLastModifiedDateFrom.Text = String.Empty Then
                    Select Case mdsDigiUser.DataSource
                        Case DataSets.ClsDigiUserDs.DataSourceTypeEnum.Access
                            strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " >= #" & Format(CDate(cboLastModifiedDateTo.Text), "yyyy-MM-dd") & " 00:00:00# AND " & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " <= #" & Format(CDate(cboLastModifiedDateTo.Text), "yyyy-MM-dd") & " 23:59:59# "
                        Case DataSets.ClsDigiUserDs.DataSourceTypeEnum.SQLServer
                            strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " >= '" & Format(CDate(cboLastModifiedDateTo.Text), "yyyyMMdd") & " 00:00:00' AND " & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " <= '" & Format(CDate(cboLastModifiedDateTo.Text), "yyyyMMdd") & " 23:59:59' "
                    End Select
                    strSecondCriteria &= Mid(strFirstCriteria, intDateStart + 1)
                Else
                    Select Case mdsDigiUser.DataSource
                        Case DataSets.ClsDigiUserDs.DataSourceTypeEnum.Access
                            ' Both bounds follow the inclusive whole-day rule.
                            strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " >= #" & Format(CDate(cboLastModifiedDateFrom.Text), "yyyy-MM-dd") & " 00:00:00# AND " & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " <= #" & Format(CDate(cboLastModifiedDateTo.Text), "yyyy-MM-dd") & " 23:59:59# "
                        Case DataSets.ClsDigiUserDs.DataSourceTypeEnum.SQLServer
                            strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " >= '" & Format(CDate(cboLastModifiedDateFrom.Text), "yyyyMMdd") & " 00:00:00' AND " & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.ModifiedOn) & " <= '" & Format(CDate(cboLastModifiedDateTo.Text), "yyyyMMdd") & " 23:59:59' "
                    End Select
                    ' After this block the second filter holds the same date clauses as the first,
                    ' in the same places.
                    strSecondCriteria &= Mid(strFirstCriteria, intDateStart + 1)
                End If
            End If

            ' Search within narrows the results to documents already shown in the list, by their
            ' ids.
            If chkSearchWithin.Checked = True Then
                ' An empty list adds no restriction at all, rather than an empty IN (), so the
                ' search then runs over all documents.
                If lstvwDocument.Items.Count > 0 Then
                    ' Every row of the results list counts, selected or not.
                    For docIdx = 0 To lstvwDocument.Items.Count - 1
                        ' The text of the second column goes into the IN list without quotes or
                        ' escaping, so that column must hold values that are valid as bare SQL
                        ' literals.
                        strDocumentsId &= lstvwDocument.Items(docIdx).SubItems(DocumentListViewColumnEnum.RecNum).Text
                        ' A separator is added after every item except the last, so ids 7, 9 and
                        ' 12 give 7, 9, 12.
                        If docIdx <> lstvwDocument.Items.Count - 1 Then
                            strDocumentsId &= ", "
                        End If
                    Next

                    ' Parentheses are needed because AND binds tighter than OR. Without them, A OR
                    ' B AND Id IN (...) would restrict only B. When no field was filled in, the IN
                    ' clause stands alone with no leading AND.
                    If strFirstCriteria <> String.Empty Then
                        ' Example: a first filter A OR B becomes (A OR B ) AND, followed by the
                        ' RecNum column IN (7, 9, 12).
                        strFirstCriteria = "(" & strFirstCriteria
                        strFirstCriteria &= ") "
                        strFirstCriteria &= sstrAddOperator
                    End If

                    ' The second filter is wrapped the same way, so both share the same
                    ' restriction shape.
                    If strSecondCriteria <> String.Empty Then
                        strSecondCriteria = "(" & strSecondCriteria
                        strSecondCriteria &= ") "
                        strSecondCriteria &= sstrAddOperator
                    End If

                    ' The same id list restricts both filters, so the exact and the partial
                    ' searches stay within the same set of documents.
                    strFirstCriteria = strFirstCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.RecNum) & " IN (" & strDocumentsId & ") "
                    ' When search within is on and no field was filled in, both filters consist of
                    ' just this IN clause.
                    strSecondCriteria = strSecondCriteria & sstrField.GetColumnName(DataSets.ClsDocumentDs.ColumnNameEnum.RecNum) & " IN (" & strDocumentsId & ") "
                End If
            End If

            ' When nothing was entered and search within is off, both outputs receive Nothing
            ' rather than String.Empty.
            vstrFirstSearchCriteria = strFirstCriteria
            vstrSecondSearchCriteria = strSecondCriteria
        Catch ex As Exception
            ' Errors are shown to the user and not rethrown, so the caller cannot tell a failed
            ' build from a successful one except by the unchanged outputs. Values already added to
            ' the dropdown histories before the failure stay added.
            System.Windows.Forms.MessageBox.Show(ex.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            ' Runs on success and on failure alike, after any error message box has been closed.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

#End Region

End Class
