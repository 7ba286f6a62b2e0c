''' <summary>
''' TSBSondereinsatz öffnet das Sondereinsatz-Formular. Außerhalb des Builds (Compile Remove), bis
''' die Klasse SE_Sondereinsatz im Projekt ist.
''' </summary>
Partial Friend Class Wachbuch

    Private Sub TSBSondereinsatz_Click(sender As Object, e As EventArgs) Handles TSBSondereinsatz.Click
        frmSondereinsatz = New SE_Sondereinsatz
        frmSondereinsatz.Show()
    End Sub

End Class
