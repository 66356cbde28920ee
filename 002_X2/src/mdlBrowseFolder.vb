Module mdlBrowseFolder

    ''' <summary>
    ''' Lets the user pick a folder and returns it with a trailing separator, or "" when cancelled.
    ''' </summary>
    Public Function BrowseForFolder(ByVal strTitle As String, ByVal frmOwner As Form) As String
        Dim dlgFolder As New FolderBrowserDialog
        dlgFolder.Description = strTitle
        If dlgFolder.ShowDialog(frmOwner) = DialogResult.OK Then
            Return dlgFolder.SelectedPath & "\"
        End If
        Return ""
    End Function
End Module
