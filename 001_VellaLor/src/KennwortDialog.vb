''' <summary>
''' Fragt ein Kennwort ab (FormAdmin: Entwicklerzugang). Kennwort hält den eingegebenen Text,
''' Abbruch ist True, wenn der Dialog ohne OK geschlossen wurde.
''' </summary>
Public Class KennwortDialog

    Public Kennwort As String = ""
    Public Abbruch As Boolean = True

    Private Sub KennwortDialog_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Kennwort = ""
        Abbruch = True
        TbxKennwort.Text = ""
        TbxKennwort.Focus()
        HintergrundFarbe_anpassen(Me)
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        Kennwort = TbxKennwort.Text
        Abbruch = False
        Close()
    End Sub

    Private Sub BtnAbbrechen_Click(sender As Object, e As EventArgs) Handles BtnAbbrechen.Click
        Close()
    End Sub

End Class
