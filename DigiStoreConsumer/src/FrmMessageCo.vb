' Shows a progress or status window with an optional cancel panel and progress bar, without
' blocking the caller. Show and ShowDialog both store the message, set alignment, panel and bar
' visibility and the bar maximum, then display the form and pump pending window messages so it
' paints at once. While working, the caller can update the bar, swap in extra text through
' AppendMessage and read Cancel, which the cancel button sets.
Option Strict Off
Option Explicit On 
Partial Friend Class FrmMessageCo
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Cancel starts false and is only ever set to true, by the cancel button, so once clicked
        ' it stays true for this form's life.
        mblnCancel = False

    End Sub

    Private mblnCancel As Boolean
    ''' <summary>
    ''' Base text from the last Show or ShowDialog call; AppendMessage always builds on it.
    ''' </summary>
    Private mstrMessage As String

    Public ReadOnly Property Cancel() As Boolean
        Get
            Return (mblnCancel)
        End Get
    End Property

    Public WriteOnly Property AppendMessage() As String
        Set(ByVal Value As String)
            ' Each append replaces the previous one rather than adding to it: base "Copying" plus
            ' Value "file 2" shows "Copying", a blank line, then "file 2".
            btnMessage.Text = mstrMessage & vbCrLf & vbCrLf & Value
        End Set
    End Property
    Public Property ProgressBarMaxValue() As Integer
        Get
            Return ProgressBar1.Maximum
        End Get
        Set(ByVal Value As Integer)
            ProgressBar1.Maximum = Value
        End Set
    End Property
    Public Property ProgressBarCurrentValue() As Integer
        Get
            Return ProgressBar1.Value
        End Get
        Set(ByVal Value As Integer)
            ' ProgressBar rejects a value outside Minimum to Maximum, so the maximum must be large
            ' enough before this is set.
            ProgressBar1.Value = Value
        End Set
    End Property
    Public Property FormVisible() As Boolean
        Get
            Return (Me.Visible)
        End Get
        Set(ByVal Value As Boolean)
            Me.Visible = Value
        End Set
    End Property
    Overloads Sub Show( _
    ByVal vstrMessage As String, ByVal venumTextAlign As ContentAlignment, _
    Optional ByVal vblnShowCancel As Boolean = False, _
    Optional ByVal vblnShowProgressBar As Boolean = False, _
    Optional ByVal vint32ProgressBarMaxValue As Integer = 100)

        mstrMessage = vstrMessage

        btnMessage.Text = vstrMessage
        btnMessage.TextAlign = venumTextAlign

        pnControl.Visible = vblnShowCancel
        ProgressBar1.Visible = vblnShowProgressBar
        ProgressBarMaxValue = vint32ProgressBarMaxValue

        MyBase.Show()
        ' DoEvents lets the form paint and handle a pending cancel click before control returns to
        ' the caller.
        System.Windows.Forms.Application.DoEvents()
    End Sub
    Overloads Sub ShowDialog( _
    ByVal vstrMessage As String, ByVal venumTextAlign As ContentAlignment, _
    Optional ByVal vblnShowCancel As Boolean = False, _
    Optional ByVal vblnShowProgressBar As Boolean = False, _
    Optional ByVal vint32ProgressBarMaxValue As Integer = 100)

        mstrMessage = vstrMessage

        btnMessage.Text = vstrMessage
        btnMessage.TextAlign = venumTextAlign

        pnControl.Visible = vblnShowCancel
        ProgressBar1.Visible = vblnShowProgressBar
        ProgressBarMaxValue = vint32ProgressBarMaxValue

        ' Like Show, this displays the form modelessly and returns immediately.
        MyBase.Show()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The caller learns of this only by reading Cancel; nothing here stops its work.
        mblnCancel = True
    End Sub
End Class
