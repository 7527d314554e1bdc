Imports DigiStore.DataSets
Imports DigiStore.DataAccess
Imports DigiStore.ExceptionManagement
Imports DigiStore.Consumer.FileManagement
Imports DigiStore.Consumer.EnumUtility
Imports DigiStore.Consumer.DataAccess

Partial Friend Class FrmBackupCo
    Inherits System.Windows.Forms.Form

#Region "Private Members"

#End Region

#Region "init"

    ''' <summary>
    ''' Rebuilds all 27 columns of lstvwDocument in a fixed order. The position of each Add is the
    ''' column index, so code that fills items and subitems must follow the same order: the space
    ''' column is 0, the record numbers 1-2, owner name 3, primary captions 4-6, DocGuid 7, name 8,
    ''' versions 9-10, document date 11, remark 12, custom columns 13-22 and audit columns 23-26.
    ''' </summary>
    Private Sub InitDocumentListViewColumn()

        ' Clearing first keeps a repeated call from appending a second set of 27 columns, which
        ' would shift every index by 27.
        lstvwDocument.Columns.Clear()

        ' Every block below follows one pattern: create a header, set its text, alignment and
        ' width, then Add it. The trailing tags such as COL_NAME are plain comments, and several
        ' columns share the same tag, so only the order of the Add calls fixes each column's
        ' index. This method rebuilds headers only and never touches the list's items.
        Dim mchDocNumSpace As ColumnHeader
        mchDocNumSpace = New ColumnHeader
        mchDocNumSpace.Text = ""
        ' Alignment governs the header and the subitem text drawn in this column. The width of 0
        ' set next means nothing of column 0 is drawn, so Center has no visible result here.
        mchDocNumSpace.TextAlign = HorizontalAlignment.Center
        ' Column 0 carries each ListViewItem's own Text. At width 0 that value stays on the item
        ' but is not shown, so the first visible column is OwnerName.
        mchDocNumSpace.Width = 0 ' COL_COUNT_SPACE
        ' Columns.Add appends to the end of the collection, so after the Clear this header lands
        ' at index 0. Each later Add takes the next free index, and the fixed index map in the
        ' summary depends on exactly that.
        lstvwDocument.Columns.Add(mchDocNumSpace)

        ' Index 1 holds the record number. Hidden columns still count in the index map. Removing
        ' one instead of leaving it at width 0 would move every later column down by one, and fill
        ' code would then write values under the wrong headers.
        Dim mchRecNumFld As ColumnHeader
        mchRecNumFld = New ColumnHeader
        ' Fixed headers show the enum member name, so DocumentListViewColumnEnum.RecNum gives
        ' "RecNum". Renaming a member changes the header text the user sees.
        mchRecNumFld.Text = DocumentListViewColumnEnum.RecNum.ToString
        mchRecNumFld.TextAlign = HorizontalAlignment.Left
        ' Width 0 hides the record keys, and later DocGuid and the version numbers, from view.
        ' Their subitems still hold the values for code that reads a row by column index.
        mchRecNumFld.Width = 0 'COL_RECNUM
        lstvwDocument.Columns.Add(mchRecNumFld)

        ' Index 2. Like RecNum, this column keeps its header and subitem slot while invisible. A
        ' row read by index finds the owner's record number at position 2 even though the user
        ' never sees it.
        Dim mchOwnerRecNumFld As ColumnHeader
        mchOwnerRecNumFld = New ColumnHeader
        mchOwnerRecNumFld.Text = DocumentListViewColumnEnum.OwnerRecNum.ToString
        mchOwnerRecNumFld.TextAlign = HorizontalAlignment.Left
        mchOwnerRecNumFld.Width = 0 'COL_OWNERRECNUM
        lstvwDocument.Columns.Add(mchOwnerRecNumFld)

        ' Index 3 is the leftmost column a user sees, because indices 0 to 2 all have zero width.
        ' Its width of 100 matches the name, date and remark columns.
        Dim mchOwnerName As ColumnHeader
        mchOwnerName = New ColumnHeader
        mchOwnerName.Text = DocumentListViewColumnEnum.OwnerName.ToString
        mchOwnerName.TextAlign = HorizontalAlignment.Left
        mchOwnerName.Width = 100 'COL_NAME
        lstvwDocument.Columns.Add(mchOwnerName)

        ' Indices 4 to 6 take their headers from the configuration instead of from the enum. Each
        ' caption is found in three steps: an enum is mapped to a table name with GetTableName,
        ' another enum is mapped to a column name with GetColumnName, and that column of the first
        ' row is read through GetDBStringValue.
        Dim mchPrimary1 As ColumnHeader
        mchPrimary1 = New ColumnHeader
        ' Rows(0) is read without a Rows.Count check, so the ClientConfiguration table must
        ' already hold a row when this runs. On an empty table the DataRowCollection indexer
        ' throws here.
        mchPrimary1.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index1Text)))
        ' Left alignment applies both to the configured caption in the header and to the values
        ' later placed in this column's subitems.
        mchPrimary1.TextAlign = HorizontalAlignment.Left
        ' The three primary caption columns have no visibility flag and are always shown at 85.
        mchPrimary1.Width = 85 'COL_NAME
        lstvwDocument.Columns.Add(mchPrimary1)

        ' Index 5 holds the second primary caption, read from Index2Text of the same first
        ' configuration row. The table and row are looked up again from scratch; the row found for
        ' index 4 is not reused.
        Dim mchPrimary2 As ColumnHeader
        mchPrimary2 = New ColumnHeader
        mchPrimary2.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index2Text)))
        mchPrimary2.TextAlign = HorizontalAlignment.Left
        mchPrimary2.Width = 85 'COL_NAME
        lstvwDocument.Columns.Add(mchPrimary2)

        ' Index 6 holds the third primary caption, from Index3Text. After this Add the list holds
        ' seven columns, so the next header becomes index 7.
        Dim mchPrimary3 As ColumnHeader
        mchPrimary3 = New ColumnHeader
        mchPrimary3.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index3Text)))
        mchPrimary3.TextAlign = HorizontalAlignment.Left
        mchPrimary3.Width = 85 'COL_NAME
        lstvwDocument.Columns.Add(mchPrimary3)

        ' Index 7 holds the document GUID. The enum name gives it the header "DocGuid", but at
        ' width 0 the header is never seen.
        Dim mchDocGuidFld As ColumnHeader
        mchDocGuidFld = New ColumnHeader
        mchDocGuidFld.Text = DocumentListViewColumnEnum.DocGuid.ToString
        mchDocGuidFld.TextAlign = HorizontalAlignment.Left
        mchDocGuidFld.Width = 0 'COL_FILEPATH
        lstvwDocument.Columns.Add(mchDocGuidFld)

        ' Index 8 is the document name, shown at 100. Its header is the enum member name "Name".
        Dim mchName As ColumnHeader
        mchName = New ColumnHeader
        mchName.Text = DocumentListViewColumnEnum.Name.ToString
        mchName.TextAlign = HorizontalAlignment.Left
        mchName.Width = 100 'COL_NAME
        lstvwDocument.Columns.Add(mchName)

        ' Indices 9 and 10 carry the major and minor version numbers. Both are hidden at width 0
        ' but kept, so per-row version values stay reachable by index.
        Dim mchVerMajorFld As ColumnHeader
        mchVerMajorFld = New ColumnHeader
        mchVerMajorFld.Text = DocumentListViewColumnEnum.VersionMajor.ToString
        mchVerMajorFld.TextAlign = HorizontalAlignment.Left
        mchVerMajorFld.Width = 0 'COL_VERMAJ
        lstvwDocument.Columns.Add(mchVerMajorFld)

        Dim mchVerMinorFld As ColumnHeader
        mchVerMinorFld = New ColumnHeader
        mchVerMinorFld.Text = DocumentListViewColumnEnum.VersionMinor.ToString
        mchVerMinorFld.TextAlign = HorizontalAlignment.Left
        mchVerMinorFld.Width = 0 'COL_VERMIN
        lstvwDocument.Columns.Add(mchVerMinorFld)

        ' Index 11. ToString on an enum member returns its identifier unchanged, so the header
        ' reads "DocumentDate" as one word with no space.
        Dim mchDocDateFld As ColumnHeader
        mchDocDateFld = New ColumnHeader
        mchDocDateFld.Text = DocumentListViewColumnEnum.DocumentDate.ToString
        mchDocDateFld.TextAlign = HorizontalAlignment.Left
        mchDocDateFld.Width = 100 'COL_DOCDATE
        lstvwDocument.Columns.Add(mchDocDateFld)

        ' Index 12 is the last fixed column before the ten configurable ones. Inserting another
        ' fixed column here would push every custom and audit index up by one.
        Dim mchRemarkFld As ColumnHeader
        mchRemarkFld = New ColumnHeader
        mchRemarkFld.Text = DocumentListViewColumnEnum.Remark.ToString
        mchRemarkFld.TextAlign = HorizontalAlignment.Left
        mchRemarkFld.Width = 100 'COL_REMARK
        lstvwDocument.Columns.Add(mchRemarkFld)

        ' Index 13 is the first of ten custom columns at indices 13 to 22. Custom column n sits at
        ' index 12 + n, so custom 1 is at 13 and custom 10 is at 22.
        Dim mchCustomMin1 As ColumnHeader
        mchCustomMin1 = New ColumnHeader

        ' When a stored row exists, the caption and visibility come from the configuration. A
        ' Custom1Visible of 0 gives width 0, and any other value, such as 1 or -1, gives 85. When
        ' no row exists, the on-screen label supplies the caption and the column is always shown
        ' at 85. The nine custom columns below follow the same rule with their own caption,
        ' visible flag and label.
        If (mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0) Then

            ' Caption and visibility are read from separate configuration columns, UserRef1Text
            ' and UserRef1Visible. A caption can therefore be configured while its column stays
            ' hidden, and the reverse.
            mchCustomMin1.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Text)))
            mchCustomMin1.TextAlign = HorizontalAlignment.Left
            ' Each visibility test re-reads row 0. Caption and flag both come from the first row
            ' even when the table holds more rows, and any later rows have no effect on the
            ' headers.
            If (GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Visible))) = 0) Then
                mchCustomMin1.Width = 0 'COL_CUSTOMMIN1
            Else
                mchCustomMin1.Width = 85 'COL_CUSTOMMIN1
            End If
        Else
            ' TextAlign is not set on this branch. A new ColumnHeader defaults to Left, so both
            ' branches align the same way.
            mchCustomMin1.Text = lblUserDefined1.Text
            ' This branch has no flag to consult, so the column cannot be hidden. Its header
            ' copies whatever lblUserDefined1 displays at the moment this method runs, so changing
            ' that label's text before a rebuild changes the header too.
            mchCustomMin1.Width = 85 'COL_CUSTOMMIN1
        End If
        lstvwDocument.Columns.Add(mchCustomMin1)

        ' Index 14, custom 2, follows the same rule as custom 1 using UserRef2Text,
        ' UserRef2Visible and lblUserDefined2.
        Dim mchCustomMin2 As ColumnHeader
        mchCustomMin2 = New ColumnHeader

        ' The row-count test is repeated for each custom column. Nothing in this method changes
        ' the configuration table, so every test gives the same result and all ten custom columns
        ' take the same branch.
        If (mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0) Then

            mchCustomMin2.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Text)))
            mchCustomMin2.TextAlign = HorizontalAlignment.Left
            If (GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Visible))) = 0) Then
                mchCustomMin2.Width = 0 'COL_CUTOMMIN2
            Else
                mchCustomMin2.Width = 85 'COL_CUTOMMIN2
            End If
        Else
            mchCustomMin2.Text = lblUserDefined2.Text
            mchCustomMin2.Width = 85 'COL_CUTOMMIN2
        End If
        lstvwDocument.Columns.Add(mchCustomMin2)

        ' Index 15, custom 3, uses UserRef3Text, UserRef3Visible and lblUserDefined3.
        Dim mchCustomMin3 As ColumnHeader
        mchCustomMin3 = New ColumnHeader

        If (mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0) Then
            mchCustomMin3.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Text)))
            mchCustomMin3.TextAlign = HorizontalAlignment.Left

            If (GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Visible))) = 0) Then
                mchCustomMin3.Width = 0 'COL_CUTOMMIN3
            Else
                mchCustomMin3.Width = 85 'COL_CUTOMMIN3
            End If
        Else
            mchCustomMin3.Text = lblUserDefined3.Text
            mchCustomMin3.Width = 85 'COL_CUTOMMIN3
        End If
        lstvwDocument.Columns.Add(mchCustomMin3)

        ' Index 16, custom 4, uses UserRef4Text, UserRef4Visible and lblUserDefined4. The trailing
        ' tags differ between its two branches, but as plain comments they change nothing.
        Dim mchCustomMin4 As ColumnHeader
        mchCustomMin4 = New ColumnHeader
        If (mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0) Then

            mchCustomMin4.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Text)))
            mchCustomMin4.TextAlign = HorizontalAlignment.Left
            If (GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Visible))) = 0) Then
                mchCustomMin4.Width = 0 'COL_CUSTOMMIN4
            Else
                mchCustomMin4.Width = 85 'COL_CUSTOMMIN4
            End If
        Else
            mchCustomMin4.Text = lblUserDefined4.Text
            mchCustomMin4.Width = 85 'COL_CUTOMMIN4
        End If
        lstvwDocument.Columns.Add(mchCustomMin4)

        ' Index 17, custom 5, uses UserRef5Text, UserRef5Visible and lblUserDefined5.
        Dim mchCustomMin5 As ColumnHeader
        mchCustomMin5 = New ColumnHeader

        If (mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0) Then
            mchCustomMin5.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Text)))
            mchCustomMin5.TextAlign = HorizontalAlignment.Left

            If (GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Visible))) = 0) Then
                mchCustomMin5.Width = 0 'COL_CUTOMMIN5
            Else
                mchCustomMin5.Width = 85 'COL_CUTOMMIN5
            End If
        Else
            mchCustomMin5.Text = lblUserDefined5.Text
            mchCustomMin5.Width = 85 'COL_CUTOMMIN5
        End If
        lstvwDocument.Columns.Add(mchCustomMin5)

        ' Index 18, custom 6, uses UserRef6Text, UserRef6Visible and lblUserDefined6.
        Dim mchCustomMin6 As ColumnHeader
        mchCustomMin6 = New ColumnHeader

        If (mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0) Then

            mchCustomMin6.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Text)))
            mchCustomMin6.TextAlign = HorizontalAlignment.Left
            If (GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Visible))) = 0) Then
                mchCustomMin6.Width = 0 'COL_CUTOMMIN6
            Else
                mchCustomMin6.Width = 85 'COL_CUTOMMIN6
            End If
        Else
            mchCustomMin6.Text = lblUserDefined6.Text
            mchCustomMin6.Width = 85 'COL_CUTOMMIN6
        End If
        lstvwDocument.Columns.Add(mchCustomMin6)

        ' Index 19, custom 7, uses UserRef7Text, UserRef7Visible and lblUserDefined7.
        Dim mchCustomMin7 As ColumnHeader
        mchCustomMin7 = New ColumnHeader


        If (mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0) Then

            mchCustomMin7.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Text)))
            mchCustomMin7.TextAlign = HorizontalAlignment.Left
            If (GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Visible))) = 0) Then
                mchCustomMin7.Width = 0 'COL_CUTOMMIN7
            Else
                mchCustomMin7.Width = 85 'COL_CUTOMMIN7
            End If
        Else
            mchCustomMin7.Text = lblUserDefined7.Text
            mchCustomMin7.Width = 85 'COL_CUTOMMIN7
        End If
        lstvwDocument.Columns.Add(mchCustomMin7)

        ' Index 20, custom 8, uses UserRef8Text, UserRef8Visible and lblUserDefined8.
        Dim mchCustomMin8 As ColumnHeader
        mchCustomMin8 = New ColumnHeader

        If (mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0) Then


            mchCustomMin8.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Text)))
            mchCustomMin8.TextAlign = HorizontalAlignment.Left


            If (GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Visible))) = 0) Then
                mchCustomMin8.Width = 0 'COL_CUTOMMIN8
            Else
                mchCustomMin8.Width = 85 'COL_CUTOMMIN8
            End If
        Else
            mchCustomMin8.Text = lblUserDefined8.Text
            mchCustomMin8.Width = 85 'COL_CUTOMMIN8
        End If
        lstvwDocument.Columns.Add(mchCustomMin8)

        ' Index 21, custom 9, uses UserRef9Text, UserRef9Visible and lblUserDefined9.
        Dim mchCustomMin9 As ColumnHeader
        mchCustomMin9 = New ColumnHeader

        If (mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0) Then

            mchCustomMin9.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Text)))
            mchCustomMin9.TextAlign = HorizontalAlignment.Left
            If (GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Visible))) = 0) Then
                mchCustomMin9.Width = 0 'COL_CUTOMMIN9
            Else
                mchCustomMin9.Width = 85 'COL_CUTOMMIN9
            End If
        Else
            mchCustomMin9.Text = lblUserDefined9.Text
            mchCustomMin9.Width = 85 'COL_CUTOMMIN9
        End If
        lstvwDocument.Columns.Add(mchCustomMin9)

        ' Index 22, custom 10, is the last configurable column. It uses UserRef10Text,
        ' UserRef10Visible and lblUserDefined10, and the audit headers that follow start at index
        ' 23.
        Dim mchCustomMin10 As ColumnHeader
        mchCustomMin10 = New ColumnHeader

        If (mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0) Then

            mchCustomMin10.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Text)))
            mchCustomMin10.TextAlign = HorizontalAlignment.Left
            If (GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Visible))) = 0) Then
                mchCustomMin10.Width = 0 'COL_CUTOMMIN10
            Else
                mchCustomMin10.Width = 85 'COL_CUTOMMIN10
            End If
        Else
            mchCustomMin10.Text = lblUserDefined10.Text
            mchCustomMin10.Width = 85 'COL_CUTOMMIN10
        End If
        lstvwDocument.Columns.Add(mchCustomMin10)

        ' Audit columns follow the ten custom columns, at indices 23 to 26. With every custom
        ' column hidden, the visible widths total 1005: 100 + 3*85 + 100 + 100 + 100 + 75 + 100 +
        ' 75 + 100. Each custom column that is shown adds 85, up to 1855 when all ten are shown.
        Dim mchCreatedByFld As ColumnHeader
        ' Index 23 holds the creator. At 75 it is narrower than the 100 given to each date column,
        ' since each name column here is paired with a date column that follows it.
        mchCreatedByFld = New ColumnHeader
        mchCreatedByFld.Text = DocumentListViewColumnEnum.CreatedBy.ToString
        mchCreatedByFld.TextAlign = HorizontalAlignment.Left
        mchCreatedByFld.Width = 75 'COL_CREATEBY
        lstvwDocument.Columns.Add(mchCreatedByFld)

        ' Index 24 holds the creation time, shown at 100 with the enum name "CreatedOn" as its
        ' header.
        Dim mchCreatedOnFld As ColumnHeader
        mchCreatedOnFld = New ColumnHeader
        mchCreatedOnFld.Text = DocumentListViewColumnEnum.CreatedOn.ToString
        mchCreatedOnFld.TextAlign = HorizontalAlignment.Left
        mchCreatedOnFld.Width = 100 'COL_CREATEON
        lstvwDocument.Columns.Add(mchCreatedOnFld)

        ' Index 25 holds the last modifier, at 75 like the creator column.
        Dim mchLastModifiedBy As ColumnHeader
        mchLastModifiedBy = New ColumnHeader
        mchLastModifiedBy.Text = DocumentListViewColumnEnum.LastModifiedBy.ToString
        mchLastModifiedBy.TextAlign = HorizontalAlignment.Left
        mchLastModifiedBy.Width = 75 'COL_LASTMODIFY
        lstvwDocument.Columns.Add(mchLastModifiedBy)

        ' Index 26 holds the last modification time. Its trailing tag repeats the one on the
        ' modifier column, but that tag is only a comment, and the column's position comes from
        ' being added last.
        Dim mchLastModifiedOn As ColumnHeader
        mchLastModifiedOn = New ColumnHeader
        mchLastModifiedOn.Text = DocumentListViewColumnEnum.LastModifiedOn.ToString
        mchLastModifiedOn.TextAlign = HorizontalAlignment.Left
        mchLastModifiedOn.Width = 100 'COL_LASTMODIFY
        ' After this Add the collection holds exactly 27 headers. Fill code that writes subitems
        ' past index 26 would have no column to display them under, and fill code that writes
        ' fewer leaves the trailing columns blank for that row.
        lstvwDocument.Columns.Add(mchLastModifiedOn)


    End Sub

#End Region

#Region "Controls"

#End Region

End Class
