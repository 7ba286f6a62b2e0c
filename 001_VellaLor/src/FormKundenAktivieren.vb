Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Listet die deaktivierten Kundenkonten (CUSTOMERS.ACCOUNT_ACTIV = 0) und aktiviert die
''' ausgewählten wieder.
''' </summary>
Public Class FormKundenAktivieren

    Private tblDeaktiviert As DataTable

    ''' <summary>
    ''' VisibleChanged fires on hiding as well as on showing, so the check reloads only when the
    ''' form appears; a form shown again lists the current deactivated accounts instead of the old
    ''' ones.
    ''' </summary>
    Private Sub FormKundenAktivieren_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        If Visible Then Deaktivierte_laden()
    End Sub

    Private Sub Deaktivierte_laden()
        sql = "SELECT ID, KD_NR_EIGENE, NAME, ZIPCODE, RESIDENCE, STREET FROM CUSTOMERS WHERE ACCOUNT_ACTIV = 0 ORDER BY KD_NR_EIGENE ASC"
        tblDeaktiviert = New DataTable
        Try
            FbDa = New FbDataAdapter(sql, FbCn)
            FbDa.Fill(tblDeaktiviert)
        Catch ex As Exception
            MsgBox(ex.Message)
            ' When the query fails, the method leaves before rebinding, so the grid keeps its
            ' previous rows and the column setup below never runs on a table that lacks these
            ' columns.
            Exit Sub
        End Try
        DgvKunden.DataSource = tblDeaktiviert
        ' ID stays in the bound table, hidden, because BtnAktivieren_Click reads it from each
        ' selected row to choose the row to UPDATE.
        DgvKunden.Columns("ID").Visible = False
        DgvKunden.Columns("KD_NR_EIGENE").HeaderText = "Kunden-Nr."
        DgvKunden.Columns("NAME").HeaderText = "Name"
        DgvKunden.Columns("ZIPCODE").HeaderText = "PLZ"
        DgvKunden.Columns("RESIDENCE").HeaderText = "Ort"
        DgvKunden.Columns("STREET").HeaderText = "Straße"
        DgvKunden.ClearSelection()
        ' With no deactivated accounts left, the button is disabled.
        BtnAktivieren.Enabled = tblDeaktiviert.Rows.Count > 0
    End Sub

    Private Sub BtnAktivieren_Click(sender As Object, e As EventArgs) Handles BtnAktivieren.Click
        If DgvKunden.SelectedRows.Count = 0 Then
            MsgBox("Es ist kein Kundenkonto ausgewählt")
            Exit Sub
        End If
        sql = "UPDATE CUSTOMERS SET ACCOUNT_ACTIV = 1, PROCESSED_BY = @NUTZER, PROCESSED_AT = @ZEIT WHERE ID = @ID"
        ' Each selected row gets its own command and its own Try block, so one failing account
        ' shows a message and the loop goes on; with three rows selected and the second failing,
        ' the first and third are still reactivated.
        For Each zeile As DataGridViewRow In DgvKunden.SelectedRows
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
        ' Reloading drops the reactivated accounts from the list, since they no longer match
        ' ACCOUNT_ACTIV = 0.
        Deaktivierte_laden()
    End Sub

    Private Sub BtnSchliessen_Click(sender As Object, e As EventArgs) Handles BtnSchliessen.Click
        Close()
    End Sub

    Private Sub FormKundenAktivieren_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        HintergrundFarbe_anpassen(Me)
    End Sub

End Class
