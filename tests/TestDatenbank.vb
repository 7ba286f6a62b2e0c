Imports FirebirdSql.Data.FirebirdClient
Imports System.Reflection
Imports VellaLor

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Eine neue Datenbank für einen Test, angelegt mit den Schritten, die Startup beim ersten Start
''' geht. Die Tests teilen die globalen Variablen des Programms und laufen darum nacheinander.
''' </summary>
Friend Module TestDatenbank

    Friend ReadOnly App As New VellaLor.My.MyApplication

    ''' <summary>Ruft einen Schritt von MyApplication auf, wie Startup es tut.</summary>
    Friend Sub Schritt(name As String)
        GetType(VellaLor.My.MyApplication).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(App, Nothing)
    End Sub

    ''' <summary>
    ''' Legt in einem neuen Ordner die Datenbank mit allen Tabellen an, öffnet FbCn und lädt die
    ''' Stammdaten. Gibt den Ordner zurück (mit "/" am Ende), der als strStammverzeichnis gilt.
    ''' </summary>
    Friend Function NeueDatenbank() As String
        Dim ordner As String = IO.Path.Combine(IO.Path.GetTempPath(), "vellalor-" & Guid.NewGuid.ToString("N")) & "/"
        IO.Directory.CreateDirectory(ordner & "resources")
        strStammverzeichnis = ordner
        strDBPath = ordner & "resources/"
        FB_Connstring_erstellen(strDBPath & strDBName)
        DB_erstellen()
        FB_Conn_herstellen()
        Schritt("Tabellen_erstellen")
        Schritt("Nachinstallation")
        Schritt("Tabellen_laden")
        Return ordner
    End Function
    ''' <summary>Führt eine Anweisung auf FbCn aus; werte gehen als @p0, @p1, ... hinein.</summary>
    Friend Sub Ausführen(sqlText As String, ParamArray werte() As Object)
        Using cmd As New FbCommand(sqlText, FbCn)
            For i = 0 To werte.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, werte(i))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Führt aktion aus; ein Timer bedient dabei mit bediene das oberste modale Fenster, das offen
    ''' ist (ein Dialog, der selbst eine Meldung zeigt, kommt erst nach ihr wieder dran).
    ''' </summary>
    Friend Sub MitDialogen(aktion As Action, bediene As Action(Of Form))
        Using tmr As New Timer With {.Interval = 300}
            AddHandler tmr.Tick, Sub()
                                     Dim f = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(o) o.Modal AndAlso o.Visible)
                                     ' Nach dem Tick, damit der Timer in einer Meldung, die bediene öffnet, weiterläuft.
                                     If f IsNot Nothing Then f.BeginInvoke(New Action(Sub() bediene(f)))
                                 End Sub
            tmr.Start()
            aktion()
        End Using
    End Sub

    ''' <summary>Die Zahl der Aufträge, die CUPS erledigt hat.</summary>
    Friend Function Druckaufträge() As Integer
        Dim p As Process = Process.Start(New ProcessStartInfo("lpstat", "-W completed -o") With {
            .UseShellExecute = False, .RedirectStandardOutput = True})
        Dim text As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return text.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length
    End Function

    ''' <summary>
    ''' Der Text (pdftotext, Leerraum zu einem Leerzeichen) des PDFs, das der CUPS-Drucker "PDF"
    ''' nach seit in ~/PDF schreibt; wartet bis zu 30 s darauf.
    ''' </summary>
    Friend Function Gedruckter_Text(seit As Date) As String
        Dim ordner = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim pdf As String = Nothing
        For i = 1 To 60
            pdf = If(IO.Directory.Exists(ordner), IO.Directory.GetFiles(ordner, "*.pdf").FirstOrDefault(Function(d) IO.File.GetLastWriteTime(d) >= seit), Nothing)
            If pdf IsNot Nothing AndAlso New IO.FileInfo(pdf).Length > 0 Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.NotNull(pdf)
        Threading.Thread.Sleep(1000)
        Dim p = Process.Start(New ProcessStartInfo("pdftotext", """" & pdf & """ -") With {.RedirectStandardOutput = True, .UseShellExecute = False, .StandardOutputEncoding = System.Text.Encoding.UTF8})
        Dim text = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return System.Text.RegularExpressions.Regex.Replace(text, "\s+", " ")
    End Function

    ''' <summary>Der erste Wert einer Abfrage auf FbCn.</summary>
    Friend Function Wert(sqlText As String) As Object
        Using cmd As New FbCommand(sqlText, FbCn)
            Return cmd.ExecuteScalar()
        End Using
    End Function
End Module
