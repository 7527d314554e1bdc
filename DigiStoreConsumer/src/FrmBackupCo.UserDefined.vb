' Lays out the search-by-field panel of the backup form from the client configuration data set. It
' relabels the three index rows and the ten user-defined rows from the first Configuration row,
' and shows or hides each user-defined row. It then stacks every row one step below the previous
' one, starting beneath the owner name combo. Hidden rows take no vertical space, so the later
' rows move up to close the gap. The panel is hidden while controls are moved and is shown again
' afterwards, even if a step throws.
Imports DigiStore.DataSets
Imports System.Data.SqlClient
Imports QuickThumbNail


Partial Friend Class FrmBackupCo
    Inherits System.Windows.Forms.Form

#Region "Populate user define field"
    ''' <summary>
    ''' Stacks the search rows top to bottom with a running Y value that grows by one fixed step per
    ''' placed row. Example with the owner combo at Y 100 and a step of 21: Index 1 goes to 121,
    ''' Index 2 to 142, Index 3 to 163, Document Name to 184, Date From to 205 and Date To to 226.
    ''' Visible user-defined rows follow, then the created and modified date rows. Only the Y of
    ''' each control changes; X is always kept.
    ''' </summary>
    Private Sub PopulateUserDefine()
        Dim dtConfiguration As DataTable
        Dim nOriginalY As Integer
        Dim nPreviousBottom As Integer
        ' The running position starts at the top of the owner name row, so the first row placed
        ' (Index 1) lands exactly one step below it.
        nPreviousBottom = cboOwnerName.Location.Y
        ' The step between rows is taken from the height of the first user-defined combo. Every
        ' row, visible or not, is assumed to be spaced by this one value.
        nOriginalY = cboUserDefined1.Height
        ' mdsClientConfig maps the enum to the real table name, so this line does not depend on
        ' how the table is spelled in the data set.
        dtConfiguration = mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration))
        ' With no configuration row, nothing is moved or relabelled and the panel keeps whatever
        ' visibility it already had. Only row 0 is ever read below; any further rows are ignored.
        If dtConfiguration.Rows.Count > 0 Then
            ' The panel is hidden while many controls are repositioned one by one, and the Finally
            ' block makes it visible again.
            pnSearchByFieldContent.Visible = False
            ' There is no Catch, so a failure in any step (for example a visibility value that
            ' cannot convert to Integer) reaches the caller. Rows already placed keep their new
            ' positions, and the Finally still restores the panel.
            Try
                If True = True Then
                    ' Holds the configuration's visibility flag for each user-defined row. A value
                    ' of 0 hides the row; any other value shows and places it.
                    Dim nIsVisible As Integer
                    'Modify Index 1 position
                    nPreviousBottom += nOriginalY
                    ' The label and its combo get the same Y so they stay aligned on one row.
                    lblIndex1.Location = New Point(lblIndex1.Location.X, nPreviousBottom)
                    cboIndex1.Location = New Point(cboIndex1.Location.X, nPreviousBottom)

                    ' The caption comes from the configuration with " : " appended.
                    ' GetDBStringValue is used so the database value is turned into a string
                    ' before it is joined.
                    lblIndex1.Text = GetDBStringValue(dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index1Text))) & " : "


                    ' Modify Index 2 position
                    nPreviousBottom += nOriginalY
                    lblIndex2.Location = New Point(lblIndex2.Location.X, nPreviousBottom)
                    cboIndex2.Location = New Point(cboIndex2.Location.X, nPreviousBottom)

                    lblIndex2.Text = GetDBStringValue(dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index2Text))) & " : "

                    ' Modify Index 3 position
                    nPreviousBottom += nOriginalY
                    lblIndex3.Location = New Point(lblIndex3.Location.X, nPreviousBottom)
                    cboIndex3.Location = New Point(cboIndex3.Location.X, nPreviousBottom)

                    lblIndex3.Text = GetDBStringValue(dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index3Text))) & " : "

                    ' Modify Document Name position
                    nPreviousBottom += nOriginalY
                    ' The document name and date rows keep their designer captions; only their
                    ' positions change.
                    lblDocumentName.Location = New Point(lblDocumentName.Location.X, nPreviousBottom)
                    cboDocumentName.Location = New Point(cboDocumentName.Location.X, nPreviousBottom)

                    ' Modify Document Date From position
                    nPreviousBottom += nOriginalY
                    lblDocumentDateFrom.Location = New Point(lblDocumentDateFrom.Location.X, nPreviousBottom)
                    cboDocumentDateFrom.Location = New Point(cboDocumentDateFrom.Location.X, nPreviousBottom)
                    ' Each date picker button is placed 2 pixels lower than its row so it sits
                    ' within the height of the combo beside it.
                    btnGetDocumentDateFrom.Location = New Point(btnGetDocumentDateFrom.Location.X, nPreviousBottom + 2)

                    ' Modify Document Date To position
                    nPreviousBottom += nOriginalY
                    lblDocumentDateTo.Location = New Point(lblDocumentDateTo.Location.X, nPreviousBottom)
                    cboDocumentDateTo.Location = New Point(cboDocumentDateTo.Location.X, nPreviousBottom)
                    btnGetDocumentDateTo.Location = New Point(btnGetDocumentDateTo.Location.X, nPreviousBottom + 2)

                    ' The flag is assigned straight to an Integer, so the column value must
                    ' convert to a number. A DBNull value fails this conversion.
                    nIsVisible = dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Visible))
                    'Modify User Define 1 visibility
                    If nIsVisible = 0 Then
                        lblUserDefined1.Visible = False
                        cboUserDefined1.Visible = False
                    Else
                        ' The position advances only inside the visible branch. In the hidden
                        ' branch the row keeps its old Location and takes no space. Example with a
                        ' step of 21 and Date To at 226: if row 1 is visible it goes to 247, and
                        ' if row 2 is hidden then row 3 goes to 268.
                        nPreviousBottom += nOriginalY
                        lblUserDefined1.Location = New Point(lblUserDefined1.Location.X, nPreviousBottom)
                        cboUserDefined1.Location = New Point(cboUserDefined1.Location.X, nPreviousBottom)

                        ' The visible branch sets Visible back to True explicitly. If this method
                        ' runs again after the configuration changes, a row hidden on an earlier
                        ' call reappears.
                        lblUserDefined1.Text = GetDBStringValue(dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Text))) & " : "
                        lblUserDefined1.Visible = True
                        cboUserDefined1.Visible = True
                    End If

                    'Modify User Define 2 visibility
                    nIsVisible = dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Visible))
                    ' The same pattern repeats for user-defined rows 2 through 10: each reads its
                    ' own Visible and Text columns, and only a non-zero flag advances the
                    ' position.
                    If nIsVisible = 0 Then
                        lblUserDefined2.Visible = False
                        cboUserDefined2.Visible = False
                    Else
                        ' Because hidden rows are skipped, the final Y of a visible row depends on
                        ' how many rows above it are visible, not on its number.
                        nPreviousBottom += nOriginalY
                        lblUserDefined2.Location = New Point(lblUserDefined2.Location.X, nPreviousBottom)
                        cboUserDefined2.Location = New Point(cboUserDefined2.Location.X, nPreviousBottom)

                        lblUserDefined2.Text = GetDBStringValue(dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Text))) & " : "
                        lblUserDefined2.Visible = True
                        cboUserDefined2.Visible = True
                    End If

                    'Modify User Define 3 visibility
                    nIsVisible = dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Visible))
                    If nIsVisible = 0 Then
                        lblUserDefined3.Visible = False
                        cboUserDefined3.Visible = False
                    Else
                        nPreviousBottom += nOriginalY
                        lblUserDefined3.Location = New Point(lblUserDefined3.Location.X, nPreviousBottom)
                        cboUserDefined3.Location = New Point(cboUserDefined3.Location.X, nPreviousBottom)

                        lblUserDefined3.Text = GetDBStringValue(dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Text))) & " : "
                        lblUserDefined3.Visible = True
                        cboUserDefined3.Visible = True
                    End If

                    'Modify User Define 4 visibility
                    nIsVisible = dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Visible))
                    If nIsVisible = 0 Then
                        lblUserDefined4.Visible = False
                        cboUserDefined4.Visible = False
                    Else
                        nPreviousBottom += nOriginalY
                        lblUserDefined4.Location = New Point(lblUserDefined4.Location.X, nPreviousBottom)
                        cboUserDefined4.Location = New Point(cboUserDefined4.Location.X, nPreviousBottom)

                        lblUserDefined4.Text = GetDBStringValue(dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Text))) & " : "
                        lblUserDefined4.Visible = True
                        cboUserDefined4.Visible = True
                    End If

                    'Modify User Define 5 visibility
                    nIsVisible = dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Visible))
                    If nIsVisible = 0 Then
                        lblUserDefined5.Visible = False
                        cboUserDefined5.Visible = False
                    Else
                        ' Row 5 is placed directly below the last visible row among 1 to 4, or
                        ' below Document Date To if none of them is visible.
                        nPreviousBottom += nOriginalY
                        lblUserDefined5.Location = New Point(lblUserDefined5.Location.X, nPreviousBottom)
                        cboUserDefined5.Location = New Point(cboUserDefined5.Location.X, nPreviousBottom)

                        lblUserDefined5.Text = GetDBStringValue(dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Text))) & " : "
                        lblUserDefined5.Visible = True
                        cboUserDefined5.Visible = True
                    End If

                    'Modify User Define 6 visibility
                    nIsVisible = dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Visible))
                    If nIsVisible = 0 Then
                        lblUserDefined6.Visible = False
                        cboUserDefined6.Visible = False
                    Else
                        nPreviousBottom += nOriginalY
                        lblUserDefined6.Location = New Point(lblUserDefined6.Location.X, nPreviousBottom)
                        cboUserDefined6.Location = New Point(cboUserDefined6.Location.X, nPreviousBottom)

                        lblUserDefined6.Text = GetDBStringValue(dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Text))) & " : "
                        lblUserDefined6.Visible = True
                        cboUserDefined6.Visible = True
                    End If

                    'Modify User Define 7 visibility
                    nIsVisible = dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Visible))
                    If nIsVisible = 0 Then
                        lblUserDefined7.Visible = False
                        cboUserDefined7.Visible = False
                    Else
                        nPreviousBottom += nOriginalY
                        lblUserDefined7.Location = New Point(lblUserDefined7.Location.X, nPreviousBottom)
                        cboUserDefined7.Location = New Point(cboUserDefined7.Location.X, nPreviousBottom)

                        lblUserDefined7.Text = GetDBStringValue(dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Text))) & " : "
                        lblUserDefined7.Visible = True
                        cboUserDefined7.Visible = True
                    End If

                    'Modify User Define 8 visibility
                    nIsVisible = dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Visible))
                    If nIsVisible = 0 Then
                        lblUserDefined8.Visible = False
                        cboUserDefined8.Visible = False
                    Else
                        nPreviousBottom += nOriginalY
                        lblUserDefined8.Location = New Point(lblUserDefined8.Location.X, nPreviousBottom)
                        cboUserDefined8.Location = New Point(cboUserDefined8.Location.X, nPreviousBottom)

                        lblUserDefined8.Text = GetDBStringValue(dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Text))) & " : "
                        lblUserDefined8.Visible = True
                        cboUserDefined8.Visible = True
                    End If

                    'Modify User Define 9 visibility
                    nIsVisible = dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Visible))
                    If nIsVisible = 0 Then
                        lblUserDefined9.Visible = False
                        cboUserDefined9.Visible = False
                    Else
                        nPreviousBottom += nOriginalY
                        lblUserDefined9.Location = New Point(lblUserDefined9.Location.X, nPreviousBottom)
                        cboUserDefined9.Location = New Point(cboUserDefined9.Location.X, nPreviousBottom)

                        lblUserDefined9.Text = GetDBStringValue(dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Text))) & " : "
                        lblUserDefined9.Visible = True
                        cboUserDefined9.Visible = True
                    End If

                    'Modify User Define 10 visibility
                    nIsVisible = dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Visible))
                    ' Row 10 is the last configurable row. Its flag decides whether the created
                    ' date rows start one step or two steps below row 9, or below the last visible
                    ' row before it.
                    If nIsVisible = 0 Then
                        lblUserDefined10.Visible = False
                        cboUserDefined10.Visible = False
                    Else
                        nPreviousBottom += nOriginalY
                        lblUserDefined10.Location = New Point(lblUserDefined10.Location.X, nPreviousBottom)
                        cboUserDefined10.Location = New Point(cboUserDefined10.Location.X, nPreviousBottom)

                        lblUserDefined10.Text = GetDBStringValue(dtConfiguration.Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Text))) & " : "
                        lblUserDefined10.Visible = True
                        cboUserDefined10.Visible = True
                    End If

                    ' Modify Created Date From position
                    nPreviousBottom += nOriginalY
                    ' The created and modified date rows are always visible. They follow whatever
                    ' user-defined rows were placed, so their Y changes with the configuration:
                    ' with all ten rows hidden, Created Date From sits one step below Document
                    ' Date To.
                    lblCreatedDateFrom.Location = New Point(lblCreatedDateFrom.Location.X, nPreviousBottom)
                    cboCreatedDateFrom.Location = New Point(cboCreatedDateFrom.Location.X, nPreviousBottom)
                    ' The same 2-pixel offset as the document date buttons keeps every date button
                    ' lined up the same way within its row.
                    btnCreatedFromDate.Location = New Point(btnCreatedFromDate.Location.X, nPreviousBottom + 2)

                    ' Modify Created Date To position
                    nPreviousBottom += nOriginalY
                    lblCreatedDateTo.Location = New Point(lblCreatedDateTo.Location.X, nPreviousBottom)
                    cboCreatedDateTo.Location = New Point(cboCreatedDateTo.Location.X, nPreviousBottom)
                    btnCreatedToDate.Location = New Point(btnCreatedToDate.Location.X, nPreviousBottom + 2)

                    ' Modify Modified Date From position
                    nPreviousBottom += nOriginalY
                    lblLastModifiedDateFrom.Location = New Point(lblLastModifiedDateFrom.Location.X, nPreviousBottom)
                    cboLastModifiedDateFrom.Location = New Point(cboLastModifiedDateFrom.Location.X, nPreviousBottom)
                    btnModifiedFromDate.Location = New Point(btnModifiedFromDate.Location.X, nPreviousBottom + 2)

                    ' Modify Modified Date To position
                    nPreviousBottom += nOriginalY
                    ' Modified Date To is the last row placed, so its Y is the bottom of the
                    ' stacked layout for this configuration.
                    lblLastModifiedDateTo.Location = New Point(lblLastModifiedDateTo.Location.X, nPreviousBottom)
                    cboLastModifiedDateTo.Location = New Point(cboLastModifiedDateTo.Location.X, nPreviousBottom)
                    btnModifiedToDate.Location = New Point(btnModifiedToDate.Location.X, nPreviousBottom + 2)

                End If
            Finally
                ' Runs whether or not layout succeeded, so the panel never stays hidden after this
                ' method has entered the Try block.
                pnSearchByFieldContent.Visible = True
            End Try
        End If
    End Sub
#End Region

#Region "Windows Form Designer generated code "

#End Region
End Class
