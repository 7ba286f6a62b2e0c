' Handles the admin form's settings saves, the SMS balance query and the phone-book tab, and sets
' up the phone, staff and customer grids. Button handlers build Firebird commands on the
' connection FbCn and reuse the form-level sql and Fbcmd fields. Each write is stamped with the
' signed-in user as a parameter and with the current time, formatted dd.MM.yyyy HH:mm, written
' into the SQL text itself. After any phone-book insert, update or soft delete,
' Telbuch_Aktualisieren reloads tblTel, rebinds DgvTel and clears the tab's text boxes.
' DgvTel_SelectionChanged then fills the edit boxes from whichever row is chosen. Option Compare
' Text makes the = string comparisons in this file case-insensitive.
Option Compare Text
Imports FirebirdSql.Data.FirebirdClient
Imports System.Security.Permissions
Imports System.Management
Imports System.ServiceProcess
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Resources

Partial Public Class FormAdmin
    Inherits System.Windows.Forms.Form

    Private Sub BtnAlarmtext_Click(sender As Object, e As EventArgs) Handles BtnAlarmtext.Click
        ' The UPDATE has no WHERE clause, so it writes STG_13 into every row of SETTINGS. The
        ' alarm text is trimmed before it is bound.
        sql = "UPDATE SETTINGS SET STG_13 = @TEXT,PROCESSED_BY = @USER,PROCESSED_AT = '" + Now.ToString("dd.MM.yyyy HH:mm") + "'"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@TEXT", TbxAlarmtext.Text.Trim)
        Fbcmd.Parameters.AddWithValue("@USER", strAngemeldeterNutzer)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            ' The caption and colour below are reset only after a successful write. On failure
            ' they keep their current state and an error message appears.
            MsgBox("Die Speicherung ist fehlgeschlagen: " + ex.Message)
            Exit Sub
        End Try
        GbxSprachausgabe.Text = "Alarmtextansage"
        GbxSprachausgabe.ForeColor = Color.Black
        MsgBox("Die Speicherung ist durchgeführt")
    End Sub
    Private Sub BtnSuchziel_Click(sender As Object, e As EventArgs) Handles BtnSuchziel.Click
        ' Search-target code written to STG_14: 1 means only ChBxBetreff is checked, 2 only
        ' ChBxText, and 3 both. The three Ifs below are mutually exclusive, and 0 is never written
        ' because the both-unchecked case exits first.
        Dim STG_14 As Integer = 0
        If ChBxBetreff.Checked = False And ChBxText.Checked = False Then
            MsgBox("Es ist kein Suchziel festgelegt")
            Exit Sub
        End If
        If ChBxBetreff.Checked = True And ChBxText.Checked = False Then STG_14 = 1
        If ChBxText.Checked = True And ChBxBetreff.Checked = False Then STG_14 = 2
        If ChBxText.Checked = True And ChBxBetreff.Checked = True Then STG_14 = 3
        ' STG_14 is an Integer, so concatenating it keeps the value numeric in the SQL; only the
        ' user goes through a parameter.
        sql = "UPDATE SETTINGS SET STG_14 = " + CStr(STG_14) + ",PROCESSED_BY = @USER,PROCESSED_AT = '" + Now.ToString("dd.MM.yyyy HH:mm") + "'"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@USER", strAngemeldeterNutzer)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("Die Speicherung ist fehlgeschlagen: " + ex.Message)
            Exit Sub
        End Try
        GbxSuchziel.Text = "Suchziel"
        GbxSuchziel.ForeColor = Color.Black
        MsgBox("Die Speicherung ist durchgeführt")
    End Sub
    ''' <summary>
    ''' Asks the SOAP service for the SMS balance using the serial number and password typed on the
    ''' form. The network check runs first, so no call is made without a connection.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Netzwerkverbindung() = False Then
            MsgBox(mldgKeinNetzwerk)
            Exit Sub
        End If
        Try
            Dim SMS As New SMSCreator.de.smscreator.soap.Send
            Dim sStatus As String = SMS.QueryBalance(TbxSeriennummer.Text, TbxPasswort.Text)
            ' The reply is trimmed, and Option Compare Text makes this match case-insensitive. Any
            ' other reply is shown as the remaining SMS count.
            If sStatus.ToString.Trim = "ERROR Invalid User" Then
                MessageBox.Show("Die Eingaben sind falsch")
            Else
                MessageBox.Show("Konto: noch " + sStatus + " SMS verfügbar")
            End If
        Catch SOAPex As Exception
            MessageBox.Show("Die Abfrage ist fehlgeschlagen: " + SOAPex.Message)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Prepares the phone tab for a new entry. It empties its text boxes, drops the grid selection
    ''' and puts the grey placeholder text into the name box, which BtnNeuaufnahme treats as
    ''' unfilled.
    ''' </summary>
    Private Sub BtnTelefonFelderLeeren_Click(sender As Object, e As EventArgs) Handles BtnTelefonFelderLeeren.Click
        Txt_reset(TabTelefon)
        TbxZusatzWPF.Text = ""
        DgvTel.ClearSelection()
        TbxName.Text = strPflichteingabeDefault
        TbxName.ForeColor = Color.FromArgb(117, 117, 116)
        TbxName.Select()
        TbxName.Focus()
    End Sub
    ''' <summary>
    ''' Late-bound over obj.Controls, so obj must expose a Controls collection. Only direct children
    ''' are visited, so text boxes inside nested containers are left alone. Setting "1" and then ""
    ''' forces a text change even in a box that is already empty, and each box ends with black text.
    ''' </summary>
    Private Sub Txt_reset(ByVal obj As Object)
        For Each ctrl In obj.Controls
            If TypeOf ctrl Is TextBox Then
                ctrl.forecolor = Color.White
                ctrl.text = "1"
                ctrl.forecolor = Color.Black
                ctrl.text = ""
            End If
        Next
    End Sub
    Private Sub BtnNeuaufnahme_Click(sender As Object, e As EventArgs) Handles BtnNeuaufnahme.Click
        Me.Cursor = Cursors.AppStarting
        Dim lng As Integer
        With TbxName
            ' Text equal to the placeholder counts as empty, and under Option Compare Text that
            ' match ignores case.
            If .Text.Length = 0 Or .Text = strPflichteingabeDefault Then
                Me.Cursor = Cursors.Default
                MsgBox("Der Name ist eine Pflichteingabe !")
                .Select()
                .Focus()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End With
        lng = 0
        ' Duplicate check against active entries only (ACCOUNT_ACTIV = 1). With a first name, both
        ' parts are matched as substrings through LIKE '%…%'. For example, name "ab" with first
        ' name "c" also finds "Xaby", "Ico". Without a first name, the name must match exactly.
        If TbxVorname.Text.Trim <> String.Empty Then
            sql = "SELECT ID FROM PHONE_BOOK WHERE NAME LIKE @NAME AND  PRENAME LIKE @PRENAME AND ACCOUNT_ACTIV = 1"
            Fbcmd = New FbCommand(sql, FbCn)
            Fbcmd.Parameters.AddWithValue("@NAME", "%" + TbxName.Text.Trim + "%")
            Fbcmd.Parameters.AddWithValue("@PRENAME", "%" + TbxVorname.Text.Trim + "%")
        Else
            sql = "SELECT ID FROM PHONE_BOOK WHERE NAME = @NAME AND ACCOUNT_ACTIV = 1"
            Fbcmd = New FbCommand(sql, FbCn)
            Fbcmd.Parameters.AddWithValue("@NAME", TbxName.Text.Trim)
        End If
        Try
            ' ExecuteScalar returns the first matching ID. No match gives Nothing, which CInt
            ' turns into 0, and any exception also leaves lng at 0. Either way the warning is
            ' skipped.
            lng = CInt(Fbcmd.ExecuteScalar())
        Catch ex As Exception
        End Try
        If lng > 0 Then
            ' Answering No aborts before anything is written; Yes continues to the phone-number
            ' check.
            If MessageBox.Show("Vorsicht, ein namensgleicher Telefonteilnehmer ist bereits vorhanden" + vbCrLf + vbCrLf + "Wollen Sie trotzdem fortfahren?", "Möglicher Namenskonflikt", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly, False) = DialogResult.No Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' Lengths are checked after trimming, so a number made only of spaces counts as
        ' empty.
        If TbxTel1.Text.Trim.Length = 0 And TbxTel2.Text.Trim.Length = 0 And TbxTel3.Text.Trim.Length = 0 Then
            ' With all three numbers empty, TbxTel1 is empty too, so this inner test always holds
            ' and the handler ends here after focusing TbxTel1.
            MsgBox("Mindestens eine Telefonnummer ist Pflichteingabe !")
            Me.Cursor = Cursors.Default
            If TbxTel1.Text.Trim.Length = 0 Then
                TbxTel1.Select()
                TbxTel1.Focus()
                Exit Sub
            End If
        End If
        ' The timestamp and the active flag 1 are literals in the SQL. @NAME and @USER are bound
        ' here, and Telefonfelder_binden binds the remaining parameters.
        sql = "INSERT INTO PHONE_BOOK (NAME,PRENAME,FUNC_TION,TEL1,TEL2,TEL3,FAX,EMAIL,ADD_ON,PROCESSED_BY,PROCESSED_AT,ACCOUNT_ACTIV)" +
            " VALUES (@NAME,@PRENAME,@FUNC_TION,@TEL1,@TEL2," +
            "@TEL3,@FAX,@EMAIL,@ADD_ON,@USER,'" + Now.ToString("dd.MM.yyyy HH:mm") + "',1)"
        Fbcmd = New FbCommand(sql, FbCn)
        ' The insert stores the trimmed name with one trailing space appended, while the update at
        ' BtnÄndern stores it trimmed only.
        Fbcmd.Parameters.AddWithValue("@NAME", TbxName.Text.Trim + " ")
        Telefonfelder_binden(Fbcmd)
        Fbcmd.Parameters.AddWithValue("@USER", strAngemeldeterNutzer)
        Try
            Fbcmd.ExecuteNonQuery()
            ' The reload sits inside the Try, so a reload failure also takes the error exit path.
            Telbuch_Aktualisieren()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("Die Speicherung ist fehlgeschlagen: " + ex.Message)
            Exit Sub
        End Try
        ' The success path shows no confirmation, unlike the change and delete handlers.
        TbxName.Focus()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Edits the entry selected in DgvTel, identified by the hidden ID in cell 0 of the current
    ''' row.
    ''' </summary>
    Private Sub BtnÄndern_Click(sender As Object, e As EventArgs) Handles BtnÄndern.Click
        Me.Cursor = Cursors.AppStarting
        If DgvTel.SelectedRows.Count = 0 Then
            MsgBox("Es ist kein Eintrag zum Ändern ausgewählt")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Only a completely empty name is rejected here, with no trim or placeholder check. The
        ' box is then refilled from the grid's NAME cell, so the stored name reappears.
        If TbxName.Text.Length < 1 Then
            MsgBox("Der Name ist eine Pflichteingabe und kann nur geändert werden")
            TbxName.Focus()
            TbxName.Select()
            Me.Cursor = Cursors.Default
            TbxName.Text = DgvTel.CurrentRow.Cells("NAME").Value.ToString
            Exit Sub
        End If
        strTbxName = "'" + TbxName.Text.Trim + "'"
        If TbxTel1.Text.Trim.Length = 0 And TbxTel2.Text.Trim.Length = 0 And TbxTel3.Text.Trim.Length = 0 Then
            MsgBox("Mindestens eine Telefonnummer ist Pflichteingabe !")
            Me.Cursor = Cursors.Default
            If TbxTel1.Text.Trim.Length = 0 Then
                TbxTel1.Select()
                TbxTel1.Focus()
                Exit Sub
            End If
        End If
        sql = "UPDATE PHONE_BOOK SET NAME = @NAME , PRENAME = @PRENAME , " +
            "FUNC_TION = @FUNC_TION , TEL1 = @TEL1 , TEL2 = @TEL2 , TEL3 = @TEL3 , " +
            "FAX = @FAX , EMAIL = @EMAIL , ADD_ON = @ADD_ON , PROCESSED_BY = @USER ," +
            "PROCESSED_AT = '" + Now.ToString("dd.MM.yyyy HH:mm") + "' " +
             " WHERE ID = @ID "
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@NAME", TbxName.Text.Trim)
        Telefonfelder_binden(Fbcmd)
        Fbcmd.Parameters.AddWithValue("@USER", strAngemeldeterNutzer)
        ' Cell 0 is the ID column that DgvTel_Initialize hides, so @ID targets exactly the row on
        ' screen.
        Fbcmd.Parameters.AddWithValue("@ID", DgvTel.CurrentRow.Cells(0).Value)
        Try
            Fbcmd.ExecuteNonQuery()
            Telbuch_Aktualisieren()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("Die Änderung ist fehlgeschlagen: " + ex.Message)
            Exit Sub
        End Try
        MsgBox("Die Teilnehmerdaten wurden geändert")
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Telefonfelder_binden(ByVal cmd As FbCommand)
        cmd.Parameters.AddWithValue("@PRENAME", TbxVorname.Text.Trim)
        cmd.Parameters.AddWithValue("@FUNC_TION", TbxFunktion.Text.Trim)
        cmd.Parameters.AddWithValue("@TEL1", TbxTel1.Text.Trim)
        cmd.Parameters.AddWithValue("@TEL2", TbxTel2.Text.Trim)
        cmd.Parameters.AddWithValue("@TEL3", TbxTel3.Text.Trim)
        cmd.Parameters.AddWithValue("@FAX", TbxFax.Text.Trim)
        cmd.Parameters.AddWithValue("@EMAIL", TbxEmail.Text.Trim)
        cmd.Parameters.AddWithValue("@ADD_ON", TbxZusatzWPF.Text.Trim)
    End Sub

    ''' <summary>
    ''' Order matters here. The table is reloaded before the grid is rebound to it, and the boxes
    ''' are cleared last, so no field content survives the refresh.
    ''' </summary>
    Sub Telbuch_Aktualisieren()
        TblTelefonbuch_laden()
        DgvTel_füllen()
        Txt_reset(TabTelefon)
    End Sub
    ''' <summary>
    ''' A non-empty tblURL is bound through a new BindingSource that shows RELEASED_URL, with no
    ''' item selected. An empty table instead unbinds the list and shows one placeholder item.
    ''' DataSource must be set to Nothing before Items can be cleared or added to.
    ''' </summary>
    Sub URL_Aktualisieren()
        TblURL_laden()
        With LbxURL
            If tblURL.Rows.Count > 0 Then
                Dim bs As New BindingSource
                bs.DataSource = tblURL
                .DataSource = bs
                .DisplayMember = "RELEASED_URL"
                .SelectedIndex = -1
            Else
                Try
                    .DataSource = Nothing
                    .Items.Clear()
                Catch ex As Exception
                End Try
                Try
                    .Items.Add("kein Element vorhanden")
                Catch ex As Exception
                End Try
            End If
        End With
    End Sub
    ''' <summary>
    ''' Rebinds the grid and shows the entry count taken from the freshly loaded tblTel.
    ''' </summary>
    Private Sub DgvTel_füllen()
        DgvTel_Initialize()
        TsLbl1.Text = "Anzahl Telefonbucheinträge: " + CStr(tblTel.Rows.Count)
    End Sub
    ''' <summary>
    ''' Each call replaces the form-level bs with a new BindingSource over tblTel. The column
    ''' indexes assume tblTel's column order: columns 0 and 3 are hidden, 1–2 and 4–8 are shown, and
    ''' 9 onward are hidden. An exception, for example from fewer than nine columns, ends the setup
    ''' early and is swallowed.
    ''' </summary>
    Private Sub DgvTel_Initialize()
        bs = New BindingSource
        bs.DataSource = tblTel
        Try
            With DgvTel
                .DataSource = bs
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
                .Columns(0).Visible = False ' ID
                .Columns(1).Visible = True : .Columns(1).HeaderText = "Name"
                .Columns(2).Visible = True : .Columns(2).HeaderText = "Vorname"
                .Columns(3).Visible = False ' Funktion
                .Columns(4).Visible = True : .Columns(4).HeaderText = "TEL1"
                .Columns(5).Visible = True : .Columns(5).HeaderText = "TEL2"
                .Columns(6).Visible = True : .Columns(6).HeaderText = "TEL3"
                .Columns(7).Visible = True : .Columns(7).HeaderText = "Fax"
                .Columns(8).Visible = True : .Columns(8).HeaderText = "E-Mail"
                For i = 9 To .Columns.Count - 1
                    .Columns(i).Visible = False
                Next
                .EndEdit()
                .ClearSelection()
            End With


        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Same layout scheme for the staff grid, bound straight to tblMA. Only columns 1, 2, 4, 5 and
    ''' 11 stay visible. Every index up to 14 must exist, or the empty Catch skips the rest of the
    ''' setup.
    ''' </summary>
    Private Sub DgvMA_Initialize()
        bs = New BindingSource
        bs.DataSource = tblMA
        Try
            With DgvMA
                .DataSource = tblMA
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
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(0).Visible = False ' ID
                .Columns(1).Visible = True : .Columns(1).HeaderText = "Name"
                .Columns(2).Visible = True : .Columns(2).HeaderText = "Vorname"
                .Columns(3).Visible = False
                .Columns(4).Visible = True : .Columns(4).HeaderText = "PLZ"
                .Columns(5).Visible = True : .Columns(5).HeaderText = "Ort"
                .Columns(6).Visible = False
                .Columns(7).Visible = False
                .Columns(8).Visible = False
                .Columns(9).Visible = False
                .Columns(10).Visible = False
                .Columns(11).Visible = True : .Columns(11).HeaderText = "Funktion"
                .Columns(12).Visible = False
                .Columns(13).Visible = False
                .Columns(14).Visible = False
                .EndEdit()
                .ClearSelection()
            End With


        Catch ex As Exception
        End Try
    End Sub
    Private Sub Dgv_INPUT_LIEFERANTEN_laden()
        DgvKennzeichen_Initialize()
        DgvFirma_Initialize()
        DgvMA_FA_Initialize()
        DgvMat_Initialize()
    End Sub

    ''' <summary>
    ''' Loads the customers with argument 3, rebinds DgvKdStammdaten and clears GbxKunden's text
    ''' boxes. The selection is cleared last, so no row appears chosen after the refresh.
    ''' </summary>
    Sub Kunden_Aktualisieren()
        TblKunden_laden(3)
        DgvKunden_Initialize()
        Txt_reset(GbxKunden)
        DgvKdStammdaten.ClearSelection()
    End Sub

    ''' <summary>
    ''' Column 13 is moved to the first display position through DisplayIndex 0. Under Fill mode,
    ''' the FillWeights 80, 40, 40 and 50, against the default of 100, make those columns narrower
    ''' than the rest. Columns 12 and 13 keep their bound visibility, and 14 onward are hidden.
    ''' </summary>
    Private Sub DgvKunden_Initialize()

        bs = New BindingSource
        bs.DataSource = tblKunden
        Try
            With DgvKdStammdaten
                .DataSource = bs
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
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(0).Visible = False ' ID
                .Columns(1).Visible = False ' Kunden-NR
                .Columns(2).Visible = True : .Columns(2).HeaderText = "Kundename" : .Columns(2).FillWeight = 80
                .Columns(3).Visible = True : .Columns(3).HeaderText = "PLZ" : .Columns(3).FillWeight = 40
                .Columns(4).Visible = True : .Columns(4).HeaderText = "Ort"
                .Columns(5).Visible = True : .Columns(5).HeaderText = "Strasse"
                .Columns(6).Visible = False
                .Columns(7).Visible = False
                .Columns(8).Visible = False
                .Columns(9).Visible = True : .Columns(9).HeaderText = "Email"
                .Columns(10).Visible = True : .Columns(10).HeaderText = "Alarm-ID" : .Columns(10).FillWeight = 40
                .Columns(11).Visible = False
                .Columns(12).HeaderText = "AP"
                .Columns(13).HeaderText = "Kunden-Nr." : .Columns(13).DisplayIndex = 0 : .Columns(13).FillWeight = 50
                For i = 14 To .Columns.Count - 1
                    .Columns(i).Visible = False
                Next
                .EndEdit()
                .ClearSelection()
            End With


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same reload, rebind and clear sequence as the phone book. The count is read after the table
    ''' load, so it reflects the new data.
    ''' </summary>
    Sub MA_Aktualisieren()
        TblMitarbeiter_laden()
        DgvMA_Initialize()
        Txt_reset(TabMA)
        TSLblMA.Text = "Anzahl Mitarbeiter: " + CStr(tblMA.Rows.Count)
    End Sub

    ''' <summary>
    ''' A Graphics object needs a surface, so the text is measured on a throwaway 1×1 bitmap. The
    ''' graphics, bitmap and font are disposed before the size is returned.
    ''' </summary>
    Private Function Measurestring(ByVal text As String, ByVal Fontname As String, ByVal fontsize As Single) As SizeF
        Dim font As New Font(Fontname, fontsize)
        Dim bmp As New Bitmap(1, 1)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim size As SizeF = g.MeasureString(text, font)
        g.Dispose()
        bmp.Dispose()
        font.Dispose()
        Return size
    End Function
    ''' <summary>
    ''' Fills the edit boxes from the tblTel row whose ID equals cell 0 of the current grid row. The
    ''' row comes from DataTable.Select rather than the grid cells, so hidden columns such as
    ''' FUNC_TION and ADD_ON are available. The grid is disabled during the fill. Both Trys swallow
    ''' errors, so it is re-enabled in every case that gets past the selection check.
    ''' </summary>
    Private Sub DgvTel_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles DgvTel.SelectionChanged
        Dim f_name As String = "NAME"
        Dim f_vorname As String = "PRENAME"
        Dim f_Funktion As String = "FUNC_TION"
        Dim f_Tel1 As String = "TEL1"
        Dim f_Tel2 As String = "TEL2"
        Dim f_Tel3 As String = "TEL3"
        Dim f_Fax As String = "FAX"
        Dim f_Email As String = "EMAIL"
        Dim f_Add_On As String = "ADD_ON"

        ' With no selected row, for example after ClearSelection, the change button is hidden and
        ' the boxes keep their content.
        If DgvTel.SelectedRows.Count = 0 Then
            BtnÄndern.Hide()
            Exit Sub
        End If
        DgvTel.Enabled = False
        Try
            Txt_reset(TabTelefon)
            ' The ID is quoted as a string in the filter expression. If no row matches,
            ' foundrows(0) throws, and the outer Catch leaves the boxes as Txt_reset emptied them.
            foundrows = tblTel.Select("ID = '" + DgvTel.CurrentRow.Cells(0).Value.ToString + "'")
            With foundrows(0)
                Try
                    TbxName.Text = .Item(f_name).ToString.Trim
                    TbxVorname.Text = .Item(f_vorname).ToString.Trim
                    TbxFunktion.Text = .Item(f_Funktion).ToString.Trim
                    TbxTel1.Text = .Item(f_Tel1).ToString.Trim
                    TbxTel2.Text = .Item(f_Tel2).ToString.Trim
                    TbxTel3.Text = .Item(f_Tel3).ToString.Trim
                    TbxFax.Text = .Item(f_Fax).ToString.Trim
                    TbxEmail.Text = .Item(f_Email).ToString.Trim
                    TbxZusatzWPF.Text = .Item(f_Add_On).ToString.Trim
                Catch ex As Exception
                    ' A failure while reading any field blanks every box, so values from one row
                    ' are never mixed with empty ones.
                    TbxName.Text = "" : TbxVorname.Text = ""
                    TbxFunktion.Text = ""
                    TbxTel1.Text = "" : TbxTel2.Text = "" : TbxTel3.Text = ""
                    TbxFax.Text = ""
                    TbxEmail.Text = ""
                    TbxZusatzWPF.Text = ""
                End Try
            End With
        Catch ex As Exception
        End Try

        BtnÄndern.Show()
        BtnÄndern.Enabled = True
        DgvTel.Enabled = True

    End Sub
    ''' <summary>
    ''' Soft delete: ACCOUNT_ACTIV is set to 0 and the row stays in PHONE_BOOK. The entry then no
    ''' longer counts in the active-only duplicate check in BtnNeuaufnahme. Button2 (No) is the
    ''' dialog's default.
    ''' </summary>
    Private Sub ToolStripButton1_Click_1(sender As System.Object, e As System.EventArgs) Handles ToolStripButton1.Click
        Me.Cursor = Cursors.WaitCursor
        If DgvTel.SelectedRows.Count = 0 Then
            MsgBox("Es ist kein Eintrag zum Löschen ausgewählt")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        If MessageBox.Show("Soll der ausgewählte Teilnehmer wirklich gelöscht werden?", "Warnung", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            sql = "UPDATE PHONE_BOOK SET ACCOUNT_ACTIV = 0" +
                " WHERE ID = " & DgvTel.CurrentRow.Cells(0).Value & ""
            Fbcmd = New FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
                Telbuch_Aktualisieren()
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MsgBox("Das Löschen ist fehlgeschlagen: " + ex.Message)
                Exit Sub
            End Try
        Else
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Reached only when the update and the reload both succeeded, because the No answer and
        ' the error path exit earlier.
        MsgBox("Der Telefonbucheintrag wurde gelöscht !")
        Me.Cursor = Cursors.Default
    End Sub
End Class
