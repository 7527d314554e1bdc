' Builds SQL-style filter text for a keyword search over the document list, and also handles the
' form caption, the return from the scan screen and column-click sorting.
' GenerateSearchCriteriaByKeyword reads the keyword from cboKeyword and returns two filter strings
' through its ByRef parameters. The first filter looks for exact matches and the second for
' substring matches, both over the same columns. When chkSearchWithin2 is ticked, both filters are
' limited to the record numbers currently shown in lstvwDocument. NotifyReturnFromScanScreen
' releases the document's accessed entry before refreshing its data, and the column-click handler
' keeps one sort-direction flag for the whole list.
Option Strict On
Option Explicit On 

Imports DigiStore.DataSets

Partial Friend Class FrmMainSummaryCo
    Inherits System.Windows.Forms.Form

#Region " Controls "

#End Region

#Region " Class Routines "

    ''' <summary>
    ''' Builds two filters over 16 columns: OwnerName, Name, Remark and IndexLevel1 to IndexLevel13,
    ''' always in that order and joined by OR. The first filter uses exact equality and the second
    ''' uses LIKE '%keyword%'. Results reach the caller only through the ByRef parameters, and only
    ''' when no exception is raised. On error a message box is shown and the caller's strings keep
    ''' the values they already had.
    ''' </summary>
    Private Sub GenerateSearchCriteriaByKeyword(ByRef vstrFirstSearchCriteria As String, ByRef vstrSecondSearchCriteria As String)
        ' Value that chkSearchWithin2.Checked is compared against to decide whether the search is
        ' limited to the listed rows.
        Const blnCanSelect As Boolean = True

        Try
            Dim strFirstSearchCriteria As String
            Dim strSecondSearchCriteria As String
            Dim objDigiDocumentDs As ClsDocumentDs
            Dim strConnectingString As String
            Dim strAndString As String

            Dim i As Integer
            ' Starts as Nothing, which VB concatenation treats as an empty string, so the first
            ' RecNum is appended with no separator before it.
            Dim strDigiDocuments As String

            Cursor.Current = Cursors.WaitCursor

            ' Used only for GetColumnName, which turns each enum value into the column name
            ' written into the filter text.
            objDigiDocumentDs = New ClsDocumentDs()

            strConnectingString = " OR "
            strAndString = " AND "

            ' Both locals are still Nothing here, and VB compares Nothing as equal to
            ' String.Empty, so no OR is written before the first term.
            If strFirstSearchCriteria <> String.Empty Then
                strFirstSearchCriteria = strFirstSearchCriteria & strConnectingString
            End If
            If strSecondSearchCriteria <> String.Empty Then
                strSecondSearchCriteria = strSecondSearchCriteria & strConnectingString
            End If

            ' Single quotes in the keyword are doubled so the text stays inside the literal:
            ' O'Brien becomes 'O''Brien'. The exact form then reads OwnerName = 'O''Brien' and the
            ' substring form reads OwnerName LIKE '%O''Brien%'. An empty keyword produces = '' and
            ' LIKE '%%'.
            strFirstSearchCriteria = strFirstSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondSearchCriteria = strSecondSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.OwnerName) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "
            ' After a term has been appended the string is non-empty, so an OR is added ready for
            ' the next column. The same append-then-join pattern repeats for each column up to
            ' IndexLevel12.
            If strFirstSearchCriteria <> String.Empty Then
                strFirstSearchCriteria = strFirstSearchCriteria & strConnectingString
            End If
            If strSecondSearchCriteria <> String.Empty Then
                strSecondSearchCriteria = strSecondSearchCriteria & strConnectingString
            End If

            ' Name column, joined the same way as OwnerName.
            strFirstSearchCriteria = strFirstSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondSearchCriteria = strSecondSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.Name) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "
            If strFirstSearchCriteria <> String.Empty Then
                strFirstSearchCriteria = strFirstSearchCriteria & strConnectingString
            End If
            If strSecondSearchCriteria <> String.Empty Then
                strSecondSearchCriteria = strSecondSearchCriteria & strConnectingString
            End If

            ' Remark column, joined the same way as OwnerName.
            strFirstSearchCriteria = strFirstSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.Remark) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondSearchCriteria = strSecondSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.Remark) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "
            If strFirstSearchCriteria <> String.Empty Then
                strFirstSearchCriteria = strFirstSearchCriteria & strConnectingString
            End If
            If strSecondSearchCriteria <> String.Empty Then
                strSecondSearchCriteria = strSecondSearchCriteria & strConnectingString
            End If

            ' IndexLevel1 to IndexLevel13 follow one after another, each adding one exact term and
            ' one LIKE term.
            strFirstSearchCriteria = strFirstSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondSearchCriteria = strSecondSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel1) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "
            If strFirstSearchCriteria <> String.Empty Then
                strFirstSearchCriteria = strFirstSearchCriteria & strConnectingString
            End If
            If strSecondSearchCriteria <> String.Empty Then
                strSecondSearchCriteria = strSecondSearchCriteria & strConnectingString
            End If

            strFirstSearchCriteria = strFirstSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondSearchCriteria = strSecondSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel2) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "
            If strFirstSearchCriteria <> String.Empty Then
                strFirstSearchCriteria = strFirstSearchCriteria & strConnectingString
            End If
            If strSecondSearchCriteria <> String.Empty Then
                strSecondSearchCriteria = strSecondSearchCriteria & strConnectingString
            End If

            strFirstSearchCriteria = strFirstSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondSearchCriteria = strSecondSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel3) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "
            If strFirstSearchCriteria <> String.Empty Then
                strFirstSearchCriteria = strFirstSearchCriteria & strConnectingString
            End If
            If strSecondSearchCriteria <> String.Empty Then
                strSecondSearchCriteria = strSecondSearchCriteria & strConnectingString
            End If

            strFirstSearchCriteria = strFirstSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondSearchCriteria = strSecondSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel4) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "
            If strFirstSearchCriteria <> String.Empty Then
                strFirstSearchCriteria = strFirstSearchCriteria & strConnectingString
            End If
            If strSecondSearchCriteria <> String.Empty Then
                strSecondSearchCriteria = strSecondSearchCriteria & strConnectingString
            End If

            strFirstSearchCriteria = strFirstSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondSearchCriteria = strSecondSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel5) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "
            If strFirstSearchCriteria <> String.Empty Then
                strFirstSearchCriteria = strFirstSearchCriteria & strConnectingString
            End If
            If strSecondSearchCriteria <> String.Empty Then
                strSecondSearchCriteria = strSecondSearchCriteria & strConnectingString
            End If

            strFirstSearchCriteria = strFirstSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondSearchCriteria = strSecondSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel6) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "
            If strFirstSearchCriteria <> String.Empty Then
                strFirstSearchCriteria = strFirstSearchCriteria & strConnectingString
            End If
            If strSecondSearchCriteria <> String.Empty Then
                strSecondSearchCriteria = strSecondSearchCriteria & strConnectingString
            End If

            strFirstSearchCriteria = strFirstSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondSearchCriteria = strSecondSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel7) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "
            If strFirstSearchCriteria <> String.Empty Then
                strFirstSearchCriteria = strFirstSearchCriteria & strConnectingString
            End If
            If strSecondSearchCriteria <> String.Empty Then
                strSecondSearchCriteria = strSecondSearchCriteria & strConnectingString
            End If

            strFirstSearchCriteria = strFirstSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondSearchCriteria = strSecondSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel8) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "
            If strFirstSearchCriteria <> String.Empty Then
                strFirstSearchCriteria = strFirstSearchCriteria & strConnectingString
            End If
            If strSecondSearchCriteria <> String.Empty Then
                strSecondSearchCriteria = strSecondSearchCriteria & strConnectingString
            End If

            strFirstSearchCriteria = strFirstSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondSearchCriteria = strSecondSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel9) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "
            If strFirstSearchCriteria <> String.Empty Then
                strFirstSearchCriteria = strFirstSearchCriteria & strConnectingString
            End If
            If strSecondSearchCriteria <> String.Empty Then
                strSecondSearchCriteria = strSecondSearchCriteria & strConnectingString
            End If

            strFirstSearchCriteria = strFirstSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondSearchCriteria = strSecondSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel10) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "
            If strFirstSearchCriteria <> String.Empty Then
                strFirstSearchCriteria = strFirstSearchCriteria & strConnectingString
            End If
            If strSecondSearchCriteria <> String.Empty Then
                strSecondSearchCriteria = strSecondSearchCriteria & strConnectingString
            End If

            strFirstSearchCriteria = strFirstSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondSearchCriteria = strSecondSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel11) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "
            If strFirstSearchCriteria <> String.Empty Then
                strFirstSearchCriteria = strFirstSearchCriteria & strConnectingString
            End If
            If strSecondSearchCriteria <> String.Empty Then
                strSecondSearchCriteria = strSecondSearchCriteria & strConnectingString
            End If

            strFirstSearchCriteria = strFirstSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondSearchCriteria = strSecondSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel12) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "
            If strFirstSearchCriteria <> String.Empty Then
                strFirstSearchCriteria = strFirstSearchCriteria & strConnectingString
            End If
            If strSecondSearchCriteria <> String.Empty Then
                strSecondSearchCriteria = strSecondSearchCriteria & strConnectingString
            End If

            ' IndexLevel13 is the last term and gets no OR after it, so each string ends with a
            ' complete condition: 16 terms joined by 15 ORs.
            strFirstSearchCriteria = strFirstSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13) & " = '" & Replace(cboKeyword.Text, "'", "''") & "' "
            strSecondSearchCriteria = strSecondSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.IndexLevel13) & " LIKE '%" & Replace(cboKeyword.Text, "'", "''") & "%' "

            ' The limit applies only when the box is ticked and the list has rows. With an empty
            ' list this block is skipped, so no empty IN () is written and the full keyword search
            ' stands.
            If chkSearchWithin2.Checked = blnCanSelect AndAlso lstvwDocument.Items.Count > 0 Then

                For i = 0 To lstvwDocument.Items.Count - 1

                    ' Each row's RecNum sub-item holds the document's record number. Values are
                    ' joined without quotes; three rows give "5, 9, 12".
                    strDigiDocuments = strDigiDocuments & lstvwDocument.Items(i).SubItems(DocumentListViewColumnEnum.RecNum).Text
                    ' A separator is written after every value except the last one.
                    If i <> lstvwDocument.Items.Count - 1 Then
                        strDigiDocuments = strDigiDocuments & ", "
                    End If

                Next i

                ' The OR chain is wrapped in parentheses because AND binds tighter than OR.
                ' Without them, the IN limit would apply only to the Keyword term. The result
                ' reads like (A = 'k' OR B = 'k') AND RecNum IN (5, 9).
                If strFirstSearchCriteria <> String.Empty Then
                    strFirstSearchCriteria = "(" & strFirstSearchCriteria
                    strFirstSearchCriteria = strFirstSearchCriteria & ") "
                    strFirstSearchCriteria = strFirstSearchCriteria & strAndString
                End If
                If strSecondSearchCriteria <> String.Empty Then
                    strSecondSearchCriteria = "(" & strSecondSearchCriteria
                    strSecondSearchCriteria = strSecondSearchCriteria & ") "
                    strSecondSearchCriteria = strSecondSearchCriteria & strAndString
                End If

                ' The RecNum values go into the IN list unquoted, exactly as read from the list
                ' view text. The same list is added to both filters, so the exact and substring
                ' searches cover the same rows.
                strFirstSearchCriteria = strFirstSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum) & " IN (" & strDigiDocuments & ") "
                strSecondSearchCriteria = strSecondSearchCriteria & objDigiDocumentDs.GetColumnName(ClsDocumentDs.ColumnNameEnum.RecNum) & " IN (" & strDigiDocuments & ") "

            End If

            ' The keyword is added to the drop-down only when the same text is not listed yet,
            ' so "abc" is added even if "abcd" is already listed.
            If Not cboKeyword.Items.Contains(cboKeyword.Text) Then
                ' This is reached only after both filters are built, so a keyword is remembered
                ' only when building the filters raised no exception.
                cboKeyword.Items.Add(cboKeyword.Text)
            End If

            ' The caller's variables change only here, after every earlier step has succeeded.
            vstrFirstSearchCriteria = strFirstSearchCriteria
            vstrSecondSearchCriteria = strSecondSearchCriteria

        Catch ex As Exception
            ' The error is reported here and not rethrown, so the caller cannot tell from an
            ' exception that building the filters failed.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Restores the normal cursor whether or not building the filters succeeded.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Sets the window caption. An empty message gives the bare title, and so does Nothing, because
    ''' VB compares it as equal to String.Empty. Any other message is appended after a dash, for
    ''' example "Digi Document Summary - Loading".
    ''' </summary>
    Private Sub ChangeScreenText(ByVal vstrMessage As String)
        If vstrMessage = String.Empty Then
            Me.Text = "Digi Document Summary"
        Else
            Me.Text = "Digi Document Summary - " & vstrMessage
        End If
    End Sub

    ''' <summary>
    ''' Called when the scan screen returns for one document. The GUID is removed from the accessed
    ''' collection first, whatever the flags say. A new document is then passed to
    ''' UpdateDigiDocumentData with True, and a modified one with False. When both flags are set the
    ''' new-document path wins, and when neither is set only the removal happens.
    ''' </summary>
    Public Sub NotifyReturnFromScanScreen(ByVal vstrDigiDocGuid As String, ByVal vblnNewAdded As Boolean, ByVal vblnModified As Boolean, ByVal vdrDigiDoc As DataRow)
        Const blnModifyStatus As Boolean = True

        RemoveDigiDocGuidInAccessedCol(vstrDigiDocGuid)

        'Update data for newly added document or modified document
        If vblnNewAdded = blnModifyStatus Then
            UpdateDigiDocumentData(vdrDigiDoc, True)
        ElseIf vblnModified = blnModifyStatus Then
            UpdateDigiDocumentData(vdrDigiDoc, False)
        End If
    End Sub

#End Region

#Region " Event Handlers "

    ''' <summary>
    ''' A single Static flag is shared by all columns, so the direction flips on every click no
    ''' matter which header is clicked. The first click sorts descending and the next sorts
    ''' ascending, even when the second click is on a different column. Assigning ListViewItemSorter
    ''' makes the ListView re-sort at once with the new comparer.
    ''' </summary>
    Private Sub lstvwDocument_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvwDocument.ColumnClick
        Const blnIsDescendingSortWay As Boolean = True

        ' Static keeps the flag between clicks for this form instance. It records whether the last
        ' sorter applied was descending.
        Static blnDescendingSorting As Boolean = False
        Dim objFrmMessage As FrmMessageCo

        Try

            objFrmMessage = New FrmMessageCo()
            ' The wait message and cursor are set before the sorter is assigned, because the sort
            ' runs during that assignment.
            objFrmMessage.Show("Sorting document, please wait...", ContentAlignment.MiddleCenter, False, False, 100)

            Cursor.Current = Cursors.WaitCursor

            ' If the last sort was descending, an ascending comparer is built for the clicked
            ' column index, and the other way round.
            If blnDescendingSorting = blnIsDescendingSortWay Then

                Me.lstvwDocument.ListViewItemSorter = New ClsSortListViewAsc(e.Column)
                blnDescendingSorting = False

            Else

                Me.lstvwDocument.ListViewItemSorter = New ClsSortListViewDesc(e.Column)
                blnDescendingSorting = True

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Closes the wait message whether the sort succeeded or failed, then puts the default
            ' cursor back.
            objFrmMessage.Close()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

End Class
