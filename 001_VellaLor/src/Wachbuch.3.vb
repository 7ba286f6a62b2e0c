' Narrows the contact and special-access tables to one customer number and binds and styles their
' grids, and loads that customer's object infos from the Firebird database into a list box; these
' steps all run in RowFilter_setzen. Event handlers for the entry text box, the customer text box
' and the reset radio button show, hide and reset the customer-selection controls around those
' grids. Form-level fields such as dvKundenKontakt, intKdNrWachbuch, strText and intRow are
' written here and shared with the rest of the partial class. Option Compare Text makes string
' comparisons with = and < in this file case-insensitive.
Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

Partial Friend Class Wachbuch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so the Handles clause of TbxTEXTNeu_TextChanged can attach to its
    ''' TextChanged event.
    ''' </summary>
    Private WithEvents TbxTEXTNeu As System.Windows.Controls.TextBox

    ''' <summary>
    ''' Three independent Try blocks run in order: contacts grid, object-info list, special-access
    ''' grid. With blFilter False the contacts grid stays bound as before, the list box gets the
    ''' not-unique message and the Sub returns before the special-access grid is touched. Errors in
    ''' the first and third blocks are swallowed silently.
    ''' </summary>
    Private Sub RowFilter_setzen(ByVal blFilter As Boolean, ByVal KdNr As String)
        ' Filter expression shared by DataView.RowFilter and DataTable.Select; doubling quotes
        ' keeps the literal intact, e.g. KdNr O'X gives CUSTOMER_NR = 'O''X'. The If guard keeps a
        ' Nothing KdNr from throwing on Replace.
        Dim strFilter As String = "CUSTOMER_NR = '" & If(KdNr, String.Empty).Replace("'", "''") & "'"
        Dim RowsFound() As DataRow

        'Filter Datagrid Kundenkontakte
        Try
            ' dvKundenKontakt is a form field; it ends as Nothing whenever the contacts grid is
            ' not rebound.
            dvKundenKontakt = New DataView(tblKundenKontakte)

            ' The filter is applied only when exactly one customer row is selected; with zero or
            ' several the view is dropped and the grid keeps its previous source.
            If blFilter Then
                'Filter einsetzen
                If intCountSelectedRowsKundenbezug = 1 Then
                    dvKundenKontakt.RowFilter = strFilter
                Else
                    dvKundenKontakt = Nothing
                End If
            Else
                'kein Filter
                dvKundenKontakt = Nothing
                Exit Try
            End If

            If dvKundenKontakt IsNot Nothing Then
                'It's filtered
                If dvKundenKontakt.Count = 0 Then
                    'filter ohne Ergebnis
                    DgvKundenKontakt.DataSource = Nothing
                    ' An empty result clears the grid and skips the rebind, so intKdNrWachbuch
                    ' keeps its old value.
                    Exit Try
                Else
                    'filter mit Daten
                End If
            Else
                'Kein Filter
                Exit Try
            End If

            ' Styling is reapplied on every rebind. The fixed column indexes need at least nine
            ' columns in the view; with fewer, Columns(n) throws after DataSource is already set,
            ' the catch swallows it and intKdNrWachbuch is not updated.
            With DgvKundenKontakt
                'DGV neu aufbauen
                .DataSource = dvKundenKontakt

                'Grunddesign des Datagrids einstellen
                .BorderStyle = BorderStyle.Fixed3D
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .RowsDefaultCellStyle.BackColor = Color.Bisque
                .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
                .RowsDefaultCellStyle.SelectionBackColor = Color.Fuchsia
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' Single-cell, single selection here, unlike the full-row multi-select used for
                ' the special-access grid.
                .SelectionMode = DataGridViewSelectionMode.CellSelect
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .MultiSelect = False
                .RowHeadersVisible = False
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True

                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells

                .CellBorderStyle = DataGridViewCellBorderStyle.Sunken

                .Columns(0).Visible = False
                .Columns(1).Visible = False
                .Columns(2).Visible = True
                .Columns(2).HeaderText = "Name"
                .Columns(3).Visible = True
                .Columns(3).HeaderText = "Vorname"
                .Columns(4).Visible = True
                .Columns(4).HeaderText = "Telefon"
                .Columns(5).Visible = True
                .Columns(5).HeaderText = "E-Mail"
                .Columns(6).Visible = False
                .Columns(7).Visible = False
                .Columns(8).Visible = False

                .ClearSelection()
                .EndEdit()
            End With

            ' intKdNrWachbuch is updated only when
            ' contacts were shown for KdNr.
            intKdNrWachbuch = KdNr
        Catch ex As Exception
        End Try

        'Filter Ausgabe Objektinfo
        RowsFound = Nothing
        Try
            If blFilter Then
                'Kundenfilter gefunden
                Dim tblObjInfos As New DataTable
                ' The parameter keeps KdNr out of the SQL text; FbDaCUST_OBJ_INFOS is replaced on
                ' every call.
                sql = "SELECT * FROM OBJ_INFOS WHERE CUSTOMER_NR = @KdNr ORDER BY TXT ASC"
                FbDaCUST_OBJ_INFOS = New FbDataAdapter(sql, FbCn)
                FbDaCUST_OBJ_INFOS.SelectCommand.Parameters.AddWithValue("@KdNr", KdNr)
                ' A failed query is passed on and its message is shown in the list.
                FbDaCUST_OBJ_INFOS.Fill(tblObjInfos)
                ' The query already restricts CUSTOMER_NR, so this Select result only chooses
                ' between the two branches below; the loop lists every row of tblObjInfos, not
                ' RowsFound.
                RowsFound = tblObjInfos.Select(strFilter)
                If RowsFound.Length > 0 Then
                    With LbxObjInfos
                        .Items.Clear()
                        .BeginUpdate()
                        For i = 0 To tblObjInfos.Rows.Count - 1 'rows gefüllt?
                            ' Column index 2 of each row is listed, in the ORDER BY TXT order of
                            ' the query.
                            .Items.Add(tblObjInfos.Rows(i).Item(2).ToString)
                        Next
                        .EndUpdate()
                    End With
                Else
                    With LbxObjInfos
                        .Items.Clear()
                        .BeginUpdate()
                        .Items.Add("Keine Objekt-Informationen")
                        .EndUpdate()
                    End With
                End If

            Else
                'Kundenfilter nicht gefunden
                With LbxObjInfos
                    ' Reached whenever blFilter is False, regardless of how many customers are
                    ' selected.
                    .Items.Clear()
                    .BeginUpdate()
                    .Items.Add("Kundenauswahl nicht eindeutig")
                    .EndUpdate()
                End With
            End If
        Catch ex As Exception
            LbxObjInfos.Items.Clear()
            LbxObjInfos.Items.Add(ex.Message)
        End Try

        'Filter Sonderzutritt
        Try
            Dim dvSonderzutritt As New DataView(tblSonderzutritt)

            If blFilter Then
                'Filter einsetzen
                dvSonderzutritt.RowFilter = strFilter
            Else
                'kein Filter
                dvSonderzutritt = Nothing
                ' Return leaves the whole Sub; as this is the last block nothing else is skipped,
                ' and DgvSonderzutritt keeps its previous source.
                Return
            End If
            Try
                ' A failure reading Count is ignored by this inner Try and the code goes on to
                ' bind the view.
                If dvSonderzutritt.Count = 0 Then
                    'filter ohne Ergebnis
                    DgvSonderzutritt.DataSource = Nothing
                    Return
                Else
                    'filter mit Daten
                End If
            Catch ex As Exception
            End Try

            With DgvSonderzutritt
                'DGV neu aufbauen
                .DataSource = dvSonderzutritt

                'Grunddesign des Datagrids einstellen
                .BorderStyle = BorderStyle.Fixed3D
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .RowsDefaultCellStyle.BackColor = Color.Bisque
                .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
                .RowsDefaultCellStyle.SelectionBackColor = Color.Fuchsia
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' Full-row, multi-row selection, unlike the contacts grid's single-cell mode.
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .MultiSelect = True
                .RowHeadersVisible = False
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                .CellBorderStyle = DataGridViewCellBorderStyle.Sunken

                .Columns(0).Visible = False
                .Columns(1).Visible = False
                .Columns(2).Visible = True
                .Columns(2).HeaderText = "Name"
                .Columns(3).Visible = True
                .Columns(3).HeaderText = "Vorname"
                .Columns(4).Visible = True
                .Columns(4).HeaderText = "Passwort"
                ' Every column from index 5 on is hidden whatever their number, so this grid needs
                ' only five columns; with exactly five the loop does nothing.
                For i = 5 To .Columns.Count - 1
                    .Columns(i).Visible = False
                Next

                .ClearSelection()
                .EndEdit()
            End With

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the form is first shown; after the form-wide colour routine, the split containers,
    ''' the first panel and two grids are given colorBackground directly.
    ''' </summary>
    Private Sub Wachbuch_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        'Hintergrund anpassen
        Call HintergrundFarbe_anpassen(Me)
        SplitContainerEbene1.BackColor = colorBackground
        SplitContainerEbene2.BackColor = colorBackground
        SplitContainerEbene3.BackColor = colorBackground
        SplitContainerEbene4.BackColor = colorBackground
        SplitContainerEbene1.Panel1.BackColor = colorBackground
        DgvGuardBook.BackgroundColor = colorBackground
        DgvKdÜbersicht.BackgroundColor = colorBackground

    End Sub

    ''' <summary>
    ''' Works as a one-shot reset button: it acts only on becoming checked and unchecks itself
    ''' afterwards, which raises this event again but skips the branch.
    ''' </summary>
    Private Sub RdbtnZurücksetzen_CheckedChanged(sender As Object, e As EventArgs) Handles RdbtnZurücksetzen.CheckedChanged
        If RdbtnZurücksetzen.Checked = True Then
            With DgvKundenBezug
                'Datagridview 1 durchlaufen- ohne colorgrid
                For i = 0 To .Rows.Count - 1 Step 2 'Jede 2. Zeile
                    .Rows(i).DefaultCellStyle.BackColor = Color.Bisque
                    ' Cell 2 is reset separately because a cell-level Style overrides the row's
                    ' DefaultCellStyle, so a colour set on that cell would otherwise remain.
                    .Rows(i).Cells(2).Style.BackColor = Color.Bisque
                Next i
                'Datagridview - ohne colorgrid
                For i = 1 To .Rows.Count - 1 Step 2 'Jede 2. Zeile
                    .Rows(i).DefaultCellStyle.BackColor = Color.Beige
                    .Rows(i).Cells(2).Style.BackColor = Color.Beige
                Next i
                .ClearSelection()
            End With

            'Liste aller Kunden neu erstellen
            Call NeueKundenListenErstellen()
            RdbtnZurücksetzen.Checked = False
            DgvKundenKontakt.DataSource = Nothing
            DgvSonderzutritt.DataSource = Nothing
            TbxSonderzutritt.Text = ""

            Call RdbtnZurücksetzen_Anzeige_prüfen()

        End If

    End Sub

    Private Sub GbxAuswahlKundenBezug_VisibleChanged(sender As Object, e As EventArgs) Handles GbxAuswahlKundenBezug.VisibleChanged
        ' sender is accessed late-bound; showing the group always starts with the reset radio
        ' unchecked, and hiding the group hides the radio too.
        If sender.visible = True Then
            RdbtnZurücksetzen.Checked = False
            RdbtnZurücksetzen.Show()
            sender.enabled = True
        Else
            RdbtnZurücksetzen.Hide()
            sender.enabled = False
        End If
    End Sub

    Private Sub TbxKundenliste_TextChanged(sender As Object, e As EventArgs) Handles TbxKundenliste.TextChanged
        With TbxKundenliste
            'prüfen ob Kunde in Bearbeitung weil ein Kundenname eingegeben ist
            If CDbl(.Text.Length.ToString.Trim) > 0 Then
                ' A comma in the trimmed text shows the not-unique message, e.g. for A, B; without
                ' one the list is simply cleared.
                If .Text.ToString.Trim.Contains(",") Then
                    LbxObjInfos.Items.Clear()
                    LbxObjInfos.BeginUpdate()
                    LbxObjInfos.Items.Add("Kundenauswahl nicht eindeutig")
                    LbxObjInfos.EndUpdate()
                Else
                    LbxObjInfos.Items.Clear()
                End If
            Else
                LbxObjInfos.Items.Clear()
            End If
        End With
    End Sub

    Private Sub TbxTEXTNeu_TextChanged(sender As Object, e As EventArgs) Handles TbxTEXTNeu.TextChanged

        If sender.text.length > 0 Then
            'Text in "strText" speichern und Steuerelemente anzeigen
            strText = "'" & Me.TbxTEXTNeu.Text.Trim.Replace("'", "''") & "'"
            BtnSave.Visible = True
            GbxAuswahlKundenBezug.Visible = True
            GbxKundenBezug.Visible = True
            GbxAuswahlKundenBezug.Enabled = True

            'Prüfen ob Radiobuttons gesetzt wurden
            DgvKundenBezug.ClearSelection()
            ' GbxKundenBezug is hidden only when the no-customer option alone is checked.
            If RdbtnEinzelneKunden.Checked = False And RdbtnAlleKunden.Checked = False And RdbtnKeinenKunden.Checked = True Then
                'alle zurücksetzen => keine Zuordnung
                GbxKundenBezug.Visible = False
            Else
                GbxKundenBezug.Visible = True
            End If

            ' The customer list is rebuilt on every change while the text is non-empty.
            Call NeueKundenListenErstellen()

            ' Only for the first character (length counts untrimmed text, so a single space
            ' qualifies) is the group visibility recomputed and the single-customer option forced.
            If sender.text.length = 1 Then
                GbxKundenBezug.Hide()
                If RdbtnKeinenKunden.Checked = True Then
                    Call NeueKundenListenErstellen()
                    GbxKundenBezug.Hide()
                Else
                    GbxKundenBezug.Show()
                End If

                ' Setting False then True guarantees a Checked change, and so its CheckedChanged
                ' handling, even if the option was already checked.
                RdbtnEinzelneKunden.Checked = False
                RdbtnEinzelneKunden.Checked = True
            End If
            'Hinweis: Klick auf → löst Checked aus
        Else
            BtnSave.Visible = False

            strText = "NULL"
            GbxAuswahlKundenBezug.Visible = False
            GbxKundenBezug.Visible = False

        End If
    End Sub

    Private Sub DgvGuardBook_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DgvGuardBook.CellMouseMove
        ' RowIndex is -1 over the column header row, so intRow can hold -1.
        intRow = e.RowIndex
    End Sub

    Private Sub ToolStripButton2_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        ' An already visible Alarmwächter is maximized rather than shown again; otherwise Show
        ' opens it in its current window state.
        If Alarmwächter.Visible Then
            Alarmwächter.WindowState = FormWindowState.Maximized
        Else
            Alarmwächter.Show()
        End If
    End Sub

End Class
