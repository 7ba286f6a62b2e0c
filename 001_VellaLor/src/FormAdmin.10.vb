Option Compare Text
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Management
Imports FirebirdSql.Data
Imports FirebirdSql.Data.Firebird
Imports FirebirdSql.Data.FirebirdClient
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class FormAdmin
    Inherits Form

    Private Sub BtnKdSave_Click(sender As Object, e As EventArgs) Handles BtnKdSave.Click

        ' Only enabled TextBoxes sitting directly in GbxKunden are checked, and the two alarm
        ' boxes may stay empty. The first empty box stops the save and gets focus, so the user
        ' completes fields one at a time.
        For Each ctr As Control In GbxKunden.Controls
            If TypeOf (ctr) Is TextBox Then
                If ctr.Enabled Then
                    If ctr.Text.Length = 0 And ctr IsNot TbxAlarmID And ctr IsNot TbxAlarmVerf Then
                        MsgBox("Bitte Eingabe " & ctr.Name.ToString & " vervollständigen")
                        ctr.Select()
                        ctr.Focus()
                        Exit Sub
                    End If
                End If
            End If
        Next
        ' Single quotes become underscores in name, city and street, e.g. "O'Neil" is stored as
        ' "O_Neil". The duplicate-name lookup further down uses the same cleaned name, so both
        ' compare identical text.
        Dim strKdName As String = tbxKundenName.Text.Trim.Replace("'", "_")
        Dim strKdOrt As String = tbxKundenOrt.Text.Trim.Replace("'", "_")
        Dim strKdStr As String = tbxKundenStrasse.Text.Trim.Replace("'", "_")
        ' Nothing here is turned into DBNull in Kunden_Parameter_setzen, so an empty email box
        ' writes NULL to E_MAIL rather than an empty string.
        Dim strKdEmail As String = Nothing
        If TbxCustBasisEmail.Text.Length > 0 Then
            ' The validator receives the TextBox itself. A False result ends the save here without
            ' a message of its own, so any feedback has to come from Email_Adresse_ist_gültig.
            If Not Email_Adresse_ist_gültig(TbxCustBasisEmail) Then Exit Sub
            strKdEmail = TbxCustBasisEmail.Text.Trim
        End If
        ' The own customer number stays DBNull unless something is typed. BtnKundeNeu_Click may
        ' disable TbxKdNr, in which case a new account is normally saved without one.
        Dim objKdNr As Object = DBNull.Value
        If TbxKdNr.Text.Length > 0 Then
            objKdNr = TbxKdNr.Text.Trim
        End If
        ' The button caption picks the branch. ToLower makes "Konto Anlegen" from
        ' BtnKundeNeu_Click match the insert path, while any other caption, such as "Ändern" set
        ' on grid selection, runs the update.
        If Not BtnKdSave.Text.ToLower.Equals("konto anlegen") Then
            ' Alarm id, alarm tracking and workstation come from form-level fields and are placed
            ' into the text unquoted, so they must already be valid SQL literals. The timestamp is
            ' written as text in dd.MM.yyyy HH:mm. Because of ACCOUNT_ACTIV = 1, a deactivated row
            ' updates nothing and raises no error.
            sql = "UPDATE CUSTOMERS SET NAME = @NAME,ZIPCODE = @ZIPCODE" & _
                                        ",RESIDENCE = @RESIDENCE,STREET = @STREET,PROCESSED_BY = @PROCESSED_BY,PROCESSED_AT = '" & Now.ToString("dd.MM.yyyy HH:mm") & _
                                        "',E_MAIL = @E_MAIL,ALARM_ID = " & strAlarmID & " ,ALARM_VERF = " & strAlarmVerfolgung & " , WORKING_STATION = " & intArbeitsplatz & _
                                        " , KD_NR_EIGENE = @KD_NR_EIGENE WHERE ACCOUNT_ACTIV = 1 AND ID = @ID"
            Fbcmd = New FbCommand(sql, FbCn)
            Kunden_Parameter_setzen(Fbcmd, strKdName, strKdOrt, strKdStr, strKdEmail, objKdNr)
            ' The key comes from the first cell of the grid's current row, which has to hold the
            ' customer ID.
            Fbcmd.Parameters.AddWithValue("@ID", DgvKdStammdaten.CurrentRow.Cells(0).Value)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Fehler beim Speichern: " & ex.Message)
                Exit Sub
            End Try
        Else
            ' Uses the same columns as the update, with ACCOUNT_ACTIV fixed to 1 so the new
            ' account is active immediately.
            sql = "INSERT INTO CUSTOMERS (NAME,ZIPCODE,RESIDENCE,STREET,PROCESSED_BY,PROCESSED_AT,ACCOUNT_ACTIV,E_MAIL,ALARM_ID,ALARM_VERF,WORKING_STATION,KD_NR_EIGENE) " &
                "VALUES (@NAME,@ZIPCODE,@RESIDENCE,@STREET,@PROCESSED_BY,'" & Now.ToString("dd.MM.yyyy HH:mm") & "',1,@E_MAIL" & _
                "," & strAlarmID & "," & strAlarmVerfolgung & "," & intArbeitsplatz & ",@KD_NR_EIGENE)"
            Dim intKundenNr As Integer = 0
            ' The duplicate check runs before the insert and looks only at active accounts, so a
            ' deactivated customer's name can be reused.
            Fbcmd = New FbCommand("SELECT ID FROM CUSTOMERS WHERE NAME = @NAME AND ACCOUNT_ACTIV = 1", FbCn)
            Fbcmd.Parameters.AddWithValue("@NAME", strKdName)
            Try
                ' ExecuteScalar yields Nothing when no row matches, which converts to 0. An
                ' exception is swallowed and also leaves 0, so in both cases the insert goes
                ' ahead.
                intKundenNr = Fbcmd.ExecuteScalar
            Catch ex As Exception
            End Try
            If intKundenNr > 0 Then
                MsgBox("Es existiert bereits ein aktives Konto zu einem Kunden mit diesem Namen")
                Exit Sub
            End If
            ' A fresh command is needed because Fbcmd was reused for the lookup and already
            ' carries an @NAME parameter.
            Fbcmd = New FbCommand(sql, FbCn)
            Kunden_Parameter_setzen(Fbcmd, strKdName, strKdOrt, strKdStr, strKdEmail, objKdNr)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Fehler beim Speichern: " & ex.Message)
                Exit Sub
            End Try
        End If
        ' Reached only after a successful write. Every failure path above exits earlier and leaves
        ' the grid as it was.
        Kunden_Aktualisieren()
    End Sub
    Private Sub Kunden_Parameter_setzen(cmd As FbCommand, strKdName As String, strKdOrt As String, strKdStr As String, strKdEmail As String, objKdNr As Object)
        cmd.Parameters.AddWithValue("@NAME", strKdName)
        cmd.Parameters.AddWithValue("@ZIPCODE", tbxKundenPLZ.Text.Trim)
        cmd.Parameters.AddWithValue("@RESIDENCE", strKdOrt)
        cmd.Parameters.AddWithValue("@STREET", strKdStr)
        cmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
        ' CObj gives both branches of If() the type Object, which lets DBNull and a String share
        ' one expression.
        cmd.Parameters.AddWithValue("@E_MAIL", If(strKdEmail Is Nothing, CObj(DBNull.Value), strKdEmail))
        cmd.Parameters.AddWithValue("@KD_NR_EIGENE", objKdNr)
    End Sub
    ''' <summary>
    ''' Deletes the URL entry selected in LbxURL after a confirmation. The list index is used
    ''' directly as a row index into tblURL, so the list must mirror that table's row order.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Buttonquit15.Click
        If LbxURL.SelectedIndex = -1 Then
            MsgBox("Es ist kein Eintrag zun Löschen ausgewählt")
            Exit Sub
        End If
        If MessageBox.Show("Soll der ausgewählte Eintrag wirklich gelöscht werden?", "Sicherheitsfrage", MessageBoxButtons.YesNo) = DialogResult.No Then Exit Sub
        ' The ID is concatenated without quotes, so it is expected to be numeric.
        sql = "DELETE FROM URL WHERE ID = " & tblURL.Rows(LbxURL.SelectedIndex)("ID") & ""
        Executenonquery_ausführen(sql)
        URL_Aktualisieren()
    End Sub
    ''' <summary>
    ''' Clearing the text fires TbxURL_TextChanged, which hides the save button and disables the
    ''' test button.
    ''' </summary>
    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        With TbxURL
            .Text = ""
            .Select()
            .Focus()
        End With
    End Sub
    Private Sub BtnSaveInternetzugriff_Click(sender As Object, e As EventArgs) Handles BtnSaveInternetzugriff.Click

        ' Empty input only refocuses the box; nothing is written.
        If TbxURL.Text.Length = 0 Then
            TbxURL.Select()
            TbxURL.Focus()
            Exit Sub
        End If
        ' Quotes in the URL are doubled for SQL, e.g. a'b becomes a''b. The user name and
        ' timestamp are inserted as quoted text.
        sql = " INSERT INTO URL (RELEASED_URL,PROCESSED_BY,PROCESSED_AT) " &
            "VALUES ('" & TbxURL.Text.Trim.Replace("'", "''") & "','" & strAngemeldeterNutzer & "','" & Now.ToString("dd.MM.yyyy HH:mm") & "')"
        Executenonquery_ausführen(sql)
        ' Clearing the box fires TextChanged, which hides the save button again until new text is
        ' typed.
        TbxURL.Text = ""
        TbxURL.Select()
        TbxURL.Focus()
        URL_Aktualisieren()
    End Sub
    Private Sub TbxURL_TextChanged(sender As Object, e As EventArgs) Handles TbxURL.TextChanged
        ' sender is an Object here, so .text is resolved late, at run time. This handler is wired
        ' only to TbxURL.
        If sender.text.length > 0 Then
            BtnSaveInternetzugriff.Show()
            ' Enabled is set explicitly because the Else branch only hides the save button and
            ' leaves its Enabled state unchanged.
            BtnSaveInternetzugriff.Enabled = True
            BtnTestInternetzugriff.Enabled = True

        Else
            BtnSaveInternetzugriff.Hide()
            BtnTestInternetzugriff.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Opens the typed URL with the system's default handler as a test, but only when
    ''' Netzwerkverbindung reports a connection. Any error while starting it is ignored, so an
    ''' invalid entry gives no feedback.
    ''' </summary>
    Private Sub BtnTestInternetzugriff_Click(sender As Object, e As EventArgs) Handles BtnTestInternetzugriff.Click
        If Not Netzwerkverbindung() Then
            MsgBox(mldgKeinNetzwerk)
            Exit Sub
        End If
        Try
            System.Diagnostics.Process.Start(TbxURL.Text.Trim)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Deactivates rather than deletes: ACCOUNT_ACTIV goes to 0, which removes the account from the
    ''' active-only update and duplicate check in BtnKdSave_Click. The wait cursor is reset on every
    ''' exit path.
    ''' </summary>
    Private Sub BtnKdDelete_Click(sender As Object, e As EventArgs) Handles BtnKdDelete.Click
        Me.Cursor = Cursors.WaitCursor
        If DgvKdStammdaten.SelectedRows.Count = 0 Then
            MsgBox("Es ist kein Eintrag zum Löschen ausgewählt")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Button2, the No button, is the default, so pressing Enter by accident does not
        ' deactivate anything.
        If MessageBox.Show("Soll das ausgewählte Kundenkonto deaktiviert werden?", "Warnung", MessageBoxButtons.YesNo, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            ' The ID is taken from the current row's first cell and concatenated unquoted. The
            ' user and timestamp are written as quoted text.
            sql = "UPDATE CUSTOMERS SET PROCESSED_BY = '" & strAngemeldeterNutzer & "', PROCESSED_AT = '" & Now.ToString("dd.MM.yyyy HH:mm") & "', " &
                "ACCOUNT_ACTIV = 0 " &
                "WHERE ID = " & DgvKdStammdaten.CurrentRow.Cells(0).Value & ""
            Fbcmd = New FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
                ' The reload runs inside the Try, so a failure while refreshing is also reported
                ' as a deactivation error.
                Kunden_Aktualisieren()
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MsgBox("Fehler beim Deaktivieren: " & ex.Message)
                Exit Sub
            End Try
        Else
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Clearing the selection raises SelectionChanged with no rows. That empties the detail
        ' fields, disables the dependent group boxes and hides the delete button.
        DgvKdStammdaten.ClearSelection()
        MsgBox("Das Kundenkonto wurde deaktiviert!")
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Prepares a new account. It clears every TextBox in GbxKunden and Gbx3, empties the contacts
    ''' list, disables Gbx3 and sets the caption that sends BtnKdSave_Click down the insert path.
    ''' </summary>
    Private Sub BtnKundeNeu_Click(sender As Object, e As EventArgs) Handles BtnKundeNeu.Click
        For Each ctr As Control In GbxKunden.Controls
            If TypeOf (ctr) Is TextBox Then
                ctr.Text = ""
            End If
        Next
        For Each ctr As Control In Gbx3.Controls
            If TypeOf (ctr) Is TextBox Then
                ctr.Text = ""
            End If
        Next
        ' ClearSelection runs the empty branch of DgvKdStammdaten_SelectionChanged before the
        ' fields are focused and the caption is set below.
        DgvKdStammdaten.ClearSelection()
        tbxKundenName.Focus()
        tbxKundenName.Select()
        LbxKontakte.Items.Clear()
        Gbx3.Enabled = False
        BtnKdSave.Text = "Konto Anlegen"
        ' The own customer number can be typed only when blCodeModifikationenFreigeben is set.
        If Not blCodeModifikationenFreigeben Then
            TbxKdNr.Enabled = False
        Else
            TbxKdNr.Enabled = True
        End If
    End Sub
    Private Sub ÄndernToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ÄndernToolStripMenuItem.Click
        ConnStringTool.ShowDialog()
    End Sub
    ''' <summary>
    ''' Label57 shows green or red depending on whether the phone box has content. The stored value
    ''' is pre-quoted, e.g. 0123 becomes '0123', ready to be placed into SQL text. Empty input falls
    ''' back to strkAString.
    ''' </summary>
    Private Sub TbxTel1MA_TextChanged(sender As Object, e As EventArgs) Handles TbxTel1MA.TextChanged
        If sender.Text.Length > 0 Then
            Label57.Image = My.Resources.BtnGreen
            strTbxTel1MA = ("'" & TbxTel1MA.Text.Trim & "'")
        Else
            Label57.Image = My.Resources.BtnRed
            strTbxTel1MA = strkAString
        End If
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        MsgBox("Das Format der Telefonnummern ist zwingend 01234567 (ohne Sonderzeichen)")
    End Sub
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        MsgBox("Das Format der Telefonnummern ist zwingend 01234567 (ohne Sonderzeichen)")
    End Sub
    ''' <summary>
    ''' The three weather radio buttons write STG_15 as 1, 2 or 3. Only option 2 registers the
    ''' warning program for autostart; options 1 and 3 remove that entry. The two guards block
    ''' writes until FormAdmin_Shown has set blWetterStart and frmgeladen is true.
    ''' </summary>
    Private Sub RbtnWetter1_CheckedChanged(sender As Object, e As EventArgs) Handles RbtnWetter1.CheckedChanged
        If Not blWetterStart Then Exit Sub
        If Not frmgeladen Then Exit Sub
        If sender.checked = True Then
            ' With no WHERE clause, every row of SETTINGS receives the new value.
            sql = "UPDATE SETTINGS SET STG_15 = 1,PROCESSED_BY = '" & strAngemeldeterNutzer & "',PROCESSED_AT = '" & Now.ToString("dd.MM.yyyy HH:mm") & "'"
            Fbcmd = New FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Fehler beim Speichern: " & ex.Message)
                Exit Sub
            End Try
            ' The autostart entry changes only after the database write succeeds; a failed save
            ' exits first and leaves it as it was.
            Autostart_löschen("VellaLorWetter")
        End If
    End Sub
    Private Sub RbtnWetter2_CheckedChanged(sender As Object, e As EventArgs) Handles RbtnWetter2.CheckedChanged
        If Not blWetterStart Then Exit Sub
        If Not frmgeladen Then Exit Sub
        If sender.checked = True Then
            sql = "UPDATE SETTINGS SET STG_15 = 2,PROCESSED_BY = '" & strAngemeldeterNutzer & "',PROCESSED_AT = '" & Now.ToString("dd.MM.yyyy HH:mm") & "'"
            Fbcmd = New FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Fehler beim Speichern: " & ex.Message)
                Exit Sub
            End Try
            ' The executable path is built by plain concatenation, so strStammverzeichnis must end
            ' with a path separator.
            Autostart_setzen("VellaLorWetter", strStammverzeichnis & "Wetterwarnung\Wetterwarnung.exe")
        End If
    End Sub
    Private Sub RbtnWetter3_CheckedChanged(sender As Object, e As EventArgs) Handles RbtnWetter3.CheckedChanged
        If Not blWetterStart Then Exit Sub
        If Not frmgeladen Then Exit Sub
        If sender.checked = True Then
            sql = "UPDATE SETTINGS SET STG_15 = 3,PROCESSED_BY = '" & strAngemeldeterNutzer & "',PROCESSED_AT = '" & Now.ToString("dd.MM.yyyy HH:mm") & "'"
            Fbcmd = New FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Fehler beim Speichern: " & ex.Message)
                Exit Sub
            End Try
            Autostart_löschen("VellaLorWetter")
        End If
    End Sub
    ''' <summary>
    ''' Runs once the form is first displayed. It allows the weather handlers to write, builds the
    ''' three grids, and opens the developer menu only for developers.
    ''' </summary>
    Private Sub FormAdmin_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        blWetterStart = True
        DgvMA_Initialize()
        DgvTel_Initialize()
        DgvKunden_Initialize()
        If blEntwickler Then
            EntwicklerTSMI.ShowDropDown()
            ' The data import menu becomes visible only for developers and only when intVersion is
            ' 0.
            If intVersion = 0 Then
                DatenimportTSMI.Visible = True
            End If
        Else
            EntwicklerTSMI.HideDropDown()
            DatenimportTSMI.HideDropDown()
        End If
        ' The user delete button starts hidden and is shown elsewhere.
        BtnNutzerLöschen.Hide()
        HintergrundFarbe_anpassen(Me)
    End Sub
    ''' <summary>
    ''' The checkbox acts as a button and is unchecked again after a confirmed start. A Nothing
    ''' result from USB_Sticks_auflisten and an empty list both lead to the same question, while any
    ''' listed stick aborts. Confirming sets USBRegistrieren and asks the user to plug in the stick.
    ''' </summary>
    Private Sub ChbxSYNOLIX_CheckedChanged(sender As Object, e As EventArgs) Handles ChbxCARDAS.CheckedChanged
        If sender.CheckState = CheckState.Checked Then
            Dim lstSticks As List(Of String) = USB_Sticks_auflisten()
            If lstSticks Is Nothing Then
                If MessageBox.Show("Wollen Sie einen USB Stick erstmals registrieren oder einen registrierten USB Stick ersetzen?", "SYNOLIX PROTECT einrichten",
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly,
                                    False) = DialogResult.No Then
                    Exit Sub
                End If
                USBRegistrieren = True
                MsgBox("Schliessen Sie den zu registrierenden USB Stick jetzt an einen beliebigen USB Port an")
            Else
                If lstSticks.Count > 0 Then
                    MsgBox("Vor der Registrierung müssen alle USB Sticks entfernt werden")
                    Exit Sub
                End If
                If MessageBox.Show("Wollen Sie einen USB Stick erstmals registrieren oder einen registrierten USB Stick ersetzen?", "SYNOLIX PROTECT einrichten",
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly,
                                    False) = DialogResult.No Then
                    Exit Sub
                End If
                USBRegistrieren = True
                MsgBox("Schliessen Sie den zu registrierenden USB Stick jetzt an einen beliebigen USB Port an")
            End If
            ' Setting CheckState raises CheckedChanged again, but Unchecked skips the whole body,
            ' so the handler does not recurse.
            sender.CheckState = CheckState.Unchecked
        End If
    End Sub
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Dim text As String = "Die Datensicherung mit SYNOLIX PROTECT in zwei Schritten:" & ControlChars.NewLine & ControlChars.NewLine &
            "1. USB-Stick-Registrierung:" & ControlChars.NewLine &
            "   -KLicken Sie links unten auf (SYNOLIX PROTECT Datensicherung) einrichten" & ControlChars.NewLine &
            "    (wichtig: ohne dass ein USB-Stick angeschlossen ist)" & ControlChars.NewLine &
            "    und bestätigen Sie die folgenden zwei Meldungen" & ControlChars.NewLine &
            "   -Verbinden Sie den gewünschten Stick mit einem beliebigen USB Port" & ControlChars.NewLine &
            "   -Starten Sie VellaLor neu" & ControlChars.NewLine & ControlChars.NewLine &
            "2. Datensicherung im laufenden Betrieb:" & ControlChars.NewLine &
            "   VellaLor erkennt den registrierten Stick" & ControlChars.NewLine &
            "   (bei Programmstart oder wenn der Stick im laufenden Betrieb eingesteckt wird)" & ControlChars.NewLine &
            "   und beginnt die Datensicherung auf diesen Stick" & ControlChars.NewLine &
            "   (nicht registrierte Sticks werden nicht berücksichtigt)" & ControlChars.NewLine & ControlChars.NewLine &
            "Wenn VellaLor beendet wird, wird eine laufende Datensicherung abgebrochen und eine erneute Sicherung der aktuellen Datenbank durchgeführt," & ControlChars.NewLine &
            "nach Abschluss wird das Programm automatisch beendet" & ControlChars.NewLine & ControlChars.NewLine &
            "Damit befindet sich auf dem USB-Stick immer eine Sicherung der aktuellen Datenbank"
        MsgBox(text)

    End Sub

    ''' <summary>
    ''' Fills the detail controls from the selected customer, enables the dependent group boxes and
    ''' loads related data keyed by the customer's own number. With no selection, the detail fields
    ''' are cleared, the group boxes disabled and the delete button hidden.
    ''' </summary>
    Private Sub DgvKdStammdaten_SelectionChanged(sender As Object, e As EventArgs) Handles DgvKdStammdaten.SelectionChanged
        strKundenNrAusgewählt = ""     'die Variable muss am Beginn des Klickes zur Auswahl des Kunden deklariert sein
        If (DgvKdStammdaten.SelectedRows.Count > 0) Then
            Try
                ' Fetches the full row from tblKunden by ID rather than reading grid cells, so
                ' columns absent from the grid are still available.
                foundrows = tblKunden.Select("ID = '" & DgvKdStammdaten.CurrentRow.Cells(0).Value.ToString & "'")    '<--so bleiben alle anderen Aufrufe im Code unverändert
                Dim Zeile As DataRow
                Zeile = foundrows(0)
                ' Columns 2 to 5 are read by position as name, ZIP, city and street; later columns
                ' are read by name.
                tbxKundenName.Text = Zeile.Item(2).ToString
                ' A four-digit ZIP gets a leading zero, e.g. 1067 becomes 01067. Other lengths are
                ' shown unchanged.
                If Zeile.Item(3).ToString.Length = 4 Then
                    tbxKundenPLZ.Text = "0" & Zeile.Item(3).ToString
                Else
                    tbxKundenPLZ.Text = Zeile.Item(3).ToString
                End If
                tbxKundenOrt.Text = Zeile.Item(4).ToString
                tbxKundenStrasse.Text = Zeile.Item(5).ToString
                TbxCustBasisEmail.Text = Zeile.Item("E_MAIL").ToString
                TbxKdNr.Text = Zeile.Item("KD_NR_EIGENE").ToString
                strKundenNrAusgewählt = Zeile.Item("KD_NR_EIGENE").ToString

                'bei App-Universal noch nicht berücksichtigt
                Try
                    TbxAlarmID.Text = Zeile.Item("ALARM_ID").ToString
                    TbxAlarmVerf.Text = Zeile.Item("ALARM_VERF").ToString
                    ' A workstation value of "1" checks Rdbtn1. Any other value, including empty,
                    ' checks Rdbtn2. Errors in this block are ignored, so the remaining fields
                    ' still load.
                    If Zeile.Item("WORKING_STATION").ToString.Trim.Equals("1") Then
                        Rdbtn1.Checked = True
                    Else
                        Rdbtn2.Checked = True
                    End If
                Catch ex As Exception
                End Try

                ' Builds help text showing the expected alarm trigger format for this customer.
                ' For example, own number 4711 produces the sample |4711//1.
                strMelderText = "Alarmauslöser(Textstruktur): |[Kundennummer]//[Alarmnummer]" & ControlChars.NewLine _
                    & "|" & Zeile.Item("KD_NR_EIGENE").ToString & "//[Alarmnummer]" & ControlChars.NewLine _
                    & "Alarmnummer: 0 = nichts, 1 = BMA, 2 = Einbruchalarm, 3 = Sabotagealarm, 4 = Zustandsmeldung" & ControlChars.NewLine _
                    & "Beispiel:    |" & strKundenNrAusgewählt & "//1    bedeutet BMA bei Kunde " & Zeile.Item(2).ToString & ""

                BtnKdSave.Text = "Ändern"
                Gbx3.Enabled = True
                Gbx7.Enabled = True
                Gbx5.Enabled = True
                ' The measures grid is initialised before the filter is applied. If dvMassnahmen
                ' is still Nothing, the stored filter string is reset to empty instead.
                DgvMassnahmen_Initialize()
                Try
                    ' Filters by the own customer number, not by ID. An empty own number filters
                    ' for CUSTOMER_NR = ''.
                    MassnahmenFilter = "CUSTOMER_NR = '" & strKundenNrAusgewählt & "'"
                    If Not dvMassnahmen Is Nothing Then
                        dvMassnahmen.RowFilter = MassnahmenFilter
                    Else
                        MassnahmenFilter = ""
                    End If
                Catch ex As Exception
                End Try

                CUST_OBJ_INFOS_aktualisieren()
                ' Additional emails are keyed by the grid's second column, whereas contacts and
                ' special access use the own customer number.
                CUST_Zusatz_Emails_aktualisieren(DgvKdStammdaten.CurrentRow.Cells(1).Value.ToString)
                KundenKontakte_aktualisieren(strKundenNrAusgewählt)
                Kunden_Sonderzutritt_aktualisieren(strKundenNrAusgewählt)

            Catch ex As Exception
            End Try
            ' Runs even if the block above failed part-way. It enables the group boxes and hides
            ' their individual save and delete buttons.
            Groupboxen_aktivieren()

            Me.BtnKdDelete.Show()
        Else
            DgvKdStammdaten.ClearSelection()
            DgvKdStammdaten.EndEdit()
            tbxKundenName.Text = ""
            tbxKundenPLZ.Text = ""
            tbxKundenOrt.Text = ""
            tbxKundenStrasse.Text = ""
            TbxCustBasisEmail.Text = ""
            TbxAlarmID.Text = ""
            TbxAlarmVerf.Text = ""
            Groupboxen_deaktivieren()
            BtnKdDelete.Hide()
        End If
        BtnKdSave.Refresh()
        ' BtngbxDel2 is hidden here because Groupboxen_aktivieren leaves it untouched.
        BtngbxDel2.Hide()
    End Sub
    ''' <summary>
    ''' Enables all six dependent group boxes and hides their per-box save and delete buttons,
    ''' except BtngbxDel2.
    ''' </summary>
    Private Sub Groupboxen_aktivieren()
        Gbx2.Enabled = True
        Gbx3.Enabled = True
        Gbx4.Enabled = True
        Gbx5.Enabled = True
        Gbx6.Enabled = True
        Gbx7.Enabled = True
        BtngbxDel3.Hide()
        BtngbxDel4.Hide()
        BtngbxDel5.Hide()
        BtngbxDel6.Hide()
        BtngbxDel7.Hide()
        BtngbxSave2.Hide()
        BtngbxSave3.Hide()
        BtngbxSave4.Hide()
        BtngbxSave5.Hide()
        BtngbxSave6.Hide()
    End Sub
    ''' <summary>
    ''' Counterpart of Groupboxen_aktivieren. Button visibility is left as it is.
    ''' </summary>
    Private Sub Groupboxen_deaktivieren()
        Gbx2.Enabled = False
        Gbx3.Enabled = False
        Gbx4.Enabled = False
        Gbx5.Enabled = False
        Gbx6.Enabled = False
        Gbx7.Enabled = False
    End Sub
    ''' <summary>
    ''' Postcode lookup for the employee form; each change filters tblPLZ by prefix. No match shows
    ''' a notice in LbxPLZOrte, exactly one match fills the town and completes the postcode, and
    ''' several matches list "town,postcode" entries to choose from.
    ''' </summary>
    Private Sub TbxPLZMA_TextChanged(sender As Object, e As EventArgs) Handles TbxPLZMA.TextChanged
        Dim strPLZinput As String = sender.Text.ToString.Trim
        If strPLZinput.ToString.Trim.Length > 0 Then
            ' Stored pre-quoted for later SQL text, the same way as strTbxTel1MA.
            strTbxPLZMA = "'" & TbxPLZMA.Text.Trim & "'"
            Try
                ' If tblPLZ is not loaded, the quoted value is kept but no lookup happens.
                If tblPLZ Is Nothing Then Exit Sub
                ' Prefix match: typing 80 finds every postcode that starts with 80. By position,
                ' column 1 holds the postcode and column 2 the town.
                foundrows = tblPLZ.Select("plz LIKE '" & strPLZinput & "%'")
            Catch ex As Exception
                Exit Sub
            End Try
            Select Case foundrows.Length
                Case 0
                    With LbxPLZOrte
                        .Items.Clear()
                        .Items.Add("Keinen Ortseintrag gefunden")
                        .Show()
                    End With
                    TbxOrtMA.Text = ""
                    TbxOrtMA.ForeColor = Color.Black
                Case 1
                    With LbxPLZOrte
                        .Items.Clear()
                        .Hide()
                    End With
                    TbxOrtMA.Text = foundrows(0).Item(2)
                    TbxOrtMA.ForeColor = Color.Black
                    ' Writing the full postcode back raises TextChanged again. Once the second
                    ' pass assigns the same text, no further event is raised, so the cycle ends.
                    sender.Text = foundrows(0).Item(1)
                Case Is > 1
                    With LbxPLZOrte
                        .Items.Clear()
                        ' BeginUpdate and EndUpdate suppress repainting while the entries are
                        ' added.
                        .BeginUpdate()
                        For i = 0 To foundrows.Length - 1
                            .Items.Add(foundrows(i).Item(2) & "," & foundrows(i).Item(1))
                        Next
                        .EndUpdate()
                        .Refresh()
                        .Show()
                    End With
                    TbxOrtMA.Text = ""
                    TbxOrtMA.ForeColor = Color.Black
            End Select
        Else
            ' Empty input hides the list and shows the required-field placeholder in grey.
            ' strkAString is stored in place of a quoted postcode.
            LbxPLZOrte.Hide()
            strTbxPLZMA = strkAString
            TbxOrtMA.Text = strPflichteingabeDefault
            TbxOrtMA.ForeColor = Color.FromArgb(117, 117, 116)
            TbxOrtMA.Refresh()
        End If
    End Sub
End Class
