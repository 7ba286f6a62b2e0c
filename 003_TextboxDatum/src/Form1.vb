' Attaches two error handlers to every TextBoxDate placed directly on the form when it loads, and
' tints TextBox1 while it has focus.
Option Strict On
Public Class Form1

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only top-level controls are scanned, so a TextBoxDate nested inside a panel or group box
        ' gets no handlers.
        For Each c As Control In Me.Controls
            If TypeOf c Is TextBoxDate Then
                AddHandler DirectCast(c, TextBoxDate).InsertError, AddressOf TextBoxDate_InsertError
                AddHandler DirectCast(c, TextBoxDate).FormatError, AddressOf TextBoxDate_FormatError
            End If
        Next
    End Sub

    Private Sub TextBox1_Enter(sender As Object, e As EventArgs) Handles TextBox1.Enter
        TextBox1.BackColor = Color.PaleTurquoise
    End Sub

    Private Sub TextBox1_Leave(sender As Object, e As EventArgs) Handles TextBox1.Leave
        TextBox1.BackColor = SystemColors.Window
    End Sub

    Private Sub TextBoxDate_FormatError(sender As Object, e As TextBoxDate.ErrorEventArgs)
    End Sub

    Private Sub TextBoxDate_InsertError(sender As Object, e As TextBoxDate.ErrorEventArgs)
    End Sub
End Class
