' Stand-in for the vendor's web services at http://www.vendor-updates.example/phpfiles/, which
' cannot be had here. It answers the calls that VellaLor makes (ModuleFunctions: Php_get_ftp,
' Update_VellaLor, Update_VellaLor_Startform, Update_Alarmwächter_download, Php_sendmail,
' Php_testmail), from the settings in VendorWeb.conf and the files of the local SFTP host.
Imports System.IO
Imports System.Net
Imports System.Net.Mail
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Serves plain-text answers over HTTP under /phpfiles/ on the port named by http_port. Main first
''' loads key=value lines from the conf file given as first argument or lying beside the program,
''' skipping blank lines, # lines and lines without "=". It then hands each request to the thread
''' pool. Beantworten picks a handler by file name: switch.php returns a settings value, the
''' getActualVersion files compare a program's file version under sftp_root with the asked one,
''' SendMail_VellaLor.php sends over SMTP, and TestMailAdresse.php probes the domain's port 25 with
''' RCPT TO. Unknown names give 404 and any exception gives 500. The settings are filled before
''' listening starts and are only read by the concurrent handlers afterwards.
''' </summary>
Public Module Dienste

    Private ReadOnly Einstellungen As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    ' getActualVersion*.php: welche Programmdatei des SFTP-Servers gilt
    Private ReadOnly Programme As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"getActualVersion.php", "VellaLor.exe"},
        {"getActualVersion_Protect_Startform.php", "Cynetor Startform.exe"},
        {"getActualVersion_Protect_Alarmwächter.php", "DraneVan.exe"}
    }

    Public Sub Main(args As String())
        Dim conf As String = If(args.Length > 0, args(0), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "VendorWeb.conf"))
        For Each zeile As String In File.ReadAllLines(conf)
            Dim z As String = zeile.Trim
            If z = "" OrElse z.StartsWith("#") OrElse Not z.Contains("=") Then Continue For
            Einstellungen(z.Substring(0, z.IndexOf("="c)).Trim) = z.Substring(z.IndexOf("="c) + 1).Trim
        Next

        Dim listener As New HttpListener
        listener.Prefixes.Add("http://*:" & Einstellungen("http_port") & "/phpfiles/")
        listener.Start()
        Console.WriteLine("VendorWeb: bereit auf Port " & Einstellungen("http_port"))
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Threading.ThreadPool.QueueUserWorkItem(Sub() Beantworten(ctx))
        Loop
    End Sub

    Private Sub Beantworten(ctx As HttpListenerContext)
        Dim status As Integer = 200
        Dim antwort As String
        Dim datei As String = Uri.UnescapeDataString(ctx.Request.Url.AbsolutePath).Substring("/phpfiles/".Length)
        Dim q As Dictionary(Of String, String) = Abfrage(ctx.Request.Url.Query)
        Try
            Select Case True
                Case datei.Equals("switch.php", StringComparison.OrdinalIgnoreCase)
                    antwort = Zugangsdaten(Wert(q, "ind"), Wert(q, "table"))
                Case Programme.ContainsKey(datei)
                    antwort = Versionsvergleich(Programme(datei), Wert(q, "version"))
                Case datei.Equals("SendMail_VellaLor.php", StringComparison.OrdinalIgnoreCase)
                    antwort = Mail_senden(Wert(q, "an"), Wert(q, "betreff"), Wert(q, "nachricht"), Wert(q, "absender"))
                Case datei.Equals("TestMailAdresse.php", StringComparison.OrdinalIgnoreCase)
                    antwort = Adresse_prüfen(Wert(q, "adresse"))
                Case Else
                    status = 404
                    antwort = "nicht gefunden"
            End Select
        Catch ex As Exception
            status = 500
            antwort = "Fehler: " & ex.Message
        End Try
        Console.WriteLine(Date.Now.ToString("s") & " " & datei & " -> " & status & " " & antwort.Split(ChrW(10))(0))
        Try
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(antwort)
            ctx.Response.StatusCode = status
            ctx.Response.ContentType = "text/plain; charset=utf-8"
            ctx.Response.ContentLength64 = bytes.Length
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
            ctx.Response.Close()
        Catch ex As Exception
            ' Client schon weg
        End Try
    End Sub

    ' Die Aufrufer kodieren ihre Werte mit Uri.EscapeDataString; "&" trennt nur die Parameter.
    Private Function Abfrage(query As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each teil As String In query.TrimStart("?"c).Split("&"c)
            If teil = "" Then Continue For
            Dim i As Integer = teil.IndexOf("="c)
            If i < 0 Then
                d(Uri.UnescapeDataString(teil)) = ""
            Else
                d(Uri.UnescapeDataString(teil.Substring(0, i))) = Uri.UnescapeDataString(teil.Substring(i + 1))
            End If
        Next
        Return d
    End Function

    Private Function Wert(q As Dictionary(Of String, String), name As String) As String
        Return If(q.ContainsKey(name), q(name), "")
    End Function

    ' switch.php?ind=11&table=X: die Zugangsdaten "User|Passwort" des Dienstes X
    Private Function Zugangsdaten(ind As String, table As String) As String
        If ind <> "11" OrElse Not Einstellungen.ContainsKey(table) Then Throw New ArgumentException("unbekannt: ind=" & ind & " table=" & table)
        Return Einstellungen(table)
    End Function

    ' "-1", wenn die Datei auf dem SFTP-Server eine höhere Version hat als die gefragte, sonst "0"
    Private Function Versionsvergleich(programm As String, strVersion As String) As String
        Dim pfad As String = Path.Combine(Einstellungen("sftp_root"), "resources", "vellalor", programm)
        Dim gefragt As Version = Nothing
        If Not File.Exists(pfad) OrElse Not Version.TryParse(strVersion, gefragt) Then Return "0"
        Dim vorhanden As Version = Nothing
        If Not Version.TryParse(FileVersionInfo.GetVersionInfo(pfad).FileVersion, vorhanden) Then Return "0"
        Return If(vorhanden > gefragt, "-1", "0")
    End Function

    Private Function Mail_senden(an As String, betreff As String, nachricht As String, absender As String) As String
        Using smtp As New SmtpClient(Einstellungen("smtp_host"), CInt(Einstellungen("smtp_port")))
            Using mail As New MailMessage(absender, an, betreff, nachricht)
                mail.BodyEncoding = Encoding.UTF8
                mail.SubjectEncoding = Encoding.UTF8
                smtp.Send(mail)
            End Using
        End Using
        Return "Nachricht verschickt"
    End Function

    ' Fragt den Mailserver der Domain (ohne MX-Eintrag: die Domain selbst, RFC 5321 5.1), ob er
    ' an die Adresse zustellen würde, und bricht vor dem Senden ab.
    Private Function Adresse_prüfen(adresse As String) As String
        Dim domain As String
        Try
            Dim ma As New MailAddress(adresse)
            If ma.Address <> adresse.Trim Then Return "nicht zustellbar"
            domain = ma.Host
        Catch ex As FormatException
            Return "nicht zustellbar"
        End Try
        Try
            Using tcp As New TcpClient(domain, 25)
                tcp.ReceiveTimeout = 15000
                Dim s As NetworkStream = tcp.GetStream()
                Dim leser As New StreamReader(s, Encoding.ASCII)
                Dim schreiber As New StreamWriter(s, Encoding.ASCII) With {.NewLine = vbCrLf, .AutoFlush = True}
                If Not Antwort(leser).StartsWith("2") Then Return "nicht zustellbar"
                schreiber.WriteLine("EHLO " & Dns.GetHostName())
                If Not Antwort(leser).StartsWith("2") Then Return "nicht zustellbar"
                schreiber.WriteLine("MAIL FROM:<>")
                If Not Antwort(leser).StartsWith("2") Then Return "nicht zustellbar"
                schreiber.WriteLine("RCPT TO:<" & adresse.Trim & ">")
                Dim rcpt As String = Antwort(leser)
                schreiber.WriteLine("QUIT")
                Return If(rcpt.StartsWith("25"), "zustellbar", "nicht zustellbar")
            End Using
        Catch ex As SocketException
            Return "nicht zustellbar"
        Catch ex As IOException
            Return "nicht zustellbar"
        End Try
    End Function

    ' eine SMTP-Antwort, auch mehrzeilig ("250-..." bis "250 ...")
    Private Function Antwort(leser As StreamReader) As String
        Dim zeile As String
        Do
            zeile = leser.ReadLine()
            If zeile Is Nothing Then Return ""
        Loop While zeile.Length > 3 AndAlso zeile(3) = "-"c
        Return zeile
    End Function

End Module
