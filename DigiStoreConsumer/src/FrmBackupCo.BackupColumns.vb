' Builds the column layout of the list view that holds documents picked for backup, clearing it
' and then adding 27 headers in one fixed order. Captions come either from the names of
' DocumentListViewColumnEnum members or from row 0 of the Configuration table in mdsClientConfig,
' which is reached through its GetTableName and GetColumnName helpers. Key and version columns get
' width 0, so they carry values without being seen. Each of the ten user reference columns is
' shown or hidden by its own flag in that same configuration row. ListView subitems line up with
' columns by position, so any code that fills rows must supply values in exactly this order.
Imports System.Data.SqlClient
Imports System.xml

Imports DigiStore.DataSets
Imports DigiStore.Library.ClsLibFileConfig
Imports DigiStore.Library.ClsLibWebService
Imports DigiStore.Library.ClsLibXmlSerializer
Imports DigiStore.Library.ClsLibExe
Imports DigiStore.Library.ClsLibExtension
Imports DigiStore.Library.ClsLibLanguageMan



Imports AxProjectDigiDocLib
Imports ProjectDigiDocLib
Imports DigiStoreApplicationLib
Imports KeyManagementLib
Imports QuickThumbNailLib


Partial Friend Class FrmBackupCo
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Rebuilds every column on each call, so calling it again replaces the layout instead of
    ''' adding a second set. Positions run from 0 (number) to 26 (last modified on). For example,
    ''' the document GUID sits at index 7, the first user reference column at index 13 and CreatedBy
    ''' at index 23.
    ''' </summary>
    Private Sub InitDocumentListViewColumnBackup()
        Dim clhdName As System.Windows.Forms.ColumnHeader
        Dim clhdOwnerName As System.Windows.Forms.ColumnHeader


        ' Variables 1 to 3 are assigned twice, first for the index columns and later for the user
        ' reference columns. Assigning a new header to the variable does not take the earlier
        ' header out of the collection, so both stay in the list.
        Dim clhdUserDefined1 As System.Windows.Forms.ColumnHeader
        Dim clhdUserDefined2 As System.Windows.Forms.ColumnHeader
        Dim clhdUserDefined3 As System.Windows.Forms.ColumnHeader
        Dim clhdUserDefined4 As System.Windows.Forms.ColumnHeader
        Dim clhdUserDefined5 As System.Windows.Forms.ColumnHeader
        Dim clhdUserDefined6 As System.Windows.Forms.ColumnHeader
        Dim clhdUserDefined7 As System.Windows.Forms.ColumnHeader
        Dim clhdUserDefined8 As System.Windows.Forms.ColumnHeader
        Dim clhdUserDefined9 As System.Windows.Forms.ColumnHeader
        Dim clhdUserDefined10 As System.Windows.Forms.ColumnHeader

        Dim clhdCreatedOn As System.Windows.Forms.ColumnHeader
        Dim clhdLastModifiedOn As System.Windows.Forms.ColumnHeader


        ' Clearing first is what makes the method repeatable. Without it a second call would leave
        ' 54 columns, and the header positions would no longer match the subitem positions that
        ' row-filling code relies on.
        lstvwDocumentToBeBackuped.Columns.Clear()

        ' column number
        Dim clhdNumber As New System.Windows.Forms.ColumnHeader
        clhdNumber.Text = System.String.Empty
        clhdNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        ' Width 0 keeps this column in the collection, so index 0 still receives each item's own
        ' text while showing nothing. Every later column therefore starts at index 1.
        clhdNumber.Width = 0
        lstvwDocumentToBeBackuped.Columns.Add(clhdNumber)

        ' Hidden Column Document record number (Rec_Num)
        Dim clhdDocRecNum As New System.Windows.Forms.ColumnHeader
        ' The caption is the enum member's name, so this header reads RecNum. Width 0 hides it,
        ' while the record number stays reachable as the subitem at index 1.
        clhdDocRecNum.Text = DocumentListViewColumnEnum.RecNum.ToString()
        clhdDocRecNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        clhdDocRecNum.Width = 0
        lstvwDocumentToBeBackuped.Columns.Add(clhdDocRecNum)

        ' Hidden Column owner record number (Owner_RecNum)
        Dim clhdOwnerRecNum As New System.Windows.Forms.ColumnHeader
        ' Index 2 holds the owner's record number, hidden in the same way.
        clhdOwnerRecNum.Text = DocumentListViewColumnEnum.OwnerRecNum.ToString()
        clhdOwnerRecNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        clhdOwnerRecNum.Width = 0
        lstvwDocumentToBeBackuped.Columns.Add(clhdOwnerRecNum)

        ' Column Document Owner Name
        clhdOwnerName = New System.Windows.Forms.ColumnHeader
        clhdOwnerName.Text = DocumentListViewColumnEnum.OwnerName.ToString()
        clhdOwnerName.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ' Index 3 is the first column the user actually sees.
        clhdOwnerName.Width = 100
        lstvwDocumentToBeBackuped.Columns.Add(clhdOwnerName)

        ' Column user defined 1
        clhdUserDefined1 = New System.Windows.Forms.ColumnHeader
        ' Reads row 0 of the Configuration table without checking the row count, so that table
        ' must already hold a row when this runs. The caption is the configured Index1Text value
        ' as returned by GetDBStringValue.
        clhdUserDefined1.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index1Text)))
        clhdUserDefined1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ' The three index columns have no visibility flag and a fixed width of 85, so they are
        ' shown whenever this code runs.
        clhdUserDefined1.Width = 85
        lstvwDocumentToBeBackuped.Columns.Add(clhdUserDefined1)

        ' Column user defined 2
        clhdUserDefined2 = New System.Windows.Forms.ColumnHeader
        clhdUserDefined2.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index2Text)))
        clhdUserDefined2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        clhdUserDefined2.Width = 85
        lstvwDocumentToBeBackuped.Columns.Add(clhdUserDefined2)

        ' Column user defined 3
        clhdUserDefined3 = New System.Windows.Forms.ColumnHeader
        ' Index3Text fills position 6, the last of the three index columns before the hidden GUID.
        clhdUserDefined3.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index3Text)))
        clhdUserDefined3.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        clhdUserDefined3.Width = 85
        lstvwDocumentToBeBackuped.Columns.Add(clhdUserDefined3)

        ' Hidden Column Document Guid (doc_guid)
        Dim clhdDocGuid As New System.Windows.Forms.ColumnHeader
        clhdDocGuid.Text = DocumentListViewColumnEnum.DocGuid.ToString()
        clhdDocGuid.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ' Index 7 holds the document GUID at width 0, so it is available to code reading the item
        ' but not visible.
        clhdDocGuid.Width = 0
        lstvwDocumentToBeBackuped.Columns.Add(clhdDocGuid)

        ' Column document name
        clhdName = New System.Windows.Forms.ColumnHeader
        clhdName.Text = DocumentListViewColumnEnum.Name.ToString()
        clhdName.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        clhdName.Width = 100
        ' The document name sits at index 8, after the hidden GUID, so it is not the item's own
        ' text.
        lstvwDocumentToBeBackuped.Columns.Add(clhdName)

        ' Column document version
        Dim clhdDocVersion As New System.Windows.Forms.ColumnHeader
        clhdDocVersion.Text = DocumentListViewColumnEnum.VersionMajor.ToString()
        clhdDocVersion.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ' The caption is VersionMajor, and width 0 hides it even though the comment above does not
        ' say hidden. The major version is kept at index 9.
        clhdDocVersion.Width = 0
        lstvwDocumentToBeBackuped.Columns.Add(clhdDocVersion)

        ' Column document subversion
        Dim clhdDocSubVersion As New System.Windows.Forms.ColumnHeader
        clhdDocSubVersion.Text = DocumentListViewColumnEnum.VersionMinor.ToString()
        clhdDocSubVersion.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ' The minor version at index 10 is hidden the same way, so neither version number is shown
        ' in this list.
        clhdDocSubVersion.Width = 0
        lstvwDocumentToBeBackuped.Columns.Add(clhdDocSubVersion)

        ' Column document Date
        Dim clhdDate As New System.Windows.Forms.ColumnHeader
        clhdDate.Text = DocumentListViewColumnEnum.DocumentDate.ToString()
        clhdDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ' DocumentDate sits at index 11 with a visible width of 100.
        clhdDate.Width = 100
        lstvwDocumentToBeBackuped.Columns.Add(clhdDate)

        ' Column document Remark
        Dim clhdRemark As New System.Windows.Forms.ColumnHeader
        clhdRemark.Text = DocumentListViewColumnEnum.Remark.ToString()
        clhdRemark.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ' Remark at index 12 is the last fixed column before the ten configurable user reference
        ' columns.
        clhdRemark.Width = 100
        lstvwDocumentToBeBackuped.Columns.Add(clhdRemark)

        ' Column document user defined 1
        clhdUserDefined1 = New System.Windows.Forms.ColumnHeader
        ' Unlike the index captions above, each user reference column checks that the
        ' Configuration table has a row before it reads row 0. With an empty table it falls back
        ' to the matching caption on this form and a fixed width.
        If (mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0) Then
            clhdUserDefined1.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Text)))
            clhdUserDefined1.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
            ' A flag equal to 0 hides the column by giving it width 0. Any other integer, such as
            ' 1, shows it at 85. For example, UserRef1Visible = 0 leaves index 13 in place but
            ' invisible, so the later columns keep their positions.
            If (GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Visible))) = 0) Then
                clhdUserDefined1.Width = 0
            Else
                clhdUserDefined1.Width = 85
            End If
        Else
            ' With no configuration row there is no flag to read, so the caption comes from
            ' lblUserDefined1's Text and the column is always shown. TextAlign is left at the
            ' header's default in this branch.
            clhdUserDefined1.Text = Me.lblUserDefined1.Text
            clhdUserDefined1.Width = 85
        End If
        ' This lands at index 13, the first of ten user reference columns that run through index
        ' 22.
        lstvwDocumentToBeBackuped.Columns.Add(clhdUserDefined1)

        ' Column document user defined 2
        clhdUserDefined2 = New System.Windows.Forms.ColumnHeader
        If (mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0) Then
            clhdUserDefined2.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Text)))
            clhdUserDefined2.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
            If (GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Visible))) = 0) Then
                clhdUserDefined2.Width = 0
            Else
                clhdUserDefined2.Width = 85
            End If
        Else
            clhdUserDefined2.Text = Me.lblUserDefined2.Text
            clhdUserDefined2.Width = 85
        End If
        ' Index 14 is filled by UserRef2Text, or by the text of lblUserDefined2 when the table is
        ' empty.
        lstvwDocumentToBeBackuped.Columns.Add(clhdUserDefined2)

        ' Column document user defined 3
        clhdUserDefined3 = New System.Windows.Forms.ColumnHeader
        If (mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0) Then
            clhdUserDefined3.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Text)))
            clhdUserDefined3.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
            ' The trailing remark marks 0 as the false value of the visibility flag. The test is
            ' an exact comparison with 0, not a general truth check.
            If (GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Visible))) = 0) Then ' False
                clhdUserDefined3.Width = 0
            Else
                clhdUserDefined3.Width = 85
            End If
        Else
            clhdUserDefined3.Text = Me.lblUserDefined3.Text
            clhdUserDefined3.Width = 85
        End If
        ' Index 15 is the third user reference column. Its variable was first used for the third
        ' index column at position 6.
        lstvwDocumentToBeBackuped.Columns.Add(clhdUserDefined3)

        ' Column document user defined 4
        clhdUserDefined4 = New System.Windows.Forms.ColumnHeader
        If (mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0) Then
            clhdUserDefined4.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Text)))
            clhdUserDefined4.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
            If (GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Visible))) = 0) Then ' False
                clhdUserDefined4.Width = 0
            Else
                clhdUserDefined4.Width = 85
            End If
        Else
            clhdUserDefined4.Text = Me.lblUserDefined4.Text
            clhdUserDefined4.Width = 85
        End If
        ' Index 16 holds user reference 4, the first of these columns whose variable was not used
        ' earlier in the method.
        lstvwDocumentToBeBackuped.Columns.Add(clhdUserDefined4)

        ' Column document user defined 5
        clhdUserDefined5 = New System.Windows.Forms.ColumnHeader
        If (mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0) Then
            clhdUserDefined5.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Text)))
            clhdUserDefined5.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
            If (GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Visible))) = 0) Then
                clhdUserDefined5.Width = 0
            Else
                clhdUserDefined5.Width = 85
            End If
        Else
            clhdUserDefined5.Text = Me.lblUserDefined5.Text
            clhdUserDefined5.Width = 85
        End If
        ' User reference 5 goes to index 17. Hiding it still keeps its slot, so the indexes of 6
        ' through 10 do not depend on any flag.
        lstvwDocumentToBeBackuped.Columns.Add(clhdUserDefined5)

        ' Column document user defined 6
        clhdUserDefined6 = New System.Windows.Forms.ColumnHeader
        If (mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0) Then
            clhdUserDefined6.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Text)))
            clhdUserDefined6.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
            If (GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Visible))) = 0) Then
                clhdUserDefined6.Width = 0
            Else
                clhdUserDefined6.Width = 85
            End If
        Else
            clhdUserDefined6.Text = Me.lblUserDefined6.Text
            clhdUserDefined6.Width = 85
        End If
        ' Index 18 holds user reference 6.
        lstvwDocumentToBeBackuped.Columns.Add(clhdUserDefined6)

        ' Column document user defined 7
        clhdUserDefined7 = New System.Windows.Forms.ColumnHeader
        If (mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0) Then
            clhdUserDefined7.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Text)))
            clhdUserDefined7.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
            If (GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Visible))) = 0) Then
                clhdUserDefined7.Width = 0
            Else
                clhdUserDefined7.Width = 85
            End If
        Else
            clhdUserDefined7.Text = Me.lblUserDefined7.Text
            clhdUserDefined7.Width = 85
        End If
        ' Index 19 holds user reference 7.
        lstvwDocumentToBeBackuped.Columns.Add(clhdUserDefined7)

        ' Column document user defined 8
        clhdUserDefined8 = New System.Windows.Forms.ColumnHeader
        If (mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0) Then
            clhdUserDefined8.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Text)))
            clhdUserDefined8.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
            If (GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Visible))) = 0) Then
                clhdUserDefined8.Width = 0
            Else
                clhdUserDefined8.Width = 85
            End If
        Else
            clhdUserDefined8.Text = Me.lblUserDefined8.Text
            clhdUserDefined8.Width = 85
        End If
        ' Index 20 holds user reference 8. The comment below belongs to the ninth column.
        lstvwDocumentToBeBackuped.Columns.Add(clhdUserDefined8)
        ' Column document user defined 9

        clhdUserDefined9 = New System.Windows.Forms.ColumnHeader
        If (mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0) Then
            clhdUserDefined9.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Text)))
            clhdUserDefined9.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
            If (GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Visible))) = 0) Then
                clhdUserDefined9.Width = 0
            Else
                clhdUserDefined9.Width = 85
            End If
        Else
            clhdUserDefined9.Text = Me.lblUserDefined9.Text
            clhdUserDefined9.Width = 85
        End If
        ' Index 21 holds user reference 9.
        lstvwDocumentToBeBackuped.Columns.Add(clhdUserDefined9)

        ' Column document user defined 10
        clhdUserDefined10 = New System.Windows.Forms.ColumnHeader
        If (mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0) Then
            ' The caption and flag are both read from the same row 0 as every other configured
            ' value, so all captions come from one configuration record.
            clhdUserDefined10.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Text)))
            clhdUserDefined10.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
            If (GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Visible))) = 0) Then
                clhdUserDefined10.Width = 0
            Else
                clhdUserDefined10.Width = 85
            End If
        Else
            clhdUserDefined10.Text = Me.lblUserDefined10.Text
            clhdUserDefined10.Width = 85
        End If
        ' Index 22 closes the user reference block. The audit columns follow from index 23.
        lstvwDocumentToBeBackuped.Columns.Add(clhdUserDefined10)

        ' Column document created by
        Dim clhdCreatedBy As New System.Windows.Forms.ColumnHeader
        clhdCreatedBy.Text = DocumentListViewColumnEnum.CreatedBy.ToString()
        clhdCreatedBy.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        ' Names of the creating and modifying user get 75 pixels, while their timestamps get 100.
        clhdCreatedBy.Width = 75
        lstvwDocumentToBeBackuped.Columns.Add(clhdCreatedBy)

        ' Column document created on
        clhdCreatedOn = New System.Windows.Forms.ColumnHeader
        clhdCreatedOn.Text = DocumentListViewColumnEnum.CreatedOn.ToString()
        clhdCreatedOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        clhdCreatedOn.Width = 100
        ' CreatedOn sits at index 24, between the two user-name columns.
        lstvwDocumentToBeBackuped.Columns.Add(clhdCreatedOn)

        ' Column document modified by
        Dim clhdModifiedBy As New System.Windows.Forms.ColumnHeader
        clhdModifiedBy.Text = DocumentListViewColumnEnum.LastModifiedBy.ToString()
        clhdModifiedBy.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        clhdModifiedBy.Width = 75
        ' LastModifiedBy at index 25 is shown, like CreatedBy.
        lstvwDocumentToBeBackuped.Columns.Add(clhdModifiedBy)

        ' Column document modified on
        clhdLastModifiedOn = New System.Windows.Forms.ColumnHeader
        clhdLastModifiedOn.Text = DocumentListViewColumnEnum.LastModifiedOn.ToString()
        clhdLastModifiedOn.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        clhdLastModifiedOn.Width = 100
        ' LastModifiedOn is added last at index 26, giving 27 columns in all. A new column added
        ' after it would not move any existing index.
        lstvwDocumentToBeBackuped.Columns.Add(clhdLastModifiedOn)

    End Sub


End Class
