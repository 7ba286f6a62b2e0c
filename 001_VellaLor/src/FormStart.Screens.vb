' Die Knöpfe, die Formulare öffnen, die erst mit ihren eigenen Teilen übersetzt werden
' (FormAdmin und Wachbuch enthalten WPF-Felder, der Sondereinsatz kommt mit seinem eigenen Teil).
' Die Datei steht in VellaLor.vbproj unter Compile Remove, bis diese Formulare im Build sind.
Partial Public Class FormStart

    Private Sub BtnAdministrator_Click(sender As Object, e As EventArgs) Handles BtnAdministrator.Click
        Dim frm As New FormAdmin(False)
        Auf_Monitor_zeigen(frm)
        frm.Show()
    End Sub

    Private Sub BtnWachbuch_Click(sender As Object, e As EventArgs) Handles BtnWachbuch.Click
        Auf_Monitor_zeigen(Wachbuch)
        Wachbuch.Show()
        Wachbuch.BringToFront()
    End Sub

    Private Sub BtnSondereinsatz_Click(sender As Object, e As EventArgs) Handles BtnSondereinsatz.Click
        Sondereinsatz_öffnen()
    End Sub

    ''' <summary>
    ''' Öffnet das Sondereinsatz-Formular in frmSondereinsatz (auch für Wachbuchs TSBSondereinsatz).
    ''' </summary>
    Public Sub Sondereinsatz_öffnen()
        If frmSondereinsatz Is Nothing OrElse frmSondereinsatz.IsDisposed Then
            frmSondereinsatz = New SE_Sondereinsatz
            Auf_Monitor_zeigen(frmSondereinsatz)
        End If
        frmSondereinsatz.Show()
        frmSondereinsatz.BringToFront()
    End Sub

End Class
