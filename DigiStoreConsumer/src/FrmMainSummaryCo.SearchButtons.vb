' Handles the search panel buttons of the summary form: a search by document fields, a search by
' keyword, and two clear buttons that empty those inputs. Each search checks its inputs first. If
' they hold text, it builds criteria with its own Generate method and passes the criteria string
' and its text to PopulateDigiDocumentData. If they are empty and the user answers Yes, it calls
' PopulateDigiDocumentData with no arguments, which the prompt presents as displaying all
' documents. Each clear button empties exactly the controls its matching search tests, so a search
' right after a clear reaches the no-criteria prompt.
Imports QuickThumbNail


Partial Friend Class FrmMainSummaryCo
    Inherits System.Windows.Forms.Form

    Private Sub btnSearchByField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchByField.Click
        Dim sCriteria As String, sCriteriaText As String
        Try
            ' And is used rather than AndAlso, so every Text is read. The search counts as empty
            ' only when all 23 owner, index, name, date and user-defined boxes are empty. A new
            ' search field must be added both here and in btnClearField_Click.
            If cboOwnerName.Text = String.Empty And _
                cboIndex1.Text = String.Empty And cboIndex2.Text = String.Empty And cboDocumentName.Text = String.Empty And _
                cboDocumentDateFrom.Text = String.Empty And cboDocumentDateTo.Text = String.Empty And _
                cboIndex3.Text = String.Empty And _
                cboUserDefined1.Text = String.Empty And cboUserDefined2.Text = String.Empty And _
                cboUserDefined3.Text = String.Empty And cboUserDefined4.Text = String.Empty And _
                cboUserDefined5.Text = String.Empty And cboUserDefined6.Text = String.Empty And _
                cboUserDefined7.Text = String.Empty And cboUserDefined8.Text = String.Empty And _
                cboUserDefined9.Text = String.Empty And cboUserDefined10.Text = String.Empty And _
                cboCreatedDateFrom.Text = String.Empty And cboCreatedDateTo.Text = String.Empty And _
                cboLastModifiedDateFrom.Text = String.Empty And cboLastModifiedDateTo.Text = String.Empty Then

                ' Yes is the default button, so pressing Enter loads without criteria. No returns
                ' before anything is loaded, and the Finally block still restores the cursor.
                If MessageBox.Show("Please enter at least one document field to search, or do you want to display all document? " & ControlChars.CrLf & "Please press <Yes> to display all document.", _
                    "No Criteria", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    Cursor.Current = Cursors.WaitCursor
                    PopulateDigiDocumentData()
                Else
                    Exit Sub
                End If

            Else
                Cursor.Current = Cursors.WaitCursor
                ' sCriteria and sCriteriaText start as Nothing. They are passed to the generator
                ' and then passed on as they stand to PopulateDigiDocumentData.
                GenerateSearchCriteriaByField(sCriteria, sCriteriaText)
                PopulateDigiDocumentData(sCriteria, sCriteriaText)
            End If
        Catch ex As Exception
            ' Any failure while building criteria or loading is shown to the user and not
            ' rethrown, so no exception escapes the click handler.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally runs on every path, including Exit Sub and exceptions, so the wait cursor
            ' set earlier is always put back.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
    Private Sub btnSerachByKeyword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSerachByKeyword.Click
        Dim sCriteria As String, sCriteriaText As String
        Try
            ' Only the keyword box decides this branch. The field boxes play no part in a keyword
            ' search.
            If cboKeyword.Text = String.Empty Then
                If MessageBox.Show("Please enter a keyword to search, or do you want to display all document? " & ControlChars.CrLf & "Please press <Yes> to display all document.", _
                     "No Criteria", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    Cursor.Current = Cursors.WaitCursor
                    PopulateDigiDocumentData()
                Else
                    Exit Sub
                End If
            Else
                Cursor.Current = Cursors.WaitCursor
                GenerateSearchCriteriaByKeyword(sCriteria, sCriteriaText)
                PopulateDigiDocumentData(sCriteria, sCriteriaText)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Empties the same boxes that btnSearchByField_Click tests, so the next field search asks
    ''' whether to show all documents.
    ''' </summary>
    Private Sub btnClearField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearField.Click
        'empty all the text box
        cboOwnerName.Text = String.Empty
        cboIndex1.Text = String.Empty
        cboIndex2.Text = String.Empty
        cboIndex3.Text = String.Empty

        cboDocumentName.Text = String.Empty
        cboDocumentDateFrom.Text = String.Empty
        cboDocumentDateTo.Text = String.Empty

        cboUserDefined1.Text = String.Empty
        cboUserDefined2.Text = String.Empty
        cboUserDefined3.Text = String.Empty
        cboUserDefined4.Text = String.Empty
        cboUserDefined5.Text = String.Empty

        cboUserDefined6.Text = String.Empty
        cboUserDefined7.Text = String.Empty
        cboUserDefined8.Text = String.Empty
        cboUserDefined9.Text = String.Empty
        cboUserDefined10.Text = String.Empty

        cboCreatedDateFrom.Text = String.Empty
        cboCreatedDateTo.Text = String.Empty
        cboLastModifiedDateFrom.Text = String.Empty
        cboLastModifiedDateTo.Text = String.Empty
    End Sub
    ''' <summary>
    ''' With the keyword emptied, the next keyword search asks whether to show all documents instead
    ''' of searching.
    ''' </summary>
    Private Sub btnClearKeyword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearKeyword.Click
        cboKeyword.Text = System.String.Empty
    End Sub

End Class
