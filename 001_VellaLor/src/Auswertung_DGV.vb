''' <summary>
''' Zeigt ein Raster eines Einsatzes (z.B. die Patienten aus SE_Patientenbetrachter) und druckt es
''' über clsDruck. quelle nennt die Herkunft ("Beendeter Einsatz"); mode 1 druckt mit dieser
''' Herkunft im Titel ("Einsatzprotokoll aus Einsatzbetrachter"), sonst mit dem blanken Titel.
''' </summary>
Public Class Auswertung_DGV
    Private ReadOnly _enr As Integer
    Private ReadOnly _quelle As String
    Private ReadOnly _mode As Integer
    Private ReadOnly _dgvQuelle As DataGridView

    Public Sub New(dgv As DataGridView, enr As Integer, quelle As String, mode As Integer)
        InitializeComponent()
        _dgvQuelle = dgv
        _enr = enr
        _quelle = quelle
        _mode = mode
    End Sub

    Private Sub Auswertung_DGV_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = "Auswertung - " & _quelle & " (ENr: " & _enr & ")"
        ' Dieselben Daten, Spalten und Überschriften wie im Raster des Aufrufers.
        With DgvAuswertung
            .DataSource = _dgvQuelle.DataSource
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .ReadOnly = True
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .RowHeadersVisible = False
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            ' Unter Mono erbt der Spaltenstil Schrift und Farbe des Rasters nicht; clsDruck druckt mit ihnen.
            For Each spalte As DataGridViewColumn In .Columns
                spalte.DefaultCellStyle.Font = .Font
                spalte.DefaultCellStyle.ForeColor = .ForeColor
            Next
            For i = 0 To Math.Min(.Columns.Count, _dgvQuelle.Columns.Count) - 1
                .Columns(i).Visible = _dgvQuelle.Columns(i).Visible
                .Columns(i).HeaderText = _dgvQuelle.Columns(i).HeaderText
            Next
            .ClearSelection()
        End With
    End Sub

    Private Sub BtnDrucken_Click(sender As Object, e As EventArgs) Handles BtnDrucken.Click
        If DgvAuswertung.Rows.Count = 0 Then Exit Sub
        Dim druck As New clsDruck(DgvAuswertung, _enr, _quelle, If(_mode = 1, _quelle, ""))
        druck.Print_DataGridView()
    End Sub

    Private Sub Auswertung_DGV_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        HintergrundFarbe_anpassen(Me)
    End Sub
End Class
