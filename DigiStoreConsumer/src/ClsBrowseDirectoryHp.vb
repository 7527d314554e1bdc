''' <summary>
''' Asks the user for a folder. GetFolder returns the chosen path, or an empty string when the
''' dialog is cancelled.
''' </summary>
Public Class ClsBrowseDirectoryHp
    Public Function GetFolder(ByVal vstrDescription As String) As String
        Using ldlgFolder As New FolderBrowserDialog
            ldlgFolder.Description = vstrDescription
            If ldlgFolder.ShowDialog() = DialogResult.OK Then Return ldlgFolder.SelectedPath
        End Using
        Return String.Empty
    End Function
End Class
