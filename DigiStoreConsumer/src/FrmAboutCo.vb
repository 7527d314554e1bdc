' Shows an About dialog that reads the licensee name and three registration keys from one client
' registry key through ClsRegistryMgrAp into lblReg, and builds product, version and company text
' from the running assembly's file version info plus a fixed build-date line into lblAbout. It
' also holds a hidden sequence: double-click the logo, then the registration label, then the about
' label, then the logo again, and a message box lists the product's features. The field mint32Key
' carries the progress of that sequence across the four double-click handlers.
Option Strict Off
Option Explicit On 
Imports System.Reflection.Assembly
Imports System.Diagnostics.FileVersionInfo
Partial Friend Class FrmAboutCo
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Progress through the hidden double-click sequence: 0 means not started, and 1, 2 and 3 mean
    ''' that many steps have been done in order.
    ''' </summary>
    Private mint32Key As Integer = 0

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Private Sub FrmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load "

    ''' <summary>
    ''' Create a string of registration and version information and show it in the labels
    ''' </summary>
    Private Sub FrmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


#Region " Code Modification "
        ' The wait cursor goes on before the registry reads, and the Finally block puts the
        ' default cursor back even if a read or a version lookup throws. There is no Catch, so
        ' such an error still leaves Load after the cursor is restored.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            Dim objRegistryMgr As DigiStore.Application.ClsRegistryMgrAp
            Dim strRegMsg As String

            objRegistryMgr = New DigiStore.Application.ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
            ' The licensee line ends with two line breaks, so a blank line separates it from the
            ' three key lines that follow.
            strRegMsg = strRegMsg + "This product this licensed to : " & objRegistryMgr.Read("CompanyName") & ControlChars.CrLf & ControlChars.CrLf

            objRegistryMgr = New DigiStore.Application.ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
            strRegMsg = strRegMsg + "Initial Registration Key : " & objRegistryMgr.Read("InitialRegKey") & ControlChars.CrLf

            objRegistryMgr = New DigiStore.Application.ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
            strRegMsg = strRegMsg + "Serial Key : " & objRegistryMgr.Read("SerialKey") & ControlChars.CrLf

            objRegistryMgr = New DigiStore.Application.ClsRegistryMgrAp("SOFTWARE\\Calderia\\DigitalStorageSystem\\Client")
            strRegMsg = strRegMsg + "Final Registration Key : " & objRegistryMgr.Read("FinalRegKey") & ControlChars.CrLf

            ' lblReg gets all four lines in one assignment once every read has succeeded.
            Me.lblReg.Text = strRegMsg

            Dim strMsg As String
            Dim strBuildMsg As String
            Dim strCompanyMsg As String
            Dim strProductMsg As String
            Dim strVersionMsg As String
            ' Each section is a header line, the value on its own line, then a blank line, so the
            ' four sections stack vertically in lblAbout.
            strProductMsg = "Product: " & ControlChars.CrLf & _
                            GetVersionInfo(GetExecutingAssembly.Location).ProductName & ControlChars.CrLf & ControlChars.CrLf

            strVersionMsg = "Version: " & ControlChars.CrLf & _
                            GetVersionInfo(GetExecutingAssembly.Location).FileMajorPart & ", " & _
                            GetVersionInfo(GetExecutingAssembly.Location).FileMinorPart & ControlChars.CrLf & ControlChars.CrLf

            strCompanyMsg = "Company: " & ControlChars.CrLf & _
                            GetVersionInfo(GetExecutingAssembly.Location).CompanyName & ControlChars.CrLf & ControlChars.CrLf

            ' The build date is a literal rather than a value read from the assembly, so
            ' rebuilding does not change it.
            strBuildMsg = "Build Date: " & ControlChars.CrLf & _
                            "17 Sep 2002" & ControlChars.CrLf & ControlChars.CrLf

            ' The sections appear in the order product, version, company, build date.
            strMsg = strProductMsg & strVersionMsg & strCompanyMsg & strBuildMsg
            Me.lblAbout.Text = strMsg

        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
#End Region

    End Sub
#End Region

#Region " Private Sub btnOK_Click  (ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click "

    ''' <summary>
    ''' Close the form
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

#End Region

    ''' <summary>
    ''' The logo double-click is both the first and the last step of the hidden sequence.
    ''' </summary>
    Private Sub picLogo_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picLogo.DoubleClick
        Dim strMsg As String
        ' Example trace: logo sets the key to 1, registration label sets it to 2, about label sets
        ' it to 3, and this logo double-click then shows the list. Any out-of-order double-click
        ' on a label resets the key to 0.
        If Me.mint32Key = 3 Then
            strMsg = strMsg & "Developer: Jordan Avery (^_^)" & vbCrLf
            strMsg = strMsg & "Distribution ID: 200209171800" & vbCrLf
            strMsg = strMsg & "Features List: " & vbCrLf
            strMsg = strMsg & vbTab & "Support Both Flatbed And ADF Feeder Scanner. " & vbCrLf
            strMsg = strMsg & vbTab & "Search, Serach Within, Keywork Search, Search Interupting." & vbCrLf
            strMsg = strMsg & vbTab & "Add, Edit, Delete, View Document. " & vbCrLf
            strMsg = strMsg & vbTab & "Simultaneous Document Access. " & vbCrLf
            strMsg = strMsg & vbTab & "Select Scanner Type, Scan Append. " & vbCrLf
            strMsg = strMsg & vbTab & "Browse Page, Delete Last Page, Full Page Viewing." & vbCrLf
            strMsg = strMsg & vbTab & "Page Zooming." & vbCrLf
            strMsg = strMsg & vbTab & "Page Rotating." & vbCrLf
            strMsg = strMsg & vbTab & "Document Encryption. " & vbCrLf
            strMsg = strMsg & vbTab & "Multithread Thumbmnail. " & vbCrLf
            strMsg = strMsg & vbTab & "Index Key Settings (Mandatory, Visibility, Values, Style). " & vbCrLf
            strMsg = strMsg & vbTab & "Index Default Settings. " & vbCrLf
            strMsg = strMsg & vbTab & "Document Achive. " & vbCrLf
            strMsg = strMsg & vbTab & "Document Backup, Backup With Delete, Restore. " & vbCrLf
            strMsg = strMsg & vbTab & "Support Both Access And Sql Server. " & vbCrLf
            strMsg = strMsg & vbTab & "Support Vary Resolution. " & vbCrLf
            strMsg = strMsg & vbTab & "Document/Page Printing. " & vbCrLf
            strMsg = strMsg & vbTab & "Support Scanning UI. " & vbCrLf
            strMsg = strMsg & vbTab & "Install With Default Client Configuration. " & vbCrLf
            strMsg = strMsg & vbTab & "Delete With Password. " & vbCrLf
            MessageBox.Show(strMsg)
            ' The reset means the full four-step sequence has to be repeated to see the list
            ' again.
            Me.mint32Key = 0
        Else
            ' A logo double-click at any step other than the last restarts the sequence at step 1,
            ' not at 0.
            Me.mint32Key = 1
        End If
    End Sub

    ''' <summary>
    ''' Advances only from step 1. A double-click at any other step resets the sequence.
    ''' </summary>
    Private Sub lblReg_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblReg.DoubleClick
        If Me.mint32Key = 1 Then
            Me.mint32Key = 2
        Else
            Me.mint32Key = 0
        End If
    End Sub

    ''' <summary>
    ''' Advances only from step 2, so the logo double-click that follows will show the feature list.
    ''' </summary>
    Private Sub lblAbout_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAbout.DoubleClick
        If Me.mint32Key = 2 Then
            Me.mint32Key = 3
        Else
            Me.mint32Key = 0
        End If
    End Sub
End Class
