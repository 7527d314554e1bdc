' Builds the 27 column headers of the backup document list view in a fixed order. Some headers are
' fixed and take their text from DocumentListViewColumnEnum member names. Others take their text
' and visibility from the first row of the client configuration table held in mdsClientConfig.
' Hidden columns get width 0 rather than being left out, so every column keeps the same position
' whatever the configuration says. Each configuration value is found by asking mdsClientConfig for
' the table and column names that match a ClsClientConfigurationDs enum member, then passing the
' cell to GetDBStringValue or GetDBInt32Value.
#Region " Imports "

Imports System
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports DigiStore.CustomProperty
Imports DigiStore.DataSets
Imports DigiStore.Service
Imports DigiStore.ServiceAdapter
Imports DigiStore.ServiceContracts
Imports DigiStore.Shared

#End Region

Partial Friend Class FrmBackupCo
    Inherits System.Windows.Forms.Form

#Region " Class Member Declarations "

#End Region

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Lays out the columns from left to right, and each column's index follows from its place in
    ''' this sequence: the owner name is at 3, the three quick search columns at 4 to 6, the
    ''' document name at 8, the ten user reference columns at 13 to 22 and the last modified date at
    ''' 26. Any code that reads or writes sub items by index relies on this order, so inserting or
    ''' moving a column shifts every index after it.
    ''' </summary>
    Private Sub InitDocumentListViewColumnAvailableBackup()
        ' Clearing first lets the method run again, for instance after the configuration changes,
        ' without appending a second set of 27 headers.
        lstvwDocumentAvailableBackup.Columns.Clear()

        '<---SELECTED---> 
        Dim col0 As New ColumnHeader()
        ' The leading column has no header text and width 0, so it holds index 0 out of sight; in
        ' a list view the item's own Text fills this first column, and its sub items fill the
        ' rest.
        col0.Text = ""
        col0.TextAlign = HorizontalAlignment.Center
        col0.Width = 0
        lstvwDocumentAvailableBackup.Columns.Add(col0)

        '<---RECNUM---> 
        Dim col1 As New ColumnHeader()
        ' Fixed headers use the enum member name as their text, so
        ' DocumentListViewColumnEnum.RecNum gives the header RecNum; renaming an enum member
        ' changes the header the user sees.
        col1.Text = DocumentListViewColumnEnum.RecNum.ToString
        col1.TextAlign = HorizontalAlignment.Left
        ' Width 0 keeps the record number in each row as data while keeping it out of view. The
        ' owner record number, the document GUID and the two version parts below are handled the
        ' same way.
        col1.Width = 0
        lstvwDocumentAvailableBackup.Columns.Add(col1)

        '<---OWNER RECNUM---> 
        Dim col2 As New ColumnHeader()
        col2.Text = DocumentListViewColumnEnum.OwnerRecNum.ToString
        col2.TextAlign = HorizontalAlignment.Left
        col2.Width = 0
        lstvwDocumentAvailableBackup.Columns.Add(col2)

        '<---OWNER NAME---> 
        Dim col21 As New ColumnHeader()
        col21.Text = DocumentListViewColumnEnum.OwnerName.ToString
        col21.TextAlign = HorizontalAlignment.Left
        ' Visible fixed columns are 100 pixels wide for names, dates and remarks, and 75 pixels
        ' for the two user name columns near the end.
        col21.Width = 100
        lstvwDocumentAvailableBackup.Columns.Add(col21)

        ' quick search
        Dim c1 As New ColumnHeader()
        ' The three quick search headers read their captions from Index1Text, Index2Text and
        ' Index3Text in row 0 of the Configuration table, with GetDBStringValue turning the raw
        ' cell into a string. Unlike the user reference columns below, they have no visibility
        ' flag and are always 85 pixels wide.
        c1.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index1Text)))
        c1.TextAlign = HorizontalAlignment.Left
        c1.Width = 85
        lstvwDocumentAvailableBackup.Columns.Add(c1)

        Dim c2 As New ColumnHeader()
        c2.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index2Text)))
        c2.TextAlign = HorizontalAlignment.Left
        c2.Width = 85
        lstvwDocumentAvailableBackup.Columns.Add(c2)

        Dim c3 As New ColumnHeader()
        c3.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.Index3Text)))
        c3.TextAlign = HorizontalAlignment.Left
        c3.Width = 85
        lstvwDocumentAvailableBackup.Columns.Add(c3)

        '<---DOC GUID---> 
        Dim col3 As New ColumnHeader()
        col3.Text = DocumentListViewColumnEnum.DocGuid.ToString
        col3.TextAlign = HorizontalAlignment.Left
        col3.Width = 0
        lstvwDocumentAvailableBackup.Columns.Add(col3)

        '<---NAME---> 
        Dim col4 As New ColumnHeader()
        col4.Text = DocumentListViewColumnEnum.Name.ToString
        col4.TextAlign = HorizontalAlignment.Left
        col4.Width = 100
        lstvwDocumentAvailableBackup.Columns.Add(col4)

        '<---VERSION MAJOR---> 
        Dim col5 As New ColumnHeader()
        ' The major and minor version numbers sit in hidden columns 9 and 10, between the visible
        ' name at 8 and the document date at 11.
        col5.Text = DocumentListViewColumnEnum.VersionMajor.ToString
        col5.TextAlign = HorizontalAlignment.Left
        col5.Width = 0
        lstvwDocumentAvailableBackup.Columns.Add(col5)

        '<---VERSION MINOR---> 
        Dim col6 As New ColumnHeader()
        col6.Text = DocumentListViewColumnEnum.VersionMinor.ToString
        col6.TextAlign = HorizontalAlignment.Left
        col6.Width = 0
        lstvwDocumentAvailableBackup.Columns.Add(col6)

        '<---DOCUMENT DATE---> 
        Dim col7 As New ColumnHeader()
        col7.Text = DocumentListViewColumnEnum.DocumentDate.ToString
        col7.TextAlign = HorizontalAlignment.Left
        col7.Width = 100
        lstvwDocumentAvailableBackup.Columns.Add(col7)

        '<---REMARKS---> 
        Dim col8 As New ColumnHeader()
        col8.Text = DocumentListViewColumnEnum.Remark.ToString
        col8.TextAlign = HorizontalAlignment.Left
        col8.Width = 100
        lstvwDocumentAvailableBackup.Columns.Add(col8)

        Dim col9 As New ColumnHeader()
        ' Each of the ten user reference columns follows the same rule. When the Configuration
        ' table has at least one row, the header comes from UserRefNText and the width from
        ' UserRefNVisible. Otherwise the header falls back to the matching lblUserDefinedN label
        ' and the column is shown at 85 pixels.
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            col9.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Text)))
            col9.TextAlign = HorizontalAlignment.Left
            ' A visibility value of 0 hides the column with width 0, and any other value, for
            ' example 1, shows it at 85 pixels. The column is added either way, so later indexes
            ' do not move when a user reference is switched off.
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef1Visible))) = 0 Then
                col9.Width = 0
            Else
                col9.Width = 85
            End If
        Else
            ' Without a configuration row the caption is copied from the form label. TextAlign is
            ' left at the ColumnHeader default, which is already left alignment.
            col9.Text = lblUserDefined1.Text
            col9.Width = 85
        End If
        lstvwDocumentAvailableBackup.Columns.Add(col9)

        ' The second user reference column, at index 14, uses UserRef2Text and UserRef2Visible,
        ' with lblUserDefined2 as its fallback caption.
        Dim col10 As New ColumnHeader()
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            col10.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Text)))
            col10.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef2Visible))) = 0 Then
                col10.Width = 0
            Else
                col10.Width = 85
            End If
        Else
            col10.Text = lblUserDefined2.Text
            col10.Width = 85
        End If
        lstvwDocumentAvailableBackup.Columns.Add(col10)

        Dim col11 As New ColumnHeader()
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            col11.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Text)))
            col11.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef3Visible))) = 0 Then
                col11.Width = 0
            Else
                col11.Width = 85
            End If
        Else
            col11.Text = lblUserDefined3.Text
            col11.Width = 85
        End If
        lstvwDocumentAvailableBackup.Columns.Add(col11)

        ' The fourth user reference column lands at index 16 and reads UserRef4Text and
        ' UserRef4Visible.
        Dim col12 As New ColumnHeader()
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            col12.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Text)))
            col12.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef4Visible))) = 0 Then
                col12.Width = 0
            Else
                col12.Width = 85
            End If
        Else
            col12.Text = lblUserDefined4.Text
            col12.Width = 85
        End If
        lstvwDocumentAvailableBackup.Columns.Add(col12)

        Dim col13 As New ColumnHeader()
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            col13.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Text)))
            col13.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef5Visible))) = 0 Then
                col13.Width = 0
            Else
                col13.Width = 85
            End If
        Else
            col13.Text = lblUserDefined5.Text
            col13.Width = 85
        End If
        lstvwDocumentAvailableBackup.Columns.Add(col13)

        ' The sixth user reference column lands at index 18; its label fallback is
        ' lblUserDefined6.
        Dim col14 As New ColumnHeader()
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            col14.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Text)))
            col14.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef6Visible))) = 0 Then
                col14.Width = 0
            Else
                col14.Width = 85
            End If
        Else
            col14.Text = lblUserDefined6.Text
            col14.Width = 85
        End If
        lstvwDocumentAvailableBackup.Columns.Add(col14)

        Dim col15 As New ColumnHeader()
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            col15.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Text)))
            col15.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef7Visible))) = 0 Then
                col15.Width = 0
            Else
                col15.Width = 85
            End If
        Else
            col15.Text = lblUserDefined7.Text
            col15.Width = 85
        End If
        lstvwDocumentAvailableBackup.Columns.Add(col15)

        Dim col16 As New ColumnHeader()
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            col16.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Text)))
            col16.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef8Visible))) = 0 Then
                col16.Width = 0
            Else
                col16.Width = 85
            End If
        Else
            col16.Text = lblUserDefined8.Text
            col16.Width = 85
        End If
        lstvwDocumentAvailableBackup.Columns.Add(col16)

        Dim col17 As New ColumnHeader()
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            col17.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Text)))
            col17.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef9Visible))) = 0 Then
                col17.Width = 0
            Else
                col17.Width = 85
            End If
        Else
            col17.Text = lblUserDefined9.Text
            col17.Width = 85
        End If
        lstvwDocumentAvailableBackup.Columns.Add(col17)

        ' The tenth user reference column ends the configurable block at index 22; adding an
        ' eleventh would move the four created and modified columns after it.
        Dim col18 As New ColumnHeader()
        If mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows.Count > 0 Then
            col18.Text = GetDBStringValue(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Text)))
            col18.TextAlign = HorizontalAlignment.Left
            If GetDBInt32Value(mdsClientConfig.Tables(mdsClientConfig.GetTableName(ClsClientConfigurationDs.TableNameEnum.Configuration)).Rows(0)(mdsClientConfig.GetColumnName(ClsClientConfigurationDs.ColumnNameEnum.UserRef10Visible))) = 0 Then
                col18.Width = 0
            Else
                col18.Width = 85
            End If
        Else
            col18.Text = lblUserDefined10.Text
            col18.Width = 85
        End If
        lstvwDocumentAvailableBackup.Columns.Add(col18)

        '<---CREATED BY---> 
        Dim col19 As New ColumnHeader()
        ' Created by and created on take indexes 23 and 24, with 75 pixels for the user name and
        ' 100 for the date.
        col19.Text = DocumentListViewColumnEnum.CreatedBy.ToString
        col19.TextAlign = HorizontalAlignment.Left
        col19.Width = 75
        lstvwDocumentAvailableBackup.Columns.Add(col19)

        '<--CREATED ON-->
        Dim col20 As New ColumnHeader()
        col20.Text = DocumentListViewColumnEnum.CreatedOn.ToString
        col20.TextAlign = HorizontalAlignment.Left
        col20.Width = 100
        lstvwDocumentAvailableBackup.Columns.Add(col20)

        '<--LASTMODIFIEDBY---> 
        Dim col81 As New ColumnHeader()
        ' Last modified by and last modified on close the layout at indexes 25 and 26, with the
        ' same 75 and 100 pixel widths as the created columns.
        col81.Text = DocumentListViewColumnEnum.LastModifiedBy.ToString
        col81.TextAlign = HorizontalAlignment.Left
        col81.Width = 75
        lstvwDocumentAvailableBackup.Columns.Add(col81)

        '<--LASTMODIFIEDON-->
        Dim col82 As New ColumnHeader()
        col82.Text = DocumentListViewColumnEnum.LastModifiedOn.ToString
        col82.TextAlign = HorizontalAlignment.Left
        col82.Width = 100
        lstvwDocumentAvailableBackup.Columns.Add(col82)

    End Sub

#End Region

End Class
