' Runs the form's two search buttons. Each handler first checks whether the user entered any
' criteria. If none were entered, it asks whether to list every document and calls the
' parameterless PopulateDigiDocumentData only on Yes. If criteria exist, a Generate method
' receives a where string and a criteria name, and both are then passed to
' PopulateDigiDocumentData. Any exception is shown in an error box, and Finally restores the
' default cursor.
Option Strict On
Option Explicit On 

Imports DigiStore.Shared
Imports System.Runtime.InteropServices
Imports DigiStore.Application
Imports DigiStore.Consumer.DigiStoreDataSet
Imports System.Drawing.Imaging
Imports DigiStore.Shared.Security
Partial Friend Class FrmBackupCo
    Inherits System.Windows.Forms.Form

#Region "Event Handlers"

    ''' <summary>
    ''' Counts as a field search when at least one of the owner, index, document, user-defined or
    ''' date boxes holds text.
    ''' </summary>
    Private Sub btnSearchByField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchByField.Click
        Try
            Dim strWhere As String
            Dim criteriaName As String
            ' VB's And evaluates every operand, and the condition is true only when all twenty-one
            ' boxes are empty, so text in even one date box leads to a criteria search.
            If cboOwnerName.Text = String.Empty And cboIndex1.Text = String.Empty And cboIndex2.Text = String.Empty And _
            cboDocumentName.Text = String.Empty And cboDocumentDateFrom.Text = String.Empty And _
            cboDocumentDateTo.Text = String.Empty And cboIndex3.Text = String.Empty And _
            cboUserDefined1.Text = String.Empty And cboUserDefined2.Text = String.Empty And cboUserDefined3.Text = _
            String.Empty And cboUserDefined4.Text = String.Empty And cboUserDefined5.Text = String.Empty And _
            cboUserDefined6.Text = String.Empty And cboUserDefined7.Text = String.Empty And cboUserDefined8.Text = _
            String.Empty And cboUserDefined9.Text = String.Empty And cboUserDefined10.Text = String.Empty And _
            cboCreatedDateFrom.Text = String.Empty And cboCreatedDateTo.Text = String.Empty And _
            cboLastModifiedDateFrom.Text = String.Empty And cboLastModifiedDateTo.Text = String.Empty Then
                ' Yes is the default button; answering No skips loading and leaves the current
                ' results as they are.
                If MessageBox.Show("Please enter at least one document field to search, or do you want to display all document? " & vbNewLine & "Please press <Yes> to display all document.", _
                    "No Criteria", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    PopulateDigiDocumentData()
                End If
            Else
                Windows.Forms.Cursor.Current = Cursors.WaitCursor
                ' strWhere and criteriaName are still Nothing here and are handed to
                ' GenerateSearchCriteriaByField before PopulateDigiDocumentData uses them.
                GenerateSearchCriteriaByField(strWhere, criteriaName)
                PopulateDigiDocumentData(strWhere, criteriaName)
            End If
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every path, including the No answer and the exception case, so the wait
            ' cursor never stays set.
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same flow as the field search, but only cboKeyword decides whether criteria
    ''' exist.
    ''' </summary>
    Private Sub btnSerachByKeyword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSerachByKeyword.Click
        Try
            Dim strWhere As String
            Dim criteriaName As String
            If cboKeyword.Text = String.Empty Then
                If MessageBox.Show("Please enter a keyword to search, or do you want to display all document? " & vbNewLine & "Please press <Yes> to display all document.", _
                    "No Criteria", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    PopulateDigiDocumentData()
                End If
            Else
                Windows.Forms.Cursor.Current = Cursors.WaitCursor
                GenerateSearchCriteriaByKeyword(strWhere, criteriaName)
                PopulateDigiDocumentData(strWhere, criteriaName)
            End If
        Catch ex As Exception
            Windows.Forms.MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

#Region " Windows Form Designer generated code "

#End Region

End Class
