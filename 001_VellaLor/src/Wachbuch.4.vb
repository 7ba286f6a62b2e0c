Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Aufbau, Laden und Schliessen des Wachbuchs sowie die Ereignisse seiner Steuerelemente.
''' </summary>
Partial Friend Class Wachbuch

    ''' <summary>Nimmt die WPF-TextBox TbxTEXTNeu (mit Rechtschreibprüfung) auf.</summary>
    Private ReadOnly hostTbxTEXTNeu As System.Windows.Forms.Integration.ElementHost
    ''' <summary>Die Aufgaben des Tages (SplitContainerEbene4.Panel2).</summary>
    Private ReadOnly LbxToDo As ListBox
    ''' <summary>
    ''' Entries carry their time as this text, and TbxTime_TextChanged reads it back with CDate into
    ''' dtEintragszeit. A saved entry therefore has minute precision with zero seconds, unlike the
    ''' status-bar clock, which shows seconds.
    ''' </summary>
    Private Const strZeitFormat As String = "dd.MM.yyyy HH:mm"

    ''' <summary>
    ''' All of these objects must exist before Load runs: Load adds items to both menus, FormClosing
    ''' disposes p_objSynth, and ElementHost_TbxTEXTNeu_hinzufügen needs TbxTEXTNeu and
    ''' hostTbxTEXTNeu already created.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        myMenu = New ContextMenuStrip
        myMenuWachbuch = New ContextMenuStrip
        cls = New ClassHideTaskbar
        ' The synthesizer lives as long as the form. It announces due orders in
        ' TmrAuftragsüberwachung_Tick and is disposed in Wachbuch_FormClosing.
        p_objSynth = New Speech.Synthesis.SpeechSynthesizer

        TbxTEXTNeu = New System.Windows.Controls.TextBox
        ' The host is anchored left, right and top, so it widens with SplitContainerEbene1.Panel1
        ' while keeping its height of 110.
        hostTbxTEXTNeu = New System.Windows.Forms.Integration.ElementHost With {
            .Name = "hostTbxTEXTNeu",
            .Location = New Point(10, 62),
            .Size = New Size(400, 110),
            .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right,
            .TabIndex = 4
        }
        ElementHost_TbxTEXTNeu_hinzufügen()

        ' The order list is built in code. IntegralHeight False lets it fill the panel exactly
        ' instead of shrinking to whole rows.
        LbxToDo = New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}
        SplitContainerEbene4.Panel2.Controls.Add(LbxToDo)
    End Sub

    ''' <summary>
    ''' Wie FormAdmin: die WPF-TextBox bietet die Rechtschreibprüfung, die der Windows-Forms-TextBox
    ''' fehlt.
    ''' </summary>
    Private Sub ElementHost_TbxTEXTNeu_hinzufügen()
        With TbxTEXTNeu
            ' Spell checking needs the language set on the control, so German words are checked
            ' against the de-DE dictionary.
            .SpellCheck.IsEnabled = True
            .Language = System.Windows.Markup.XmlLanguage.GetLanguage("de-DE")
            .FontSize = 14
            ' With AcceptsReturn, Enter starts a new line in the entry text instead of being
            ' passed on to the form.
            .AcceptsReturn = True
            .TextWrapping = System.Windows.TextWrapping.WrapWithOverflow
            .VerticalScrollBarVisibility = System.Windows.Controls.ScrollBarVisibility.Auto
        End With

        With hostTbxTEXTNeu
            .Child = TbxTEXTNeu
            .Show()
        End With

        SplitContainerEbene1.Panel1.Controls.Add(hostTbxTEXTNeu)
    End Sub

    ''' <summary>
    ''' Load sets heute before the day-change timer can compare against it. It loads the status and
    ''' text-block tables before Listen_Status_Textbausteine_füllen reads them. It sets
    ''' intArbeitsplatz before TmrStart1_Tick uses it to load the customers.
    ''' </summary>
    Private Sub Wachbuch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        heute = Today
        TbxTime.Text = Now.ToString(strZeitFormat)
        TSLZeit.Text = Now.ToString("dd.MM.yyyy HH:mm:ss")

        myMenu.Items.Add("Rapport senden", My.Resources.Resources.sprechender_Mensch, AddressOf Rapport_öffnen)
        ' Each menu item carries its colour in Tag, which Zeile_färben reads. Color.Empty stands
        ' for removing the mark and is stored as 0.
        myMenuWachbuch.Items.Add("Zeile rot markieren", Nothing, AddressOf Zeile_färben).Tag = Color.Red
        myMenuWachbuch.Items.Add("Zeile gelb markieren", Nothing, AddressOf Zeile_färben).Tag = Color.Yellow
        myMenuWachbuch.Items.Add("Zeile grün markieren", Nothing, AddressOf Zeile_färben).Tag = Color.LightGreen
        myMenuWachbuch.Items.Add("Markierung entfernen", Nothing, AddressOf Zeile_färben).Tag = Color.Empty

        TblKundenKontakte_laden()
        Tbl_Sonderzutritt_laden()
        TblStatusmeldungen_laden()
        TblTextbausteine_Allgemein_laden()
        Listen_Status_Textbausteine_füllen()

        Arbeitsplatz_anmelden()

        ' 60000 ms is one minute. The order monitor compares times at minute resolution, so it
        ' checks each minute about once. Both timers are only started in TmrStart1_Tick, after the
        ' data is loaded.
        TmrTageswechsel.Interval = 60000
        TmrAuftragsüberwachung.Interval = 60000
        TmrStart1.Start()
    End Sub

    Private Sub Listen_Status_Textbausteine_füllen()
        LbxStatus.Items.Clear()
        Try
            ' Only rows with ITEM_ACTIV = 1 are offered. Any error, such as a missing table or
            ' column, leaves the list empty or partly filled without a message.
            For Each row As DataRow In tblStatusmeldungen.Select("ITEM_ACTIV = 1")
                LbxStatus.Items.Add(row("TEXT").ToString)
            Next
        Catch ex As Exception
        End Try
        LbxTextbausteine.Items.Clear()
        Try
            ' The list shows only SEARCH_NAME. The full text is found later by name in
            ' Textbaustein_Text.
            For Each row As DataRow In tblTextbausteine_Allgemein.Rows
                LbxTextbausteine.Items.Add(row("SEARCH_NAME").ToString)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Öffnet die Zeile dieses Rechners in WORK_STATION_DEF (ENDE = NULL) oder legt sie an und
    ''' übernimmt ihre Arbeitsplatznummer.
    ''' </summary>
    Private Sub Arbeitsplatz_anmelden()
        Dim nummer As Object = Nothing
        Try
            ' The host's address list is resolved once and cached. Its first address is the key
            ' that identifies this computer in WORK_STATION_DEF, both here and at closing.
            If Addresslist Is Nothing Then Addresslist = Net.Dns.GetHostAddresses(Net.Dns.GetHostName())
            Fbcmd = New FbCommand("SELECT WORK_STAT_NB FROM WORK_STATION_DEF WHERE DEVICE_IP = @DEVICE_IP", FbCn)
            Fbcmd.Parameters.AddWithValue("@DEVICE_IP", Addresslist(0).ToString)
            nummer = Fbcmd.ExecuteScalar()
            ' When no row exists for this address, a new one is inserted with workstation number
            ' 1. A computer seen for the first time therefore always starts as workstation 1.
            If nummer Is Nothing OrElse IsDBNull(nummer) Then
                nummer = 1
                Fbcmd = New FbCommand("INSERT INTO WORK_STATION_DEF (DEVICE_IP, WORK_STAT_NB, BEGINN) VALUES (@DEVICE_IP, 1, @BEGINN)", FbCn)
            Else
                Fbcmd = New FbCommand("UPDATE WORK_STATION_DEF SET BEGINN = @BEGINN, ENDE = NULL WHERE DEVICE_IP = @DEVICE_IP", FbCn)
            End If
            Fbcmd.Parameters.AddWithValue("@DEVICE_IP", Addresslist(0).ToString)
            Fbcmd.Parameters.AddWithValue("@BEGINN", Now)
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            ' After a database error, the number read by the SELECT is kept. Only a missing number
            ' falls back to 1. For example, if the SELECT returns 2 and the UPDATE fails, the
            ' workstation is still 2.
            If nummer Is Nothing OrElse IsDBNull(nummer) Then nummer = 1
        End Try
        intArbeitsplatz = CInt(nummer)
        ' Exactly one checkbox is ticked for numbers 1 to 3. Any other number leaves all three
        ' unticked.
        ChBx1.Checked = intArbeitsplatz = 1
        ChBx2.Checked = intArbeitsplatz = 2
        ChBx3.Checked = intArbeitsplatz = 3
    End Sub

    Private Sub Wachbuch_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The question appears only when the user closes the window. TSMIQuit_Click sets
        ' blGeplantesClose to skip it, and other close reasons such as Windows shutting down close
        ' without asking.
        If Not blGeplantesClose AndAlso e.CloseReason = CloseReason.UserClosing Then
            If MessageBox.Show("Wachbuch schließen?", "Wachbuch", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' The timers are stopped first, so no tick reloads data or speaks while the workstation is
        ' being signed out.
        For Each tmr As Timer In {TmrUhr, TmrTageswechsel, TmrAuftragsüberwachung, TmrStart1, TmrStart2, TmrStart3, TmrStart4, TmrLauschen}
            tmr.Stop()
        Next

        Try
            ' Setting ENDE marks this workstation as signed off. Arbeitsplatz_anmelden sets it
            ' back to NULL at the next start. Any error here is ignored, so closing goes ahead
            ' regardless.
            Fbcmd = New FbCommand("UPDATE WORK_STATION_DEF SET ENDE = @ENDE WHERE DEVICE_IP = @DEVICE_IP", FbCn)
            Fbcmd.Parameters.AddWithValue("@ENDE", Now)
            Fbcmd.Parameters.AddWithValue("@DEVICE_IP", Addresslist(0).ToString)
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        p_objSynth.Dispose()
    End Sub

    ''' <summary>
    ''' TmrStart1 fires once: it stops itself on its first tick. This lets the form appear before
    ''' the guard book and customers are loaded, and only then starts the clock, day-change and
    ''' order timers.
    ''' </summary>
    Private Sub TmrStart1_Tick(sender As Object, e As EventArgs) Handles TmrStart1.Tick
        TmrStart1.Stop()
        Wachbuch_laden(False)
        DgvKundenBezug_Initialize(intArbeitsplatz)
        Liste_ToDo_initialisieren()
        TmrUhr.Start()
        TmrTageswechsel.Start()
        TmrAuftragsüberwachung.Start()
    End Sub

    ''' <summary>Lädt das Wachbuch ab gestern oder vollständig und färbt die markierten Zeilen.</summary>
    Private Sub Wachbuch_laden(vollständig As Boolean)
        ' False loads the shorter range through TblGuardBook_ab_gestern_laden(1); True loads the
        ' whole table. Both paths rebind the grid below.
        If vollständig Then TblGuardBook_vollständig_laden() Else TblGuardBook_ab_gestern_laden(1)
        ' A new DataView is bound on every load. Row colours are lost with the old rows, so the
        ' loop below applies LINE_COLOR again each time.
        dvGuardBook = New DataView(tblGuardBook)
        Dim sichtbar As New Dictionary(Of String, String) From {
            {"ZEIT", "Zeit"}, {"DISPONENT", "Disponent"}, {"MA", "Mitarbeiter"}, {"TEXT", "Eintrag"}, {"KD_RELATION", "Kunde"}}
        With DgvGuardBook
            .DataSource = dvGuardBook
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .ReadOnly = True
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            ' Only the five mapped columns show, with German headers. Hidden columns take no width
            ' in Fill mode, so TEXT gets 60 of 60+4×10 = 100 fill units, which is 60% of the
            ' width.
            For Each col As DataGridViewColumn In .Columns
                col.Visible = sichtbar.ContainsKey(col.Name)
                If col.Visible Then col.HeaderText = sichtbar(col.Name)
                col.FillWeight = If(col.Name = "TEXT", 60, 10)
            Next
            ' LINE_COLOR holds the ARGB integer written by Zeile_färben. DBNull or 0 keeps the
            ' alternating colours. For example, red is stored as -65536, and FromArgb(-65536)
            ' restores red.
            For Each row As DataGridViewRow In .Rows
                Try
                    Dim farbe As Object = row.Cells("LINE_COLOR").Value
                    If Not IsDBNull(farbe) AndAlso CInt(farbe) <> 0 Then row.DefaultCellStyle.BackColor = Color.FromArgb(CInt(farbe))
                Catch ex As Exception
                End Try
            Next
            .ClearSelection()
        End With
    End Sub

    ''' <summary>
    ''' Lädt die Kunden des Arbeitsplatzes (3 = alle) in die Kundenauswahl und die Kundenübersicht.
    ''' Zelle 2 zeigt die Markierung (rot), Zelle 3 hält die Farbe zum Zurücksetzen, Zelle 13 die
    ''' Kundennummer.
    ''' </summary>
    Private Sub DgvKundenBezug_Initialize(workstation As Integer)
        TblKunden_laden(workstation)
        dvKunden = New DataView(tblKunden)
        With DgvKundenBezug
            .DataSource = dvKunden
            .BorderStyle = BorderStyle.Fixed3D
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .ReadOnly = True
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            .RowHeadersVisible = False
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .CellBorderStyle = DataGridViewCellBorderStyle.Sunken
            ' Only columns 1 and 2 are shown. Column 3 and column 13 stay hidden but remain in the
            ' row: BtnSave_Click reads the customer number from cell 13.
            For i = 0 To .Columns.Count - 1
                .Columns(i).Visible = (i = 1 Or i = 2)
            Next
            If .Columns.Count > 2 Then
                .Columns(1).HeaderText = "Kunden-Nr."
                .Columns(1).FillWeight = 25
                .Columns(2).HeaderText = "Kunde"
            End If
            ' Colours are set per row and per cell rather than through
            ' AlternatingRowsDefaultCellStyle. This is because marking turns cell 2 red, and
            ' BtnSave_Click finds marked customers by comparing cell 2 with Color.Red. Even rows
            ' are Bisque, odd rows Beige.
            For i = 0 To .Rows.Count - 1
                Dim farbe As Color = If(i Mod 2 = 0, Color.Bisque, Color.Beige)
                .Rows(i).DefaultCellStyle.BackColor = farbe
                .Rows(i).Cells(2).Style.BackColor = farbe
                .Rows(i).Cells(3).Style.BackColor = farbe
            Next
            .ClearSelection()
        End With
        ' The reload replaces every row colour, which removes all marks, so the selection count
        ' restarts at 0.
        intCountSelectedRowsKundenbezug = 0
        NeueKundenListenErstellen()
        DgvKdÜbersicht_Initialize()
    End Sub

    Private Sub DgvKdÜbersicht_Initialize()
        ' The overview has its own DataView on the same tblKunden. Sorting one grid therefore does
        ' not reorder the other. Rapport_öffnen reads through DataBoundItem, so it gets the right
        ' row either way.
        dvKunden1 = New DataView(tblKunden)
        Dim sichtbar As New Dictionary(Of String, String) From {
            {"KD_NR_EIGENE", "Kunden-Nr."}, {"NAME", "Kunde"}, {"STREET", "Straße"}, {"ZIPCODE", "PLZ"},
            {"RESIDENCE", "Ort"}, {"E_MAIL", "E-Mail"}}
        With DgvKdÜbersicht
            .DataSource = dvKunden1
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .ReadOnly = True
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            For Each col As DataGridViewColumn In .Columns
                col.Visible = sichtbar.ContainsKey(col.Name)
                If col.Visible Then col.HeaderText = sichtbar(col.Name)
            Next
            .ClearSelection()
        End With
    End Sub

    ''' <summary>
    ''' Zeigt die heute fälligen Aufträge (einmalige und periodische links, die des Wochentags
    ''' rechts) in der Auftragsliste.
    ''' </summary>
    Private Sub Liste_ToDo_initialisieren()
        ' BeginUpdate and EndUpdate suppress a redraw for each added item.
        LbxToDo.BeginUpdate()
        LbxToDo.Items.Clear()
        Dim links As DataTable = To_Do_Liste_Links_laden()
        If links IsNot Nothing Then
            For Each row As DataRow In links.Rows
                ' Trim removes the leading spaces when the time is empty. For example, 08:30 with
                ' "Runde" gives "08:30  Runde", and a NULL time gives just "Runde".
                LbxToDo.Items.Add((Uhrzeit_Text(row("TO_DO_TIME")) & "  " & row("TO_DO_WHAT").ToString).Trim)
            Next
        End If
        Dim rechts As DataTable = To_Do_Liste_Rechts_laden()
        If rechts IsNot Nothing Then
            For Each row As DataRow In rechts.Rows
                LbxToDo.Items.Add(row("DAY_OF_WEEK").ToString.Trim & ":  " & row("TO_DO_WHAT").ToString)
            Next
        End If
        LbxToDo.EndUpdate()
        ' The tooltip count includes entries from both tables.
        TSBAuftragsliste.ToolTipText = "Auftragsliste (" & LbxToDo.Items.Count & " heute)"
    End Sub

    ''' <summary>TO_DO_TIME als "HH:mm", ob die Spalte als TIME (TimeSpan) oder Zeitstempel kommt.</summary>
    Private Shared Function Uhrzeit_Text(wert As Object) As String
        ' NULL gives an empty string, which never equals the current "HH:mm" in
        ' TmrAuftragsüberwachung_Tick, so orders without a time are never announced.
        If wert Is Nothing OrElse IsDBNull(wert) Then Return ""
        If TypeOf wert Is Date Then Return CDate(wert).ToString("HH:mm")
        ' TimeSpan custom formats need the colon escaped. For example, 08:30:00 gives "08:30".
        ' Other types fall through to ToString unchanged, so a stored text such as "8:30" would
        ' not match "08:30".
        If TypeOf wert Is TimeSpan Then Return CType(wert, TimeSpan).ToString("hh\:mm")
        Return wert.ToString
    End Function

    ' ---- Eintrag ----

    Private Sub TbxTime_TextChanged(sender As Object, e As EventArgs) Handles TbxTime.TextChanged
        Try
            ' Text that CDate cannot read keeps the previous dtEintragszeit. The entry time only
            ' changes when the field holds a valid date.
            dtEintragszeit = CDate(TbxTime.Text)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BtnZeitAktualisieren_Click(sender As Object, e As EventArgs) Handles BtnZeitAktualisieren.Click
        TbxTime.Text = Now.ToString(strZeitFormat)
    End Sub

    Private Sub BtnZeitÄndern_Click(sender As Object, e As EventArgs) Handles BtnZeitÄndern.Click
        ' The dialog receives the current text and returns its result through the shared blAbbruch
        ' and strEingabeDatum.
        frmEingabe = New FormZeiteingabe(TbxTime.Text.Trim, True) With {
            .TopMost = True
        }
        frmEingabe.ShowDialog()
        ' Abbrechen meldet blAbbruch und gibt die Uhr zurück: die Zeit des Eintrags bleibt dann.
        If Not blAbbruch AndAlso strEingabeDatum.Length > 0 Then TbxTime.Text = strEingabeDatum
    End Sub

    Private Sub BtnStatus_Click(sender As Object, e As EventArgs) Handles BtnStatus.Click
        ' The two lists share one place on the form. Opening one hides the other, and BringToFront
        ' puts the toggled list on top.
        LbxTextbausteine.Hide()
        LbxStatus.Visible = Not LbxStatus.Visible
        LbxStatus.BringToFront()
    End Sub

    Private Sub BtnTextbaustein_Click(sender As Object, e As EventArgs) Handles BtnTextbaustein.Click
        LbxStatus.Hide()
        LbxTextbausteine.Visible = Not LbxTextbausteine.Visible
        LbxTextbausteine.BringToFront()
    End Sub

    Private Sub LbxStatus_Click(sender As Object, e As EventArgs) Handles LbxStatus.Click
        ' A click below the last item leaves SelectedIndex at -1, and nothing is inserted.
        If LbxStatus.SelectedIndex < 0 Then Exit Sub
        Text_einfügen(LbxStatus.SelectedItem.ToString)
        LbxStatus.Hide()
    End Sub

    Private Sub LbxTextbausteine_Click(sender As Object, e As EventArgs) Handles LbxTextbausteine.Click
        If LbxTextbausteine.SelectedIndex < 0 Then Exit Sub
        ' Die Liste ist sortiert und zeigt SEARCH_NAME; der Text wird über den Namen gesucht.
        Text_einfügen(Textbaustein_Text(LbxTextbausteine.SelectedItem.ToString))
        LbxTextbausteine.Hide()
    End Sub

    ''' <summary>
    ''' Returns the TEXT of the first row whose SEARCH_NAME matches. With no match or an error, it
    ''' returns the name itself, so choosing an item always inserts something.
    ''' </summary>
    Private Function Textbaustein_Text(name As String) As String
        Try
            For Each row As DataRow In tblTextbausteine_Allgemein.Rows
                If row("SEARCH_NAME").ToString = name Then Return row("TEXT").ToString
            Next
        Catch ex As Exception
        End Try
        Return name
    End Function

    Private Sub Text_einfügen(text As String)
        ' The insert is appended after one space. For example, "Tor offen" plus "Runde ok" gives
        ' "Tor offen Runde ok". In an empty box, the outer Trim drops the leading space.
        TbxTEXTNeu.Text = (TbxTEXTNeu.Text.TrimEnd & " " & text).Trim
        ' The caret moves to the end, so typing continues after the inserted text.
        TbxTEXTNeu.CaretIndex = TbxTEXTNeu.Text.Length
        TbxTEXTNeu.Focus()
    End Sub

    Private Sub LbxStatus_MouseEnter(sender As Object, e As EventArgs) Handles LbxStatus.MouseEnter, LbxTextbausteine.MouseEnter
        lblPreview.Text = ""
        ' Resetting to -1 makes the first MouseMove always update, even when it lands on the index
        ' shown last time.
        intLetzterIndex = -1
        lblPreview.Show()
    End Sub

    Private Sub LbxStatus_MouseLeave(sender As Object, e As EventArgs) Handles LbxStatus.MouseLeave, LbxTextbausteine.MouseLeave
        lblPreview.Hide()
    End Sub

    ''' <summary>Zeigt den Eintrag unter der Maus als Tooltip und in lblPreview (Textbausteine mit ihrem Text).</summary>
    Private Sub LbxStatus_MouseMove(sender As Object, e As MouseEventArgs) Handles LbxStatus.MouseMove, LbxTextbausteine.MouseMove
        Dim lbx As ListBox = CType(sender, ListBox)
        Dim idx As Integer = lbx.IndexFromPoint(e.Location)
        ' Moving within the same item changes nothing, so the tooltip is not reset on every mouse
        ' move.
        If idx < 0 OrElse idx = intLetzterIndex Then Exit Sub
        intLetzterIndex = idx
        Dim text As String = lbx.Items(idx).ToString
        If lbx Is LbxTextbausteine Then text = Textbaustein_Text(text)
        ToolTip1.SetToolTip(lbx, text)
        lblPreview.Text = text
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        Dim text As String = TbxTEXTNeu.Text.Trim
        If text.Length = 0 Then Exit Sub
        ' The entry uses dtEintragszeit, taken from TbxTime, not Now. A time the user changed is
        ' therefore stored as entered.
        Dim zeit As Date = dtEintragszeit
        ' Die Kunden, die jetzt markiert sind (rote Zelle 2), wie die Kundenliste sie liest: jede
        ' Textänderung leert die Liste, die Markierungen bleiben.
        Dim kunden As New List(Of String)
        ' With RdbtnKeinenKunden checked, no customer is linked, even if cells are still red.
        If Not RdbtnKeinenKunden.Checked Then
            For Each row As DataGridViewRow In DgvKundenBezug.Rows
                If row.Cells(2).Style.BackColor = Color.Red Then kunden.Add(row.Cells(13).Value.ToString)
            Next
        End If
        Try
            ' KD_RELATION nimmt eine Kundennummer auf (wie beim Rapport); mehrere Kunden stehen je in CUST_NOTES.
            sql = "INSERT INTO GUARD_BOOK (ZEIT,DISPONENT,TEXT,KD_RELATION,PROCESSED_BY,PROCESSED_AT) VALUES (@ZEIT,@DISPONENT,@TEXT,@KDNR,@PROCESSED_BY,@PROCESSED_AT)"
            Fbcmd = New FbCommand(sql, FbCn)
            Fbcmd.Parameters.AddWithValue("@ZEIT", zeit)
            Fbcmd.Parameters.AddWithValue("@DISPONENT", strAngemeldeterNutzer)
            Fbcmd.Parameters.AddWithValue("@TEXT", text)
            ' KD_RELATION is filled only for exactly one marked customer. With two customers, the
            ' guard-book row gets NULL and the loop below writes two CUST_NOTES rows with the same
            ' time and text.
            Fbcmd.Parameters.AddWithValue("@KDNR", If(kunden.Count = 1, CObj(kunden(0).Trim), DBNull.Value))
            Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
            Fbcmd.Parameters.AddWithValue("@PROCESSED_AT", Now)
            Fbcmd.ExecuteNonQuery()

            For Each kdNr As String In kunden
                sql = "INSERT INTO CUST_NOTES (CUSTOMER_NR,TXT_INPUT_AT,MSG_TXT,DISPONENT,PROCESSED_BY,PROCESSED_AT) VALUES (@KDNR,@ZEIT,@TEXT,@DISPONENT,@PROCESSED_BY,@PROCESSED_AT)"
                Fbcmd = New FbCommand(sql, FbCn)
                Fbcmd.Parameters.AddWithValue("@KDNR", kdNr.Trim)
                Fbcmd.Parameters.AddWithValue("@ZEIT", zeit)
                Fbcmd.Parameters.AddWithValue("@TEXT", text)
                Fbcmd.Parameters.AddWithValue("@DISPONENT", strAngemeldeterNutzer)
                Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
                Fbcmd.Parameters.AddWithValue("@PROCESSED_AT", Now)
                Fbcmd.ExecuteNonQuery()
            Next
        Catch ex As Exception
            ' On failure, the method returns before the form is reset, so the typed text stays for
            ' another attempt.
            MsgBox("Der Eintrag konnte nicht gespeichert werden: " & ex.Message)
            Exit Sub
        End Try

        ' The form is reset to a new empty entry before the list is reloaded, so the new row is
        ' shown.
        TSBNeuerEintrag_Click(sender, e)
        Wachbuch_laden(False)
    End Sub

    ' ---- Wachbuch und Kundenübersicht ----

    Private Sub DgvGuardBook_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DgvGuardBook.CellMouseClick
        ' Only a right click on a data row opens the menu. Header clicks have RowIndex -1.
        If e.RowIndex < 0 OrElse e.Button <> MouseButtons.Right Then Exit Sub
        ' The row index is kept for Zeile_färben, which runs later when a menu item is clicked.
        intRow = e.RowIndex
        DgvGuardBook.ClearSelection()
        DgvGuardBook.Rows(intRow).Selected = True
        myMenuWachbuch.Show(Cursor.Position)
    End Sub

    ''' <summary>Speichert die gewählte Farbe der Zeile intRow in GUARD_BOOK.LINE_COLOR (0 = keine).</summary>
    Private Sub Zeile_färben(sender As Object, e As EventArgs)
        Dim farbe As Color = CType(CType(sender, ToolStripItem).Tag, Color)
        Try
            sql = "UPDATE GUARD_BOOK SET LINE_COLOR = @LINE_COLOR WHERE ID = @ID"
            Fbcmd = New FbCommand(sql, FbCn)
            Fbcmd.Parameters.AddWithValue("@LINE_COLOR", If(farbe.IsEmpty, 0, farbe.ToArgb))
            ' The row's ID is read from the grid at the stored index. The guard book is reloaded
            ' afterwards, even if the update failed.
            Fbcmd.Parameters.AddWithValue("@ID", DgvGuardBook.Rows(intRow).Cells("ID").Value)
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        Wachbuch_laden(False)
    End Sub

    Private Sub Dgv_MouseMove(sender As Object, e As MouseEventArgs) Handles DgvGuardBook.MouseMove, DgvKdÜbersicht.MouseMove
        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' The hand cursor shows only over data rows. HitTest returns -1 over headers and empty
        ' space.
        dgv.Cursor = If(dgv.HitTest(e.X, e.Y).RowIndex >= 0, Cursors.Hand, Cursors.Default)
    End Sub

    Private Sub DgvKdÜbersicht_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DgvKdÜbersicht.CellMouseClick
        If e.RowIndex < 0 Then Exit Sub
        ' Left and right clicks both select the row and store its index for Rapport_öffnen. Only a
        ' right click opens the menu.
        intRowKundenbezug = e.RowIndex
        DgvKdÜbersicht.ClearSelection()
        DgvKdÜbersicht.Rows(e.RowIndex).Selected = True
        If e.Button = MouseButtons.Right Then myMenu.Show(Cursor.Position)
    End Sub

    ''' <summary>Öffnet den Kunden-Rapport für den in der Kundenübersicht gewählten Kunden.</summary>
    Private Sub Rapport_öffnen(sender As Object, e As EventArgs)
        ' DataBoundItem yields the underlying DataRowView, so the customer number and e-mail match
        ' the clicked row even when the view is sorted.
        Dim row As DataRowView = CType(DgvKdÜbersicht.Rows(intRowKundenbezug).DataBoundItem, DataRowView)
        Dim frm As New Rapport(row("KD_NR_EIGENE").ToString, row("E_MAIL").ToString)
        frm.ShowDialog()
    End Sub

    ' ---- Werkzeugleisten ----

    Private Sub TSBNeuerEintrag_Click(sender As Object, e As EventArgs) Handles TSBNeuerEintrag.Click
        TbxTime.Text = Now.ToString(strZeitFormat)
        TbxTEXTNeu.Clear()
        ' Die Markierungen des letzten Eintrags zurücksetzen, wie "Zurücksetzen" es tut.
        RdbtnZurücksetzen.Checked = True
        RdbtnKeinenKunden.Checked = True
        NeueKundenListenErstellen()
        LbxStatus.Hide()
        LbxTextbausteine.Hide()
        TbxTEXTNeu.Focus()
    End Sub

    Private Sub TSBDienstbeginn_Click(sender As Object, e As EventArgs) Handles TSBDienstbeginn.Click
        Try
            ' Start of duty is logged with the current time, not TbxTime, and without a customer.
            ' Its text is "Dienstbeginn" followed by the user name.
            sql = "INSERT INTO GUARD_BOOK (ZEIT,DISPONENT,TEXT,PROCESSED_BY,PROCESSED_AT) VALUES (@ZEIT,@DISPONENT,@TEXT,@PROCESSED_BY,@PROCESSED_AT)"
            Fbcmd = New FbCommand(sql, FbCn)
            Fbcmd.Parameters.AddWithValue("@ZEIT", Now)
            Fbcmd.Parameters.AddWithValue("@DISPONENT", strAngemeldeterNutzer)
            Fbcmd.Parameters.AddWithValue("@TEXT", "Dienstbeginn " & strAngemeldeterNutzer)
            Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
            Fbcmd.Parameters.AddWithValue("@PROCESSED_AT", Now)
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("Der Dienstbeginn konnte nicht eingetragen werden: " & ex.Message)
        End Try
        Wachbuch_laden(False)
    End Sub

    Private Sub TSBwww_Click(sender As Object, e As EventArgs) Handles TSBwww.Click
        If Not Netzwerkverbindung() Then MsgBox(mldgKeinNetzwerk) : Exit Sub
        ' Die Adressen werden hier geladen: FbCn gehört dem Thread der Oberfläche.
        TblURL_laden()
        ' The browser runs on its own thread, which must be STA for Windows Forms and COM
        ' controls. The apartment state has to be set before Start.
        Dim thread As New Threading.Thread(AddressOf Webbrowser_thread)
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
    End Sub

    Private Sub TSBPinwand_Click(sender As Object, e As EventArgs) Handles TSBPinwand.Click
        Pinwand.Show()
    End Sub

    Private Sub TSBAuftragsliste_Click(sender As Object, e As EventArgs) Handles TSBAuftragsliste.Click
        ' Clearing blinkenderButton1 stops TmrUhr from toggling the button. BackColor is reset in
        ' case blinking stopped on red.
        blinkenderButton1 = Nothing
        TSBAuftragsliste.BackColor = Color.Empty
        ' The order list is reloaded only when the panel is about to open, that is, while it is
        ' still collapsed.
        If SplitContainerEbene4.Panel2Collapsed Then Liste_ToDo_initialisieren()
        SplitContainerEbene4.Panel2Collapsed = Not SplitContainerEbene4.Panel2Collapsed
    End Sub

    Private Sub TSBtnKundenListe_Click(sender As Object, e As EventArgs) Handles TSBtnKundenListe.Click
        ' The overview is rebuilt only when its panel is about to be shown.
        If SplitContainerEbene3.Panel2Collapsed Then DgvKdÜbersicht_Initialize()
        SplitContainerEbene3.Panel2Collapsed = Not SplitContainerEbene3.Panel2Collapsed
    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        SplitContainerEbene3.Panel2Collapsed = True
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Wachbuch_laden(True)
    End Sub

    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        Wachbuch_laden(False)
    End Sub

    ''' <summary>Wählt die Hintergrundfarbe; HintergrundFarbe_anpassen liest sie aus "Cynetor\FarbeNeu".</summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        ' The dialog starts from the current colour. Cancel saves nothing. On OK, R, G and B are
        ' stored as separate strings.
        Using dlg As New ColorDialog With {.Color = colorBackground}
            If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
            SaveSetting("Cynetor", "FarbeNeu", "FarbeR", CStr(dlg.Color.R))
            SaveSetting("Cynetor", "FarbeNeu", "FarbeG", CStr(dlg.Color.G))
            SaveSetting("Cynetor", "FarbeNeu", "FarbeB", CStr(dlg.Color.B))
        End Using
        Wachbuch_Shown(Me, EventArgs.Empty)
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles ToolStrip1.MouseEnter, ToolStrip1.MouseHover
        ToolStrip1.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles ToolStrip1.MouseLeave
        ToolStrip1.Cursor = Cursors.Default
    End Sub

    Private Sub TSMIQuit_Click(sender As Object, e As EventArgs) Handles TSMIQuit.Click
        ' Setting the flag skips the confirmation question in Wachbuch_FormClosing.
        blGeplantesClose = True
        Close()
    End Sub

    ' ---- Zeitgeber ----

    Private Sub TmrUhr_Tick(sender As Object, e As EventArgs) Handles TmrUhr.Tick
        TSLZeit.Text = Now.ToString("dd.MM.yyyy HH:mm:ss")
        If blinkenderButton1 IsNot Nothing Then
            ' Each tick toggles between red and no colour, so a due order makes the button blink
            ' until TSBAuftragsliste_Click clears it.
            blinkenderButton1.BackColor = If(blinkenderButton1.BackColor = Color.Red, Color.Empty, Color.Red)
        End If
    End Sub

    Private Sub TmrTageswechsel_Tick(sender As Object, e As EventArgs) Handles TmrTageswechsel.Tick
        ' Only a change of date reloads the data. With the one-minute interval, the reload happens
        ' within about a minute after midnight.
        If Today = heute Then Exit Sub
        heute = Today
        Wachbuch_laden(False)
        Liste_ToDo_initialisieren()
    End Sub

    ''' <summary>Ein Auftrag, dessen Uhrzeit jetzt erreicht ist, lässt die Auftragsliste blinken und wird angesagt.</summary>
    Private Sub TmrAuftragsüberwachung_Tick(sender As Object, e As EventArgs) Handles TmrAuftragsüberwachung.Tick
        Dim links As DataTable = To_Do_Liste_Links_laden()
        If links Is Nothing Then Exit Sub
        Dim blFällig As Boolean = False
        For Each row As DataRow In links.Rows
            ' The order table is read fresh on each tick. Every order whose time text equals the
            ' current minute is spoken, and all of them set the same blinking button.
            If Uhrzeit_Text(row("TO_DO_TIME")) = Now.ToString("HH:mm") Then
                blinkenderButton1 = TSBAuftragsliste
                blFällig = True
                Try
                    p_objSynth.SpeakAsync("Auftrag fällig: " & row("TO_DO_WHAT").ToString)
                Catch ex As Exception
                End Try
            End If
        Next
        ' The list is refreshed once after the loop, and only when at least one order was due.
        If blFällig Then Liste_ToDo_initialisieren()
    End Sub

End Class
