Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.Win32

Module ModAPI
    Private Declare Function RegOpenKeyEx Lib "advapi32.dll" Alias "RegOpenKeyExA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByVal phkResult As Integer) As Integer
    Private Declare Function RegQueryValueEx Lib "advapi32.dll" Alias "RegQueryValueExA" (ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByVal lpType As Integer, ByVal lpData As String, ByVal lpcbData As Integer) As Integer
    Private Declare Function RegCloseKey Lib "advapi32.dll" (ByVal hKey As Integer) As Integer
    Private Declare Sub CopyMemory Lib "kernel32" Alias "RtlMoveMemory" (ByVal dest As String, ByVal source As String, ByVal numBytes As Integer)

    Private Const HKEY_LOCAL_MACHINE As Integer = &H80000002
    Private Const KEY_READ As Integer = &H20019
    Private Const REG_SZ As Short = 1
    Private Const REG_EXPAND_SZ As Short = 2
    Private Const REG_BINARY As Short = 3
    Private Const REG_DWORD As Short = 4
    Private Const REG_MULTI_SZ As Short = 7
    Private Const ERROR_MORE_DATA As Short = 234

    Public Function GetPatchLevelFromRegistry() As String
        'Function(GetPatchLevelFromRegistry)
        Dim gvarLocalSrvSynKey As RegistryKey
        ' False opens the key read-only; the path matches the one the other two functions use.
        gvarLocalSrvSynKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\SolraLio\CyraFen LN Service Synchronizer", False)
        ' GetValue returns an Object, converted to String implicitly under Option Strict Off; an
        ' absent "Solution" value yields Nothing.
        GetPatchLevelFromRegistry = gvarLocalSrvSynKey.GetValue("Solution")
        gvarLocalSrvSynKey.Close()
    End Function

    ' A value under the program's HKLM key; "" when the key or the value is missing.
    Public Function GetValueFromRegistry(ByVal sValueName As String) As String
        Dim oKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\SolraLio\CyraFen LN Service Synchronizer", False)
        If oKey Is Nothing Then Return ""
        ' CStr turns a non-string value such as a DWORD into text, e.g. 30 becomes "30".
        GetValueFromRegistry = CStr(oKey.GetValue(sValueName, ""))
        oKey.Close()
    End Function

    ' Writes the default calendar sync delay (0) where GetValueFromRegistry("delay") finds it.
    Public Sub InitalizeCalendarSyncInfo()
        Try
            ' CreateSubKey opens the key writable, creating it if absent; writing under HKLM needs
            ' administrative rights, and a refusal is caught and logged.
            Dim oKey As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\SolraLio\CyraFen LN Service Synchronizer")
            ' A String argument is stored as REG_SZ, overwriting any earlier delay.
            oKey.SetValue("delay", "0")
            oKey.Close()
        Catch ex As Exception
            WriteErrorToLogfile("Error at InitalizeCalendarSyncInfo " & ex.Message, 5, False)
        End Try
    End Sub
End Module
