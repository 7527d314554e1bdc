' Loads a multi-frame image file and fills btnPanel with one thumbnail button per frame, stacked
' vertically, where clicking a button highlights it and raises ThumbClick with that frame's
' zero-based index. createThumbNail decodes every thumbnail on the calling thread.
' createThumbNailThreaded builds blank buttons first and then starts ImageThread, which decodes
' frames and posts each image back through BeginInvoke to setThumbImage. RunningThread is the stop
' flag shared with the worker, and theImageThread identifies the current worker so images from a
' replaced one are thrown away. Every lookup finds buttons by the name "ThumbNail" followed by the
' frame index.
Imports Microsoft.VisualBasic
Imports System.Windows
Imports System.Threading
Imports System.IO
Imports System.Drawing.Image
Imports System.Drawing.Imaging
Public Class ThumbClickEventArgs
    Inherits System.EventArgs
    ''' <summary>
    ''' Zero-based frame index of the clicked button, taken from its Tag in PageClick.
    ''' </summary>
    Private mCurrentPageClicked As Integer

    Public Sub New(ByVal currentPageClick As Integer)
        mCurrentPageClicked = currentPageClick
    End Sub

    Public ReadOnly Property PageClick() As Integer
        Get
            Return mCurrentPageClicked
        End Get
    End Property
End Class

Public Delegate Sub ThumbClickEventHandler(ByVal sender As Object, ByVal e As ThumbClickEventArgs)
Partial Public Class zenretixThumbNail
    Private nextPage As Integer = 0
    Private previousPage As Integer = 0
    ''' <summary>
    ''' Frame count of the most recently decoded file; highlight resets buttons 0 through totalPage
    ''' - 1.
    ''' </summary>
    Private totalPage As Integer = 0
    ''' <summary>
    ''' Zero-based index of the highlighted button; each load sets it to the last frame.
    ''' </summary>
    Private currentPage As Integer = 0
    ''' <summary>
    ''' getSize divides the panel height by buttonPerColumn and the width less 10 by buttonPerRow,
    ''' so with 3 and 1 a button is at most a third of the panel height.
    ''' </summary>
    Private buttonPerColumn As Integer = 3
    Private buttonPerRow As Integer = 1
    ''' <summary>
    ''' Path the worker reads; createThumbNailThreaded sets it before starting the thread.
    ''' </summary>
    Private ImageFileName As String
    ''' <summary>
    ''' Current worker; setThumbImage compares the posting thread against it to reject images from
    ''' an older load.
    ''' </summary>
    Private theImageThread As Thread

    Public Event ThumbClick As ThumbClickEventHandler

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Passed as the abort callback to GetThumbnailImage; with no body it returns the default
    ''' False.
    ''' </summary>
    Private Function ThumbNailAbort() As Boolean

    End Function


    ''' <summary>
    ''' Clearing RunningThread makes the worker leave its loop at its next frame check; this method
    ''' then busy-polls IsAlive on the calling thread and throws after about a billion polls.
    ''' </summary>
    Public Sub abortCreateThumbNailThreaded()
        If theImageThread Is Nothing Then Exit Sub
        If RunningThread = True Then
            RunningThread = False
        End If
        Dim i As Integer
        While theImageThread.IsAlive = True
            i = i + 1
            If i > 1000000000 Then
                Throw New Exception("Unable to spawn image thread")
            End If
        End While

    End Sub
    ''' <summary>
    ''' Worker body: re-decodes ImageFileName and makes a square thumbnail of side pageSize.X - 10
    ''' per frame, so a 120 by 300 panel gives 100-pixel buttons and 90-pixel images.
    ''' </summary>
    Public Sub ImageThread()
        Dim imgStream As StreamReader = New StreamReader(ImageFileName)
        Dim imgBase As System.IO.Stream = imgStream.BaseStream
        Dim imgTemp As Image = Image.FromStream(imgBase)
        Dim dimension As New FrameDimension(imgTemp.FrameDimensionsList(0))
        totalPage = imgTemp.GetFrameCount(dimension)
        Dim i As Integer
        Dim theImage As Image
        Dim pageSize As System.Drawing.Point = getSize()
        For i = 0 To totalPage - 1
            ' The flag is checked before each frame, so a stop request waits at most for one
            ' thumbnail to finish.
            If RunningThread = False Then Exit For
            imgTemp.SelectActiveFrame(dimension, i)
            theImage = imgTemp.GetThumbnailImage(pageSize.X - 10, pageSize.X - 10, AddressOf ThumbNailAbort, Nothing)
            ' A control whose window is not made yet belongs to no thread, so the image is set here.
            If Me.InvokeRequired Then
                ' The worker's own Thread object travels with the image so setThumbImage can tell
                ' whether this worker is still the current one when the queued call runs.
                Me.BeginInvoke(New SetThumbImageHandler(AddressOf setThumbImage), Thread.CurrentThread, "ThumbNail" & i, theImage)
            Else
                setThumbImage(Thread.CurrentThread, "ThumbNail" & i, theImage)
            End If
        Next
        imgTemp.Dispose()
        imgStream.Close()
        theImage = Nothing
        imgTemp = Nothing
        imgBase = Nothing
        imgStream = Nothing
        dimension = Nothing
        ' Clearing the flag on completion lets a later load skip straight past its stop step.
        RunningThread = False
    End Sub
    Private RunningThread As Boolean

    Private Delegate Sub SetThumbImageHandler(ByVal worker As Thread, ByVal btnName As String, ByVal thumbImage As Image)

    ''' <summary>
    ''' Runs on the UI thread; an image from a worker that is no longer theImageThread, or for a
    ''' button that has since been cleared, is disposed rather than left unowned.
    ''' </summary>
    Private Sub setThumbImage(ByVal worker As Thread, ByVal btnName As String, ByVal thumbImage As Image)
        Dim theButton As Button = Nothing
        If worker Is theImageThread Then theButton = findButton(btnName)
        If theButton Is Nothing Then
            thumbImage.Dispose()
        Else
            theButton.Image = thumbImage
        End If
    End Sub

    ''' <summary>
    ''' Decodes the reader's file; a file that is no image is closed before the error goes on.
    ''' </summary>
    Private Function decodeImage(ByVal imgStream As StreamReader) As Image
        Try
            Return Image.FromStream(imgStream.BaseStream)
        Catch
            imgStream.Close()
            Throw
        End Try
    End Function

    Private Sub clearButtons()
        ' An empty panel gives a bound of -1, which makes a zero-element array.
        Dim oldControls(Me.btnPanel.Controls.Count - 1) As Control
        ' A snapshot is needed because the collection is cleared before the old buttons and their
        ' images are disposed.
        Me.btnPanel.Controls.CopyTo(oldControls, 0)
        Me.btnPanel.Controls.Clear()
        For Each oldControl As Control In oldControls
            If TypeOf oldControl Is Button Then
                If Not CType(oldControl, Button).Image Is Nothing Then
                    CType(oldControl, Button).Image.Dispose()
                End If
                oldControl.Dispose()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Stops any running worker the same way abortCreateThumbNailThreaded does, decodes the file
    ''' only to count frames and lay out blank buttons, then hands thumbnail decoding to a new
    ''' worker.
    ''' </summary>
    Public Function createThumbNailThreaded(ByVal fileName As String) As Boolean
        If Not theImageThread Is Nothing Then
            If RunningThread = True Then
                RunningThread = False
            End If
            Dim waitCount As Integer
            While theImageThread.IsAlive = True
                waitCount = waitCount + 1
                If waitCount > 1000000000 Then
                    Throw New Exception("Unable to spawn image thread")
                End If
            End While
        End If
        ' Old buttons are removed before the file is opened, so a failing file leaves the panel
        ' empty.
        clearButtons()
        Dim imgStream As StreamReader = New StreamReader(fileName)
        Dim imgBase As System.IO.Stream = imgStream.BaseStream
        ' If the file is not an image, decodeImage closes the reader and the exception leaves this
        ' method.
        Dim imgTemp As Image = decodeImage(imgStream)
        Dim dimension As New FrameDimension(imgTemp.FrameDimensionsList(0))
        totalPage = imgTemp.GetFrameCount(dimension)
        Dim i As Integer
        Dim theImage As Image
        Dim pageSize As System.Drawing.Point = getSize()
        For i = 0 To totalPage - 1
            Dim theButton As Button = createButton(i)
            AddHandler theButton.Click, AddressOf PageClick
            ThumbTip.SetToolTip(theButton, "Page " & (i + 1).ToString())
            Me.btnPanel.Controls.Add(theButton)
        Next
        imgTemp.Dispose()
        imgStream.Close()

        ' The last frame is selected after loading; a 4-frame file highlights ThumbNail3.
        currentPage = totalPage - 1
        highlight(currentPage)
        theImage = Nothing
        imgTemp = Nothing
        imgBase = Nothing
        imgStream = Nothing
        dimension = Nothing

        ImageFileName = fileName
        ' The new thread is stored and RunningThread set before Start, so the worker's first flag
        ' check passes and its posts match theImageThread.
        theImageThread = New Thread(AddressOf ImageThread)
        RunningThread = True
        theImageThread.Start()
        Return True
    End Function

    ''' <summary>
    ''' Synchronous load: after stopping the worker, theImageThread is set to Nothing, so images the
    ''' old worker already queued fail the identity check in setThumbImage and are disposed.
    ''' </summary>
    Public Function createThumbNail(ByVal fileName As String) As Boolean
        abortCreateThumbNailThreaded()
        theImageThread = Nothing
        clearButtons()
        Dim imgStream As StreamReader = New StreamReader(fileName)
        Dim imgBase As System.IO.Stream = imgStream.BaseStream
        Dim imgTemp As Image = decodeImage(imgStream)
        Dim dimension As New FrameDimension(imgTemp.FrameDimensionsList(0))
        totalPage = imgTemp.GetFrameCount(dimension)
        Dim i As Integer
        Dim theImage As Image
        Dim pageSize As System.Drawing.Point = getSize()
        For i = 0 To totalPage - 1
            imgTemp.SelectActiveFrame(dimension, i)
            theImage = imgTemp.GetThumbnailImage(pageSize.X - 10, pageSize.X - 10, AddressOf ThumbNailAbort, Nothing)
            Dim theButton As Button = createButton(i, theImage)
            AddHandler theButton.Click, AddressOf PageClick
            ' Tooltips here are the bare page number, while the threaded path writes "Page n".
            ThumbTip.SetToolTip(theButton, (i + 1).ToString())
            Me.btnPanel.Controls.Add(theButton)
        Next
        imgTemp.Dispose()
        imgStream.Close()

        currentPage = totalPage - 1
        highlight(currentPage)
        theImage = Nothing
        imgTemp = Nothing
        imgBase = Nothing
        imgStream = Nothing
        Return True
    End Function
    ''' <summary>
    ''' Replaces one button's thumbnail from the file and makes that page current; it returns False
    ''' when PageNum is not below the file's frame count or no matching button exists.
    ''' </summary>
    Public Function refreshSinglePage(ByVal PageNum As Integer, ByVal fileName As String) As Boolean
        Dim btnName As String = "ThumbNail" & PageNum
        Dim imgStream As StreamReader = New StreamReader(fileName)
        Dim imgBase As System.IO.Stream = imgStream.BaseStream
        Dim imgTemp As Image = decodeImage(imgStream)
        Dim dimension As New FrameDimension(imgTemp.FrameDimensionsList(0))
        ' totalPage is updated from this file, which changes how many buttons highlight resets.
        totalPage = imgTemp.GetFrameCount(dimension)
        Dim theImage As Image
        Dim pageSize As System.Drawing.Point = getSize()
        Dim returnCode As Boolean
        If PageNum < totalPage Then
            imgTemp.SelectActiveFrame(dimension, PageNum)
            theImage = imgTemp.GetThumbnailImage(pageSize.X - 10, pageSize.X - 10, AddressOf ThumbNailAbort, Nothing)
            Dim theButton As Button = findButton(btnName)
            If theButton Is Nothing Then
                returnCode = False
            Else
                theButton.Image = theImage
                theButton.Refresh()
                currentPage = PageNum
                returnCode = True
            End If
        Else
            returnCode = False
        End If
        imgTemp.Dispose()
        imgStream.Close()
        ' Runs in every case, so on failure the previous currentPage is highlighted again.
        highlight(currentPage)
        theImage = Nothing
        imgTemp = Nothing
        imgBase = Nothing
        imgStream = Nothing
        Return returnCode
    End Function

    Private Sub PageClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf sender Is Button Then
            Dim theButton As Button = sender
            ' The Tag was set to the page index in createButton; assigning it to an Integer
            ' converts it at run time.
            Dim PageNum As Integer = theButton.Tag
            ' Selection happens before the event is raised, so handlers already see the new
            ' highlight.
            selectBtn(PageNum)
            Dim selectedPage As New ThumbClickEventArgs(PageNum)
            RaiseEvent ThumbClick(Me, selectedPage)
        End If
    End Sub

    ''' <summary>
    ''' Every button up to totalPage - 1 is reset to the panel colour first, so at most one button
    ''' stays red; the target also receives focus.
    ''' </summary>
    Public Function highlight(ByVal pageNum As Integer) As Boolean
        Dim btnName As String = "ThumbNail" & pageNum
        Dim theButton As Button = findButton(btnName)
        Dim i As Integer
        For i = 0 To totalPage - 1
            unhighlight(i)
        Next
        If Not theButton Is Nothing Then
            theButton.BackColor = Color.Red
            theButton.Focus()
        End If
    End Function

    Public Function unhighlight(ByVal pageNum As Integer) As Boolean
        Dim btnName As String = "ThumbNail" & pageNum
        Dim theButton As Button = findButton(btnName)
        If Not theButton Is Nothing Then
            theButton.BackColor = Me.btnPanel.BackColor
        End If
    End Function

    ''' <summary>
    ''' Moves the selection to pageNum; highlight resets all buttons anyway and then marks the new
    ''' page.
    ''' </summary>
    Public Function selectBtn(ByVal pageNum As Integer) As Boolean
        unhighlight(currentPage)
        currentPage = pageNum
        highlight(currentPage)
    End Function
    ''' <summary>
    ''' Only the text and its colour change; the button, its image and its click handler stay in
    ''' place.
    ''' </summary>
    Public Sub MarkPageToDelete(ByVal pageNum As Integer)
        Dim btnName As String = "ThumbNail" & pageNum
        Dim theButton As Button = findButton(btnName)
        If Not theButton Is Nothing Then
            theButton.Text = "Deleted"
            theButton.TextAlign = ContentAlignment.MiddleCenter
            theButton.ForeColor = Color.Red
        End If

    End Sub
    ''' <summary>
    ''' The name set here is the key findButton, setThumbImage and highlight use, and the Tag
    ''' carries the index PageClick reports.
    ''' </summary>
    Private Function createButton(ByVal pageNum As Integer, ByVal thumbImage As Image) As Button
        Dim theButton As New Button
        theButton.Name = "ThumbNail" & pageNum
        theButton.Tag = pageNum
        Dim pageSize As System.Drawing.Point = getSize()
        theButton.Width = pageSize.X
        theButton.Height = pageSize.Y
        theButton.Image = thumbImage
        theButton.Text = String.Empty
        Dim pageLocation As System.Drawing.Point = getLocation(pageNum)
        theButton.Left = pageLocation.X
        theButton.Top = pageLocation.Y
        theButton.Visible = True
        Return theButton
    End Function
    Private Function createButton(ByVal pageNum As Integer) As Button
        Dim theButton As New Button
        theButton.Name = "ThumbNail" & pageNum
        theButton.Tag = pageNum
        Dim pageSize As System.Drawing.Point = getSize()
        theButton.Width = pageSize.X
        theButton.Height = pageSize.Y
        theButton.Text = String.Empty
        Dim pageLocation As System.Drawing.Point = getLocation(pageNum)
        theButton.Left = pageLocation.X
        theButton.Top = pageLocation.Y
        theButton.Visible = True
        Return theButton
    End Function

    Private Function deleteButton(ByVal theButton As Button) As Boolean

    End Function
    ''' <summary>
    ''' Buttons stack in one column, 5 pixels from the left and 5 pixels apart; with 100-pixel
    ''' buttons, page 2 sits at (5, 210).
    ''' </summary>
    Private Function getLocation(ByVal pageNum As Integer) As System.Drawing.Point
        Dim pageSize As System.Drawing.Point = getSize()

        Dim locationX As Integer, locationY As Integer

        locationY = pageNum * (pageSize.Y + 5)
        locationX = 5
        Dim pageLocation As New System.Drawing.Point(locationX, locationY)

        Return pageLocation
    End Function
    Private Function resizeButton(ByVal theButton As Button) As Boolean

    End Function
    ''' <summary>
    ''' Returns a square size, the smaller of the width share and the height share; "/" gives a
    ''' Double that is rounded when stored in an Integer, so a 121-pixel-wide panel gives 111.
    ''' </summary>
    Private Function getSize() As System.Drawing.Point
        Dim buttonSizeX As Integer
        Dim buttonSizeY As Integer
        buttonSizeX = btnPanel.Width
        buttonSizeY = btnPanel.Height
        Dim buttonX As Integer
        Dim buttonY As Integer
        buttonX = (buttonSizeX - 10) / buttonPerRow
        buttonY = buttonSizeY / buttonPerColumn
        If buttonX < buttonY Then
            buttonY = buttonX
        Else
            buttonX = buttonY
        End If

        Dim buttonSize As New System.Drawing.Point(buttonX, buttonY)
        Return buttonSize
    End Function

    ''' <summary>
    ''' Linear search of the panel's direct children by name; it returns Nothing when no button
    ''' matches, which callers treat as "skip".
    ''' </summary>
    Private Function findButton(ByVal btnName As String) As Button
        Dim theControl As Control
        For Each theControl In Me.btnPanel.Controls
            If TypeOf theControl Is Button Then
                If theControl.Name = btnName Then
                    Dim theButton As Button = theControl
                    Return theButton
                End If
            End If
        Next


        Return Nothing
    End Function

End Class
