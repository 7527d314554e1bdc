''' <summary>
''' Drives modal forms as a user would: a WinForms timer on the test's thread looks at the open
''' forms while a modal loop runs, and hands the newest visible one to the test's step. After the
''' time limit every open form is closed, so that a test that waits for the wrong window fails
''' instead of hanging.
''' </summary>
Public Class FormDriver
    Implements IDisposable

    Private ReadOnly mtimer As New Timer With {.Interval = 100}
    Private ReadOnly mdtmLimit As Date
    Public ReadOnly Seen As New List(Of String)

    Public Sub New(ByVal vstep As Action(Of Form), Optional ByVal vintSeconds As Integer = 30)
        mdtmLimit = Now.AddSeconds(vintSeconds)
        AddHandler mtimer.Tick, Sub()
                                    Dim newest As Form = Nothing
                                    Dim forms As New List(Of Form)
                                    For Each f As Form In System.Windows.Forms.Application.OpenForms
                                        forms.Add(f)
                                    Next
                                    For Each f As Form In forms
                                        If f.Visible AndAlso Not Seen.Contains(f.GetType().Name) Then Seen.Add(f.GetType().Name)
                                        If f.Visible Then newest = f
                                        If Now > mdtmLimit Then f.Close()
                                    Next
                                    If newest IsNot Nothing AndAlso Now <= mdtmLimit Then vstep(newest)
                                End Sub
        mtimer.Start()
    End Sub

    ''' <summary>The control of that name on the form, searched through its children.</summary>
    Public Shared Function Find(Of T As Control)(ByVal vform As Form, ByVal vstrName As String) As T
        Return CType(vform.Controls.Find(vstrName, True)(0), T)
    End Function

    ''' <summary>
    ''' Clicks the button once the timer's tick is over, so that a window the click opens is
    ''' driven by later ticks.
    ''' </summary>
    Public Shared Sub Click(ByVal vform As Form, ByVal vstrName As String)
        Dim btn As Button = Find(Of Button)(vform, vstrName)
        vform.BeginInvoke(New MethodInvoker(AddressOf btn.PerformClick))
    End Sub

    ''' <summary>A message box: Mono shows it as a form of its own type.</summary>
    Public Shared Function IsMessageBox(ByVal vform As Form) As Boolean
        Return vform.GetType().Name = "MessageBoxForm"
    End Function

    ''' <summary>Runs the step under a day-first culture, as on a machine set to British dates.</summary>
    Public Shared Sub UnderDayFirstCulture(ByVal vstep As Action)
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            vstep()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mtimer.Stop()
        mtimer.Dispose()
    End Sub
End Class
