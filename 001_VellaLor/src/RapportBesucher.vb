' Builds and emails a visitor report for one customer from the Firebird table CUST_OBJ_BESUCH,
' covering only entries not yet reported. Load fills tblBesucher through FbDaBesucher, binds it to
' the grid through dvBesucher and enables the list button only if the customer has extra
' addresses. Either send button stops the alarm watcher process, calls Versenden, restarts the
' watcher, flags the rows when blVersendet is set and disposes the form. Versenden renders the
' visible grid cells as an HTML table, sends it over SMTP using settings row 0, and logs the
' outcome with the shared sql and Fbcmd variables. strBeginnZeit and strEndeZeit carry the report
' period from the subject into the log text.
Option Compare Text

Imports System.ComponentModel
Imports System.Security
Imports System.Xml.Serialization
Imports System.Net
Imports System.Net.Mail
Imports System.Threading.Thread
Imports FirebirdSql.Data.FirebirdClient

Public Class RapportBesucher
    ''' <summary>
    ''' View over tblBesucher that the grid is bound to. Nothing filters it, so the grid's row count
    ''' equals the table's row count.
    ''' </summary>
    Private dvBesucher As DataView
    Private ReadOnly Kdfilter As String = ""
    Private ReadOnly _KdNr As String
    Private ReadOnly myMenu As New ContextMenuStrip
    Private ReadOnly column, row As Integer
    ''' <summary>
    ''' Recipient for the single-address path, and always added last in the list path.
    ''' </summary>
    Private ReadOnly _strEmailZieladresse As String
    ''' <summary>
    ''' Reset to "" on Load and set from the first and last visit dates in Versenden. If reading the
    ''' dates throws, they stay "" in the log text.
    ''' </summary>
    Private strBeginnZeit, strEndeZeit As String
    ''' <summary>
    ''' Set only by Versenden when no send failure was recorded. Both click handlers read it to
    ''' decide whether to flag the rows.
    ''' </summary>
    Private blVersendet As Boolean
    Private tblBesucher As DataTable
    Private FbDaBesucher As FbDataAdapter

    Public Sub New(ByVal KdNr As String, ByVal strEmailZieladresse As String)
        ' Dieser Aufruf ist für Windows Forms-Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem Aufruf von InitializeComponent() hinzu.
        _KdNr = KdNr
        ' In VB string comparison Nothing equals String.Empty, so a Nothing argument also gets the
        ' default address.
        _strEmailZieladresse = strEmailZieladresse
        If _strEmailZieladresse = String.Empty Then
            _strEmailZieladresse = "rapport@softwarehaus.example"
        End If
    End Sub

    ''' <summary>
    ''' The order matters. The alarm watcher is stopped before sending and restarted afterwards,
    ''' then the reported rows are flagged if the report went out, and the form is disposed.
    ''' </summary>
    Private Sub Btn_Senden_Click(sender As Object, e As EventArgs) Handles btn_Senden.Click
        ' AllowUserToAddRows is False, so there is no placeholder row and 0 means no unreported
        ' visits were loaded.
        If DgvBesucher.Rows.Count = 0 Then
            MsgBox("Der Bericht ist leer und wird nicht versendet!")
            Exit Sub
        End If
        ' Late-bound call on the Object sender. It disables the clicked button so a second click
        ' cannot start another send.
        sender.enabled = False
        Alarmwächter_stoppen()
        Versenden()
        ' Runs however Versenden returned (sent, declined, failed or settings error), so the
        ' watcher is always restarted.
        FormStart.Alarmwächter_starten(False)
        If blVersendet Then Rows_als_gesendet_markieren()
        ' Versenden already calls Close on most paths. Dispose also ends the form on the paths
        ' where Versenden leaves early, such as a declined question or unreadable SMTP settings.
        Dispose()
    End Sub

    'Alarmwächter beenden um den Rapport zu versenden zu können
    Private Sub Alarmwächter_stoppen()
        ' frmAlarmwächter is used as a Process. It first gets a polite close request and is killed
        ' if that request cannot be delivered. Exceptions are swallowed, so a Nothing or
        ' already-ended process does not block the report.
        Try
            If frmAlarmwächter.HasExited = False Then
                If frmAlarmwächter.CloseMainWindow() = False Then
                    frmAlarmwächter.Kill()
                End If
            End If
        Catch ex As Exception
        End Try
        ' CloseMainWindow only posts the request and does not wait. The unconditional Kill makes
        ' sure the process is gone even if it ignored the request.
        Try
            frmAlarmwächter.Kill()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the HTML report from the visible grid cells, asks for confirmation and sends it.
    ''' Sending is tried twice, both times with SSL. The outcome is written to
    ''' GUARD_BOOK and CUST_NOTES, and the form is then closed.
    ''' </summary>
    Private Sub Versenden()
        Dim blEmailFail As Boolean = False
        'Die SMTP-Einstellungen holen
        Dim strBodyMail As String

        Dim message As New MailMessage()
        Dim userInfo As New NetworkCredential
        Dim smtpClient As New SmtpClient
        Try
            'SMTP Daten übertragen
            userInfo.UserName = tblSettings.Rows(0)("STG_16").ToString
            userInfo.Password = tblSettings.Rows(0)("STG_17").ToString
            smtpClient.Host = tblSettings.Rows(0)("STG_18").ToString
            smtpClient.Port = CInt(tblSettings.Rows(0)("STG_19").ToString)
            ' UseDefaultCredentials is set before Credentials because setting it afterwards would
            ' replace the assigned credentials.
            smtpClient.UseDefaultCredentials = False
            smtpClient.Credentials = userInfo
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        ' Nothing for a Date is Date.MinValue. The subject fallback prints this value if the start
        ' date cannot be read.
        Dim DatumStart As Date = Nothing
        Dim DatumEnde As Date
        Dim strCellTxt As String
        Try
            message.IsBodyHtml = True
            message.From = New MailAddress(userInfo.UserName)

            Try
                ' The late-bound ToShortDateString result is converted back into a Date, which
                ' drops the time of day.
                DatumStart = tblBesucher.Rows(0).Item("DA_TUM").ToShortDateString
                ' The row count comes from the grid but indexes tblBesucher, so the end date comes
                ' from the last row in fetch order. It does not follow the grid's display order
                ' after sorting.
                DatumEnde = tblBesucher.Rows(DgvBesucher.Rows.Count - 1).Item("DA_TUM").ToShortDateString
                strBeginnZeit = DatumStart
                strEndeZeit = DatumEnde
                ' DatumEnde is compared with Date.MinValue. With a single visit both dates are
                ' equal, and the subject still uses the "Zeitraum ... bis ..." form.
                If DatumEnde <> Nothing Then
                    message.Subject = "Rapport-Besucher für den Zeitraum: " & DatumStart & " bis " & DatumEnde
                Else
                    message.Subject = "Rapport-Besucher" & " für den: " & DatumStart
                End If
            Catch ex As Exception
                Try
                    message.Subject = "Rapport-Besucher" & " für den: " & DatumStart
                Catch
                    message.Subject = "Rapport-Besucher"
                End Try

            End Try
            message.Body = "<HTML><BODY><TABLE BORDER='4' style='width:100%;background-color:#FFFF00' CELLSPACING='0' CELLPADDING='3'>" & vbNewLine

            'Die Protokollüberschrift
            strBodyMail = "<TR>"
            ' The header takes only visible columns, using the same test as the cell loop below,
            ' so header and data cells stay aligned.
            For Each Dgv As DataGridViewColumn In DgvBesucher.Columns
                If Dgv.Visible = True Then
                    strBodyMail = strBodyMail & "<TH>" & Dgv.HeaderText & "</TH>"
                End If
            Next
            strBodyMail = strBodyMail & "</TR>" & vbNewLine
            message.Body += strBodyMail

            strCellTxt = ""
            For Each row As DataGridViewRow In DgvBesucher.Rows
                strBodyMail = "<TR>"
                ' The loop goes by index so that the Select Case below can style cells by column
                ' position.
                For index As Integer = 0 To DgvBesucher.ColumnCount - 1 Step 1
                    If row.Cells(index).Visible = True Then
                        Try
                            strCellTxt = row.Cells(index).Value.ToString
                            ' Each check tests the original value, but each replacement works on
                            ' strCellTxt, so the replacements combine. For example, "Größe"
                            ' becomes "Groeße" and then "Groesse". String.Contains compares
                            ' ordinally, so Option Compare Text does not merge ä and Ä.
                            If row.Cells(index).Value.ToString.Trim.Contains("ä") Then strCellTxt = strCellTxt.ToString.Trim.Replace("ä", "ae")
                            If row.Cells(index).Value.ToString.Trim.Contains("Ä") Then strCellTxt = strCellTxt.ToString.Trim.Replace("Ä", "Ae")
                            If row.Cells(index).Value.ToString.Trim.Contains("ü") Then strCellTxt = strCellTxt.ToString.Trim.Replace("ü", "ue")
                            If row.Cells(index).Value.ToString.Trim.Contains("Ü") Then strCellTxt = strCellTxt.ToString.Trim.Replace("Ü", "Ue")
                            If row.Cells(index).Value.ToString.Trim.Contains("ö") Then strCellTxt = strCellTxt.ToString.Trim.Replace("ö", "oe")
                            If row.Cells(index).Value.ToString.Trim.Contains("Ö") Then strCellTxt = strCellTxt.ToString.Trim.Replace("Ö", "Oe")
                            If row.Cells(index).Value.ToString.Trim.Contains("ß") Then strCellTxt = strCellTxt.ToString.Trim.Replace("ß", "ss")
                            ' Column 2 is the Datum column. Its text goes through VB's Format with
                            ' the named short date format.
                            If index = 2 Then
                                strCellTxt = Format((strCellTxt), "short date").ToString
                            End If
                        Catch ex As Exception
                        End Try
                        ' The cases differ only in width: Name gets 55% and every other visible
                        ' column gets 15%, all with the same background. The indexes must match
                        ' the column layout set in DgvBesucher_Initialize.
                        Select Case index
                            Case 2 'Datum
                                strBodyMail = strBodyMail & "<TD style='width:15%;background-color:#00FFFF'>" & "&nbsp;&nbsp;" & strCellTxt & "&nbsp;&nbsp;" & "</TD>"
                            Case 3 'Name
                                strBodyMail = strBodyMail & "<TD style='width:55%;background-color:#00FFFF'>" & "&nbsp;&nbsp;" & strCellTxt & "&nbsp;&nbsp;" & "</TD>"
                            Case 4 'Firma
                                strBodyMail = strBodyMail & "<TD style='width:15%;background-color:#00FFFF'>" & "&nbsp;&nbsp;" & strCellTxt & "&nbsp;&nbsp;" & "</TD>"
                            Case 5 'Ausweis-Nr.
                                strBodyMail = strBodyMail & "<TD style='width:15%;background-color:#00FFFF'>" & "&nbsp;&nbsp;" & strCellTxt & "&nbsp;&nbsp;" & "</TD>"
                            Case Else
                                strBodyMail = strBodyMail & "<TD style='width:15%;background-color:#00FFFF'>" & "&nbsp;&nbsp;" & strCellTxt & "&nbsp;&nbsp;" & "</TD>"
                        End Select
                    End If
                Next
                strBodyMail = strBodyMail & "</TR>" & vbNewLine
                message.Body += strBodyMail
            Next

            message.Body += "</TABLE></BODY></HTML>"
            ' The signature paragraphs follow the closing HTML tag. The paragraphs holding a
            ' single space act as vertical spacing.
            message.Body += "<p style='font-family:impact; font-size:26px; color:Black'>" & " " & "</p>"
            message.Body += "<p style='font-family:impact; font-size:22px; color:Black'>Leitstelle</p>"
            message.Body += "<p style='font-family:impact; font-size:26px; color:Black'>" & " " & "</p>"
            message.Body += "<p style='font-family:impact; font-size:32px; color:Black'>Beispiel Wachdienst</p>"
            message.Body += "<p style='font-family:impact; font-size:26px; color:Black'>" & " " & "</p>"
            message.Body += "<p style='font-family:Arial,sans-serif; font-size:14px; color:black'>" & "Musterweg 1" & "</p>"
            message.Body += "<p style='font-family:Arial,sans-serif; font-size:14px; color:black'>" & "12345 Musterstadt" & "</p>"
            message.Body += "<p style='font-family:Arial,sans-serif; font-size:14px; color:black'>" & "Mobil: 0170 / 0000000" & "</p>"
            message.Body += "<p style='font-family:Arial,sans-serif; font-size:14px; color:black'>" & "Tel.: 01234 / 00 00 0" & "</p>"
            message.Body += "<p style='font-family:Arial,sans-serif; font-size:14px; color:black'>" & "Fax: 01234 / 0 00 00" & "</p>"
            message.Body += "<p style='font-family:Arial,sans-serif; font-size:14px; color:black'>" & "e-mail: <a href='mailto:notruf@wachdienst.example'>notruf@wachdienst.example</a></p>"
            message.Body += "<p style='font-family:Arial,sans-serif; font-size:14px; color:black'>" & "Internet: <a href='http://www.wachdienst.example'>www.wachdienst.example</a></p>"
            message.Body += "<p style='font-family:impact; font-size:26px; color:Black'>" & " " & "</p>"
            message.Body += "<p style='font-family:impact; font-size:26px; color:Black'>" & " " & "</p>"
            message.Body += "<p style='font-family:impact; font-size:26px; color:Black'>" & " " & "</p>"
            message.Body += "<p style='font-family:Arial,sans-serif; font-size:18px; color:violet'>" & "Software entwickelt durch <a href='http://www.softwarehaus.example/'>www.softwarehaus.example</a></p>"

            ' UTF-8 body encoding still applies to any characters that the umlaut replacement did
            ' not cover, including header texts.
            message.BodyEncoding = System.Text.Encoding.UTF8
            Dim strAbsenderFür_Disposition As String = "<" & userInfo.UserName & ">"
            ' Asks the receiving client for a read receipt sent back to the SMTP user address,
            ' written in angle brackets.
            message.Headers.Add("Disposition-Notification-To", strAbsenderFür_Disposition)
            ' Load resets lstEmails to Nothing. Unless it has been assigned since, only the single
            ' target address is used.
            If lstEmails Is Nothing Then
                ' TopMost is cleared so this form does not stay above the confirmation box.
                TopMost = False
                Try
                    If MessageBox.Show("Der Rapport-Besucher wurde erstellt!" & vbNewLine & vbNewLine & "Soll jetzt an" & vbNewLine & "[" & _strEmailZieladresse & "]" & vbNewLine & "versendet werden?",
                                       "",
                                       MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                                       MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly) = DialogResult.No Then
                        ' A "No" leaves without logging or closing. blVersendet stays False, so
                        ' the handler flags nothing and only disposes.
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                message.To.Add(_strEmailZieladresse)
                Try
                    ' Any exception leads to one retry. Only if that also fails is the send
                    ' recorded as failed below.
                    smtpClient.EnableSsl = True
                    smtpClient.Send(message)
                    MessageBox.Show("Rapport-Besucher wurde erfolgreich versendet", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch boehserFehler As Exception
                    Try
                        smtpClient.EnableSsl = True
                        smtpClient.Send(message)
                        MessageBox.Show("Rapport-Besucher wurde erfolgreich versendet", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Catch sslFehler As Exception
                        blEmailFail = True
                    End Try
                End Try
            Else
                Dim strEmpfängerAdresseAnzeige As String = ""
                ' The shared StringBuilder collects the addresses for the confirmation text. It is
                ' set to Nothing again at the end of Versenden.
                sb = New System.Text.StringBuilder
                If lstEmails.Count > 0 Then
                    For i As Integer = 0 To lstEmails.Count - 1 Step 1
                        ' An address that MailAddress rejects throws here. It is skipped and left
                        ' out of both the recipients and the confirmation text.
                        Try
                            message.To.Add(lstEmails.Item(i).ToString)
                            sb.Append(lstEmails.Item(i).ToString & "," & vbNewLine)
                        Catch
                        End Try
                    Next
                    message.To.Add(_strEmailZieladresse)
                    sb.Append(_strEmailZieladresse & "," & vbNewLine)
                    TopMost = False
                    Try
                        ' Each entry ends with "," plus a two-character new line. For "a,CRLF" the
                        ' untrimmed length is 4, trimming gives "a,", and Substring(0, 1) yields
                        ' "a", which drops the trailing comma.
                        strEmpfängerAdresseAnzeige = sb.ToString.Trim.Substring(0, sb.ToString.Length - 3)
                        If MessageBox.Show("Der Rapport-Besucher wurde erstellt!" & vbNewLine & vbNewLine & "Soll jetzt an" & vbNewLine & "[" & strEmpfängerAdresseAnzeige & "]" & vbNewLine & "versendet werden?",
                                           "",
                                           MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                                           MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly) = DialogResult.No Then
                            ' Clearing the list on "No" means a later call falls back to the
                            ' single-address path unless the list is set again.
                            lstEmails = Nothing
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                    Try
                        smtpClient.EnableSsl = True
                        smtpClient.Send(message)
                        MessageBox.Show("Rapport-Besucher wurde erfolgreich versendet", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Catch boehserFehler As Exception
                        Try
                            smtpClient.EnableSsl = True
                            smtpClient.Send(message)
                            MessageBox.Show("Rapport-Besucher wurde erfolgreich versendet", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Catch sslFehler As Exception
                            blEmailFail = True
                        End Try
                    End Try
                End If
            End If

            If blEmailFail = False Then
                blVersendet = True
                ' The timestamp is written as a dd.MM.yyyy HH:mm literal and ANLASS stays NULL.
                ' User and customer values go in as parameters.
                sql = "INSERT INTO GUARD_BOOK (ZEIT,DISPONENT,TEXT,ANLASS,KD_RELATION,PROCESSED_BY,PROCESSED_AT) VALUES (" &
                    "'" & DateTime.Now.ToString("dd.MM.yyyy HH:mm") & "'" &
                    ",@Disponent" &
                    ",'" & "Rapport-Besucher erfolgreich versendet (" & strBeginnZeit & "-" & strEndeZeit & ")" & "'" &
                    "," & "NULL" &
                    ",@KdNr" &
                    ",@Bearbeiter" &
                    ",'" & DateTime.Now.ToString("dd.MM.yyyy HH:mm") & "'" &
                    ")"
                Fbcmd = New FbCommand(sql, FbCn)
                Fbcmd.Parameters.AddWithValue("@Disponent", strAngemeldeterNutzer)
                Fbcmd.Parameters.AddWithValue("@KdNr", _KdNr)
                Fbcmd.Parameters.AddWithValue("@Bearbeiter", strAngemeldeterNutzer)
                ' Log failures are ignored because the mail has already gone out. A missing log
                ' entry does not change blVersendet.
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch
                End Try
                sql = "INSERT INTO CUST_NOTES (CUSTOMER_NR,TXT_INPUT_AT,MSG_TXT,DISPONENT,PROCESSED_BY,PROCESSED_AT) VALUES (" &
                    "@KdNr" &
                    ",'" & DateTime.Now.ToString("dd.MM.yyyy HH:mm") & "'" &
                    ",'" & "Rapport-Besucher erfolgreich versendet (" & strBeginnZeit & "-" & strEndeZeit & ")" & "'" &
                    ",@Disponent" &
                    ",@Bearbeiter" &
                    ",'" & DateTime.Now.ToString("dd.MM.yyyy HH:mm") & "'" &
                    ")"
                Fbcmd = New FbCommand(sql, FbCn)
                Fbcmd.Parameters.AddWithValue("@KdNr", _KdNr)
                Fbcmd.Parameters.AddWithValue("@Disponent", strAngemeldeterNutzer)
                Fbcmd.Parameters.AddWithValue("@Bearbeiter", strAngemeldeterNutzer)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch
                End Try
            Else
                ' The failure branch writes the same two log rows as the success branch, with the
                ' send-error text in place of the success text.
                sql = "INSERT INTO GUARD_BOOK (ZEIT,DISPONENT,TEXT,ANLASS,KD_RELATION,PROCESSED_BY,PROCESSED_AT) VALUES (" &
                    "'" & DateTime.Now.ToString("dd.MM.yyyy HH:mm") & "'" &
                    ",@Disponent" &
                    ",'" & "Rapport-Besucher konnte wegen Sendefehler nicht versendet werden (" & strBeginnZeit & "-" & strEndeZeit & ")" & "'" &
                    "," & "NULL" &
                    ",@KdNr" &
                    ",@Bearbeiter" &
                    ",'" & DateTime.Now.ToString("dd.MM.yyyy HH:mm") & "'" &
                    ")"
                Fbcmd = New FbCommand(sql, FbCn)
                Fbcmd.Parameters.AddWithValue("@Disponent", strAngemeldeterNutzer)
                Fbcmd.Parameters.AddWithValue("@KdNr", _KdNr)
                Fbcmd.Parameters.AddWithValue("@Bearbeiter", strAngemeldeterNutzer)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch
                End Try
                sql = "INSERT INTO CUST_NOTES (CUSTOMER_NR,TXT_INPUT_AT,MSG_TXT,DISPONENT,PROCESSED_BY,PROCESSED_AT) VALUES (" &
                    "@KdNr" &
                    ",'" & DateTime.Now.ToString("dd.MM.yyyy HH:mm") & "'" &
                    ",'" & "Rapport-Besucher konnte wegen Sendefehler nicht versendet werden (" & strBeginnZeit & "-" & strEndeZeit & ")" & "'" &
                    ",@Disponent" &
                    ",@Bearbeiter" &
                    ",'" & DateTime.Now.ToString("dd.MM.yyyy HH:mm") & "'" &
                    ")"
                Fbcmd = New FbCommand(sql, FbCn)
                Fbcmd.Parameters.AddWithValue("@KdNr", _KdNr)
                Fbcmd.Parameters.AddWithValue("@Disponent", strAngemeldeterNutzer)
                Fbcmd.Parameters.AddWithValue("@Bearbeiter", strAngemeldeterNutzer)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch
                End Try
            End If
        Catch ex As Exception
            ' Shows the error number, message and stack trace. Close still runs afterwards, and
            ' blVersendet stays False unless the success branch had already been reached.
            MessageBox.Show(Err.Number & ex.Message & ex.StackTrace.ToString)
        End Try
        sb = Nothing
        Close()
    End Sub

    Private Sub RapportBesucher_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The grid has to be filled before the title and the list button are set, and
        ' strBeginnZeit and strEndeZeit start empty for the log text.
        DgvBesucher_Initialize()
        strBeginnZeit = ""
        strEndeZeit = ""
        Text = "Rapport-Besucher an " & _strEmailZieladresse.ToString
        ' Loads the customer's additional addresses. The list button is only usable when at least
        ' one exists.
        TblCUST_Zusatz_Emails_laden(_KdNr)
        If tblCUST_Zusatz_Emails.Rows.Count > 0 Then
            btn_Senden_Liste.Enabled = True
        Else
            btn_Senden_Liste.Enabled = False
        End If
        lstEmails = Nothing
    End Sub

    Private Sub DgvBesucher_Initialize()
        tblBesucher = New DataTable
        ' Only visits still marked RAPORT_DONE = 0 for this customer are loaded, so rows already
        ' reported never reappear.
        sql = "SELECT * FROM CUST_OBJ_BESUCH WHERE CUSTOMER_NR = @KdNr AND RAPORT_DONE = 0"
        FbDaBesucher = New FbDataAdapter(sql, FbCn)
        FbDaBesucher.SelectCommand.Parameters.AddWithValue("@KdNr", _KdNr)
        Try
            ' A failed Fill leaves an empty table. Columns(0) then throws below, and that catch
            ' skips all formatting.
            FbDaBesucher.Fill(tblBesucher)
        Catch ex As Exception
        End Try
        dvBesucher = New DataView(tblBesucher)
        Try
            With DgvBesucher
                .DataSource = dvBesucher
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
                '------------------------
                ' Spalten formatieren
                '------------------------
                .Columns(0).Visible = False 'rec_id
                .Columns(1).Visible = False 'Kundennummer
                ' Column 2 stays sortable, unlike columns 3 to 8. Sorting by date reorders the
                ' mailed rows, but the subject period still comes from fetch order.
                .Columns(2).Visible = True
                .Columns(2).HeaderText = "Datum"
                .Columns(3).Visible = True
                .Columns(3).HeaderText = "Name"
                .Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns(4).Visible = True
                .Columns(4).HeaderText = "Firma"
                .Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns(5).Visible = True
                .Columns(5).HeaderText = "Ausweis-Nr."
                .Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns(6).Visible = True
                .Columns(6).HeaderText = "Kontakt"
                .Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns(7).Visible = True
                .Columns(7).HeaderText = "Ein"
                .Columns(7).SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns(8).Visible = True
                .Columns(8).HeaderText = "Aus"
                .Columns(8).SortMode = DataGridViewColumnSortMode.NotSortable
                For i = 9 To .Columns.Count - 1
                    .Columns(i).Visible = False
                Next
                ' Clears the automatic first-row selection so no row starts out highlighted in
                ' red.
                .ClearSelection()
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the selection dialog for the customer's additional addresses, kept on top of this
    ''' form. Unless it was cancelled, the same send sequence as the default button then follows.
    ''' </summary>
    Private Sub Btn_Senden_Liste_Click(sender As Object, e As EventArgs) Handles btn_Senden_Liste.Click
        If DgvBesucher.Rows.Count = 0 Then
            MsgBox("Der Bericht ist leer und wird nicht versendet!")
            Exit Sub
        End If

        ' The dialog gets the same table that enabled this button. Its Abbruch flag is read after
        ' ShowDialog returns.
        Dim rapListe = New RapportListe(tblCUST_Zusatz_Emails) With {
            .TopMost = True
        }
        rapListe.ShowDialog()
        If rapListe.Abbruch Then Exit Sub
        sender.enabled = False
        Alarmwächter_stoppen()
        Versenden()
        FormStart.Alarmwächter_starten(False)
        If blVersendet Then Rows_als_gesendet_markieren()
        Dispose()
    End Sub

    Private Sub Rows_als_gesendet_markieren()
        ' The rows are matched by customer and flags, not by the loaded rows, so every matching
        ' row is flagged at update time. Only visits with OBJ_VERLASSEN = 1 are flagged, and the
        ' others are loaded again next time. Now is inserted as culture-formatted text.
        sql = "UPDATE CUST_OBJ_BESUCH SET RAPORT_DONE = 1, RAPORT_DONE_BY = @Bearbeiter, RAPORT_DONE_AT = '" & Now & "' WHERE (CUSTOMER_NR = @KdNr) AND (RAPORT_DONE = 0) AND (OBJ_VERLASSEN = 1)"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@Bearbeiter", strAngemeldeterNutzer)
        Fbcmd.Parameters.AddWithValue("@KdNr", _KdNr)
        Try
            ' A failed update is ignored. The rows then stay unreported and are mailed again in
            ' the next report.
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RapportBesucher_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Called from Shown rather than Load, so the colour adjustment runs once the form and its
        ' controls are visible.
        HintergrundFarbe_anpassen(Me)
    End Sub

End Class
