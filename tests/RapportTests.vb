Imports System.IO
Imports System.Reflection
Imports FirebirdSql.Data.FirebirdClient
Imports MimeKit
Imports VellaLor

''' <summary>
''' Die Kundenberichte per E-Mail (Rapport, RapportBesucher, RapportLieferanten, RapportListe) gegen
''' den Postfix auf localhost (.ci/setup.d/30-smtp.sh). Er legt jede Nachricht, je Empfänger eine
''' Kopie mit X-Original-To, im Maildir des Nutzers rapport ab.
''' </summary>
Public Class RapportTests
    Implements IDisposable

    ''' <summary>
    ''' The new folder of the rapport user's Maildir. Post scans each delivered message there as a
    ''' file.
    ''' </summary>
    Private Const Maildir As String = "/var/lib/vellalor-mail/Maildir/new"
    Private Const KdNr As String = "4711"
    Private Const Kunde As String = "kunde@beispiel.example"
    ''' <summary>
    ''' Marke is a random hex string added to every inserted text. Post uses it to count only the
    ''' messages of this test instance.
    ''' </summary>
    Private ReadOnly Marke As String = Guid.NewGuid.ToString("N")
    ''' <summary>
    ''' Vorher holds the files already in the Maildir when the instance is built, and Post skips
    ''' them.
    ''' </summary>
    Private ReadOnly Vorher As HashSet(Of String)
    ''' <summary>
    ''' Wächter is the process assigned to frmAlarmwächter. Tests check that a successful send ends
    ''' it and a different process replaces it.
    ''' </summary>
    Private ReadOnly Wächter As Process

    ''' <summary>
    ''' Ein Kunde mit Notizen, Besuchern, Lieferanten und zwei weiteren Adressen; der SMTP-Zugang
    ''' in SETTINGS; ein laufender Prozess als Alarmwächter.
    ''' </summary>
    Public Sub New()
        NeueDatenbank()
        strAngemeldeterNutzer = "Tester"
        ' The sender account, its password, the host and port 25 are written into the single
        ' settings row. Reloading tblSettings lets the forms read the new values.
        Ausführen("UPDATE SETTINGS SET STG_16 = @p0, STG_17 = @p1, STG_18 = @p2, STG_19 = @p3", "rapport@localhost", "geheim", "localhost", "25")
        TblSettings_laden()
        Dim notiz = "INSERT INTO CUST_NOTES (CUSTOMER_NR, TXT_INPUT_AT, MSG_TXT, DISPONENT, MA) VALUES (@p0, @p1, @p2, 'Meier', 'Schulz')"
        ' Three notes are inserted at increasing times. The first lies before the window the
        ' Rapport test filters on, so it must be missing from the mail.
        Ausführen(notiz, KdNr, New Date(2026, 12, 13, 20, 0, 0), "Vorher " & Marke)
        Ausführen(notiz, KdNr, New Date(2026, 12, 14, 9, 30, 0), "Tor offen " & Marke)
        Ausführen(notiz, KdNr, New Date(2026, 12, 15, 17, 45, 0), "Streife ohne Befund " & Marke)
        ' Two extra addresses are enabled for report sending, and RapportListe offers them for
        ' selection.
        For Each adresse In {"leitung@beispiel.example", "technik@beispiel.example"}
            Ausführen("INSERT INTO CUSTOMERS_EMAIL (CUSTOMER_NR, E_MAIL, ACCOUNT_ACTIV, E_MAIL_RAPPORT_VERSENDEN) VALUES (@p0, @p1, 1, 1)", KdNr, adresse)
        Next
        Dim besuch = "INSERT INTO CUST_OBJ_BESUCH (CUSTOMER_NR, DA_TUM, NA_ME, FA, AUSWEIS_NR, KONTAKT, EIN, AUS, OBJ_VERLASSEN, RAPORT_DONE) VALUES (@p0, @p1, @p2, 'Elektro Kurz', 'A-17', 'Hr. Lang', '08:00', '09:15', @p3, 0)"
        ' The last argument is OBJ_VERLASSEN: the first visitor has left and the second is still
        ' on site. Both rows start with RAPORT_DONE 0.
        Ausführen(besuch, KdNr, New Date(2026, 12, 14), "Besucher " & Marke, 1)
        Ausführen(besuch, KdNr, New Date(2026, 12, 15), "Noch da " & Marke, 0)
        Dim lieferung = "INSERT INTO CUST_OBJ_LIEFER (CUSTOMER_NR, DA_TUM, KENNZ, MATERIAL, LAUFZ, FA, MA_FA, ANLFG, ABHLG, EIN, AUS, OBJ_VERLASSEN, RAPORT_DONE) VALUES (@p0, @p1, @p2, 'LKW', 'L-99', 'Spedition Weit', 'Hr. Fern', 'Paletten', '', '07:00', '07:40', 1, 0)"
        ' Both deliveries have left the site and are not yet reported.
        Ausführen(lieferung, KdNr, New Date(2026, 12, 12), "KA-" & Marke)
        Ausführen(lieferung, KdNr, New Date(2026, 12, 14), "KB-" & Marke)

        ' FormStart startet den Alarmwächter neu: DraneVan als ESK_Alarmwächter.exe neben VellaLor.exe
        Dim konfiguration As String = Path.GetFileName(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c))
        strStammverzeichnis = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../001_VellaLor/src/bin", konfiguration)) & "/"
        ' lstEmails is cleared so that no address choice from an earlier test carries over.
        lstEmails = Nothing
        Vorher = New HashSet(Of String)(Directory.GetFiles(Maildir))
        ' A sleep process lasting 600 seconds becomes frmAlarmwächter, so a restart can be
        ' detected by comparing Process objects.
        Wächter = Process.Start("sleep", "600")
        frmAlarmwächter = Wächter
    End Sub

    <Fact>
    Public Sub Rapport_geht_mit_dem_Zeitraum_an_die_Standardadresse_und_steht_im_Wachbuch()
        ' lstEmails holds an address chosen for another customer. The send must ignore it and
        ' reach only the customer's standard address.
        lstEmails = New List(Of String) From {"fremd@anderer.example"}   ' Wahl bei einem anderen Kunden
        Using frm As New Rapport(KdNr, Kunde), dlg As New Dialoge
            frm.Show()
            frm.DtpBeginn.Value = New Date(2026, 12, 14)
            frm.TbxZeitBeginn.Text = "08:00"
            frm.DtpEnde.Value = New Date(2026, 12, 15)
            frm.TbxZeitEnde.Text = "18:00"
            ' Setting the filter applies both dates with their times. The subject reflects this,
            ' and the note before the start is excluded.
            frm.BtnFilterSetzen.PerformClick()
            frm.btn_Senden.PerformClick()

            Assert.Contains("Der Rapport wurde erfolgreich versendet", dlg.Meldungen)
            ' After the main report is sent, the visitor and delivery buttons are enabled.
            Assert.True(frm.BtnBesucherSenden.Enabled And frm.BtnLieferantenSenden.Enabled)
        End Using

        ' The test waits up to 30 seconds for one message carrying Marke.
        Dim mails = Post(1)
        Assert.Equal({Kunde}, Empfänger(mails))
        Dim mail = mails(0)
        Assert.Equal("Rapport für den Zeitraum: 14.12.2026 08:00 bis 15.12.2026 18:00", mail.Subject)
        Assert.Equal("rapport@localhost", mail.From.Mailboxes(0).Address)
        Assert.Contains("<TH>Zeit</TH><TH>Wachbuch-Eintrag</TH><TH>Disponent</TH><TH>MA v.O.</TH>", mail.HtmlBody)
        Assert.Contains("Tor offen " & Marke, mail.HtmlBody)
        Assert.Contains("Streife ohne Befund " & Marke, mail.HtmlBody)
        Assert.DoesNotContain("Vorher " & Marke, mail.HtmlBody)

        Dim text = "Rapport erfolgreich versendet an " & Kunde & " (14.12.2026 08:00"
        ' The success text, starting with the recipient and the start time, must be logged both in
        ' GUARD_BOOK and in the customer's notes.
        Assert.Contains(Journal("SELECT TEXT FROM GUARD_BOOK WHERE KD_RELATION = @p0"), Function(t) t.StartsWith(text))
        Assert.Contains(Journal("SELECT MSG_TXT FROM CUST_NOTES WHERE CUSTOMER_NR = @p0"), Function(t) t.StartsWith(text))
        Wächter_neu_gestartet()
    End Sub

    <Fact>
    Public Sub RapportBesucher_geht_an_die_in_RapportListe_gewählte_Adresse_und_markiert_gegangene_Besucher()
        Using frm As New RapportBesucher(KdNr, Kunde), dlg As New Dialoge
            ' dlg.Liste selects one extra address in RapportListe and confirms with Button2.
            dlg.Liste = Sub(liste)
                            liste.LbxEmail.SetSelected(liste.LbxEmail.Items.IndexOf("technik@beispiel.example"), True)
                            liste.Button2.PerformClick()
                        End Sub
            frm.Show()
            frm.btn_Senden_Liste.PerformClick()
            Assert.Contains("Rapport-Besucher wurde erfolgreich versendet", dlg.Meldungen)
        End Using

        Dim mails = Post(2)
        ' Two copies arrive, one for the standard address and one for the selected address. They
        ' are compared after sorting.
        Assert.Equal({Kunde, "technik@beispiel.example"}, Empfänger(mails))
        Assert.Equal("Rapport-Besucher für den Zeitraum: 14.12.2026 bis 15.12.2026", mails(0).Subject)
        Assert.Contains("<TH>Datum</TH><TH>Name</TH><TH>Firma</TH><TH>Ausweis-Nr.</TH><TH>Kontakt</TH><TH>Ein</TH><TH>Aus</TH>", mails(0).HtmlBody)
        Assert.Contains("Besucher " & Marke, mails(0).HtmlBody)
        Assert.Contains("Noch da " & Marke, mails(0).HtmlBody)
        ' ESMTPS in the Received header shows the message was submitted over TLS.
        Assert.Contains("ESMTPS", mails(0).Headers("Received"))

        Assert.Equal({"Rapport-Besucher erfolgreich versendet (14.12.2026-15.12.2026)"}, Journal("SELECT TEXT FROM GUARD_BOOK WHERE KD_RELATION = @p0"))
        Assert.Contains("Rapport-Besucher erfolgreich versendet (14.12.2026-15.12.2026)", Journal("SELECT MSG_TXT FROM CUST_NOTES WHERE CUSTOMER_NR = @p0"))
        ' Nur wer das Objekt verlassen hat, gilt als berichtet
        Assert.Equal({"Noch da " & Marke}, Journal("SELECT NA_ME FROM CUST_OBJ_BESUCH WHERE CUSTOMER_NR = @p0 AND RAPORT_DONE = 0"))
        Wächter_neu_gestartet()
    End Sub

    <Fact>
    Public Sub RapportLieferanten_geht_mit_TLS_an_die_Standardadresse()
        Using frm As New RapportLieferanten(KdNr, Kunde), dlg As New Dialoge
            frm.Show()
            frm.btn_Senden.PerformClick()
            Assert.Contains("Rapport-Lieferanten wurde erfolgreich versendet", dlg.Meldungen)
        End Using

        Dim mails = Post(1)
        Assert.Equal({Kunde}, Empfänger(mails))
        Assert.Equal("Rapport-Lieferanten für den Zeitraum: 12.12.2026 bis 14.12.2026", mails(0).Subject)
        Assert.Contains("<TH>Datum</TH><TH>Kennzeichen</TH><TH>Fz-Art</TH>", mails(0).HtmlBody)
        Assert.Contains("KA-" & Marke, mails(0).HtmlBody)
        Assert.Contains("KB-" & Marke, mails(0).HtmlBody)
        Assert.Contains("ESMTPS", mails(0).Headers("Received"))

        Assert.Equal({"Rapport-Lieferanten erfolgreich versendet (12.12.2026-14.12.2026)"}, Journal("SELECT TEXT FROM GUARD_BOOK WHERE KD_RELATION = @p0"))
        ' Both deliveries had left the site, so after the send none remain unreported.
        Assert.Empty(Journal("SELECT KENNZ FROM CUST_OBJ_LIEFER WHERE CUSTOMER_NR = @p0 AND RAPORT_DONE = 0"))
        Wächter_neu_gestartet()
    End Sub

    <Fact>
    Public Sub Ein_Sendefehler_markiert_nichts_und_der_Rapport_bleibt_offen()
        Ausführen("UPDATE SETTINGS SET STG_19 = '1'")   ' dort hört kein Server
        TblSettings_laden()
        ' Both forms are handled as Form, so their send button is found by name with a recursive
        ' Controls.Find.
        For Each bericht As Form In {New RapportBesucher(KdNr, Kunde), New RapportLieferanten(KdNr, Kunde)}
            Using frm As Form = bericht, dlg As New Dialoge
                frm.Show()
                DirectCast(frm.Controls.Find("btn_Senden", True)(0), Button).PerformClick()
            End Using
        Next
        ' A failed send must leave RAPORT_DONE at 0 for both visitors and both deliveries.
        Assert.Equal(2, Journal("SELECT NA_ME FROM CUST_OBJ_BESUCH WHERE CUSTOMER_NR = @p0 AND RAPORT_DONE = 0").Count)
        Assert.Equal(2, Journal("SELECT KENNZ FROM CUST_OBJ_LIEFER WHERE CUSTOMER_NR = @p0 AND RAPORT_DONE = 0").Count)

        Using frm As New Rapport(KdNr, Kunde), dlg As New Dialoge
            frm.Show()
            frm.TbxZeitBeginn.Text = "08:00"
            frm.TbxZeitEnde.Text = "18:00"
            frm.BtnFilterSetzen.PerformClick()
            frm.btn_Senden.PerformClick()
            ' On failure Rapport shows an error message, stays open with the send button enabled,
            ' and no mail arrives within the 3-second wait.
            Assert.Contains(dlg.Meldungen, Function(m) m.StartsWith("Beim Versenden ist ein Fehler aufgetreten"))
            Assert.False(frm.IsDisposed)
            Assert.True(frm.btn_Senden.Enabled)
        End Using
        Assert.Empty(Post(0))
    End Sub

    <Fact>
    Public Sub Abbruch_in_RapportListe_sendet_nichts()
        Using frm As New RapportLieferanten(KdNr, Kunde), dlg As New Dialoge
            ' Button1 cancels RapportListe. Then no message, mail or journal entry appears,
            ' nothing is marked, and the watcher process keeps running.
            dlg.Liste = Sub(liste) liste.Button1.PerformClick()
            frm.Show()
            frm.btn_Senden_Liste.PerformClick()
            Assert.Empty(dlg.Meldungen)
        End Using

        Assert.Empty(Post(0))
        Assert.Empty(Journal("SELECT TEXT FROM GUARD_BOOK WHERE KD_RELATION = @p0"))
        Assert.Equal(2, Journal("SELECT KENNZ FROM CUST_OBJ_LIEFER WHERE CUSTOMER_NR = @p0 AND RAPORT_DONE = 0").Count)
        Assert.False(Wächter.HasExited)
    End Sub

    ''' <summary>Der alte Alarmwächter ist beendet; FormStart.Alarmwächter_starten hat einen neuen gestartet.</summary>
    Private Sub Wächter_neu_gestartet()
        ' The old process must exit within 5 seconds, and frmAlarmwächter must hold a different
        ' Process. After a further 2 seconds that new process must still be running.
        Assert.True(Wächter.WaitForExit(5000))
        Assert.NotSame(Wächter, frmAlarmwächter)
        Threading.Thread.Sleep(2000)
        Assert.False(frmAlarmwächter.HasExited)
    End Sub

    ''' <summary>Die erste Spalte der Zeilen des Kunden.</summary>
    Private Shared Function Journal(sql As String) As List(Of String)
        ' Journal runs the query with @p0 bound to KdNr and returns the first column of each row
        ' as text. With no rows it returns an empty list.
        Dim liste As New List(Of String)
        Using cmd As New FbCommand(sql, FbCn)
            cmd.Parameters.AddWithValue("@p0", KdNr)
            Using rd = cmd.ExecuteReader()
                While rd.Read()
                    liste.Add(rd.GetValue(0).ToString)
                End While
            End Using
        End Using
        Return liste
    End Function

    ''' <summary>
    ''' Die Nachrichten dieses Tests, sobald so viele angekommen sind (bei 0: nach 3 Sekunden).
    ''' </summary>
    Private Function Post(anzahl As Integer) As List(Of MimeMessage)
        ' The deadline is 3 seconds when no mail is expected and 30 seconds otherwise. The loop
        ' polls every 200 ms and rebuilds the list from scratch each time.
        Dim bis = Now.AddSeconds(If(anzahl = 0, 3, 30))
        Dim liste As New List(Of MimeMessage)
        Do
            Threading.Thread.Sleep(200)
            liste.Clear()
            For Each datei In Directory.GetFiles(Maildir)
                If Vorher.Contains(datei) Then Continue For
                Dim mail = MimeMessage.Load(datei)
                ' A message without an HTML body counts as not matching. Only new files whose HTML
                ' contains Marke are kept.
                If If(mail.HtmlBody, "").Contains(Marke) Then liste.Add(mail)
            Next
        Loop Until Now > bis OrElse (anzahl > 0 AndAlso liste.Count >= anzahl)
        Return liste
    End Function

    ''' <summary>Die Empfänger, je zugestellter Kopie einer, sortiert.</summary>
    Private Shared Function Empfänger(post As List(Of MimeMessage)) As String()
        ' Each copy carries its recipient in X-Original-To. Sorting makes the comparison
        ' independent of delivery order.
        Return post.Select(Function(m) m.Headers("X-Original-To")).OrderBy(Function(a) a).ToArray
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dispose kills both the initial process and any watcher started by a form. It ignores
        ' errors from each, so the second is still tried, and then resets the shared globals.
        For Each p In {Wächter, frmAlarmwächter}
            Try
                If p IsNot Nothing AndAlso Not p.HasExited Then p.Kill()
            Catch ex As Exception
            End Try
        Next
        frmAlarmwächter = Nothing
        lstEmails = Nothing
    End Sub

    ''' <summary>
    ''' Beantwortet die modalen Fenster, die während eines Klicks aufgehen: MessageBoxen mit Ja bzw.
    ''' OK (ihr Text kommt in Meldungen), RapportListe mit der Handlung Liste.
    ''' </summary>
    Private Class Dialoge
        Implements IDisposable
        ''' <summary>
        ''' A WinForms Timer ticks on the UI thread, so it keeps firing inside the modal loop a
        ''' button click opens. It polls every 100 ms.
        ''' </summary>
        Private WithEvents Uhr As New Timer With {.Interval = 100}
        Public ReadOnly Meldungen As New List(Of String)
        Public Liste As Action(Of RapportListe)

        Public Sub New()
            Uhr.Start()
        End Sub

        Private Sub Uhr_Tick(sender As Object, e As EventArgs) Handles Uhr.Tick
            ' The timer is stopped while it handles forms, so a tick cannot re-enter during the
            ' Liste action, and it restarts at the end.
            Uhr.Stop()
            ' OpenForms is copied with ToList because answering a dialog closes it and changes the
            ' collection.
            For Each frm In Application.OpenForms.Cast(Of Form).ToList
                If Not frm.Visible Then Continue For
                ' The message box is recognized by its class name, and its text and button layout
                ' are read from private fields through reflection.
                If frm.GetType.Name = "MessageBoxForm" Then
                    Dim feld = Function(name As String) frm.GetType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
                    Meldungen.Add(CStr(feld("msgbox_text")))
                    ' YesNo boxes are answered Yes, and every other box OK.
                    frm.DialogResult = If(CType(feld("msgbox_buttons"), MessageBoxButtons) = MessageBoxButtons.YesNo, DialogResult.Yes, DialogResult.OK)
                ElseIf TypeOf frm Is RapportListe AndAlso Liste IsNot Nothing Then
                    ' Without a Liste action, RapportListe is left untouched.
                    Liste(DirectCast(frm, RapportListe))
                End If
            Next
            Uhr.Start()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Disposing the timer stops answering dialogs, which makes the test end its Using
            ' block.
            Uhr.Dispose()
        End Sub
    End Class
End Class
