Imports DigiStore.Consumer
Imports System.Drawing.Printing
Imports DigiStore.Consumer.ModCommon
Imports DigiStore.DataSets

Partial Friend Class FrmArchiveCo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds every column of lstvwDocument in a fixed order, 27 columns with indexes 0 to 26.
    ''' Each column's index comes only from the order of the Add calls, so inserting, removing or
    ''' moving one shifts every later index. Hidden columns get Width 0 rather than being left out,
    ''' so the positions stay the same whatever is visible.
    ''' </summary>
    Private Sub InitDocumentListViewColumn()
        ' Builds the header row of lstvwDocument so that each ListViewItem's subitems line up
        ' under a caption and can be found by position. Fixed columns take their caption from the
        ' name of a DocumentListViewColumnEnum member. The three index columns and the ten
        ' user-defined columns take theirs from the first row of the Configuration table in
        ' mdsClientConfig, and the user-defined ones fall back to the lblUserDefined labels when
        ' that table is empty. Elsewhere in this form, cells are read back by using an enum member
        ' as a subitem index, as ArchiveDigiDoc does with RecNum, and whole items are moved into
        ' lstvwDocumentArchive, whose columns InitDocumentListViewColumnArchive builds in the same
        ' order. The column-click handlers sort by the clicked column's position through
        ' ClsSortListViewAsc and ClsSortListViewDesc.
        Dim objColumnHeader As ColumnHeader

        ' Clearing first lets the method run again without appending a second set of columns after
        ' the first.
        lstvwDocument.Columns.Clear()

        ' Index 0 has no caption and zero width. In a ListView the first column shows the item's
        ' own text, so keeping it hidden leaves the visible data in the later columns.
        objColumnHeader = New ColumnHeader
        ' The empty caption does not affect sorting or reading cells, because the sorters and
        ' ArchiveDigiDoc find a column by its position, not by its header text.
        objColumnHeader.Text = ""
        objColumnHeader.TextAlign = HorizontalAlignment.Center
        objColumnHeader.Width = 0
        lstvwDocument.Columns.Add(objColumnHeader)

        ' ArchiveDigiDoc reads SubItems(DocumentListViewColumnEnum.RecNum), so the integer value
        ' of each enum member has to match the position at which its column is added here, and
        ' RecNum's value must be 1.
        objColumnHeader = New ColumnHeader
        ' The header text is the enum member name, for example "RecNum", not a translated caption.
        ' Width 0 keeps the column in the collection while hiding it from the user.
        objColumnHeader.Text = DocumentListViewColumnEnum.RecNum.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 0
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        ' OwnerRecNum at index 2 is hidden like RecNum, so its value stays in every item without
        ' taking screen space, and it goes along with the item when ArchiveDigiDoc moves it to the
        ' archive list.
        objColumnHeader.Text = DocumentListViewColumnEnum.OwnerRecNum.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 0
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        ' OwnerName at index 3 is the first column the user sees. Clicking it builds a sorter for
        ' position 3, which compares this column's cell text with String.Compare.
        objColumnHeader.Text = DocumentListViewColumnEnum.OwnerName.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 100
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        ' Index captions (indexes 4 to 6) read Rows(0) with no row-count check. The client
        ' configuration table must therefore hold at least one row before this method is called.
        objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index1Text)))
        ' The caption is whatever GetDBStringValue returns for Index1Text. The width is fixed at
        ' 85, and no visibility flag is read, so unlike the user-defined columns the index columns
        ' are always shown.
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 85
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        ' Index 5 repeats the same lookup with Index2Text. The table and row are found again
        ' through GetTableName and GetColumnName on each call rather than being held in a
        ' variable.
        objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index2Text)))
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 85
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        ' Index 6 uses Index3Text. It is the last column whose caption is read from Rows(0)
        ' without a Rows.Count guard.
        objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index3Text)))
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 85
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        ' DocGuid (index 7) is hidden. It sits between the index columns and Name, so it counts
        ' toward the position of every later column.
        objColumnHeader.Text = DocumentListViewColumnEnum.DocGuid.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        ' A zero-width column still keeps whatever subitem sits at position 7 in each item, and
        ' ArchiveDigiDoc moves that subitem along with the item.
        objColumnHeader.Width = 0
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        ' Name is at index 8 because the hidden DocGuid column before it still counts. A sorter
        ' built from a click on this header receives e.Column 8.
        objColumnHeader.Text = DocumentListViewColumnEnum.Name.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 100
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        ' VersionMajor and VersionMinor (indexes 9 and 10) are both hidden with width 0.
        objColumnHeader.Text = DocumentListViewColumnEnum.VersionMajor.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 0
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        objColumnHeader.Text = DocumentListViewColumnEnum.VersionMinor.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 0
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        ' DocumentDate at index 11 is shown at width 100. The sorters compare its cell text with
        ' String.Compare, the same as any other column.
        objColumnHeader.Text = DocumentListViewColumnEnum.DocumentDate.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 100
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        objColumnHeader.Text = DocumentListViewColumnEnum.Remark.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        ' Remark at index 12 is hidden here, while InitDocumentListViewColumnArchive gives the
        ' same position width 100. A row moved by ArchiveDigiDoc therefore shows its remark only
        ' once it is in the archive list.
        objColumnHeader.Width = 0
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        ' User-defined field 1 (index 13) starts the block of ten user-defined columns, which runs
        ' to field 10 at index 22. With configuration rows, the caption and visibility come from
        ' the first row. Without rows, the caption comes from the matching label.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            ' Rows.Count is read again for every user-defined column, so each of the ten columns
            ' picks its branch on its own. Because this method never changes the table, all ten
            ' take the same branch in one call.
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Text)))
            objColumnHeader.TextAlign = HorizontalAlignment.Left
            ' An IsVisible value of 0 hides the column with width 0. Any other value, for example
            ' 1 or -1, gives it width 85.
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Visible))) = 0 Then
                ' For example, a UserRef1Visible value of 0 gives index 13 zero width while its
                ' caption is still set. The cell values stay in each item and can still be read by
                ' position.
                objColumnHeader.Width = 0
            Else
                objColumnHeader.Width = 85
            End If
        Else
            ' In this branch TextAlign is left at the ColumnHeader default, and the column is
            ' always shown at width 85 because there is no visibility setting to read.
            objColumnHeader.Text = lblUserDefined1.Text
            ' The caption is the text lblUserDefined1 shows at the moment of the call, so changing
            ' that label before this method runs changes the header.
            objColumnHeader.Width = 85
        End If
        ' The Add sits outside the If, so index 13 is filled in both branches. If it were moved
        ' inside one branch, the other case would shift CreatedBy and every later column down by
        ' one.
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        ' Same pattern as field 1, for user-defined field 2 at index 14.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Text)))
            objColumnHeader.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Visible))) = 0 Then
                objColumnHeader.Width = 0
            Else
                objColumnHeader.Width = 85
            End If
        Else
            objColumnHeader.Text = lblUserDefined2.Text
            objColumnHeader.Width = 85
        End If
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        ' User-defined field 3, index 15.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Text)))
            objColumnHeader.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Visible))) = 0 Then
                objColumnHeader.Width = 0
            Else
                objColumnHeader.Width = 85
            End If
        Else
            objColumnHeader.Text = lblUserDefined3.Text
            objColumnHeader.Width = 85
        End If
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        ' User-defined field 4, index 16.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Text)))
            objColumnHeader.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Visible))) = 0 Then
                objColumnHeader.Width = 0
            Else
                objColumnHeader.Width = 85
            End If
        Else
            objColumnHeader.Text = lblUserDefined4.Text
            objColumnHeader.Width = 85
        End If
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        ' User-defined field 5, index 17.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Text)))
            objColumnHeader.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Visible))) = 0 Then
                objColumnHeader.Width = 0
            Else
                objColumnHeader.Width = 85
            End If
        Else
            objColumnHeader.Text = lblUserDefined5.Text
            objColumnHeader.Width = 85
        End If
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        ' User-defined field 6, index 18.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Text)))
            objColumnHeader.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Visible))) = 0 Then
                objColumnHeader.Width = 0
            Else
                objColumnHeader.Width = 85
            End If
        Else
            objColumnHeader.Text = lblUserDefined6.Text
            objColumnHeader.Width = 85
        End If
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        ' User-defined field 7, index 19.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Text)))
            objColumnHeader.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Visible))) = 0 Then
                objColumnHeader.Width = 0
            Else
                objColumnHeader.Width = 85
            End If
        Else
            objColumnHeader.Text = lblUserDefined7.Text
            objColumnHeader.Width = 85
        End If
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        ' User-defined field 8, index 20.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Text)))
            objColumnHeader.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Visible))) = 0 Then
                objColumnHeader.Width = 0
            Else
                objColumnHeader.Width = 85
            End If
        Else
            objColumnHeader.Text = lblUserDefined8.Text
            objColumnHeader.Width = 85
        End If
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        ' User-defined field 9, index 21.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Text)))
            objColumnHeader.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Visible))) = 0 Then
                objColumnHeader.Width = 0
            Else
                objColumnHeader.Width = 85
            End If
        Else
            objColumnHeader.Text = lblUserDefined9.Text
            objColumnHeader.Width = 85
        End If
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        ' User-defined field 10, index 22, the last of the user-defined block.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            objColumnHeader.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Text)))
            objColumnHeader.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Visible))) = 0 Then
                objColumnHeader.Width = 0
            Else
                objColumnHeader.Width = 85
            End If
        Else
            objColumnHeader.Text = lblUserDefined10.Text
            objColumnHeader.Width = 85
        End If
        ' After this Add the list holds 23 columns. With every user-defined flag non-zero the
        ' block takes 10 × 85 = 850 pixels, and with every flag 0 it takes none, yet the column
        ' count stays 23 either way.
        lstvwDocument.Columns.Add(objColumnHeader)

        ' Audit columns follow the user-defined block at indexes 23 to 26. Adding an eleventh
        ' user-defined column ahead of them would move all four.
        objColumnHeader = New ColumnHeader
        ' CreatedBy lands at index 23 only because exactly 23 columns come before it: 1 blank
        ' column, 6 key and index columns, 6 document columns and 10 user-defined ones.
        objColumnHeader.Text = DocumentListViewColumnEnum.CreatedBy.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        ' The two user-name columns are 75 wide and the two date columns are 100 wide, so the four
        ' audit columns take 350 pixels in all.
        objColumnHeader.Width = 75
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        objColumnHeader.Text = DocumentListViewColumnEnum.CreatedOn.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 100
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        objColumnHeader.Text = DocumentListViewColumnEnum.LastModifiedBy.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 75
        lstvwDocument.Columns.Add(objColumnHeader)

        objColumnHeader = New ColumnHeader
        objColumnHeader.Text = DocumentListViewColumnEnum.LastModifiedOn.ToString
        objColumnHeader.TextAlign = HorizontalAlignment.Left
        objColumnHeader.Width = 100
        ' This final Add makes 27 columns. The visible widths total 905 pixels with every
        ' user-defined flag at 0, or 1755 with all of them shown: 100 for OwnerName, 255 for the
        ' index columns, 200 for Name and DocumentDate, 350 for the audit block, and up to 850 for
        ' the user-defined block.
        lstvwDocument.Columns.Add(objColumnHeader)
    End Sub

End Class
