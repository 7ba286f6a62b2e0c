' Handles events on the admin form for postal-code lookup, field capture, customer contacts,
' special admittance and a notes grid. Typing a postal code filters the in-memory tblPLZ table and
' either fills the town directly or offers a pick list of "town,code" entries, which the list
' handlers split back into the text boxes. Text-box handlers keep form-level strings holding ready
' SQL literals, presumably read when records are saved. The contact list and the special
' admittance list are rebuilt from freshly reloaded tables filtered by customer number. The list
' index doubles as the index into the matching foundrows array, so both must be filled in the same
' order. With Option Compare Text, the = and <> string comparisons in this file ignore case.
Option Compare Text
Imports FirebirdSql.Data.FirebirdClient

Imports System.Data
Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles


Partial Public Class FormAdmin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Items are expected as "town,code", so part 0 goes to the town box and part 1 to the
    ''' postal-code box.
    ''' </summary>
    Private Sub LbxPLZOrte_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LbxPLZOrte.SelectedIndexChanged
        Dim strMsgArray() As String = Nothing
        Try
            ' When the selection is cleared, SelectedItem is Nothing and ToString throws here. The
            ' error is swallowed and strMsgArray stays Nothing, so the indexing below throws and
            ' is caught by the second Try.
            strMsgArray = sender.SelectedItem.ToString.Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)
            'Textfelder übernehmen
        Catch ex As Exception

        End Try
        Try
            ' A list holding only the placeholder entry means there was no match, so nothing is
            ' copied.
            If sender.Items(0).ToString <> "Keinen Ortseintrag gefunden" Then
                TbxPLZMA.Text = strMsgArray(1)
                TbxOrtMA.Text = strMsgArray(0)
                TbxOrtMA.ForeColor = Color.Black
                ' Hiding the list after a pick keeps it from covering the fields. The same hide
                ' happens for customers once a town is present.
                sender.hide()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub TbxKundenPLZ_LostFocus(sender As Object, e As EventArgs) Handles tbxKundenPLZ.LostFocus
        LbxPLZKunden.Hide()
    End Sub
    ''' <summary>
    ''' This handler runs only while blIstGeladen is set, so text filled in during loading does not
    ''' open the list.
    ''' </summary>
    Private Sub TbxPLZKunden_TextChanged(sender As Object, e As EventArgs) Handles tbxKundenPLZ.TextChanged
        If blIstGeladen Then
            Dim strTeilPLZ As String = sender.Text.ToString.Trim
            ' A leading zero is dropped before filtering, e.g. "0106" becomes "106" and the filter
            ' is plz LIKE '106%'. Input of just "0" becomes empty, so the pattern '%' matches
            ' every row.
            If strTeilPLZ.tostring.Trim.StartsWith("0") Then
                Try
                    strTeilPLZ = strTeilPLZ.Substring(1, strTeilPLZ.Length - 1)
                Catch ex As Exception

                End Try

            End If
            Try
                If sender.Text.Length > 0 Then

                    'Anmerkung: Variable i hier verwenden DANN Conflict (Wenn Datenbank)
                    foundrows = tblPLZ.Select("plz LIKE '" & Replace(strTeilPLZ, "'", "''") & "%'")

                    ' Zero matches shows a placeholder entry, one match fills both fields at once,
                    ' and several matches fill the pick list.
                    Select Case foundrows.Length
                        Case 0
                            With LbxPLZKunden
                                .Items.Clear()
                                .Items.Add("Keinen Ortseintrag gefunden")
                                .Show()
                            End With
                        Case 1
                            With LbxPLZKunden
                                .Items.Clear()
                                .Hide()
                            End With
                            ' Item(2) is the town and Item(1) the postal code, the same order the
                            ' list entries below use.
                            tbxKundenOrt.Text = foundrows(0).Item(2)
                            ' Setting sender.Text raises this handler again with the completed
                            ' code. That second pass stops as soon as the assigned value equals
                            ' the current text, since an unchanged TextBox text raises no
                            ' TextChanged.
                            sender.Text = foundrows(0).Item(1)
                        Case Is > 1
                            With LbxPLZKunden
                                .Items.Clear()

                                ' BeginUpdate and EndUpdate suppress repainting while many rows
                                ' are added, so the list draws once.
                                .BeginUpdate()
                                For i = 0 To foundrows.Length - 1

                                    ' The entry is "town,code", the format
                                    ' LbxPLZKunden_SelectedIndexChanged splits on the comma.
                                    .Items.Add(foundrows(i).Item(2) & "," & foundrows(i).Item(1))
                                Next
                                .EndUpdate()
                                .Refresh()
                                .Show()
                            End With
                    End Select
                Else
                    ' An empty box closes the pick list instead of listing every row.
                    LbxPLZKunden.hide()

                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Parses "town,code" like the employee list. Part 1 goes back into tbxKundenPLZ, which starts
    ''' the postal-code lookup again.
    ''' </summary>
    Private Sub LbxPLZKunden_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LbxPLZKunden.SelectedIndexChanged
        Dim strMsgArray() As String = Nothing
        Try
            strMsgArray = sender.SelectedItem.ToString.Split(New String() {","}, StringSplitOptions.RemoveEmptyEntries)

            'Textfelder übernehmen


        Catch ex As Exception

        End Try
        If sender.Items(0).ToString <> "Keinen Ortseintrag gefunden" Then
            tbxKundenPLZ.Text = strMsgArray(1)
            tbxKundenOrt.Text = strMsgArray(0)
            sender.hide()
        End If
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click

        ' Only direct children of GbxKunden are visited, so text boxes inside nested containers
        ' keep their text.
        For Each ctrl As Control In GbxKunden.Controls
            If TypeOf ctrl Is TextBox Then
                ctrl.Text = ""
            End If
        Next

    End Sub

    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click
        For Each ctrl As Control In TabTelefon.Controls
            If TypeOf ctrl Is TextBox Then
                ctrl.Text = ""
            End If

        Next
        ' The name box gets its placeholder text back, shown in grey so it reads as a hint rather
        ' than input.
        TbxName.Text = strPflichteingabeDefault
        TbxName.ForeColor = Color.FromArgb(117, 117, 116)
        DgvTel.ClearSelection()
    End Sub

    ''' <summary>
    ''' Each handler of this kind stores the trimmed text as a quoted SQL literal with inner quotes
    ''' doubled. For example, O'Neil becomes 'O''Neil'. An empty box stores strkAString instead. The
    ''' length check uses the untrimmed text, so a box of spaces yields ''.
    ''' </summary>
    Private Sub TbxVornameMA_TextChanged(sender As Object, e As EventArgs) Handles TbxVornameMA.TextChanged
        If TbxVornameMA.Text.Length > 0 Then
            strTbxVornameMA = "'" & Replace(TbxVornameMA.Text.Trim, "'", "''") & "'"
        Else
            strTbxVornameMA = strkAString
        End If

    End Sub

    Private Sub TbxStrasseMA_TextChanged(sender As Object, e As EventArgs) Handles TbxStrasseMA.TextChanged
        If TbxStrasseMA.Text.Length > 0 Then
            strTbxStrasseMA = "'" & Replace(TbxStrasseMA.Text.Trim, "'", "''") & "'"
        Else
            strTbxStrasseMA = strkAString
        End If
    End Sub

    Private Sub TbxTel2MA_TextChanged(sender As Object, e As EventArgs) Handles TbxTel2MA.TextChanged
        If TbxTel2MA.Text.Length > 0 Then
            strTbxTel2MA = "'" & Replace(TbxTel2MA.Text.Trim, "'", "''") & "'"
        Else
            strTbxTel2MA = strkAString
        End If

    End Sub

    Private Sub TbxTel3MA_TextChanged(sender As Object, e As EventArgs) Handles TbxTel3MA.TextChanged
        If TbxTel3MA.Text.Length > 0 Then
            strTbxTel3MA = "'" & Replace(TbxTel3MA.Text.Trim, "'", "''") & "'"
        Else
            strTbxTel3MA = strkAString
        End If

    End Sub

    Private Sub TbxEMailMA_TextChanged(sender As Object, e As EventArgs) Handles TbxEMailMA.TextChanged
        If TbxEMailMA.Text.Length > 0 Then
            strTbxEMailMA = "'" & Replace(TbxEMailMA.Text.Trim, "'", "''") & "'"
        Else
            strTbxEMailMA = strkAString
        End If

    End Sub

    Private Sub TbxVorname_TextChanged(sender As Object, e As EventArgs) Handles TbxVorname.TextChanged
        If TbxVorname.Text.Length > 0 Then
            strTbxVorname = "'" & Replace(TbxVorname.Text.Trim, "'", "''") & "'"
        Else
            strTbxVorname = strkAString
        End If

    End Sub

    Private Sub TbxEmail_TextChanged(sender As Object, e As EventArgs) Handles TbxEmail.TextChanged
        If TbxEmail.Text.Length > 0 Then
            strTbxEmail = "'" & Replace(TbxEmail.Text.Trim, "'", "''") & "'"
        Else
            strTbxEmail = strkAString
        End If

    End Sub

    Private Sub TbxTel2_TextChanged(sender As Object, e As EventArgs) Handles TbxTel2.TextChanged
        If TbxTel2.Text.Length > 0 Then
            strTbxTel2 = "'" & Replace(TbxTel2.Text.Trim, "'", "''") & "'"
        Else
            strTbxTel2 = strkAString
        End If

    End Sub

    Private Sub TbxTel3_TextChanged(sender As Object, e As EventArgs) Handles TbxTel3.TextChanged
        If TbxTel3.Text.Length > 0 Then
            strTbxTel3 = "'" & Replace(TbxTel3.Text.Trim, "'", "''") & "'"
        Else
            strTbxTel3 = strkAString
        End If

    End Sub

    Private Sub TbxFax_TextChanged(sender As Object, e As EventArgs) Handles TbxFax.TextChanged
        If TbxFax.Text.Length > 0 Then
            strTbxFax = "'" & Replace(TbxFax.Text.Trim, "'", "''") & "'"
        Else
            strTbxFax = strkAString
        End If

    End Sub

    ''' <summary>
    ''' This is the same literal building, but the emptiness check reads sender, which is this same
    ''' box.
    ''' </summary>
    Private Sub TbxZusatzWPF_TextChanged(sender As Object, e As EventArgs) Handles TbxZusatzWPF.TextChanged
        If sender.Text.Length > 0 Then
            strTbxZusatz = "'" & Replace(TbxZusatzWPF.Text.Trim, "'", "''") & "'"
        Else
            strTbxZusatz = strkAString
        End If

    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when the radio button loses its check, so choosing another option
    ''' unticks every right.
    ''' </summary>
    Private Sub RdbtnAlleRechte_CheckedChanged(sender As Object, e As EventArgs) Handles RdbtnAlleRechte.CheckedChanged
        If sender.checked = True Then
            For i = 0 To ChLBxNutzerrechte.Items.Count - 1
                ChLBxNutzerrechte.SetItemCheckState(i, CheckState.Checked)
            Next
        Else
            For i = 0 To ChLBxNutzerrechte.Items.Count - 1
                ChLBxNutzerrechte.SetItemCheckState(i, CheckState.Unchecked)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Empties the contact fields so a new contact can be typed. Setting SelectedIndex to -1 runs
    ''' LbxKontakte_SelectedIndexChanged, which also hides the delete button.
    ''' </summary>
    Private Sub BtnNeuerKontakt_Click(sender As Object, e As EventArgs) Handles BtnNeuerKontakt.Click
        For Each ctrl As Control In Gbx3.Controls
            If TypeOf ctrl Is TextBox Then
                ctrl.Text = ""
            End If
        Next
        LbxKontakte.SelectedIndex = -1
        TbxKontaktName.Focus()
        TbxKontaktName.Select()
        BtngbxSave2.Enabled = True

    End Sub

    ''' <summary>
    ''' Index -1 means no contact is selected, so the fields are blanked and the buttons hidden.
    ''' </summary>
    Private Sub LbxKontakte_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LbxKontakte.SelectedIndexChanged
        If sender.selectedindex = -1 Then
            BtngbxSave2.Hide()
            TbxKontaktName.Text = ""
            TbxKontaktTel.Text = ""
            TbxKontaktVorname.Text = ""
            TbxKontaktEmail.Text = ""

            BtngbxDel3.Hide()
        Else
            ' Equals compares case-sensitively, unlike the file's = comparisons. The placeholder
            ' check keeps the code from indexing a foundrowsKontakt array that may be empty or
            ' left over from an earlier customer.
            If Not sender.SelectedItem.ToString.Trim.Equals("Kein Eintrag") Then
                Try
                    ' The list index matches the array index because KundenKontakte_aktualisieren
                    ' adds one entry per row in array order. Columns 2 to 5 are name, first name,
                    ' phone and e-mail. Each read has its own Try so one failing column does not
                    ' stop the others. Only the first name is blanked on failure; the other boxes
                    ' keep their previous text.
                    TbxKontaktName.Text = foundrowsKontakt(LbxKontakte.SelectedIndex).Item(2).ToString
                Catch ex As Exception

                End Try
                Try
                    TbxKontaktVorname.Text = foundrowsKontakt(LbxKontakte.SelectedIndex).Item(3).ToString
                Catch ex As Exception
                    TbxKontaktVorname.Text = ""
                End Try
                Try
                    TbxKontaktTel.Text = foundrowsKontakt(LbxKontakte.SelectedIndex).Item(4).ToString

                Catch ex As Exception

                End Try
                Try
                    TbxKontaktEmail.Text = foundrowsKontakt(LbxKontakte.SelectedIndex).Item(5).ToString

                Catch ex As Exception

                End Try


                BtngbxDel3.Show()
                BtngbxSave2.Show()


            Else
                BtngbxDel3.Hide()
                BtngbxSave2.Hide()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Reloads the contact table, then lists the contacts of customer kdnr. Every exit path clears
    ''' the four contact fields first.
    ''' </summary>
    Private Sub KundenKontakte_aktualisieren(ByVal kdnr As String)

        TblKundenKontakte_laden()
        TbxKontaktName.Text = ""
        TbxKontaktTel.Text = ""
        TbxKontaktVorname.Text = ""
        TbxKontaktEmail.Text = ""

        ' An empty list gets the placeholder "Kein Eintrag", which the selection handler
        ' recognises and skips.
        If tblKundenKontakte.Rows.Count = 0 Then

            LbxKontakte.Items.Clear()
            LbxKontakte.Items.Add("Kein Eintrag")
            BtngbxDel3.Hide()
            Exit Sub
        End If

        '21.08.2020 - Suche nach Kundennummer nicht mit dem PK wegen doppeltem Eintrag
        foundrowsKontakt = tblKundenKontakte.Select("CUSTOMER_NR LIKE '" & Replace(kdnr, "'", "''") & "'")

        If foundrowsKontakt.Length = 0 Then

            LbxKontakte.Items.Clear()
            LbxKontakte.Items.Add("Kein Eintrag")
            BtngbxDel3.Hide()

            Exit Sub
        End If

        With LbxKontakte

            .Items.Clear()

            .BeginUpdate()

            For i = 0 To foundrowsKontakt.Length - 1
                ' Each entry shows name, first name and phone separated by commas. The row itself
                ' is reached later through the same index.
                LbxKontakte.Items.Add(foundrowsKontakt(i).Item(2).ToString & "," & foundrowsKontakt(i).Item(3).ToString & "," & foundrowsKontakt(i).Item(4).ToString)
            Next
            .EndUpdate()
            .Refresh()
            .Show()


        End With

    End Sub

    ''' <summary>
    ''' Same pattern as the contact list, for special admittance rows. The table may be Nothing
    ''' after loading, and that case, an empty table and no rows for this customer all show the
    ''' placeholder.
    ''' </summary>
    Private Sub Kunden_Sonderzutritt_aktualisieren(ByVal kdnr As String)

        Tbl_Sonderzutritt_laden()
        Admittance_reset()
        If tblSonderzutritt Is Nothing Then
            With LbxAdmittance
                .Items.Clear()
                .BeginUpdate()
                .Items.Add("Kein Eintrag")
                .EndUpdate()
                .Refresh()
                .Show()
            End With
            Exit Sub
        End If

        If tblSonderzutritt.Rows.Count = 0 Then
            With LbxAdmittance
                .Items.Clear()
                .BeginUpdate()
                .Items.Add("Kein Eintrag")
                .EndUpdate()
                .Refresh()
                .Show()

            End With
            Exit Sub
        End If

        ' Quotes in the customer number are doubled so the filter string stays valid.
        foundrowSonderzutritt = tblSonderzutritt.Select("CUSTOMER_NR LIKE '" & Replace(kdnr, "'", "''") & "'")

        If foundrowSonderzutritt.Length = 0 Then
            With LbxAdmittance
                .Items.Clear()
                .BeginUpdate()
                .Items.Add("Kein Eintrag")
                .EndUpdate()
                .Refresh()
                .Show()
            End With
            Exit Sub
        End If

        Try
            With LbxAdmittance

                .Items.Clear()

                .BeginUpdate()

                For i = 0 To foundrowSonderzutritt.Length - 1


                    ' Columns 2, 3 and 4 of each matching row form the entry. Any error while
                    ' filling is swallowed and leaves whatever was added so far.
                    .Items.Add(foundrowSonderzutritt(i).Item(2) & "," _
               & foundrowSonderzutritt(i).Item(3) & "," & foundrowSonderzutritt(i).Item(4))
                Next
                .EndUpdate()
                .Refresh()
                .Show()


            End With
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Marks the selected contact inactive after a Yes/No prompt whose default is No. The wait
    ''' cursor is reset on every exit path.
    ''' </summary>
    Private Sub BtnKontaktLöschen_Click(sender As Object, e As EventArgs) Handles BtngbxDel3.Click
        Me.Cursor = Cursors.WaitCursor

        If LbxKontakte.SelectedIndex = -1 Then
            MsgBox("Es ist kein Kontakt zum Löschen ausgewählt")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim result As Integer = MessageBox.Show("Soll der ausgewählte Kontakt wirklich gelöscht werden?", "Warnung", MessageBoxButtons.YesNo, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button2)

        ' Gets the result of the message box display.
        If result = DialogResult.Yes Then

            'nicht löschen, als inaktiv kennzeichnen
            sql = "UPDATE CUST_CONTACT_PERSON SET " &
                "PROCESSED_BY = @processedBy, " &
                "PROCESSED_AT = '" & Now.ToString("dd.MM.yyyy HH:mm") & "', " &
                "ACCOUNT_ACTIV = 0" &
                " WHERE ID = @id"
            ' The user and the row ID go in as parameters, while the timestamp is written as a
            ' "dd.MM.yyyy HH:mm" literal. The ID comes from column 0 of the row at the list's
            ' selected index.
            Fbcmd = New FbCommand(sql, FbCn)
            Fbcmd.Parameters.AddWithValue("@processedBy", strAngemeldeterNutzer)
            Fbcmd.Parameters.AddWithValue("@id", foundrowsKontakt(LbxKontakte.SelectedIndex).Item(0))
            Try
                Fbcmd.ExecuteNonQuery()
                ' Reloading the list drops the now-inactive contact, presumably because
                ' TblKundenKontakte_laden selects only active rows.
                KundenKontakte_aktualisieren(strKundenNrAusgewählt)

            Catch ex As Exception
                Me.Cursor = Cursors.Default
                ' On failure the list is left unchanged and the database message is shown.
                MsgBox("Der Kontakt konnte nicht gelöscht werden: " & ex.Message)
                Exit Sub
            End Try

        Else
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Any town text closes the postal-code pick list. This includes a town filled in by a single
    ''' lookup match.
    ''' </summary>
    Private Sub TbxOrtKunden_TextChanged(sender As Object, e As EventArgs) Handles tbxKundenOrt.TextChanged
        If sender.text.length > 0 Then
            LbxPLZKunden.hide()
        End If

    End Sub

    ''' <summary>
    ''' Opens the data viewer modally, passing False to its constructor.
    ''' </summary>
    Private Sub DatenbetrachterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DatenbetrachterToolStripMenuItem.Click
        Dim neuerDevForm As Developper = New Developper(False)

        neuerDevForm.ShowDialog()
    End Sub

    Private Sub ChbxZeichen_CheckedChanged(sender As Object, e As EventArgs) Handles ChbxZeichenEmail.CheckStateChanged


        If sender.checked = True Then
            ' Assigning Nothing to a Char gives Chr(0), which turns masking off. The string "*"
            ' converts to the single mask character.
            TbxMailPasswort.PasswordChar = Nothing
        Else
            TbxMailPasswort.PasswordChar = "*"

        End If
    End Sub

    Private Sub ChbxZeichenSMS_CheckStateChanged(sender As Object, e As EventArgs) Handles ChbxZeichenSMS.CheckStateChanged
        If sender.checked = True Then
            TbxPasswort.PasswordChar = Nothing
        Else
            TbxPasswort.PasswordChar = "*"

        End If
    End Sub

    Private Sub TbxFunktion_TextChanged(sender As Object, e As EventArgs) Handles TbxFunktion.TextChanged
        If sender.Text.Length > 0 Then
            strTbxFunktion = "'" & Replace(TbxFunktion.Text.Trim, "'", "''") & "'"
        Else
            strTbxFunktion = strkAString
        End If

    End Sub

    ''' <summary>
    ''' Shows the full text of the SMS template under the mouse as a tooltip. The list row index is
    ''' used directly as the row index into tblSMSTexte. The tooltip is set only when its text
    ''' differs, so it is not reset on every mouse move.
    ''' </summary>
    Private Sub LbxSMSTexte_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs)

        Dim item As Integer

        Try
            item = sender.IndexFromPoint(e.Location)
            ' IndexFromPoint returns NoMatches when the pointer is below the last item.
            If item <> ListBox.NoMatches Then
                If item < sender.Items.Count Then
                    If ToolTip1.GetToolTip(sender) <> tblSMSTexte.Rows(item).Item("TEXT").ToString Then
                        ToolTip1.SetToolTip(sender, tblSMSTexte.Rows(item).Item("TEXT").ToString)
                    End If
                End If
            End If
        Catch ex As Exception
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Binds DgvKundenRechts to a new view over tblKundenKonto after TblCUST_NOTES_laden has run.
    ''' It also sets the grid's look and its column layout.
    ''' </summary>
    Private Sub DgvKundenRechts_Initialize()
        TblCUST_NOTES_laden()

        dvKundenRechts = New DataView(tblKundenKonto)
        Try
            With DgvKundenRechts
                .DataSource = dvKundenRechts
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
                .RowHeadersVisible = False
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                .CellBorderStyle = DataGridViewCellBorderStyle.Sunken
                ' The first two columns are hidden, presumably as keys. Columns 2 to 4 are shown
                ' and any columns beyond them are hidden.
                .Columns(0).Visible = False
                .Columns(1).Visible = False


                .Columns(2).Visible = True
                .Columns(2).HeaderText = "Eintrag am..."
                ' In Fill mode widths follow FillWeight. The date and dispatcher columns at 20
                ' each and the text column at the default 100 give the text about 100/140, roughly
                ' 71% of the width.
                .Columns(2).FillWeight = 20
                .Columns(3).Visible = True
                .Columns(3).HeaderText = "Text"
                .Columns(4).Visible = True
                .Columns(4).HeaderText = "Disponent"
                .Columns(4).FillWeight = 20
                ' If the view has fewer than five columns, the Columns(4) access above throws. The
                ' Catch then swallows it and skips the remaining settings.
                For i = 5 To .Columns.Count - 1
                    .Columns(i).Visible = False
                Next
                .EndEdit()
                .ClearSelection()
                .BackgroundColor = colorBackground

            End With
        Catch ex As Exception

        End Try

    End Sub

End Class
