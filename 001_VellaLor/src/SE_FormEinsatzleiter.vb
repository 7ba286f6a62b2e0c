Imports FirebirdSql.Data.FirebirdClient


Public Class SE_FormEinsatzleiter
    ''' <summary>
    ''' Mission number fixed at construction; it scopes the grid load, the UPDATE and the INSERT, so
    ''' every row this form reads or writes belongs to that one mission.
    ''' </summary>
    Private ReadOnly _eNR As Integer
    Public Sub New(ENR As Integer)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _eNR = ENR
    End Sub
    Private Sub SE_FormEinsatzleiter_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Clears the shared form reference on close so it no longer points at a closed instance.
        frmEinsatzleiter = Nothing
    End Sub
    Private Sub FormEinsatzleiter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DgvEinsatzleiter_Initialize()
    End Sub

    ''' <summary>
    ''' Shows the time-entry dialog modally, prefilled with the current time; afterwards the shared
    ''' strEingabeDatum is read, and only a non-empty value replaces TextBox2, so an empty result
    ''' keeps the previous entry.
    ''' </summary>
    Private Sub BtnZeitÄndern_Click(sender As Object, e As EventArgs) Handles BtnZeitÄndern.Click
        Dim strStartzeit As String = Now.ToString("dd.MM.yyyy HH:mm")

        frmEingabe = New FormZeiteingabe(strStartzeit, True) With {
            .TopMost = True
        }

        frmEingabe.ShowDialog()

        If strEingabeDatum.Length > 0 Then
            TextBox2.Text = strEingabeDatum

        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' TextBox1 (new name) is checked before TextBox2 (handover time), so only the first empty
        ' box gets the message and focus.
        If TextBox1.Text.Trim.Length = 0 Then
            MsgBox("Bitte Eingabe vornehmen")
            TextBox1.Select()
            TextBox1.Focus()
        Else
            If TextBox2.Text.Trim.Length = 0 Then
                MsgBox("Bitte Eingabe vornehmen")
                TextBox2.Select()
                TextBox2.Focus()
            Else


                ' Ends every still-open leader row of this mission using the handover time; the
                ' INSERT below uses the same trimmed text as the new start, so the old end equals
                ' the new start.
                sql = "UPDATE EINSATZLEITER SET TIME_TO = '" & TextBox2.Text.Trim & "' WHERE MISSION_NR = '" & _eNR & "' AND TIME_TO IS NULL"

                Fbcmd = New FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Fehler beim Beenden des bisherigen Einsatzleiters: " & ex.Message)
                    ' A failed UPDATE returns here, before the INSERT, the log entry and the close
                    ' run.
                    Exit Sub
                End Try

                ' Name and user are passed as parameters, while mission number, start time and
                ' processing time are joined into the text; a Nothing user is stored as an empty
                ' string.
                sql = "INSERT INTO EINSATZLEITER (MISSION_NR,NA_ME,TIME_FROM,PROCESSED_BY,PROCESSED_AT) VALUES (" & "'" & _eNR & "'," & "@NAME," & "'" & TextBox2.Text.Trim & "'," & "@USER," & "'" & Now & "'" & ")"

                Fbcmd = New FbCommand(sql, FbCn)
                Fbcmd.Parameters.AddWithValue("@NAME", TextBox1.Text.Trim)
                Fbcmd.Parameters.AddWithValue("@USER", If(strAngemeldeterNutzer, ""))

                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Fehler beim Speichern des neuen Einsatzleiters: " & ex.Message)
                    Exit Sub
                End Try

                ' Formatting and reparsing Now drops the seconds, e.g. 14:05:37 becomes 14:05.
                Dim dtJetzt As Date = CDate(Now.ToString("dd.MM.yyyy HH:mm"))
                ' The note is passed already wrapped in single quotes with inner quotes doubled,
                ' e.g. O'Brien becomes O''Brien.
                Einsatz_Neuer_Datensatz("NULL", dtJetzt.ToString("dd.MM.yyyy"), dtJetzt, "NULL", "NULL", "NULL", $"'EINSATZLEITERWECHSEL: {TextBox2.Text.Trim.Replace("'", "''")} - Neuer Einsatzleiter: {TextBox1.Text.Trim.Replace("'", "''")}'", "NULL", _eNR)
                Try
                    ' Copies column 2 (shown as Name) of the table's last row to the main form;
                    ' any error here is swallowed so the form still clears and closes.
                    frmSondereinsatz.txtEinsatzleiter.Text = tblSE_Einsatzleiter.Rows(tblSE_Einsatzleiter.Rows.Count - 1).Item(2).ToString
                Catch ex As Exception

                End Try


                TextBox1.Text = ""
                TextBox2.Text = ""

                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the mission's rows, then binds them through a DataView; the layout needs at least five
    ''' columns.
    ''' </summary>
    Private Sub DgvEinsatzleiter_Initialize()
        TblEinsatzleiter_laden(_eNR)

        With DataGridView1
            Dim tblSource As New DataView(tblSE_Einsatzleiter)
            .DataSource = tblSource
            .BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            .AllowUserToAddRows = False           'Neue Zeile verhindern
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False       'Spaltenreihenfolge ändern verhindern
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

            .Columns(0).Visible = False
            .Columns(1).Visible = False

            ' Columns 2 to 4 share the width by fill weights 60/20/20, so Name gets 60% and Beginn
            ' and Ende 20% each.
            .Columns(2).Visible = True
            .Columns(2).HeaderText = "Name"
            .Columns(2).FillWeight = 60

            .Columns(3).Visible = True
            .Columns(3).HeaderText = "Beginn"
            .Columns(3).FillWeight = 20

            .Columns(4).Visible = True
            .Columns(4).HeaderText = "Ende"
            .Columns(4).FillWeight = 20

            ' Every column from index 5 on stays hidden, whatever the table returns.
            For i = 5 To .Columns.Count - 1
                .Columns(i).Visible = False
            Next i
            .ClearSelection()
        End With
    End Sub

    ''' <summary>
    ''' Cancel clears both inputs and closes without writing anything.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        TextBox1.Text = ""
        TextBox2.Text = ""

        Me.Close()
    End Sub

    Private Sub SE_FormEinsatzleiter_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Colour is adjusted on Shown, i.e. after Load has already bound and laid out the grid.
        HintergrundFarbe_anpassen(Me)
    End Sub
End Class
