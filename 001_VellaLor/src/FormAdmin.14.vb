' Event handlers and grid setup for an admin form that reads and writes a Firebird database
' through the shared form fields sql, Fbcmd and FbCn. The areas are special-access persons,
' customer contacts, a reset for entering a new customer, weekly recurring tasks, text blocks and
' a grid of INPUT_LIEFERANTEN rows. Most write handlers follow the same path: validate the input,
' build a parameterized command, run it inside Try, report a failure with MsgBox, then call a
' refresh routine. The customer key comes from strKundenNrAusgewählt and the editor from
' strAngemeldeterNutzer. Removal sets ACCOUNT_ACTIV or ACTIV to 0, except for text blocks, which
' are deleted outright. Option Compare Text makes the = and <> string comparisons in this file
' case-insensitive, but String.Equals calls stay ordinal.
Option Compare Text

Imports FirebirdSql.Data.FirebirdClient
Imports System.ComponentModel

Partial Public Class FormAdmin
    Inherits Form

#Region "Sonderzutritt"

    ''' <summary>
    ''' Finds the row by customer number plus the name, first name and password currently in the
    ''' text boxes, not by list index. The selection handler below fills those boxes, so editing
    ''' them after selecting changes which row matches. The number of affected rows is not checked,
    ''' so a non-match passes without a message.
    ''' </summary>
    Private Sub BtnSonderzutrittLöschen_Click(sender As Object, e As EventArgs) Handles BtngbxDel4.Click
        'Sonderzutritt LÖSCHEN
        '=====================

        If LbxAdmittance.SelectedIndex = -1 Then
            MsgBox("Es ist kein Berechtigter ausgewählt")
            Exit Sub
        End If

        sql = "UPDATE CUST_ADMITTANCE_PERSON SET ACCOUNT_ACTIV = 0 WHERE (CUSTOMER_NR = @kdnr) AND (NAME = @name) AND (PRENAME = @vorname) AND (PW = @pw)"

        Fbcmd = New FbCommand(sql, FbCn)
        ' A missing customer number becomes an empty string, so the parameter always has a value
        ' and then matches only rows stored with an empty number.
        Fbcmd.Parameters.AddWithValue("@kdnr", If(strKundenNrAusgewählt, ""))
        Fbcmd.Parameters.AddWithValue("@name", TxtAdmittanceName.Text.Trim)
        Fbcmd.Parameters.AddWithValue("@vorname", TxtAdmittanceVorname.Text.Trim)
        Fbcmd.Parameters.AddWithValue("@pw", TxtAdmittancePw.Text.Trim)
        'Auf Fehler prüfen
        Try
            Fbcmd.ExecuteNonQuery()
            ' The list reloads only after a successful update.
            Kunden_Sonderzutritt_aktualisieren(strKundenNrAusgewählt)
        Catch ex As Exception
            MsgBox("Der Berechtigte konnte nicht gelöscht werden: " & ex.Message)
        End Try

        ' Runs on success and on failure alike.
        Admittance_reset()

    End Sub

    ''' <summary>
    ''' The sender is late-bound (selectedindex and selecteditem in lower case), so these calls are
    ''' resolved at run time. The list index is used directly as the index into
    ''' foundrowSonderzutritt, which assumes the list and that array stay in the same order.
    ''' </summary>
    Private Sub LbxAdmittance_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LbxAdmittance.SelectedIndexChanged
        'SelectedIndex
        If sender.selectedindex = -1 Then
            BtngbxSave3.Hide()
            BtngbxDel4.Hide()
            TxtAdmittanceName.Text = ""
            TxtAdmittanceVorname.Text = ""
            TxtAdmittancePw.Text = ""
        Else
            'Wurde ein Berechtigter gewählt??? 
            If sender.selecteditem.ToString.Trim.Equals("Kein Eintrag") = False Then
                'Namen anzeigen
                Try
                    ' Column 2 is shown as the name, 3 as the first name and 4 as the password.
                    ' Each read has its own Try, so an index or column that is out of range blanks
                    ' only that box.
                    TxtAdmittanceName.Text = foundrowSonderzutritt(sender.SelectedIndex)(2).ToString
                Catch ex As Exception
                    TxtAdmittanceName.Text = ""
                End Try
                'Vorname anzeigen
                Try
                    TxtAdmittanceVorname.Text = foundrowSonderzutritt(sender.SelectedIndex)(3).ToString
                Catch ex As Exception
                    TxtAdmittanceVorname.Text = ""
                End Try
                'PW anzeigen
                Try
                    TxtAdmittancePw.Text = foundrowSonderzutritt(sender.SelectedIndex)(4).ToString
                Catch ex As Exception
                    TxtAdmittancePw.Text = ""
                End Try
                'nur BtngbxDel4 anzeigen 
                BtngbxSave3.Hide()
                BtngbxDel4.Show()
            Else
                ' For the placeholder, both buttons are hidden but the text boxes keep whatever
                ' they held before.
                BtngbxSave3.Hide()
                BtngbxDel4.Hide()
            End If
        End If
    End Sub

#End Region
#Region "Kontaktmanagement"

    ''' <summary>
    ''' Saves one contact. With no list selection it inserts; with a selection it updates the
    ''' selected contact. Name and phone are required, checked on the untrimmed text.
    ''' </summary>
    Private Sub BtnKontaktAnlegen_Click(sender As Object, e As EventArgs) Handles BtngbxSave2.Click
        ' Declared as Object so they can hold either the trimmed string or DBNull.Value, which
        ' stores NULL for an empty first name or email.
        Dim strVorname As Object
        Dim strEmail As Object

        If TbxKontaktName.Text.Length = 0 Then
            MsgBox("Der Name ist Pflichteingabe")
            TbxKontaktName.Focus()
            TbxKontaktName.Select()
            Exit Sub
        End If

        If TbxKontaktTel.Text.Length = 0 Then
            MsgBox("Die Telefonnummer ist Pflichteingabe")
            TbxKontaktTel.Focus()
            TbxKontaktTel.Select()
            Exit Sub
        End If

        'Vorname
        If TbxKontaktVorname.Text.Length = 0 Then
            strVorname = DBNull.Value
        Else
            strVorname = TbxKontaktVorname.Text.Trim()
        End If
        'Email
        If TbxKontaktEmail.Text.Length = 0 Then
            strEmail = DBNull.Value
        Else
            strEmail = TbxKontaktEmail.Text.Trim()
        End If

        If LbxKontakte.SelectedIndex = -1 Then
            ' einen neuen Datensatz anlegen INSERT
            sql = "INSERT INTO CUST_CONTACT_PERSON (CUSTOMER_NR,NAME,PRENAME,TEL,E_MAIL,PROCESSED_BY,PROCESSED_AT,ACCOUNT_ACTIV) VALUES (@kdnr,@name,@vorname,@tel,@email,@nutzer,'" & Now.ToString("dd.MM.yyyy HH:mm") & "',1)"

            Fbcmd = New FbCommand(sql, FbCn)
            Fbcmd.Parameters.AddWithValue("@kdnr", If(strKundenNrAusgewählt, ""))
            Fbcmd.Parameters.AddWithValue("@name", TbxKontaktName.Text.Trim)
            Fbcmd.Parameters.AddWithValue("@vorname", strVorname)
            Fbcmd.Parameters.AddWithValue("@tel", TbxKontaktTel.Text.Trim())
            Fbcmd.Parameters.AddWithValue("@email", strEmail)
            Fbcmd.Parameters.AddWithValue("@nutzer", If(strAngemeldeterNutzer, ""))
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Der Kontakt konnte nicht gespeichert werden: " & ex.Message)
                ' Exit Sub skips the reload below, so after a failed insert the list still shows
                ' the old state.
                Exit Sub
            End Try
        Else
            ' Update vorhandener Datensatz

            Dim name As String
            Dim tel As String

            ' The WHERE clause finds the row by its old name and phone. A Tag, when present, holds
            ' those old values. Without a Tag the edited text is used, so an edited name or phone
            ' matches no row unless a Tag was set.
            If TbxKontaktName.Tag Is Nothing Then
                name = TbxKontaktName.Text.Trim
            Else
                name = TbxKontaktName.Tag.ToString.Trim
            End If
            If TbxKontaktTel.Tag Is Nothing Then
                tel = TbxKontaktTel.Text.Trim
            Else
                tel = TbxKontaktTel.Tag.ToString.Trim
            End If

            sql = "UPDATE CUST_CONTACT_PERSON SET NAME = @name, PRENAME = @vorname, TEL = @tel, E_MAIL = @email, PROCESSED_BY = @nutzer, PROCESSED_AT = '" & Now.ToString("dd.MM.yyyy HH:mm") & "' WHERE (CUSTOMER_NR = @kdnr) AND (NAME = @altname) AND (TEL = @alttel) "
            Fbcmd = New FbCommand(sql, FbCn)
            Fbcmd.Parameters.AddWithValue("@name", TbxKontaktName.Text.Trim)
            Fbcmd.Parameters.AddWithValue("@vorname", strVorname)
            Fbcmd.Parameters.AddWithValue("@tel", TbxKontaktTel.Text.Trim)
            Fbcmd.Parameters.AddWithValue("@email", strEmail)
            Fbcmd.Parameters.AddWithValue("@nutzer", If(strAngemeldeterNutzer, ""))
            Fbcmd.Parameters.AddWithValue("@kdnr", If(strKundenNrAusgewählt, ""))
            Fbcmd.Parameters.AddWithValue("@altname", name)
            Fbcmd.Parameters.AddWithValue("@alttel", tel)
            ' Tags are cleared before the command runs, so a retry after a failure uses the edited
            ' text as the key.
            TbxKontaktName.Tag = Nothing
            TbxKontaktTel.Tag = Nothing
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Der Kontakt konnte nicht geändert werden: " & ex.Message)
            End Try
        End If

        ' The reload runs after a stored insert and after every update, a failed one included.
        KundenKontakte_aktualisieren(strKundenNrAusgewählt)
    End Sub

#End Region
#Region "Kundendaten"

    ''' <summary>
    ''' The customer number is cleared before the clicks and refreshes below, so they all run with
    ''' no customer selected. PerformClick reuses each section's own reset handler rather than
    ''' repeating its clearing code.
    ''' </summary>
    Private Sub Button31_Click(sender As Object, e As EventArgs) Handles Button31.Click
        'Neue Kundenstammdaten erfassen
        '==============================

        'Wenn eine Kunde ausgewählt ist, die  Kundennummer rauswerfen
        strKundenNrAusgewählt = Nothing
        DgvKdStammdaten.ClearSelection()
        'Kundenstammdaten neu : Grundstsand Alles leer
        BtnKundeNeu.PerformClick()

        'alle Kontaktdaten leeren
        BtnNeuerKontakt.PerformClick()

        'alle Sonderzutrittsangaben leeren
        BtnSonderzutrittNeu.PerformClick()

        'alle Bausteinangaben leeren
        BtnBausteinNeu.PerformClick()

        'Alle ObjektInfos löschen
        BtnbxObjInfosNeu.PerformClick()

        'Die Linkval Maßnahmen löschen
        DgvMassnahmen.DataSource = Nothing

        'Objektinfos aktuallisieren
        CUST_OBJ_INFOS_aktualisieren()

        'Zusatz Emailstext
        CUST_Zusatz_Emails_aktualisieren("")

        'Eingabefelder der Gruppenboxen deaktivieren
        Groupboxen_deaktivieren()

    End Sub

    Private Sub Button33_Click(sender As Object, e As EventArgs) Handles Button33.Click
        ' Delegates to the handler of BtnTelefonFelderLeeren.
        BtnTelefonFelderLeeren.PerformClick()
    End Sub

    ''' <summary>
    ''' Gbx2 can be used only while a non-blank customer email is entered; whitespace alone keeps it
    ''' disabled.
    ''' </summary>
    Private Sub TbxCustEmail_TextChanged(sender As Object, e As EventArgs) Handles TbxCustBasisEmail.TextChanged
        'Befüllung der Emailadresse
        '==========================
        If TbxCustBasisEmail.Text.Trim.Length > 0 Then
            Gbx2.Enabled = True
        Else
            Gbx2.Enabled = False
        End If
    End Sub

#End Region
#Region "Terminmanagement"

    ''' <summary>
    ''' Creates one APPOINTM_DAILY row per checked weekday box, storing that box's caption as
    ''' DAY_OF_WEEK. For example, two checked boxes give two inserts with the same task text.
    ''' strTextTag is set before validation, so it changes even when the input is then rejected.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        'Setzen / Anlegen - Terminhinzufügen (täglich)
        '=============================================

        'Was ist zu tun???
        strTextTag = TbxArbeitWPF.Text.Trim

        If TbxArbeitWPF.Text.Trim.Length = 0 Then
            MsgBox("Was ist zu tun?")
            TbxArbeitWPF.Focus()
            TbxArbeitWPF.SelectAll()
            Exit Sub
        End If
        'Welche Tage gewählt??
        Dim colCheckboxen As New List(Of CheckBox)
        ' The empty Catch leaves colCheckboxen with whatever was gathered before any failure; the
        ' count check below then decides whether to continue.
        Try
            For Each objWT As CheckBox In GbxWochentage.Controls
                If TypeOf objWT Is CheckBox Then
                    If objWT.CheckState = CheckState.Checked Then
                        colCheckboxen.Add(objWT)
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
        ' Returns before APPOINTM_DAILY_Dubletten_löschen is called, so rejected input removes
        ' nothing.
        If colCheckboxen.Count < 1 Then
            MsgBox("Bitte Tag/Tage auswählen")
            Exit Sub
        End If

        'Vorhandene Einträge löschen
        APPOINTM_DAILY_Dubletten_löschen()

        'INSERT 
        'Anzahl der Schleifendurchlaüfe
        For i = 0 To colCheckboxen.Count - 1
            'Das Insert
            sql = "INSERT INTO APPOINTM_DAILY (TO_DO_WHAT,DAY_OF_WEEK,PROCESSED_BY,PROCESSED_AT,ACTIV) VALUES (@todo,@tag,@nutzer,'" & Now & "',1)"
            Fbcmd = New FbCommand(sql, FbCn)
            Fbcmd.Parameters.AddWithValue("@todo", TbxArbeitWPF.Text.Trim)
            Fbcmd.Parameters.AddWithValue("@tag", colCheckboxen.Item(i).Text.ToString)
            Fbcmd.Parameters.AddWithValue("@nutzer", If(strAngemeldeterNutzer, ""))
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                ' A failing day is reported and the loop continues with the remaining days.
                MsgBox("Der Termin für " & colCheckboxen.Item(i).Text.ToString & " konnte nicht angelegt werden: " & ex.Message)
            End Try
        Next
        ' The grid reloads and the boxes are unchecked once, after all inserts, whatever their
        ' outcome.
        DgvTage_initialisieren()
        'Checkboxen löschen
        Wochentage_Unchecked()
    End Sub

    Private Sub Wochentage_Unchecked()
        Try
            For Each objCtrl As CheckBox In GbxWochentage.Controls
                If TypeOf objCtrl Is CheckBox Then
                    objCtrl.Checked = False
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the TO_DO_WHAT text of the tblTempTermine3 row at the hovered item's index, which
    ''' assumes the list items and table rows share the same order.
    ''' </summary>
    Private Sub LbxPreview3_MouseMove(sender As Object, e As MouseEventArgs) Handles LbxPreview3.MouseMove
        Dim index As Integer

        Try
            'which item is the mouse over
            index = sender.IndexFromPoint(e.Location)
            ' The check against Items.Count does not cover a table with fewer rows than the list;
            ' that case throws and is swallowed by the empty Catch.
            If index <> ListBox.NoMatches AndAlso index < sender.Items.Count Then
                ' SetToolTip is called only when the text differs, rather than on every mouse
                ' move. Under Option Compare Text a change that differs only in case is not
                ' applied.
                If Me.ToolTip1.GetToolTip(sender) <> tblTempTermine3.Rows(index)("TO_DO_WHAT").ToString() Then
                    Me.ToolTip1.SetToolTip(sender, tblTempTermine3.Rows(index)("TO_DO_WHAT").ToString())
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as the LbxPreview3 handler, but reads tblTempTermine4.
    ''' </summary>
    Private Sub LbxPreview4_MouseMove(sender As Object, e As MouseEventArgs) Handles LbxPreview4.MouseMove
        Dim index As Integer

        Try
            'which item is the mouse over
            index = sender.IndexFromPoint(e.Location)
            If index <> ListBox.NoMatches AndAlso index < sender.Items.Count Then
                If Me.ToolTip1.GetToolTip(sender) <> tblTempTermine4.Rows(index)("TO_DO_WHAT").ToString() Then
                    Me.ToolTip1.SetToolTip(sender, tblTempTermine4.Rows(index)("TO_DO_WHAT").ToString())
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets ACTIV to 0 for the ID in the first cell of the current row. The guard checks only that
    ''' some row is selected.
    ''' </summary>
    Private Sub BtnDgvTageLöschen_Click(sender As Object, e As EventArgs) Handles BtnDgvTageLöschen.Click

        If DgvTage.SelectedRows.Count = 0 Then
            MsgBox("Zu löschende Zeile auswählen")
            Exit Sub
        End If

        sql = "UPDATE APPOINTM_DAILY SET ACTIV = 0 WHERE ID = @id"

        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@id", DgvTage.CurrentRow.Cells(0).Value)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("Der Termin konnte nicht gelöscht werden: " & ex.Message)
        End Try

        DgvTage_initialisieren()

    End Sub

    ''' <summary>
    ''' Not bound with Handles in this file. It enlarges the sender relative to DgvTage's size, not
    ''' its own. For example, with DgvTage at 300×100 the sender becomes 600×300 and is brought to
    ''' the front.
    ''' </summary>
    Private Sub Obj_MouseEnter(sender As Object, e As EventArgs)
        intObjWidth = DgvTage.Width
        intObjHeight = DgvTage.Height

        sender.Width = intObjWidth * 2
        sender.Height = intObjHeight * 3
        sender.bringtofront()
    End Sub

    ''' <summary>
    ''' Restores the sender to the DgvTage size stored by Obj_MouseEnter in intObjWidth and
    ''' intObjHeight, not to the sender's own earlier size.
    ''' </summary>
    Private Sub Obj_MouseLeave(sender As Object, e As EventArgs)
        sender.Width = intObjWidth
        sender.Height = intObjHeight
    End Sub

#End Region
#Region "Textbaustein"

    ''' <summary>
    ''' Deletes every TEXT_BLOCKS row whose SEARCH_NAME and TEXT equal grid columns 1 and 2 of the
    ''' current row, so identical duplicates go together.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click

        'Allgemeinen Textbaustein löschen
        '================================

        If DgvTextbausteine.SelectedRows.Count = 0 Then
            MsgBox("Es ist kein Textbaustein zun Löschen ausgewählt")
            Exit Sub
        End If

        'Rückfrage
        If MessageBox.Show("Soll der ausgewählte Textbaustein wirklich gelöscht werden?", "Sicherheitsfrage", MessageBoxButtons.YesNo) = DialogResult.No Then
            Exit Sub
        End If

        'Löschbefehl absetzen
        sql = "DELETE FROM TEXT_BLOCKS WHERE (SEARCH_NAME = '" & DgvTextbausteine.Rows(DgvTextbausteine.CurrentRow.Index).Cells(1).Value.ToString.Replace("'", "''") & "') AND (TEXT = '" & DgvTextbausteine.Rows(DgvTextbausteine.CurrentRow.Index).Cells(2).Value.ToString.Replace("'", "''") & "')"
        Executenonquery_ausführen(sql)

        ' Reloads the general view even when the SE view was showing.
        DgvTextbausteine_initialisieren()
        BtnNeuerTextbaustein.PerformClick()

    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when this button gains the check and when it loses it. Checked
    ''' loads the general blocks; unchecked loads the SE blocks. Both search and text boxes are
    ''' cleared first.
    ''' </summary>
    Private Sub RdbtnWachdienst_CheckedChanged(sender As Object, e As EventArgs) Handles RdbtnWachdienst.CheckedChanged
        'RadioButtons "AllgText","SEText" Wechslung der DGV
        '==================================================

        TbxTextSucheWPF.Text = ""
        TbxTextWPF.Text = ""
        Dim rb As RadioButton = CType(sender, RadioButton)
        If rb.Checked = True Then
            'Allgemeine Textbausteine anzeigen
            DgvTextbausteine_initialisieren()
        Else
            'SE-Textbausteine anzeigen
            Call DgvTextbausteine_SE_initialisieren()
        End If

    End Sub

    ''' <summary>
    ''' Loads only rows whose SEARCH_NAME contains "SE-". It reuses tblTextbausteine_Allgemein and
    ''' its adapter field, so it replaces the general view's data in the same fields.
    ''' </summary>
    Private Sub DgvTextbausteine_SE_initialisieren()
        'Sicherheitsbausteine
        '====================

        'Datagridview "DgvTextbausteine"
        '===============================
        DgvTextbausteine.DataSource = Nothing

        ' Daten aus Tbl TEXT_BLOCKS
        Dim TextTabelle As Object = "TEXT_BLOCKS"
        sql = "SELECT * FROM " & TextTabelle & " WHERE SEARCH_NAME LIKE '%SE-%' ORDER BY SEARCH_NAME ASC"

        ' A new table on each call keeps Fill from appending to earlier rows. If Fill fails the
        ' table stays empty, the column setup below then throws, and the outer Catch ends the
        ' setup.
        tblTextbausteine_Allgemein = New DataTable
        FbDaTextbausteine_Allgemein = New FbDataAdapter(sql, FbCn)
        Try
            FbDaTextbausteine_Allgemein.Fill(tblTextbausteine_Allgemein)
        Catch ex As Exception
        End Try

        Dim dgvstyle As New DataGridViewCellStyle()
        'alle anderen Styles deckt der Designer ab
        Try
            'Columnheaders
            With dgvstyle
                .BackColor = Color.Beige
                .Font = New Font("Tahoma", 8, FontStyle.Bold)
            End With

            ' Optionen Tbl "DgvTextbausteine"
            With DgvTextbausteine
                .DataSource = tblTextbausteine_Allgemein
                .ColumnHeadersDefaultCellStyle = dgvstyle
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

                ' Spalteneigenschaften einstellen
                .Columns(0).Visible = False
                .Columns(1).Visible = True
                .Columns(1).HeaderText = "Name"
                ' With Fill mode, widths follow FillWeight. If only these two columns are visible,
                ' Name gets 30 against Text's default 100, about 23% of the width.
                .Columns(1).FillWeight = 30
                .Columns(2).Visible = True
                .Columns(2).HeaderText = "Text"
                .ClearSelection()
            End With

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same grid setup as the SE variant, but the rows come from TblTextbausteine_Allgemein_laden.
    ''' Setting DataSource to Nothing first drops the old binding before reloading.
    ''' </summary>
    Private Sub DgvTextbausteine_initialisieren()
        'Allgemeine Textbausteine
        '========================


        'Datagridview "DgvTextbausteine"
        '===============================
        DgvTextbausteine.DataSource = Nothing

        TblTextbausteine_Allgemein_laden()

        Dim dgvstyle As New DataGridViewCellStyle()
        'alle anderen Styles deckt der Designer ab
        Try
            'Columnheaders
            With dgvstyle
                .BackColor = Color.Beige
                .Font = New Font("Tahoma", 8, FontStyle.Bold)
            End With

            ' Optionen Tbl "DgvTextbausteine"
            With DgvTextbausteine
                .DataSource = tblTextbausteine_Allgemein
                .ColumnHeadersDefaultCellStyle = dgvstyle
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

                ' Spalteneigenschaften einstellen
                .Columns(0).Visible = False
                .Columns(1).Visible = True
                .Columns(1).HeaderText = "Name"
                .Columns(1).FillWeight = 30
                .Columns(2).Visible = True
                .Columns(2).HeaderText = "Text"
                .ClearSelection()
            End With

        Catch ex As Exception
        End Try

    End Sub


#End Region
#Region "Kennzeichen"

    ''' <summary>
    ''' Shows INPUT_LIEFERANTEN rows with a non-null KENNZEICHEN in single-row selection, bound
    ''' through a BindingSource. Only column 1 stays visible, titled "Kennzeichen". If Fill fails
    ''' the table is empty and the Columns access throws into the empty Catch.
    ''' </summary>
    Private Sub DgvKennzeichen_Initialize()
        'Datagridview Linkval "DgvKennz" initialisieren
        '==============================================

        ' Daten aus TblLieferanten
        Dim StableName As Object = "INPUT_LIEFERANTEN"
        sql = "SELECT * FROM " & StableName & " WHERE KENNZEICHEN IS NOT NULL"

        Dim tblKennz As New DataTable
        Dim FbDaKennz As New FbDataAdapter(sql, FbCn)
        Try
            FbDaKennz.Fill(tblKennz)
        Catch ex As Exception
        End Try

        ' Datenquelle festlegen
        Dim bsKennz As New BindingSource With {.DataSource = tblKennz}

        Dim dgvstyle As New DataGridViewCellStyle With {.Alignment = DataGridViewContentAlignment.MiddleCenter}
        Try
            With DgvKennzeichen
                .DataSource = bsKennz
                .ColumnHeadersDefaultCellStyle = dgvstyle
                .BorderStyle = BorderStyle.Fixed3D
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .RowsDefaultCellStyle.BackColor = Color.Bisque
                .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
                .RowsDefaultCellStyle.SelectionBackColor = Color.Red
                .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .MultiSelect = False
                .RowHeadersVisible = False
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                .CellBorderStyle = DataGridViewCellBorderStyle.Sunken

                ' Spalteneigenschaften einstellen
                .Columns(0).Visible = False
                .Columns(1).Visible = True
                .Columns(1).HeaderText = "Kennzeichen"

                ' Hides every column after index 1; with two columns or fewer the loop does not
                ' run.
                For i = 2 To .Columns.Count - 1
                    .Columns(i).Visible = False
                Next

                .EndEdit()
                .ClearSelection()
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clears the grid selection and places the cursor in an empty TbxKennz so a new entry can be
    ''' typed.
    ''' </summary>
    Private Sub BtnKennzNeu_Click(sender As Object, e As EventArgs) Handles BtnKennzNeu.Click
        'neues Kennzeichen erfassen
        '==========================

        DgvKennzeichen.ClearSelection()
        With TbxKennz
            .Text = ""
            .Select()
            .Focus()
        End With
    End Sub

#End Region

End Class
