' Event handlers for the Wachbuch form: toolbar buttons, workstation check boxes and the
' customer-scope radio buttons with the customer grid. The toolbar opens a map search in the
' browser, reloads the to-do list, or opens the evaluation dialog. Each workstation box writes its
' number 1–3 to WORK_STATION_DEF for this device, then sets intArbeitsplatz and rebuilds the
' customer grid. In DgvKundenBezug, a row counts as picked when its cell 2 background is red.
' TbxKundenliste holds the picked rows' cell 13 values joined by commas,
' intCountSelectedRowsKundenbezug counts them, and blFiltersetzen tells RowFilter_setzen whether
' exactly one value is listed. Option Compare Text makes the string comparisons in this file
' case-insensitive.
Option Compare Text
Imports System.Text
Partial Class Wachbuch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a map query from fixed address parts and a country picked from the installed UI
    ''' culture, then opens it. An empty second part still gets its ",+" separator, so the query
    ''' shows two separators in a row.
    ''' </summary>
    Private Sub TSBGoogleMaps_Click(sender As Object, e As EventArgs) Handles TSBGoogleMaps.Click

        ' The network check comes before the cursor change, so leaving early never leaves the busy
        ' cursor showing.
        If Not Netzwerkverbindung() Then MsgBox(mldgKeinNetzwerk) : Exit Sub

        Cursor = Cursors.AppStarting
        '1. Adresse
        Dim GMapsAdresse1 As String
        GMapsAdresse1 = "Musterweg 1"
        '2. Adresse
        Dim GMapsAdresse2 As String
        GMapsAdresse2 = String.Empty
        '3. Adresse
        Dim GMapsAdresse3 As String
        GMapsAdresse3 = "Beispielstadt"
        '4. Land
        Dim GMapsLand As String
        GMapsLand = String.Empty
        'Logik
        Dim sbUrl As New StringBuilder
        Try
            sbUrl.Append("http://maps.google.com/maps?q=")
            sbUrl.Append(GMapsAdresse1 & ",+")
            sbUrl.Append(GMapsAdresse2 & ",+")
            sbUrl.Append(GMapsAdresse3 & ",+")
            ' Example: culture "de-AT" appends Österreich, so the URL ends
            ' "+Österreich&iwloc=pause1". "de-DE" and every other culture append Deutschland.
            Select Case My.Computer.Info.InstalledUICulture.ToString
                Case "de-DE"
                    GMapsLand = "Deutschland"
                Case "de-AT"
                    GMapsLand = "Österreich"
                Case Else
                    GMapsLand = "Deutschland"
            End Select
            sbUrl.Append(GMapsLand)
            sbUrl.Append("&iwloc=pause1")

            ' Process.Start receives the whole URL string. Any error it raises is caught below and
            ' shown in a message box.
            Process.Start(sbUrl.ToString)
            Cursor = Cursors.Default
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' This runs after the Try block on both paths, so the cursor is restored even when
        ' building or starting the URL failed.
        Cursor = Cursors.Default

    End Sub

    Private Sub TSBAuftragslisteNeuLaden_Click(sender As Object, e As EventArgs) Handles TSBAuftragslisteNeuLaden.Click
        ' Rebuilds the to-do list on demand.
        Call Liste_ToDo_initialisieren()
    End Sub

    ''' <summary>
    ''' Click fires after the box has toggled, so Checked already holds the new state. Unchecking a
    ''' box writes nothing and leaves intArbeitsplatz as it was.
    ''' </summary>
    Private Sub ChBx1_Click(sender As Object, e As EventArgs) Handles ChBx1.Click
        ' sender is typed Object, so Checked is resolved late-bound at run time.
        If sender.Checked = True Then
            ' Only enabled boxes are cleared, which keeps the three boxes mutually exclusive among
            ' the usable ones.
            If Me.ChBx2.Enabled = True Then Me.ChBx2.Checked = False
            If Me.ChBx3.Enabled = True Then Me.ChBx3.Checked = False
            ' Only the row for this device's first address gets the station number.
            ' intArbeitsplatz and the customer grid change only after the update succeeds. A
            ' failure is reported, unchecks this box and keeps the old number.
            sql = "UPDATE WORK_STATION_DEF SET WORK_STAT_NB = 1 WHERE DEVICE_IP = @DEVICE_IP"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Fbcmd.Parameters.AddWithValue("@DEVICE_IP", Addresslist(0).ToString)
            Try
                Fbcmd.ExecuteNonQuery()
                intArbeitsplatz = 1
                Call DgvKundenBezug_Initialize(intArbeitsplatz)
            Catch ex As Exception
                sender.Checked = False
                ' The other boxes are set back from the unchanged intArbeitsplatz. Example: if it
                ' was 3, ChBx3 is checked again.
                If Me.ChBx2.Enabled = True Then Me.ChBx2.Checked = (intArbeitsplatz = 2)
                If Me.ChBx3.Enabled = True Then Me.ChBx3.Checked = (intArbeitsplatz = 3)
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Same flow as ChBx1_Click, with station number 2.
    ''' </summary>
    Private Sub ChBx2_Click(sender As Object, e As EventArgs) Handles ChBx2.Click
        If sender.Checked = True Then
            If Me.ChBx1.Enabled = True Then Me.ChBx1.Checked = False
            If Me.ChBx3.Enabled = True Then Me.ChBx3.Checked = False
            sql = "UPDATE WORK_STATION_DEF SET WORK_STAT_NB = 2 WHERE DEVICE_IP = @DEVICE_IP"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Fbcmd.Parameters.AddWithValue("@DEVICE_IP", Addresslist(0).ToString)
            Try
                Fbcmd.ExecuteNonQuery()
                intArbeitsplatz = 2
                Call DgvKundenBezug_Initialize(intArbeitsplatz)
            Catch ex As Exception
                sender.Checked = False
                If Me.ChBx1.Enabled = True Then Me.ChBx1.Checked = (intArbeitsplatz = 1)
                If Me.ChBx3.Enabled = True Then Me.ChBx3.Checked = (intArbeitsplatz = 3)
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Station 3 takes over all customers. Before writing, it counts the stations that are still
    ''' open.
    ''' </summary>
    Private Sub ChBx3_Click(sender As Object, e As EventArgs) Handles ChBx3.Click
        If sender.Checked = True Then
            Dim tblArbeitsplätze As New DataTable
            ' A row with ENDE NULL is taken to be a station that has not closed.
            sql = "SELECT WORK_STAT_NB FROM WORK_STATION_DEF WHERE ENDE IS NULL"
            FbDa = New FirebirdSql.Data.FirebirdClient.FbDataAdapter(sql, FbCn)
            Try
                FbDa.Fill(tblArbeitsplätze)
            Catch ex As Exception
                sender.Checked = False
                MsgBox(ex.Message)
                Exit Sub
            End Try
            ' Two stations without an end time means another station is still open, so taking over
            ' all customers needs confirmation. If the query fails, the error is shown and this box
            ' is unchecked again.
            If tblArbeitsplätze.Rows.Count = 2 Then
                ' Only a count of exactly 2 asks for confirmation. Any other count goes straight
                ' on. Yes is the default button.
                If MessageBox.Show("Wenn Sie die Überwachung aller Arbeitsplätze übernehmen wollen," & vbNewLine _
                                   & "muss der andere Arbeitsplatz das Wachbuch schliessen" & vbNewLine _
                                   & vbNewLine _
                                   & "Wollen Sie fortfahren?",
                                    "Vorsicht",
                                    MessageBoxButtons.YesNo,
                                    MessageBoxIcon.Exclamation,
                                    MessageBoxDefaultButton.Button1,
                                    MessageBoxOptions.DefaultDesktopOnly,
                                    False) = DialogResult.No Then
                    ' Declining restores every box from the current intArbeitsplatz and writes
                    ' nothing.
                    sender.Checked = False
                    If Me.ChBx1.Enabled = True Then Me.ChBx1.Checked = (intArbeitsplatz = 1)
                    If Me.ChBx2.Enabled = True Then Me.ChBx2.Checked = (intArbeitsplatz = 2)
                    Exit Sub
                End If
            End If

            ' The other boxes are cleared only after the confirmation, so cancelling leaves them
            ' as they were.
            If Me.ChBx1.Enabled = True Then Me.ChBx1.Checked = False
            If Me.ChBx2.Enabled = True Then Me.ChBx2.Checked = False

            sql = "UPDATE WORK_STATION_DEF SET WORK_STAT_NB = 3 WHERE DEVICE_IP = @DEVICE_IP"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Fbcmd.Parameters.AddWithValue("@DEVICE_IP", Addresslist(0).ToString)
            Try
                Fbcmd.ExecuteNonQuery()
                ' intArbeitsplatz changes only once the update has succeeded, which the rollback
                ' in the Catch relies on.
                intArbeitsplatz = 3
                Call DgvKundenBezug_Initialize(intArbeitsplatz)
            Catch ex As Exception
                sender.Checked = False
                If Me.ChBx1.Enabled = True Then Me.ChBx1.Checked = (intArbeitsplatz = 1)
                If Me.ChBx2.Enabled = True Then Me.ChBx2.Checked = (intArbeitsplatz = 2)
                MsgBox(ex.Message)
            End Try
        End If
    End Sub


    Private Sub TSBDruck_Click(sender As Object, e As EventArgs) Handles TSBDruck.Click
        ' TopMost is turned off so the modal evaluation dialog can appear above this form.
        Me.TopMost = False
        ' Each click creates a new dialog instance and stores it in the form field. Exceptions
        ' from showing it are swallowed.
        _frmLagemldgAuswertung = New frmWachbuchAuswertung("Einsatzdokumentation")
        Try
            _frmLagemldgAuswertung.Focus()
            _frmLagemldgAuswertung.ShowDialog()
        Catch ex As Exception
        End Try
    End Sub


    Private Sub RdbtnKeinenKunden_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RdbtnKeinenKunden.CheckedChanged
        ' CheckedChanged fires for the button being unchecked as well, so only the newly checked
        ' button continues.
        If sender.checked = False Then Exit Sub

        ' With no customer scope, the list is emptied, the filter flag is set, and both the group
        ' box and the reset button are hidden.
        Me.RdbtnZurücksetzen.Hide()
        NeueKundenListenErstellen()
        GbxKundenBezug.Hide()

    End Sub
    ''' <summary>
    ''' Switches to picking single customers. It removes every existing mark so the user starts from
    ''' an empty pick.
    ''' </summary>
    Private Sub RdbtnEinzelneKunden_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RdbtnEinzelneKunden.CheckedChanged
        If sender.checked = False Then Exit Sub

        Me.LbxObjInfos.Items.Clear()
        NeueKundenListenErstellen()
        GbxKundenBezug.Show()
        'aktuell markierte Rows loslassen - zurück zu ROwDefaultCellstyle
        With Me.DgvKundenBezug
            For i = 0 To .Rows.Count - 1
                ' Cell 3's background serves as the unmarked reference colour. Cell 2 and any red
                ' row style are set back to it.
                .Rows(i).Cells(2).Style.BackColor = .Rows(i).Cells(3).Style.BackColor
                If .Rows(i).DefaultCellStyle.BackColor = Color.Red Then .Rows(i).DefaultCellStyle.BackColor = .Rows(i).Cells(3).Style.BackColor
            Next
            .ClearSelection()
        End With
        ' The counter is reset to match the marks just removed.
        intCountSelectedRowsKundenbezug = 0

        ' - - - K O N T A K T - - -
        With Me.DgvKundenKontakt
            ' The contact grid is detached from its data. It is set up as read-only and
            ' single-cell-select, while the special-access grid below allows multi-row selection.
            .DataSource = Nothing
            .BorderStyle = BorderStyle.Fixed3D
            ' Disable user additions to the table.
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
            .RowsDefaultCellStyle.SelectionBackColor = Color.Fuchsia
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .MultiSelect = False
            .RowHeadersVisible = False
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            .CellBorderStyle = DataGridViewCellBorderStyle.Sunken
        End With

        ' - - - S O N D E R Z U T R I T T - - -
        With Me.DgvSonderzutritt
            .DataSource = Nothing
            .BorderStyle = BorderStyle.Fixed3D
            ' Disable user additions to the table.
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
            .RowsDefaultCellStyle.SelectionBackColor = Color.Fuchsia
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .MultiSelect = True
            .RowHeadersVisible = False
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            .CellBorderStyle = DataGridViewCellBorderStyle.Sunken
        End With

        ' Once all marks are removed, this check hides the reset button.
        RdbtnZurücksetzen_Anzeige_prüfen()

    End Sub
    ''' <summary>
    ''' Marks every customer row red and lists all cell 13 values. Example: three rows holding A, B
    ''' and C give "A,B,C".
    ''' </summary>
    Private Sub RdbtnAlleKunden_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RdbtnAlleKunden.CheckedChanged
        If sender.checked = False Then Exit Sub

        Me.LbxObjInfos.Items.Clear()
        TbxKundenliste.Text = ""
        Me.DgvKundenBezug.ClearSelection()
        Me.GbxKundenBezug.Show()

        If Me.DgvKundenBezug Is Nothing Then
            MsgBox("Die Datenbank enthält keine Kunden")
            Exit Sub
        End If
        ' An empty grid ends the handler with a message, before any marking.
        If Me.DgvKundenBezug.Rows.Count = 0 Then
            MsgBox("Die Datenbank enthält keine Kunden")
            Exit Sub
        End If

        Select Case Me.DgvKundenBezug.Rows.Count
            Case 0
                Exit Sub
            Case 1
                TbxKundenliste.Text = TbxKundenliste.Text & Me.DgvKundenBezug.Rows.Item(0).Cells.Item(13).Value.ToString
                Me.DgvKundenBezug.Rows(0).Cells(2).Style.BackColor = Color.Red
            Case Else
                ' If any cell 13 value cannot be read, the exception is swallowed, so both the
                ' list and the red marks stop at that row.
                Try
                    TbxKundenliste.Text = TbxKundenliste.Text & Me.DgvKundenBezug.Rows.Item(0).Cells.Item(13).Value.ToString
                    Me.DgvKundenBezug.Rows(0).Cells(2).Style.BackColor = Color.Red
                    For i = 1 To Me.DgvKundenBezug.Rows.Count - 1
                        TbxKundenliste.Text = TbxKundenliste.Text & "," & Me.DgvKundenBezug.Rows.Item(i).Cells.Item(13).Value.ToString
                        Me.DgvKundenBezug.Rows(i).Cells(2).Style.BackColor = Color.Red
                    Next
                Catch ex As Exception
                End Try
        End Select

        ' - - - K O N T A K T - - -
        intCountSelectedRowsKundenbezug = 0
        ' The counter is rebuilt from the cell colours, so it matches however many rows the loop
        ' above managed to mark.
        For i = 0 To Me.DgvKundenBezug.Rows.Count - 1
            If Me.DgvKundenBezug.Rows(i).Cells(2).Style.BackColor = Color.Red Then intCountSelectedRowsKundenbezug += 1
        Next
        With Me.DgvKundenKontakt
            .DataSource = Nothing
            .BorderStyle = BorderStyle.Fixed3D
            ' Disable user additions to the table.
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
            .RowsDefaultCellStyle.SelectionBackColor = Color.Fuchsia
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .MultiSelect = False
            .RowHeadersVisible = False
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            .CellBorderStyle = DataGridViewCellBorderStyle.Sunken
        End With

        ' - - - S O N D E R Z U T R I T T - - -
        With Me.DgvSonderzutritt
            .DataSource = Nothing
            .BorderStyle = BorderStyle.Fixed3D
            ' Disable user additions to the table.
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
            .RowsDefaultCellStyle.SelectionBackColor = Color.Fuchsia
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .MultiSelect = True
            .RowHeadersVisible = False
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            .CellBorderStyle = DataGridViewCellBorderStyle.Sunken
        End With

        ' With rows marked, this check shows the reset button.
        RdbtnZurücksetzen_Anzeige_prüfen()

    End Sub
    ''' <summary>
    ''' Empties the list and sets blFiltersetzen, so the next pick starts as a single-value filter.
    ''' </summary>
    Private Sub NeueKundenListenErstellen()
        TbxKundenliste.Text = ""    'Text löschen
        blFiltersetzen = True
    End Sub
    ''' <summary>
    ''' Toggles the mark on the clicked customer row. It then rebuilds the list from all marked rows
    ''' and applies the row filter.
    ''' </summary>
    Private Sub DgvKundenBezug_CellMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DgvKundenBezug.CellMouseClick
        ' A click that leaves no row selected does nothing.
        If DgvKundenBezug.SelectedRows.Count = 0 Then Exit Sub
        DgvKundenBezug.ClearSelection()
        With Me.DgvKundenBezug
            If blNeuerEinsatz = True Then
                ' For a new operation, a second pick is refused once the list already holds an
                ' entry.
                If TbxKundenliste.Text.Length > 0 Then
                    MsgBox("Nur ein Kundenbezug möglich")
                    Exit Sub
                End If
            End If
            Try
                'aktuelle Row ist die geclickte
                intRowKundenbezug = e.RowIndex

                ' A header click gives RowIndex -1 and ends the handler here.
                If intRowKundenbezug < 0 Then Exit Sub  ' Kopfzeile (Spaltenname)
            Catch ex As Exception
            End Try

            ' A red cell 2 means the row was already picked, so this click unmarks it and
            ' decrements the counter.
            If .Rows(intRowKundenbezug).Cells(2).Style.BackColor = Color.Red Then
                intCountSelectedRowsKundenbezug -= 1
                .Rows(intRowKundenbezug).Cells(2).Style.BackColor = .Rows(intRowKundenbezug).Cells(3).Style.BackColor
                blFiltersetzen = False

                .Rows.Item(e.RowIndex).Selected = False
                Try
                    ' Gives the row the opposite of its neighbour's colour to keep the
                    ' alternation. Example: if row 1 is Bisque, row 0 becomes Beige. If row 0 is
                    ' the only row, Rows(1) throws and the row turns White.
                    If e.RowIndex = 0 Then
                        If .Rows.Item(e.RowIndex + 1).DefaultCellStyle.BackColor = Color.Bisque Then
                            .Rows.Item(e.RowIndex).DefaultCellStyle.BackColor = Color.Beige
                        Else : .Rows.Item(e.RowIndex).DefaultCellStyle.BackColor = Color.Bisque
                        End If
                    ElseIf e.RowIndex > 0 Then
                        If .Rows.Item(e.RowIndex - 1).DefaultCellStyle.BackColor = Color.Bisque Then
                            .Rows.Item(e.RowIndex).DefaultCellStyle.BackColor = Color.Beige
                        Else : .Rows.Item(e.RowIndex).DefaultCellStyle.BackColor = Color.Bisque
                        End If
                    End If
                Catch ex As Exception
                    .Rows.Item(e.RowIndex).DefaultCellStyle.BackColor = Color.White
                End Try
            Else
                ' Marking colours cell 2 and the whole row red. Once more than one row is picked,
                ' single-value filtering is switched off.
                .Rows(intRowKundenbezug).Cells(2).Style.BackColor = Color.Red
                intCountSelectedRowsKundenbezug += 1
                If intCountSelectedRowsKundenbezug > 1 Then blFiltersetzen = False
                .Rows.Item(e.RowIndex).Selected = True
                .Rows.Item(e.RowIndex).DefaultCellStyle.BackColor = Color.Red
            End If
            'Kundenliste aufbauen
            If intCountSelectedRowsKundenbezug = 0 Then
                TbxKundenliste.Text = ""
            Else
                TbxKundenliste.Text = ""
                For i = 0 To .Rows.Count - 1
                    If .Rows.Item(i).Cells(2).Style.BackColor = Color.Red Then
                        If TbxKundenliste.Text.Trim.Length > 0 Then
                            TbxKundenliste.Text = TbxKundenliste.Text & "," & Me.DgvKundenBezug.Rows.Item(i).Cells.Item(13).Value.ToString
                            blFiltersetzen = False
                        Else
                            TbxKundenliste.Text = Me.DgvKundenBezug.Rows.Item(i).Cells.Item(13).Value.ToString
                            blFiltersetzen = True
                        End If
                    End If
                Next
            End If
            .EndEdit()
        End With
        ' Clears the special-access text, since the customer pick has changed.
        TbxSonderzutritt.Text = ""

        sender.clearselection()

        ' With the flag set, the filter gets the single listed value; otherwise it gets the cell 13
        ' value of the clicked row, together with the flag.
        RowFilter_setzen(blFiltersetzen, If(blFiltersetzen And TbxKundenliste.Text.Length > 0, TbxKundenliste.Text, DgvKundenBezug.Rows.Item(intRowKundenbezug).Cells.Item(13).Value.ToString))
        ' Shows or hides the reset button to match the marks left after this click.
        RdbtnZurücksetzen_Anzeige_prüfen()

    End Sub
    ''' <summary>
    ''' Counts rows marked either by a red row style or a red cell 2. The reset button is shown only
    ''' when at least one row is marked.
    ''' </summary>
    Private Sub RdbtnZurücksetzen_Anzeige_prüfen()
        Dim intZeilen As Integer = 0
        With Me.DgvKundenBezug
            For i = 0 To .Rows.Count - 1
                If (.Rows(i).DefaultCellStyle.BackColor = Color.Red _
                Or .Rows(i).Cells(2).Style.BackColor = Color.Red) Then
                    intZeilen += 1
                End If
            Next
        End With
        If intZeilen > 0 Then Me.RdbtnZurücksetzen.Show() _
            Else Me.RdbtnZurücksetzen.Hide()
    End Sub

End Class
