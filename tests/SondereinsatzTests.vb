Imports FirebirdSql.Data.FirebirdClient
Imports VellaLor

''' <summary>
''' Der Sondereinsatz, bedient wie ein Disponent: Einsatz beginnen, Meldungen und Einsatzleiter,
''' Protokoll drucken, Einsatz beenden.
''' </summary>
Public Class SondereinsatzTests

    ''' <summary>
    ''' Fills the start fields and clicks the start button, then returns the global ENR as the click
    ''' left it. Two calls therefore return two numbers only if each start assigns a new mission
    ''' number.
    ''' </summary>
    Private Shared Function Einsatz_starten(frm As SE_Sondereinsatz, stichwort As String) As Integer
        frm.TbxStichwort.Text = stichwort
        frm.TbxObjekt.Text = "Lager Nord"
        frm.TbxStrasse.Text = "Hafenstraße 3"
        frm.TbxOrt.Text = "Beispielstadt"
        frm.BtnEinsatzStarten.PerformClick()
        Return ENR
    End Function

    ''' <summary>
    ''' Puts the text into the message box and saves it for whichever mission the form currently
    ''' holds. That is the one last started by Einsatz_starten.
    ''' </summary>
    Private Shared Sub Meldung(frm As SE_Sondereinsatz, text As String)
        frm.TbxMeldung.Text = text
        frm.BtnMeldungSpeichern.PerformClick()
    End Sub

    Private Shared Function Werte(sql As String, nr As Integer) As List(Of String)
        Dim lst As New List(Of String)
        Using cmd As New FbCommand(sql, FbCn)
            cmd.Parameters.AddWithValue("@NR", CStr(nr))
            Using rd = cmd.ExecuteReader()
                While rd.Read()
                    lst.Add(rd(0).ToString)
                End While
            End Using
        End Using
        Return lst
    End Function

    ''' <summary>
    ''' Each test gets a fresh database, so row counts and IDs start from nothing. "Kunz" becomes
    ''' the logged-in user, whose name the printed protocol must show. The form is also stored in
    ''' the global frmSondereinsatz before it is shown.
    ''' </summary>
    Private Shared Function Neuer_Sondereinsatz() As SE_Sondereinsatz
        NeueDatenbank()
        strAngemeldeterNutzer = "Kunz"
        frmSondereinsatz = New SE_Sondereinsatz
        frmSondereinsatz.Show()
        Return frmSondereinsatz
    End Function

    <Fact>
    Public Sub Meldungen_und_Einsatzleiterwechsel_landen_beim_eigenen_Einsatz()
        Dim frm = Neuer_Sondereinsatz()
        ' Seeds exactly one text block, so index 0 in the text block list below is "Lage
        ' unverändert".
        Using cmd As New FbCommand("INSERT INTO TEXT_BLOCKS (SEARCH_NAME,TEXT) VALUES ('Lage','Lage unverändert')", FbCn)
            cmd.ExecuteNonQuery()
        End Using
        ' A first mission with one message gives the assertions something that must not leak into
        ' the second mission.
        Dim enrAnderer = Einsatz_starten(frm, "Brand")
        Meldung(frm, "Meldung im anderen Einsatz")
        Dim enr = Einsatz_starten(frm, "Unwetter")
        Assert.NotEqual(enrAnderer, enr)

        frm.CbxVon.Text = "Leitstelle"
        frm.CbxUeber.Text = "Funk"
        Meldung(frm, "Trupp 1 rückt aus")
        ' The click must set the global frmTextbausteine_aufrufen. Picking entry 0 and saving
        ' again stores the block's text as a second message.
        frm.BtnTextbausteine.PerformClick()
        frmTextbausteine_aufrufen.LbxTextbausteine.SelectedIndex = 0
        frm.BtnMeldungSpeichern.PerformClick()
        ' Two leader changes in a row. The second must close the first (TIME_TO set) and become
        ' the current leader.
        For Each leiter In {"Meier", "Schulz"}
            frm.BtnEinsatzleiter.PerformClick()
            frmEinsatzleiter.TextBox1.Text = leiter
            frmEinsatzleiter.TextBox2.Text = Now.ToString("dd.MM.yyyy HH:mm")
            frmEinsatzleiter.Button1.PerformClick()
        Next
        ' The form is closed before the checks, but its text box can still be read for the final
        ' leader.
        frm.Close()

        Assert.Equal("Schulz", frm.txtEinsatzleiter.Text)
        ' Ordered by ID, so these are the second mission's rows in insertion order.
        Dim texte = Werte("SELECT INPUT_TXT FROM MISSION WHERE MISSION_NR = @NR ORDER BY ID", enr)
        Assert.Contains("Trupp 1 rückt aus", texte)
        Assert.Contains("Lage unverändert", texte)
        ' Each leader change writes its own message row starting with EINSATZLEITERWECHSEL, so two
        ' changes give two rows.
        Assert.Equal(2, texte.Where(Function(t) t.StartsWith("EINSATZLEITERWECHSEL")).Count)
        Assert.DoesNotContain("Meldung im anderen Einsatz", texte)
        Assert.Equal({"Leitstelle"}, Werte("SELECT SENDER FROM MISSION WHERE MISSION_NR = @NR AND INPUT_TXT = 'Trupp 1 rückt aus'", enr))
        ' Der Disponent einer Meldung ist der Einsatzleiter dieses Einsatzes.
        Assert.Equal("Schulz", Werte("SELECT DISPONENT FROM MISSION WHERE MISSION_NR = @NR ORDER BY ID DESC", enr)(0))
        Assert.Equal({"Meier", "Schulz"}, Werte("SELECT NA_ME FROM EINSATZLEITER WHERE MISSION_NR = @NR ORDER BY ID", enr))
        ' Only Meier has an end time; Schulz, still in charge, has none.
        Assert.Equal({"Meier"}, Werte("SELECT NA_ME FROM EINSATZLEITER WHERE MISSION_NR = @NR AND TIME_TO IS NOT NULL", enr))
        Assert.Empty(Werte("SELECT NA_ME FROM EINSATZLEITER WHERE MISSION_NR = @NR", enrAnderer))
        ' The first mission keeps exactly its two rows; nothing from the second mission was
        ' written under its number.
        Assert.Equal(2, Werte("SELECT INPUT_TXT FROM MISSION WHERE MISSION_NR = @NR", enrAnderer).Count)
    End Sub

    ''' <summary>
    ''' "Protokoll drucken" wie ein Disponent: in DruckOptionen die Spalten abgewählt abwählen, dann
    ''' der Druckknopf der Vorschau (unter Mono eine ToolBar). Eine Fehlermeldung wird geschlossen.
    ''' </summary>
    Private Shared Sub Protokoll_drucken(frm As SE_Sondereinsatz, ParamArray abgewählt As String())
        ' The handler is picked by dialog type. The options dialog unticks the named columns, the
        ' print preview is printed, and any other modal window is closed.
        MitDialogen(Sub() frm.BtnDrucken.PerformClick(),
                    Sub(f)
                        If TypeOf f Is DruckOptionen Then
                            Dim opt = CType(f, DruckOptionen)
                            For Each spalte In abgewählt
                                ' IndexOf returns -1 for a name not in the list, and
                                ' SetItemChecked then throws. Column names must match the list
                                ' items exactly.
                                opt.ClbSpalten.SetItemChecked(opt.ClbSpalten.Items.IndexOf(spalte), False)
                            Next
                            opt.BtnOK.PerformClick()
                        ElseIf TypeOf f Is PrintPreviewDialog Then
                            ' ToolBar has no PerformClick, so its protected OnButtonClick is
                            ' invoked by reflection with the first toolbar button.
                            Dim tb = f.Controls.OfType(Of ToolBar).First
                            GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tb, {New ToolBarButtonClickEventArgs(tb.Buttons(0))})
                        Else
                            f.Close()
                        End If
                    End Sub)
    End Sub

    <Fact>
    Public Sub Protokoll_druckt_die_gewaehlten_Spalten_und_Einsatzende_setzt_EINSATZENDE()
        Dim frm = Neuer_Sondereinsatz()
        Dim enr = Einsatz_starten(frm, "Großlage")
        Meldung(frm, "Trupp 2 vor Ort")
        ' Builds "Funkspruch1 Funkspruch2 … Funkspruch16", sixteen words, long enough to wrap
        ' inside its column.
        Dim lang As String = String.Join(" ", Enumerable.Range(1, 16).Select(Function(i) "Funkspruch" & i))
        Meldung(frm, lang)
        ' Twenty more messages push the protocol onto a second page, which the page assertion
        ' expects.
        For i = 1 To 20
            Meldung(frm, "Lage " & i)
        Next
        ' One second earlier, because Gedrucktes_PDF accepts files whose write time is at or after
        ' this moment.
        Dim beginn = Now.AddSeconds(-1)
        Protokoll_drucken(frm, "Zeit")

        ' Text und Tabellenlinien in denselben Einheiten: jede Meldung und die rechte gewählte Spalte
        ' (Disponent) stehen auf dem Blatt; gewählt sind alle außer "Zeit". Die lange Meldung bricht
        ' in der Breite ihrer Spalte um, und jede Seite ist quer und so groß wie die erste.
        Dim pdf = Gedrucktes_PDF(beginn)
        Dim text = Gedruckter_Text(beginn)
        Assert.Contains("EINSATZBEGINN: Großlage", text)
        Assert.Contains("Trupp 2 vor Ort", text)
        Assert.Contains("Kunz", text)
        Assert.DoesNotContain("Zeit", text)
        Dim wörter = Gedruckte_Wörter(pdf)
        ' All sixteen words appear in their original order, so wrapping neither lost, split nor
        ' reordered any.
        Assert.Equal(lang.Split(" "c), wörter.Select(Function(w) w.Wort).Where(Function(w) w.StartsWith("Funkspruch")))
        Assert.Contains("Lage 20", text)
        Assert.Equal(2, wörter.Max(Function(w) w.Seite))
        ' "von" occurs once per page footer. First and last must have equal height to one decimal,
        ' so page 2 is printed at the same scale as page 1.
        Dim fuß = wörter.Where(Function(w) w.Wort = "von").ToList
        Assert.Equal(fuß.First.Höhe, fuß.Last.Höhe, 1)
        ' Exactly one distinct page format across all pages, wider than high.
        Assert.Equal({"841x595"}, Seitenformate(pdf))

        ' Die Rückfrage mit "Ja" beantworten.
        MitDialogen(Sub() frm.BtnEinsatzende.PerformClick(),
                    Sub(f)
                        ' Ampersands are removed so a mnemonic such as "&Yes" matches. Either the
                        ' English or the German label is accepted.
                        Dim ja = f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Yes" OrElse b.Text.Replace("&", "") = "Ja")
                        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ja, {EventArgs.Empty})
                    End Sub)
        frm.Close()
        ' Ending the mission resets the global ENR to 0.
        Assert.Equal(0, ModuleDefinitions.ENR)
        ' DISTINCT yields only "1": every row of the mission was marked ended, and none was left
        ' without its end time.
        Assert.Equal({"1"}, Werte("SELECT DISTINCT EINSATZENDE FROM MISSION WHERE MISSION_NR = @NR", enr))
        Assert.Empty(Werte("SELECT ID FROM MISSION WHERE MISSION_NR = @NR AND EINSATZENDE_TIME IS NULL", enr))
    End Sub

    <Fact>
    Public Sub Protokoll_nur_mit_Meldung_und_Von_druckt_jede_Meldung_mit_ihrem_Von()
        Dim frm = Neuer_Sondereinsatz()
        Einsatz_starten(frm, "Sturm")
        frm.CbxVon.Text = "FW"
        Dim lang As String = String.Join(" ", Enumerable.Range(1, 16).Select(Function(i) "Funkspruch" & i))
        Meldung(frm, lang)
        Dim beginn = Now.AddSeconds(-1)
        ' Every column except the message and "Von" is unticked, leaving a two-column table.
        Protokoll_drucken(frm, "ENr", "Nr", "Zeit", "An", "Über", "Disponent")
        frm.Close()

        ' Die Meldung steht ganz in ihrer Spalte, ihr "Von" in derselben Tabellenzeile daneben.
        Dim wörter = Gedruckte_Wörter(Gedrucktes_PDF(beginn))
        Assert.Equal(lang.Split(" "c), wörter.Select(Function(w) w.Wort).Where(Function(w) w.StartsWith("Funkspruch")))
        ' Single fails unless "FW" is printed exactly once.
        Dim von = wörter.Single(Function(w) w.Wort = "FW")
        ' FW's top edge must lie between the tops of the first and last wrapped lines, that is,
        ' within the same table row.
        Assert.InRange(von.Oben, wörter.First(Function(w) w.Wort = "Funkspruch1").Oben, wörter.First(Function(w) w.Wort = "Funkspruch16").Oben)
    End Sub

    <Fact>
    Public Sub Zweimal_gedruckt_sind_zwei_Druckaufträge()
        Dim frm = Neuer_Sondereinsatz()
        Einsatz_starten(frm, "Streife")
        ' Counts completed CUPS jobs before printing, so jobs left over from earlier tests don't
        ' matter.
        Dim vorher = Druckaufträge()
        Protokoll_drucken(frm, "Zeit")
        Protokoll_drucken(frm, "Zeit")
        frm.Close()

        Dim bis As Date = Now.AddSeconds(30)
        ' Polls every half second for up to 30 seconds until both jobs have completed.
        Do While Druckaufträge() < vorher + 2 AndAlso Now < bis
            Threading.Thread.Sleep(500)
        Loop
        ' The extra wait lets a surplus third job show up, so the exact count below can catch it.
        Threading.Thread.Sleep(3000)
        Assert.Equal(vorher + 2, Druckaufträge())
    End Sub
End Class
