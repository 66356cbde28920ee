' Starts X2's own routines behind the activation gate, in a process of their own, because they
' end with End. It runs in a copy of the app folder, so StartupPath is that folder.
Module Launcher

    Sub Main(ByVal args() As String)
        Select Case args(0)
            Case "RUNEXT"
                cmd.RunEXT(Join(args.Skip(1).ToArray(), " "))
        End Select
    End Sub
End Module
