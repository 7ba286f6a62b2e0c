''' <summary>
''' Shows the patients of the current mission in a read-only grid and lets the user pass that grid
''' to a print or evaluation dialog. On Load the grid is bound to a filtered view of the shared
''' table tblSE_Patienten and then styled. On Shown the background colour is adjusted. The print
''' button works only when the grid holds at least one row.
''' </summary>
Public Class SE_Patientenbetrachter

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub

    Private Sub BtnPrintSE_Click(sender As Object, e As EventArgs) Handles BtnPrintSE.Click
        ' With no rows there is nothing to evaluate, so no dialog is created.
        If DgvPatienten.Rows.Count = 0 Then
            Exit Sub
        End If
        ' The dialog receives the grid itself, the mission number ENR, the title "Beendeter
        ' Einsatz" and the value 1.
        Dim frm As New Auswertung_DGV(DgvPatienten, ENR, "Beendeter Einsatz", 1)
        Try
            frm.TopMost = True
            frm.ShowDialog()
        Catch ex As Exception
        Finally
            ' A form shown with ShowDialog is not disposed when it closes, so Finally releases it
            ' whether ShowDialog returns normally or throws.
            frm.Dispose()
        End Try
    End Sub

    Private Sub DgvPatienten_Initialize()
        Dim view As New DataView(tblSE_Patienten)
        Dim sFilter As String
        ' The filter keeps only rows whose MISSION_NR matches ENR as text; for example, ENR "123"
        ' gives MISSION_NR = '123'.
        sFilter = "MISSION_NR = '" & ENR & "'"
        view.RowFilter = sFilter

        Try
            With DgvPatienten
                .DataSource = view
                .BorderStyle = BorderStyle.Fixed3D ' Rahmenart
                'Eigenschaftendefinitionen
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .RowsDefaultCellStyle.BackColor = Color.Bisque  'Zeilenhintergrundefarbe Standard
                .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige  'Zeilenhintergrundefarbe wechselnd
                .RowsDefaultCellStyle.SelectionBackColor = Color.Wheat
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .MultiSelect = False
                .RowHeadersVisible = False
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                .CellBorderStyle = DataGridViewCellBorderStyle.Sunken
                'Spaltendefinitionen
                .Columns(0).Visible = False
                .Columns(1).Visible = False
                .Columns(2).Visible = True
                .Columns(2).HeaderText = "Zeit"
                .Columns(3).Visible = True
                .Columns(3).HeaderText = "Name"
                .Columns(4).Visible = True
                .Columns(4).HeaderText = "Vorname"
                .Columns(5).Visible = True
                .Columns(5).HeaderText = "Geburtsdatum"
                .Columns(6).Visible = True
                .Columns(6).HeaderText = "Maßnahme"
                .Columns(7).Visible = True
                .Columns(7).HeaderText = "Zusatz"

                ' Binding can leave a row selected, so the selection is cleared.
                .ClearSelection()
            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SE_Patientenbetrachter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load runs before Shown, so the grid is bound and styled before the background colour
        ' changes.
        DgvPatienten_Initialize()
    End Sub

    Private Sub SE_Patientenbetrachter_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        HintergrundFarbe_anpassen(Me)
    End Sub
End Class
