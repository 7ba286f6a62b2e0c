Option Compare Text
Imports FirebirdSql.Data.FirebirdClient
Partial Public Class FormAdmin
    Inherits Form


    ''' <summary>
    ''' Prepares the staff tab for a new entry. It clears the fields and the grid selection, then
    ''' fills the four required fields with the placeholder text in grey. The add and change
    ''' handlers treat that placeholder the same as an empty field.
    ''' </summary>
    Private Sub BtnNeuerMA_Click(sender As Object, e As EventArgs) Handles BtnNeuerMA.Click
        Txt_reset(TabMA)
        DgvMA.ClearSelection()

        TbxNameMA.Text = strPflichteingabeDefault
        TbxNameMA.ForeColor = Color.FromArgb(117, 117, 116)
        TbxOrtMA.Text = strPflichteingabeDefault
        TbxOrtMA.ForeColor = Color.FromArgb(117, 117, 116)
        TbxFunktionMA.Text = strPflichteingabeDefault
        TbxFunktionMA.ForeColor = Color.FromArgb(117, 117, 116)
        TbxTel1MA.Text = strPflichteingabeDefault
        TbxTel1MA.ForeColor = Color.FromArgb(117, 117, 116)
        TbxNameMA.Focus()
        TbxNameMA.Select()
    End Sub

    Private Sub BtnHinzuMA_Click(sender As Object, e As EventArgs) Handles BtnHinzuMA.Click
        Me.Cursor = Cursors.AppStarting
        With TbxNameMA
            ' Because of Option Compare Text, this placeholder comparison ignores case. The name
            ' check runs before the duplicate lookup, so no query is sent with an empty or
            ' placeholder name.
            If .Text.Length = 0 Or .Text = strPflichteingabeDefault Then
                Me.Cursor = Cursors.Default
                MsgBox("Der Name ist eine Pflichteingabe !")
                .Select()
                .Focus()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End With

        Dim ID As Integer = 0

        ' When a first name is given, both names are matched as substrings. For example, "Mey"
        ' with "An" also finds "Meyer, Anna". Without a first name, only an exact surname match
        ' counts. Only active accounts are searched in both cases.
        If TbxVornameMA.Text.Length > 0 Then
            sql = "SELECT ID FROM STAFF WHERE NAME LIKE '%" & TbxNameMA.Text.Trim.Replace("'", "''") & "%' AND  PRENAME LIKE '%" & TbxVornameMA.Text.Trim.Replace("'", "''") & "%' AND ACCOUNT_ACTIV = 1"
        Else
            sql = "SELECT ID FROM STAFF WHERE NAME = '" & TbxNameMA.Text.Trim.Replace("'", "''") & "' AND ACCOUNT_ACTIV = 1"
        End If

        Fbcmd = New FbCommand(sql, FbCn)
        Try
            ' If no row is found, ExecuteScalar returns Nothing, which converts to 0 here. Any
            ' error is swallowed and also leaves ID at 0, so the warning below is skipped.
            ID = Fbcmd.ExecuteScalar()
        Catch ex As Exception

        End Try
        ' A match only warns the user. Answering Yes goes on to insert a second record with the
        ' same name.
        If ID > 0 Then
            If MessageBox.Show("Vorsicht, ein namensgleicher Mitarbeiter ist bereits vorhanden" & vbCrLf & vbCrLf &
                               "Wollen Sie trotzdem fortfahren?", "Möglicher Namenskonflikt", MessageBoxButtons.YesNo,
                               MessageBoxIcon.Question, MessageBoxDefaultButton.Button1,
                               MessageBoxOptions.DefaultDesktopOnly, False) = Windows.Forms.DialogResult.No Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        With TbxFunktionMA
            If .Text.Length = 0 Or .Text = strPflichteingabeDefault Then
                Me.Cursor = Cursors.Default
                MsgBox("Die Funktion ist eine Pflichteingabe !")
                .Select()
                .Focus()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End With

        With TbxOrtMA
            If .Text.Length = 0 Or .Text = strPflichteingabeDefault Then
                Me.Cursor = Cursors.Default
                MsgBox("Der Ort ist eine Pflichteingabe !")
                .Select()
                .Focus()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End With

        ' At least one of the three phone numbers must be filled, and Tel1 counts as empty while
        ' it shows the placeholder.
        If (TbxTel1MA.Text.Trim.Length = 0 Or TbxTel1MA.Text = strPflichteingabeDefault) And TbxTel2MA.Text.Trim.Length = 0 And TbxTel3MA.Text.Trim.Length = 0 Then
            Me.Cursor = Cursors.Default
            MsgBox("Mindestens eine Telefonnummer ist Pflichteingabe !")
            Me.Cursor = Cursors.Default

            ' If Tel1 holds the placeholder rather than being blank, the outer condition already
            ' guarantees Tel2 is empty, so focus moves to Tel2.
            If TbxTel1MA.Text.Trim.Length = 0 Then
                TbxTel1MA.Select()
                TbxTel1MA.Focus()
                Exit Sub
            ElseIf TbxTel2MA.Text.Trim = "" Then
                TbxTel2MA.Select()
                TbxTel2MA.Focus()
                Exit Sub
            ElseIf TbxTel3MA.Text.Trim = "" Then
                TbxTel3MA.Select()
                TbxTel3MA.Focus()
                Exit Sub
            End If
        End If

        ' The date text is wrapped in quotes here so it can be placed directly into the SQL below.
        strDtpGeburtstagMA = "'" & DtpGeburtstagMA.Text.Trim & "'"

        ' Pads a four-character postcode with a leading zero, for example 1234 becomes 01234.
        If strTbxPLZMA.ToString.Trim.Length = 4 Then
            strTbxPLZMA = "0" & strTbxPLZMA
        End If

        ' Apart from the name, every value comes from the strTbx… fields, which get no quotes
        ' added here. They must already hold complete SQL values. The user and the time as
        ' dd.MM.yyyy HH:mm are stored as text, and the record is marked active with 1.
        sql = "INSERT INTO STAFF (NAME,PRENAME,GEB_TAG,ZIPCODE,RESIDENCE,STREET,TEL1,TEL2,TEL3,E_MAIL,FUNC_TION," _
            & "PROCESSED_BY,PROCESSED_AT,ACCOUNT_ACTIV) VALUES ('" & TbxNameMA.Text.Trim.Replace("'", "''") & "'," & strTbxVornameMA & "," & strDtpGeburtstagMA & "," & strTbxPLZMA & "," &
            strTbxOrtMA & "," & strTbxStrasseMA & "," & strTbxTel1MA & "," & strTbxTel2MA & "," & strTbxTel3MA & "," & strTbxEMailMA &
            "," & strTbxFunktionMA & ",'" & strAngemeldeterNutzer & "','" & Now.ToString("dd.MM.yyyy HH:mm") & "',1)"

        Fbcmd = New FbCommand(sql, FbCn)

        Try
            Fbcmd.ExecuteNonQuery()
            ' The grid refresh sits inside the same Try block, so a refresh error is shown in the
            ' same message box as an insert error.
            MA_Aktualisieren()
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        TbxNameMA.Focus()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the selected staff row from tblMA into the edit fields and shows the change button.
    ''' With no selection, the button is hidden and the fields stay cleared.
    ''' </summary>
    Private Sub DgvMA_SelectionChanged(sender As Object, e As EventArgs) Handles DgvMA.SelectionChanged
        Txt_reset(TabMA)
        Dim f_Name As String = "NAME"
        Dim f_Vorname As String = "PRENAME"
        Dim f_GebTag = "GEB_TAG"
        Dim f_PLZ As String = "ZIPCODE"
        Dim f_Ort As String = "RESIDENCE"
        Dim f_Strasse As String = "STREET"
        Dim f_Tel1 As String = "TEL1"
        Dim f_Tel2 As String = "TEL2"
        Dim f_Tel3 As String = "TEL3"
        Dim f_Email As String = "E_MAIL"
        Dim f_Funktion As String = "FUNC_TION"

        If DgvMA.SelectedRows.Count = 0 Then
            BtnÄndernMA.Hide()
            Exit Sub
        End If

        ' The grid is disabled while the fields are filled. It is re-enabled afterwards even if
        ' the lookup throws, because the Catch block swallows the error.
        DgvMA.Enabled = False

        Try
            Txt_reset(TabMA)

            ' The ID from the first grid cell is compared as a quoted string. If no row matches,
            ' foundrows(0) throws, the error is ignored, and the fields stay blank.
            foundrows = tblMA.Select("ID = '" & DgvMA.CurrentRow.Cells(0).Value.ToString & "'")
            Dim datensatz As DataRow = foundrows(0)
            TbxNameMA.Text = datensatz(f_Name).ToString.Trim()
            TbxVornameMA.Text = datensatz(f_Vorname).ToString.Trim()
            DtpGeburtstagMA.Text = datensatz(f_GebTag).ToString.Trim()
            TbxPLZMA.Text = datensatz(f_PLZ).ToString.Trim()
            TbxOrtMA.Text = datensatz(f_Ort).ToString.Trim()
            TbxStrasseMA.Text = datensatz(f_Strasse).ToString.Trim()
            ' An empty TEL1 is shown as the grey placeholder, just as for a new entry, so a save
            ' without a change still fails the phone check.
            If datensatz(f_Tel1).ToString.Trim() = "" Then
                TbxTel1MA.Text = strPflichteingabeDefault
                TbxTel1MA.ForeColor = Color.FromArgb(117, 117, 116)
            Else
                TbxTel1MA.Text = datensatz(f_Tel1).ToString.Trim()
            End If
            TbxTel2MA.Text = datensatz(f_Tel2).ToString.Trim()
            TbxTel3MA.Text = datensatz(f_Tel3).ToString.Trim()
            TbxEMailMA.Text = datensatz(f_Email).ToString.Trim()
            TbxFunktionMA.Text = datensatz(f_Funktion).ToString.Trim()
        Catch ex As Exception

        End Try
        BtnÄndernMA.Show()
        DgvMA.Enabled = True

    End Sub

    ''' <summary>
    ''' Deleting only sets ACCOUNT_ACTIV to 0 and records who made the change and when; the row
    ''' stays in STAFF. Because the duplicate check only looks at active accounts, a deactivated
    ''' name no longer causes a warning.
    ''' </summary>
    Private Sub TSBtnLöschenMA_Click(sender As Object, e As EventArgs) Handles TSBtnLöschenMA.Click
        Me.Cursor = Cursors.WaitCursor
        If DgvMA.SelectedRows.Count = 0 Then
            MsgBox("Es ist kein Eintrag zum Löschen ausgewählt")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Button2, which is No, is the default button, so pressing Enter does not deactivate the
        ' record.
        If MessageBox.Show("Soll der ausgewählte Mitarbeitereintrag wirklich gelöscht werden?", "Warnung", MessageBoxButtons.YesNo,
           MessageBoxIcon.Hand, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            sql = "UPDATE STAFF SET PROCESSED_BY = '" & strAngemeldeterNutzer & "', PROCESSED_AT = '" & Now.ToString("dd.MM.yyyy HH:mm") & "', ACCOUNT_ACTIV = 0 WHERE ID = " & DgvMA.CurrentRow.Cells(0).Value.ToString & ""
            Fbcmd = New FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message)
                Me.Cursor = Cursors.Default
                Exit Sub
            End Try
        Else
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' The refresh only runs after a confirmed and successful update. Both Exit Sub paths above
        ' skip it.
        MA_Aktualisieren()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Writes the edited fields back to the selected STAFF row. It checks name, function and place,
    ''' but unlike the add handler it does not check the phone numbers. ACCOUNT_ACTIV is left
    ''' unchanged.
    ''' </summary>
    Private Sub BtnÄndernMA_Click(sender As Object, e As EventArgs) Handles BtnÄndernMA.Click
        Me.Cursor = Cursors.AppStarting
        If DgvMA.SelectedRows.Count = 0 Then
            MsgBox("Es ist kein Eintrag zum Ändern ausgewählt")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim strTbxNameMA
        With TbxNameMA
            ' An empty or placeholder name is not accepted. The text box is then refilled from the
            ' grid's NAME cell, so the name can be changed but not removed.
            If .Text.Length = 0 Or .Text = strPflichteingabeDefault Then
                MsgBox("Der Name ist eine Pflichteingabe und kann nur geändert werden")
                .Focus()
                .Select()
                Me.Cursor = Cursors.Default
                .Text = DgvMA.CurrentRow.Cells("NAME").Value.ToString
                Exit Sub
            End If
            ' Unlike the other values, the name is quoted and escaped here into a local variable
            ' before it goes into the UPDATE.
            strTbxNameMA = "'" & .Text.ToString.Trim.Replace("'", "''") & "'"
        End With

        With TbxFunktionMA
            If .Text.Length = 0 Or .Text = strPflichteingabeDefault Then
                Me.Cursor = Cursors.Default
                MsgBox("Die Funktion ist eine Pflichteingabe !")
                .Select()
                .Focus()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End With

        With TbxOrtMA
            If .Text.Length = 0 Or .Text = strPflichteingabeDefault Then
                Me.Cursor = Cursors.Default
                MsgBox("Der Ort ist eine Pflichteingabe !")
                .Select()
                .Focus()
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End With

        strDtpGeburtstagMA = "'" & DtpGeburtstagMA.Text.Trim & "'"
        ' The row is addressed by the ID in the first cell of the current grid row, the same key
        ' that the delete handler uses.
        sql = "UPDATE STAFF SET NAME = " & strTbxNameMA & " , PRENAME = " & strTbxVornameMA & " , GEB_TAG = " & strDtpGeburtstagMA &
            " , ZIPCODE = " & strTbxPLZMA & " , RESIDENCE = " & strTbxOrtMA & " , STREET = " & strTbxStrasseMA &
            " , TEL1 = " & strTbxTel1MA & " , TEL2 = " & strTbxTel2MA & " , TEL3= " & strTbxTel3MA & " , E_MAIL = " & strTbxEMailMA &
            " , FUNC_TION = " & strTbxFunktionMA & " , PROCESSED_BY = '" & strAngemeldeterNutzer & "', PROCESSED_AT  = '" & Now.ToString("dd.MM.yyyy HH:mm") & "' " &
            " WHERE ID = " & DgvMA.CurrentRow.Cells(0).Value.ToString & ""

        Fbcmd = New FbCommand(sql, FbCn)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try
        MA_Aktualisieren()
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Clearing the grid selection sends the next save down the insert path of
    ''' BtnTextbausteinSpeichern_Click, which checks SelectedRows.Count.
    ''' </summary>
    Private Sub BtnNeuerTextbaustein_Click(sender As Object, e As EventArgs) Handles BtnNeuerTextbaustein.Click
        DgvTextbausteine.ClearSelection()
        TbxTextSucheWPF.Text = ""
        TbxTextWPF.Text = ""
        TbxTextSucheWPF.Focus()
        TbxTextSucheWPF.SelectAll()
        hostTbxTextSuche.Visible = True
        TbxTextSucheWPF.IsReadOnly = False
    End Sub

    ''' <summary>
    ''' Loads the active daily tasks, sorted by weekday, into DgvTage through a DataView. If the
    ''' fill fails, the grid gets an empty table.
    ''' </summary>
    Private Sub DgvTage_initialisieren()
        sql = "SELECT ID,DAY_OF_WEEK,TO_DO_WHAT FROM APPOINTM_DAILY WHERE ACTIV = 1 ORDER BY DAY_OF_WEEK ASC"
        tblTempToDoListeRechts = New DataTable
        FbDa = New FbDataAdapter(sql, FbCn)

        Try
            FbDa.Fill(tblTempToDoListeRechts)
        Catch ex As Exception
        End Try

        Dim view As New DataView(tblTempToDoListeRechts)

        With DgvTage
            .DataSource = view
            .BorderStyle = BorderStyle.Fixed3D
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .RowsDefaultCellStyle.BackColor = Color.Bisque
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
            .RowsDefaultCellStyle.SelectionBackColor = Color.Red
            .RowsDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            .RowHeadersVisible = False
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells


            .CellBorderStyle = DataGridViewCellBorderStyle.Sunken
            ' The column settings are in a Try block because the columns may not exist when the
            ' fill failed. The weekday column gets a quarter of the grid width and the task column
            ' three quarters, for example 100 and 300 for a width of 400.
            Try
                .Columns(0).Visible = False
                .Columns(1).Visible = True
                .Columns(1).HeaderText = "Tag"
                .Columns(1).Width = .Width / 4
                .Columns(2).Visible = True
                .Columns(2).HeaderText = "Auftrag"
                .Columns(2).Width = (.Width / 4) * 3
            Catch ex As Exception

            End Try

            .ClearSelection()
        End With
    End Sub

    Private Sub BtnTextbausteinSpeichern_Click(sender As Object, e As EventArgs) Handles BtnTextbausteinSpeichern.Click
        strTextTag = TbxTextWPF.Text.Trim()
        ' The search term and the text are both required. Their lengths are checked without
        ' trimming, so input made only of spaces passes this check.
        If TbxTextSucheWPF.Text.Length = 0 Then
            MsgBox("Der Suchbegriff ist eine Pflichteingabe")
            TbxTextSucheWPF.Focus()
            TbxTextSucheWPF.SelectAll()
            Exit Sub
        End If

        If TbxTextWPF.Text.Length = 0 Then
            MsgBox("Der Text ist eine Pflichteingabe")
            TbxTextWPF.Focus()
            TbxTextWPF.SelectAll()
            Exit Sub
        End If

        Dim strSuchname As String = TbxTextSucheWPF.Text.Trim

        ' With no row selected, a new text block is inserted. With RadioButton2 checked, the name
        ' gets the prefix "SE-", so "Alarm" becomes "SE-Alarm". Otherwise any "SE-" is removed
        ' from the name.
        If DgvTextbausteine.SelectedRows.Count = 0 Then
            Dim ID As Integer = -1

            If RadioButton2.Checked = True Then
                strSuchname = "SE-" & TbxTextSucheWPF.Text.Trim
            Else
                Try
                    strSuchname = TbxTextSucheWPF.Text.Trim.Replace("SE-", "")
                Catch ex As Exception
                    strSuchname = TbxTextSucheWPF.Text.Trim()
                End Try
            End If

            sql = "SELECT ID FROM TEXT_BLOCKS WHERE SEARCH_NAME = '" & strSuchname.Replace("'", "''") & "'"
            Fbcmd = New FbCommand(sql, FbCn)
            Try
                ' ID starts at -1. If no row is found, Nothing converts it to 0, so only an
                ' existing positive ID blocks the insert.
                ID = Fbcmd.ExecuteScalar()
            Catch ex As Exception

            End Try
            If ID > 0 Then
                MsgBox("Dieser Suchbegriff ist bereits vorhanden. Bitte ändern!")
                TbxTextSucheWPF.Focus()
                TbxTextSucheWPF.SelectAll()
                Exit Sub
            End If
            sql = "INSERT INTO TEXT_BLOCKS (SEARCH_NAME,TEXT) VALUES ('" & strSuchname.Replace("'", "''") & "','" & TbxTextWPF.Text.Trim().Replace("'", "''") & "')"
            Executenonquery_ausführen(sql)
        Else
            ' The row to update is found by its old search name and text, which are held in the
            ' two Tag properties. If either no longer matches what is stored, no row changes. In
            ' this path the "SE-" prefix is not added or removed.
            sql = "UPDATE TEXT_BLOCKS SET SEARCH_NAME = '" & strSuchname.Replace("'", "''") & "',TEXT = '" & TbxTextWPF.Text.Trim.Replace("'", "''") & "' WHERE (SEARCH_NAME = '" & Replace(CStr(TbxTextSucheWPF.Tag), "'", "''") & "') AND (TEXT = '" & Replace(CStr(TbxTextWPF.Tag), "'", "''") & "')"
            Executenonquery_ausführen(sql)
        End If

        ' The text block grid is reloaded from the table chosen by the radio button. Clicking the
        ' new-entry button then clears the editor and the selection for the next entry.
        If RdbtnWachdienst.Checked = True Then
            DgvTextbausteine_initialisieren()
        Else
            DgvTextbausteine_SE_initialisieren()
        End If

        BtnNeuerTextbaustein.PerformClick()
    End Sub


End Class
