''' <summary>
''' One button click decrypts the trimmed encrypted-box text, then encrypts the trimmed
''' decrypted-box text back into the encrypted box.
''' </summary>
Public Class Dekryptierer

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If TbxEnc.Text.Length > 0 Then
            TbxDec.Text = Decrypt(TbxEnc.Text.ToString.Trim)
        End If
        ' This also runs after a decryption, so it rewrites the encrypted box from the
        ' just-decrypted text.
        If TbxDec.Text.Length > 0 Then
            TbxEnc.Text = Encrypt(TbxDec.Text.ToString.Trim)
        End If
    End Sub
End Class
