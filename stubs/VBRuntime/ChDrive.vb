' Stand-in for the VB runtime's ChDrive, which throws on a Linux path: Linux has no drive
' letters, so changing the drive does nothing. Linked into X2, where it shadows the runtime's.
Module VBRuntime

    Public Sub ChDrive(ByVal Drive As String)
    End Sub
End Module
