' Records the members of a rescue team for the mission number given to the constructor, and lists
' that mission's members in a grid. On load, and after each successful save, the grid is rebuilt
' from tblSE_MA, which TblMitarbeiter_SE_laden fills, and the input fields are cleared. Inserts go
' through the module-level sql, Fbcmd and FbCn objects and record strAngemeldeterNutzer as the
' editor. Closing the form clears the shared frmSE_MA reference.
Option Explicit On
Option Infer On

Imports FirebirdSql.Data.FirebirdClient
''' <summary>
'''  Form for entering the members of the rescue team
''' </summary>
Public Class SE_FormMA

    ''' <summary>
    ''' Set once in the constructor, so the saved rows and the grid always refer to the same
    ''' mission.
    ''' </summary>
    Private ReadOnly _eNR As Integer

    Public Sub New(ENR As Integer)
        InitializeComponent()
        _eNR = ENR

    End Sub

    ''' <summary>
    ''' Release Form from memory
    ''' </summary>
    Private Sub SE_FormMA_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Clears the shared reference so that code checking frmSE_MA sees no open instance after
        ' this form closes.
        frmSE_MA = Nothing
    End Sub

    ''' <summary>
    ''' Initialization of some defaults
    ''' </summary>
    Private Sub SE_FormMA_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        DgvMA_Initialize()
        Textboxes_reset()
    End Sub

    ''' <summary>
    ''' New member of rescue team
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As System.EventArgs) Handles Button1.Click
        ' Starts the optional fields as DBNull.Value, so an empty or whitespace-only entry is
        ' stored as NULL rather than as an empty string.
        Dim strPreName As Object = DBNull.Value
        Dim strQuali As Object = DBNull.Value
        Dim strZusatz As Object = DBNull.Value
        'Check input fields
        If TextBox1.Text.Trim.Length = 0 Then


            ' Only the surname in TextBox1 is required, and whitespace alone counts as empty.
            MsgBox("Bitte Eingabe vornehmen")
            TextBox1.Select()
            TextBox1.Focus()
            Exit Sub
        End If

        If TextBox2.Text.Trim.Length > 0 Then
            strPreName = TextBox2.Text.Trim
        End If
        If ComboBox1.Text.Trim.Length > 0 Then
            strQuali = ComboBox1.Text.Trim
        End If
        If TextBox3.Text.Trim.Length > 0 Then
            strZusatz = TextBox3.Text.Trim
        End If

        'Save input to database
        sql = "INSERT INTO MA_SE " &
            "(MISSION_NR,NA_ME,PRE_NAME,QUALIFI_CATION,ADD_ON,DISPONENT,PROCESSED_BY,PROCESSED_AT) VALUES" &
            " (@MISSION_NR,@NA_ME,@PRE_NAME,@QUALIFI_CATION,@ADD_ON,NULL,@PROCESSED_BY,@PROCESSED_AT)"
        Fbcmd = New FbCommand(sql, FbCn)
        ' The mission number and the timestamp are sent as strings; CStr(Now) formats the time in
        ' the current culture.
        Fbcmd.Parameters.AddWithValue("@MISSION_NR", CStr(_eNR))
        Fbcmd.Parameters.AddWithValue("@NA_ME", TextBox1.Text.Trim)
        Fbcmd.Parameters.AddWithValue("@PRE_NAME", strPreName)
        Fbcmd.Parameters.AddWithValue("@QUALIFI_CATION", strQuali)
        Fbcmd.Parameters.AddWithValue("@ADD_ON", strZusatz)
        Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
        Fbcmd.Parameters.AddWithValue("@PROCESSED_AT", CStr(Now))
        Try
            ' If the insert fails, the method exits before the reset, so the user's input stays in
            ' the fields for another try and the grid is not reloaded.
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("Fehler beim Speichern: " & ex.Message)
            Exit Sub
        End Try


        'Reload grid and reset fields
        DgvMA_Initialize()
        Textboxes_reset()

    End Sub

    ''' <summary>
    ''' Reset all fields
    ''' </summary>
    Private Sub Textboxes_reset()
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        ComboBox1.Text = ""
        DataGridView1.ClearSelection()
        TextBox1.Focus()
        TextBox1.Select()
    End Sub

    ''' <summary>
    ''' Initialization of grid
    ''' </summary>
    Private Sub DgvMA_Initialize()

        'Load all members of the rescue team
        TblMitarbeiter_SE_laden(_eNR)
        ' Wraps tblSE_MA, which the preceding call is expected to have filled for _eNR.
        Dim dv As DataView = New DataView(tblSE_MA)


        'Configuration of grid
        Try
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

                ' Columns are chosen by position. Columns 0 and 1 are hidden, columns 2 to 5 get
                ' German headers, and every column from 6 on is hidden, so this relies on the
                ' column order of tblSE_MA.
                .Columns(0).Visible = False
                .Columns(1).Visible = False

                .Columns(2).Visible = True
                .Columns(2).HeaderText = "Name"
                .Columns(3).Visible = True
                .Columns(3).HeaderText = "Vorname"
                .Columns(4).Visible = True
                .Columns(4).HeaderText = "Qualifikation"
                .Columns(5).Visible = True
                .Columns(5).HeaderText = "Zusatz"


                ' With exactly six columns this loop does not run. If the table has fewer than six
                ' columns, Columns(5) throws and the empty Catch leaves the grid only partly
                ' configured.
                For i = 6 To .Columns.Count - 1
                    .Columns(i).Visible = False
                Next


                .ClearSelection()
            End With
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Exit and release form from memory
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As System.EventArgs) Handles Button2.Click
        ' Clears the fields before closing; the FormClosing handler then releases the shared
        ' reference.
        Textboxes_reset()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reset all fields
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As System.EventArgs) Handles Button3.Click
        ' Clears the inputs and the grid selection without touching the database.
        Textboxes_reset()
    End Sub

    ''' <summary>
    ''' Adjust background color of elements
    ''' </summary>
    Private Sub SE_FormMA_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Shown fires after Load, so the colour adjustment runs once all controls and the grid
        ' exist.
        HintergrundFarbe_anpassen(Me)
    End Sub
End Class
