' Loads the guard book entries processed since the start of yesterday from a Firebird database
' into a DataTable and shows them in a grid through a DataView. The user narrows the rows by exact
' cell content, by a substring in a chosen column, or by a time range, and each mode sets the
' view's RowFilter. Printing measures row heights into cellHeights, hides the window, asks for a
' printer and starts the print job on its own thread before closing. With Option Compare Text,
' string comparisons such as the Select Case on column names ignore case.
Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

Public Class frmWachbuchAuswertung
    Private ReadOnly anpassen As ClsAufloesung
    ''' <summary>
    ''' Stays False until the constructor ends, so SizeChanged events raised during
    ''' InitializeComponent do not call Anpassen while anpassen is still Nothing.
    ''' </summary>
    Private ReadOnly frmgeladen As Boolean = False
    Private dv1 As DataView
    Private ReadOnly _quelle As String = ""
    Private Me_Size As Size
    ''' <summary>
    ''' Holds the last RowFilter expression and keeps it between clicks, so a mode that builds no
    ''' new expression reapplies the old one.
    ''' </summary>
    Private filter As String = ""
    Private blDruckenUndSchliessen As Boolean = False
    Private ReadOnly strFontTahomaName As String = "Tahoma"
    Private tbl As DataTable

    Public Sub New(quelle As String)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Kept for the print object created in BtnPrint_Click.
        _quelle = quelle

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Dgv_initialisieren()
        'Lbx
        With Lbx
            .Items.Clear()
            .BeginUpdate()
            For i = 0 To Dgv.Columns.Count - 1
                ' One entry is added per grid column in column order, so Lbx.SelectedIndex can be
                ' used directly as a column index in the full-text filter; a column without header
                ' text is listed as "M/H".
                If Dgv.Columns(i).HeaderText.Length = 0 Then
                    .Items.Add("M/H")
                Else
                    .Items.Add(Dgv.Columns(i).HeaderText)
                End If
            Next
            .EndUpdate()

            Try
                ' Setting index 0 throws when the list is empty, for example when loading failed
                ' and the grid has no columns; the exception is ignored.
                .SelectedIndex = 0
            Catch ex As Exception
            End Try
        End With

        ' Checking this button raises its CheckedChanged handler, which shows the time range group
        ' box at startup.
        RdbtnZeit.Checked = True

        'Das ist für die Bildschirmauflösung zuständig
        anpassen = New ClsAufloesung
        anpassen.AddHashTable(Me)
        anpassen.Anpassen(Me)
        frmgeladen = True
    End Sub

    '######################################
    '## Benötigt für den Multischirm Goal ##
    Private Sub FrmWachbuchAuswertung_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        _frmLagemldgAuswertung = Nothing
    End Sub

    '################################################
    '## Benötigt für die Anpassung der Auflösungen ##
    Private Sub FrmWachbuchAuswertung_SizeChanged(sender As System.Object, e As System.EventArgs) Handles MyBase.SizeChanged
        If frmgeladen = True Then
            anpassen.Anpassen(Me)
        End If
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Close()
    End Sub

    Private Sub Dgv_initialisieren()
        Dim adp As Object
        ' Today has a time of 00:00, so a form opened at 15:00 on one day selects rows processed
        ' from 00:00 of the day before.
        Dim vonDatum As Date = Today.AddDays(-1)
        sql = "SELECT ZEIT,DISPONENT,MA,TEXT FROM GUARD_BOOK WHERE PROCESSED_AT >= @vonDatum"
        tbl = New DataTable

        adp = New FbDataAdapter(sql, FbCn)
        adp.SelectCommand.Parameters.AddWithValue("@vonDatum", vonDatum)

        Try
            ' On failure the message appears and the grid is bound to an empty table with no
            ' columns, so the FillWeight block below fails silently.
            adp.Fill(tbl)
        Catch exception As Exception
            MsgBox("Die Daten konnten nicht geladen werden: " & exception.Message)
        End Try

        dv1 = New DataView(tbl)
        Dgv.DataSource = dv1

        'Header
        Dim dh_columnheader As New DataGridViewCellStyle
        With dh_columnheader
            .BackColor = Color.Beige
            .Font = New Font(strFontTahomaName, 8, FontStyle.Bold)
        End With

        With Dgv
            .ColumnHeadersDefaultCellStyle = dh_columnheader
            ' In Fill mode the weights 10/10/10/70 split the width proportionally, so a 1000 px
            ' wide grid gives 100, 100, 100 and 700 px, leaving most of the space to TEXT.
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .AllowUserToResizeColumns = True
            .RowHeadersVisible = False 'löscht den Zeilen-Selektor auf der linken Seite
            .AllowUserToResizeRows = True
            .AllowUserToDeleteRows = False
            .AllowUserToAddRows = False
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
            .RowsDefaultCellStyle.SelectionBackColor = Color.LightGreen
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            ' Rows grow with wrapped text, but only displayed rows are sized, which is why the
            ' print code scrolls every row into view before measuring it.
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCells
            .EditMode = DataGridViewEditMode.EditOnEnter
            Try
                .Columns(0).FillWeight = 10.0
                .Columns(1).FillWeight = 10.0
                .Columns(2).FillWeight = 10.0
                .Columns(3).FillWeight = 70.0
            Catch ex As Exception
            End Try
        End With
    End Sub

    Private Sub Btn_Filtern_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Filtern.Click
        Dgv.ClearSelection()

        ' Select Case True runs the branch of the first checked radio button.
        Select Case True
            Case RdbtnFeldinhalt.Checked
                Dim i1 As String = ""
                If Tbx1.Text.Trim.Length > 0 Then
                    ' Single quotes are doubled so the value stays one literal in the filter
                    ' expression, e.g. O'Neil becomes 'O''Neil'.
                    i1 = Tbx1.Text.Trim.Replace("'", "''")
                Else
                    i1 = ""
                End If

                Try
                    ' The column of the current cell is used; for ZEIT no new expression is built,
                    ' so the previous filter is applied again at the next line.
                    Select Case Dgv.Columns(Dgv.CurrentCellAddress.X).Name.ToString

                        Case "ZEIT"

                        Case ""
                            filter = Dgv.Columns(Dgv.CurrentCellAddress.X).Name & " = '" & i1.Trim & "'"

                        Case Else
                            filter = Dgv.Columns(Dgv.CurrentCellAddress.X).Name & " = '" & i1.Trim & "'"

                    End Select
                    dv1.RowFilter = filter
                Catch ex As Exception
                    MsgBox("Filtern ist nicht möglich")
                End Try
            Case RdbtnVolltext.Checked
                Dim i1 As String = TbxFreitext.Text.Trim.Replace("'", "''")
                Try
                    ' LIKE only works on text columns; on another column type the expression
                    ' throws and the fallback below tries an exact comparison instead.
                    filter = Dgv.Columns(Lbx.SelectedIndex).Name & " LIKE '%" & i1 & "%' "
                    dv1.RowFilter = filter
                Catch ex As Exception
                    Try
                        filter = Dgv.Columns(Lbx.SelectedIndex).Name & " = '" & i1 & "' "
                        dv1.RowFilter = filter
                    Catch ex1 As Exception
                        MsgBox("Filtern ist nicht möglich")
                    End Try
                End Try
            Case RdbtnZeit.Checked
                Try
                    ' Both bounds are inclusive; the text typed or picked through the context menu
                    ' goes in as quoted literals, and a value that cannot be compared with ZEIT
                    ' ends in the message.
                    filter = "ZEIT >= '" & TbxBeginn.Text.Trim & "' AND ZEIT <= '" & TbxEnde.Text.Trim & "'"
                    dv1.RowFilter = filter
                Catch ex As Exception
                    MsgBox("Filtern ist nicht möglich")
                End Try
        End Select
    End Sub

    Private Sub Dgv_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv.CellClick
        Try
            ' Copies the clicked value into Tbx1 so the field content filter can use it; a missing
            ' current cell or value throws and is ignored.
            Tbx1.Text = Dgv.CurrentCell.Value.ToString
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        Try
            ' Clearing the filter shows all loaded rows again; the time range fields are cleared
            ' only by Button2.
            dv1.RowFilter = Nothing
            Tbx1.Text = ""
            TbxFreitext.Text = ""
        Catch ex As Exception
            MsgBox("Filtern ist nicht möglich")
        End Try
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs)
        Dim i As String = TbxFreitext.SelectedText
        If i = "" Then
            TbxFreitext.Text = TbxFreitext.Text.Trim & "*"
            TbxFreitext.Focus()
            TbxFreitext.Select(TbxFreitext.Text.Trim.Length + 1, 1)
        Else
            TbxFreitext.Text = TbxFreitext.Text.Replace(i, "*")
        End If
    End Sub

    Private Sub BtnPrint_Click(sender As Object, e As EventArgs) Handles BtnPrint.Click
        Dim thread As Object
        Dim s1 As SizeF = New SizeF()
        ' Used with tmpFont to measure text; it is disposed at Druckerauswahl, which every path
        ' reaching the printer dialog passes.
        Dim g As Graphics = CreateGraphics()
        Dim sZeilen() As String = Nothing
        Dim scontent As String = ""
        Dim stmpFont_anhalten As Boolean = False  'Merker zum Anhalten des Steigerns

        objDruckWachbuch = Nothing
        TopMost = False

        '### ZELLENHÖHE berechnen ###
        Try
            ' Gets one height per grid row in row order; an exception in the outer loop, such as a
            ' Nothing value, stops it and leaves the list shorter than the row count.
            cellHeights = New List(Of Int16)
            For i = 0 To Dgv.Rows.Count - 1
                ' Scrolling each row into view and processing messages lets the grid size the row,
                ' so Cells(3).Size reflects the wrapped display height.
                Dgv.FirstDisplayedScrollingRowIndex = i
                System.Windows.Forms.Application.DoEvents() 'erforderlich um die Rows richtig darzustellen!

                '### BREITE anpassen ###
                Dim cSize As Size = Dgv.Rows(i).Cells(3).Size
                scontent = Dgv.Rows(i).Cells(3).Value.ToString.Trim
                Dim strFormat As New StringFormat(StringFormat.GenericDefault)
                Dim iHoehe As Int16 = 0
                Try
                    Dim charsfitted, linesfilled As Integer
                    g.MeasureString(scontent, tmpFont, cSize, strFormat, charsfitted, linesfilled)
                    s1 = g.MeasureString("Anything", tmpFont)
                    ' Height is the number of lines the text fills in the cell width times one
                    ' line height plus 20, e.g. 3 lines at 13 px give 59.
                    iHoehe = CShort(linesfilled * s1.Height + 20) 'Zeilenhöhe
                    cellHeights.Add(iHoehe)
                Catch ex As Exception
                    ' If measuring fails, the on-screen cell height is used.
                    cellHeights.Add(CShort(cSize.Height))
                End Try
            Next
        Catch ex As Exception

        End Try

        ' The window is hidden while the printer is chosen and shown again if the printer
        ' dialog is cancelled.
        Me.Hide()
        '### SCHRIFTART vergrößern ###
        Try
            ' Checks the cells from column 3 on and jumps to the printer choice at the first cell
            ' that is 660 units wide or more or has several lines; otherwise the loops end and
            ' reach the same label.
            For j As Integer = 3 To Dgv.Columns.Count - 1 'Spaltenzähler
                For i = 0 To Dgv.Rows.Count - 1
                    If Dgv.Rows(i).Cells(j).EditedFormattedValue.ToString Is DBNull.Value Then
                    Else
                        Try
                            scontent = Dgv.Rows(i).Cells(j).EditedFormattedValue.ToString
                            s1 = g.MeasureString(scontent, tmpFont)
                            If s1.Width < 660 Then
                                sZeilen = scontent.ToString.Trim.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)

                                If sZeilen.Length <= 1 Then
                                Else
                                    GoTo Druckerauswahl
                                End If
                            Else
                                GoTo Druckerauswahl
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                Next
            Next
        Catch ex As Exception
        End Try

Druckerauswahl:
        g.Dispose()
        With frmDrucker_auswählen
            ' Opens the default instance of the printer dialog; on cancel the hidden window is
            ' shown again and the grid stays as it is.
            .ShowDialog()

            'Abbruch durch Nutzer
            If .Druckabbruch = True Then
                Me.Show()
                Exit Sub
            End If
        End With

        If frmDrucker_auswählen.Mit_Vorschau = True Then
            ' The last argument selects whether a preview is shown.
            objDruckWachbuch = New clsDruckWachbuch(Dgv, _quelle, "", False, True)
        Else
            objDruckWachbuch = New clsDruckWachbuch(Dgv, _quelle, "", False, False)
        End If
        ' The thread's delegate holds the print object, so the field can be cleared and the form
        ' closed right after starting.
        thread = New Threading.Thread(AddressOf objDruckWachbuch.Print_DataGridView)
        thread.Start()

        objDruckWachbuch = Nothing
        Me.Close()
    End Sub

    Public ReadOnly Property DruckenUndSchliessen() As Boolean
        Get
            Return blDruckenUndSchliessen
        End Get
    End Property

    Private Sub FrmWachbuchAuswertung_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' tmpFont is set here, so the measurements in BtnPrint_Click rely on Load having run.
        tmpFont = New Font(strFontTahomaName, 8)
        ' The three filter group boxes share one position, and the CheckedChanged handlers keep
        ' only the one for the checked mode visible.
        GroupBox4.Location = GroupBox2.Location
        GroupBox3.Location = GroupBox2.Location
    End Sub

    Private Sub RdbtnFeldinhalt_CheckedChanged(sender As Object, e As EventArgs) Handles RdbtnFeldinhalt.CheckedChanged
        If sender.checked = True Then
            GroupBox2.Show()
        Else
            GroupBox2.Hide()
        End If
    End Sub

    Private Sub RdbtnVolltext_CheckedChanged(sender As Object, e As EventArgs) Handles RdbtnVolltext.CheckedChanged
        If sender.checked = True Then
            GroupBox3.Show()
        Else
            GroupBox3.Hide()
        End If
    End Sub

    Private Sub RdbtnZeit_CheckedChanged(sender As Object, e As EventArgs) Handles RdbtnZeit.CheckedChanged
        If sender.checked = True Then
            GroupBox4.Show()
        Else
            GroupBox4.Hide()
        End If
    End Sub

    Private Sub Dgv_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles Dgv.CellMouseClick

        Dim columnIndex As Integer = e.ColumnIndex
        Dim rowIndex As Integer = e.RowIndex
        Dgv.ClearSelection()
        If RdbtnZeit.Checked Then
            ' Only in time mode, a right click on the first column selects that row and opens the
            ' menu at the cursor; a header click gives row index -1, and the resulting exception
            ' is ignored.
            If e.Button = Windows.Forms.MouseButtons.Right And columnIndex = 0 Then
                Try
                    Dgv.Rows(rowIndex).Selected = True
                    ContextMenuStrip1.Show()
                    ContextMenuStrip1.Top = MousePosition.Y
                    ContextMenuStrip1.Left = MousePosition.X
                Catch ex As Exception

                End Try

            End If
        End If

    End Sub

    Private Sub BeginnToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BeginnToolStripMenuItem.Click
        ' Takes the first column of the row selected by the right click as the start of the time
        ' range.
        TbxBeginn.Text = Dgv.SelectedRows(0).Cells(0).Value.ToString
    End Sub

    Private Sub EndeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EndeToolStripMenuItem.Click
        TbxEnde.Text = Dgv.SelectedRows(0).Cells(0).Value.ToString
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        TbxBeginn.Text = ""
        TbxEnde.Text = ""
    End Sub

    Private Sub Button4_Click_1(sender As Object, e As EventArgs) Handles Button4.Click
        MsgBox("Mit der rechten Maustaste in das Zeitfeld klicken und Beginn oder Ende auswählen")
    End Sub

    Private Sub FrmWachbuchAuswertung_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        HintergrundFarbe_anpassen(Me)
    End Sub
End Class
