' Relabels the document list view from the first row of the client configuration's Configuration
' table, which the form holds in mdsClientConfig. Columns 4 to 6 get only new captions, from the
' three index text fields. Columns 13 to 22 each take a user-reference caption, left alignment,
' and a width of 0 or 85 set by the matching visible flag. When the table has no rows, every
' header keeps whatever text, width and alignment it already had. The list view must already hold
' at least 23 columns, because index 22 is addressed directly.
Imports System.Data.SqlClient
Imports DigiStore.DataSets
Imports System.Drawing.Printing
Imports System.Drawing


Partial Friend Class FrmMainSummaryCo
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "User Defined Method"

    ''' <summary>
    ''' Reads settings only from mdsClientConfig and writes only to lstvwDocument's headers. Calling
    ''' it again reapplies the same values, so it can follow each reload of the configuration.
    ''' </summary>
    Private Sub UpdateDocumentListViewColumn()
        'Populate document listview
        With mdsClientConfig

            ' Only row 0 is ever read, so any extra configuration rows are ignored. The row-count
            ' check keeps Rows(0) from being indexed on an empty table.
            If .Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then

                ' One header variable is reused for every column. ColumnHeader is a reference
                ' type, so each property set here changes the live list view header.
                Dim objColumnHeader As ColumnHeader

                ' For columns 4 to 6 only the caption is replaced. Their width and alignment stay
                ' as they were set elsewhere.
                objColumnHeader = lstvwDocument.Columns(4)
                ' The caption comes from the Index1Text field after passing through
                ' GetDBStringValue. Index2Text and Index3Text follow below for columns 5 and 6.
                objColumnHeader.Text = GetDBStringValue(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index1Text)))

                objColumnHeader = lstvwDocument.Columns(5)
                objColumnHeader.Text = GetDBStringValue(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index2Text)))

                objColumnHeader = lstvwDocument.Columns(6)
                objColumnHeader.Text = GetDBStringValue(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index3Text)))

                ' From here the user-reference fields map in order onto consecutive columns:
                ' UserRefN goes to column 12 + N. For example, UserRef1 goes to 13 and UserRef10
                ' goes to 22.
                objColumnHeader = lstvwDocument.Columns(13)
                objColumnHeader.Text = GetDBStringValue(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Text)))
                ' Alignment is forced to Left on every call, overriding whatever the designer or
                ' an earlier call set.
                objColumnHeader.TextAlign = HorizontalAlignment.Left
                ' The visible flag is compared only with zero. A value of 0 hides the column,
                ' while 1, -1 or any other nonzero result shows it.
                If GetDBInt32Value(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Visible))) = 0 Then
                    ' Width 0 hides the column but leaves it in the Columns collection. Indexes 13
                    ' to 22 therefore keep lining up with their user references and subitems.
                    objColumnHeader.Width = 0
                Else
                    ' Shown columns always get a fixed 85 pixels, so any width the user dragged is
                    ' reset each time this runs.
                    objColumnHeader.Width = 85
                End If

                ' Same caption, alignment and visibility steps as above, here for UserRef2 on
                ' column 14.
                objColumnHeader = lstvwDocument.Columns(14)
                objColumnHeader.Text = GetDBStringValue(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Text)))
                objColumnHeader.TextAlign = HorizontalAlignment.Left
                If GetDBInt32Value(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Visible))) = 0 Then
                    objColumnHeader.Width = 0
                Else
                    objColumnHeader.Width = 85
                End If

                ' UserRef3 drives column 15, using the same 0-hides, nonzero-shows-at-85 rule.
                objColumnHeader = lstvwDocument.Columns(15)
                objColumnHeader.Text = GetDBStringValue(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Text)))
                objColumnHeader.TextAlign = HorizontalAlignment.Left
                If GetDBInt32Value(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Visible))) = 0 Then
                    objColumnHeader.Width = 0
                Else
                    objColumnHeader.Width = 85
                End If

                ' UserRef4 drives column 16.
                objColumnHeader = lstvwDocument.Columns(16)
                objColumnHeader.Text = GetDBStringValue(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Text)))
                objColumnHeader.TextAlign = HorizontalAlignment.Left
                If GetDBInt32Value(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Visible))) = 0 Then
                    objColumnHeader.Width = 0
                Else
                    objColumnHeader.Width = 85
                End If

                ' UserRef5 drives column 17.
                objColumnHeader = lstvwDocument.Columns(17)
                objColumnHeader.Text = GetDBStringValue(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Text)))
                objColumnHeader.TextAlign = HorizontalAlignment.Left
                If GetDBInt32Value(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Visible))) = 0 Then
                    objColumnHeader.Width = 0
                Else
                    objColumnHeader.Width = 85
                End If

                ' UserRef6 drives column 18.
                objColumnHeader = lstvwDocument.Columns(18)
                objColumnHeader.Text = GetDBStringValue(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Text)))
                objColumnHeader.TextAlign = HorizontalAlignment.Left
                If GetDBInt32Value(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Visible))) = 0 Then
                    objColumnHeader.Width = 0
                Else
                    objColumnHeader.Width = 85
                End If

                ' UserRef7 drives column 19.
                objColumnHeader = lstvwDocument.Columns(19)
                objColumnHeader.Text = GetDBStringValue(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Text)))
                objColumnHeader.TextAlign = HorizontalAlignment.Left
                If GetDBInt32Value(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Visible))) = 0 Then
                    objColumnHeader.Width = 0
                Else
                    objColumnHeader.Width = 85
                End If

                ' UserRef8 drives column 20.
                objColumnHeader = lstvwDocument.Columns(20)
                objColumnHeader.Text = GetDBStringValue(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Text)))
                objColumnHeader.TextAlign = HorizontalAlignment.Left
                If GetDBInt32Value(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Visible))) = 0 Then
                    objColumnHeader.Width = 0
                Else
                    objColumnHeader.Width = 85
                End If

                ' UserRef9 drives column 21.
                objColumnHeader = lstvwDocument.Columns(21)
                objColumnHeader.Text = GetDBStringValue(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Text)))
                objColumnHeader.TextAlign = HorizontalAlignment.Left
                If GetDBInt32Value(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Visible))) = 0 Then
                    objColumnHeader.Width = 0
                Else
                    objColumnHeader.Width = 85
                End If

                ' UserRef10 drives column 22, the highest index this method touches. Fewer than 23
                ' columns in the list view would make this lookup fail.
                objColumnHeader = lstvwDocument.Columns(22)
                objColumnHeader.Text = GetDBStringValue(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Text)))
                objColumnHeader.TextAlign = HorizontalAlignment.Left
                If GetDBInt32Value(.Tables(.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0).Item(.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Visible))) = 0 Then
                    objColumnHeader.Width = 0
                Else
                    ' As with the other user-reference columns, the 85-pixel width here is a
                    ' literal. Changing the default shown width means editing all ten of these
                    ' lines.
                    objColumnHeader.Width = 85
                End If

            End If
        End With

    End Sub

#End Region

End Class
