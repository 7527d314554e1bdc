Imports DigiStore.DataSets

Partial Friend Class FrmArchiveCo
    Inherits System.Windows.Forms.Form

#Region " Functions "

    ''' <summary>
    ''' Builds two filters from the keyword over 16 document fields: the first needs an exact
    ''' match and the second a partial match, each joined by OR. Both are returned through the
    ''' ByRef arguments, so any values passed in are only overwritten when the method succeeds.
    ''' </summary>
    Private Sub GenerateSearchCriteriaByKeyword(ByRef vstrFirstSearchCriteria As String, ByRef vstrSecondSearchCriteria As String)
        Try
            ' The Finally block restores the default cursor whether or not building the
            ' filters throws.
            Cursor.Current = Cursors.WaitCursor

            Dim objDocument As New ClsDocumentDs
            Dim strFirstCriteriaSearch As String
            Dim strSecondCriteriaSearch As String
            Dim strOperatorJoin As String
            Dim strRelationalJoin As String

            Dim intIndex As Integer
            Dim strDocumentID As String

            strOperatorJoin = " OR "
            strRelationalJoin = " AND "

            'Search based on account number
            If strFirstCriteriaSearch <> String.Empty Then
                ' Both strings start as Nothing, which VB compares equal to String.Empty, so
                ' the first field gets no leading OR. Every later field is preceded by one.
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            ' Single quotes in the keyword are doubled so they stay inside the literal. For
            ' example, O'Neil becomes AccountNumber = 'O''Neil'.
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnAccountNumber) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            ' The keyword is wrapped in % on both sides, so a keyword of 12 matches 2012, 120
            ' or A12B.
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnAccountNumber) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on year
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            ' Year and period are compared as quoted text, the same way as the text fields, so
            ' one keyword can be tested against every field.
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnYear) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnYear) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on period
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnPeriod) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnPeriod) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on document desc 1
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnDocumentDesc1) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnDocumentDesc1) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on document desc 2
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnDocumentDesc2) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnDocumentDesc2) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on custom text 16
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText16) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText16) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on custom text 17
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText17) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText17) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on custom text 18
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText18) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText18) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on custom text 19
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText19) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText19) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on custom text 20
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText20) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText20) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on custom text 21
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText21) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText21) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on custom text 22
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText22) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText22) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on custom text 23
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText23) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText23) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on custom text 24
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText24) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText24) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on custom text 25
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText25) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText25) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on custom text 12
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText12) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnCustomText12) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            ' The result is limited to the listed documents only when the box is checked and
            ' the list has at least one item. With an empty list, the filters cover the whole
            ' archive.
            If chkSearchWithin2.Checked = True Then
                If lstvwDocument.Items.Count > 0 Then

                    For intIndex = 0 To lstvwDocument.Items.Count - 1

                        ' Column 1 of each list row holds the document ID, and the IDs are
                        ' joined with ", ". For example, rows with IDs 5, 9 and 12 give 5, 9,
                        ' 12.
                        strDocumentID += lstvwDocument.Items(intIndex).SubItems(1).Text
                        If intIndex <> lstvwDocument.Items.Count - 1 Then
                            strDocumentID = strDocumentID & ", "
                        Else
                            'For the last index, we don't need to put comma

                        End If

                    Next
                    ' The OR chain is put in parentheses before AND is appended. Without them,
                    ' AND would bind only to the last field, and the other 15 comparisons
                    ' would ignore the ID limit.
                    If strFirstCriteriaSearch <> String.Empty Then
                        strFirstCriteriaSearch = "(" & strFirstCriteriaSearch
                        strFirstCriteriaSearch += ") "
                        strFirstCriteriaSearch += strRelationalJoin
                    End If
                    If strSecondCriteriaSearch <> String.Empty Then
                        strSecondCriteriaSearch = "(" & strSecondCriteriaSearch
                        strSecondCriteriaSearch += ") "
                        strSecondCriteriaSearch += strRelationalJoin
                    End If
                    ' The same ID list limits both filters. For example, the first filter ends
                    ' as (... OR CustomText12 = 'x' ) AND DocumentID IN (5, 9, 12).
                    strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnDocumentID) & " IN (" & strDocumentID & ") "
                    strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocumentColumnDocumentID) & " IN (" & strDocumentID & ") "
                End If
            End If

            ' FindString matches items that begin with the text and ignores case. A keyword is
            ' therefore added only if no earlier entry starts with it, and each new keyword is
            ' remembered for later searches.
            If cboKeyword.FindString(cboKeyword.Text) = -1 Then
                cboKeyword.Items.Add(cboKeyword.Text)
            End If

            ' The outputs are assigned only after both filters and the keyword list are
            ' complete. If an exception occurs, the caller's values are left as they were.
            vstrFirstSearchCriteria = strFirstCriteriaSearch
            vstrSecondSearchCriteria = strSecondCriteriaSearch

        Catch Ex As Exception
            ' Errors are shown to the user instead of being passed to the caller, so the
            ' caller cannot tell from the call itself whether the filters were built.
            MessageBox.Show(Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

#End Region

End Class
