' Maintains four lists that share the table INPUT_LIEFERANTEN: KENNZEICHEN, FIRMA, MA and
' MATERIAL, with each row filling one of those columns. Each list has its own grid, text box and
' Save, Delete and New buttons. A grid's Initialize method loads the rows whose column is not null
' and clears the selection. Selecting a row copies its value into the text box; Save then updates
' that row by the ID in cell 0, and with nothing selected Save inserts a new row after checking
' that the trimmed value is not already stored. All handlers share the form's sql and Fbcmd fields
' and the open connection FbCn, and build a fresh command for every statement.
Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

Partial Public Class FormAdmin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the selected grid row by the ID in its first cell. The text box is cleared and the
    ''' list reloaded whether or not the delete worked.
    ''' </summary>
    Private Sub BtnKennzLöschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKennzLöschen.Click

        Dim id As Integer

        If DgvKennzeichen.SelectedRows.Count = 0 Then
            MsgBox("Es ist kein Element zum Löschen asugewählt")
        Else
            ' id is an Integer, so the concatenated statement holds only digits; a row with ID 7
            ' gives DELETE FROM INPUT_LIEFERANTEN WHERE ID = 7.
            id = DgvKennzeichen.CurrentRow.Cells(0).Value
            sql = "DELETE FROM INPUT_LIEFERANTEN WHERE ID = " & id & ""
            Fbcmd = New FbCommand(sql, FbCn)
            Try
                ' Database errors are discarded here. The reload below shows the row again if it
                ' could not be removed.
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            ' Clearing the text fires TbxKennz_TextChanged, which hides Save until something new
            ' is typed.
            TbxKennz.Text = ""
            DgvKennzeichen_Initialize()

        End If
    End Sub

    Private Sub BtnKennzSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnKennzSave.Click
        Dim count As Integer = -1, id As Integer

        ' ExecuteScalar returns the ID of the first row that already holds this value, or Nothing
        ' when none does. Nothing converts to 0 for the Integer, so count really holds an ID and
        ' any value above 0 means the value exists.
        sql = "SELECT ID FROM INPUT_LIEFERANTEN WHERE KENNZEICHEN = @WERT"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@WERT", TbxKennz.Text.Trim)

        Try
            ' count starts at -1, but a failed lookup leaves the method before count is tested.
            count = Fbcmd.ExecuteScalar
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        ' The lookup also matches the row being edited, so an update that keeps that row's current
        ' value is refused as a duplicate.
        If count > 0 Then
            MsgBox("Dieses Kennzeichen ist bereits vorhanden. Bitte ändern!")
            TbxKennz.Focus()
            TbxKennz.Select()
            Exit Sub
        End If

        ' The selection chooses the statement. After New or a reload no row is selected and a new
        ' row is inserted; a selected row is updated in place, keyed by the ID in cell 0.
        If DgvKennzeichen.SelectedRows.Count = 0 Then
            sql = "INSERT INTO INPUT_LIEFERANTEN (KENNZEICHEN) VALUES (@WERT)"
        Else
            id = DgvKennzeichen.CurrentRow.Cells(0).Value
            sql = "UPDATE INPUT_LIEFERANTEN SET KENNZEICHEN = @WERT WHERE ID = " & id & ""
        End If
        ' The command is rebuilt for the chosen statement and the trimmed text is bound again, so
        ' the stored value is exactly the one that was checked for duplicates.
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@WERT", TbxKennz.Text.Trim)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        ' If the statement failed, the entered text is kept and the method has already returned.
        ' Otherwise the list reloads, so the grid shows what the table actually holds.
        TbxKennz.Text = ""
        DgvKennzeichen_Initialize()
    End Sub

    Private Sub TbxKennz_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbxKennz.TextChanged
        ' sender.text is resolved at run time. Save is shown only while the trimmed text is
        ' non-empty, so a value made only of spaces cannot be submitted from this box.
        If sender.text.ToString.Trim.Length > 0 Then
            BtnKennzSave.Show()
            BtnKennzSave.Enabled = True
        Else
            BtnKennzSave.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every SelectionChanged, including the ClearSelection during a reload.
    ''' </summary>
    Private Sub DgvKennzeichen_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DgvKennzeichen.SelectionChanged
        ' Setting the text fires TbxKennz_TextChanged, which shows Save; hiding Save afterwards
        ' undoes that. Save therefore reappears only once the user edits the text, and the save
        ' that follows updates this row.
        If DgvKennzeichen.SelectedRows.Count > 0 Then
            BtnKennzLöschen.Show()
            TbxKennz.Text = DgvKennzeichen.CurrentCell.Value.ToString
            BtnKennzSave.Hide()
        Else
            BtnKennzLöschen.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Loads every row with a FIRMA value into a new DataTable and binds it to DgvFirma through a
    ''' new BindingSource, then styles the grid. A failed query is swallowed and leaves the grid
    ''' bound to an empty table.
    ''' </summary>
    Private Sub DgvFirma_Initialize()
        Dim Table_used_Temp As DataTable
        Dim dataAdapter1 As FbDataAdapter
        Dim bindingSource1 As BindingSource
        Dim TableName As Object
        Dim style As DataGridViewCellStyle
        TableName = "INPUT_LIEFERANTEN"
        ' TableName is fixed, so the Initialize methods differ only in the column they filter on
        ' and the column they display.
        sql = "SELECT * FROM " & TableName & " WHERE FIRMA IS NOT NULL"
        Table_used_Temp = New DataTable
        dataAdapter1 = New FbDataAdapter(sql, FbCn)
        Try
            dataAdapter1.Fill(Table_used_Temp)
        Catch ex As Exception
        End Try
        bindingSource1 = New BindingSource()

        bindingSource1.DataSource = Table_used_Temp

        style = New DataGridViewCellStyle()
        style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Try
            With DgvFirma
                .DataSource = bindingSource1
                .ColumnHeadersDefaultCellStyle = style
                .BorderStyle = BorderStyle.Fixed3D
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .RowsDefaultCellStyle.BackColor = Color.Bisque
                .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
                .RowsDefaultCellStyle.SelectionBackColor = Color.Red
                .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .MultiSelect = False
                .RowHeadersVisible = False
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                .CellBorderStyle = DataGridViewCellBorderStyle.Sunken
                ' Columns are addressed by their position in the SELECT * result. Cell 0 is the ID
                ' read by delete and update, and column 2 is the only one shown here, so the
                ' current cell of a selected row carries the company value. If an index is
                ' missing, the exception ends the setup at that point.
                .Columns(0).Visible = False
                .Columns(1).Visible = False
                .Columns(2).Visible = True
                .Columns(2).HeaderText = "Firma"
                ' Every column after the displayed one is hidden, however many the table has.
                For i = 3 To .Columns.Count - 1
                    .Columns(i).Visible = False
                Next
                .EndEdit()
                ' With no row selected, DgvFirma_SelectionChanged hides Delete and the next Save
                ' inserts instead of updating.
                .ClearSelection()
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the selection puts Save into insert mode and hides Delete through the
    ''' SelectionChanged handler. Emptying the box then hides Save until a name is typed.
    ''' </summary>
    Private Sub BtnFirmaNeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFirmaNeu.Click
        DgvFirma.ClearSelection()
        With TbxFirma
            .Text = ""
            .Select()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Same flow as BtnKennzLöschen_Click, applied to the company list: delete errors are ignored,
    ''' then the box is cleared and DgvFirma is reloaded.
    ''' </summary>
    Private Sub BtnFirmaLöschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFirmaLöschen.Click

        Dim id As Integer

        If DgvFirma.SelectedRows.Count = 0 Then
            MsgBox("Es ist kein Element zum Löschen asugewählt")
        Else
            id = DgvFirma.CurrentRow.Cells(0).Value
            sql = "DELETE FROM INPUT_LIEFERANTEN WHERE ID = " & id & ""
            Fbcmd = New FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            TbxFirma.Text = ""
            DgvFirma_Initialize()

        End If
    End Sub

    ''' <summary>
    ''' Same duplicate check and insert-or-update choice as BtnKennzSave_Click, applied to the FIRMA
    ''' column. A failure at either step shows the database message and keeps the typed text.
    ''' </summary>
    Private Sub BtnFirmaSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFirmaSave.Click
        Dim count As Integer = -1, id As Integer

        sql = "SELECT ID FROM INPUT_LIEFERANTEN WHERE FIRMA = @WERT"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@WERT", TbxFirma.Text.Trim)

        Try
            count = Fbcmd.ExecuteScalar
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        ' If a row with ID 12 already holds this company, count becomes 12 and the save stops
        ' here. With no such row count is 0 and the save goes on.
        If count > 0 Then
            MsgBox("Diese Firma ist bereits vorhanden. Bitte ändern!")
            TbxFirma.Focus()
            TbxFirma.Select()
            Exit Sub
        End If


        If DgvFirma.SelectedRows.Count = 0 Then
            sql = "INSERT INTO INPUT_LIEFERANTEN (FIRMA) VALUES (@WERT)"
        Else
            id = DgvFirma.CurrentRow.Cells(0).Value
            sql = "UPDATE INPUT_LIEFERANTEN SET FIRMA = @WERT WHERE ID = " & id & ""
        End If
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@WERT", TbxFirma.Text.Trim)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        ' After a successful write, the box is emptied, which hides Save, and the reload clears
        ' the selection so the next Save inserts.
        TbxFirma.Text = ""
        DgvFirma_Initialize()
    End Sub

    Private Sub TbxFirma_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbxFirma.TextChanged
        ' Save is shown only for non-blank text; the value is resolved late from sender.
        If sender.text.ToString.Trim.Length > 0 Then
            BtnFirmaSave.Show()
            BtnFirmaSave.Enabled = True
        Else
            BtnFirmaSave.Hide()
        End If
    End Sub

    Private Sub DgvFirma_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DgvFirma.SelectionChanged
        ' Writing the box shows Save through TbxFirma_TextChanged, and the Hide that follows keeps
        ' it hidden until the user edits the text.
        If DgvFirma.SelectedRows.Count > 0 Then
            BtnFirmaLöschen.Show()
            TbxFirma.Text = DgvFirma.CurrentCell.Value.ToString
            BtnFirmaSave.Hide()
        Else
            BtnFirmaLöschen.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Same load and layout as DgvFirma_Initialize, but filtered on MA and showing only column 3
    ''' under the header Mitarbeiter.
    ''' </summary>
    Private Sub DgvMA_FA_Initialize()
        Dim Table_used_Temp As DataTable
        Dim dataAdapter1 As FbDataAdapter
        Dim bindingSource1 As BindingSource
        Dim TableName As Object
        Dim style As DataGridViewCellStyle
        TableName = "INPUT_LIEFERANTEN"
        sql = "SELECT * FROM " & TableName & " WHERE MA IS NOT NULL"
        Table_used_Temp = New DataTable
        dataAdapter1 = New FbDataAdapter(sql, FbCn)
        Try
            dataAdapter1.Fill(Table_used_Temp)
        Catch ex As Exception
        End Try
        bindingSource1 = New BindingSource()

        bindingSource1.DataSource = Table_used_Temp

        style = New DataGridViewCellStyle()
        style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Try
            With DgvMA_FA
                .DataSource = bindingSource1
                .ColumnHeadersDefaultCellStyle = style
                .BorderStyle = BorderStyle.Fixed3D
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .RowsDefaultCellStyle.BackColor = Color.Bisque
                .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
                .RowsDefaultCellStyle.SelectionBackColor = Color.Red
                .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .MultiSelect = False
                .RowHeadersVisible = False
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                .CellBorderStyle = DataGridViewCellBorderStyle.Sunken
                ' Columns 0 to 2 are hidden, so cell 0 still supplies the ID used by delete and
                ' update.
                .Columns(0).Visible = False
                .Columns(1).Visible = False
                .Columns(2).Visible = False
                .Columns(3).Visible = True
                .Columns(3).HeaderText = "Mitarbeiter"
                For i = 4 To .Columns.Count - 1
                    .Columns(i).Visible = False
                Next
                .EndEdit()
                ' Leaves no row selected, so the next save on this list inserts a new employee.
                .ClearSelection()
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Switches the employee list to insert mode and empties its box, which also hides Delete and
    ''' Save.
    ''' </summary>
    Private Sub BtnMA_FANeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMA_FANeu.Click
        DgvMA_FA.ClearSelection()
        With TbxMA_FA
            .Text = ""
            .Select()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Deletes the selected employee row by the ID in cell 0. Errors are ignored, and the list
    ''' reloads either way.
    ''' </summary>
    Private Sub BtnMA_FALöschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMA_FALöschen.Click

        Dim id As Integer

        If DgvMA_FA.SelectedRows.Count = 0 Then
            MsgBox("Es ist kein Element zum Löschen asugewählt")
        Else
            id = DgvMA_FA.CurrentRow.Cells(0).Value
            sql = "DELETE FROM INPUT_LIEFERANTEN WHERE ID = " & id & ""
            Fbcmd = New FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            TbxMA_FA.Text = ""
            DgvMA_FA_Initialize()

        End If
    End Sub

    ''' <summary>
    ''' Checks MA for an existing row with the trimmed value, then inserts it or updates the
    ''' selected row, exactly as the other Save handlers do.
    ''' </summary>
    Private Sub BtnMA_FASave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMA_FASave.Click
        Dim count As Integer = -1, id As Integer

        sql = "SELECT ID FROM INPUT_LIEFERANTEN WHERE MA = @WERT"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@WERT", TbxMA_FA.Text.Trim)

        Try
            count = Fbcmd.ExecuteScalar
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        ' Any ID above 0 from the lookup means the employee already exists; a lookup that finds
        ' nothing yields 0.
        If count > 0 Then
            MsgBox("Dieser Mitarbeiter ist bereits vorhanden. Bitte ändern!")
            TbxMA_FA.Focus()
            TbxMA_FA.Select()
            Exit Sub
        End If


        If DgvMA_FA.SelectedRows.Count = 0 Then
            sql = "INSERT INTO INPUT_LIEFERANTEN (MA) VALUES (@WERT)"
        Else
            id = DgvMA_FA.CurrentRow.Cells(0).Value
            sql = "UPDATE INPUT_LIEFERANTEN SET MA = @WERT WHERE ID = " & id & ""
        End If
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@WERT", TbxMA_FA.Text.Trim)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        ' The reload that follows shows the stored value and leaves nothing selected.
        TbxMA_FA.Text = ""
        DgvMA_FA_Initialize()
    End Sub

    Private Sub TbxMA_FA_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbxMA_FA.TextChanged
        ' Save stays hidden while the box is empty or holds only spaces.
        If sender.text.ToString.Trim.Length > 0 Then
            BtnMA_FASave.Show()
            BtnMA_FASave.Enabled = True
        Else
            BtnMA_FASave.Hide()
        End If
    End Sub

    Private Sub DgvMA_FA_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DgvMA_FA.SelectionChanged
        ' A selected row fills the box and shows Delete. Save is hidden last so that the
        ' TextChanged it set off does not leave Save visible.
        If DgvMA_FA.SelectedRows.Count > 0 Then
            BtnMA_FALöschen.Show()
            TbxMA_FA.Text = DgvMA_FA.CurrentCell.Value.ToString
            BtnMA_FASave.Hide()
        Else
            BtnMA_FALöschen.Hide()
        End If

    End Sub

    ''' <summary>
    ''' Same load and layout as the other Initialize methods, filtered on MATERIAL and showing only
    ''' column 4 under the header Material.
    ''' </summary>
    Private Sub DgvMat_Initialize()
        Dim Table_used_Temp As DataTable
        Dim dataAdapter1 As FbDataAdapter
        Dim bindingSource1 As BindingSource
        Dim TableName As Object
        Dim style As DataGridViewCellStyle
        TableName = "INPUT_LIEFERANTEN"
        sql = "SELECT * FROM " & TableName & " WHERE MATERIAL IS NOT NULL"
        Table_used_Temp = New DataTable
        dataAdapter1 = New FbDataAdapter(sql, FbCn)
        Try
            dataAdapter1.Fill(Table_used_Temp)
        Catch ex As Exception
        End Try
        bindingSource1 = New BindingSource()

        bindingSource1.DataSource = Table_used_Temp

        style = New DataGridViewCellStyle()
        style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Try
            With DgvMat
                .DataSource = bindingSource1
                .ColumnHeadersDefaultCellStyle = style
                .BorderStyle = BorderStyle.Fixed3D
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .RowsDefaultCellStyle.BackColor = Color.Bisque
                .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
                .RowsDefaultCellStyle.SelectionBackColor = Color.Red
                .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .MultiSelect = False
                .RowHeadersVisible = False
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                .CellBorderStyle = DataGridViewCellBorderStyle.Sunken
                ' Columns 0 to 3 are hidden by position, so these indices depend on the column
                ' order of INPUT_LIEFERANTEN.
                .Columns(0).Visible = False
                .Columns(1).Visible = False
                .Columns(2).Visible = False
                .Columns(3).Visible = False
                .Columns(4).Visible = True
                .Columns(4).HeaderText = "Material"
                For i = 5 To .Columns.Count - 1
                    .Columns(i).Visible = False
                Next
                .EndEdit()
                ' Clearing the selection here sets the next save on this list to insert mode.
                .ClearSelection()
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Switches the material list to insert mode and empties TbxMat, which hides Delete and Save.
    ''' </summary>
    Private Sub BtnMatNeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMatNeu.Click
        DgvMat.ClearSelection()
        With TbxMat
            .Text = ""
            .Select()
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Deletes the selected material row by the ID in cell 0. Errors are ignored, and the list is
    ''' cleared and reloaded regardless.
    ''' </summary>
    Private Sub BtnMatLöschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMatLöschen.Click

        Dim id As Integer

        If DgvMat.SelectedRows.Count = 0 Then
            MsgBox("Es ist kein Element zum Löschen asugewählt")
        Else
            id = DgvMat.CurrentRow.Cells(0).Value
            sql = "DELETE FROM INPUT_LIEFERANTEN WHERE ID = " & id & ""
            Fbcmd = New FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            TbxMat.Text = ""
            DgvMat_Initialize()

        End If
    End Sub

    ''' <summary>
    ''' Checks MATERIAL for an existing row with the trimmed value, then inserts it or updates the
    ''' selected row by its ID.
    ''' </summary>
    Private Sub BtnMatSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMatSave.Click
        Dim count As Integer = -1, id As Integer

        sql = "SELECT ID FROM INPUT_LIEFERANTEN WHERE MATERIAL = @WERT"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@WERT", TbxMat.Text.Trim)

        Try
            count = Fbcmd.ExecuteScalar
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        ' A lookup result above 0 is the ID of a row that already holds this material.
        If count > 0 Then
            MsgBox("Dieses Material ist bereits vorhanden. Bitte ändern!")
            TbxMat.Focus()
            TbxMat.Select()
            Exit Sub
        End If


        If DgvMat.SelectedRows.Count = 0 Then
            sql = "INSERT INTO INPUT_LIEFERANTEN (MATERIAL) VALUES (@WERT)"
        Else
            id = DgvMat.CurrentRow.Cells(0).Value
            sql = "UPDATE INPUT_LIEFERANTEN SET MATERIAL = @WERT WHERE ID = " & id & ""
        End If
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@WERT", TbxMat.Text.Trim)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        ' Clearing TbxMat hides Save, and the reload removes the selection.
        TbxMat.Text = ""
        DgvMat_Initialize()
    End Sub

    Private Sub TbxMat_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TbxMat.TextChanged
        ' Save is shown only for non-blank material text.
        If sender.text.ToString.Trim.Length > 0 Then
            BtnMatSave.Show()
            BtnMatSave.Enabled = True
        Else
            BtnMatSave.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Handles selection changes of DgvMA, a separate grid from DgvMA_FA. A selected row's current
    ''' cell is copied into TbxMat, which fires TbxMat_TextChanged and shows BtnMatSave; BtnÄndernMA
    ''' is shown with a selection and hidden without one.
    ''' </summary>
    Private Sub Dgvma_CellMouseClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DgvMA.SelectionChanged
        If DgvMA.SelectedRows.Count > 0 Then
            TbxMat.Text = DgvMA.CurrentCell.Value.ToString
            BtnÄndernMA.Show()
        Else
            BtnÄndernMA.Hide()
        End If
    End Sub

    Private Sub Rdbtn1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rdbtn1.CheckedChanged
        ' When the two buttons switch each other, both handlers run and write the same value. For
        ' example, picking Rdbtn2 makes this handler set 2 and Rdbtn2's handler set 2, so the
        ' order of the events does not matter.
        If sender.checked = True Then
            intArbeitsplatz = 1
        Else
            intArbeitsplatz = 2
        End If

    End Sub

    Private Sub Rdbtn2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rdbtn2.CheckedChanged
        ' Mirrors Rdbtn1_CheckedChanged, so intArbeitsplatz is 2 exactly when this button is
        ' checked.
        If sender.checked = True Then
            intArbeitsplatz = 2
        Else
            intArbeitsplatz = 1
        End If

    End Sub

    Private Sub PlanungToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PlanungToolStripMenuItem.Click
        ' When intVersion is 1 the scheduler is refused with a message, and the dialog is not
        ' opened.
        If intVersion = 1 Then
            MsgBox("Diese Aufgabe ist nur auf dem Server zur Verfügung")
            Return
        End If
        ' ShowDialog shows the scheduler form modally and blocks this form until the dialog is
        ' closed.
        FormTaskScheduler.ShowDialog()
    End Sub

End Class
