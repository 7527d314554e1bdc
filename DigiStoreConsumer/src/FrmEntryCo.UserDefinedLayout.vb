' Lays out the document-info area of the entry form from a client configuration table. Only the
' first row of that table is read, and nothing moves when the table is empty. Controls are stacked
' downward from the owner-name row. First come three index rows, then the document name, remark,
' version, status and date rows, then up to ten user-defined rows that each appear only when
' configured visible. A single running Y coordinate carries the position from one row to the next,
' so the order of the steps is the order on screen. The panel is hidden during the layout and
' shown again afterwards.
Imports DigiStore.DataSets.ClsClientConfigurationDs.TableNameEnum
Imports DigiStore.DataSets.ClsClientConfigurationDs.ColumnNameEnum

Partial Friend Class FrmEntryCo
    Inherits System.Windows.Forms.Form

#Region " Populate UserDefine Controls "

    ''' <summary>
    ''' Repositions and relabels controls already on the form; it creates no controls and never
    ''' calls Visible = True on a user-defined row, so a row shows only if its controls are already
    ''' visible. Every value comes from row 0 of the configuration table. The method is not
    ''' reversible: rows hidden here stay hidden until something else shows them.
    ''' </summary>
    Private Sub PopulateUserDefine()

        Dim tblConfig As DataTable
        ' Running top coordinate; each placed row sets it and the next row is placed relative to
        ' it.
        Dim lngY As Integer
        ' Row pitch used for every step except the one after the remark row.
        Dim lngHeight As Integer
        Dim ptLocation As Point
        ' Holds a visibility flag read as an Integer: 0 means hide the row, and any other value
        ' means lay it out.
        Dim blnVisible As Integer

        ' Layout starts from the owner-name row, which itself is not moved; the first index row
        ' lands one pitch below it.
        ptLocation = txtOwnerName.Location
        lngY = ptLocation.Y
        ' The pitch is the first user-defined combo's height, so rows sit edge to edge with no
        ' gap; changing that combo's height in the designer changes the spacing of the whole area.
        lngHeight = cboUserDefined1.Height
        ' GetTableName and GetColumnName map the imported enums to the dataset's actual table and
        ' column names, so the lookups below don't depend on literal strings.
        tblConfig = mdsClientConfig.Tables(mdsClientConfig.GetTableName(Configuration))
        ' With no configuration row, the whole method is skipped: the designer layout stays and
        ' pnDocumentInfo's visibility is left as it was.
        If tblConfig.Rows.Count > 0 Then
            ' The panel is kept hidden while dozens of controls move; the Finally block shows it
            ' again even when a cast or lookup below throws.
            pnDocumentInfo.Visible = False
            Try
                ' Worked example with owner Y = 10 and pitch 21: index 1 goes at 31, index 2 at
                ' 52, index 3 at 73, the document name at 94 and the remark at 115.
                lngY = lngY + lngHeight
                lblIndex1.Location = New System.Drawing.Point(lblIndex1.Location.X, lngY)
                cboIndexKey1.Location = New System.Drawing.Point(cboIndexKey1.Location.X, lngY)
                ' Each label and its combo share the same Y, and only X is kept from the designer;
                ' the caption is the configured text plus " : ".
                lblIndex1.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(Index1Text))) & " : "
                lngY = lngY + lngHeight
                lblIndex2.Location = New System.Drawing.Point(lblIndex2.Location.X, lngY)
                cboIndexKey2.Location = New System.Drawing.Point(cboIndexKey2.Location.X, lngY)
                lblIndex2.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(Index2Text))) & " : "
                lngY = lngY + lngHeight
                lblIndex3.Location = New System.Drawing.Point(lblIndex3.Location.X, lngY)
                cboIndexKey3.Location = New System.Drawing.Point(cboIndexKey3.Location.X, lngY)
                lblIndex3.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(Index3Text))) & " : "
                lngY = lngY + lngHeight
                ' The document name row takes a fixed position with no configurable caption,
                ' unlike the index rows above it.
                lblDocumentName.Location = New System.Drawing.Point(lblDocumentName.Location.X, lngY)
                txtDocumentName.Location = New System.Drawing.Point(txtDocumentName.Location.X, lngY)
                lngY = lngY + lngHeight
                lblRemark.Location = New System.Drawing.Point(lblRemark.Location.X, lngY)
                txtRemark.Location = New System.Drawing.Point(txtRemark.Location.X, lngY)
                ' The resize button lines up with the top of the remark box.
                btnRemarkSize.Location = New System.Drawing.Point(btnRemarkSize.Location.X, lngY)
                ' The second remark box starts below the button with an 8-pixel gap, for example
                ' 115 + 23 + 8 = 146 for a 23-pixel button, and it does not move lngY.
                txtRemark2.Location = New System.Drawing.Point(txtRemark2.Location.X, lngY + btnRemarkSize.Height + 8)
                ' The step after the remark uses txtRemark's own height instead of the pitch, so a
                ' taller remark box pushes everything below it down; with a height of 40 the
                ' version row lands at 155.
                lngY = lngY + txtRemark.Height
                lblVersion.Location = New System.Drawing.Point(lblVersion.Location.X, lngY)
                txtVersion.Location = New System.Drawing.Point(txtVersion.Location.X, lngY)
                lngY = lngY + lngHeight
                ' Continuing the example, the status row goes at 176 and the date row at 197.
                lblStatus.Location = New System.Drawing.Point(lblStatus.Location.X, lngY)
                txtStatus.Location = New System.Drawing.Point(txtStatus.Location.X, lngY)
                lngY = lngY + lngHeight
                lblDocumentDate.Location = New System.Drawing.Point(lblDocumentDate.Location.X, lngY)
                txtDocumentDate.Location = New System.Drawing.Point(txtDocumentDate.Location.X, lngY)
                ' The date button sits 2 pixels lower than its row, 199 in the example; the
                ' user-defined rows below still step from the row's Y, not from the button.
                btnGetDocumentDate.Location = New System.Drawing.Point(btnGetDocumentDate.Location.X, lngY + 2)

                ' CInt is applied to the raw cell, so this column must hold a value convertible to
                ' an integer; the Finally block restores the panel if the conversion throws, and
                ' the exception then reaches the caller.
                blnVisible = CInt(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef1Visible)))
                ' A hidden row keeps its old Location and does not advance lngY, so later visible
                ' rows close the gap instead of leaving an empty slot.
                If blnVisible = 0 Then
                    lblUserDefined1.Visible = False
                    cboUserDefined1.Visible = False
                Else
                    ' Y advances only on the visible branch; in the example a visible first user
                    ' row sits at 218.
                    lngY = lngY + lngHeight
                    lblUserDefined1.Location = New System.Drawing.Point(lblUserDefined1.Location.X, lngY)
                    cboUserDefined1.Location = New System.Drawing.Point(cboUserDefined1.Location.X, lngY)
                    ' Any nonzero mandatory flag switches the caption suffix to " :* ", the only
                    ' visual mark of a required field here; the flag is read through
                    ' GetDBInt32Value, not the bare CInt used for the visibility column.
                    If GetDBInt32Value(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef1Mandatory))) = 0 Then
                        lblUserDefined1.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef1Text))) & " : "
                    Else
                        lblUserDefined1.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef1Text))) & " :* "
                    End If

                    ' The configured style picks the combo behaviour: DropDown allows a list
                    ' choice or typed text, DropDownList restricts to the list, and Simple gives a
                    ' text box with the list always shown. A value matching none of the three
                    ' cases leaves the designer's style unchanged.
                    Select Case CInt(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef1Style)))
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.ListAndFreeText
                            cboUserDefined1.DropDownStyle = ComboBoxStyle.DropDown
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
                            cboUserDefined1.DropDownStyle = ComboBoxStyle.DropDownList
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
                            cboUserDefined1.DropDownStyle = ComboBoxStyle.Simple
                    End Select
                End If

                ' Row 2 follows the same pattern; if row 1 is hidden and row 2 visible, row 2
                ' takes the Y row 1 would have had, for example 197 + 21 = 218.
                blnVisible = CInt(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef2Visible)))
                If blnVisible = 0 Then
                    lblUserDefined2.Visible = False
                    cboUserDefined2.Visible = False
                Else
                    lngY = lngY + lngHeight
                    lblUserDefined2.Location = New System.Drawing.Point(lblUserDefined2.Location.X, lngY)
                    cboUserDefined2.Location = New System.Drawing.Point(cboUserDefined2.Location.X, lngY)
                    If GetDBInt32Value(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef2Mandatory))) = 0 Then
                        lblUserDefined2.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef2Text))) & " : "
                    Else
                        lblUserDefined2.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef2Text))) & " :* "
                    End If

                    ' The style is read only for visible rows, so a hidden row's combo keeps
                    ' whatever DropDownStyle it had.
                    Select Case CInt(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef2Style)))
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.ListAndFreeText
                            cboUserDefined2.DropDownStyle = ComboBoxStyle.DropDown
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
                            cboUserDefined2.DropDownStyle = ComboBoxStyle.DropDownList
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
                            cboUserDefined2.DropDownStyle = ComboBoxStyle.Simple
                    End Select
                End If


                ' Row 3's position depends on how many of rows 1 and 2 are visible: with both
                ' hidden it sits one pitch below the date row.
                blnVisible = CInt(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef3Visible)))
                If blnVisible = 0 Then
                    lblUserDefined3.Visible = False
                    cboUserDefined3.Visible = False
                Else
                    lngY = lngY + lngHeight
                    lblUserDefined3.Location = New System.Drawing.Point(lblUserDefined3.Location.X, lngY)
                    cboUserDefined3.Location = New System.Drawing.Point(cboUserDefined3.Location.X, lngY)
                    ' The same suffix rule applies to rows 3 to 10: " : " when the mandatory flag
                    ' is 0, " :* " otherwise.
                    If GetDBInt32Value(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef3Mandatory))) = 0 Then
                        lblUserDefined3.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef3Text))) & " : "
                    Else
                        lblUserDefined3.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef3Text))) & " :* "
                    End If
                    Select Case CInt(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef3Style)))
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.ListAndFreeText
                            cboUserDefined3.DropDownStyle = ComboBoxStyle.DropDown
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
                            cboUserDefined3.DropDownStyle = ComboBoxStyle.DropDownList
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
                            cboUserDefined3.DropDownStyle = ComboBoxStyle.Simple
                    End Select
                End If

                ' Row 4 repeats the block; each of the ten blocks reads its own Visible,
                ' Mandatory, Text and Style columns, and a row's position is set only by the
                ' blocks before it.
                blnVisible = CInt(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef4Visible)))
                If blnVisible = 0 Then
                    lblUserDefined4.Visible = False
                    cboUserDefined4.Visible = False
                Else
                    lngY = lngY + lngHeight
                    lblUserDefined4.Location = New System.Drawing.Point(lblUserDefined4.Location.X, lngY)
                    cboUserDefined4.Location = New System.Drawing.Point(cboUserDefined4.Location.X, lngY)
                    If GetDBInt32Value(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef4Mandatory))) = 0 Then
                        lblUserDefined4.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef4Text))) & " : "
                    Else
                        lblUserDefined4.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef4Text))) & " :* "
                    End If
                    ' The style values come from DisplayStyleEnum; a new enum member would need
                    ' its own Case in each of the ten Select blocks to take effect.
                    Select Case CInt(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef4Style)))
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.ListAndFreeText
                            cboUserDefined4.DropDownStyle = ComboBoxStyle.DropDown
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
                            cboUserDefined4.DropDownStyle = ComboBoxStyle.DropDownList
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
                            cboUserDefined4.DropDownStyle = ComboBoxStyle.Simple
                    End Select
                End If

                ' Row 5: with rows 1 to 4 all visible, it sits five pitches below the date row,
                ' 197 + 5 × 21 = 302 in the example.
                blnVisible = CInt(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef5Visible)))
                If blnVisible = 0 Then
                    lblUserDefined5.Visible = False
                    cboUserDefined5.Visible = False
                Else
                    lngY = lngY + lngHeight
                    lblUserDefined5.Location = New System.Drawing.Point(lblUserDefined5.Location.X, lngY)
                    cboUserDefined5.Location = New System.Drawing.Point(cboUserDefined5.Location.X, lngY)
                    If GetDBInt32Value(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef5Mandatory))) = 0 Then
                        lblUserDefined5.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef5Text))) & " : "
                    Else
                        lblUserDefined5.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef5Text))) & " :* "
                    End If

                    Select Case CInt(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef5Style)))
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.ListAndFreeText
                            cboUserDefined5.DropDownStyle = ComboBoxStyle.DropDown
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
                            cboUserDefined5.DropDownStyle = ComboBoxStyle.DropDownList
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
                            cboUserDefined5.DropDownStyle = ComboBoxStyle.Simple
                    End Select
                End If

                ' Row 6 is laid out the same way; hiding it shifts rows 7 to 10 up by one pitch
                ' each.
                blnVisible = CInt(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef6Visible)))
                If blnVisible = 0 Then
                    lblUserDefined6.Visible = False
                    cboUserDefined6.Visible = False
                Else
                    lngY = lngY + lngHeight
                    lblUserDefined6.Location = New System.Drawing.Point(lblUserDefined6.Location.X, lngY)
                    cboUserDefined6.Location = New System.Drawing.Point(cboUserDefined6.Location.X, lngY)
                    If GetDBInt32Value(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef6Mandatory))) = 0 Then
                        lblUserDefined6.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef6Text))) & " : "
                    Else
                        lblUserDefined6.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef6Text))) & " :* "
                    End If
                    Select Case CInt(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef6Style)))
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.ListAndFreeText
                            cboUserDefined6.DropDownStyle = ComboBoxStyle.DropDown
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
                            cboUserDefined6.DropDownStyle = ComboBoxStyle.DropDownList
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
                            cboUserDefined6.DropDownStyle = ComboBoxStyle.Simple
                    End Select
                End If

                ' Row 7: the visibility conversion here can also throw on a non-numeric cell,
                ' leaving the rows above already moved and the rows below untouched.
                blnVisible = CInt(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef7Visible)))
                If blnVisible = 0 Then
                    lblUserDefined7.Visible = False
                    cboUserDefined7.Visible = False
                Else
                    lngY = lngY + lngHeight
                    lblUserDefined7.Location = New System.Drawing.Point(lblUserDefined7.Location.X, lngY)
                    cboUserDefined7.Location = New System.Drawing.Point(cboUserDefined7.Location.X, lngY)
                    If GetDBInt32Value(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef7Mandatory))) = 0 Then
                        lblUserDefined7.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef7Text))) & " : "
                    Else
                        lblUserDefined7.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef7Text))) & " :* "
                    End If
                    Select Case CInt(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef7Style)))
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.ListAndFreeText
                            cboUserDefined7.DropDownStyle = ComboBoxStyle.DropDown
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
                            cboUserDefined7.DropDownStyle = ComboBoxStyle.DropDownList
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
                            cboUserDefined7.DropDownStyle = ComboBoxStyle.Simple
                    End Select
                End If

                ' Row 8 is handled in the same order as the earlier rows: visibility, position,
                ' caption, then style.
                blnVisible = CInt(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef8Visible)))
                If blnVisible = 0 Then
                    lblUserDefined8.Visible = False
                    cboUserDefined8.Visible = False
                Else
                    lngY = lngY + lngHeight
                    lblUserDefined8.Location = New System.Drawing.Point(lblUserDefined8.Location.X, lngY)
                    cboUserDefined8.Location = New System.Drawing.Point(cboUserDefined8.Location.X, lngY)
                    If GetDBInt32Value(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef8Mandatory))) = 0 Then
                        lblUserDefined8.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef8Text))) & " : "
                    Else
                        lblUserDefined8.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef8Text))) & " :* "
                    End If

                    Select Case CInt(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef8Style)))
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.ListAndFreeText
                            cboUserDefined8.DropDownStyle = ComboBoxStyle.DropDown
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
                            cboUserDefined8.DropDownStyle = ComboBoxStyle.DropDownList
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
                            cboUserDefined8.DropDownStyle = ComboBoxStyle.Simple
                    End Select
                End If

                ' Row 9: its caption text is read only when the row is visible, so a hidden row's
                ' Text column is never touched.
                blnVisible = CInt(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef9Visible)))
                If blnVisible = 0 Then
                    lblUserDefined9.Visible = False
                    cboUserDefined9.Visible = False
                Else
                    lngY = lngY + lngHeight
                    lblUserDefined9.Location = New System.Drawing.Point(lblUserDefined9.Location.X, lngY)
                    cboUserDefined9.Location = New System.Drawing.Point(cboUserDefined9.Location.X, lngY)
                    If GetDBInt32Value(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef9Mandatory))) = 0 Then
                        lblUserDefined9.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef9Text))) & " : "
                    Else
                        lblUserDefined9.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef9Text))) & " :* "
                    End If

                    Select Case CInt(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef9Style)))
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.ListAndFreeText
                            cboUserDefined9.DropDownStyle = ComboBoxStyle.DropDown
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
                            cboUserDefined9.DropDownStyle = ComboBoxStyle.DropDownList
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
                            cboUserDefined9.DropDownStyle = ComboBoxStyle.Simple
                    End Select
                End If

                ' Row 10 is the last row; with every row visible, lngY ends ten pitches below the
                ' date row, 197 + 210 = 407 in the example, and the value is not kept after the
                ' method returns.
                blnVisible = CInt(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef10Visible)))
                If blnVisible = 0 Then
                    lblUserDefined10.Visible = False
                    cboUserDefined10.Visible = False
                Else
                    lngY = lngY + lngHeight
                    lblUserDefined10.Location = New System.Drawing.Point(lblUserDefined10.Location.X, lngY)
                    cboUserDefined10.Location = New System.Drawing.Point(cboUserDefined10.Location.X, lngY)
                    If GetDBInt32Value(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef10Mandatory))) = 0 Then
                        lblUserDefined10.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef10Text))) & " : "
                    Else
                        lblUserDefined10.Text = ModCommon.GetDBStringValue(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef10Text))) & " :* "
                    End If

                    Select Case CInt(tblConfig.Rows(0).Item(mdsClientConfig.GetColumnName(UserRef10Style)))
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.ListAndFreeText
                            cboUserDefined10.DropDownStyle = ComboBoxStyle.DropDown
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.ListOnly
                            cboUserDefined10.DropDownStyle = ComboBoxStyle.DropDownList
                        Case DataSets.ClsClientConfigurationDs.DisplayStyleEnum.FreeTextOnly
                            cboUserDefined10.DropDownStyle = ComboBoxStyle.Simple
                    End Select
                End If
            Finally
                ' The panel is made visible whether or not it was visible before the call, and
                ' this runs on both normal exit and exceptions; because there is no Catch, any
                ' error still reaches the caller after this.
                pnDocumentInfo.Visible = True
            End Try
        End If
    End Sub

#End Region

End Class
