Module mdlExecCmd

    Private Structure STARTUPINFO
        Dim cb As Integer
        Dim lpReserved As String
        Dim lpDesktop As String
        Dim lpTitle As String
        Dim dwX As Integer
        Dim dwY As Integer
        Dim dwXSize As Integer
        Dim dwYSize As Integer
        Dim dwXCountChars As Integer
        Dim dwYCountChars As Integer
        Dim dwFlags As Integer
        Dim wShowWindow As Short
        Dim cbReserved2 As Short
        Dim lpReserved2 As IntPtr
        Dim hStdInput As IntPtr
        Dim hStdOutput As IntPtr
        Dim hStdError As IntPtr
    End Structure
    Private Structure PROCESS_INFORMATION
        Dim hProcess As IntPtr
        Dim hThread As IntPtr
        Dim dwProcessID As Integer
        Dim dwThreadID As Integer
    End Structure
    Private Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As IntPtr, ByVal dwMilliseconds As Integer) As Integer
    Private Declare Function CreateProcessA Lib "kernel32" (ByVal lpApplicationName As IntPtr, ByVal lpCommandLine As String, ByVal lpProcessAttributes As IntPtr, ByVal lpThreadAttributes As IntPtr, ByVal bInheritHandles As Integer, ByVal dwCreationFlags As Integer, ByVal lpEnvirontment As IntPtr, ByVal lpCurrentDirectory As IntPtr, ByRef lpStartupInfo As STARTUPINFO, ByRef lpProcessInformation As PROCESS_INFORMATION) As Integer
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As IntPtr) As Integer
    Private Const NORMAL_PRIORITY_CLASS = &H20&
    Private Const INFINITE = -1

    Public Sub ExecCmd(ByVal cmdline As String)
        Dim proc As PROCESS_INFORMATION
        Dim start As STARTUPINFO
        Dim ret As Integer
        Try
            ' CreateProcess reads cb to learn the size of the STARTUPINFO it was given, so cb is
            ' filled before the call; every other member stays at its default of zero or Nothing.
            start.cb = Runtime.InteropServices.Marshal.SizeOf(start)
            ' Launches cmdline exactly as given, with no separate application name, inheriting
            ' handles and at normal priority; a command that cannot be started is logged below
            ' with the system's error, without a wait.
            ret = CreateProcessA(IntPtr.Zero, cmdline, IntPtr.Zero, IntPtr.Zero, 1, NORMAL_PRIORITY_CLASS, IntPtr.Zero, IntPtr.Zero, start, proc)
            If ret = 0 Then Throw New System.ComponentModel.Win32Exception()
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
