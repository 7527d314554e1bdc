' Prints chosen pages of a multi-frame image file, one PrintDocument.Print call per page. The
' constructor stores the file name, current page index and page count. Load attaches
' DocumentPrintPage to the document only when the count is positive; otherwise it disables the
' controls. btnPrint_Click picks the pages from the selected option, sets the shared
' mint32PageToPrint field to a zero-based frame index and calls Print. The PrintPage handler reads
' that field, reloads the file through SetActiveFrameInImage and draws that frame. The printer
' setup button hands the same document to the print dialog, so choices made there stay with the
' document used by later prints.
Imports System.Drawing.Printing
Imports System.Drawing.Imaging

Friend Class FrmPrintCo
    'Printing Variables
    Private mpdPrintDocument As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Zero-based frame index that DocumentPrintPage reads. It must be set before each Print call,
    ''' because the handler gets no other page information.
    ''' </summary>
    Private mint32PageToPrint As Int32
    Private mstrFileName As String
    ''' <summary>
    ''' Used unchanged as a zero-based frame index when the current-page option is chosen.
    ''' </summary>
    Private mint32CurrentPage As Int32
    Private mint32TotalPage As Int32

    Public Sub New(ByVal vstrFileName As String, ByVal vint32CurrentPage As Int32, ByVal vint32TotalPage As Int32)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        mpdPrintDocument = New System.Drawing.Printing.PrintDocument

        mstrFileName = vstrFileName
        mint32CurrentPage = vint32CurrentPage
        mint32TotalPage = vint32TotalPage

    End Sub


#Region "  Properties  "
#End Region

#Region "  Methods  "
    '*******Load Methods********'
    Private Sub FrmPrintDigiDocumentCo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' With no pages, the PrintPage handler is never attached, and the Print button is
            ' disabled so nothing can be printed.
            If mint32TotalPage <= 0 Then
                gbMain.Enabled = False
                btnPrint.Enabled = False
                Exit Sub
            End If

            'Set Print Content and send it to the printer page
            AddHandler mpdPrintDocument.PrintPage, AddressOf DocumentPrintPage

        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    '*******End of Load Methods********'

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            Dim int32Page As Int32

            Dim tint32CurrentPage As Int32
            Dim int32ThisPage As Int32

            Dim arrayPage As ArrayList
            arrayPage = New ArrayList()

            Dim strMessage As String

            If Me.CanPrint(strMessage) = True Then

                If optAllPages.Checked = True Then ' can be either odd or even
                    ' Each page gets its own Print call, so each page is a separate print job.
                    For int32Page = 0 To mint32TotalPage - 1
                        mint32PageToPrint = int32Page
                        mpdPrintDocument.Print()
                    Next int32Page
                ElseIf optOddPages.Checked = True Then ' print odd
                    For int32Page = 0 To mint32TotalPage - 1
                        tint32CurrentPage = int32Page + 1
                        ' The loop index is zero-based, so 1 is added to get the page number. For
                        ' example, index 2 is page 3, and 3 Mod 2 = 1, so it prints as odd.
                        int32ThisPage = tint32CurrentPage Mod 2
                        If int32ThisPage = 1 Then
                            mint32PageToPrint = int32Page
                            mpdPrintDocument.Print()
                        End If
                    Next int32Page
                ElseIf optEvenPages.Checked = True Then ' print even
                    For int32Page = 0 To mint32TotalPage - 1
                        tint32CurrentPage = int32Page + 1
                        int32ThisPage = tint32CurrentPage Mod 2
                        ' For example, index 1 is page 2, and 2 Mod 2 = 0, so it prints as even.
                        If int32ThisPage = 0 Then
                            mint32PageToPrint = int32Page
                            mpdPrintDocument.Print()
                        End If
                    Next int32Page
                ElseIf optCurrentPages.Checked = True Then
                    mint32PageToPrint = mint32CurrentPage
                    mpdPrintDocument.Print()
                ElseIf optPages.Checked = True Then ' print page number
                    Dim printHp As ClsPrintingHp
                    printHp = New ClsPrintingHp
                    ' The list holds 1-based page numbers; less 1, each is the frame index for
                    ' SelectActiveFrame.
                    arrayPage = printHp.GetPrintPageFromText(txtPages.Text, mint32TotalPage)
                    For int32Page = 0 To arrayPage.Count - 1
                        mint32PageToPrint = CType(arrayPage(int32Page), Int32) - 1
                        mpdPrintDocument.Print()
                    Next int32Page
                Else
                    ' Reached only when no option button is checked.
                    MessageBox.Show("Please select a print option.", "Print Option", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox.Show(strMessage, "Print", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Function CanPrint(ByRef vstrMessage As String) As Boolean
        Dim printHp As ClsPrintingHp
        printHp = New ClsPrintingHp

        ' Only the page-range option is checked, and the other options always pass. The message is
        ' appended to what the caller passes in, so starting from an unset string it begins with a
        ' newline.
        CanPrint = True

        If optPages.Checked = True Then
            If printHp.ValidatePageNumberText(txtPages.Text) = False Then
                vstrMessage = vstrMessage & ControlChars.NewLine & "Invalid page number."
                CanPrint = False
            End If
        End If

    End Function

    Private Sub DocumentPrintPage(ByVal sender As System.Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim imgCurrent As Image
        ' The file is reloaded for every page, and the image is disposed once it has been drawn.
        imgCurrent = SetActiveFrameInImage(mstrFileName, mint32PageToPrint)
        Try
            ' Draws the frame at its own size, starting at the top-left origin of the page
            ' graphics.
            ev.Graphics.DrawImage(imgCurrent, 0, 0)
        Finally
            imgCurrent.Dispose()
        End Try
    End Sub

    Public Function SetActiveFrameInImage(ByVal vstrtFileName As String, ByVal vint32ActiveFrameIndex As Int32) As Drawing.Image
        Dim imgMulti As Drawing.Image
        Dim myStreamReader As System.IO.StreamReader
        myStreamReader = New System.IO.StreamReader(vstrtFileName)
        Dim myFileStream As System.IO.Stream
        myFileStream = myStreamReader.BaseStream
        Try
            ' The whole file is copied into a MemoryStream, so the returned image relies on that
            ' memory stream and not on the file stream, which is closed in the Finally block.
            imgMulti = Drawing.Image.FromStream(New System.IO.MemoryStream(New System.IO.BinaryReader(myFileStream).ReadBytes(CInt(myFileStream.Length))))
            ' Uses the first frame dimension the image reports, and the frame index is counted
            ' along it.
            Dim FrameDim As New System.Drawing.Imaging.FrameDimension(imgMulti.FrameDimensionsList(0))
            imgMulti.SelectActiveFrame(FrameDim, vint32ActiveFrameIndex)
        Finally
            myStreamReader.Close()
            myFileStream = Nothing
            myStreamReader = Nothing
        End Try
        Return imgMulti
    End Function

    Private Sub btnPrinterSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrinterSetup.Click
        ' Ties the dialog to the document the Print button uses.
        PrintDialogMain.Document = mpdPrintDocument

        PrintDialogMain.ShowDialog()
    End Sub
#End Region

    Private Sub optPages_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPages.CheckedChanged
        ' The page text box is usable only while the page-range option is selected.
        If optPages.Checked = True Then
            txtPages.Enabled = True
        Else
            txtPages.Enabled = False
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub txtPages_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPages.MouseEnter
        ' The tooltip shows the full text typed, which helps when a long page list does not fit in
        ' the box.
        ToolTipMain.SetToolTip(txtPages, txtPages.Text)
    End Sub
End Class
