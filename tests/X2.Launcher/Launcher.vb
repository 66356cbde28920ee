' Starts X2's own routines behind the activation gate, in a process of their own, because they
' end with End. It runs in a copy of the app folder, so StartupPath is that folder.
Module Launcher

    ''' <summary>
    ''' PATCHX2: PatchX2.exe in this process. RUNEXT args: cmd.RunEXT with the rest of the command
    ''' line. ADDFILE file [pfx password]: frmAddFile's Add (with the own certificate as Sub Main reads it
    ''' from XSetting/XCer). Else the routines of cmd (or mdlLorbeto) that RunEXT's commands call behind its online-activation
    ''' gate, each as a name and its arguments, several separated by ";". Message boxes are
    ''' answered with OK and written to the console.
    ''' </summary>
    Sub Main(ByVal args() As String)
        Dim answer As New MsgBoxAnswer
        If args(0) = "PATCHX2" Then
            AppDomain.CurrentDomain.ExecuteAssembly("PatchX2.exe")
            Exit Sub
        End If
        ' What Sub Main reads from the registry before it starts RunEXT.
        strtimeout = GetSetting("X2", GetMyEdinumber(), "timeout", "100000")
        strtryconnect = GetSetting("X2", GetMyEdinumber(), "tryconnection", "3")
        If args(0) = "RUNEXT" Then
            cmd.RunEXT(Join(args.Skip(1).ToArray(), " "))
        ElseIf args(0) = "ADDFILE" Then
            ' frmAddFile as the user fills it: first partner, its first document, the file
            ' args(1) of the app folder; then Add (AddQueuedList uses Application.StartupPath).
            If args.Length > 2 Then cerfileconfig = args(2) : cerpasswordconfig = args(3)
            Dim frm As New frmAddFile
            frm.Show()
            Application.DoEvents()
            frm.cboPartner.SelectedIndex = 0
            frm.cboDocument.SelectedIndex = 0
            frm.fileList.SelectedItem = args(1)
            frm.cmdAdd.PerformClick()
        Else
            For Each strCall As String In Split(Join(args, vbLf), vbLf & ";" & vbLf)
                Dim strArgs() As String = Split(strCall, vbLf)
                Dim method As MethodInfo = If(GetType(cmd).GetMethod(strArgs(0), BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static), GetType(mdlLorbeto).GetMethod(strArgs(0)))
                method.Invoke(Nothing, method.GetParameters().Select(Function(p) Convert.ChangeType(strArgs(p.Position + 1), p.ParameterType)).ToArray())
            Next
        End If
    End Sub
End Module
