Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Notizen (Tabelle NOTICE): neue Notiz anlegen, die aktiven auflisten (TblNOTIZEN_laden) und
''' erledigte zurückziehen (ACTIVE = 0).
''' </summary>
Public Class Notice

    ''' <summary>
    ''' The list is rebuilt each time the form becomes visible, not just on first load, so a form
    ''' that is shown again picks up notes added or retired in the meantime.
    ''' </summary>
    Private Sub Notice_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        If Visible Then Notizen_anzeigen()
    End Sub

    Private Sub Notizen_anzeigen()
        TblNOTIZEN_laden()
        DgvNotizen.DataSource = tblNOTICE
        ' Only date and text are shown; ID stays in the bound table as a hidden column because
        ' BtnErledigt reads it from the selected rows.
        For Each spalte As DataGridViewColumn In DgvNotizen.Columns
            spalte.Visible = (spalte.Name = "DA_TUM" OrElse spalte.Name = "TXT")
        Next
        ' The Contains checks let the captions be skipped instead of throwing when tblNOTICE has
        ' no such column.
        If DgvNotizen.Columns.Contains("DA_TUM") Then DgvNotizen.Columns("DA_TUM").HeaderText = "Datum"
        If DgvNotizen.Columns.Contains("TXT") Then DgvNotizen.Columns("TXT").HeaderText = "Notiz"
        ' With nothing selected after each reload, SelectedRows stays empty until the user picks a
        ' note, and BtnErledigt reports that instead of acting on a leftover selection.
        DgvNotizen.ClearSelection()
    End Sub

    Private Sub TbxNotiz_TextChanged(sender As Object, e As EventArgs) Handles TbxNotiz.TextChanged
        ' Text made only of spaces counts as empty and keeps the button disabled.
        BtnAnlegen.Enabled = TbxNotiz.Text.Trim.Length > 0
    End Sub

    Private Sub BtnAnlegen_Click(sender As Object, e As EventArgs) Handles BtnAnlegen.Click
        If TbxNotiz.Text.Trim.Length = 0 Then Exit Sub
        ' A new note starts active; PROCESSED_BY and PROCESSED_AT record who created it and when.
        sql = "INSERT INTO NOTICE (DA_TUM, TXT, ACTIVE, PROCESSED_BY, PROCESSED_AT) VALUES (@DATUM, @TXT, 1, @NUTZER, @ZEIT)"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@DATUM", DtpDatum.Value)
        Fbcmd.Parameters.AddWithValue("@TXT", TbxNotiz.Text.Trim)
        Fbcmd.Parameters.AddWithValue("@NUTZER", strAngemeldeterNutzer)
        Fbcmd.Parameters.AddWithValue("@ZEIT", Now)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        TbxNotiz.Clear()
        DtpDatum.Value = Now
        Notizen_anzeigen()
    End Sub

    Private Sub BtnErledigt_Click(sender As Object, e As EventArgs) Handles BtnErledigt.Click
        If DgvNotizen.SelectedRows.Count = 0 Then
            MsgBox("Es ist keine Notiz ausgewählt")
            Exit Sub
        End If
        ' A note is never deleted: it is retired by setting ACTIVE = 0 and overwriting the user
        ' and time with whoever retired it.
        sql = "UPDATE NOTICE SET ACTIVE = 0, PROCESSED_BY = @NUTZER, PROCESSED_AT = @ZEIT WHERE ID = @ID"
        ' Each selected row gets its own command, so a failure on one row shows its message and
        ' the loop goes on with the rest.
        For Each zeile As DataGridViewRow In DgvNotizen.SelectedRows
            Fbcmd = New FbCommand(sql, FbCn)
            Fbcmd.Parameters.AddWithValue("@NUTZER", strAngemeldeterNutzer)
            Fbcmd.Parameters.AddWithValue("@ZEIT", Now)
            Fbcmd.Parameters.AddWithValue("@ID", zeile.Cells("ID").Value)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Next
        ' The list is reloaded once, after all rows are processed, so the retired notes disappear
        ' together.
        Notizen_anzeigen()
    End Sub

    Private Sub BtnSchliessen_Click(sender As Object, e As EventArgs) Handles BtnSchliessen.Click
        Close()
    End Sub

    Private Sub Notice_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        HintergrundFarbe_anpassen(Me)
    End Sub

End Class
