' Stand-in for the Windows host program schtasks.exe (Task Scheduler), which does not exist here.
' It records the plan instead of running it: each task is a file <name>.task in the folder named by
' the environment variable SCHTASKS_DIR (default: <LocalApplicationData>/schtasks) holding the
' schedule, start time and command. Understood: /Create /SC DAILY /TN /TR /ST [/F], /Delete /TN
' [/F], /Query /TN. Exit code 0 = done, 1 = error, as schtasks has it.
Imports System.IO

Module Program

    Function Main(args As String()) As Integer
        Dim werte As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim aktion As String = ""
        For i As Integer = 0 To args.Length - 1
            Dim a As String = args(i)
            If a.StartsWith("/") Then
                Dim name As String = a.Substring(1)
                If {"Create", "Delete", "Query"}.Contains(name, StringComparer.OrdinalIgnoreCase) Then
                    aktion = name.ToUpperInvariant()
                ElseIf i + 1 < args.Length AndAlso Not args(i + 1).StartsWith("/") Then
                    werte(name) = args(i + 1) : i += 1
                Else
                    werte(name) = ""
                End If
            End If
        Next
        Dim ordner As String = If(Environment.GetEnvironmentVariable("SCHTASKS_DIR"),
            Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "schtasks"))
        Directory.CreateDirectory(ordner)
        Dim tn As String = If(werte.ContainsKey("TN"), werte("TN"), "")
        Dim datei As String = Path.Combine(ordner, String.Join("_", tn.Split(Path.GetInvalidFileNameChars())) & ".task")
        Select Case aktion
            Case "CREATE"
                If tn = "" OrElse Not werte.ContainsKey("TR") OrElse Not werte.ContainsKey("SC") Then
                    Console.Error.WriteLine("FEHLER: Ungültige Syntax.") : Return 1
                End If
                If File.Exists(datei) AndAlso Not werte.ContainsKey("F") Then
                    Console.Error.WriteLine("FEHLER: Die Aufgabe ist bereits vorhanden.") : Return 1
                End If
                File.WriteAllLines(datei, {"TN=" & tn, "SC=" & werte("SC"), "ST=" & If(werte.ContainsKey("ST"), werte("ST"), ""), "TR=" & werte("TR")})
                Console.WriteLine("ERFOLGREICH: Die geplante Aufgabe """ & tn & """ wurde erstellt.")
            Case "DELETE"
                If Not File.Exists(datei) Then Console.Error.WriteLine("FEHLER: Die Aufgabe ist nicht vorhanden.") : Return 1
                File.Delete(datei)
                Console.WriteLine("ERFOLGREICH: Die geplante Aufgabe """ & tn & """ wurde gelöscht.")
            Case "QUERY"
                If Not File.Exists(datei) Then Console.Error.WriteLine("FEHLER: Die Aufgabe ist nicht vorhanden.") : Return 1
                Console.WriteLine(File.ReadAllText(datei))
            Case Else
                Console.Error.WriteLine("FEHLER: Ungültige Syntax.") : Return 1
        End Select
        Return 0
    End Function

End Module
