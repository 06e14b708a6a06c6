' Runs a command line as a hidden child process through the Win32 CreateProcessA call and blocks
' the calling thread until that process exits or a timeout passes. The two structures mirror the
' Win32 startup and process-information layouts, with handles held as 32-bit Integers.
' ExecuteBatch fills the first, receives the second, waits on its process handle and then closes
' both handles.
Option Explicit On
Option Strict On

Module ShellProcess

    Public Structure PROCESS_INFORMATION
        Dim hProcess As Integer
        Dim hThread As Integer
        Dim dwProcessID As Integer
        Dim dwThreadID As Integer
    End Structure

    Public Structure STARTUPINFO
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
        Dim dwFillAttribute As Integer
        Dim dwFlags As Integer
        Dim wShowWindow As Short
        Dim cbReserved2 As Short
        Dim lpReserved2 As Integer
        Dim hStdInput As Integer
        Dim hStdOutput As Integer
        Dim hStdError As Integer
    End Structure

    Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
    Public Declare Function CreateProcessA Lib "kernel32" (ByVal lpApplicationName As Integer, ByVal lpCommandLine As String, ByVal lpProcessAttributes As Integer, ByVal lpThreadAttributes As Integer, ByVal bInheritHandles As Integer, ByVal dwCreationFlags As Integer, ByVal lpEnvironment As Integer, ByVal lpCurrentDirectory As Integer, ByRef lpStartupInfo As STARTUPINFO, ByRef lpProcessInformation As PROCESS_INFORMATION) As Integer
    Public Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer
    Public Declare Sub ExitProcess Lib "kernel32" (ByVal uExitCode As Integer)

    Public Const NORMAL_PRIORITY_CLASS As Integer = &H20
    ''' <summary>
    ''' Declared as Short -1, it widens to Integer -1, the all-bits-set value that
    ''' WaitForSingleObject treats as wait forever.
    ''' </summary>
    Public Const INFINITE As Short = -1

    Public Sub ExecuteBatch(ByRef sCmdLine As String, Optional ByRef bWaitInfinite As Boolean = True, Optional ByRef lTimeOut As Integer = 0)
        Dim lAns As Integer
        Dim uPI As PROCESS_INFORMATION
        Dim uStartInfo As STARTUPINFO
        ' cb must hold the structure's size before the call. dwFlags 1 is STARTF_USESHOWWINDOW,
        ' and without it the wShowWindow value of 0 (hidden) would be ignored.
        uStartInfo.cb = Len(uStartInfo)
        uStartInfo.dwFlags = 1
        uStartInfo.wShowWindow = 0

        ' sCmdLine is ByRef, so the caller's variable is trimmed too. No application name is
        ' passed, so the first token of the command line names the program, and bInheritHandles 1
        ' lets the child inherit inheritable handles.
        sCmdLine = Trim(sCmdLine)
        lAns = CreateProcessA(0, sCmdLine, 0, 0, 1, NORMAL_PRIORITY_CLASS, 0, 0, uStartInfo, uPI)

        If bWaitInfinite Then
            lAns = WaitForSingleObject(uPI.hProcess, INFINITE)
        Else
            ' With the default lTimeOut of 0, this returns at once without waiting.
            lAns = WaitForSingleObject(uPI.hProcess, lTimeOut)
        End If

        ' Closing the handles does not end the child, so after a timeout it keeps running on its
        ' own.
        lAns = CloseHandle(uPI.hProcess)
        lAns = CloseHandle(uPI.hThread)

    End Sub

End Module
