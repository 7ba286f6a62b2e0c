' Shows the equipment rows for one number passed to the constructor and lets the user add entries
' to the AUSRUESTUNG table under that number. The grid is rebuilt by DgvAusrüstung_Initialize on
' load and again after each successful insert, so it reflects the reloaded table rather than local
' edits. Pressing Enter in the text box runs the same path as the save button. Closing the form
' clears a shared module reference to it.
Imports FirebirdSql.Data.FirebirdClient

Public Class SE_FormAusrüstung
    ''' <summary>
    ''' Set once in the constructor. It is converted with CStr both for the table loader and for the
    ''' MISSION_NR parameter.
    ''' </summary>
    ReadOnly _eNR As Integer

    Public Sub New(ENR As Integer)
        InitializeComponent()
        _eNR = ENR
    End Sub

    Private Sub SE_FormAusrüstung_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Clears the shared module reference so it no longer points at this closed instance.
        ModuleDefinitions.frmAusrüstung = Nothing
    End Sub

    Private Sub SE_FormAusrüstung_Load(sender As Object, e As EventArgs) Handles Me.Load
        DgvAusrüstung_Initialize()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Whitespace-only input counts as empty, so "  " shows the prompt and inserts nothing.
        If TextBox1.Text.Trim.Length = 0 Then
            MsgBox("Bitte Eingabe vornehmen")
            TextBox1.Select()
            TextBox1.Focus()
        Else
            sql = "INSERT INTO AUSRUESTUNG (MISSION_NR,BEZEICHNUNG) VALUES (@MISSION_NR,@BEZEICHNUNG)"
            Fbcmd = New FbCommand(sql, FbCn)
            Fbcmd.Parameters.AddWithValue("@MISSION_NR", CStr(_eNR))
            Fbcmd.Parameters.AddWithValue("@BEZEICHNUNG", TextBox1.Text.Trim)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Fehler beim Speichern: " & ex.Message)
                ' On failure the grid is not reloaded and the text is kept, so the user can
                ' correct it and retry.
                Exit Sub
            End Try
            ' Reloads after the insert, so the grid shows what the database holds.
            DgvAusrüstung_Initialize()
            TextBox1.Text = ""
        End If
    End Sub

    Private Sub DgvAusrüstung_Initialize()
        ' Refills tblSE_Ausrüstung before wrapping it in a new DataView, so each call rebinds the
        ' grid to freshly loaded data.
        TblAusrüstung_laden(CStr(_eNR))
        Dim dv = New DataView(tblSE_Ausrüstung)
        With DataGridView1
            .DataSource = dv
            .BorderStyle = BorderStyle.Fixed3D
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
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
            ' Expects at least three columns and shows only the third, under the header "Name".
            .Columns(0).Visible = False
            .Columns(1).Visible = False
            .Columns(2).Visible = True
            .Columns(2).HeaderText = "Name"
            .ClearSelection()
        End With
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        TextBox1.Text = ""
        Close()
    End Sub

    Private Sub TextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Sends Enter through Button1's handler, so the empty check and insert apply to the
            ' key as well.
            Button1.PerformClick()
        End If
    End Sub

    Private Sub SE_FormAusrüstung_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        HintergrundFarbe_anpassen(Me)
    End Sub

End Class
