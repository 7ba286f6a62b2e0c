Imports FirebirdSql.Data.FirebirdClient
Imports System.Reflection
Imports System.Text.RegularExpressions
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

    ''' <summary>Was programm mit den argumenten ausgibt (UTF-8).</summary>
    Private Function Ausgabe(programm As String, argumente As String) As String
        Dim p = Process.Start(New ProcessStartInfo(programm, argumente) With {.RedirectStandardOutput = True, .UseShellExecute = False, .StandardOutputEncoding = System.Text.Encoding.UTF8})
        Dim text = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return text
    End Function

    ''' <summary>Die Zahl der Aufträge, die CUPS erledigt hat.</summary>
    Friend Function Druckaufträge() As Integer
        Return Ausgabe("lpstat", "-W completed -o").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length
    End Function

    ''' <summary>
    ''' Das PDF, das der CUPS-Drucker "PDF" nach seit in ~/PDF schreibt; wartet bis zu 30 s, bis es
    ''' beginnt.
    ''' </summary>
    Friend Function Gedrucktes_PDF(seit As Date) As String
        Dim ordner = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim pdf As String = Nothing
        For i = 1 To 60
            pdf = If(IO.Directory.Exists(ordner), IO.Directory.GetFiles(ordner, "*.pdf").FirstOrDefault(Function(d) IO.File.GetLastWriteTime(d) >= seit), Nothing)
            If pdf IsNot Nothing AndAlso New IO.FileInfo(pdf).Length > 0 Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.NotNull(pdf)
        ' Fertig ist es, wenn es eine Sekunde lang nicht mehr wächst.
        Dim größe As Long = -1
        Do While New IO.FileInfo(pdf).Length <> größe
            größe = New IO.FileInfo(pdf).Length
            Threading.Thread.Sleep(1000)
        Loop
        Return pdf
    End Function

    ''' <summary>Der Text (Leerraum zu einem Leerzeichen) des PDFs, das nach seit gedruckt wird.</summary>
    Friend Function Gedruckter_Text(seit As Date) As String
        Return Regex.Replace(Ausgabe("pdftotext", """" & Gedrucktes_PDF(seit) & """ -"), "\s+", " ")
    End Function

    ''' <summary>Jedes Wort von pdf (pdftotext -bbox) mit Seite (ab 1), Oberkante und Höhe in Punkt.</summary>
    Friend Function Gedruckte_Wörter(pdf As String) As List(Of (Seite As Integer, Wort As String, Oben As Double, Höhe As Double))
        Dim wörter As New List(Of (Seite As Integer, Wort As String, Oben As Double, Höhe As Double))
        Dim seite As Integer = 0
        Dim punkt = Globalization.CultureInfo.InvariantCulture
        For Each m As Match In Regex.Matches(Ausgabe("pdftotext", "-bbox """ & pdf & """ -"), "<page |<word xMin=""[^""]+"" yMin=""([^""]+)"" xMax=""[^""]+"" yMax=""([^""]+)"">([^<]*)</word>")
            If m.Value = "<page " Then seite += 1 : Continue For
            Dim oben = Double.Parse(m.Groups(1).Value, punkt)
            wörter.Add((seite, Net.WebUtility.HtmlDecode(m.Groups(3).Value), oben, Double.Parse(m.Groups(2).Value, punkt) - oben))
        Next
        Return wörter
    End Function

    ''' <summary>Die Formate der Seiten von pdf, wie ein Betrachter sie zeigt ("Breite x Höhe" in Punkt, gedreht), jedes einmal.</summary>
    Friend Function Seitenformate(pdf As String) As List(Of String)
        Dim formate As New List(Of String)
        Dim punkt = Globalization.CultureInfo.InvariantCulture
        For Each m As Match In Regex.Matches(Ausgabe("pdfinfo", "-f 1 -l 999 """ & pdf & """"), "size: *([\d.]+) x ([\d.]+) pts.*\n.*rot: *(\d+)")
            Dim b = Math.Round(Double.Parse(m.Groups(1).Value, punkt)), h = Math.Round(Double.Parse(m.Groups(2).Value, punkt))
            formate.Add(If(m.Groups(3).Value = "90" OrElse m.Groups(3).Value = "270", h & "x" & b, b & "x" & h))
        Next
        Return formate.Distinct.ToList
    End Function

    ''' <summary>Der erste Wert einer Abfrage auf FbCn.</summary>
    Friend Function Wert(sqlText As String) As Object
        Using cmd As New FbCommand(sqlText, FbCn)
            Return cmd.ExecuteScalar()
        End Using
    End Function
End Module
