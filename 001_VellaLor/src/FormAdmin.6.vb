' Loads settings from the first row of tblSettings into the admin form's controls (alarm tones,
' outgoing mail, SMS credentials, alarm-mail account, spoken alarm text, search target) and writes
' the SMS and mail-account values back to the Firebird SETTINGS table. The TextChanged handlers
' keep form fields such as strSeriennummer and strMailServer in a SQL-text form, either the quoted
' value or the literal NULL, and SqlParameterwert turns that form into a parameter value just
' before each UPDATE. Saving the mail account first runs an IMAP connect and login when a network
' connection is reported. Option Compare Text makes every string = and Select Case comparison here
' case-insensitive.
Option Compare Text

Imports System.Net.Mail
Imports TextboxDatum
Imports System.Speech.Synthesis
Imports Limilabs.Client.IMAP
Imports Limilabs.Mail

Imports Microsoft.Win32
Imports System.Security.Authentication
Imports Limilabs
Imports FirebirdSql.Data.FirebirdClient '#########FIREBIRD#################


Partial Public Class FormAdmin
    Inherits Form


    ''' <summary>
    ''' Maps STG_7 to STG_10 onto the four alarm tone slots: 1 checks the first box and sets Gong, 2
    ''' sets Alarm1, 3 sets Alarm2, and any other number checks the off box and clears the sound
    ''' name. Each slot has its own Try, so one bad cell does not stop the slots after it.
    ''' </summary>
    Private Sub Sound_zuordnen()

        Try
            ' Unlike the three blocks below, this one compares the cell as an Object rather than
            ' as its text.
            Select Case tblSettings.Rows(0)("STG_7")
                Case 1
                    ChbxAlarmton1_1.Checked = True
                    strSound1 = "Gong"
                Case 2
                    ChbxAlarmton1_2.Checked = True
                    strSound1 = "Alarm1"
                Case 3
                    ChbxAlarmton1_3.Checked = True
                    strSound1 = "Alarm2"
                Case Else
                    ChbxAlarmton1_Aus.Checked = True
                    strSound1 = ""
            End Select
        Catch ex As Exception

        End Try

        Try
            ' The cell text is compared with Integer cases, so it is converted to a number first:
            ' "2" selects Alarm1 and "7" reaches Case Else. Empty text from a null cell cannot be
            ' converted, so the exception is swallowed, no box is checked and strSound2 keeps its
            ' previous value.
            Select Case tblSettings.Rows(0)("STG_8").ToString
                Case 1
                    ChbxAlarmton2_1.Checked = True
                    strSound2 = "Gong"
                Case 2
                    ChbxAlarmton2_2.Checked = True
                    strSound2 = "Alarm1"
                Case 3
                    ChbxAlarmton2_3.Checked = True
                    strSound2 = "Alarm2"
                Case Else
                    ChbxAlarmton2_Aus.Checked = True
                    strSound2 = ""
            End Select
        Catch ex As Exception

        End Try

        Try
            Select Case tblSettings.Rows(0)("STG_9").ToString
                Case 1
                    ChbxAlarmton3_1.Checked = True
                    strSound3 = "Gong"
                Case 2
                    ChbxAlarmton3_2.Checked = True
                    strSound3 = "Alarm1"
                Case 3
                    ChbxAlarmton3_3.Checked = True
                    strSound3 = "Alarm2"
                Case Else
                    ChbxAlarmton3_Aus.Checked = True
                    strSound3 = ""
            End Select
        Catch ex As Exception

        End Try

        Try
            Select Case tblSettings.Rows(0)("STG_10").ToString
                Case 1
                    ChbxAlarmton4_1.Checked = True
                    strSound4 = "Gong"
                Case 2
                    ChbxAlarmton4_2.Checked = True
                    strSound4 = "Alarm1"
                Case 3
                    ChbxAlarmton4_3.Checked = True
                    strSound4 = "Alarm2"
                Case Else
                    ChbxAlarmton4_Aus.Checked = True
                    strSound4 = ""
            End Select
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' An empty STG_16 only disables the save button and leaves the four text boxes as they were.
    ''' </summary>
    Private Sub Email_Initialisieren()
        Try
            If tblSettings.Rows(0)("STG_16").ToString = String.Empty Then
                BtnSavePostausgang.Enabled = False
            Else
                TbxEmail16.Text = tblSettings.Rows(0)("STG_16").ToString
                TbxEmail17.Text = tblSettings.Rows(0)("STG_17").ToString
                TbxEmail18.Text = tblSettings.Rows(0)("STG_18").ToString
                ' STG_19 goes through CInt before it becomes text. Non-numeric content throws
                ' here, after boxes 16 to 18 are filled, so BtnSavePostausgang keeps its earlier
                ' Enabled state.
                TbxEmail19.Text = CInt(tblSettings.Rows(0)("STG_19").ToString)
                BtnSavePostausgang.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SMS_Initialisieren()
        Try
            If tblSettings.Rows(0)("STG_4").ToString = String.Empty Then
                TbxSeriennummer.Enabled = True
                TbxPasswort.Enabled = False
                BtnSMSCreator.Enabled = False
            Else
                ' The serial number is read by column position rather than by name. Setting these
                ' Text properties fires the TextChanged handlers below, which fill strSeriennummer
                ' and strPasswort.
                TbxSeriennummer.Text = tblSettings.Rows(0)(3).ToString
                TbxSeriennummer.Enabled = True
                ' The password is stored encrypted and is decrypted here for display. It is the
                ' counterpart of the Encrypt call in BtnSMSCreator_Click.
                TbxPasswort.Text = Decrypt(tblSettings.Rows(0)("STG_5").ToString)
                TbxPasswort.Enabled = True
                BtnSMSCreator.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AlarmE_Mail_initialisieren()
        Try
            If tblSettings.Rows(0)("STG_1").ToString = String.Empty Then
                TbxServer.Text = ""
                TbxMailNutzer.Text = ""
                TbxMailPasswort.Text = ""
            Else
                ' Assigning Text fires the TextChanged handlers, which set strMailServer,
                ' strMailNutzer and strMailPasswort and show BtnE_Mail once all three are filled.
                ' The password is shown as stored, without Decrypt.
                TbxServer.Text = tblSettings.Rows(0)("STG_1").ToString
                TbxMailNutzer.Text = tblSettings.Rows(0)("STG_2").ToString
                TbxMailPasswort.Text = tblSettings.Rows(0)("STG_3").ToString
            End If
        Catch ex As Exception
            ' This is the only loader that reports its errors instead of swallowing them.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Ansagetext_einlesen()

        Dim strAnsagevorschlag As String = "Ansagevorschlag (ist noch nicht gespeichert):"
        Dim strAnsagetextKorrekt As String = "Alarmtextansage"
        Try
            ' An empty STG_13 fills in a default announcement and turns the group title red to
            ' mark it as unsaved. Filling TbxAlarmtext in either branch shows BtnAlarmtext through
            ' its TextChanged handler.
            If tblSettings.Rows(0)("STG_13").ToString = String.Empty Then
                GbxSprachausgabe.Text = strAnsagevorschlag
                GbxSprachausgabe.ForeColor = Color.Red
                TbxAlarmtext.Text = "achtung achtung eine nachricht ist eingegangen"
            Else
                GbxSprachausgabe.Text = strAnsagetextKorrekt
                GbxSprachausgabe.ForeColor = Color.Black
                TbxAlarmtext.Text = tblSettings.Rows(0)("STG_13").ToString
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Suchziel_einlesen()

        Dim strSuchzielNichtGesetzt As String = "Das Suchziel muss noch gesetzt werden:"
        Dim strSuchzielKorrekt As String = "Suchziel"
        Dim strSuche As String

        Try
            ' STG_14 encodes the search target as 0 for none, 1 for subject, 2 for body and 3 for
            ' both.
            If tblSettings.Rows(0)("STG_14").ToString = String.Empty Then
                ChBxBetreff.Checked = False
                ChBxText.Checked = False
                GbxSuchziel.Text = strSuchzielNichtGesetzt
                GbxSuchziel.ForeColor = Color.Red
            Else
                strSuche = tblSettings.Rows(0)("STG_14").ToString

                ' A non-empty value outside "0" to "3" matches no case, so the checkboxes keep
                ' their state, yet the title below is still marked as set.
                Select Case strSuche

                    Case "0"
                        ChBxBetreff.Checked = False
                        ChBxText.Checked = False


                    Case "1"
                        ChBxBetreff.Checked = True
                        ChBxText.Checked = False

                    Case "2"
                        ChBxBetreff.Checked = False
                        ChBxText.Checked = True

                    Case "3"
                        ChBxBetreff.Checked = True
                        ChBxText.Checked = True

                End Select
                GbxSuchziel.Text = strSuchzielKorrekt
                GbxSuchziel.ForeColor = Color.Black
            End If

        Catch ex As Exception

        End Try

    End Sub

    ' Wandelt einen als SQL-Text vorbereiteten Wert ('...' oder NULL) in einen Parameterwert um
    Private Shared Function SqlParameterwert(strWert As String) As Object
        ' Under Option Compare Text, "null" also counts as NULL. For example, "'abc'" becomes
        ' "abc", Nothing becomes DBNull and a lone "'" is returned unchanged. Quotes inside the
        ' value are not unescaped, so "'O'Neil'" becomes "O'Neil".
        If strWert Is Nothing OrElse strWert = "NULL" Then Return DBNull.Value
        If strWert.Length >= 2 AndAlso strWert.StartsWith("'") AndAlso strWert.EndsWith("'") Then
            Return strWert.Substring(1, strWert.Length - 2)
        End If
        Return strWert
    End Function

    Private Sub BtnSMSCreator_Click(sender As Object, e As EventArgs) Handles BtnSMSCreator.Click

        ' The button stays disabled while saving, and every exit path must enable it again. Errors
        ' from ExecuteNonQuery are shown in a message box.
        sender.enabled = False
        ' Only the text boxes are checked here. The values actually saved come from
        ' strSeriennummer and strPasswort, which the TextChanged handlers keep in step with those
        ' boxes.
        If TbxSeriennummer.Text.Length = 0 Then
            MsgBox("Bitte Seriennummer eingeben")
            TbxSeriennummer.Focus()
            TbxSeriennummer.Select()
            sender.enabled = True
            Return
        End If

        If TbxPasswort.Text.Length = 0 Then
            MsgBox("Bitte Passwort eingeben")
            TbxPasswort.Focus()
            TbxPasswort.Select()
            sender.enabled = True
            Return
        End If

        Dim objPasswort As Object
        ' strPasswort holds the raw trimmed text, not a quoted value, so it is encrypted directly
        ' instead of passing through SqlParameterwert.
        Select Case strPasswort
            Case "NULL"
                objPasswort = DBNull.Value
            Case Else
                objPasswort = Encrypt(strPasswort)

        End Select

        ' The UPDATE has no WHERE clause, so it writes every SETTINGS row, while the loaders read
        ' only the first. PROCESSED_AT is put into the SQL as text in day.month.year hour:minute
        ' form, and the other values are parameters.
        sql = "UPDATE SETTINGS SET STG_4 = @STG_4, STG_5 = @STG_5,PROCESSED_BY = @PROCESSED_BY,PROCESSED_AT = '" & Now.ToString("dd.MM.yyyy HH:mm") & "'"
        ' Fbcmd and sql are form-level fields that each save overwrites. The command runs on FbCn
        ' as it stands, and no connection is opened here.
        Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@STG_4", SqlParameterwert(strSeriennummer))
        Fbcmd.Parameters.AddWithValue("@STG_5", objPasswort)
        Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
        Try
            Fbcmd.ExecuteNonQuery()
            MsgBox("Die Speicherung ist durchgeführt")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Reached after both success and a caught database error. The two validation exits above
        ' re-enable the button themselves.
        sender.enabled = True

    End Sub


    Private Sub TbxSeriennummer_TextChanged(sender As Object, e As EventArgs) Handles TbxSeriennummer.TextChanged

        If sender.text.length > 0 Then
            ' Padding is trimmed before quoting, so " AB12 " becomes "'AB12'". The length test
            ' uses the untrimmed text, so a box of only spaces yields "''", which SqlParameterwert
            ' saves as an empty string rather than NULL.
            strSeriennummer = "'" & sender.text.ToString.Trim & "'"
            TbxPasswort.Enabled = True
        Else
            ' Clearing the serial number locks the password box and the save button, so no save is
            ' possible without a serial number.
            strSeriennummer = "NULL"
            TbxPasswort.Enabled = False
            BtnSMSCreator.Enabled = False
        End If

    End Sub

    Private Sub TbxPasswort_KeyDown(sender As Object, e As KeyEventArgs) Handles TbxPasswort.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the password box starts the same save path as clicking the button.
            BtnSMSCreator.PerformClick()
        End If

    End Sub

    Private Sub TbxPasswort_TextChanged(sender As Object, e As EventArgs) Handles TbxPasswort.TextChanged

        If sender.text.length > 0 Then
            ' The password is kept unquoted, unlike the other fields, because it is encrypted
            ' rather than unwrapped before saving.
            strPasswort = sender.text.ToString.Trim
            BtnSMSCreator.Enabled = True
        Else
            strPasswort = "NULL"
            TbxSeriennummer.Enabled = True
            BtnSMSCreator.Enabled = False
        End If

    End Sub

    '######################## FUNKTIONEN AM MAILSERVER #########################
    Private Sub BtnE_Mail_Click(sender As Object, e As EventArgs) Handles BtnE_Mail.Click
        ' Without a network connection the account test is skipped and the values are saved
        ' untested. If the test fails, it re-enables the button itself only for missing input, so
        ' the line below covers connection and login failures as well.
        sender.enabled = False
        If Netzwerkverbindung() Then
            If Not Kontoverbindung_testen(sender) Then
                sender.enabled = True
                Exit Sub
            End If
        End If
        '##################### Datensatz abspeichern
        sql = "UPDATE SETTINGS SET STG_1 = @STG_1, STG_2 = @STG_2, STG_3 = @STG_3,PROCESSED_BY = @PROCESSED_BY,PROCESSED_AT = '" & Now.ToString("dd.MM.yyyy HH:mm") & "'"
        Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@STG_1", SqlParameterwert(strMailServer))
        Fbcmd.Parameters.AddWithValue("@STG_2", SqlParameterwert(strMailNutzer))
        Fbcmd.Parameters.AddWithValue("@STG_3", SqlParameterwert(strMailPasswort))
        Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
        Try
            Fbcmd.ExecuteNonQuery()
            MsgBox("Die Speicherung ist durchgeführt")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        sender.enabled = True
    End Sub

    ' Eintragung Server
    Private Sub TbxServer_TextChanged(sender As Object, e As EventArgs) Handles TbxServer.TextChanged

        ' The save button is hidden on every edit and shown again only when all three trimmed
        ' fields are non-empty. For example, clearing the user name hides it until a name is typed
        ' again.
        BtnE_Mail.Hide()
        If sender.text.length > 0 Then
            strMailServer = "'" & sender.text.ToString.Trim & "'"
        Else
            strMailServer = "NULL"
        End If
        ' The And operator evaluates all three conditions, which has no side effect here.
        If TbxMailPasswort.Text.Trim.Length > 0 And TbxMailNutzer.Text.Trim.Length > 0 And TbxServer.Text.Trim.Length > 0 Then BtnE_Mail.Show()

    End Sub

    ' Eintragung Mail-Nutzer
    Private Sub TbxMailNutzer_TextChanged(sender As Object, e As EventArgs) Handles TbxMailNutzer.TextChanged

        BtnE_Mail.Hide()

        If sender.text.length > 0 Then
            strMailNutzer = "'" & sender.text.ToString.Trim & "'"
        Else
            strMailNutzer = "NULL"
        End If

        If TbxMailPasswort.Text.Trim.Length > 0 And TbxMailNutzer.Text.Trim.Length > 0 And TbxServer.Text.Trim.Length > 0 Then BtnE_Mail.Show()

    End Sub

    Private Sub TbxMailPasswort_KeyDown(sender As Object, e As KeyEventArgs) Handles TbxMailPasswort.KeyDown
        If e.KeyCode = Keys.Enter Then
            BtnE_Mail.PerformClick()
        End If

    End Sub


    ' Eintragung Kontopasswort
    Private Sub TbxMailPasswort_TextChanged(sender As Object, e As EventArgs) Handles TbxMailPasswort.TextChanged

        BtnE_Mail.Hide()
        If sender.text.length > 0 Then
            strMailPasswort = "'" & sender.text.ToString.Trim & "'"

        Else
            strMailPasswort = "NULL"
        End If

        If TbxMailPasswort.Text.Trim.Length > 0 And TbxMailNutzer.Text.Trim.Length > 0 And TbxServer.Text.Trim.Length > 0 Then BtnE_Mail.Show()

    End Sub

    '#################################### BUTTON TESTE VERBINDUNG ZU SERVER ###########
    Private Sub BtnVerbTestServer_Click(sender As Object, e As EventArgs) Handles BtnVerbTestServer.Click

        If Not Netzwerkverbindung() Then
            MsgBox(mldgKeinNetzwerk)
            Exit Sub
        End If

        ' This compares the quoted field, which is exactly "NULL" only when the box is empty.
        If strMailServer = "NULL" Then
            MsgBox("Bitte Server eingeben")
            TbxServer.Focus()
            TbxServer.Select()
            sender.enabled = True
            Exit Sub
        End If

        If Imap_Verbindungs_Test() Then
            MsgBox("Die Verbindung zum Server war erfolgreich")
        Else
            MsgBox("Die Verbindung zum Server konnte nicht hergestellt werden. Überprüfen Sie die Eingabe")
            TbxServer.Focus()
            TbxServer.Select()
            Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' This only connects to the host typed in TbxServer and does not log in. The Using block
    ''' disposes the client, which ends the connection whether or not Connect succeeded.
    ''' </summary>
    Private Function Imap_Verbindungs_Test() As Boolean
        Using Imap As New Imap
            Try
                If Imap.Connected Then
                    Imap.Close()
                End If
            Catch ex As Exception

            End Try

            Try

                Imap.Connect(TbxServer.Text.Trim)
                Return True

            Catch ex As Exception
                MsgBox(ex.Message)
                Return False
            End Try
        End Using

    End Function
    '#################################### BUTTON TESTE KONTO #####################################
    Private Sub BtnVerbTestKonto_Click(sender As Object, e As EventArgs) Handles BtnVerbTestKonto.Click


        If Not Netzwerkverbindung() Then
            MsgBox(mldgKeinNetzwerk)
            Exit Sub
        End If

        If Kontoverbindung_testen(sender) Then
            ' strMailNutzer still carries its SQL quotes, so the message shows the user name
            ' inside single quotes.
            MsgBox("Die Verbindung zum E-Mail-Konto [" & strMailNutzer & "] wurde erfolgreich hergestellt")
        End If

    End Sub


    ''' <summary>
    ''' Inputs are checked in the order server, user, password. The first missing one gets focus and
    ''' the calling button is re-enabled. The result is True only when the TLS 1.2 connect and the
    ''' login both succeed, and each failure shows its own message.
    ''' </summary>
    Private Function Kontoverbindung_testen(sender As Object) As Boolean

        If strMailServer = "NULL" Then
            MsgBox("Bitte Server eingeben")
            TbxServer.Focus()
            TbxServer.Select()
            sender.enabled = True
            Return False
        End If

        If strMailNutzer = "NULL" Then
            MsgBox("Bitte Nutzer eingeben")
            TbxMailNutzer.Focus()
            TbxMailNutzer.Select()
            sender.enabled = True
            Return False
        End If

        If strMailPasswort = "NULL" Then
            MsgBox("Bitte Passwort eingeben")
            TbxMailPasswort.Focus()
            TbxMailPasswort.Select()
            sender.enabled = True
            Return False
        End If


        Using Imap As New Imap
            Try
                If Imap.Connected Then
                    Imap.Close()
                End If
            Catch ex As Exception

            End Try

            Try

                ' The connection is limited to TLS 1.2 before Connect, so a server that offers
                ' only other protocol versions fails at this step.
                Imap.SSLConfiguration.EnabledSslProtocols = SslProtocols.Tls12
                Imap.Connect(TbxServer.Text.Trim)

            Catch ex As Exception
                MsgBox("Die Verbindung zum Server konnte nicht hergestellt werden. Überprüfen Sie die Eingabe")
                TbxServer.Focus()
                TbxServer.Select()
                Return False
            End Try

            Try
                ' The connection and login use the text box contents, not the quoted fields
                ' checked above.
                Imap.UseBestLogin(TbxMailNutzer.Text.Trim, TbxMailPasswort.Text.Trim)
                Return True

            Catch ex As Exception
                MsgBox("Die Verbindung zum E-Mail-Konto [" & strMailNutzer & "] konnte nicht hergestellt werden")
                Return False
            End Try
        End Using

    End Function

    Private Sub BtnSprachtest_Click(sender As Object, e As EventArgs) Handles BtnSprachtest.Click

        If TbxAlarmtext.Text.Length = 0 Then Exit Sub
        ' lstSprachen being Nothing is taken to mean that no German voice is installed. Otherwise,
        ' the first entry in the list is used.
        If lstSprachen Is Nothing Then
            MsgBox("Die Sprachausgabe der Meldung ist nicht möglich," & vbCrLf & "da keine deutsche Stimme installiert ist!")
        Else

            p_objSynth.SelectVoice(lstSprachen(0).ToString)
            p_objSynth.Volume = 100
            p_objSynth.Rate = 0

            ' Sagt den Text, der sich in der TextBox befindet, mit der ersten verfügbaren Stimme
            ' Funktion ist nicht blockierend.
            p_objSynth.SpeakAsync(TbxAlarmtext.Text.Trim)

            ' This loop spins on the UI thread while the synthesizer reports Speaking, so the
            ' click handler returns only after the announcement has finished.
            Do Until p_objSynth.State <> SynthesizerState.Speaking
            Loop

        End If

    End Sub

    Private Sub TbxAlarmtext_TextChanged(sender As Object, e As EventArgs) Handles TbxAlarmtext.TextChanged

        ' BtnAlarmtext is shown only while the announcement text is non-empty.
        If sender.text.length > 0 Then
            BtnAlarmtext.Show()
            BtnAlarmtext.Enabled = True
        Else
            BtnAlarmtext.Hide()

        End If
    End Sub

End Class
