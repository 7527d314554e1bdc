' Handles the thumbnail panel, per-page TIFF rewriting through the AxDigiDoc1 control, and change
' tracking for the entry form. The current document's image path is built from
' mstrLocalWorkspaceDirectory plus the DocGuid of the first DocumentMaster row with ".tif"
' appended. mblnShowThumbNail, set by the menu toggle, decides whether RefreshThumbnail does any
' work. DeleteLastPage depends on mshortTotalPage holding the current page count before it is
' called.
Option Strict Off
Option Explicit On 
Imports DigiStore.DataSets
Partial Friend Class FrmEntryCo
	Inherits System.Windows.Forms.Form

    Public Enum FormActionEnum
        Add = 1
        Edit = 2
        View = 3
    End Enum

    ''' <summary>
    ''' Copies a single page: the page is loaded first, then written to the target with the form's
    ''' compression and resolution settings. The page number is narrowed with CShort, so it must fit
    ''' in a Short.
    ''' </summary>
    Public Sub SaveTifAs(ByVal vstrOriginalFilePath As String, _
                            ByVal vstrSaveAsFilePath As String, _
                            ByVal vint32Page As Integer)
        With AxDigiDoc1
            .ReadImage(vstrOriginalFilePath, CShort(vint32Page))
            .WriteTif(vstrSaveAsFilePath, mshortCompress, mshortResolution, True, CShort(vint32Page))
        End With
    End Sub

    ''' <summary>
    ''' Turning the panel on also refreshes it, so the thumbnails match the current file rather than
    ''' a stale earlier build.
    ''' </summary>
    Private Sub mnuShowThumbnail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowThumbnail.Click
        If mnuShowThumbnail.Checked = True Then
            mnuShowThumbnail.Checked = False
            gbThumbnail.Visible = False
            mblnShowThumbNail = False
        Else
            mnuShowThumbnail.Checked = True
            gbThumbnail.Visible = True
            mblnShowThumbNail = True
            RefreshThumbnail()
        End If
    End Sub

    Private Sub DeleteLastPage()
        Dim _strFileNameToRetrieve As String = _
            CStr(mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0).Item( _
                                            mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid))) & ".tif"
        Dim _strFilePath As String = mstrLocalWorkspaceDirectory & "\" & _strFileNameToRetrieve
        'BACKUP FILE
        Dim _strFileNameToRetrieve2 As String = _
    CStr(mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0).Item( _
                                    mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid))) & ".tif.BAK.tif"

        Dim _strBackupFilePath As String = mstrLocalWorkspaceDirectory & "\" & _strFileNameToRetrieve2
        ' The original is moved aside first so its path is free to be rebuilt page by page from
        ' the backup copy.
        System.IO.File.Move(_strFilePath, _strBackupFilePath)


        ' Copies every page except the last one. For example, with mshortTotalPage = 5 the loop
        ' runs over indexes 0 to 3, so four pages are written and page index 4 is dropped.
        For _intI As Integer = 0 To CInt(mshortTotalPage - 2)
            With AxDigiDoc1
                .ReadImage(_strBackupFilePath, CShort(_intI))
                .WriteTif(_strFilePath, mshortCompress, mshortResolution, False, CShort(_intI))
            End With
        Next _intI
        System.IO.File.Delete(_strBackupFilePath)
    End Sub

    Private Sub mnuRefreshThumbnail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefreshThumbnail.Click
        RefreshThumbnail()
    End Sub
    Private Sub RefreshThumbnail()
        If mblnShowThumbNail = True Then
            'Verify the file existance
            Dim _strFilePathName As String = _
        mstrLocalWorkspaceDirectory & "\" & _
        CStr(mdsDigiDocMaster.Tables(mdsDigiDocMaster.GetTableName(ClsDocumentDs.TableNameEnum.DocumentMaster)).Rows(0).Item( _
                                        mdsDigiDocMaster.GetColumnName(ClsDocumentDs.ColumnNameEnum.DocGuid))) & ".tif"
            ' Thumbnails are built only when the workspace file exists, and the build runs through
            ' the threaded call.
            If System.IO.File.Exists(_strFilePathName) = True Then
                ThumbNail.createThumbNailThreaded(_strFilePathName)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Any text change in the index-key or user-defined combos marks the entry as modified.
    ''' </summary>
    Private Sub cboIndexKey1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIndexKey1.TextChanged, cboIndexKey2.TextChanged, _
    cboIndexKey3.TextChanged, cboUserDefined1.TextChanged, cboUserDefined2.TextChanged, cboUserDefined3.TextChanged, cboUserDefined4.TextChanged, cboUserDefined5.TextChanged _
    , cboUserDefined6.TextChanged, cboUserDefined7.TextChanged, cboUserDefined8.TextChanged, cboUserDefined9.TextChanged, cboUserDefined10.TextChanged
        mblnChange = True
    End Sub

End Class
