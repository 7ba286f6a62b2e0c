Imports FirebirdSql.Data.FirebirdClient
Imports VellaLor

Public Class WachbuchTests

    ''' <summary>
    ''' Returns the TO_DO_WHAT values in the table's row order, so the lists can be compared
    ''' directly with expected arrays.
    ''' </summary>
    Private Shared Function Texte(tbl As DataTable) As List(Of String)
        Return tbl.Rows.Cast(Of DataRow).Select(Function(r) r("TO_DO_WHAT").ToString).ToList
    End Function

    <Fact>
    Public Sub Auftragslisten_liefern_die_Aufträge_von_heute_und_keine_anderen()
        NeueDatenbank()
        ' At 23:59 the entries for today are still ahead of the current time, while "heute vorbei"
        ' at midnight has already passed; only "heute" therefore qualifies for the left list.
        Dim spät As New TimeSpan(23, 59, 0)
        Dim sql As String = "INSERT INTO APPOINTMENTS (TO_DO_WHAT,TO_DO_DATE,TO_DO_TIME,TO_DO_PERIOD,KIND_OF,ACTIV) VALUES (@p0,@p1,@p2,2,'EMZ',@p3)"
        Ausführen(sql, "heute", Today, spät, 1)
        Ausführen(sql, "morgen", Today.AddDays(1), spät, 1)
        Ausführen(sql, "heute inaktiv", Today, spät, 0)
        Ausführen(sql, "heute vorbei", Today, TimeSpan.Zero, 1)
        ' Weekday names are written in German, for example DayOfWeek.Monday gives "Montag", so the
        ' weekly rows match today only by that name.
        Dim tage = New Globalization.CultureInfo("de-DE").DateTimeFormat
        sql = "INSERT INTO APPOINTM_DAILY (TO_DO_WHAT,DAY_OF_WEEK,ACTIV) VALUES (@p0,@p1,@p2)"
        Ausführen(sql, "wöchentlich heute", tage.GetDayName(Today.DayOfWeek), 1)
        Ausführen(sql, "wöchentlich morgen", tage.GetDayName(Today.AddDays(1).DayOfWeek), 1)
        Ausführen(sql, "wöchentlich inaktiv", tage.GetDayName(Today.DayOfWeek), 0)

        Assert.Equal({"heute"}, Texte(To_Do_Liste_Links_laden()))
        Assert.Equal({"wöchentlich heute"}, Texte(To_Do_Liste_Rechts_laden()))
    End Sub

    ''' <summary>
    ''' Wie TSBDruck_Click: die Auswertung modal, darin bediene und Drucken; der modale
    ''' Druckerdialog wird von einem Zeitgeber mit "mit Standarddrucker" bestätigt.
    ''' </summary>
    Private Shared Sub Auswertung_drucken(bediene As Action(Of frmWachbuchAuswertung))
        ' The form is kept in the shared field and in a local variable; the timer lambdas work
        ' with the local one.
        _frmLagemldgAuswertung = New frmWachbuchAuswertung("Einsatzdokumentation")
        Dim frm As frmWachbuchAuswertung = _frmLagemldgAuswertung
        ' The printer timer polls every 300 ms for a visible printer-selection form. It stops
        ' before clicking, so it cannot fire again, and confirms with the default printer.
        Dim tmrDrucker As New Timer With {.Interval = 300}
        AddHandler tmrDrucker.Tick, Sub()
                                        For Each f As Form In Application.OpenForms
                                            If TypeOf f Is frmDrucker_auswählen AndAlso f.Visible Then
                                                tmrDrucker.Stop()
                                                CType(f, frmDrucker_auswählen).BtnDrucken.PerformClick()
                                                Exit For
                                            End If
                                        Next
                                    End Sub
        Dim tmrAuswertung As New Timer With {.Interval = 300}
        ' This tick runs once inside the modal loop of ShowDialog. It stops itself first, because
        ' BtnPrint opens a further modal loop in which the timer would otherwise keep ticking. The
        ' printer timer starts only after bediene has filtered the form.
        AddHandler tmrAuswertung.Tick, Sub()
                                           tmrAuswertung.Stop()
                                           bediene(frm)
                                           tmrDrucker.Start()
                                           frm.BtnPrint.PerformClick()
                                       End Sub
        tmrAuswertung.Start()
        ' Blocks until the evaluation form is closed; everything in between runs from timer ticks
        ' on its message loop.
        frm.ShowDialog()
    End Sub

    Private Const GuardBookSql As String = "INSERT INTO GUARD_BOOK (ZEIT,DISPONENT,TEXT,PROCESSED_BY,PROCESSED_AT) VALUES (@p0,'Test',@p1,'Test',@p0)"

    <Fact>
    Public Sub Auswertung_filtert_das_Wachbuch_und_druckt_es()
        NeueDatenbank()
        Ausführen(GuardBookSql, Now, "Kontrollgang Halle 3 ohne Befund")
        Ausführen(GuardBookSql, Now, "Alarm Tor 1, Fehlalarm")
        ' This entry is three days old and is not among the rows loaded at first, so 2 of the 3
        ' entries are expected.
        Ausführen(GuardBookSql, Now.AddDays(-3), "Alter Eintrag Halle 3")
        Dim beginn = Now.AddSeconds(-1)

        ' Both start at -1, so the assertions fail visibly if bediene never ran.
        Dim geladen As Integer = -1, gefiltert As Integer = -1
        Auswertung_drucken(Sub(frm)
                               geladen = frm.Dgv.Rows.Count
                               frm.RdbtnVolltext.Checked = True
                               frm.Lbx.SelectedIndex = 3
                               ' Of the two loaded entries, only the patrol entry contains
                               ' "Halle", so 1 row remains after filtering.
                               frm.TbxFreitext.Text = "Halle"
                               frm.Btn_Filtern.PerformClick()
                               gefiltert = frm.Dgv.Rows.Count
                           End Sub)

        Assert.Equal(2, geladen)
        Assert.Equal(1, gefiltert)
        ' Text und Tabellenlinien in denselben Einheiten: die rechte Spalte mit dem ganzen Eintrag
        ' und die Zeile "Erstellt" stehen auf dem Blatt.
        Dim text = Gedruckter_Text(beginn)
        Assert.Contains("Kontrollgang Halle 3 ohne Befund", text)
        Assert.Contains("Erstellt: " & Today.ToString("dd.MM.yyyy"), text)
    End Sub

    ''' <summary>
    ''' Ein Wachbuch über drei Seiten, am Ende ein Eintrag aus 14 Zeilen und einer aus 742 Zeichen:
    ''' jede Seite so groß wie die erste, jeder Eintrag ganz und in seiner Zeile.
    ''' </summary>
    <Fact>
    Public Sub Ein_langes_Wachbuch_druckt_jede_Seite_gleich_und_jeden_Eintrag_ganz()
        NeueDatenbank()
        For i = 1 To 60
            Ausführen(GuardBookSql, Now, "Kontrollgang " & i & " ohne Befund")
        Next
        Ausführen(GuardBookSql, Now, String.Join(vbCrLf, Enumerable.Range(1, 14).Select(Function(i) "Zeile" & i)))
        ' Builds nine groups "C1L1" to "C3L3", each followed by nine "Streife": 9 groups of 76
        ' characters plus 8 separators gives 692 characters.
        Dim lang As String = String.Join(" ", From c In {1, 2, 3} From z In {1, 2, 3} Select "C" & c & "L" & z & " " & String.Join(" ", Enumerable.Repeat("Streife", 9)))
        ' Pads to exactly 742 characters: 692 + 1 space + 41 "y" + " Schluss" (8) = 742.
        lang = lang & " " & StrDup(742 - lang.Length - 9, "y") & " Schluss"
        Ausführen(GuardBookSql, Now, lang)
        Dim beginn = Now.AddSeconds(-1)

        Auswertung_drucken(Sub(frm)
                           End Sub)

        Dim wörter = Gedruckte_Wörter(Gedrucktes_PDF(beginn))
        ' Each page is expected to carry one "Seite" word, so at least three of them mean at least
        ' three pages.
        Dim seiten = wörter.Where(Function(w) w.Wort = "Seite").ToList
        Assert.True(seiten.Count >= 3, seiten.Count & " Seiten")
        ' The last page's "Seite" word must be within 5% of the first one's height, so every page
        ' is printed at the same scale.
        Assert.InRange(seiten.Last.Höhe, seiten.First.Höhe * 0.95, seiten.First.Höhe * 1.05)
        Dim zeile14 = wörter.Single(Function(w) w.Wort = "Zeile14")
        Dim nächste = wörter.Single(Function(w) w.Wort = "C1L1")
        ' C1L1 starts the entry after the 14-line one; it must be on a later page or begin at or
        ' below the bottom of Zeile14, so the two rows do not overlap.
        Assert.True(nächste.Seite > zeile14.Seite OrElse nächste.Oben >= zeile14.Oben + zeile14.Höhe, "Zeile14 reicht in die nächste Zeile")
        ' "Schluss" appears after C3L3, so the 742-character entry was printed to its end.
        Assert.Contains("Schluss", wörter.Select(Function(w) w.Wort).SkipWhile(Function(w) w <> "C3L3"))
    End Sub

    <Fact>
    Public Sub Eine_Erinnerung_mit_Signalton_kommt_und_VellaLor_läuft_weiter()
        NeueDatenbank()
        Using frm As New Pinwand
            frm.Show()
            Assert.True(frm.CbxSignal.Checked)
            frm.TbxDauer.Text = "1"
            frm.BtnTmrStart.PerformClick()
            ' Die Sekunden der Minute, wie der Zeitgeber sie zählt
            Dim tick = GetType(Pinwand).GetMethod("TmrErinnerung_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            For i = 1 To 60
                ' The non-public tick handler is called through reflection 60 times, standing for
                ' the seconds of one minute. After that, the timer is off, the countdown label is
                ' empty and the caption is back; reaching these checks shows that the signal did
                ' not end the process.
                tick.Invoke(frm, {frm.TmrErinnerung, EventArgs.Empty})
            Next
            Assert.False(frm.TmrErinnerung.Enabled)
            Assert.Equal("", frm.LblVerbleibendeZeit.Text)
            Assert.Equal("Notizen", frm.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Nach_abgebrochener_Druckerwahl_ist_die_Auswertung_wieder_da()
        NeueDatenbank()
        Ausführen(GuardBookSql, Now, "Kontrollgang Halle 3 ohne Befund")
        _frmLagemldgAuswertung = New frmWachbuchAuswertung("Einsatzdokumentation")
        Dim frm As frmWachbuchAuswertung = _frmLagemldgAuswertung
        Dim gedrückt As Boolean = False, sichtbar As Boolean = False
        ' Zwei Zeitgeber, weil Mono keinen Tick eines Zeitgebers beginnt, solange sein voriger läuft.
        Using tmrAuswertung As New Timer With {.Interval = 300}, tmrDrucker As New Timer With {.Interval = 300}
            AddHandler tmrAuswertung.Tick, Sub()
                                               tmrAuswertung.Stop()
                                               ' PerformClick returns only after the modal printer
                                               ' dialog has been closed by the other timer. Only
                                               ' then is gedrückt set, and the next tick records
                                               ' whether the evaluation form is still visible
                                               ' before closing it.
                                               frm.BtnPrint.PerformClick()
                                               gedrückt = True
                                           End Sub
            AddHandler tmrDrucker.Tick, Sub()
                                            If gedrückt Then
                                                tmrDrucker.Stop()
                                                sichtbar = frm.Visible
                                                frm.Close()
                                            Else
                                                Application.OpenForms.OfType(Of frmDrucker_auswählen).FirstOrDefault(Function(f) f.Visible)?.Close()
                                            End If
                                        End Sub
            tmrAuswertung.Start()
            tmrDrucker.Start()
            frm.ShowDialog()
        End Using
        ' After the printer choice is cancelled, the evaluation form must still be shown.
        Assert.True(sichtbar)
    End Sub
End Class
