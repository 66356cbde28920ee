' Starts X2's own routines behind the activation gate, in a process of their own, because they
' end with End. It runs in a copy of the app folder, so StartupPath is that folder.
Module Launcher

    Sub Main(ByVal args() As String)
        Select Case args(0)
            Case "RUNEXT"
                cmd.RunEXT(Join(args.Skip(1).ToArray(), " "))
            Case "ADDFILE"
                ' frmAddFile as the user fills it: first partner, its first document, the file
                ' args(1) of the app folder; then Add (AddQueuedList uses Application.StartupPath).
                Dim frm As New frmAddFile
                frm.Show()
                Application.DoEvents()
                frm.cboPartner.SelectedIndex = 0
                frm.cboDocument.SelectedIndex = 0
                frm.fileList.SelectedItem = args(1)
                frm.cmdAdd.PerformClick()
        End Select
    End Sub
End Module
