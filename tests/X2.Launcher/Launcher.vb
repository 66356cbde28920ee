' Starts X2's own routines behind the activation gate, in a process of their own, because they
' end with End. It runs in a copy of the app folder, so StartupPath is that folder.
Module Launcher

    Sub Main(ByVal args() As String)
        Select Case args(0)
            Case "RUNEXT"
                cmd.RunEXT(Join(args.Skip(1).ToArray(), " "))
            Case "PATCHX2"
                ' PatchX2 in this process, its message boxes answered and their texts written out
                ' when it ends.
                Dim answer As New MsgBoxAnswer
                AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() Console.Write(Join(answer.Texts.ToArray(), vbLf))
                AppDomain.CurrentDomain.ExecuteAssembly("PatchX2.exe")
        End Select
    End Sub
End Module
