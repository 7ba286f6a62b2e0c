''' <summary>
''' Druckoptionen vor dem Druck eines Rasters (clsDruck): Titel, welche Spalten, alle oder nur die
''' markierten Zeilen, an die Seitenbreite anpassen.
''' </summary>
Public Class DruckOptionen

    Public Sub New(ByVal availableColumns As List(Of String))
        InitializeComponent()
        ' Angeboten werden die sichtbaren Spalten des Rasters, anfangs alle gewählt.
        For Each spalte As String In availableColumns
            ClbSpalten.Items.Add(spalte, True)
        Next
    End Sub

    ''' <summary>Der eingegebene Titel; leer lässt clsDruck seinen eigenen setzen.</summary>
    Public ReadOnly Property PrintTitle As String
        Get
            Return TbxTitel.Text.Trim
        End Get
    End Property

    Public ReadOnly Property PrintAllRows As Boolean
        Get
            Return RdbtnAlleZeilen.Checked
        End Get
    End Property

    Public ReadOnly Property FitToPageWidth As Boolean
        Get
            Return ChbxSeitenbreite.Checked
        End Get
    End Property

    Public Function GetSelectedColumns() As List(Of String)
        Dim lst As New List(Of String)
        For Each spalte As Object In ClbSpalten.CheckedItems
            lst.Add(spalte.ToString)
        Next
        Return lst
    End Function

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        If ClbSpalten.CheckedItems.Count = 0 Then
            MsgBox("Bitte mindestens eine Spalte wählen")
            Exit Sub
        End If
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub DruckOptionen_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        HintergrundFarbe_anpassen(Me)
    End Sub
End Class
