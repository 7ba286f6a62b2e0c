''' <summary>
''' Eingabefilter für eine TextBox: nur Ziffern, mit NumDecimales > 0 auch ein Dezimaltrennzeichen
''' und höchstens so viele Nachkommastellen. Steuertasten (Rücktaste usw.) bleiben frei.
''' </summary>
Public Class ClsNumInput

    Private WithEvents Tbx As TextBox

    ''' <summary>Erlaubte Nachkommastellen; 0 = nur ganze Zahlen.</summary>
    Public Property NumDecimales As Integer = 0

    Public Sub New(tbx As TextBox)
        Me.Tbx = tbx
    End Sub

    Private Sub Tbx_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Tbx.KeyPress
        If Char.IsControl(e.KeyChar) Then Exit Sub
        Dim trenner As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        ' Text, wie er nach der Eingabe aussähe (eine Markierung wird ersetzt)
        Dim neu As String = Tbx.Text.Remove(Tbx.SelectionStart, Tbx.SelectionLength).Insert(Tbx.SelectionStart, e.KeyChar)
        If Char.IsDigit(e.KeyChar) Then
            Dim pos As Integer = neu.IndexOf(trenner)
            If pos >= 0 AndAlso neu.Length - pos - trenner.Length > NumDecimales Then e.Handled = True
        ElseIf NumDecimales > 0 AndAlso e.KeyChar.ToString = trenner AndAlso Tbx.Text.Remove(Tbx.SelectionStart, Tbx.SelectionLength).Contains(trenner) = False Then
            If neu.Length - neu.IndexOf(trenner) - trenner.Length > NumDecimales Then e.Handled = True
        Else
            e.Handled = True
        End If
    End Sub

End Class
