' Builds two filter expressions from the keyword in cboKeyword and hands them back to the caller
' through ByRef parameters. The first expression tests each of sixteen document columns for exact
' equality with the keyword, and the second tests the same columns with a LIKE '%keyword%'
' contains match. Column names come from ClsDocumentDs.GetColumnName, and the terms are joined
' with OR. When chkSearchWithin2 is ticked and lstvwDocument has rows, both expressions are
' bracketed and ANDed with a RecNum IN list taken from those rows. The typed keyword is also added
' to the combo box history.
Imports DigiStore.DataSets

Partial Friend Class FrmArchiveCo
    Inherits System.Windows.Forms.Form

#Region " Functions "

    ''' <summary>
    ''' Both parameters are outputs only: their incoming values are never read, and both are
    ''' replaced at the end. If an exception occurs, the final assignments are skipped and the
    ''' caller's strings keep whatever they held before the call.
    ''' </summary>
    Private Sub GenerateSearchCriteriaByKeyword(ByRef vstrFirstSearchCriteria As String, ByRef vstrSecondSearchCriteria As String)
        Try
            ' The wait cursor is reset in the Finally block, so it is restored on both the normal
            ' path and the error path.
            Cursor.Current = Cursors.WaitCursor

            ' The instance is used only to turn ColumnNameEnum values into column names. No data
            ' is loaded through it here.
            Dim objDocument As New ClsDocumentDs
            Dim strFirstCriteriaSearch As String
            Dim strSecondCriteriaSearch As String
            Dim strOperatorJoin As String
            Dim strRelationalJoin As String

            Dim intIndex As Integer
            Dim strDocumentID As String

            ' OR joins the per-column keyword terms. AND is used only once, to attach the optional
            ' RecNum restriction to the whole OR group.
            strOperatorJoin = " OR "
            strRelationalJoin = " AND "

            'Search based on owner name
            If strFirstCriteriaSearch <> String.Empty Then
                ' In the first block both strings are still Nothing, which Visual Basic compares
                ' equal to String.Empty, so no leading OR is written. From the second block on,
                ' each new term is preceded by OR, and += on Nothing simply starts the string.
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            ' Single quotes in the keyword are doubled so they stay inside the literal. For
            ' example, O'Neil becomes OwnerName = 'O''Neil'.
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            ' The contains form puts % on both sides of the escaped keyword. For example, Tan
            ' gives OwnerName LIKE '%Tan%', which also matches values that have text before or
            ' after the keyword.
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on index level 1
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            ' Each following block repeats the same three steps for the next column: add an OR if
            ' needed, append the equality term, and append the LIKE term. Both strings therefore
            ' always list the columns in the same order.
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on index level 2
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on index level 3
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on document name
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            ' The document name term sits between index levels 3 and 4. Because every term is
            ' joined by OR, this position changes only the text of the expression, not which rows
            ' it matches.
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on index level 4
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on index level 5
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on index level 6
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on index level 7
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on index level 8
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on index level 9
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on index level 10
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            ' Index levels run from 1 to 13. Adding or removing a level means copying or deleting
            ' a whole block, so that the OR separators stay balanced in both strings.
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on index level 11
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on index level 12
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on index level 13
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            'Search based on remark
            If strFirstCriteriaSearch <> String.Empty Then
                strFirstCriteriaSearch += strOperatorJoin
            End If
            If strSecondCriteriaSearch <> String.Empty Then
                strSecondCriteriaSearch += strOperatorJoin
            End If
            strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.Remark) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            ' After this line each string holds sixteen terms separated by fifteen ORs. These are
            ' owner name, index levels 1 to 13, document name and remark.
            strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.Remark) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            ' The within-results option narrows the new search to the rows currently shown in
            ' lstvwDocument. When the list is empty, no RecNum restriction is added and both
            ' filters keep only the OR group.
            If chkSearchWithin2.Checked = True Then
                If lstvwDocument.Items.Count > 0 Then

                    ' This loop collects the RecNum sub-item text of each row into a
                    ' comma-separated list. For example, rows with 5, 9 and 12 produce 5, 9, 12,
                    ' with no comma after the last value. The values are inserted without quotes,
                    ' so they are compared as numbers.
                    For intIndex = 0 To lstvwDocument.Items.Count - 1

                        ' strDocumentID starts as Nothing, so the first += simply begins the list.
                        strDocumentID += lstvwDocument.Items(intIndex).SubItems(DocumentListViewColumnEnum.RecNum).Text
                        If intIndex <> lstvwDocument.Items.Count - 1 Then
                            strDocumentID = strDocumentID & ", "
                        Else
                            'For the last index, we don't need to put comma

                        End If

                    Next
                    If strFirstCriteriaSearch <> String.Empty Then
                        ' The parentheses are needed because AND binds tighter than OR. Without
                        ' them, the RecNum restriction would apply only to the final Remark term,
                        ' and rows outside the list could still match through any other column.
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
                    ' as (... OR Remark = 'x' ) AND RecNum IN (5, 9, 12).
                    strFirstCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum) & " IN (" & strDocumentID & ") "
                    ' The second filter receives the same ID list and parentheses, so the contains
                    ' search is limited to the same rows.
                    strSecondCriteriaSearch += objDocument.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum) & " IN (" & strDocumentID & ") "
                End If
            End If

            ' Items.Contains compares whole entries and respects case. A keyword is therefore
            ' added only if the same text is not already listed, and each new keyword is
            ' remembered for later searches.
            If Not cboKeyword.Items.Contains(cboKeyword.Text) Then
                cboKeyword.Items.Add(cboKeyword.Text)
            End If

            ' These assignments run only when every step above has succeeded. The first string
            ' holds the exact-match filter and the second holds the contains filter.
            vstrFirstSearchCriteria = strFirstCriteriaSearch
            vstrSecondSearchCriteria = strSecondCriteriaSearch

        Catch Ex As Exception
            ' The error is only reported to the user and is not rethrown. The caller continues
            ' with its output strings unchanged and cannot tell from this method that the build
            ' failed.
            MessageBox.Show(Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This runs on both the success path and the error path, so the cursor set at the
            ' start never stays as the wait cursor.
            Cursor.Current = Cursors.Default
        End Try

    End Sub

#End Region

End Class
