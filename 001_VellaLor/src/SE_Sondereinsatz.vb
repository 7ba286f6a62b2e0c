Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Sondereinsatz: einen Einsatz beginnen oder einen offenen fortsetzen (Einsatznummer ENR, Daten in
''' MISSION_PARA), Meldungen ins Einsatzprotokoll (MISSION) schreiben, Einsatzleiter, Einsatzkräfte,
''' Ausrüstung und Patienten erfassen, das Protokoll drucken und den Einsatz beenden
''' (MISSION.EINSATZENDE). Die SE_*-Fenster schreiben über frmSondereinsatz in dieses Formular.
''' </summary>
Public Class SE_Sondereinsatz

    Private Sub SE_Sondereinsatz_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With ENR at 0 no mission is current; Einsatz_freigeben(False) at the end keeps every
        ' mission control disabled until one is started or continued.
        ENR = 0
        Einsatzvariablen_zurücksetzen()
        ' The prefill uses the same minute format that BtnEinsatzStarten parses back with
        ' Date.TryParse.
        TbxAlarmzeit.Text = Now.ToString("dd.MM.yyyy HH:mm")
        Offene_Einsätze_laden()
        Meldungswege_laden()
        Komfortbuttons_laden()
        Einsatz_freigeben(False)
    End Sub

    Private Sub SE_Sondereinsatz_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        HintergrundFarbe_anpassen(Me)
    End Sub

    Private Sub SE_Sondereinsatz_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Die Textbausteine schreiben in dieses Formular und gehen mit ihm.
        If frmTextbausteine_aufrufen IsNot Nothing Then frmTextbausteine_aufrufen.Close()
        ' Clearing the shared reference keeps the SE_* windows from writing into this form once it
        ' is closed.
        frmSondereinsatz = Nothing
    End Sub

    ''' <summary>
    ''' Setzt einen Textbaustein in das Meldungsfeld (SE_Textbausteine_aufrufen ruft es bei jeder Auswahl).
    ''' </summary>
    Public Sub Text_hinzufügen(text As String)
        ' A separating space is added only when the field has text that does not already end in
        ' one: "Lage" plus "klar" and "Lage " plus "klar" both give "Lage klar".
        If TbxMeldung.Text.Length > 0 AndAlso Not TbxMeldung.Text.EndsWith(" ") Then TbxMeldung.AppendText(" ")
        TbxMeldung.AppendText(text)
        TbxMeldung.Focus()
    End Sub

    ' ---------------------------------------------------------
    ' Einsatz beginnen, fortsetzen, beenden
    ' ---------------------------------------------------------
    Private Sub Offene_Einsätze_laden()
        ' Offen ist ein Einsatz, solange keine seiner Meldungen EINSATZENDE = 1 trägt.
        sql = "SELECT P.MISSION_NR, P.MISSION_KIND, P.MISSION_OBJ FROM MISSION_PARA P WHERE NOT EXISTS " &
              "(SELECT 1 FROM MISSION M WHERE M.MISSION_NR = P.MISSION_NR AND M.EINSATZENDE = 1) ORDER BY P.ID"
        ' If the query fails, tbl stays empty, the combo box shows nothing and BtnFortsetzen is
        ' disabled.
        Dim tbl As New DataTable
        FbDa = New FbDataAdapter(sql, FbCn)
        Try
            FbDa.Fill(tbl)
        Catch ex As Exception
        End Try
        ' The display column is added after the fill; columns 0 to 2 are MISSION_NR, MISSION_KIND
        ' and MISSION_OBJ, giving for example "7 - Brand - Halle".
        tbl.Columns.Add("ANZEIGE", GetType(String))
        For Each row As DataRow In tbl.Rows
            row("ANZEIGE") = row(0).ToString & " - " & row(1).ToString & " - " & row(2).ToString
        Next
        CbxOffeneEinsätze.DataSource = tbl
        CbxOffeneEinsätze.DisplayMember = "ANZEIGE"
        ' The value is the mission number, which BtnFortsetzen converts with CInt.
        CbxOffeneEinsätze.ValueMember = "MISSION_NR"
        BtnFortsetzen.Enabled = tbl.Rows.Count > 0
    End Sub

    Private Sub BtnEinsatzStarten_Click(sender As Object, e As EventArgs) Handles BtnEinsatzStarten.Click
        If TbxStichwort.Text.Trim.Length = 0 Then
            MsgBox("Bitte Stichwort eingeben")
            TbxStichwort.Focus()
            Exit Sub
        End If
        Dim dtAlarm As Date
        If Not Date.TryParse(TbxAlarmzeit.Text.Trim, dtAlarm) Then
            MsgBox("Bitte Alarmzeit im Format TT.MM.JJJJ HH:MM eingeben")
            TbxAlarmzeit.Focus()
            Exit Sub
        End If

        ' Die neue Einsatznummer folgt auf die höchste, die MISSION_PARA oder MISSION kennt.
        Dim intNeu As Integer = 1
        ' MISSION_NR is stored as text, so it is cast to INTEGER before taking the maximum;
        ' otherwise "9" would sort above "10". With 7 in MISSION_PARA and 9 in MISSION the new
        ' number is 10. If both tables are empty or both queries fail, the number is 1.
        For Each tabelle In {"MISSION_PARA", "MISSION"}
            Fbcmd = New FbCommand("SELECT MAX(CAST(MISSION_NR AS INTEGER)) FROM " & tabelle, FbCn)
            Try
                Dim o = Fbcmd.ExecuteScalar()
                If o IsNot Nothing AndAlso Not IsDBNull(o) AndAlso CInt(o) >= intNeu Then intNeu = CInt(o) + 1
            Catch ex As Exception
            End Try
        Next

        sql = "INSERT INTO MISSION_PARA (MISSION_NR,MISSION_KIND,MISSION_OBJ,MISSION_STREET,MISSION_LOC,DISPONENT,PROCESSED_BY,PROCESSED_AT) " &
              "VALUES (@MISSION_NR,@MISSION_KIND,@MISSION_OBJ,@MISSION_STREET,@MISSION_LOC,@DISPONENT,@PROCESSED_BY,@PROCESSED_AT)"
        Fbcmd = New FbCommand(sql, FbCn)
        ' The number is written back as text to match how MISSION_NR is compared everywhere else
        ' (CStr(ENR)).
        Fbcmd.Parameters.AddWithValue("@MISSION_NR", CStr(intNeu))
        Fbcmd.Parameters.AddWithValue("@MISSION_KIND", TbxStichwort.Text.Trim)
        Fbcmd.Parameters.AddWithValue("@MISSION_OBJ", TbxObjekt.Text.Trim)
        Fbcmd.Parameters.AddWithValue("@MISSION_STREET", TbxStrasse.Text.Trim)
        Fbcmd.Parameters.AddWithValue("@MISSION_LOC", TbxOrt.Text.Trim)
        Fbcmd.Parameters.AddWithValue("@DISPONENT", strAngemeldeterNutzer)
        Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
        Fbcmd.Parameters.AddWithValue("@PROCESSED_AT", Now)
        Try
            ' If the insert fails, ENR is left unchanged and no protocol row is written.
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("Der Einsatz konnte nicht angelegt werden: " & ex.Message)
            Exit Sub
        End Try

        ' Einsatz_Neuer_Datensatz takes ready-made SQL fragments, hence the literal "NULL" strings
        ' and SqlText. This first MISSION row holds the alarm time that Einsatz_öffnen later reads
        ' back as the earliest row by ID.
        ENR = intNeu
        ' Die erste Meldung trägt die Alarmzeit und beginnt das Protokoll.
        Einsatz_Neuer_Datensatz("NULL", dtAlarm.ToString("dd.MM.yyyy"), dtAlarm, "NULL", "NULL", "NULL",
                                SqlText("EINSATZBEGINN: " & TbxStichwort.Text.Trim & " - " & TbxObjekt.Text.Trim & ", " &
                                        TbxStrasse.Text.Trim & ", " & TbxOrt.Text.Trim), SqlText(strAngemeldeterNutzer), ENR)
        For Each tbx In {TbxStichwort, TbxObjekt, TbxStrasse, TbxOrt}
            tbx.Text = ""
        Next
        TbxAlarmzeit.Text = Now.ToString("dd.MM.yyyy HH:mm")
        ' Opening the new mission loads the same header, leader and protocol that continuing an
        ' existing one would.
        Einsatz_öffnen(ENR)
    End Sub

    Private Sub BtnFortsetzen_Click(sender As Object, e As EventArgs) Handles BtnFortsetzen.Click
        ' With no open missions nothing is selected, and SelectedValue would have nothing to
        ' convert.
        If CbxOffeneEinsätze.SelectedIndex < 0 Then Exit Sub
        Einsatz_öffnen(CInt(CbxOffeneEinsätze.SelectedValue))
    End Sub

    ''' <summary>
    ''' Macht den Einsatz einsatznummer zum laufenden: ENR, die Kopfdaten des Protokolls, Einsatzleiter und Meldungen.
    ''' </summary>
    Private Sub Einsatz_öffnen(einsatznummer As Integer)
        ' The leader, staff and equipment windows are closed before ENR changes because they were
        ' opened for the previous mission number.
        Einsatzfenster_schließen()
        ENR = einsatznummer
        Einsatzvariablen_zurücksetzen()

        Dim tblPara As New DataTable
        ' Both queries sort by ID, so row 0 is the earliest MISSION_PARA row and the earliest
        ' protocol row for this number.
        FbDa = New FbDataAdapter("SELECT MISSION_KIND,MISSION_OBJ,MISSION_STREET,MISSION_LOC FROM MISSION_PARA WHERE MISSION_NR = @NR ORDER BY ID", FbCn)
        FbDa.SelectCommand.Parameters.AddWithValue("@NR", CStr(ENR))
        Dim tblBeginn As New DataTable
        Dim FbDaBeginn As New FbDataAdapter("SELECT FIRST 1 INPUT_DATE,INPUT_TIME,PROCESSED_AT FROM MISSION WHERE MISSION_NR = @NR ORDER BY ID", FbCn)
        FbDaBeginn.SelectCommand.Parameters.AddWithValue("@NR", CStr(ENR))
        ' Both fills share one Try: if the first throws, the second is not attempted, and the
        ' header keeps the values that Einsatzvariablen_zurücksetzen left.
        Try
            FbDa.Fill(tblPara)
            FbDaBeginn.Fill(tblBeginn)
        Catch ex As Exception
        End Try
        If tblPara.Rows.Count > 0 Then
            strStichwort = tblPara.Rows(0).Item(0).ToString
            strObjekt = tblPara.Rows(0).Item(1).ToString
            strStrasse = tblPara.Rows(0).Item(2).ToString
            strOrt = tblPara.Rows(0).Item(3).ToString
        End If
        If tblBeginn.Rows.Count > 0 Then
            ' The alarm time comes from INPUT_TIME, or from INPUT_DATE as a fallback. The start
            ' time is PROCESSED_AT, the moment that first row was written.
            strTxtAlarmzeit = Zeit_Text(tblBeginn.Rows(0).Item(0), tblBeginn.Rows(0).Item(1))
            strEinsatzbeginn = Zeit_Text(tblBeginn.Rows(0).Item(2), DBNull.Value)
        End If
        strEinsatzdaten = "Sondereinsatz ENr: " & ENR & " - " & strStichwort

        TblEinsatzleiter_laden(ENR)
        ' Setting this text raises txtEinsatzleiter_TextChanged, which stores strEinsatzleiter
        ' and, because ENR is already set, reloads the protocol grid.
        txtEinsatzleiter.Text = ""
        If tblSE_Einsatzleiter.Rows.Count > 0 Then
            ' The last row of the loaded leader table, column 2, counts as the current leader.
            txtEinsatzleiter.Text = tblSE_Einsatzleiter.Rows(tblSE_Einsatzleiter.Rows.Count - 1).Item(2).ToString
        End If

        LblEinsatz.Text = strEinsatzdaten & " - " & strObjekt & ", " & strStrasse & ", " & strOrt
        Text = "Sondereinsatz - ENr: " & ENR
        DgvEinsatz_Initialize()
        Einsatz_freigeben(True)
        ' Reloading the list puts a just-started mission into the choices.
        Offene_Einsätze_laden()
        TbxMeldung.Focus()
    End Sub

    Private Sub BtnEinsatzende_Click(sender As Object, e As EventArgs) Handles BtnEinsatzende.Click
        ' The default button is No, so pressing Enter does not end the mission.
        If MessageBox.Show("Soll der Einsatz " & ENR & " beendet werden?", "Einsatzende", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub

        ' The round trip through text drops seconds, so 14:37:52 is stored as 14:37, the precision
        ' shown in the protocol.
        Dim dtEnde As Date = CDate(Now.ToString("dd.MM.yyyy HH:mm"))
        ' The end message is inserted before the UPDATE, so it is flagged as well. Every row of
        ' the mission then carries EINSATZENDE = 1, and Offene_Einsätze_laden no longer lists it.
        Einsatz_Neuer_Datensatz("NULL", dtEnde.ToString("dd.MM.yyyy"), dtEnde, "NULL", "NULL", "NULL", "'EINSATZENDE'", SqlText(strAngemeldeterNutzer), ENR)
        sql = "UPDATE MISSION SET EINSATZENDE = 1, EINSATZENDE_TIME = @EINSATZENDE_TIME WHERE MISSION_NR = @MISSION_NR"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@EINSATZENDE_TIME", dtEnde)
        Fbcmd.Parameters.AddWithValue("@MISSION_NR", CStr(ENR))
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("Das Einsatzende konnte nicht gespeichert werden: " & ex.Message)
            ' On failure the form stays on the current mission, with the end message already in
            ' the protocol.
            Exit Sub
        End Try

        Einsatzfenster_schließen()
        ENR = 0
        Einsatzvariablen_zurücksetzen()
        txtEinsatzleiter.Text = ""
        LblEinsatz.Text = "Kein Einsatz geöffnet"
        Text = "Sondereinsatz"
        DgvEinsatz.DataSource = Nothing
        Einsatz_freigeben(False)
        Offene_Einsätze_laden()
    End Sub

    ''' <summary>
    ''' Die Fenster für Einsatzleiter, Einsatzkräfte und Ausrüstung gehören zur Einsatznummer, mit der sie geöffnet wurden.
    ''' </summary>
    Private Shared Sub Einsatzfenster_schließen()
        If frmEinsatzleiter IsNot Nothing Then frmEinsatzleiter.Close()
        If frmSE_MA IsNot Nothing Then frmSE_MA.Close()
        If frmAusrüstung IsNot Nothing Then frmAusrüstung.Close()
    End Sub

    Private Sub Einsatz_freigeben(laufend As Boolean)
        ' These are the controls that need a current mission; starting and continuing stay usable
        ' either way.
        For Each ctl As Control In {BtnEinsatzleiter, BtnMA, BtnAusrüstung, BtnPatienten, BtnDrucken, BtnTextbausteine,
                                    BtnMeldungSpeichern, TbxMeldung, CbxVon, CbxAn, CbxUeber, GbxPatient, FlpKomfort, BtnEinsatzende}
            ctl.Enabled = laufend
        Next
    End Sub

    ' ---------------------------------------------------------
    ' Einsatzprotokoll (MISSION)
    ' ---------------------------------------------------------
    Private Sub DgvEinsatz_Initialize()
        Dim tblMeldungen As New DataTable
        ' The grid does not bind MISSION directly. It shows a copy made only of text columns, in
        ' the order that clsDruck expects.
        FbDa = New FbDataAdapter("SELECT ID,MISSION_NR,INPUT_DATE,INPUT_TIME,INPUT_TXT,SENDER,RECEPIENT,SEND_WAY,DISPONENT FROM MISSION WHERE MISSION_NR = @NR ORDER BY ID", FbCn)
        FbDa.SelectCommand.Parameters.AddWithValue("@NR", CStr(ENR))
        Try
            FbDa.Fill(tblMeldungen)
        Catch ex As Exception
        End Try

        ' clsDruck liest die Spalten nach Position: 0 und 1 kurze Werte, 2 = Zeit (Datum und Uhrzeit),
        ' 3 = Meldungstext, dann schmale Spalten.
        Dim tbl As New DataTable
        For Each spalte In {"ENr", "Nr", "Zeit", "Meldung", "Von", "An", "Über", "Disponent"}
            tbl.Columns.Add(spalte, GetType(String))
        Next
        For Each row As DataRow In tblMeldungen.Rows
            ' The count is taken before the row is added, so the Nr column runs 1, 2, 3 and so on
            ' in ID order, independent of the database ID.
            tbl.Rows.Add(row("MISSION_NR").ToString, CStr(tbl.Rows.Count + 1), Zeit_Text(row("INPUT_DATE"), row("INPUT_TIME")),
                         row("INPUT_TXT").ToString, row("SENDER").ToString, row("RECEPIENT").ToString,
                         row("SEND_WAY").ToString, row("DISPONENT").ToString)
        Next

        With DgvEinsatz
            .DataSource = tbl
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .ReadOnly = True
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
            .RowsDefaultCellStyle.SelectionBackColor = Color.Wheat
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .RowHeadersVisible = False
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            ' Unter Mono erbt der Spaltenstil Schrift und Farbe des Rasters nicht; clsDruck druckt mit ihnen.
            For Each spalte As DataGridViewColumn In .Columns
                spalte.DefaultCellStyle.Font = .Font
                spalte.DefaultCellStyle.ForeColor = .ForeColor
            Next
            ' FillWeight values are relative to each other; with Fill mode they split the grid
            ' width in proportion.
            .Columns(0).FillWeight = 5
            .Columns(1).FillWeight = 5
            .Columns(2).FillWeight = 15
            .Columns(3).FillWeight = 45
            ' The grid scrolls to the last row, so the newest message is in view after each save.
            If .Rows.Count > 0 Then .FirstDisplayedScrollingRowIndex = .Rows.Count - 1
            .ClearSelection()
        End With
    End Sub

    ''' <summary>
    ''' Datum und Uhrzeit einer Meldung als "dd.MM.yyyy HH:mm"; INPUT_TIME trägt oft schon beides.
    ''' </summary>
    Private Shared Function Zeit_Text(datum As Object, zeit As Object) As String
        ' A DBNull or non-date value falls through to the next check; when neither value is a date
        ' the result is an empty string.
        If TypeOf zeit Is Date Then Return CDate(zeit).ToString("dd.MM.yyyy HH:mm")
        If TypeOf datum Is Date Then Return CDate(datum).ToString("dd.MM.yyyy HH:mm")
        Return ""
    End Function

    ''' <summary>
    ''' Ein Text als SQL-Literal für Einsatz_Neuer_Datensatz, das fertige SQL-Bruchstücke erwartet; leer wird NULL.
    ''' </summary>
    Private Shared Function SqlText(text As String) As String
        ' Quotes are doubled, so O'Neil becomes 'O''Neil'. Blank or Nothing becomes the bare
        ' keyword NULL, without quotes.
        If text Is Nothing OrElse text.Trim.Length = 0 Then Return "NULL"
        Return "'" & text.Trim.Replace("'", "''") & "'"
    End Function

    Private Sub BtnMeldungSpeichern_Click(sender As Object, e As EventArgs) Handles BtnMeldungSpeichern.Click
        If TbxMeldung.Text.Trim.Length = 0 Then
            MsgBox("Bitte Eingabe vornehmen")
            TbxMeldung.Focus()
            Exit Sub
        End If
        Meldung_speichern(TbxMeldung.Text)
        TbxMeldung.Text = ""
        TbxMeldung.Focus()
    End Sub

    Private Sub Meldung_speichern(text As String)
        ' The time is cut to whole minutes in the same way as the mission end.
        Dim dtJetzt As Date = CDate(Now.ToString("dd.MM.yyyy HH:mm"))
        Einsatz_Neuer_Datensatz("NULL", dtJetzt.ToString("dd.MM.yyyy"), dtJetzt, SqlText(CbxVon.Text), SqlText(CbxAn.Text),
                                SqlText(CbxUeber.Text), SqlText(text), SqlText(strAngemeldeterNutzer), ENR)

        ' Meldewege, die noch in keiner Liste stehen, kommen für die nächsten Meldungen hinzu.
        Dim blVon As Boolean = Neuer_Meldeweg(CbxVon), blAn As Boolean = Neuer_Meldeweg(CbxAn), blUeber As Boolean = Neuer_Meldeweg(CbxUeber)
        If blVon Or blAn Or blUeber Then
            sql = "INSERT INTO MELDUNGSWEGE (VON,AN,UEBER) VALUES (@VON,@AN,@UEBER)"
            Fbcmd = New FbCommand(sql, FbCn)
            Fbcmd.Parameters.AddWithValue("@VON", If(blVon, CObj(CbxVon.Text.Trim), DBNull.Value))
            Fbcmd.Parameters.AddWithValue("@AN", If(blAn, CObj(CbxAn.Text.Trim), DBNull.Value))
            Fbcmd.Parameters.AddWithValue("@UEBER", If(blUeber, CObj(CbxUeber.Text.Trim), DBNull.Value))
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            ' After reloading, FindStringExact finds these entries, so the same route is not
            ' inserted a second time.
            Meldungswege_laden()
        End If
        DgvEinsatz_Initialize()
    End Sub

    Private Shared Function Neuer_Meldeweg(cbx As ComboBox) As Boolean
        ' ComboBox.FindStringExact ignores case, so "leitstelle" counts as known when "Leitstelle"
        ' is already listed.
        Return cbx.Text.Trim.Length > 0 AndAlso cbx.FindStringExact(cbx.Text.Trim) < 0
    End Function

    Private Sub Meldungswege_laden()
        Dim listen As New Dictionary(Of ComboBox, DataTable) From {{CbxVon, TblVon_laden()}, {CbxAn, TblAn_laden()}, {CbxUeber, TblUeber_laden()}}
        For Each paar In listen
            ' Items.Clear would otherwise lose what the user has typed; the text is restored after
            ' the list is refilled.
            Dim text As String = paar.Key.Text
            paar.Key.Items.Clear()
            For Each row As DataRow In paar.Value.Rows
                paar.Key.Items.Add(row(0).ToString)
            Next
            paar.Key.Text = text
        Next
    End Sub

    ' ---------------------------------------------------------
    ' Komfortschalter (BTN_SETTINGS, eingerichtet in FormAdmin: KomfortButtonEinrichten)
    ' ---------------------------------------------------------
    Private Sub Komfortbuttons_laden()
        ' Existing buttons are removed first, so reloading does not duplicate them.
        FlpKomfort.Controls.Clear()
        Dim tbl As New DataTable
        FbDa = New FbDataAdapter("SELECT BTN_NB, BTN_TEXT FROM BTN_SETTINGS ORDER BY BTN_NB ASC", FbCn)
        Try
            FbDa.Fill(tbl)
        Catch ex As Exception
        End Try
        For Each row As DataRow In tbl.Rows
            Dim btn As New Button With {
                .AutoSize = True,
                .MaximumSize = New Size(FlpKomfort.Width - 25, 0),
                .Text = row("BTN_TEXT").ToString,
                .Name = "BtnKomfort" & row("BTN_NB").ToString,
                .BackColor = Color.WhiteSmoke
            }
            AddHandler btn.Click, AddressOf Komfortbutton_Click
            FlpKomfort.Controls.Add(btn)
        Next
    End Sub

    Private Sub Komfortbutton_Click(sender As Object, e As EventArgs)
        ' Ein Komfortschalter setzt seinen Text in die Meldung, wie ein Textbaustein.
        Text_hinzufügen(CType(sender, Button).Text)
    End Sub

    ' ---------------------------------------------------------
    ' Die SE-Fenster
    ' ---------------------------------------------------------
    Private Sub BtnEinsatzleiter_Click(sender As Object, e As EventArgs) Handles BtnEinsatzleiter.Click
        ' Each window is built with the current ENR on first click; while the reference is set,
        ' the same window is shown and brought to the front.
        If frmEinsatzleiter Is Nothing Then frmEinsatzleiter = New SE_FormEinsatzleiter(ENR)
        frmEinsatzleiter.Show()
        frmEinsatzleiter.Activate()
    End Sub

    Private Sub BtnMA_Click(sender As Object, e As EventArgs) Handles BtnMA.Click
        If frmSE_MA Is Nothing Then frmSE_MA = New SE_FormMA(ENR)
        frmSE_MA.Show()
        frmSE_MA.Activate()
    End Sub

    Private Sub BtnAusrüstung_Click(sender As Object, e As EventArgs) Handles BtnAusrüstung.Click
        If ModuleDefinitions.frmAusrüstung Is Nothing Then ModuleDefinitions.frmAusrüstung = New SE_FormAusrüstung(ENR)
        ModuleDefinitions.frmAusrüstung.Show()
        ModuleDefinitions.frmAusrüstung.Activate()
    End Sub

    Private Sub BtnTextbausteine_Click(sender As Object, e As EventArgs) Handles BtnTextbausteine.Click
        If frmTextbausteine_aufrufen Is Nothing Then
            frmTextbausteine_aufrufen = New SE_Textbausteine_aufrufen
            Try
                ' Show(Me) makes this form the owner. The catch covers a window that disposes
                ' itself while loading.
                frmTextbausteine_aufrufen.Show(Me)
            Catch ex As ObjectDisposedException
                ' Ohne Textbausteine gibt sich das Fenster schon beim Laden frei.
            End Try
        Else
            frmTextbausteine_aufrufen.Activate()
        End If
    End Sub

    Private Sub BtnPatienten_Click(sender As Object, e As EventArgs) Handles BtnPatienten.Click
        ' The patient table is filled for this mission before the viewer is created.
        TblPatienten_SE_laden(ENR)
        Dim frm As New SE_Patientenbetrachter
        frm.Show(Me)
    End Sub

    Private Sub BtnPatientSpeichern_Click(sender As Object, e As EventArgs) Handles BtnPatientSpeichern.Click
        If TbxPatName.Text.Trim.Length = 0 Then
            MsgBox("Bitte Eingabe vornehmen")
            TbxPatName.Focus()
            Exit Sub
        End If
        sql = "INSERT INTO PATIENTEN_SE (MISSION_NR,NA_ME,VOR_NAME,GEB_DATUM,MASSNAHME,ZUSATZ,PROCESSED_AT) " &
              "VALUES (@MISSION_NR,@NA_ME,@VOR_NAME,@GEB_DATUM,@MASSNAHME,@ZUSATZ,@PROCESSED_AT)"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@MISSION_NR", CStr(ENR))
        Fbcmd.Parameters.AddWithValue("@NA_ME", TbxPatName.Text.Trim)
        Fbcmd.Parameters.AddWithValue("@VOR_NAME", TbxPatVorname.Text.Trim)
        ' The birth date is stored as the text that was typed.
        Fbcmd.Parameters.AddWithValue("@GEB_DATUM", TbxPatGebDatum.Text.Trim)
        Fbcmd.Parameters.AddWithValue("@MASSNAHME", TbxPatMassnahme.Text.Trim)
        Fbcmd.Parameters.AddWithValue("@ZUSATZ", TbxPatZusatz.Text.Trim)
        Fbcmd.Parameters.AddWithValue("@PROCESSED_AT", Now)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("Der Patient konnte nicht gespeichert werden: " & ex.Message)
            Exit Sub
        End Try
        ' The fields are cleared only after a successful insert, so a failed save keeps the input
        ' for another attempt.
        For Each tbx In {TbxPatName, TbxPatVorname, TbxPatGebDatum, TbxPatMassnahme, TbxPatZusatz}
            tbx.Text = ""
        Next
    End Sub

    Private Sub BtnPinwand_Click(sender As Object, e As EventArgs) Handles BtnPinwand.Click
        Pinwand.Show()
        Pinwand.Activate()
    End Sub

    Private Sub txtEinsatzleiter_TextChanged(sender As Object, e As EventArgs) Handles txtEinsatzleiter.TextChanged
        ' Der Protokollkopf nennt den Einsatzleiter; SE_FormEinsatzleiter schreibt ihn hier hinein.
        strEinsatzleiter = txtEinsatzleiter.Text
        ' With no current mission (ENR = 0, as after ending one) the text changes without
        ' reloading the grid.
        If ENR > 0 Then DgvEinsatz_Initialize()
    End Sub

    Private Sub BtnDrucken_Click(sender As Object, e As EventArgs) Handles BtnDrucken.Click
        If DgvEinsatz.Rows.Count = 0 Then Exit Sub
        ' clsDruck prints the grid's columns by position, as DgvEinsatz_Initialize arranges them.
        Dim druck As New clsDruck(DgvEinsatz, ENR, "laufender Einsatz", "laufender Einsatz")
        druck.Print_DataGridView()
    End Sub

    Private Sub BtnSchliessen_Click(sender As Object, e As EventArgs) Handles BtnSchliessen.Click
        Close()
    End Sub
End Class
