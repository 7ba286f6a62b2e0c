Imports System.Runtime.InteropServices

''' <summary>
''' Aufrufe der Windows-API für Neustart: ein Programm in der Sitzung des angemeldeten Nutzers
''' starten (wie Windows sie deklariert; ohne Windows fehlen diese Bibliotheken).
''' </summary>
Public Class WindowsApi

    ''' <summary>
    ''' CharSet.Unicode matches the W variant of CreateProcessAsUser. Sequential layout keeps the
    ''' field order the API expects.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
    Public Structure STARTUPINFOW
        ''' <summary>
        ''' Must hold the structure's size in bytes, for example from Marshal.SizeOf, before the
        ''' structure is passed.
        ''' </summary>
        Public cb As UInteger
        Public lpReserved As String
        ''' <summary>
        ''' The desktop, such as "winsta0\default", the new process is shown on. Nothing means the
        ''' caller's desktop.
        ''' </summary>
        Public lpDesktop As String
        Public lpTitle As String
        Public dwX As UInteger
        Public dwY As UInteger
        Public dwXSize As UInteger
        Public dwYSize As UInteger
        Public dwXCountChars As UInteger
        Public dwYCountChars As UInteger
        Public dwFillAttribute As UInteger
        Public dwFlags As UInteger
        Public wShowWindow As UShort
        Public cbReserved2 As UShort
        Public lpReserved2 As IntPtr
        Public hStdInput As IntPtr
        Public hStdOutput As IntPtr
        Public hStdError As IntPtr
    End Structure

    ''' <summary>
    ''' Filled in by CreateProcessAsUser. Both handles stay open until they are passed to
    ''' CloseHandle.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure PROCESS_INFORMATION
        Public hProcess As IntPtr
        Public hThread As IntPtr
        Public dwProcessId As UInteger
        Public dwThreadId As UInteger
    End Structure

    ''' <summary>Sitzung an der Konsole; &amp;HFFFFFFFF (-1), wenn keine angemeldet ist.</summary>
    <DllImport("kernel32.dll")>
    Public Shared Function WTSGetActiveConsoleSessionId() As Integer
    End Function

    ''' <summary>
    ''' On success, phToken receives the primary token of the session's user. The caller must close
    ''' it with CloseHandle. SetLastError lets Marshal.GetLastWin32Error report the cause when the
    ''' call returns False.
    ''' </summary>
    <DllImport("wtsapi32.dll", SetLastError:=True)>
    Public Shared Function WTSQueryUserToken(SessionId As Integer, ByRef phToken As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Starts the program under the given token, for example the one from WTSQueryUserToken. The
    ''' EntryPoint names the Unicode export directly to match the declared CharSet.
    ''' </summary>
    <DllImport("advapi32.dll", EntryPoint:="CreateProcessAsUserW", SetLastError:=True, CharSet:=CharSet.Unicode)>
    Public Shared Function CreateProcessAsUser(hToken As IntPtr,
                                               lpApplicationName As String,
                                               lpCommandLine As String,
                                               lpProcessAttributes As IntPtr,
                                               lpThreadAttributes As IntPtr,
                                               bInheritHandles As Boolean,
                                               dwCreationFlags As UInteger,
                                               lpEnvironment As IntPtr,
                                               lpCurrentDirectory As String,
                                               ByRef lpStartupInfo As STARTUPINFOW,
                                               ByRef lpProcessInformation As PROCESS_INFORMATION) As Boolean
    End Function

    ''' <summary>
    ''' Releases tokens and the process and thread handles from PROCESS_INFORMATION. It returns
    ''' False on failure.
    ''' </summary>
    <DllImport("kernel32.dll", SetLastError:=True)>
    Public Shared Function CloseHandle(hObject As IntPtr) As Boolean
    End Function

End Class
