Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Richtet die Komfortschalter des Sondereinsatzes ein: zu jeder Schalternummer (BTN_NB) der
''' Text (BTN_TEXT), den der Schalter in die Einsatzmeldung setzt. Gespeichert in BTN_SETTINGS.
''' </summary>
Public Class KomfortButtonEinrichten

    ''' <summary>
    ''' Holds the rows of BTN_SETTINGS as last loaded. BtnSpeichern_Click uses it to choose between
    ''' UPDATE and INSERT, so it is reloaded after every change.
    ''' </summary>
    Private tblSchalter As DataTable

    Private Sub KomfortButtonEinrichten_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        If Visible Then Schalter_laden()
    End Sub

    Private Sub Schalter_laden()
        sql = "SELECT ID, BTN_NB, BTN_TEXT FROM BTN_SETTINGS ORDER BY BTN_NB ASC"
        tblSchalter = New DataTable
        Try
            FbDa = New FbDataAdapter(sql, FbCn)
            FbDa.Fill(tblSchalter)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        DgvSchalter.DataSource = tblSchalter
        DgvSchalter.Columns("ID").Visible = False
        DgvSchalter.Columns("BTN_NB").HeaderText = "Schalter"
        DgvSchalter.Columns("BTN_NB").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DgvSchalter.Columns("BTN_TEXT").HeaderText = "Text"
        DgvSchalter.ClearSelection()
        ' Clearing the text also disables the save button through TbxText_TextChanged, until a row
        ' is chosen or text is typed.
        TbxText.Clear()
    End Sub

    Private Sub DgvSchalter_SelectionChanged(sender As Object, e As EventArgs) Handles DgvSchalter.SelectionChanged
        ' After rebinding or ClearSelection the event can fire with no row selected; the number
        ' and text fields then stay as they are.
        If DgvSchalter.SelectedRows.Count = 0 Then Exit Sub
        ' Copying the row's number into the edit fields means that saving afterwards updates this
        ' same button rather than adding one.
        NudNummer.Value = CDec(DgvSchalter.SelectedRows(0).Cells("BTN_NB").Value)
        TbxText.Text = DgvSchalter.SelectedRows(0).Cells("BTN_TEXT").Value.ToString
    End Sub

    Private Sub TbxText_TextChanged(sender As Object, e As EventArgs) Handles TbxText.TextChanged
        ' Text made only of spaces counts as empty.
        BtnSpeichern.Enabled = TbxText.Text.Trim.Length > 0
    End Sub

    ''' <summary>Speichert den Text des Schalters; einen schon belegten Schalter überschreibt er.</summary>
    Private Sub BtnSpeichern_Click(sender As Object, e As EventArgs) Handles BtnSpeichern.Click
        If TbxText.Text.Trim.Length = 0 Then Exit Sub
        ' The check uses the loaded table, not the database: with buttons 1 and 3 loaded, number 3
        ' gives an UPDATE and number 2 an INSERT.
        Dim belegt As Boolean = tblSchalter.Select("BTN_NB = " & CInt(NudNummer.Value)).Length > 0
        If belegt Then
            sql = "UPDATE BTN_SETTINGS SET BTN_TEXT = @TEXT, PROCESSED_BY = @NUTZER, PROCESSED_AT = @ZEIT WHERE BTN_NB = @NB"
        Else
            sql = "INSERT INTO BTN_SETTINGS (BTN_NB, BTN_TEXT, PROCESSED_BY, PROCESSED_AT) VALUES (@NB, @TEXT, @NUTZER, @ZEIT)"
        End If
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@NB", CInt(NudNummer.Value))
        Fbcmd.Parameters.AddWithValue("@TEXT", TbxText.Text.Trim)
        Fbcmd.Parameters.AddWithValue("@NUTZER", strAngemeldeterNutzer)
        Fbcmd.Parameters.AddWithValue("@ZEIT", Now)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
            ' On failure the list is not reloaded, so the entered text stays for another try.
            Exit Sub
        End Try
        Schalter_laden()
    End Sub

    Private Sub BtnLöschen_Click(sender As Object, e As EventArgs) Handles BtnLöschen.Click
        If DgvSchalter.SelectedRows.Count = 0 Then
            MsgBox("Es ist kein Schalter ausgewählt")
            Exit Sub
        End If
        ' The delete goes by the row's ID, not by the button number, and only the first selected
        ' row is removed.
        sql = "DELETE FROM BTN_SETTINGS WHERE ID = @ID"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@ID", DgvSchalter.SelectedRows(0).Cells("ID").Value)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' The list is reloaded even after a failed delete, which also clears the selection and the
        ' text field.
        Schalter_laden()
    End Sub

    Private Sub BtnSchliessen_Click(sender As Object, e As EventArgs) Handles BtnSchliessen.Click
        Close()
    End Sub

    Private Sub KomfortButtonEinrichten_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        HintergrundFarbe_anpassen(Me)
    End Sub

End Class
