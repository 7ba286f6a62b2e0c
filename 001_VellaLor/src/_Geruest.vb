' TEMPORARY SCAFFOLD, NOT PART OF THE PROGRAM. Each section is replaced by the real code of its
' issue and then deleted; the file goes when it is empty.




' ==== Sondereinsatz (issue 8) ====
Public Class GeruestSondereinsatz
    Inherits Form
    Friend txtEinsatzleiter As New TextBox
    Public Sub Text_hinzufügen(t As String) : End Sub
End Class
Module GeruestSE
    Public frmSondereinsatz As GeruestSondereinsatz
End Module
Public Class DruckOptionen
    Inherits Form
    Public Sub New(l As List(Of String)) : End Sub
    Public PrintTitle As String, PrintAllRows As Boolean, FitToPageWidth As Boolean
    Public Function GetSelectedColumns() As List(Of String)
        Return Nothing
    End Function
End Class
Public Class Auswertung_DGV
    Inherits Form
    Public Sub New(d As DataGridView, e As Integer, q As String, m As Integer) : End Sub
End Class
' ==== end Sondereinsatz ====
