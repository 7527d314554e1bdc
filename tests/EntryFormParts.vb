Imports System.Reflection

''' <summary>
''' Message boxes as the entry tests meet them: Mono shows one as a form of its own type and keeps
''' its text in a field of that form.
''' </summary>
Public Module MessageBoxes
    Public Function MessageText(ByVal vform As Form) As String
        Return CStr(vform.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(vform))
    End Function

    ''' <summary>
    ''' A driver that answers each message box once with the given button and records its caption
    ''' and text, and hands every other form to vother (when given).
    ''' </summary>
    Public Function Answering(ByVal vanswer As DialogResult, ByVal vshown As List(Of String), Optional ByVal vother As Action(Of Form) = Nothing) As FormDriver
        Dim answered As New HashSet(Of Form)
        Return New FormDriver(Sub(f)
                                  If FormDriver.IsMessageBox(f) Then
                                      If answered.Add(f) Then
                                          vshown.Add(f.Text & ": " & MessageText(f))
                                          f.DialogResult = vanswer
                                      End If
                                  ElseIf vother IsNot Nothing Then
                                      vother(f)
                                  End If
                              End Sub)
    End Function
End Module
