' Binds customer, text-module, object-info, extra-email and measures data from Firebird-loaded
' tables to grids and list boxes, and writes text modules and the outgoing-mail settings back.
' Loader routines fill form-level tables; the *_Initialize and *_aktualisieren routines bind those
' tables to controls. Selection and radio-button handlers then narrow the views with RowFilter
' strings built from the current customer number. The write handlers share the sql and Fbcmd
' fields and the FbCn connection, stamp PROCESSED_BY with strAngemeldeterNutzer and PROCESSED_AT
' with the current time, and reload the affected list afterwards. Option Compare Text makes the =
' and <> string comparisons in this file case-insensitive.
Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

Partial Public Class FormAdmin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the customer table (argument 3) and wraps it in a new DataView stored in dvKundenL.
    ''' Only columns 2 and 13 stay visible, and column 13 is moved to display first. Columns are
    ''' addressed by position, so the table needs at least 14 columns. With fewer columns,
    ''' Columns(13) throws and the empty Catch skips every setting after that point, including the
    ''' background colour.
    ''' </summary>
    Private Sub DgvKundenLinks_Initialize()
        TblKunden_laden(3)
        dvKundenL = New DataView(tblKunden)
        Try
            With DgvKundenLinks
                .DataSource = dvKundenL
                .BorderStyle = BorderStyle.Fixed3D
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .RowsDefaultCellStyle.BackColor = Color.Bisque
                .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
                .RowsDefaultCellStyle.SelectionBackColor = Color.Red
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .MultiSelect = False
                .RowHeadersVisible = False   'Spalte vor der 1.Spalte nicht zeigen
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                .CellBorderStyle = DataGridViewCellBorderStyle.Sunken
                .Columns(0).Visible = False  'LINK_CUS
                .Columns(1).Visible = False  'LINK_EMS
                .Columns(2).Visible = True  'IPS
                .Columns(2).HeaderText = "Name"
                ' Columns 3 through 12 are hidden as one block.
                For i = 3 To 12
                    .Columns(i).Visible = False  'BRI
                Next
                .Columns(13).Visible = True  'COMMENT
                .Columns(13).HeaderText = "Kunden-Nr."
                .Columns(13).DisplayIndex = 0
                ' Hides every column after 13, however many the loaded table has.
                For i = 14 To (.Columns.Count - 1)
                    .Columns(i).Visible = False  'SQL
                Next
                .EndEdit() 'Spaltenbeschriftung  aktualisiert speichern
                ' No row starts selected, so the right-hand grid keeps its filter until the user
                ' picks a customer.
                .ClearSelection()

                .BackgroundColor = colorBackground
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Filters dvKundenRechts to the customer in the current left-hand row, using the value of cell
    ''' 1 of that row. A value of 4711, for example, gives the filter CUSTOMER_NR = '4711'. The
    ''' handler does nothing while blGeladen is False, so selection events raised during loading and
    ''' binding are ignored. If there is no current cell or the cell is null, the exception is
    ''' swallowed and the previous filter stays in place.
    ''' </summary>
    Private Sub DgvKundenLinks_SelectionChanged(sender As Object, e As EventArgs) Handles DgvKundenLinks.SelectionChanged
        If blGeladen = False Then Exit Sub
        Try
            KdFilter = "CUSTOMER_NR = '" & DgvKundenLinks.Rows(DgvKundenLinks.CurrentCell.RowIndex).Cells(1).Value.ToString & "'"
            dvKundenRechts.RowFilter = KdFilter
            ' The count is taken after the filter is set, so it is the number of rows
            ' DgvKundenRechts shows for this customer.
            TSLAnzahl.Text = "Anzahl der Eintragungen: " & DgvKundenRechts.Rows.Count

        Catch ex As Exception
            'bei Kunden ohne Eigenschaft knallt es
        End Try

    End Sub

    ''' <summary>
    ''' Clears the selection in both grids and sets the right-hand filter to Nothing, which shows
    ''' all rows again; the label then reports the unfiltered count.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        For i = 0 To 1
            Me.DgvKundenLinks.ClearSelection()
            Me.DgvKundenRechts.ClearSelection()
            dvKundenRechts.RowFilter = Nothing
        Next
        TSLAnzahl.Text = "Anzahl der Eintragungen: " & DgvKundenRechts.Rows.Count
    End Sub

    ''' <summary>
    ''' Deselecting the list first means the next save is treated as a new module. Clearing the text
    ''' makes the TextChanged handler disable the save button, and the button is disabled again here
    ''' as well.
    ''' </summary>
    Private Sub BtnBausteinNeu_Click(sender As Object, e As EventArgs) Handles BtnBausteinNeu.Click
        LbxBausteine.SelectedIndex = -1
        With TbxBausteinWPF
            .Text = ""
            .Focus()
            .SelectAll()
        End With
        BtngbxSave5.Enabled = False
    End Sub
    ''' <summary>
    ''' The delete button is shown only while an item is selected; index -1 hides it. The sender is
    ''' used late-bound.
    ''' </summary>
    Private Sub LbxBausteine_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LbxBausteine.SelectedIndexChanged
        If sender.selectedindex = -1 Then
            BtngbxDel6.Hide()
        Else
            BtngbxDel6.Show()
        End If
    End Sub

    Private Sub TbxBausteinWPF_TextChanged(sender As Object, e As EventArgs) Handles TbxBausteinWPF.TextChanged
        ' The length is taken trimmed, as the save handler trims the text.
        If sender.text.ToString().Trim().Length > 0 Then
            BtngbxSave5.Enabled = True
            ' Der Host meldet keine Eingaben (HostTbx..._ChildChanged), darum zeigt das Feld den Schalter
            BtngbxSave5.Show()
        Else
            BtngbxSave5.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Reloads tblCUST_MODULS and binds it to the list through a fresh BindingSource, displaying
    ''' the TEXT column. Setting SelectedIndex to -1 fires the handler that hides the delete button.
    ''' Clearing the editor disables the save button, so the list and the editor return to their
    ''' start state after every save or delete.
    ''' </summary>
    Private Sub CUST_MODULS_aktualisieren()
        TblCUST_MODULS_laden()
        Dim BSbaus As BindingSource
        Dim ssSource As New BindingSource
        ssSource.DataSource = tblCUST_MODULS
        BSbaus = ssSource
        LbxBausteine.DataSource = BSbaus
        LbxBausteine.DisplayMember = "TEXT"
        LbxBausteine.SelectedIndex = -1
        TbxBausteinWPF.Text = ""
    End Sub
    ''' <summary>
    ''' Fills LbxObjInfos with the TXT values of rows whose CUSTOMER_NR equals
    ''' strKundenNrAusgewählt. When no customer is chosen, or no rows match, the list instead shows
    ''' a single placeholder item and the delete button is hidden. In Visual Basic, a string
    ''' compared with = Nothing is also true for an empty string, so an empty customer number takes
    ''' the placeholder path.
    ''' </summary>
    Private Sub CUST_OBJ_INFOS_aktualisieren()
        Try
            If strKundenNrAusgewählt = Nothing Then
                With LbxObjInfos
                    .Items.Clear()
                    ' The placeholder is a real list item, so the list holds one entry even though
                    ' the customer has no info.
                    .BeginUpdate()
                    .Items.Add("Keine Objekt-Informationen")
                    BtngbxDel5.Hide()
                    .EndUpdate()
                End With
                Exit Sub
            End If
            TblCUST_Obj_Infos_laden()
            Dim KdFilter = "CUSTOMER_NR = '" & strKundenNrAusgewählt & "'"
            ' Only rows whose CUSTOMER_NR equals the selected number are selected.
            foundrowsObj_infos = tblCUST_OBJ_INFOS.Select(KdFilter)
            ' For example, two matching rows give two list items, in the order Select returns
            ' them.
            If foundrowsObj_infos.Length > 0 Then
                With LbxObjInfos
                    .Items.Clear()   'die bestehenden Einträge löschen
                    .BeginUpdate()   'Jetzt die Einträge zur Liste hinzufügen
                    For i = 0 To foundrowsObj_infos.Length - 1
                        .Items.Add(foundrowsObj_infos(i).Item("TXT").ToString)
                    Next
                    .EndUpdate()
                End With
            Else
                With LbxObjInfos
                    .Items.Clear()   'die bestehenden Einträge löschen
                    .BeginUpdate()   'Jetzt die Einträge zur Liste hinzufügen
                    .Items.Add("Keine Objekt-Informationen")
                    BtngbxDel5.Hide()
                    .EndUpdate()
                End With
            End If
        Catch ex As Exception
        End Try
        ' These two lines run after the Try even when an exception was swallowed, so the list
        ' always ends deselected and the editor always ends empty.
        LbxObjInfos.SelectedIndex = -1
        TbxObjInfosWPF.Text = ""

    End Sub

    ''' <summary>
    ''' Shows the text of the list item under the mouse pointer as the tooltip of the sender, which
    ''' is used late-bound. IndexFromPoint returns ListBox.NoMatches when the pointer is below the
    ''' last item.
    ''' </summary>
    Private Sub Lbx_setTooltip(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)
        Try
            ' Hole den Index des Elements unter dem Mauszeiger
            Dim index As Integer = sender.IndexFromPoint(e.Location)
            ' Überprüfen Sie, ob ein gültiges Element unter dem Mauszeiger liegt
            If index <> ListBox.NoMatches Then
                ' Überprüfen Sie, ob der Index gültig ist
                If index < sender.Items.Count Then

                    ' The tooltip is set only when the text differs, so repeated mouse moves over
                    ' the same item leave it unchanged.
                    If ToolTip1.GetToolTip(sender) <> sender.Items(index).ToString() Then
                        ToolTip1.SetToolTip(sender, sender.Items(index).ToString())
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern as CUST_OBJ_INFOS_aktualisieren but reads the E_MAIL column. The
    ''' default argument and an explicit empty string both call the loader with "". The row filter
    ''' always uses strKundenNrAusgewählt, not kdNr.
    ''' </summary>
    Private Sub CUST_Zusatz_Emails_aktualisieren(Optional kdNr As String = "")
        Try
            If strKundenNrAusgewählt = Nothing Then
                With LbxEmail
                    .Items.Clear()
                    .BeginUpdate()
                    .Items.Add("Keine Zusatz Email-Adressen")
                    BtngbxDel2.Hide()
                    .EndUpdate()

                End With
                Exit Sub
            End If
            If kdNr = "" Then
                TblCUST_Zusatz_Emails_laden("")
            Else
                TblCUST_Zusatz_Emails_laden(kdNr)
            End If

            Dim KdFilter = "CUSTOMER_NR = '" & strKundenNrAusgewählt & "'"
            foundrowsZusatzEmail = tblCUST_Zusatz_Emails.Select(KdFilter)
            If foundrowsZusatzEmail.Length > 0 Then
                With LbxEmail
                    .Items.Clear()   'die bestehenden Einträge löschen
                    .BeginUpdate()   'Jetzt die Einträge zur Liste hinzufügen
                    For i = 0 To foundrowsZusatzEmail.Length - 1
                        .Items.Add(foundrowsZusatzEmail(i).Item("E_MAIL").ToString)
                    Next
                    .EndUpdate()
                End With
            Else
                With LbxEmail
                    .Items.Clear()   'die bestehenden Einträge löschen
                    .BeginUpdate()   'Jetzt die Einträge zur Liste hinzufügen
                    .Items.Add("Keine Zusatz Email-Adressen")
                    BtngbxDel2.Hide()
                    .EndUpdate()
                End With
            End If
        Catch ex As Exception
        End Try
        ' As in the object-info routine, this runs after any swallowed exception and leaves the
        ' list deselected and the input box empty.
        LbxEmail.SelectedIndex = -1
        TbxCustBasisZusatzemails.Text = ""

    End Sub

    ''' <summary>
    ''' Inserts a new module with MOD_ACTIV = 1 from the trimmed editor text. The text and the user
    ''' are passed as parameters, while the timestamp is written into the SQL as a literal in
    ''' dd.MM.yyyy HH:mm format. A failure is shown in a message box, and the list is reloaded in
    ''' either case.
    ''' </summary>
    Private Sub BtnBausteinSpeichern_Click(sender As Object, e As EventArgs) Handles BtngbxSave5.Click
        strTextTag = TbxBausteinWPF.Text.Trim()
        sql = "INSERT INTO CUST_MODULS (TEXT,MOD_ACTIV,PROCESSED_BY,PROCESSED_AT) VALUES (@TEXT,1,@PROCESSED_BY,'" & Now.ToString("dd.MM.yyyy HH:mm") & "')"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@TEXT", strTextTag)
        Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
        Try
            ' Errors are reported and the list is reloaded either way.
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        CUST_MODULS_aktualisieren()
    End Sub

    ''' <summary>
    ''' Deactivates the module by setting MOD_ACTIV to 0 instead of removing the row. The ID comes
    ''' from column 0 of the table row at the list's SelectedIndex. This relies on the list order
    ''' matching the row order of tblCUST_MODULS, which is bound directly through the BindingSource.
    ''' The delete button is hidden while the index is -1.
    ''' </summary>
    Private Sub BtnBausteinLöschen_Click(sender As Object, e As EventArgs) Handles BtngbxDel6.Click
        sql = "UPDATE CUST_MODULS SET MOD_ACTIV = 0 ,PROCESSED_BY = @PROCESSED_BY,PROCESSED_AT = '" & Now.ToString("dd.MM.yyyy HH:mm") & "' WHERE ID = @ID"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
        Fbcmd.Parameters.AddWithValue("@ID", tblCUST_MODULS.Rows(LbxBausteine.SelectedIndex).Item(0))
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        CUST_MODULS_aktualisieren()
    End Sub

    ''' <summary>
    ''' An empty string converted to Char is the null character, which turns masking off, so a
    ''' checked box shows the password in plain text.
    ''' </summary>
    Private Sub ChBxEmailZeichen_CheckStateChanged(sender As Object, e As EventArgs) Handles ChBxEmailZeichen.CheckStateChanged
        If sender.checked = True Then
            TbxEmail17.PasswordChar = ""
        Else
            TbxEmail17.PasswordChar = "*"
        End If
    End Sub

    ''' <summary>
    ''' Writes the four outgoing-mail fields, each trimmed, into STG_16 to STG_19. The UPDATE has no
    ''' WHERE clause, so it applies to every row of SETTINGS. The confirmation appears only on
    ''' success; errors are silently ignored.
    ''' </summary>
    Private Sub BtnSavePostausgang_Click(sender As Object, e As EventArgs) Handles BtnSavePostausgang.Click
        sql = "UPDATE SETTINGS SET STG_16 = @STG_16,STG_17 = @STG_17,STG_18 = @STG_18,STG_19 = @STG_19,PROCESSED_BY = @PROCESSED_BY,PROCESSED_AT = '" & Now.ToString("dd.MM.yyyy HH:mm") & "'"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@STG_16", TbxEmail16.Text.Trim())
        Fbcmd.Parameters.AddWithValue("@STG_17", TbxEmail17.Text.Trim())
        Fbcmd.Parameters.AddWithValue("@STG_18", TbxEmail18.Text.Trim())
        Fbcmd.Parameters.AddWithValue("@STG_19", TbxEmail19.Text.Trim())
        Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
        Try
            Fbcmd.ExecuteNonQuery()
            MsgBox("Die Speicherung ist durchgeführt") 'Warten, bis Aufforderung durch Bestätigung durch den Nutzer 
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Resets the same four settings to NULL while still recording who made the change and when.
    ''' </summary>
    Private Sub BtnDeletePostausgang_Click(sender As Object, e As EventArgs) Handles BtnDeletePostausgang.Click
        'NULL Werte in die Datenbank senden
        sql = "UPDATE SETTINGS SET STG_16 = NULL, STG_17 = NULL, STG_18 = NULL, STG_19 = NULL, PROCESSED_BY = @PROCESSED_BY,PROCESSED_AT = '" & Now.ToString("dd.MM.yyyy HH:mm") & "'"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
        Try
            Fbcmd.ExecuteNonQuery()
            MsgBox("Die Speicherung ist durchgeführt") 'Warten, bis Aufforderung durch Bestätigung durch den Nutzer 
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Decides which buttons to show by hiding both and then testing all four boxes. Save appears
    ''' when every box has any characters at all; delete appears only when every box has non-blank
    ''' text after trimming. For example, if TbxEmail18 holds only spaces, save is shown and delete
    ''' stays hidden. And evaluates every operand, unlike AndAlso.
    ''' </summary>
    Private Sub TbxEmail16_TextChanged(sender As Object, e As EventArgs) Handles TbxEmail16.TextChanged
        BtnSavePostausgang.Hide()
        BtnDeletePostausgang.Hide()
        If TbxEmail16.Text.Length > 0 And TbxEmail17.Text.Length > 0 And TbxEmail18.Text.Length > 0 And TbxEmail19.Text.Length > 0 Then
            BtnSavePostausgang.Show()
            BtnSavePostausgang.Enabled = True
        Else
            BtnSavePostausgang.Hide()
        End If
        If TbxEmail16.Text.Trim().Length > 0 And TbxEmail17.Text.Trim().Length > 0 And TbxEmail18.Text.Trim().Length > 0 And TbxEmail19.Text.Trim().Length > 0 Then
            BtnSavePostausgang.Show()
            BtnDeletePostausgang.Show()
        End If


    End Sub
    ''' <summary>
    ''' Applies the same rule as the TbxEmail16 handler; only the order of the length tests differs.
    ''' </summary>
    Private Sub TbxEmail17_TextChanged(sender As Object, e As EventArgs) Handles TbxEmail17.TextChanged
        BtnSavePostausgang.Hide()
        BtnDeletePostausgang.Hide()
        If TbxEmail17.Text.Length > 0 And TbxEmail16.Text.Length > 0 And TbxEmail18.Text.Length > 0 And TbxEmail19.Text.Length > 0 Then
            BtnSavePostausgang.Show()
            BtnSavePostausgang.Enabled = True
        Else
            BtnSavePostausgang.Hide()
        End If
        If TbxEmail16.Text.Trim().Length > 0 And TbxEmail17.Text.Trim().Length > 0 And TbxEmail18.Text.Trim().Length > 0 And TbxEmail19.Text.Trim().Length > 0 Then
            BtnSavePostausgang.Show()
            BtnDeletePostausgang.Show()
        End If

    End Sub
    ''' <summary>
    ''' Applies the same rule as the TbxEmail16 handler, re-evaluated whenever this box changes.
    ''' </summary>
    Private Sub TbxEmail18_TextChanged(sender As Object, e As EventArgs) Handles TbxEmail18.TextChanged
        BtnSavePostausgang.Hide()
        BtnDeletePostausgang.Hide()
        If TbxEmail18.Text.Length > 0 And TbxEmail16.Text.Length > 0 And TbxEmail17.Text.Length > 0 And TbxEmail19.Text.Length > 0 Then
            BtnSavePostausgang.Show()
            BtnSavePostausgang.Enabled = True
        Else
            BtnSavePostausgang.Hide()
        End If

        If TbxEmail16.Text.Trim().Length > 0 And TbxEmail17.Text.Trim().Length > 0 And TbxEmail18.Text.Trim().Length > 0 And TbxEmail19.Text.Trim().Length > 0 Then
            BtnSavePostausgang.Show()
            BtnDeletePostausgang.Show()
        End If
    End Sub
    ''' <summary>
    ''' Applies the same rule as the TbxEmail16 handler, re-evaluated whenever this box changes.
    ''' </summary>
    Private Sub TbxEmail19_TextChanged(sender As Object, e As EventArgs) Handles TbxEmail19.TextChanged
        BtnSavePostausgang.Hide()
        BtnDeletePostausgang.Hide()
        If TbxEmail19.Text.Length > 0 And TbxEmail16.Text.Length > 0 And TbxEmail17.Text.Length > 0 And TbxEmail18.Text.Length > 0 Then
            BtnSavePostausgang.Show()
            BtnSavePostausgang.Enabled = True
        Else
            BtnSavePostausgang.Hide()
        End If

        If TbxEmail16.Text.Trim().Length > 0 And TbxEmail17.Text.Trim().Length > 0 And TbxEmail18.Text.Trim().Length > 0 And TbxEmail19.Text.Trim().Length > 0 Then
            BtnSavePostausgang.Show()
            BtnDeletePostausgang.Show()
        End If
    End Sub
    ''' <summary>
    ''' Unlike the text-module editor, this test uses the untrimmed length, so spaces alone enable
    ''' save.
    ''' </summary>
    Private Sub TbxMassnahmeWPF_TextChanged(sender As Object, e As EventArgs) Handles TbxMassnahmeWPF.TextChanged
        'Massnahmen
        If sender.text.length > 0 Then
            BtngbxSave6.Enabled = True
            ' Der Host meldet keine Eingaben (HostTbx..._ChildChanged), darum zeigt das Feld den Schalter
            BtngbxSave6.Show()
            ' Stores the trimmed text already wrapped in single quotes, so "  call police "
            ' becomes 'call police'. Clearing the box does not reset this value, so it keeps the
            ' last non-empty text.
            strAlarmMassnahme = "'" & sender.text.ToString.Trim & "'"
        Else
            BtngbxSave6.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Loads tblMassnahmen and binds a new DataView of it to the grid, showing only column 3 (Art)
    ''' and column 4 (Massnahme). With an empty table the grid is unbound and dvMassnahmen keeps its
    ''' earlier value, which may be Nothing; the radio handlers check for that before filtering.
    ''' </summary>
    Private Sub DgvMassnahmen_Initialize()
        TblMassnahmen_laden()
        If tblMassnahmen.Rows.Count = 0 Then
            DgvMassnahmen.DataSource = Nothing
            Exit Sub
        End If
        dvMassnahmen = New DataView(tblMassnahmen)
        Try
            With DgvMassnahmen
                .DataSource = dvMassnahmen
                .BorderStyle = BorderStyle.Fixed3D
                .AllowUserToAddRows = False   'Funktion um eine neueZeile hinzufügen
                .AllowUserToDeleteRows = False   'Funktion um eine Zeile zu löschen
                .AllowUserToOrderColumns = False  'Funktion um Spalten verschieben
                .RowsDefaultCellStyle.BackColor = Color.Bisque
                .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
                .RowsDefaultCellStyle.SelectionBackColor = Color.Red
                .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .MultiSelect = False
                .RowHeadersVisible = False   'Spalte vor der 1.Spalte nicht zeigen
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                .CellBorderStyle = DataGridViewCellBorderStyle.Sunken
                .Columns(0).Visible = False   'ID
                .Columns(1).Visible = False  'SUB
                .Columns(2).Visible = False  'CUST_NR
                .Columns(3).Visible = True  'ACTION_NB
                .Columns(3).HeaderText = "Art"
                .Columns(4).Visible = True  'ACTION
                .Columns(4).HeaderText = "Massnahme"
                .Columns(5).Visible = False  'TIME
                .Columns(6).Visible = False  'SQL
                .EndEdit() 'Spaltenbeschriftung  aktualisiert speichern
                .ClearSelection()

            End With
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' CheckedChanged fires for both the radio button that is cleared and the one that is set, so
    ''' only the newly checked one acts. This one shows every measure for the customer in cell 1 of
    ''' the current DgvKdStammdaten row, whatever its type. strAlarmText is left unchanged.
    ''' </summary>
    Private Sub RdbtnAlle_CheckedChanged(sender As Object, e As EventArgs) Handles RdbtnAlle.CheckedChanged
        If sender.checked = True Then
            intAlarmNummer = 0 'Alarmart kann 1,2,3 sein, kann also auch auf 0 gesetzt werden, wenn KEINE zugeordnet wird. Dann ist Pflichteingabe aber nicht gewährleist
            Try
                MassnahmenFilter = "CUSTOMER_NR = '" & DgvKdStammdaten.CurrentRow.Cells(1).Value.ToString & "'"
                If dvMassnahmen IsNot Nothing Then
                    dvMassnahmen.RowFilter = MassnahmenFilter
                Else
                    ' Without a view, the filter string is reset to empty instead of being kept.
                    ' If CurrentRow is Nothing, the exception skips both branches and the old
                    ' filter remains.
                    MassnahmenFilter = ""
                End If
            Catch ex As Exception
            End Try
            DgvMassnahmen.ClearSelection()
        End If
    End Sub
    ''' <summary>
    ''' Selects type 1 and shows only rows with ACTION_NB = '1' for the current customer. For
    ''' customer 4711 the filter is CUSTOMER_NR = '4711' AND ACTION_NB = '1'.
    ''' </summary>
    Private Sub RdbtnFeuer_CheckedChanged(sender As Object, e As EventArgs) Handles RdbtnFeuer.CheckedChanged
        If sender.checked = True Then
            intAlarmNummer = 1
            strAlarmText = "Feuer"
            Try
                MassnahmenFilter = "CUSTOMER_NR = '" & DgvKdStammdaten.CurrentRow.Cells(1).Value.ToString & "' AND ACTION_NB = '1'"
                If dvMassnahmen IsNot Nothing Then
                    dvMassnahmen.RowFilter = MassnahmenFilter
                Else
                    MassnahmenFilter = ""
                End If
            Catch ex As Exception
            End Try
            DgvMassnahmen.ClearSelection()
        End If
    End Sub

    ''' <summary>
    ''' Selects type 2 and uses the same filter as the Feuer handler, restricted to ACTION_NB = '2'.
    ''' </summary>
    Private Sub RdbtnEinbruch_CheckedChanged(sender As Object, e As EventArgs) Handles RdbtnEinbruch.CheckedChanged
        If sender.checked = True Then
            intAlarmNummer = 2
            strAlarmText = "Einbruch"
            Try
                MassnahmenFilter = "CUSTOMER_NR = '" & DgvKdStammdaten.CurrentRow.Cells(1).Value.ToString & "' AND ACTION_NB = '2'"
                If dvMassnahmen IsNot Nothing Then
                    dvMassnahmen.RowFilter = MassnahmenFilter
                Else
                    MassnahmenFilter = ""
                End If

            Catch ex As Exception
            End Try
            DgvMassnahmen.ClearSelection()
        End If

    End Sub

    ''' <summary>
    ''' Selects type 3 and uses the same filter as the Feuer handler, restricted to ACTION_NB = '3'.
    ''' </summary>
    Private Sub RdbtnSabotage_CheckedChanged(sender As Object, e As EventArgs) Handles RdbtnSabotage.CheckedChanged
        If sender.checked = True Then
            intAlarmNummer = 3
            strAlarmText = "Sabotage"
            Try
                MassnahmenFilter = "CUSTOMER_NR = '" & DgvKdStammdaten.CurrentRow.Cells(1).Value.ToString & "' AND ACTION_NB = '3'"
                If dvMassnahmen IsNot Nothing Then
                    dvMassnahmen.RowFilter = MassnahmenFilter
                Else
                    MassnahmenFilter = ""
                End If
            Catch ex As Exception
            End Try
            DgvMassnahmen.ClearSelection()
        End If

    End Sub

End Class
