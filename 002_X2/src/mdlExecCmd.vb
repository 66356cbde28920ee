Module mdlExecCmd

    Private Structure STARTUPINFO
        Dim cb As Long
        Dim lpReserved As String
        Dim lpDesktop As String
        Dim lpTitle As String
        Dim dwX As Long
        Dim dwY As Long
        Dim dwXSize As Long
        Dim dwYSize As Long
        Dim dwXCountChars As Long
        Dim dwYCountChars As Long
        Dim dwFlags As Long
        Dim wShowWindow As Integer
        Dim cbReserved2 As Integer
        Dim lpReserved2 As Long
        Dim hStdInput As Long
        Dim hStdOutput As Long
        Dim hStdError As Long
    End Structure
    Private Structure PROCESS_INFORMATION
        Dim hProcess As Long
        Dim hThread As Long
        Dim dwProcessID As Long
        Dim dwThreadID As Long
    End Structure
    Private Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As Long, ByVal dwMilliseconds As Long) As Long
    Private Declare Function CreateProcessA Lib "kernel32" (ByVal lpApplicationName As Long, ByVal lpCommandLine As String, ByVal lpProcessAttributes As Long, ByVal lpThreadAttributes As Long, ByVal bInheritHandles As Long, ByVal dwCreationFlags As Long, ByVal lpEnvirontment As Long, ByVal lpCurrentDirectory As Long, ByVal lpStartupInfo As STARTUPINFO, ByVal lpProcessInformation As PROCESS_INFORMATION) As Long
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Long) As Long
    Private Const NORMAL_PRIORITY_CLASS = &H20&
    Private Const INFINITE = -1&

    Public Sub ExecCmd(ByVal cmdline As String)
        Dim proc As PROCESS_INFORMATION
        Dim start As STARTUPINFO
        Dim ret As Long
        Try
            ' CreateProcess reads cb to learn the size of the STARTUPINFO it was given, so cb is
            ' filled before the call; every other member stays at its default of zero or Nothing.
            start.cb = Len(start)
            ' Launches cmdline exactly as given, with no separate application name, inheriting
            ' handles and at normal priority; the return value is overwritten below and not
            ' checked.
            ret = CreateProcessA(0&, cmdline, 0&, 0&, 1&, NORMAL_PRIORITY_CLASS, 0&, 0&, start, proc)
            ' Blocks the calling thread with no timeout until the started process ends, so a UI
            ' caller stays frozen for the whole run.
            ret = WaitForSingleObject(proc.hProcess, INFINITE)
            ret = CloseHandle(proc.hProcess)
        Catch ex As Exception
            ' Any exception is logged through writerorr with its stack trace and full text, and is
            ' not rethrown.
            writerorr("ERROR =>>" & ex.StackTrace & Environment.NewLine & " MESSAGE =>> " & ex.ToString)
        End Try
    End Sub

End Module
