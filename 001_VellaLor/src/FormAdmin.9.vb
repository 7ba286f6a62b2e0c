' Schedules to-do entries in APPOINTMENTS, shows them in four preview lists and maintains the
' STATUS_MESSAGES list, plus a few text and key handlers for other form fields. A to-do is stored
' with TO_DO_PERIOD 0 to 3 according to once/daily and with/without a time, and each Prev*_laden
' routine loads exactly one of those periods into its own list. Every write builds SQL in the
' shared sql field and then reloads the affected view by calling the reload routine or clicking
' the refresh button, so the shared tables always match what the lists show. Nothing is physically
' deleted: rows are hidden by setting ACTIV or ITEM_ACTIV to 0. Option Compare Text makes the VB
' string comparisons here, such as the tooltip check, case-insensitive.
Option Compare Text

Partial Public Class FormAdmin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one of four INSERT statements from the radio buttons and the two pickers' check
    ''' boxes, asks for confirmation and only then writes the row and refreshes all previews;
    ''' answering No leaves the database untouched.
    ''' </summary>
    Private Sub BtnToDoSpeichern_Click(sender As Object, e As EventArgs) Handles BtnToDoSpeichern.Click
        Dim Jahr As Date
        Dim Stunde As Date
        Dim DatumAuftrag As String
        Dim ZeitstempelAuftrag As String
        Dim ZeitstempelAutomatik As String
        Dim strStunde As String
        Dim strMinute As String

        strTextTag = TbxArbeitWPF.Text.Trim

        ' The picker text is converted to a Date implicitly, and that Date is later concatenated
        ' into the SQL through VB's Date-to-String conversion.
        Jahr = DtpDate.Text.Trim
        ' No zero padding is applied: day 5 of month 3 yields "5.3." followed by the year. This
        ' string is used only in the confirmation text.
        DatumAuftrag = Jahr.Day & "." & Jahr.Month & "." & Jahr.Year


        Stunde = DtpTime.Text.Trim
        ' Pads to two digits, so 7 hours and 5 minutes become "07:05"; hour 14 stays "14".
        If Stunde.Hour < 10 Then
            strStunde = "0" & Stunde.Hour
        Else
            strStunde = Stunde.Hour
        End If
        If Stunde.Minute < 10 Then
            strMinute = "0" & Stunde.Minute
        Else
            strMinute = Stunde.Minute
        End If

        ZeitstempelAuftrag = (strStunde & ":" & strMinute)

        ' The daily execution time is formatted the same way but from its own picker, reusing
        ' strStunde and strMinute, which have already been consumed into ZeitstempelAuftrag.
        Dim tmzAusführung As Date
        tmzAusführung = DtpDailyTime.Text.Trim
        If tmzAusführung.Hour < 10 Then
            strStunde = "0" & tmzAusführung.Hour
        Else
            strStunde = tmzAusführung.Hour
        End If
        If tmzAusführung.Minute < 10 Then
            strMinute = "0" & tmzAusführung.Minute
        Else
            strMinute = tmzAusführung.Minute
        End If

        ZeitstempelAutomatik = strStunde & ":" & strMinute

        ' Validation runs after all the strings are built, so both timestamps exist even for
        ' branches that never use them.
        If RdbtnEinmalig.Checked = False And RdbtnTäglich.Checked = False Then
            MsgBox("Wann soll der Auftrag erledigt werden?")
            Exit Sub
        End If

        If TbxArbeitWPF.Text.Trim.Length = 0 Then
            MsgBox("Welcher Auftrag soll erledigt werden?")
            TbxArbeitWPF.Focus()
            TbxArbeitWPF.SelectAll()
            Exit Sub
        End If

        If RdbtnEinmalig.Checked = True Then
            ' An unchecked time picker means no time of day: once without time is stored as
            ' EOZ/period 0 without TO_DO_TIME, and once with time as EMZ/period 2 with TO_DO_TIME.
            If DtpTime.Checked = False Then
                sql = "INSERT INTO APPOINTMENTS (TO_DO_WHAT,KIND_OF,TO_DO_PERIOD,TO_DO_DATE,PROCESSED_BY,PROCESSED_AT,ACTIV) VALUES ('" & TbxArbeitWPF.Text.Trim.Replace("'", "''") & "','EOZ',0,'" & Jahr & "','" & strAngemeldeterNutzer & "','" & Now.ToString("dd.MM.yyyy HH:mm") & "',1)"
                If MessageBox.Show("Soll der Auftrag einmalig am " & DatumAuftrag & " ohne Tageszeitvorgabe ausgeführt werden?", "Richtigkeit prüfen!", MessageBoxButtons.YesNo) = DialogResult.No Then
                    Exit Sub
                End If

            Else
                sql = "INSERT INTO APPOINTMENTS (TO_DO_WHAT,KIND_OF,TO_DO_PERIOD,TO_DO_DATE,TO_DO_TIME,PROCESSED_BY,PROCESSED_AT,ACTIV) VALUES ('" & TbxArbeitWPF.Text.Trim.Replace("'", "''") & "','EMZ',2,'" & Jahr & "','" & ZeitstempelAuftrag & "','" & strAngemeldeterNutzer & "','" & Now.ToString("dd.MM.yyyy HH:mm") & "',1)"
                If MessageBox.Show("Soll der Auftrag einmalig am " & DatumAuftrag & " um " & ZeitstempelAuftrag & " ausgeführt werden?", "Richtigkeit prüfen!", MessageBoxButtons.YesNo) = DialogResult.No Then
                    Exit Sub
                End If
            End If

        Else
            ' Daily entries carry no TO_DO_DATE; without a time they are TOZ/period 1, with a time
            ' TMZ/period 3 using the daily picker's value.
            If DtpDailyTime.Checked = False Then
                sql = "INSERT INTO APPOINTMENTS (TO_DO_WHAT,KIND_OF,TO_DO_PERIOD,PROCESSED_BY,PROCESSED_AT,ACTIV) VALUES ('" & TbxArbeitWPF.Text.Trim.Replace("'", "''") & "','TOZ',1,'" & strAngemeldeterNutzer & "','" & Now.ToString("dd.MM.yyyy HH:mm") & "',1)"
                If MessageBox.Show("Soll der Auftrag täglich ohne Tageszeitvorgabe ausgeführt werden?", "Richtigkeit prüfen!", MessageBoxButtons.YesNo) = DialogResult.No Then
                    Exit Sub
                End If
            Else
                sql = "INSERT INTO APPOINTMENTS (TO_DO_WHAT,KIND_OF,TO_DO_PERIOD,TO_DO_TIME,PROCESSED_BY,PROCESSED_AT,ACTIV) VALUES ('" & TbxArbeitWPF.Text.Trim.Replace("'", "''") & "','TMZ',3,'" & ZeitstempelAutomatik & "','" & strAngemeldeterNutzer & "','" & Now.ToString("dd.MM.yyyy HH:mm") & "',1)"
                If MessageBox.Show("Soll der Auftrag täglich um " & ZeitstempelAutomatik & " ausgeführt werden?", "Richtigkeit prüfen!", MessageBoxButtons.YesNo) = DialogResult.No Then
                    Exit Sub
                End If
            End If
        End If
        Executenonquery_ausführen(sql)

        ' Reloads all four preview lists and the day grid so the new entry appears at once.
        BtnPreviewToDo.PerformClick()

    End Sub
    Private Sub BtnPreviewToDo_Click(sender As Object, e As EventArgs) Handles BtnPreviewToDo.Click
        Prev1_laden()
        Prev2_laden()
        Prev3_laden()
        Prev4_laden()
        DgvTage_initialisieren()

    End Sub
    ''' <summary>
    ''' Period 0 entries (date only), sorted by date and displayed by TO_DO_DATE.
    ''' </summary>
    Private Sub Prev1_laden()
        'Termin hat nur Datum ohne Uhrzeit
        sql = "SELECT ID,TO_DO_DATE,TO_DO_WHAT FROM APPOINTMENTS WHERE TO_DO_PERIOD = 0 AND ACTIV = 1 ORDER BY TO_DO_DATE"
        ' A fresh table is created on each load, so rows from the previous load never remain; if
        ' Fill throws, the exception is dropped and the list binds to an empty or partially filled
        ' table.
        tblTempTermine1 = New DataTable
        FbDa = New FirebirdSql.Data.FirebirdClient.FbDataAdapter(sql, FbCn)

        Try
            FbDa.Fill(tblTempTermine1)
        Catch ex As Exception
        End Try

        Dim bsTermine1 = New BindingSource()
        bsTermine1.DataSource = tblTempTermine1
        LbxPreview1.DataSource = bsTermine1
        LbxPreview1.DisplayMember = "TO_DO_DATE"

        ' Binding preselects the first row; resetting to -1 leaves nothing selected, and for this
        ' list and list 2 the SelectedIndexChanged handler then clears the detail boxes.
        LbxPreview1.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' Period 2 entries (date and time), sorted by date; the time is shown only in TbxPreviewZeit
    ''' when a row is selected.
    ''' </summary>
    Private Sub Prev2_laden()
        'Termin hat Datum und Zeitangabe
        sql = "SELECT ID,TO_DO_DATE,TO_DO_WHAT,TO_DO_TIME FROM APPOINTMENTS WHERE TO_DO_PERIOD = 2 AND ACTIV = 1 ORDER BY TO_DO_DATE"
        tblTempTermine2 = New DataTable
        FbDa = New FirebirdSql.Data.FirebirdClient.FbDataAdapter(sql, FbCn)
        Try
            FbDa.Fill(tblTempTermine2)
        Catch ex As Exception
        End Try
        bs = New BindingSource()
        bs.DataSource = tblTempTermine2
        LbxPreview2.DataSource = bs
        LbxPreview2.DisplayMember = "TO_DO_DATE"
        LbxPreview2.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Period 1 entries; without ORDER BY, the list shows rows in whatever order the database
    ''' returns them.
    ''' </summary>
    Private Sub Prev3_laden()
        'Aufgaben hat nur den Text ohne Datum
        sql = "SELECT ID,TO_DO_WHAT FROM APPOINTMENTS WHERE TO_DO_PERIOD = 1 AND ACTIV = 1 "
        tblTempTermine3 = New DataTable
        FbDa = New FirebirdSql.Data.FirebirdClient.FbDataAdapter(sql, FbCn)
        Try
            FbDa.Fill(tblTempTermine3)
        Catch ex As Exception
        End Try
        bs = New BindingSource()
        bs.DataSource = tblTempTermine3
        LbxPreview3.DataSource = bs
        LbxPreview3.DisplayMember = "TO_DO_WHAT"
        LbxPreview3.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Period 3 entries, loaded and bound exactly like list 3.
    ''' </summary>
    Private Sub Prev4_laden()
        'täglicher Aufgabe (Text ohne Datum)
        sql = "SELECT ID,TO_DO_WHAT FROM APPOINTMENTS WHERE TO_DO_PERIOD = 3 AND ACTIV = 1 "
        tblTempTermine4 = New DataTable
        FbDa = New FirebirdSql.Data.FirebirdClient.FbDataAdapter(sql, FbCn)
        Try
            FbDa.Fill(tblTempTermine4)
        Catch ex As Exception
        End Try
        bs = New BindingSource()
        bs.DataSource = tblTempTermine4
        LbxPreview4.DataSource = bs
        LbxPreview4.DisplayMember = "TO_DO_WHAT"
        LbxPreview4.SelectedIndex = -1
    End Sub
    'ToolTips bei mouseover
    Private Sub LbxPreview1_MouseMove(sender As Object, e As MouseEventArgs) Handles LbxPreview1.MouseMove
        Try
            ' IndexFromPoint returns NoMatches outside any item. The row index matches because the list
            ' is bound to the table in its own order.
            Dim idx As Integer = sender.IndexFromPoint(e.Location)
            If idx <> ListBox.NoMatches AndAlso idx < sender.Items.Count Then
                ' The tooltip is set only when its text differs, so moving within the same item
                ' does not reset it on every mouse event.
                If ToolTip1.GetToolTip(sender) <> tblTempTermine1.Rows(idx).Item("TO_DO_WHAT").ToString Then
                    ToolTip1.SetToolTip(sender, tblTempTermine1.Rows(idx).Item("TO_DO_WHAT").ToString)
                End If
            End If
        Catch ex As System.Exception
        End Try
    End Sub


    Private Sub LbxPreview1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LbxPreview1.SelectedIndexChanged
        If sender.selectedindex = -1 Then
            TbxPreview1.Text = ""
            Exit Sub
        End If
        ' The list index is used directly as the row index of tblTempTermine1, relying on the
        ' binding order described above.
        TbxPreview1.Text = tblTempTermine1.Rows(sender.selectedindex)("TO_DO_WHAT")
    End Sub
    'ToolTips bei mouseover
    Private Sub LbxPreview2_MouseMove(sender As Object, e As MouseEventArgs) Handles LbxPreview2.MouseMove
        Try
            ' Same lookup as list 1, but against tblTempTermine2.
            Dim idx As Integer = sender.IndexFromPoint(e.Location)
            If idx <> ListBox.NoMatches AndAlso idx < sender.Items.Count Then
                If ToolTip1.GetToolTip(sender) <> tblTempTermine2.Rows(idx).Item("TO_DO_WHAT").ToString Then
                    ToolTip1.SetToolTip(sender, tblTempTermine2.Rows(idx).Item("TO_DO_WHAT").ToString)
                End If
            End If
        Catch ex As System.Exception
        End Try

    End Sub
    Private Sub LbxPreview2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LbxPreview2.SelectedIndexChanged
        If sender.selectedindex = -1 Then
            TbxPreview2.Text = ""
            TbxPreviewZeit.Text = ""
            Exit Sub
        End If
        ' ToString turns a DBNull TO_DO_TIME into an empty string instead of failing.
        TbxPreview2.Text = tblTempTermine2.Rows(sender.selectedindex)("TO_DO_WHAT").ToString
        TbxPreviewZeit.Text = tblTempTermine2.Rows(sender.selectedindex)("TO_DO_TIME").ToString
    End Sub
    ''' <summary>
    ''' Resets the to-do input; with both radio buttons cleared, saving is refused until one is
    ''' chosen again.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        TbxArbeitWPF.Text = ""
        RdbtnEinmalig.Checked = False
        RdbtnTäglich.Checked = False

        TbxArbeitWPF.Focus()
        TbxArbeitWPF.SelectAll()
    End Sub
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        If MessageBox.Show("Sollen die Aufgaben, die in der Vergangenheit liegen gelöscht werden?", "Sicherheitsabfrage", MessageBoxButtons.YesNo) = DialogResult.No Then
            Exit Sub
        End If
        ' Deactivates every dated entry before today across all periods; rows whose TO_DO_DATE is
        ' NULL, such as daily entries, do not satisfy the comparison and stay active. The preview
        ' lists are not reloaded here.
        sql = "UPDATE APPOINTMENTS SET ACTIV = 0 WHERE TO_DO_DATE < '" & Today & "'"
        Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub BtnDelPrev1_Click(sender As Object, e As EventArgs) Handles BtnDelPrev1.Click
        If LbxPreview1.SelectedIndex = -1 Then
            Exit Sub
        End If

        ' Column 0 is ID because every preview query selects ID first; the row is only
        ' deactivated, and the list is then reloaded so it disappears.
        sql = "UPDATE APPOINTMENTS SET ACTIV = 0 WHERE ID = " & tblTempTermine1.Rows(LbxPreview1.SelectedIndex).Item(0) & ""
        Executenonquery_ausführen(sql)
        Prev1_laden()
        TbxPreview1.Text = ""

    End Sub
    ''' <summary>
    ''' Same deactivation as list 1, also clearing the time box that belongs to list 2.
    ''' </summary>
    Private Sub BtnDelPrev2_Click(sender As Object, e As EventArgs) Handles BtnDelPrev2.Click
        If LbxPreview2.SelectedIndex = -1 Then
            Exit Sub
        End If
        sql = "UPDATE APPOINTMENTS SET ACTIV = 0 WHERE ID = " & tblTempTermine2.Rows(LbxPreview2.SelectedIndex).Item(0) & ""
        Executenonquery_ausführen(sql)
        Prev2_laden()
        TbxPreviewZeit.Text = ""
        TbxPreview2.Text = ""
    End Sub
    ''' <summary>
    ''' Same deactivation for period 1 entries; this list has no detail box to clear.
    ''' </summary>
    Private Sub BtnDelPrev3_Click(sender As Object, e As EventArgs) Handles BtnDelPrev3.Click
        If LbxPreview3.SelectedIndex = -1 Then
            Exit Sub
        End If
        sql = "UPDATE APPOINTMENTS SET ACTIV = 0 WHERE ID = " & tblTempTermine3.Rows(LbxPreview3.SelectedIndex).Item(0) & ""
        Executenonquery_ausführen(sql)
        Prev3_laden()
    End Sub
    ''' <summary>
    ''' Same deactivation for period 3 entries.
    ''' </summary>
    Private Sub BtnDelPrev4_Click(sender As Object, e As EventArgs) Handles BtnDelPrev4.Click
        If LbxPreview4.SelectedIndex = -1 Then
            Exit Sub
        End If
        sql = "UPDATE APPOINTMENTS SET ACTIV = 0 WHERE ID = " & tblTempTermine4.Rows(LbxPreview4.SelectedIndex).Item(0) & ""
        Executenonquery_ausführen(sql)
        Prev4_laden()

    End Sub
    Private Sub ProgramminfoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProgramminfoTSMI.Click
        'Programminfo-Dialog öffnen
        ProgInfo.ShowDialog()
    End Sub
    ''' <summary>
    ''' Clears the entry box and rebuilds the grid from the database; the save and delete handlers
    ''' click this button to refresh.
    ''' </summary>
    Private Sub BtnStatMldgNeu_Click(sender As Object, e As EventArgs) Handles BtnStatMldgNeu.Click
        With TbxStatusmldgWPF
            .Text = ""
            .Focus()
            .SelectAll()
        End With
        DgvStatusmeldungen_initialisieren()
        DgvStatusmeldungen.ClearSelection()        'alle Elemente deaktivieren

    End Sub

    ''' <summary>
    ''' Saves a new status message only if its trimmed text is not already among the active
    ''' messages.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Dim DsetID As Integer
        'Überprüfen, ob etwas im WPF steht
        If TbxStatusmldgWPF.Text.Trim.Length = 0 Then
            With TbxStatusmldgWPF
                .Focus()
                .SelectAll()
            End With
            Exit Sub
        End If

        strTextTag = TbxStatusmldgWPF.Text.Trim
        ' If the duplicate query throws, DsetID keeps -1 and the text counts as new.
        DsetID = -1

        sql = "SELECT ID FROM STATUS_MESSAGES WHERE (TEXT = '" & strTextTag.Replace("'", "''") & "') AND (ITEM_ACTIV = 1)"
        Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
        Try
            ' ExecuteScalar returns Nothing when no row matches, which converts to 0, so only a
            ' real ID above 0 marks a duplicate.
            DsetID = Fbcmd.ExecuteScalar
        Catch ex As Exception
        End Try

        If DsetID > 0 Then
            MsgBox("Diese Statusmeldung ist bereits vorhanden. Bitte ändern!")
            TbxStatusmldgWPF.Focus()
            TbxStatusmldgWPF.SelectAll()
            Exit Sub
        End If

        'Statusmeldung speichern
        sql = "INSERT INTO STATUS_MESSAGES (TEXT,ITEM_ACTIV,PROCESSED_BY,PROCESSED_AT) VALUES ('" & TbxStatusmldgWPF.Text.Trim.Replace("'", "''") & "',1,'" & strAngemeldeterNutzer & "','" & Now.ToString("dd.MM.yyyy HH:mm") & "')"
        Executenonquery_ausführen(sql)
        BtnStatMldgNeu.PerformClick()

    End Sub
    ''' <summary>
    ''' Fills tblStatusmldg with active messages sorted by text; the grid binds to this table in
    ''' DgvStatusmeldungen_initialisieren.
    ''' </summary>
    Private Sub Statusmeldungen_aktiv_laden()
        sql = "SELECT ID,TEXT FROM STATUS_MESSAGES WHERE ITEM_ACTIV = 1 ORDER BY TEXT"
        tblStatusmldg = New DataTable

        FbDa = New FirebirdSql.Data.FirebirdClient.FbDataAdapter(sql, FbCn)
        Try
            FbDa.Fill(tblStatusmldg)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Dim strMeldungstext As String

        If DgvStatusmeldungen.SelectedRows.Count = 0 Then
            MsgBox("Es ist keine Statusmeldung ausgewählt")
            Exit Sub
        End If

        If MessageBox.Show("Soll die ausgewählte Statusmeldung wirklich gelöscht werden?", "Sicherheitsfrage", MessageBoxButtons.YesNo) = DialogResult.No Then
            Exit Sub
        End If

        ' Cells(1) is the TEXT column, because the query selects ID first and column 0 is hidden.
        strMeldungstext = DgvStatusmeldungen.Rows(DgvStatusmeldungen.CurrentRow.Index).Cells(1).Value.ToString

        ' The update matches by TEXT among the active rows only, so rows that are already
        ' inactive keep their editor and timestamp.
        sql = "UPDATE STATUS_MESSAGES SET ITEM_ACTIV = 0,PROCESSED_BY = '" & strAngemeldeterNutzer & "',PROCESSED_AT = '" & Now.ToString("dd.MM.yyyy HH:mm") & "' WHERE TEXT = '" & strMeldungstext.Replace("'", "''") & "' AND ITEM_ACTIV = 1"
        Executenonquery_ausführen(sql)
        BtnStatMldgNeu.PerformClick()

    End Sub

    ''' <summary>
    ''' Unbinding first and then binding the newly loaded table makes the grid rebuild its columns
    ''' from that table.
    ''' </summary>
    Private Sub DgvStatusmeldungen_initialisieren()

        DgvStatusmeldungen.DataSource = Nothing
        Statusmeldungen_aktiv_laden()

        Dim cellstyle = New DataGridViewCellStyle
        Try
            With cellstyle
                .BackColor = Color.Beige
                .Font = New Font("Tahoma", 8, FontStyle.Bold)
            End With
            With DgvStatusmeldungen
                .DataSource = tblStatusmldg
                .ColumnHeadersDefaultCellStyle = cellstyle

                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                .AllowUserToResizeColumns = True
                .RowHeadersVisible = False
                .AllowUserToResizeRows = True
                .AllowUserToDeleteRows = False
                .AllowUserToAddRows = False
                .RowsDefaultCellStyle.BackColor = Color.Bisque
                .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
                .RowsDefaultCellStyle.SelectionBackColor = Color.Red
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                Try
                    .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                Catch ex As Exception
                End Try

                ' If the load failed and the table has no columns, this indexing throws and the
                ' outer Catch ends the setup silently, leaving the grid bound but unstyled.
                .Columns(0).Visible = False
                .Columns(1).Visible = True
                .Columns(1).HeaderText = "Meldungstext"
                .ClearSelection()
            End With
        Catch ex As Exception
        End Try


    End Sub
    ''' <summary>
    ''' Keeps strTbxTel1 as a ready-to-concatenate SQL literal with doubled quotes, and switches the
    ''' indicator image between green and red. The length check uses the untrimmed text, so input of
    ''' spaces only counts as filled and yields two quotes; " 12 " becomes '12'.
    ''' </summary>
    Private Sub TbxTel1_TextChanged(sender As Object, e As EventArgs) Handles TbxTel1.TextChanged
        If sender.Text.Length > 0 Then
            Label50.Image = My.Resources.BtnGreen
            strTbxTel1 = "'" & TbxTel1.Text.Trim.Replace("'", "''") & "'"
        Else
            Label50.Image = My.Resources.BtnRed
            ' An empty box falls back to strkAString instead of a quoted literal.
            strTbxTel1 = strkAString
        End If

    End Sub
    ''' <summary>
    ''' Same literal building for the location box; any text also hides the LbxPLZOrte list.
    ''' </summary>
    Private Sub TxtOrtMA_TextChanged(sender As Object, e As EventArgs) Handles TbxOrtMA.TextChanged
        If sender.Text.length > 0 Then
            strTbxOrtMA = "'" & TbxOrtMA.Text.Trim.Replace("'", "''") & "'"
            'ListBox unsichtbar machen
            LbxPLZOrte.Hide()
        Else
            strTbxOrtMA = strkAString
        End If
    End Sub
    ''' <summary>
    ''' Same literal building for the function box, with strkAString when it is empty.
    ''' </summary>
    Private Sub TxtFunktionMA_TextChanged(sender As Object, e As EventArgs) Handles TbxFunktionMA.TextChanged
        If sender.Text.length > 0 Then
            strTbxFunktionMA = "'" & TbxFunktionMA.Text.Trim.Replace("'", "''") & "'"
        Else
            strTbxFunktionMA = strkAString
        End If
    End Sub

    ''' <summary>
    ''' This box raises WPF key events, so the WPF Key enum is used; Escape saves the status message
    ''' through Button11.
    ''' </summary>
    Private Sub TbxStatusmldgWPF_KeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs) Handles TbxStatusmldgWPF.KeyDown
        If e.Key = System.Windows.Input.Key.Escape Then
            Button11.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Escape in this WPF box triggers the text block save button.
    ''' </summary>
    Private Sub TbxTextWPF_KeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs) Handles TbxTextWPF.KeyDown
        If e.Key = System.Windows.Input.Key.Escape Then
            BtnTextbausteinSpeichern.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Enter in this Windows Forms box triggers BtnKwÄndern.
    ''' </summary>
    Private Sub TbxNeuesKw2_KeyDown(sender As Object, e As KeyEventArgs) Handles TbxNeuesKw2.KeyDown
        If e.KeyCode = Keys.Enter Then
            BtnKwÄndern.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the mail box triggers BtnKwSpeichern.
    ''' </summary>
    Private Sub TbxMail_KeyDown(sender As Object, e As KeyEventArgs) Handles TbxMail.KeyDown
        If e.KeyCode = Keys.Enter Then
            BtnKwSpeichern.PerformClick()
        End If
    End Sub
End Class
