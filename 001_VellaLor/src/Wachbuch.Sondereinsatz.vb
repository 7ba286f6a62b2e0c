''' <summary>
''' TSBSondereinsatz öffnet das Sondereinsatz-Formular.
''' </summary>
Partial Friend Class Wachbuch

    Private Sub TSBSondereinsatz_Click(sender As Object, e As EventArgs) Handles TSBSondereinsatz.Click
        FormStart.Sondereinsatz_öffnen()
    End Sub

End Class
