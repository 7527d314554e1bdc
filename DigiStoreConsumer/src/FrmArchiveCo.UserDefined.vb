' Lays out the archive search form's field rows top to bottom from the first row of the client
' configuration table. The fixed rows come first: three index rows, document name, and the
' document date range. Next come whichever of ten user-defined rows the configuration enables,
' then the created and last-modified date ranges. Each row sits one combo height below the
' previous one, starting from the owner-name combo, so a hidden user-defined row leaves no gap.
' The panel holding the rows is hidden during the move and shown again in a Finally block, even if
' reading a configuration value throws.
Imports System
Imports System.Windows.Forms
Imports System.Data
Imports System.Drawing
Imports System.ComponentModel

Imports DigiStore.DataSets

Partial Friend Class FrmArchiveCo
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Reads only row 0 of the Configuration table in mdsClientConfig, so that dataset must already
    ''' be filled before this runs. Each label and combo keeps its designer X position, and only its
    ''' Y changes. Labels for configured rows get the configured text with " : " appended.
    ''' </summary>
    Private Sub PopulateUserDefine()
        Dim dtConfig As DataTable
        ' The intUserDefinedN variables hold each slot's visible flag. Zero hides the row, and any
        ' other value shows it.
        Dim intTop, intHeight, intUserDefined10, intUserDefined9, intUserDefined8, intUserDefined7, intUserDefined6, intUserDefined5, intUserDefined4, intUserDefined3, intUserDefined2, intUserDefined1 As Integer

        ' The running Y starts at the owner-name row. The step is the height of cboUserDefined1,
        ' and every row uses that same step, so rows are stacked edge to edge with no extra
        ' spacing.
        intTop = cboOwnerName.Location.Y
        intHeight = cboUserDefined1.Height
        dtConfig = mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration))
        ' With no configuration rows nothing moves, the designer layout stays, and the panel's
        ' visibility is left as it was.
        If dtConfig.Rows.Count > 0 Then
            ' Hiding the panel while its controls move keeps the intermediate positions from being
            ' painted. The Finally block below sets it visible again.
            pnSearchByFieldContent.Visible = False
            Try
                ' The step is added before each placement, so the first index row lands one row
                ' below the owner-name combo rather than on top of it. For example, with the owner
                ' combo at Y=40 and a height of 21, the index rows sit at 61, 82 and 103.
                intTop = intTop + intHeight
                lblIndex1.Location = New Point(lblIndex1.Location.X, intTop)
                cboIndex1.Location = New Point(cboIndex1.Location.X, intTop)
                ' The index rows are always repositioned and relabelled, but their Visible
                ' property is never touched here.
                lblIndex1.Text = ModCommon.GetDBStringValue(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index1Text))) & " : "

                intTop = intTop + intHeight
                lblIndex2.Location = New Point(lblIndex2.Location.X, intTop)
                cboIndex2.Location = New Point(cboIndex2.Location.X, intTop)
                lblIndex2.Text = ModCommon.GetDBStringValue(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index2Text))) & " : "

                intTop = intTop + intHeight
                lblIndex3.Location = New Point(lblIndex3.Location.X, intTop)
                cboIndex3.Location = New Point(cboIndex3.Location.X, intTop)
                lblIndex3.Text = ModCommon.GetDBStringValue(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index3Text))) & " : "

                intTop = intTop + intHeight
                ' The document name row is only moved. Its label text keeps whatever the designer
                ' or other code set.
                lblDocumentName.Location = New Point(lblDocumentName.Location.X, intTop)
                cboDocumentName.Location = New Point(cboDocumentName.Location.X, intTop)

                intTop = intTop + intHeight
                lblDocumentDateFrom.Location = New Point(lblDocumentDateFrom.Location.X, intTop)
                cboDocumentDateFrom.Location = New Point(cboDocumentDateFrom.Location.X, intTop)
                ' Date picker buttons are placed 2 pixels below the row top, so they sit slightly
                ' lower than the combo beside them. Continuing the example, the document date rows
                ' are at 145 and 166.
                btnGetDocumentDateFrom.Location = New Point(btnGetDocumentDateFrom.Location.X, intTop + 2)

                intTop = intTop + intHeight
                lblDocumentDateTo.Location = New Point(lblDocumentDateTo.Location.X, intTop)
                cboDocumentDateTo.Location = New Point(cboDocumentDateTo.Location.X, intTop)
                btnGetDocumentDateTo.Location = New Point(btnGetDocumentDateTo.Location.X, intTop + 2)

                ' CInt throws if the flag column holds DBNull or a non-numeric value. The
                ' exception then leaves the method after the Finally has re-shown the panel, and
                ' every later row keeps its old position.
                intUserDefined1 = CInt(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Visible)))
                ' A hidden slot does not advance intTop, so the next visible row takes its place.
                ' For example, with flags 1, 0, 1 and the step of 21, slot 1 lands at 187 and slot
                ' 3 at 208.
                If intUserDefined1 = 0 Then
                    lblUserDefined1.Visible = False
                    cboUserDefined1.Visible = False
                Else
                    ' Any nonzero flag, including a negative one, counts as visible. Both controls
                    ' are set visible explicitly, so a slot hidden by an earlier call comes back.
                    intTop = intTop + intHeight
                    lblUserDefined1.Location = New Point(lblUserDefined1.Location.X, intTop)
                    cboUserDefined1.Location = New Point(cboUserDefined1.Location.X, intTop)
                    lblUserDefined1.Text = ModCommon.GetDBStringValue(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Text))) & " : "
                    lblUserDefined1.Visible = True
                    cboUserDefined1.Visible = True
                End If

                ' Slot 2 follows the same hide-or-place pattern and continues from wherever slot 1
                ' left intTop.
                intUserDefined2 = CInt(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Visible)))
                If intUserDefined2 = 0 Then
                    lblUserDefined2.Visible = False
                    cboUserDefined2.Visible = False
                Else
                    intTop = intTop + intHeight
                    lblUserDefined2.Location = New Point(lblUserDefined2.Location.X, intTop)
                    cboUserDefined2.Location = New Point(cboUserDefined2.Location.X, intTop)
                    lblUserDefined2.Text = ModCommon.GetDBStringValue(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Text))) & " : "
                    lblUserDefined2.Visible = True
                    cboUserDefined2.Visible = True
                End If

                intUserDefined3 = CInt(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Visible)))
                If intUserDefined3 = 0 Then
                    lblUserDefined3.Visible = False
                    cboUserDefined3.Visible = False
                Else
                    intTop = intTop + intHeight
                    lblUserDefined3.Location = New Point(lblUserDefined3.Location.X, intTop)
                    cboUserDefined3.Location = New Point(cboUserDefined3.Location.X, intTop)
                    lblUserDefined3.Text = ModCommon.GetDBStringValue(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Text))) & " : "
                    lblUserDefined3.Visible = True
                    cboUserDefined3.Visible = True
                End If

                ' Slot 4 uses the same pattern. Every slot reads its own UserRefNVisible and
                ' UserRefNText columns from the same configuration row.
                intUserDefined4 = CInt(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Visible)))
                If intUserDefined4 = 0 Then
                    lblUserDefined4.Visible = False
                    cboUserDefined4.Visible = False
                Else
                    intTop = intTop + intHeight
                    lblUserDefined4.Location = New Point(lblUserDefined4.Location.X, intTop)
                    cboUserDefined4.Location = New Point(cboUserDefined4.Location.X, intTop)
                    lblUserDefined4.Text = ModCommon.GetDBStringValue(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Text))) & " : "
                    lblUserDefined4.Visible = True
                    cboUserDefined4.Visible = True
                End If

                intUserDefined5 = CInt(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Visible)))
                If intUserDefined5 = 0 Then
                    lblUserDefined5.Visible = False
                    cboUserDefined5.Visible = False
                Else
                    intTop = intTop + intHeight
                    lblUserDefined5.Location = New Point(lblUserDefined5.Location.X, intTop)
                    cboUserDefined5.Location = New Point(cboUserDefined5.Location.X, intTop)
                    lblUserDefined5.Text = ModCommon.GetDBStringValue(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Text))) & " : "
                    lblUserDefined5.Visible = True
                    cboUserDefined5.Visible = True
                End If

                intUserDefined6 = CInt(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Visible)))
                If intUserDefined6 = 0 Then
                    lblUserDefined6.Visible = False
                    cboUserDefined6.Visible = False
                Else
                    intTop = intTop + intHeight
                    lblUserDefined6.Location = New Point(lblUserDefined6.Location.X, intTop)
                    cboUserDefined6.Location = New Point(cboUserDefined6.Location.X, intTop)
                    lblUserDefined6.Text = ModCommon.GetDBStringValue(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Text))) & " : "
                    lblUserDefined6.Visible = True
                    cboUserDefined6.Visible = True
                End If

                ' Slot 7 is placed relative to the last visible slot before it, not at a fixed
                ' offset.
                intUserDefined7 = CInt(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Visible)))
                If intUserDefined7 = 0 Then
                    lblUserDefined7.Visible = False
                    cboUserDefined7.Visible = False
                Else
                    intTop = intTop + intHeight
                    lblUserDefined7.Location = New Point(lblUserDefined7.Location.X, intTop)
                    cboUserDefined7.Location = New Point(cboUserDefined7.Location.X, intTop)
                    lblUserDefined7.Text = ModCommon.GetDBStringValue(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Text))) & " : "
                    lblUserDefined7.Visible = True
                    cboUserDefined7.Visible = True
                End If

                intUserDefined8 = CInt(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Visible)))
                If intUserDefined8 = 0 Then
                    lblUserDefined8.Visible = False
                    cboUserDefined8.Visible = False
                Else
                    intTop = intTop + intHeight
                    lblUserDefined8.Location = New Point(lblUserDefined8.Location.X, intTop)
                    cboUserDefined8.Location = New Point(cboUserDefined8.Location.X, intTop)
                    lblUserDefined8.Text = ModCommon.GetDBStringValue(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Text))) & " : "
                    lblUserDefined8.Visible = True
                    cboUserDefined8.Visible = True
                End If

                intUserDefined9 = CInt(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Visible)))
                If intUserDefined9 = 0 Then
                    lblUserDefined9.Visible = False
                    cboUserDefined9.Visible = False
                Else
                    intTop = intTop + intHeight
                    lblUserDefined9.Location = New Point(lblUserDefined9.Location.X, intTop)
                    cboUserDefined9.Location = New Point(cboUserDefined9.Location.X, intTop)
                    lblUserDefined9.Text = ModCommon.GetDBStringValue(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Text))) & " : "
                    lblUserDefined9.Visible = True
                    cboUserDefined9.Visible = True
                End If

                ' Slot 10 is the last user-defined row. After it, intTop marks the bottom of the
                ' lowest visible user-defined row, or the document date-to row if all ten are
                ' hidden.
                intUserDefined10 = CInt(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Visible)))
                If intUserDefined10 = 0 Then
                    lblUserDefined10.Visible = False
                    cboUserDefined10.Visible = False
                Else
                    intTop = intTop + intHeight
                    lblUserDefined10.Location = New Point(lblUserDefined10.Location.X, intTop)
                    cboUserDefined10.Location = New Point(cboUserDefined10.Location.X, intTop)
                    lblUserDefined10.Text = ModCommon.GetDBStringValue(dtConfig.Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Text))) & " : "
                    lblUserDefined10.Visible = True
                    cboUserDefined10.Visible = True
                End If

                ' The created and last-modified date rows always follow the user-defined block. In
                ' the example, all ten hidden puts created-from at 187, and all ten visible puts
                ' it at 166 + 10 × 21 + 21 = 397.
                intTop = intTop + intHeight
                lblCreatedDateFrom.Location = New Point(lblCreatedDateFrom.Location.X, intTop)
                cboCreatedDateFrom.Location = New Point(cboCreatedDateFrom.Location.X, intTop)
                btnCreatedFromDate.Location = New Point(btnCreatedFromDate.Location.X, intTop + 2)

                intTop = intTop + intHeight
                lblCreatedDateTo.Location = New Point(lblCreatedDateTo.Location.X, intTop)
                cboCreatedDateTo.Location = New Point(cboCreatedDateTo.Location.X, intTop)
                btnCreatedToDate.Location = New Point(btnCreatedToDate.Location.X, intTop + 2)

                ' The last-modified rows continue the same stacking. The final row's Y is one step
                ' per visible row below the owner-name combo, which is 19 steps when every slot is
                ' shown.
                intTop = intTop + intHeight
                lblLastModifiedDateFrom.Location = New Point(lblLastModifiedDateFrom.Location.X, intTop)
                cboLastModifiedDateFrom.Location = New Point(cboLastModifiedDateFrom.Location.X, intTop)
                btnModifiedFromDate.Location = New Point(btnModifiedFromDate.Location.X, intTop + 2)

                intTop = intTop + intHeight
                lblLastModifiedDateTo.Location = New Point(lblLastModifiedDateTo.Location.X, intTop)
                cboLastModifiedDateTo.Location = New Point(cboLastModifiedDateTo.Location.X, intTop)
                btnModifiedToDate.Location = New Point(btnModifiedToDate.Location.X, intTop + 2)
            Finally
                ' This runs whether the layout finished or an exception was thrown. It always
                ' makes the panel visible, even if it was hidden before this method ran.
                pnSearchByFieldContent.Visible = True
            End Try
        End If
    End Sub

End Class
