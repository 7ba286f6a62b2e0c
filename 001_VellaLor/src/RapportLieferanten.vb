Option Compare Text
Imports System.Net.Mail
Imports System.Text
''' <summary>
''' Form that lists one customer's supplier-delivery rows that have not yet been reported, emails
''' them as an HTML table, and records the result. Load reads the rows into the grid. Either send
''' button then stops the watcher process, calls Versenden, restarts the watcher, and marks rows as
''' reported only if Versenden set blVersendet. The form is then disposed.
''' </summary>
Public Class RapportLieferanten

    ReadOnly Kdfilter As String = ""
    ''' <summary>
    ''' Customer number. It is the only filter for the row query, the customer link in both log
    ''' inserts, and the key of the final UPDATE.
    ''' </summary>
    ReadOnly _KdNr As String
    ReadOnly myMenu As New ContextMenuStrip
    ''' <summary>
    ''' View over tblLieferanten and the grid's data source. Versenden reads the grid, not this
    ''' view, so only visible grid columns reach the mail.
    ''' </summary>
    Dim dvLieferanten As DataView
    ReadOnly column As Integer
    ReadOnly row As Integer
    ''' <summary>
    ''' Main recipient. It is shown in the form title and in the confirmation prompt, and it is
    ''' added to the recipients on both send paths.
    ''' </summary>
    ReadOnly _strEmailZieladresse As String

#Region "Variablen"
    ''' <summary>
    ''' Filled once per load with the unreported rows. Versenden takes DA_TUM from its first and
    ''' last rows to build the subject and the period in the log text.
    ''' </summary>
    Dim tblLieferanten As DataTable

    Dim FbDaLieferanten As FirebirdSql.Data.FirebirdClient.FbDataAdapter
    ''' <summary>
    ''' Comma-separated column list for the SELECT. Load must build it before
    ''' DgvLieferanten_Initialize runs, and its order fixes the grid column indices used later
    ''' (DA_TUM = 2, KENNZ = 3, and so on).
    ''' </summary>
    Dim sbFeldnamen As StringBuilder
    ''' <summary>
    ''' Set to True only in Versenden, once no send attempt has failed. Both click handlers test it
    ''' before marking rows, so a cancelled or failed send leaves the rows unreported.
    ''' </summary>
    Dim blVersendet As Boolean

#End Region
    Sub New(KdNr As String, strEmailZieladresse As String)

        InitializeComponent()
        _KdNr = KdNr
        _strEmailZieladresse = strEmailZieladresse
        ' Under VB string comparison a Nothing argument also equals String.Empty, so a missing
        ' address gets the fallback as well.
        If _strEmailZieladresse = String.Empty Then
            'testmail
            _strEmailZieladresse = "bericht@beispiel.example"
        End If
    End Sub

    ''' <summary>
    ''' Sequence: disable the button against a second click, stop the watcher, send, restart the
    ''' watcher, mark rows only on success, then dispose the form.
    ''' </summary>
    Private Sub Btn_Senden_Click(sender As Object, e As EventArgs) Handles btn_Senden.Click
        ' AllowUserToAddRows is off, so no placeholder row exists and a count of zero means the
        ' query returned nothing.
        If DgvLieferanten.Rows.Count = 0 Then
            MsgBox("Der Bericht ist leer und wird nicht versendet!")
        Else
            sender.enabled = False
            Alarmwächter_stoppen()
            Versenden()
            ' The watcher is restarted whether or not the mail went out, including when the user
            ' answered No in Versenden.
            FormStart.Alarmwächter_starten(False)
            ' When blVersendet is False the rows keep RAPORT_DONE = 0, so the SELECT in
            ' DgvLieferanten_Initialize offers them again next time.
            If blVersendet Then Rows_als_gesendet_markieren()
            Dispose()
        End If
    End Sub

    ''' <summary>
    ''' frmAlarmwächter is used as a process. The first block asks it to close its main window and
    ''' kills it when that request cannot be delivered. Errors, such as a process that never started
    ''' or has already exited, are swallowed.
    ''' </summary>
    Private Sub Alarmwächter_stoppen()
        Try
            If frmAlarmwächter.HasExited = False Then
                If frmAlarmwächter.CloseMainWindow = False Then
                    frmAlarmwächter.Kill()
                End If
            End If
        Catch ex As Exception

        End Try
        ' CloseMainWindow returning True only means the close request was posted, so Kill runs
        ' regardless. An exception from an already ended process is ignored.
        Try
            frmAlarmwächter.Kill()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the mail from the grid, asks the user to confirm, sends with one retry, then writes a
    ''' success or failure entry to GUARD_BOOK and CUST_NOTES. Cancelling exits before any logging
    ''' and before Close.
    ''' </summary>
    Private Sub Versenden()
        Dim blnFailedSend As Boolean = False

        Dim mmgMail As New System.Net.Mail.MailMessage
        Dim usrNetCredentials As New System.Net.NetworkCredential
        Dim SmtpClient As New System.Net.Mail.SmtpClient
        Try
            ' The first settings row supplies login name, password, host and port. Any failure
            ' here, such as no row or a non-numeric port, shows the message and returns before
            ' anything is sent or logged.
            usrNetCredentials.UserName = tblSettings.Rows(0)("STG_16").ToString
            usrNetCredentials.Password = tblSettings.Rows(0)("STG_17").ToString
            SmtpClient.Host = tblSettings.Rows(0)("STG_18").ToString
            SmtpClient.Port = tblSettings.Rows(0)("STG_19").ToString
            SmtpClient.UseDefaultCredentials = False
            SmtpClient.Credentials = usrNetCredentials
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        Dim dtmDatumStart As Date = Nothing

        Try
            mmgMail.IsBodyHtml = True

            ' The sender is the login name, so that setting must be a valid address. Otherwise
            ' MailAddress throws and the outer handler shows the error without logging.
            mmgMail.From = New MailAddress(usrNetCredentials.UserName)

            Try
                ' DA_TUM goes through its short date string and back into a Date, which drops the
                ' time of day. First and last mean the order in which the table was filled. An
                ' empty table throws here and falls to the subject fallbacks.
                dtmDatumStart = tblLieferanten.Rows(0)("DA_TUM").ToShortDateString
                Dim dtmDatumEnde As Date = tblLieferanten.Rows(tblLieferanten.Rows.Count - 1)("DA_TUM").ToShortDateString
                ' These two strings feed the log text. If reading the dates fails, they keep the
                ' empty values set in Load.
                strBeginnZeit = dtmDatumStart
                strEndeZeit = dtmDatumEnde
                ' A Date compared with Nothing is compared with its default value. A readable last
                ' date therefore gives the "von … bis …" period subject, and the single-day form
                ' is used only when that comparison finds no end date.
                If dtmDatumEnde <> Nothing Then
                    mmgMail.Subject = "Rapport-Lieferanten für den Zeitraum: " & dtmDatumStart & " bis " & dtmDatumEnde
                Else
                    mmgMail.Subject = "Rapport-Lieferanten für den: " & dtmDatumStart
                End If
            Catch ex As Exception
                Try
                    ' The fallback uses just the start date when only reading the end date failed.
                    ' The innermost catch leaves a bare subject.
                    mmgMail.Subject = "Rapport-Lieferanten für den: " & dtmDatumStart
                Catch ex2 As Exception
                    mmgMail.Subject = "Rapport-Lieferanten"
                End Try
            End Try

            ' Header cells are taken only from visible grid columns. That leaves out ID,
            ' CUSTOMER_NR and the bookkeeping columns hidden in DgvLieferanten_Initialize.
            mmgMail.Body = "<HTML><BODY><TABLE BORDER='4' style='width:100%;background-color:#FFFF00' CELLSPACING='0' CELLPADDING='3'>" & vbCrLf
            ' Überschriften hinzufügen
            Dim strHtmlString As String = "<TR>"
            For Each column As DataGridViewColumn In DgvLieferanten.Columns
                If column.Visible = True Then
                    strHtmlString += "<TH>" & column.HeaderText & "</TH>"
                End If
            Next
            strHtmlString += "</TR>" & vbCrLf
            mmgMail.Body += strHtmlString
            Dim strValue = ""
            ' Fügen Sie Zellen aus dem DataGrid hinzu

            For Each RowAktuell As DataGridViewRow In DgvLieferanten.Rows
                strHtmlString = "<TR>"
                ' The loop runs over every column index and skips invisible cells, so i stays the
                ' real grid index and i = 2 is always the Datum column.
                For i As Integer = 0 To DgvLieferanten.ColumnCount - 1
                    If RowAktuell.Cells(i).Visible Then
                        Try
                            strValue = RowAktuell.Cells(i).Value.ToString
                            ' Each test looks at the untouched cell text, but the replacement is
                            ' applied to the running strValue, so several umlauts in one value are
                            ' all replaced. String.Contains and Replace match case exactly, which
                            ' is why upper and lower case are listed separately. Example: a value
                            ' of "Müller " becomes "Mueller".
                            If RowAktuell.Cells(i).Value.ToString.Trim.Contains("ä") Then
                                strValue = strValue.ToString.Trim.Replace("ä", "ae")
                            End If
                            If RowAktuell.Cells(i).Value.ToString.Trim.Contains("Ä") Then
                                strValue = strValue.ToString.Trim.Replace("Ä", "Ae")
                            End If
                            If RowAktuell.Cells(i).Value.ToString.Trim.Contains("ü") Then
                                strValue = strValue.ToString.Trim.Replace("ü", "ue")
                            End If
                            If RowAktuell.Cells(i).Value.ToString.Trim.Contains("Ü") Then
                                strValue = strValue.ToString.Trim.Replace("Ü", "Ue")
                            End If
                            If RowAktuell.Cells(i).Value.ToString.Trim.Contains("ö") Then
                                strValue = strValue.ToString.Trim.Replace("ö", "oe")
                            End If
                            If RowAktuell.Cells(i).Value.ToString.Trim.Contains("Ö") Then
                                strValue = strValue.ToString.Trim.Replace("Ö", "Oe")
                            End If
                            If RowAktuell.Cells(i).Value.ToString.Trim.Contains("ß") Then
                                strValue = strValue.ToString.Trim.Replace("ß", "ss")
                            End If
                            ' Only the Datum column (index 2) passes through Format. Any exception
                            ' in this block leaves strValue as already computed, and the cell is
                            ' still written below.
                            If i = 2 Then strValue = Format(strValue, "short date").ToString
                        Catch ex As Exception
                        End Try
                        ' Every branch HTML-encodes the transliterated text. Only column 3
                        ' (Kennzeichen) gets a 55% width; every other index gets 15%.
                        Select Case i
                            Case 2
                                strHtmlString += "<TD style='width:15%;background-color:#00FFFF'>&nbsp;&nbsp;" & System.Net.WebUtility.HtmlEncode(strValue) & "&nbsp;&nbsp;</TD>"
                            Case 3
                                strHtmlString += "<TD style='width:55%;background-color:#00FFFF'>&nbsp;&nbsp;" & System.Net.WebUtility.HtmlEncode(strValue) & "&nbsp;&nbsp;</TD>"
                            Case 4
                                strHtmlString += "<TD style='width:15%;background-color:#00FFFF'>&nbsp;&nbsp;" & System.Net.WebUtility.HtmlEncode(strValue) & "&nbsp;&nbsp;</TD>"
                            Case 5
                                strHtmlString += "<TD style='width:15%;background-color:#00FFFF'>&nbsp;&nbsp;" & System.Net.WebUtility.HtmlEncode(strValue) & "&nbsp;&nbsp;</TD>"
                            Case Else
                                strHtmlString += "<TD style='width:15%;background-color:#00FFFF'>&nbsp;&nbsp;" & System.Net.WebUtility.HtmlEncode(strValue) & "&nbsp;&nbsp;</TD>"
                        End Select

                    End If
                Next
                strHtmlString += "</TR>" & vbCrLf
                mmgMail.Body += strHtmlString
            Next

            mmgMail.Body += "</TABLE></BODY></HTML>"

            ' Fixed signature block added after the table markup. It contains no report data.
            mmgMail.Body += "<p style='font-family:impact; font-size:26px; color:Black'> </p>"
            mmgMail.Body += "<p style='font-family:impact; font-size:22px; color:Black'>Leitstelle</p>"
            mmgMail.Body += "<p style='font-family:impact; font-size:26px; color:Black'> </p>"
            mmgMail.Body += "<p style='font-family:impact; font-size:32px; color:Black'>Musterwache GmbH</p>"
            mmgMail.Body += "<p style='font-family:impact; font-size:26px; color:Black'> </p>"
            mmgMail.Body += "<p style='font-family:Arial,sans-serif; font-size:14px; color:black'>Musterstr. 1</p>"
            mmgMail.Body += "<p style='font-family:Arial,sans-serif; font-size:14px; color:black'>12345 Musterstadt</p>"
            mmgMail.Body += "<p style='font-family:Arial,sans-serif; font-size:14px; color:black'>Mobil: 0170 / 0000000</p>"
            mmgMail.Body += "<p style='font-family:Arial,sans-serif; font-size:14px; color:black'>Tel.: 01234 / 00 00 0</p>"
            mmgMail.Body += "<p style='font-family:Arial,sans-serif; font-size:14px; color:black'>Fax: 01234 / 0 00 00</p>"
            mmgMail.Body += "<p style='font-family:Arial,sans-serif; font-size:14px; color:black'>e-mail: <a href='mailto:notruf@musterwache.example'>notruf@musterwache.example</a></p>"
            mmgMail.Body += "<p style='font-family:Arial,sans-serif; font-size:14px; color:black'>Internet: <a href='http://www.musterwache.example'>www.musterwache.example</a></p>"
            mmgMail.Body += "<p style='font-family:impact; font-size:26px; color:Black'> </p>"
            mmgMail.Body += "<p style='font-family:impact; font-size:26px; color:Black'> </p>"
            mmgMail.Body += "<p style='font-family:impact; font-size:26px; color:Black'> </p>"
            mmgMail.Body += "<p style='font-family:Arial,sans-serif; font-size:18px; color:violet'>Software entwickelt durch <a href='http://www.softwarehaus.example/'>www.softwarehaus.example</a></p>"


            mmgMail.BodyEncoding = System.Text.Encoding.UTF8
            ' The Disposition-Notification-To header asks the receiving client to send a read
            ' receipt to the sender's own address, written in angle brackets.
            Dim strEmpfangsbestätigung As String = "<" & usrNetCredentials.UserName & ">"
            mmgMail.Headers.Add("Disposition-Notification-To", strEmpfangsbestätigung)

            ' Load resets lstEmails to Nothing, so this single-recipient path is taken unless the
            ' list is set before Versenden runs.
            If lstEmails Is Nothing Then
                TopMost = False
                Try
                    ' Answering No returns at once: nothing is sent or logged, blVersendet stays
                    ' False, and Close is skipped, although the caller still disposes the form.
                    If MessageBox.Show("Der Rapport-Lieferanten wurde erstellt!" & vbCrLf & vbCrLf & "Soll jetzt an" & vbCrLf & "[" & _strEmailZieladresse & "]" & vbCrLf & "versendet werden?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly, False) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try
                mmgMail.To.Add(_strEmailZieladresse)
                ' Sends over SSL and, on any exception, retries once with the same settings. Only
                ' a second failure sets blnFailedSend, which selects the failure log below.
                Try
                    SmtpClient.EnableSsl = True
                    SmtpClient.Send(mmgMail)
                    MessageBox.Show("Rapport-Lieferanten wurde erfolgreich versendet", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    Try
                        SmtpClient.EnableSsl = True
                        SmtpClient.Send(mmgMail)
                        MessageBox.Show("Rapport-Lieferanten wurde erfolgreich versendet", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Catch ex2 As Exception
                        blnFailedSend = True
                    End Try
                End Try
            Else
                Dim strEmpfängerAdresseAnzeige As String = ""
                sb = New StringBuilder
                ' Every list entry is tried as a recipient. Entries that MailAddressCollection
                ' rejects are skipped silently and left out of the display text.
                If lstEmails.Count > 0 Then
                    For i As Integer = 0 To lstEmails.Count - 1
                        Try
                            mmgMail.To.Add(lstEmails.Item(i).ToString)
                            sb.Append(lstEmails.Item(i).ToString & "," & vbCrLf)
                        Catch ex As Exception

                        End Try
                    Next
                    ' The main address is appended after the list entries.
                    mmgMail.To.Add(_strEmailZieladresse)
                    sb.Append(_strEmailZieladresse & "," & vbCrLf)

                    ' Daten an allen mails versenden
                    TopMost = False
                    Try
                        ' Each entry in sb ends with a comma and CRLF (3 characters). Trim removes
                        ' only the final CRLF, and Substring uses the untrimmed length minus 3,
                        ' which also drops the last comma. Example: "a,CRLF b,CRLF" has 8
                        ' characters, trims to 6, and Substring(0, 5) gives "a,CRLF b".
                        strEmpfängerAdresseAnzeige = sb.ToString.Trim.Substring(0, sb.ToString.Length - 3)
                        If MessageBox.Show("Der Rapport-Lieferanten wurde erstellt!" & vbCrLf & vbCrLf & "Soll jetzt an" & vbCrLf & "[" & strEmpfängerAdresseAnzeige & "]" & vbCrLf & "versendet werden?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly, False) = Windows.Forms.DialogResult.No Then
                            ' Cancelling clears the list so that a later call starts again on the
                            ' single-recipient path.
                            lstEmails = Nothing
                            Exit Sub
                        End If
                    Catch ex As Exception

                    End Try
                    Try
                        ' Same single retry as on the single-recipient path.
                        SmtpClient.EnableSsl = True
                        SmtpClient.Send(mmgMail)
                        MessageBox.Show("Rapport-Lieferanten wurde erfolgreich versendet", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Catch ex As Exception
                        Try
                            SmtpClient.EnableSsl = True
                            SmtpClient.Send(mmgMail)
                            MessageBox.Show("Rapport-Lieferanten wurde erfolgreich versendet", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Catch ex2 As Exception
                            blnFailedSend = True
                        End Try
                    End Try
                End If
            End If

            ' On success blVersendet is set and the same text, including the date period, goes
            ' into both GUARD_BOOK and CUST_NOTES. Timestamps are built into the SQL as dd.MM.yyyy
            ' HH:mm text; user, text and customer are passed as parameters.
            If blnFailedSend = False Then
                blVersendet = True
                'guard book
                sql = "INSERT INTO GUARD_BOOK (ZEIT,DISPONENT,TEXT,ANLASS,KD_RELATION,PROCESSED_BY,PROCESSED_AT) VALUES ('" & Now.ToString("dd.MM.yyyy HH:mm") & "',@Disponent,@Text,NULL,@KdNr,@Bearbeiter,'" & Now.ToString("dd.MM.yyyy HH:mm") & "')"

                ' sql, Fbcmd and FbCn are shared with other methods and are overwritten for each
                ' statement. A failed insert is ignored and does not change blVersendet.
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Fbcmd.Parameters.AddWithValue("@Disponent", strAngemeldeterNutzer)
                Fbcmd.Parameters.AddWithValue("@Text", "Rapport-Lieferanten erfolgreich versendet (" & strBeginnZeit & "-" & strEndeZeit & ")")
                Fbcmd.Parameters.AddWithValue("@KdNr", _KdNr)
                Fbcmd.Parameters.AddWithValue("@Bearbeiter", strAngemeldeterNutzer)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                'Kunden-Info-Text einfügen
                sql = "INSERT INTO CUST_NOTES (CUSTOMER_NR,TXT_INPUT_AT,MSG_TXT,DISPONENT,PROCESSED_BY,PROCESSED_AT) VALUES (@KdNr,'" & Now.ToString("dd.MM.yyyy HH:mm") & "',@Text,@Disponent,@Bearbeiter,'" & Now.ToString("dd.MM.yyyy HH:mm") & "')"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Fbcmd.Parameters.AddWithValue("@KdNr", _KdNr)
                Fbcmd.Parameters.AddWithValue("@Text", "Rapport-Lieferanten erfolgreich versendet (" & strBeginnZeit & "-" & strEndeZeit & ")")
                Fbcmd.Parameters.AddWithValue("@Disponent", strAngemeldeterNutzer)
                Fbcmd.Parameters.AddWithValue("@Bearbeiter", strAngemeldeterNutzer)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try

            Else
                'guard book
                sql = "INSERT INTO GUARD_BOOK (ZEIT,DISPONENT,TEXT,ANLASS,KD_RELATION,PROCESSED_BY,PROCESSED_AT) VALUES ('" & Now.ToString("dd.MM.yyyy HH:mm") & "',@Disponent,@Text,NULL,@KdNr,@Bearbeiter,'" & Now.ToString("dd.MM.yyyy HH:mm") & "')"

                ' Failure entry with the same structure as the success entry, written after both
                ' send attempts failed.
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Fbcmd.Parameters.AddWithValue("@Disponent", strAngemeldeterNutzer)
                Fbcmd.Parameters.AddWithValue("@Text", "Rapport-Lieferanten konnte wegen Sendefehler nicht versendet werden (" & strBeginnZeit & "-" & strEndeZeit & ")")
                Fbcmd.Parameters.AddWithValue("@KdNr", _KdNr)
                Fbcmd.Parameters.AddWithValue("@Bearbeiter", strAngemeldeterNutzer)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                sql = "INSERT INTO CUST_NOTES (CUSTOMER_NR,TXT_INPUT_AT,MSG_TXT,DISPONENT,PROCESSED_BY,PROCESSED_AT) VALUES (@KdNr,'" & Now.ToString("dd.MM.yyyy HH:mm") & "',@Text,@Disponent,@Bearbeiter,'" & Now.ToString("dd.MM.yyyy HH:mm") & "')"

                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Fbcmd.Parameters.AddWithValue("@KdNr", _KdNr)
                Fbcmd.Parameters.AddWithValue("@Text", "Rapport-Lieferanten konnte wegen Sendefehler nicht versendet werden (" & strBeginnZeit & "-" & strEndeZeit & ")")
                Fbcmd.Parameters.AddWithValue("@Disponent", strAngemeldeterNutzer)
                Fbcmd.Parameters.AddWithValue("@Bearbeiter", strAngemeldeterNutzer)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            End If


        Catch ex As Exception
            ' Catches anything not handled above, such as a bad sender address, and shows the
            ' error number, message and stack trace.
            MessageBox.Show(Err.Number & ex.Message & ex.StackTrace.ToString)
        End Try
        ' The shared StringBuilder is released and the form closed. Both are reached only when the
        ' user did not cancel.
        sb = Nothing
        Close()
    End Sub


    ''' <summary>
    ''' Prepares the form: column list, grid, empty period strings, window title, and the extra
    ''' address list that decides whether the list button is usable.
    ''' </summary>
    Private Sub RapportLieferanten_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        sbFeldnamen = New StringBuilder
        ' The order of these names fixes the grid column indices that DgvLieferanten_Initialize
        ' and Versenden rely on.
        sbFeldnamen.Append("ID,")
        sbFeldnamen.Append("CUSTOMER_NR,")
        sbFeldnamen.Append("DA_TUM,")
        sbFeldnamen.Append("KENNZ,")
        sbFeldnamen.Append("MATERIAL,")
        sbFeldnamen.Append("LAUFZ,")
        sbFeldnamen.Append("FA,")
        sbFeldnamen.Append("MA_FA,")
        sbFeldnamen.Append("ANLFG,")
        sbFeldnamen.Append("ABHLG,")
        sbFeldnamen.Append("EIN,")
        sbFeldnamen.Append("AUS,")
        sbFeldnamen.Append("OBJ_VERLASSEN,")
        sbFeldnamen.Append("RAPORT_DONE,")
        sbFeldnamen.Append("RAPORT_DONE_BY,")
        sbFeldnamen.Append("RAPORT_DONE_AT,")
        sbFeldnamen.Append("PROCESSED_BY,")
        sbFeldnamen.Append("PROCESSED_AT")

        DgvLieferanten_Initialize()

        strBeginnZeit = ""
        strEndeZeit = ""

        Text = "Rapport-Lieferanten an " & _strEmailZieladresse.ToString
        ' The list button is enabled only when this customer has at least one extra address row.
        TblCUST_Zusatz_Emails_laden(_KdNr)
        If tblCUST_Zusatz_Emails.Rows.Count > 0 Then
            btn_Senden_Liste.Enabled = True
        Else
            btn_Senden_Liste.Enabled = False
        End If

        lstEmails = Nothing

    End Sub

    ''' <summary>
    ''' Loads only rows with RAPORT_DONE = 0 for the customer. If Fill fails, the table has no
    ''' columns, the Columns(0) access throws, and the catch skips the rest of the grid setup.
    ''' </summary>
    Private Sub DgvLieferanten_Initialize()

        tblLieferanten = New DataTable

        sql = "SELECT " & sbFeldnamen.ToString & " FROM CUST_OBJ_LIEFER WHERE CUSTOMER_NR = @KdNr AND RAPORT_DONE = 0"

        FbDaLieferanten = New FirebirdSql.Data.FirebirdClient.FbDataAdapter(sql, FbCn)
        FbDaLieferanten.SelectCommand.Parameters.AddWithValue("@KdNr", _KdNr)

        Try
            FbDaLieferanten.Fill(tblLieferanten)
        Catch ex As Exception

        End Try

        dvLieferanten = New DataView(tblLieferanten)

        With DgvLieferanten
            Try
                .DataSource = dvLieferanten
                .BorderStyle = BorderStyle.Fixed3D
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToOrderColumns = False
                .RowsDefaultCellStyle.BackColor = Color.Bisque
                .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
                .RowsDefaultCellStyle.SelectionBackColor = Color.Red
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .MultiSelect = False
                .RowHeadersVisible = False
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                .CellBorderStyle = DataGridViewCellBorderStyle.Sunken
                ' Indices follow sbFeldnamen: 0 ID and 1 CUSTOMER_NR are hidden, 2 to 12 are shown
                ' with German headers, and the bookkeeping columns from 13 on are hidden.
                .Columns(0).Visible = False
                .Columns(1).Visible = False
                .Columns(2).Visible = True
                .Columns(2).HeaderText = "Datum"
                .Columns(3).Visible = True
                .Columns(3).HeaderText = "Kennzeichen"
                .Columns(4).Visible = True
                .Columns(4).HeaderText = "Fz-Art"
                .Columns(5).Visible = True
                .Columns(5).HeaderText = "Laufzettel-Nr."
                .Columns(6).Visible = True
                .Columns(6).HeaderText = "Firma"
                .Columns(7).Visible = True
                .Columns(7).HeaderText = "MA Firma"
                .Columns(8).Visible = True
                .Columns(8).HeaderText = "Anlieferung"
                .Columns(9).Visible = True
                .Columns(9).HeaderText = "Abholung"
                .Columns(10).Visible = True
                .Columns(10).HeaderText = "Einfahrt"
                .Columns(11).Visible = True
                .Columns(11).HeaderText = "Ausfahrt"
                .Columns(12).Visible = True
                .Columns(12).HeaderText = "Objekt verlassen"

                For i = 13 To .Columns.Count - 1
                    .Columns(i).Visible = False
                Next
                .ClearSelection()
            Catch ex As Exception

            End Try
        End With

    End Sub


    ''' <summary>
    ''' Opens the address-list dialog modally on the extra addresses. Unless it reports Abbruch,
    ''' this runs the same sequence as the single send button.
    ''' </summary>
    Private Sub Btn_Senden_Liste_Click(sender As Object, e As EventArgs) Handles btn_Senden_Liste.Click
        If DgvLieferanten.Rows.Count = 0 Then
            MsgBox("Der Bericht ist leer und wird nicht versendet!")
        Else
            Dim frm As New RapportListe(tblCUST_Zusatz_Emails) With {
                .TopMost = True
            }
            frm.ShowDialog()
            If frm.Abbruch Then Exit Sub
            sender.enabled = False
            Alarmwächter_stoppen()
            Versenden()
            FormStart.Alarmwächter_starten(False)
            If blVersendet Then Rows_als_gesendet_markieren()
            Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Marks only rows with OBJ_VERLASSEN = 1. Sent rows whose object was not yet left stay
    ''' unreported and appear in the next report again. The timestamp is Now as text in the current
    ''' culture.
    ''' </summary>
    Private Sub Rows_als_gesendet_markieren()
        sql = "UPDATE CUST_OBJ_LIEFER SET RAPORT_DONE = 1, RAPORT_DONE_BY = @Nutzer, RAPORT_DONE_AT = '" & Now & "' WHERE (CUSTOMER_NR = @KdNr) AND (RAPORT_DONE = 0) AND (OBJ_VERLASSEN = 1)"

        Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@Nutzer", strAngemeldeterNutzer)
        Fbcmd.Parameters.AddWithValue("@KdNr", _KdNr)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub RapportLieferanten_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        HintergrundFarbe_anpassen(Me)
    End Sub

#Region "Variablen"
    ''' <summary>
    ''' Period strings for the log text. They are reset in Load and set in Versenden from the first
    ''' and last DA_TUM.
    ''' </summary>
    Dim strBeginnZeit As String
    Dim strEndeZeit As String

#End Region
End Class
