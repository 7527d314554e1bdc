Imports System.Collections.Generic
Imports System.Reflection
Imports System.Linq

''' <summary>
''' Drives 004's forms from the tests as a user would. The forms and their controls are Friend, so
''' they are reached by name; menus and buttons are clicked through their own Click handlers.
''' </summary>
Public Module FormDriver
    Private Const ANY_MEMBER As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Function NewForm(ByVal name As String, ByVal ParamArray args() As Object) As Form
        Dim t As Type = Assembly.Load("DigiStoreConsumer").GetType("DigiStore.Consumer." & name, True)
        Return CType(Activator.CreateInstance(t, ANY_MEMBER, Nothing, args, Nothing), Form)
    End Function

    ''' <summary>A control, menu item or field of the form, by its name in the code.</summary>
    Public Function Part(ByVal frm As Object, ByVal name As String) As Object
        Dim t As Type = frm.GetType()
        Do While t IsNot Nothing
            Dim p As PropertyInfo = t.GetProperty(name, ANY_MEMBER Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return p.GetValue(frm, Nothing)
            Dim f As FieldInfo = t.GetField(name, ANY_MEMBER Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return f.GetValue(frm)
            t = t.BaseType
        Loop
        Throw New MissingMemberException(frm.GetType().Name, name)
    End Function

    Public Sub Click(ByVal frm As Object, ByVal name As String)
        Dim target As Object = Part(frm, name)
        If TypeOf target Is MenuItem Then
            CType(target, MenuItem).PerformClick()
        Else
            CType(target, Button).PerformClick()
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>Calls the form's own method whose parameters take exactly these arguments.</summary>
    Public Function Invoke(ByVal frm As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim types() As Type = args.Select(Function(a) a.GetType()).ToArray()
        Return frm.GetType().GetMethod(name, ANY_MEMBER, Nothing, types, Nothing).Invoke(frm, args)
    End Function
End Module

''' <summary>
''' While it lives, answers every message box that a form shows with the given button and records
''' its caption and text, and hands each newly shown form of a given type to an action (for modal dialogs).
''' It polls on a WinForms timer, which ticks inside the modal loops of the dialogs.
''' </summary>
Public Class FormWatcher
    Implements IDisposable

    Public ReadOnly Captions As New List(Of String)
    Public ReadOnly Texts As New List(Of String)
    Private ReadOnly mAnswer As DialogResult
    Private ReadOnly mSeen As New HashSet(Of Form)
    Private ReadOnly mActions As New Dictionary(Of String, Action(Of Form))
    Private WithEvents mTimer As New Timer With {.Interval = 50}

    Public Sub New(ByVal answer As DialogResult)
        mAnswer = answer
        mTimer.Start()
    End Sub

    Public Sub WhenShown(ByVal formName As String, ByVal action As Action(Of Form))
        mActions(formName) = action
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
        For Each f As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible OrElse mSeen.Contains(f) Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                mSeen.Add(f)
                Captions.Add(f.Text)
                Texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                f.DialogResult = mAnswer
            ElseIf mActions.ContainsKey(f.GetType().Name) Then
                mSeen.Add(f)
                ' Posted, so that a message box the action brings up meets a timer that ticks again.
                Dim act As Action(Of Form) = mActions(f.GetType().Name), target As Form = f
                f.BeginInvoke(New MethodInvoker(Sub() act(target)))
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Stop()
        mTimer.Dispose()
    End Sub
End Class
