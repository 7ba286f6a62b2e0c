Imports System.Globalization
Imports System.Reflection
Imports FirebirdSql.Data.FirebirdClient
Imports VellaLor

''' <summary>
''' Was der Verwaltungsbildschirm öffnet und aufruft. FormAdmin selbst hält WPF-Textfelder und
''' lässt sich unter Mono nicht bauen.
''' </summary>
Public Class FormAdminTests

    ''' <summary>Tippt Zeichen für Zeichen, wie die TextBox sie annimmt, wenn KeyPress sie durchlässt.</summary>
    Private Shared Sub Tippen(tbx As TextBox, zeichen As String)
        ' OnKeyPress is protected on Control, so reflection raises KeyPress as a keystroke would.
        ' This lets the ClsNumInput handler set Handled. Characters it does not reject are then
        ' applied by hand, because assigning Text does not raise KeyPress.
        Dim onKeyPress As MethodInfo = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each c As Char In zeichen
            Dim e As New KeyPressEventArgs(c)
            onKeyPress.Invoke(tbx, {e})
            If e.Handled Then Continue For
            ' Backspace removes the character left of the caret and moves the caret back one
            ' place. At position 0 it does nothing.
            If c = ControlChars.Back Then
                If tbx.SelectionStart > 0 Then
                    Dim pos As Integer = tbx.SelectionStart - 1
                    tbx.Text = tbx.Text.Remove(pos, 1) : tbx.SelectionStart = pos
                End If
            Else
                ' Any other character is inserted at the caret, and the caret moves past it, as in
                ' typing with no selection.
                Dim pos As Integer = tbx.SelectionStart
                tbx.Text = tbx.Text.Insert(pos, c) : tbx.SelectionStart = pos + 1
            End If
        Next
    End Sub

    <Fact>
    Public Sub ClsNumInput_lässt_nur_Ziffern_und_so_viele_Nachkommastellen_durch()
        ' The de-DE culture makes the comma the decimal separator, and the amount field below
        ' relies on that.
        Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Using tel As New TextBox, betrag As New TextBox
            Dim filterTel As New ClsNumInput(tel) With {.NumDecimales = 0}
            ' Trace with NumDecimales 0: the space, the hyphen, the letter and the comma are
            ' expected to be rejected, which leaves 0171234567. The final backspace then removes
            ' the 7, giving 017123456.
            Tippen(tel, "0171 23-45a6,7" & ControlChars.Back)
            Assert.Equal("017123456", tel.Text)

            Dim filterBetrag As New ClsNumInput(betrag) With {.NumDecimales = 2}
            ' Trace with NumDecimales 2: 3, the first comma and 1 pass. The second comma is
            ' rejected, and 4 passes as the second decimal. The remaining 1, 5 and 9 are rejected
            ' because two decimals already exist, which leaves 3,14.
            Tippen(betrag, "3,1,4159")
            Assert.Equal("3,14", betrag.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Ein_registrierter_Stick_ist_der_den_USB_Sticks_auflisten_findet()
        NeueDatenbank()
        Dim ordner As String = IO.Path.Combine(IO.Path.GetTempPath(), "usb-" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(ordner)
        ' WMI_DISKDRIVE_BY_ID is set to a fresh temp folder. The assertions expect the
        ' registration and the listing to see the entries written into it, and Finally clears the
        ' variable so later tests are not affected.
        Environment.SetEnvironmentVariable("WMI_DISKDRIVE_BY_ID", ordner)
        Try
            IO.File.WriteAllText(IO.Path.Combine(ordner, "usb-SanDisk_Cruzer_4C5300-0:0"), "")
            IO.File.WriteAllText(IO.Path.Combine(ordner, "usb-SanDisk_Cruzer_4C5300-0:0-part1"), "")
            ' With USBRegistrieren False, registering returns False. With it True, registering
            ' returns True and resets the flag to False, so each request registers once.
            USBRegistrieren = False
            Assert.False(USB_Stick_registrieren())
            USBRegistrieren = True
            Assert.True(USB_Stick_registrieren())
            Assert.False(USBRegistrieren)

            ' A second entry that was never registered is added. The listing must return only the
            ' registered entry, without its -part1 companion.
            IO.File.WriteAllText(IO.Path.Combine(ordner, "usb-Intenso_Stick_99-0:0"), "")
            Assert.Equal({"usb-SanDisk_Cruzer_4C5300-0:0"}, USB_Sticks_auflisten())
        Finally
            Environment.SetEnvironmentVariable("WMI_DISKDRIVE_BY_ID", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub Notice_legt_Notizen_an_und_zieht_erledigte_zurück()
        NeueDatenbank()
        ' The notice query checks PROCESSED_BY against the name set here in strAngemeldeterNutzer.
        strAngemeldeterNutzer = "Administrator"
        Using frm As New Notice
            frm.Show()
            ' The create button starts disabled, which means entering text is what enables it.
            Assert.False(frm.BtnAnlegen.Enabled)
            frm.TbxNotiz.Text = "Schlüssel Objekt 12 bei Herrn Maier abholen"
            frm.BtnAnlegen.PerformClick()
            Assert.Equal(1, frm.DgvNotizen.Rows.Count)
            Assert.Equal(1, CInt(Wert("SELECT COUNT(*) FROM NOTICE WHERE ACTIVE = 1 AND PROCESSED_BY = 'Administrator'")))

            frm.DgvNotizen.Rows(0).Selected = True
            ' Marking the notice done keeps its row but sets ACTIVE to 0, and the grid then shows
            ' no rows.
            frm.BtnErledigt.PerformClick()
            Assert.Equal(0, frm.DgvNotizen.Rows.Count)
            Assert.Equal(1, CInt(Wert("SELECT COUNT(*) FROM NOTICE WHERE ACTIVE = 0")))
        End Using
    End Sub

    <Fact>
    Public Sub FormKundenAktivieren_aktiviert_ein_deaktiviertes_Kundenkonto()
        NeueDatenbank()
        ' ACCOUNT_ACTIV 0 makes this customer the single row the activation form lists. Once it is
        ' activated, the row disappears from the grid.
        Ausführen("INSERT INTO CUSTOMERS (NAME, KD_NR_EIGENE, WORKING_STATION, ACCOUNT_ACTIV) VALUES ('Autohaus Berger', 4711, 1, 0)")
        Using frm As New FormKundenAktivieren
            frm.Show()
            Assert.Equal(1, frm.DgvKunden.Rows.Count)
            frm.DgvKunden.Rows(0).Selected = True
            frm.BtnAktivieren.PerformClick()
            Assert.Equal(0, frm.DgvKunden.Rows.Count)
        End Using
        ' Reloading tblKunden with argument 3 after activation must include the customer again.
        TblKunden_laden(3)
        Assert.Equal(1, tblKunden.Select("NAME = 'Autohaus Berger'").Length)
    End Sub

    <Fact>
    Public Sub Developper_ohne_Entwicklerrecht_zeigt_nur_die_ausgelagerten_Datensätze()
        NeueDatenbank()
        Ausführen("INSERT INTO GUARD_BOOK_ARCHIV (TEXT) VALUES ('Streife 22:00 ohne Befund')")
        ' Developper(False) is the case without developer rights. It offers exactly
        ' Developper.ArchivTabellen, hides the decrypt button, and preselects GUARD_BOOK_ARCHIV,
        ' whose single inserted row is loaded into the grid.
        Using frm As New Developper(False)
            frm.Show()
            Assert.Equal(Developper.ArchivTabellen, frm.CbxTabelle.Items.Cast(Of String).ToArray)
            Assert.False(frm.BtnDekryptierer.Visible)
            Assert.Equal("GUARD_BOOK_ARCHIV", frm.CbxTabelle.Text)
            Assert.Equal(1, frm.DgvDaten.Rows.Count)
            Assert.Contains("Streife 22:00 ohne Befund", frm.DgvDaten.Rows(0).Cells("TEXT").Value.ToString)
        End Using
    End Sub

    <Fact>
    Public Sub KomfortButtonEinrichten_speichert_je_Schalter_einen_Text()
        NeueDatenbank()
        Using frm As New KomfortButtonEinrichten
            frm.Show()
            frm.NudNummer.Value = 2
            frm.TbxText.Text = "Patient übergeben an RTW"
            frm.BtnSpeichern.PerformClick()
            ' A second save for the same switch number must update the row, not add one. The grid
            ' keeps one row, and BTN_SETTINGS holds the later text.
            frm.NudNummer.Value = 2
            frm.TbxText.Text = "Patient übergeben an NEF"
            frm.BtnSpeichern.PerformClick()
            Assert.Equal(1, frm.DgvSchalter.Rows.Count)
        End Using
        Assert.Equal("Patient übergeben an NEF", Wert("SELECT BTN_TEXT FROM BTN_SETTINGS WHERE BTN_NB = 2"))
    End Sub

    <Fact>
    Public Sub FormTaskScheduler_plant_die_tägliche_Datensicherung_über_schtasks()
        Dim ordner As String = IO.Path.Combine(IO.Path.GetTempPath(), "schtasks-" & Guid.NewGuid.ToString("N"))
        ' SCHTASKS_DIR is set to a fresh temp folder, and the test reads the task file from there.
        ' Finally clears the variable again.
        Environment.SetEnvironmentVariable("SCHTASKS_DIR", ordner)
        strStammverzeichnis = "/opt/VellaLor/"
        Try
            Using frm As New FormTaskScheduler
                frm.Show()
                Assert.False(frm.BtnLöschen.Enabled)
                ' Only the time of day is expected to reach the plan, as ST=03:30 next to
                ' SC=DAILY.
                frm.DtpZeit.Value = New Date(2000, 1, 1, 3, 30, 0)
                frm.BtnPlanen.PerformClick()
                Dim plan As String = IO.File.ReadAllText(IO.Path.Combine(ordner, "VellaLor Datensicherung.task"))
                Assert.Contains("SC=DAILY", plan)
                Assert.Contains("ST=03:30", plan)
                ' The planned command is the backup executable inside strStammverzeichnis, in
                ' quotes.
                Assert.Contains("TR=""/opt/VellaLor/VellaLorDatensicherung.exe""", plan)
                Assert.True(frm.BtnLöschen.Enabled)
                ' The delete button is enabled once a plan exists, and deleting removes the task
                ' file, which leaves the folder empty.
                frm.BtnLöschen.PerformClick()
                Assert.Empty(IO.Directory.GetFiles(ordner))
            End Using
        Finally
            Environment.SetEnvironmentVariable("SCHTASKS_DIR", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub Datensicherung_jetzt_schreibt_die_Sicherung_in_den_gewählten_Ordner()
        Dim ordner As String = NeueDatenbank() & "Sicherung"
        IO.Directory.CreateDirectory(ordner)
        ' Wie das Menü von FormAdmin: Back_up mit dem Ordner, den der Ordnerdialog liefert.
        MitDialogen(Sub() Back_up(ordner), Sub(f) f.DialogResult = DialogResult.OK)
        ' Exactly one file must appear: VellaLor_, today's date as yyyy_MM_dd, then .fbk.
        Assert.Equal({"VellaLor_" & Format(Today, "yyyy_MM_dd") & ".fbk"}, IO.Directory.GetFiles(ordner).Select(Function(d) IO.Path.GetFileName(d)))
    End Sub
End Class
