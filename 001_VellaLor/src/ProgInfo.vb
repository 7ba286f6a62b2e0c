''' <summary>
''' Programminfo: Programm, Version, Variante und die Pfade und Verbindungsdaten, die
''' RegPfadeAuslesen in strRegDaten sammelt.
''' </summary>
Public Class ProgInfo

    Private Sub ProgInfo_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        If Not Visible Then Exit Sub
        With My.Application.Info
            LblProgramm.Text = .ProductName
            LblVersion.Text = "Version " & .Version.ToString
            LblFirma.Text = .CompanyName & "  " & .Copyright
        End With
        ' Only 0 and 2 have their own captions; any other value, including 1, is shown as
        ' Arbeitsplatz.
        Select Case intVersion
            Case 0 : LblVariante.Text = "Server"
            Case 2 : LblVariante.Text = "Sondereinsatz"
            Case Else : LblVariante.Text = "Arbeitsplatz"
        End Select
        ' The registry data is displayed exactly as RegPfadeAuslesen left it in strRegDaten.
        TbxRegDaten.Text = strRegDaten
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        Close()
    End Sub

    Private Sub ProgInfo_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        HintergrundFarbe_anpassen(Me)
    End Sub

End Class
