' Rebuilds the columns of the summary form's document list view from scratch, so it can be called
' again without stacking duplicate headers. Columns with zero width hold record keys and version
' numbers that travel with each row but stay out of sight. Most captions are enum member names.
' The index and user-defined captions come from the first row of the Configuration table in the
' client configuration dataset, or from the form's own labels when that table has no rows. The
' order of the Add calls fixes each column's position, and list view sub-items are matched to
' columns by position.
Imports System.Data.SqlClient
Imports System.Resources

Partial Class FrmMainSummaryCo
    Inherits System.Windows.Forms.Form

#Region "Init List View Document Columns"

    ''' <summary>
    ''' Adds 27 columns in a fixed order: 0 vehicle key, 1 document key, 2 owner key, 3 owner name,
    ''' 4 to 6 the three index values, 7 document guid, 8 name, 9 and 10 version numbers, 11
    ''' document date, 12 remark, 13 to 22 the ten user-defined fields, then 23 to 26 for created
    ''' and modified by and on. Any code that fills or reads sub-items by index depends on this
    ''' order, so insert new columns with care.
    ''' </summary>
    Private Sub InitDocumentListViewColumn()

        ' Clearing first keeps a second call from appending another 27 columns after the existing
        ' ones.
        lstvwDocument.Columns.Clear()
        ' One variable is reused for every column, but each block assigns a fresh ColumnHeader
        ' before setting its properties. Each header added is therefore a separate object.
        Dim objColumnHeader As ColumnHeader

        ' Column to store RecNum of the Vehicle record
        objColumnHeader = New ColumnHeader
        ' In a ListView the first column shows the item's own Text. Giving it no caption and zero
        ' width keeps the vehicle key on the item without showing it.
        objColumnHeader.Text = ""
        objColumnHeader.TextAlign = HorizontalAlignment.Center
        objColumnHeader.Width = 0
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store RecNum of the Document record
        objColumnHeader = New ColumnHeader
        ' ToString on an enum member gives its name, so this caption reads "RecNum". Zero width
        ' hides the document key while it stays on each row for lookups.
        objColumnHeader.Text = DocumentListViewColumnEnum.RecNum.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 0
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store RecNum of the Owner record
        objColumnHeader = New ColumnHeader
        ' The owner key is hidden the same way, next to the visible owner name that follows.
        objColumnHeader.Text = DocumentListViewColumnEnum.OwnerRecNum.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 0
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store Owner Name
        objColumnHeader = New ColumnHeader
        ' A width of 100 makes this one of the few columns visible before the index columns.
        objColumnHeader.Text = DocumentListViewColumnEnum.OwnerName.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 100
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store Vehicle Index1 number
        objColumnHeader = New ColumnHeader
        ' The row count is checked before Rows(0) is read, because an empty Configuration table
        ' would otherwise make the indexer throw. The table is found by the name GetTableName
        ' returns for the Configuration enum value.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            ' The caption is the configured Index1Text in row 0, passed through GetDBStringValue
            ' so a database value becomes a string. Only the first configuration row is ever
            ' consulted.
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.Index1Text)))
        Else
            ' With no configuration row, the caption falls back to whatever the matching label on
            ' the form currently shows. If the labels were set from configuration earlier, both
            ' paths show the same text.
            objColumnHeader.Text = lblIndex1.Text
        End If
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 85
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store Vehicle Index2 number
        objColumnHeader = New ColumnHeader
        ' The second index column follows the same pattern: the configured Index2Text if a
        ' configuration row exists, otherwise the label.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.Index2Text)))
        Else
            objColumnHeader.Text = lblIndex2.Text
        End If
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 85
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store Vehicle Index3 date
        objColumnHeader = New ColumnHeader
        ' The third index column reads Index3Text under the same rule, with lblIndex3 as the
        ' fallback.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.Index3Text)))
        Else
            objColumnHeader.Text = lblIndex3.Text
        End If
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 85
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store Document Guid
        objColumnHeader = New ColumnHeader
        ' The document guid is kept as a hidden column so each row carries its identifier.
        objColumnHeader.Text = DocumentListViewColumnEnum.DocGuid.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 0
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store Document Name
        objColumnHeader = New ColumnHeader
        ' The document name is visible at width 100.
        objColumnHeader.Text = DocumentListViewColumnEnum.Name.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 100
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store Document version major number
        objColumnHeader = New ColumnHeader
        ' Both version numbers are hidden at zero width. They remain available per row even though
        ' the user never sees them.
        objColumnHeader.Text = DocumentListViewColumnEnum.VersionMajor.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 0
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store Document version minor number
        objColumnHeader = New ColumnHeader
        objColumnHeader.Text = DocumentListViewColumnEnum.VersionMinor.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 0
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store Document date
        objColumnHeader = New ColumnHeader
        ' The document date is visible at width 100.
        objColumnHeader.Text = DocumentListViewColumnEnum.DocumentDate.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 100
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store Remark
        objColumnHeader = New ColumnHeader
        ' The remark is hidden. Its value is present in the row but not displayed.
        objColumnHeader.Text = DocumentListViewColumnEnum.Remark.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 0
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store User Defined 1
        objColumnHeader = New ColumnHeader
        ' Each user-defined column takes both its caption and its visibility from configuration.
        ' For example, if UserRef1Visible reads 0 the column gets width 0; if it reads 1 or any
        ' other nonzero value, it gets width 85.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef1Text)))
            ' Alignment is set explicitly only in the configuration branch. In the fallback branch
            ' the header keeps the ColumnHeader default.
            objColumnHeader.TextAlign = HorizontalAlignment.Left
            ' The visibility flag is read as an Int32 through GetDBInt32Value and compared only
            ' against zero, so any value other than zero counts as visible.
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef1Visible))) = 0 Then
                objColumnHeader.Width = 0
            Else
                objColumnHeader.Width = 85
            End If
        Else
            ' Without a configuration row there is no visibility flag to consult, so the column
            ' takes the label caption and is always shown at width 85.
            objColumnHeader.Text = lblUserDefined1.Text
            objColumnHeader.Width = 85
        End If
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store User Defined 2
        objColumnHeader = New ColumnHeader
        ' User-defined field 2 repeats the pattern using UserRef2Text and UserRef2Visible.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef2Text)))
            objColumnHeader.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef2Visible))) = 0 Then
                objColumnHeader.Width = 0
            Else
                objColumnHeader.Width = 85
            End If
        Else
            objColumnHeader.Text = lblUserDefined2.Text
            objColumnHeader.Width = 85
        End If
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store User Defined 3
        objColumnHeader = New ColumnHeader
        ' Field 3 uses UserRef3Text and UserRef3Visible. A zero flag hides it, and anything else
        ' shows it at 85.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef3Text)))
            objColumnHeader.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef3Visible))) = 0 Then
                objColumnHeader.Width = 0
            Else
                objColumnHeader.Width = 85
            End If
        Else
            objColumnHeader.Text = lblUserDefined3.Text
            objColumnHeader.Width = 85
        End If
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store User Defined 4
        objColumnHeader = New ColumnHeader
        ' Field 4 follows the same rule, with lblUserDefined4 as the fallback caption.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef4Text)))
            objColumnHeader.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef4Visible))) = 0 Then
                objColumnHeader.Width = 0
            Else
                objColumnHeader.Width = 85
            End If
        Else
            objColumnHeader.Text = lblUserDefined4.Text
            objColumnHeader.Width = 85
        End If
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store User Defined 5
        objColumnHeader = New ColumnHeader
        ' Field 5 takes its caption and visibility from the UserRef5 columns of row 0.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef5Text)))
            objColumnHeader.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef5Visible))) = 0 Then
                objColumnHeader.Width = 0
            Else
                objColumnHeader.Width = 85
            End If
        Else
            objColumnHeader.Text = lblUserDefined5.Text
            objColumnHeader.Width = 85
        End If
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store User Defined 6
        objColumnHeader = New ColumnHeader
        ' Field 6 takes its caption and visibility from the UserRef6 columns.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef6Text)))
            objColumnHeader.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef6Visible))) = 0 Then
                objColumnHeader.Width = 0
            Else
                objColumnHeader.Width = 85
            End If
        Else
            objColumnHeader.Text = lblUserDefined6.Text
            objColumnHeader.Width = 85
        End If
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store User Defined 7
        objColumnHeader = New ColumnHeader
        ' Field 7 takes its caption and visibility from the UserRef7 columns.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef7Text)))
            objColumnHeader.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef7Visible))) = 0 Then
                objColumnHeader.Width = 0
            Else
                objColumnHeader.Width = 85
            End If
        Else
            objColumnHeader.Text = lblUserDefined7.Text
            objColumnHeader.Width = 85
        End If
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store User Defined 8
        objColumnHeader = New ColumnHeader
        ' Field 8 takes its caption and visibility from the UserRef8 columns.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef8Text)))
            objColumnHeader.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef8Visible))) = 0 Then
                objColumnHeader.Width = 0
            Else
                objColumnHeader.Width = 85
            End If
        Else
            objColumnHeader.Text = lblUserDefined8.Text
            objColumnHeader.Width = 85
        End If
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store User Defined 9
        objColumnHeader = New ColumnHeader
        ' Field 9 takes its caption and visibility from the UserRef9 columns.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef9Text)))
            objColumnHeader.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef9Visible))) = 0 Then
                objColumnHeader.Width = 0
            Else
                objColumnHeader.Width = 85
            End If
        Else
            objColumnHeader.Text = lblUserDefined9.Text
            objColumnHeader.Width = 85
        End If
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store User Defined 10
        objColumnHeader = New ColumnHeader
        ' Field 10 is the last configurable column, at position 22. Its caption and visibility
        ' come from the UserRef10 columns.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef10Text)))
            objColumnHeader.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(DataSets.ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(DataSets.ClsClientConfigurationDs.ColumnNameEnum.UserRef10Visible))) = 0 Then
                objColumnHeader.Width = 0
            Else
                objColumnHeader.Width = 85
            End If
        Else
            objColumnHeader.Text = lblUserDefined10.Text
            objColumnHeader.Width = 85
        End If
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store Created By
        objColumnHeader = New ColumnHeader
        ' The audit columns that follow have fixed captions from enum names and fixed widths. The
        ' user names are 75 wide and the timestamps 100.
        objColumnHeader.Text = DocumentListViewColumnEnum.CreatedBy.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 75
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store Created On
        objColumnHeader = New ColumnHeader
        ' The creation timestamp is visible at width 100.
        objColumnHeader.Text = DocumentListViewColumnEnum.CreatedOn.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 100
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store Last Modified By
        objColumnHeader = New ColumnHeader
        ' The last-modifier name is visible at width 75.
        objColumnHeader.Text = DocumentListViewColumnEnum.LastModifiedBy.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 75
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Column to store Last Modified On
        objColumnHeader = New ColumnHeader
        ' The final column, at position 26, shows the last-modified timestamp at width 100.
        objColumnHeader.Text = DocumentListViewColumnEnum.LastModifiedOn.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 100
        lstvwDocument.Columns.Add(objColumnHeader)

    End Sub

#End Region

End Class
