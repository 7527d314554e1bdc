''' <summary>
''' Saves chosen pages of an already opened multi-page image file, either as one file per page in
''' the chosen format or together in a single TIF file. The Save click checks the inputs with
''' CanSaveAs, works out the zero-based page indices for the selected option, and for each one
''' stores the index in mshortPageToSaveAs before calling SaveTifAs or DocumentSaveAsPage. Those
''' helpers read and write pages through the entry form held in mcoEntry. They report back only
''' through shared fields: mblnContinueSave, which they clear when the user refuses to replace a
''' file and which ends the loop, and mblnOverWriteAllYes, which lets the TIF helper stop asking
''' once its target file has been written or replaced.
''' </summary>
Friend Class FrmSaveAsCo

    ''' <summary>
    ''' Zero-based index of the page being saved, set by the Save loop just before each helper call;
    ''' the helpers read it both to choose the page and to build the file name.
    ''' </summary>
    Private mshortPageToSaveAs As Short
    Private mstrFileName As String
    Private mint32CurrentPage As Int32
    Private mint32TotalPage As Int32
    Private mcoEntry As FrmEntryCo
    ''' <summary>
    ''' Set to True at the start of each Save run; a helper sets it to False when the user answers
    ''' No to replacing a file, and the loop then returns at once.
    ''' </summary>
    Private mblnContinueSave As Boolean
    Private mblnOverWriteAllYes As Boolean

    ''' <summary>
    ''' The current page is stored unchanged and later used directly as the page index with no one
    ''' subtracted, so the caller must pass it zero-based.
    ''' </summary>
    Public Sub New(ByVal vstrFileName As String, ByVal vint32CurrentPage As Int32, _
    ByVal vint32TotalPage As Int32, ByVal vcoEntry As FrmEntryCo)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mstrFileName = vstrFileName
        mint32CurrentPage = vint32CurrentPage
        mint32TotalPage = vint32TotalPage
        mcoEntry = vcoEntry
        txtDirectory.BackColor = Color.AliceBlue
    End Sub

    Private Sub FrmSaveAs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            ' With no pages to save, the option group and the Save button are disabled, so nothing
            ' can be started.
            If mint32TotalPage <= 0 Then
                gbMain.Enabled = False
                btnSave.Enabled = False
            End If
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The form is disabled while pages are written, and the Finally block enables it again on
    ''' every exit path, including the early Returns.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim lstrMessage As String

        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Me.Enabled = False

            Dim lalngPageArray As New ArrayList
            ' lstrMessage starts as Nothing and CanSaveAs appends one line per failed check, each
            ' led by a line break, so the message begins with an empty line.
            If CanSaveAs(lstrMessage) = True Then
                mblnContinueSave = True
                mblnOverWriteAllYes = False
                If Me.optAllPages.Checked = True Then
                    For i As Int32 = 0 To Me.mint32TotalPage - 1
                        mshortPageToSaveAs = i

                        If Me.cboFormat.Text = "TIF" Then
                            SaveTifAs()
                        Else
                            DocumentSaveAsPage()
                        End If
                        ' Checked after every page, so a refusal to replace one file stops the
                        ' remaining pages and leaves the dialog open.
                        If mblnContinueSave = False Then
                            Return
                        End If
                    Next
                ElseIf Me.optOddPages.Checked = True Then
                    For i As Int32 = 0 To Me.mint32TotalPage - 1
                        Dim lint32PageNumber As Int32 = i + 1
                        ' The page number is one-based while i is zero-based. With 5 pages, i = 0,
                        ' 2, 4 give pages 1, 3, 5 and are saved here; the even branch below saves
                        ' i = 1 and 3.
                        If lint32PageNumber Mod 2 = 1 Then
                            mshortPageToSaveAs = i
                            If Me.cboFormat.Text = "TIF" Then
                                SaveTifAs()
                            Else
                                DocumentSaveAsPage()
                            End If
                        End If
                        If mblnContinueSave = False Then
                            Return
                        End If
                    Next
                ElseIf Me.optEvenPages.Checked = True Then
                    For i As Int32 = 0 To Me.mint32TotalPage - 1
                        Dim lint32PageNumber As Int32 = i + 1
                        If lint32PageNumber Mod 2 = 0 Then
                            mshortPageToSaveAs = i
                            If Me.cboFormat.Text = "TIF" Then
                                SaveTifAs()
                            Else
                                DocumentSaveAsPage()
                            End If
                        End If
                        If mblnContinueSave = False Then
                            Return
                        End If

                    Next
                ElseIf Me.optCurrentPages.Checked = True Then
                    ' Only one page is saved, the one the caller passed in as current.
                    mshortPageToSaveAs = mint32CurrentPage

                    If Me.cboFormat.Text = "TIF" Then
                        SaveTifAs()
                    Else
                        DocumentSaveAsPage()
                    End If
                    If mblnContinueSave = False Then
                        Return
                    End If

                ElseIf Me.optPages.Checked = True Then
                    Dim lclsPrint As New ClsPrintingHp
                    ' The typed text is turned into a list of one-based page numbers; a typed "3"
                    ' gives index 2 below and is written as page 3.
                    lalngPageArray = lclsPrint.GetPrintPageFromText(Me.txtPages.Text, Me.mint32TotalPage)
                    For i As Int32 = 0 To lalngPageArray.Count - 1
                        mshortPageToSaveAs = CShort(lalngPageArray(i)) - 1

                        ' This first pass checks every entry before the second pass writes
                        ' anything, so a rejected entry saves no pages and selects the whole text
                        ' for editing.
                        If mshortPageToSaveAs > Me.mint32TotalPage Then
                            MessageBox.Show("Invaid page number.", "Save As", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Me.txtPages.Focus()
                            Me.txtPages.SelectionStart = 0
                            Me.txtPages.SelectionLength = Me.txtPages.Text.Length
                            Return
                        End If
                    Next

                    For i As Int32 = 0 To lalngPageArray.Count - 1
                        mshortPageToSaveAs = CShort(lalngPageArray(i)) - 1

                        If Me.cboFormat.Text = "TIF" Then
                            SaveTifAs()
                        Else
                            DocumentSaveAsPage()
                        End If
                        If mblnContinueSave = False Then
                            Return
                        End If
                    Next

                Else
                    ' Reached when none of the page options is checked.
                    MessageBox.Show("Please select a Save As option.", "Save As Option", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
            Else
                MessageBox.Show(lstrMessage, "SaveAs", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            ' The dialog closes only when every selected page was saved. Each Return above
            ' leaves it open. Mono ignores Close on a disabled form, so the form is enabled again first.
            Me.Enabled = True
            Me.Close()

        Catch ex As Exception
            ' An exception from any page leaves the dialog open; pages written before it stay on
            ' disk.
            MessageBox.Show(ex.Message)
            Return
        Finally
            Me.Enabled = True
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' All checks run rather than stopping at the first failure, so the user sees every problem in
    ''' one message. The page range text is checked only when the range option is selected.
    ''' </summary>
    Private Function CanSaveAs(ByRef vstrMessage As String) As Boolean
        Try
            Dim lclsPrint As New ClsPrintingHp

            Dim lblnOK As Boolean = True

            If Me.txtDirectory.Text = String.Empty Then
                vstrMessage = vstrMessage & vbCrLf & "Invalid directory."
                lblnOK = False
            End If

            If Me.txtFileName.Text = String.Empty Then
                vstrMessage = vstrMessage & vbCrLf & "Invalid file name."
                lblnOK = False
            End If

            If Me.cboFormat.Text = String.Empty Then
                vstrMessage = vstrMessage & vbCrLf & "Invalid format."
                lblnOK = False
            End If

            If Me.optPages.Checked = True Then
                If Not lclsPrint.ValidatePageNumberText(Me.txtPages.Text) Then
                    vstrMessage = vstrMessage & vbCrLf & "Invalid page number."
                    lblnOK = False
                End If
            End If

            Return lblnOK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Function

    ''' <summary>
    ''' Loads the page into the entry form's viewer control at zoom level 1, takes the opened image
    ''' buffer and writes it to a file of its own.
    ''' </summary>
    Private Sub DocumentSaveAsPage()
        mcoEntry.AxDigiDoc1.ReadImage(Me.mstrFileName, mshortPageToSaveAs)
        mcoEntry.AxDigiDoc1.SetAbsoluteZoomLevel(1)

        Dim lint32Buffer As Int32 = mcoEntry.AxDigiDoc1.GetOpenedDIB()
        ' The format text is used verbatim as the extension and the page number is one-based; for
        ' name "scan", format "JPG" and index 2 the file is scan_pg3.JPG in the chosen directory.
        Dim lstrNewFile As String = Me.txtDirectory.Text & "\" & Me.txtFileName.Text & "_pg" & (mshortPageToSaveAs + 1).ToString & "." & Me.cboFormat.Text
        Dim lstrMessage As String

        Dim li32 As Int32
        ' Unlike the TIF path, there is no remember-all answer here, so every existing page file
        ' brings up its own prompt. Answering No writes nothing and ends the run.
        If System.IO.File.Exists(lstrNewFile) = True Then
            lstrMessage = "The " & lstrNewFile & " already exists. Are you sure you want to replace it?"
            If MessageBox.Show(lstrMessage, "File Exists", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                System.IO.File.Delete(lstrNewFile)
                For li32 = 0 To 1000
                Next
                mcoEntry.AxDigiDoc1.WriteImageDIB(lstrNewFile, lint32Buffer, 4, mshortPageToSaveAs)
            Else
                mblnContinueSave = False

            End If
        Else
            mcoEntry.AxDigiDoc1.WriteImageDIB(lstrNewFile, lint32Buffer, 4, mshortPageToSaveAs)
        End If
    End Sub

    Private Sub optPages_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPages.CheckedChanged
        ' The range text box accepts input only while the range option is selected.
        If Me.optPages.Checked = True Then
            Me.txtPages.Enabled = True
        Else
            Me.txtPages.Enabled = False
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub txtPages_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPages.MouseEnter
        ' The tooltip repeats the box's text, so a value longer than the box can still be read in
        ' full.
        ToolTipMain.SetToolTip(Me.txtPages, Me.txtPages.Text)
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim lclsFolder As ClsBrowseDirectoryHp
        If lclsFolder Is Nothing Then lclsFolder = New ClsBrowseDirectoryHp

        Dim lstrDefaultPath As String
        Dim lstrDirectory As String
        If Me.txtDirectory.Text = String.Empty Or Not System.IO.Directory.Exists(Me.txtDirectory.Text) Then
            lstrDefaultPath = "C:\Documents And Settings"
        Else
            lstrDefaultPath = Me.txtDirectory.Text
        End If

        ' An empty result leaves the current directory text as it was.
        lstrDirectory = lclsFolder.GetFolder("Please select the backup directory")
        If lstrDirectory.Length > 0 Then
            Me.txtDirectory.Text = lstrDirectory
        End If

    End Sub

    Private Sub lblDirectory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDirectory.Click
        ' Clicking a label moves focus to the control it names; the two handlers below do the
        ' same.
        Me.txtDirectory.Focus()
    End Sub

    Private Sub lblFormat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFormat.Click
        Me.cboFormat.Focus()
    End Sub

    Private Sub lblName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblName.Click
        Me.txtFileName.Focus()
    End Sub

    Private Sub txtDirectory_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDirectory.MouseEnter
        ToolTipMain.SetToolTip(Me.txtDirectory, Me.txtDirectory.Text)
    End Sub

    Private Sub txtFileName_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFileName.MouseEnter
        ToolTipMain.SetToolTip(Me.txtFileName, Me.txtFileName.Text)
    End Sub

    Private Sub cboFormat_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFormat.MouseEnter
        ToolTipMain.SetToolTip(Me.cboFormat, Me.cboFormat.Text)
    End Sub

    Private Sub SaveTifAs()
        ' This flag is cleared at the start of every Save click. Once the first page is
        ' written, or the user agrees to replace the file, every later page goes into the
        ' same .tif without asking again.

        Dim lstrNewFile As String = Me.txtDirectory.Text & "\" & Me.txtFileName.Text & ".tif"
        Dim lstrMessage As String

        Dim li32 As Int32
        ' When the TIF file does not exist yet, the first page is written and the flag is set, so
        ' each later page finds the file present and goes straight to the write in the inner Else.
        If System.IO.File.Exists(lstrNewFile) = True Then
            If mblnOverWriteAllYes = False Then
                lstrMessage = "The " & lstrNewFile & " already exists. Are you sure you want to replace it?"
                ' Yes deletes the old file before the first page is written, so the pages of this
                ' run do not mix with the old file's content; No writes nothing and ends the run.
                If MessageBox.Show(lstrMessage, "File Exists", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    System.IO.File.Delete(lstrNewFile)
                    For li32 = 0 To 1000
                    Next
                    mcoEntry.SaveTifAs(mstrFileName, lstrNewFile, mshortPageToSaveAs)
                    mblnOverWriteAllYes = True

                Else
                    mblnContinueSave = False

                End If
            Else
                mcoEntry.SaveTifAs(mstrFileName, lstrNewFile, mshortPageToSaveAs)
            End If
        Else
            mcoEntry.SaveTifAs(mstrFileName, lstrNewFile, mshortPageToSaveAs)
            mblnOverWriteAllYes = True
        End If
    End Sub

End Class
