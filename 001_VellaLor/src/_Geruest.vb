' TEMPORARY SCAFFOLD, NOT PART OF THE PROGRAM. Each section is replaced by the real code of its
' issue and then deleted; the file goes when it is empty.



' ==== FormStart (issue 4) ====
Public Class FormStart
    Inherits Form
    Friend LblHwPasswort As New Label, LblAlarmwFarbe As New Label, LblAlarmwText As New Label
    Public Sub Alarmwächter_starten(b As Boolean) : End Sub
End Class
' ==== end FormStart ====

' ==== Vendor services (issue 9) ====
Public Class FrmPLZ_Migrieren
    Inherits Form
    Friend Label1 As New Label, Label2 As New Label, Pgbar As New ProgressBar
End Class
Public Class WindowsApi
    Public Structure STARTUPINFOW : Public cb As UInteger : End Structure
    Public Structure PROCESS_INFORMATION : Public hProcess As IntPtr : End Structure
    Public Shared Function WTSGetActiveConsoleSessionId() As Integer
        Return 0
    End Function
    Public Shared Function WTSQueryUserToken(a As Integer, ByRef b As IntPtr) As Boolean
        Return False
    End Function
    Public Shared Function CreateProcessAsUser(a As IntPtr, b As String, c As String, d As IntPtr, e As IntPtr, f As Boolean, g As UInteger, h As IntPtr, i As String, ByRef j As STARTUPINFOW, ByRef k As PROCESS_INFORMATION) As Boolean
        Return False
    End Function
    Public Shared Function CloseHandle(a As IntPtr) As Boolean
        Return False
    End Function
End Class
Public Class Sftp
    Public Sub New(h As String, u As String, p As String, port As Integer) : End Sub
    Public Function DownloadFile(r As String, l As String) As Boolean
        Return False
    End Function
End Class
Public Class Sftp_Download_File
    Inherits Sftp
    Public Sub New(h As String, u As String, p As String, port As Integer)
        MyBase.New(h, u, p, port)
    End Sub
End Class
Module GeruestAnbieter
    Public sftp_host1und1 As String = ""
End Module
' ==== end Vendor services ====

' ==== Wachbuch (issue 5) ====
Public Class FormWebbrowser
    Inherits Form
End Class
Module GeruestWachbuch
    Public frmWebbrowser As FormWebbrowser
End Module
' ==== end Wachbuch ====

' ==== Sondereinsatz (issue 8) ====
Public Class GeruestSondereinsatz
    Inherits Form
    Friend txtEinsatzleiter As New TextBox
    Public Sub Text_hinzufügen(t As String) : End Sub
End Class
Module GeruestSE
    Public frmSondereinsatz As GeruestSondereinsatz
End Module
Public Class DruckOptionen
    Inherits Form
    Public Sub New(l As List(Of String)) : End Sub
    Public PrintTitle As String, PrintAllRows As Boolean, FitToPageWidth As Boolean
    Public Function GetSelectedColumns() As List(Of String)
        Return Nothing
    End Function
End Class
Public Class Auswertung_DGV
    Inherits Form
    Public Sub New(d As DataGridView, e As Integer, q As String, m As Integer) : End Sub
End Class
' ==== end Sondereinsatz ====
