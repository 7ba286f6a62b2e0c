' Builds and mails a report of one customer's CUST_NOTES entries. The form loads the notes into a
' grid through a DataView, lets the user pick a begin and end time by typing or through a
' right-click menu on the time column, and filters the view to that window. Versenden turns the
' visible grid rows into an HTML table, sends it over SMTP with settings from tblSettings, and
' then records the outcome in GUARD_BOOK and CUST_NOTES. The shared lstEmails, which Rapport_Load
' resets and may fill, decides whether the mail goes to the single base address or to a list. The
' begin and end strings set by the filter step feed the mail subject and every journal text, and
' blVersendet, set by Versenden, tells both send handlers whether to close the form or enable the
' visitor and supplier buttons, which appear only while open CUST_OBJ_BESUCH or CUST_OBJ_LIEFER
' rows exist for the customer.
Option Compare Text
Imports FirebirdSql.Data.FirebirdClient
Imports TextboxDatum
Imports System.Text
Imports System.Net.Mail
Imports System.Net
Public Class Rapport

    ''' <summary>
    ''' The grid is bound to this view, so setting its RowFilter changes DgvKunden.Rows, and
    ''' Versenden and both send handlers see only the rows inside the chosen window.
    ''' </summary>
    Private dvKunden As DataView
    ''' <summary>
    ''' Holds the last filter expression built by BtnFilterSetzen_Click.
    ''' </summary>
    Private Kdfilter As String = ""
    Private ReadOnly strKundennummer As String
    ''' <summary>
    ''' Right-click menu with the entries Beginn and Ende, filled by CreateKontextMenu during Load.
    ''' </summary>
    Private ReadOnly myMenu As New ContextMenuStrip
    ''' <summary>
    ''' Cell last clicked in the grid, stored by DgvKunden_CellMouseClick so ContextMenu_Click knows
    ''' which row's time to copy.
    ''' </summary>
    Private column, row As Integer
    ''' <summary>
    ''' Main recipient; set once in the constructor and used as the To address on both send paths.
    ''' </summary>
    Private ReadOnly strBasisEmailAdresse As String
    ''' <summary>
    ''' Text of the chosen window; it appears in the mail subject and in each journal text, and is
    ''' empty after Load and after the filter is cleared.
    ''' </summary>
    Private strBeginnZeit, strEndeZeit As String
    ''' <summary>
    ''' Tooltip text for the send button, built at the end of Rapport_Load from lstEmails.
    ''' </summary>
    Private sbEmailListe As StringBuilder
    ''' <summary>
    ''' Set to True only by Versenden after a send without error outside the debugger; nothing in
    ''' this class sets it back to False.
    ''' </summary>
    Private blVersendet As Boolean

    ''' <summary>
    ''' Only stores the customer number and target address; the grid, menu and recipient list are
    ''' set up later in Rapport_Load.
    ''' </summary>
    Sub New(ByVal KdNr As String, ByVal strEmailZieladresse As String)
        InitializeComponent()
        strKundennummer = KdNr

        strBasisEmailAdresse = strEmailZieladresse

        ' In Visual Basic a string that is Nothing compares equal to String.Empty, so both Nothing
        ' and an empty address are replaced by the fixed fallback address.
        If strBasisEmailAdresse = String.Empty Then
            strBasisEmailAdresse = "kontakt@entwickler.example"
        End If

    End Sub

    ''' <summary>
    ''' Sends to the base address or, when lstEmails holds a list, to that list; blVersendet, read
    ''' back afterwards, decides whether the form closes.
    ''' </summary>
    Private Sub Btn_Senden_Click(sender As Object, e As EventArgs) Handles btn_Senden.Click

        ' AllowUserToAddRows is off and the grid shows dvKunden, so this count is exactly the
        ' number of rows left by the current filter.
        If DgvKunden.Rows.Count = 0 Then
            MsgBox("Der Bericht ist leer und wird nicht versendet!")
            Exit Sub
        End If

        ' Disabling the button prevents a second send while this one runs. It stays disabled if
        ' the form remains open for visitor or supplier reports, and is enabled again if the
        ' report did not go out.
        sender.enabled = False
        ' The process is stopped before the send, and FormStart.Alarmwächter_starten(False) is
        ' called afterwards whether or not the mail went out.
        Alarmwächter_stoppen()
        Versenden()


        FormStart.Alarmwächter_starten(False)
        ' A cancelled or failed send leaves blVersendet False, so the button is re-enabled and the
        ' form stays open for another try.
        If Not blVersendet Then
            sender.enabled = True
            Exit Sub
        End If
        ' With no open visitor or supplier rows the form disposes itself; otherwise the visible
        ' follow-up buttons, which Load left disabled, become usable now that the main report has
        ' gone out.
        If BtnBesucherSenden.Visible = False And BtnLieferantenSenden.Visible = False Then
            Me.Dispose()
        Else
            If BtnBesucherSenden.Visible = True Then
                BtnBesucherSenden.Enabled = True
            End If

            If BtnLieferantenSenden.Visible = True Then
                BtnLieferantenSenden.Enabled = True
            End If
            If BtnLieferantenSenden.Visible = True Then
                BtnLieferantenSenden.Enabled = True
            End If
            If BtnLieferantenSenden.Visible = True Then
                BtnLieferantenSenden.Enabled = True
            End If

        End If


    End Sub

    ''' <summary>
    ''' Ends the process held in frmAlarmwächter: it asks for a close first and kills the process if
    ''' CloseMainWindow reports that the request was not sent. Every exception is swallowed, so a
    ''' missing or already finished process does not stop the send.
    ''' </summary>
    Private Sub Alarmwächter_stoppen()

        Try
            If frmAlarmwächter.HasExited = False Then
                If frmAlarmwächter.CloseMainWindow() = False Then
                    frmAlarmwächter.Kill()
                End If
            End If
        Catch ex As Exception

        End Try

        ' The second Kill runs in every case, so a process that accepted the close request but is
        ' still running is ended as well; its exception on an exited process is ignored.
        Try
            frmAlarmwächter.Kill()
        Catch ex As Exception
        End Try


    End Sub


    ''' <summary>
    ''' Reads the SMTP settings, builds the HTML body from the visible grid cells, asks for
    ''' confirmation, sends with one retry, and then writes journal rows whose text depends on the
    ''' result; any step that returns early leaves blVersendet unchanged.
    ''' </summary>
    Private Sub Versenden()


        ' Set only when both send attempts fail; it selects the failure rows in GUARD_BOOK and
        ' CUST_NOTES below.
        Dim Fehler As Boolean = False
        Dim msg As String
        Dim mmgMail As New MailMessage()

        ''new MailMessage() eine neue Instanz der MailMessage Klasse
        Dim cred As New NetworkCredential()

        Dim smtp As New SmtpClient()
        'Instanz SmtpClient()

        Try


            ' All settings come from the first row of tblSettings; an empty table, a missing
            ' column or a port text that CInt cannot convert ends the method here with a message,
            ' before any mail is built.
            cred.UserName = tblSettings.Rows(0).Item("STG_16").ToString
            cred.Password = tblSettings.Rows(0).Item("STG_17").ToString

            smtp.Host = tblSettings.Rows(0).Item("STG_18").ToString
            ' CInt turns text such as "587" into 587; empty or non-numeric text throws and is
            ' caught by the handler below.
            smtp.Port = CInt(tblSettings.Rows(0).Item("STG_19").ToString)
            smtp.UseDefaultCredentials = False
            smtp.Credentials = cred

        Catch ex As Exception
            MsgBox("Die Zugangsdaten zum SMTP-Server konnten nicht gefunden werden")
            Exit Sub
        End Try

        Try

            mmgMail.IsBodyHtml = True
            ' The SMTP user name doubles as sender address and receipt address, so it must have
            ' address format; otherwise MailAddress throws and the outer handler shows the error,
            ' with no send and no journal row.
            mmgMail.From = New MailAddress(cred.UserName)
            ''Der Absender mit Email-Adresse From

            mmgMail.Subject = "Rapport für den Zeitraum: " & strBeginnZeit & " bis " & strEndeZeit


            ' The table gets one header row from the visible column headers, then one row per grid
            ' row, using only cells whose column is visible.
            mmgMail.Body = "<HTML><BODY><TABLE BORDER='4' style='width:100%;background-color:#FFFF00' CELLSPACING='0' CELLPADDING='3'>" + vbCrLf

            msg = "<TR>"

            ' After DgvKunden_Initialize only columns 2 to 5 are visible, so the header has four
            ' cells.
            For Each dgvc As DataGridViewColumn In DgvKunden.Columns

                If dgvc.Visible Then
                    msg += "<TH>" & dgvc.HeaderText & "</TH>"
                End If

            Next
            msg += "</TR>" & vbCrLf

            mmgMail.Body += msg

            Dim zelle As String = ""

            For Each dgvr As DataGridViewRow In DgvKunden.Rows

                msg = "<TR>"

                For ii = 0 To DgvKunden.ColumnCount - 1

                    If dgvr.Cells(ii).Visible Then

                        ' A DBNull value gives an empty string here; only an exception from
                        ' Value.ToString is swallowed.
                        Try
                            zelle = dgvr.Cells(ii).Value.ToString
                        Catch ex As Exception

                        End Try


                        ' Column 3 gets 55 percent and every other column 15 percent; for the four
                        ' visible columns that is 15 + 55 + 15 + 15 = 100 percent of the table
                        ' width.
                        Select Case ii
                            Case 2
                                msg += "<TD style='width:15%;background-color:#00FFFF'>&nbsp;&nbsp;" & zelle & "&nbsp;&nbsp;</TD>"
                            Case 3
                                'Wachbuch
                                msg += "<TD style='width:55%;background-color:#00FFFF'>&nbsp;&nbsp;" & zelle & "&nbsp;&nbsp;</TD>"
                            Case 4
                                'Disponent
                                msg += "<TD style='width:15%;background-color:#00FFFF'>&nbsp;&nbsp;" & zelle & "&nbsp;&nbsp;</TD>"
                            Case 5
                                'MA
                                msg += "<TD style='width:15%;background-color:#00FFFF'>&nbsp;&nbsp;" & zelle & "&nbsp;&nbsp;</TD>"
                            Case Else
                                msg += "<TD style='width:15%;background-color:#00FFFF'>&nbsp;&nbsp;" & zelle & "&nbsp;&nbsp;</TD>"
                        End Select

                    End If

                Next

                msg += "</TR>" & vbCrLf

                mmgMail.Body += msg

            Next

            ' The fixed signature paragraphs follow the table in the same HTML string.
            mmgMail.Body += "</TABLE></BODY></HTML>"

            mmgMail.Body += "<p style='font-family:impact; font-size:26px; color:Black'> </p>"
            mmgMail.Body += "<p style='font-family:impact; font-size:22px; color:Black'>Leitstelle</p>"
            mmgMail.Body += "<p style='font-family:impact; font-size:26px; color:Black'> </p>"
            mmgMail.Body += "<p style='font-family:impact; font-size:32px; color:Black'>Beispiel Wachdienst</p>"
            mmgMail.Body += "<p style='font-family:impact; font-size:26px; color:Black'> </p>"
            mmgMail.Body += "<p style='font-family:Arial,sans-serif; font-size:14px; color:black'>Beispielweg 1</p>"
            mmgMail.Body += "<p style='font-family:Arial,sans-serif; font-size:14px; color:black'>00000 Beispielstadt</p>"
            mmgMail.Body += "<p style='font-family:Arial,sans-serif; font-size:14px; color:black'>Mobil: 0000 / 0000000</p>"
            mmgMail.Body += "<p style='font-family:Arial,sans-serif; font-size:14px; color:black'>Tel.: 00000 / 00 00 0</p>"
            mmgMail.Body += "<p style='font-family:Arial,sans-serif; font-size:14px; color:black'>Fax: 00000 / 0 00 00</p>"
            mmgMail.Body += "<p style='font-family:Arial,sans-serif; font-size:14px; color:black'>e-mail: <a href='mailto:leitstelle@wachdienst.example'>leitstelle@wachdienst.example</a></p>"
            mmgMail.Body += "<p style='font-family:Arial,sans-serif; font-size:14px; color:black'>Internet: <a href='http://www.wachdienst.example'>www.wachdienst.example</a></p>"

            mmgMail.Body += "<p style='font-family:impact; font-size:26px; color:Black'> </p>"
            mmgMail.Body += "<p style='font-family:impact; font-size:26px; color:Black'> </p>"
            mmgMail.Body += "<p style='font-family:impact; font-size:26px; color:Black'> </p>"


            mmgMail.Body += "<p style='font-family:Arial,sans-serif; font-size:18px; color:violet'>Software entwickelt durch <a href='http://www.entwickler.example/'>www.entwickler.example</a></p>"

            ''eine Nachricht erstellen
            mmgMail.BodyEncoding = Encoding.UTF8
            ' Disposition-Notification-To asks the receiving client to send a read receipt to the
            ' sender address, written in angle brackets.
            Dim strEmpfangsbestätigung = "<" & cred.UserName & ">"
            mmgMail.Headers.Add("Disposition-Notification-To", strEmpfangsbestätigung)

            Dim strEmpfängerAdresseAnzeige As String = ""

            ' lstEmails being Nothing selects the single-address send; any list object, even an
            ' empty one, selects the list branch below.
            If lstEmails Is Nothing Then
                'Die Anzeige popt immer hinter dem Hauptfenster auf obwohl alle TopMost = True haben
                'Deshalb erzkwingen wie auch hier
                Me.TopMost = False

                Try
                    ' DefaultDesktopOnly shows the box on the default desktop. No returns before
                    ' sending and leaves blVersendet untouched, while an exception from the box is
                    ' ignored and the send goes ahead.
                    If MessageBox.Show("Die Rapport-Email wurde erfolgreich erstellt!" & vbCrLf & vbCrLf & "Soll jetzt an" & vbCrLf & vbCrLf & strBasisEmailAdresse & vbCrLf & vbCrLf & "versendet werden?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly, False) = DialogResult.No Then
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try

                mmgMail.To.Add(strBasisEmailAdresse)
                strEmpfängerAdresseAnzeige = strBasisEmailAdresse

                ' Any exception triggers one more Send with the same settings; only a second
                ' failure sets Fehler. With a debugger attached no mail is sent and the method
                ' returns, so nothing is journaled.
                Try
                    smtp.EnableSsl = True
                    If Debugger.IsAttached = False Then
                        smtp.Send(mmgMail)
                        MessageBox.Show("Der Rapport wurde erfolgreich versendet", "Information", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Else
                        Exit Sub
                    End If

                Catch ex As Exception
                    Try
                        smtp.EnableSsl = True
                        If Debugger.IsAttached = False Then
                            smtp.Send(mmgMail)
                            MessageBox.Show("Der Rapport wurde erfolgreich versendet", "Information", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Else
                            Exit Sub
                        End If
                    Catch exx As Exception
                        MsgBox("Beim Versenden ist ein Fehler aufgetreten" & vbCrLf & vbCrLf & "Fehlertext: " & exx.Message)
                        Fehler = True
                    End Try
                End Try
            Else
                ' sb is shared state that collects the recipient text shown in the confirmation
                ' and later split into journal rows; it is set back to Nothing at the end of this
                ' method.
                sb = New StringBuilder

                If lstEmails.Count > 0 Then

                    mmgMail.To.Add(strBasisEmailAdresse)

                    ' With blCodeModifikationenFreigeben set, Load puts the base address at index
                    ' 0, so the loop starts at 1 and sends the rest as BCC. Without it every list
                    ' entry from index 0 becomes a BCC, while the base address stays the To
                    ' recipient.
                    If blCodeModifikationenFreigeben Then
                        sb.Append("AN:" & vbCrLf)
                        sb.Append(strBasisEmailAdresse & "," & vbCrLf & vbCrLf)
                        If lstEmails.Count > 1 Then
                            sb.Append("BCC:" & vbCrLf)
                            For i As Integer = 1 To lstEmails.Count - 1
                                Try
                                    ' Bcc.Add throws on an address it cannot parse; that entry is
                                    ' skipped, and since Append comes after Add it is also left
                                    ' out of the displayed list and the journal.
                                    mmgMail.Bcc.Add(lstEmails(i).ToString)
                                    sb.Append(lstEmails(i).ToString & "," & vbCrLf)
                                Catch ex As Exception
                                End Try
                            Next i
                        End If
                    Else
                        For i As Integer = 0 To lstEmails.Count - 1
                            Try
                                mmgMail.Bcc.Add(lstEmails(i).ToString)
                                sb.Append(lstEmails(i).ToString & " (BCC)," & vbCrLf)
                            Catch ex As Exception
                            End Try
                        Next i
                    End If

                    'Die Anzeige popt immer hinter dem Hauptfenster auf obwohl alle TopMost = True haben
                    'Deshalb erzkwingen wie auch hier
                    Me.TopMost = False
                    Try
                        ' Each entry ends with a comma plus CrLf. For "x@y," plus CrLf (6
                        ' characters), Trim drops the CrLf and leaves 4, and Substring(0, 6 - 3)
                        ' keeps "x@y", removing the trailing comma.
                        strEmpfängerAdresseAnzeige = sb.ToString.Trim.Substring(0, sb.ToString.Length - 3)
                        Dim t = MessageBox.Show("Die Rapport-Email wurde erfolgreich erstellt!" & vbCrLf & vbCrLf & "Soll der Rapport jetzt " & vbCrLf & vbCrLf & vbCrLf & strEmpfängerAdresseAnzeige & vbCrLf & vbCrLf & vbCrLf & "versendet werden?" & vbCrLf & vbCrLf & "Eine Dokumentation im Wachbuch erfolgt automatisch", "Adressaten", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly, False)
                        ' Declining also sets lstEmails to Nothing, so the next Versenden call
                        ' takes the single-address branch unless Rapport_Load runs again.
                        If t = Windows.Forms.DialogResult.No Then
                            lstEmails = Nothing
                            Exit Sub
                        End If
                    Catch ex As Exception

                    End Try
                    Try
                        smtp.EnableSsl = True
                        If Debugger.IsAttached = False Then
                            smtp.Send(mmgMail)
                            MessageBox.Show("Der Rapport wurde erfolgreich versendet an" & vbCrLf & vbCrLf & strEmpfängerAdresseAnzeige & vbCrLf & vbCrLf & " und wird im Wachbuch eingetragen", "Information", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Else
                            Exit Sub
                        End If
                    Catch ex As Exception
                        Try
                            smtp.EnableSsl = True
                            If Debugger.IsAttached = False Then
                                smtp.Send(mmgMail)
                                MessageBox.Show("Der Rapport wurde erfolgreich versendet an" & vbCrLf & vbCrLf & strEmpfängerAdresseAnzeige & vbCrLf & vbCrLf & " und wird im Wachbuch eingetragen", "Information", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                            Else
                                Exit Sub
                            End If
                        Catch exx As Exception
                            ' Same retry rule as on the single-address path; the failure message
                            ' shows the full exception text.
                            MsgBox("Beim Versenden ist ein Fehler aufgetreten" & vbCrLf & "Wahrscheinlich hat eine der zusätzlichen Email-Adressen kein gültiges Format" & vbCrLf & vbCrLf & "Fehlertext: " & exx.ToString)

                            Fehler = True
                        End Try
                    End Try


                End If

            End If

            ' Journal rows are written only outside the debugger; the debugger paths have already
            ' returned above.
            If Debugger.IsAttached = False Then
                If Fehler = False Then
                    blVersendet = True


                    Dim strAddresses() As String = Nothing

                    Try
                        ' Each non-empty line of the list shown in the confirmation becomes one
                        ' journal row, heading lines included. On the single-address path strEmpfängerAdresseAnzeige
                        ' is the base address, so that send is journaled too.
                        strAddresses = strEmpfängerAdresseAnzeige.ToString.Trim.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)

                        ' For a display text of "a (BCC)," CrLf "b (BCC)" the split yields two
                        ' lines, so two GUARD_BOOK rows are written, each naming one line.
                        For i = 0 To strAddresses.Length - 1
                            ' ZEIT and PROCESSED_AT both get the current time as text in
                            ' dd.MM.yyyy HH:mm form; user, text and customer number go in as
                            ' parameters, and ANLASS is NULL.
                            sql = "INSERT INTO GUARD_BOOK (ZEIT,DISPONENT,TEXT,ANLASS,KD_RELATION,PROCESSED_BY,PROCESSED_AT) VALUES ('" & [Now].ToString("dd.MM.yyyy HH:mm") & "',@DISPONENT,@TEXT,NULL,@KDNR,@PROCESSED_BY,'" & [Now].ToString("dd.MM.yyyy HH:mm") & "')"
                            Fbcmd = New FbCommand(sql, FbCn)
                            Fbcmd.Parameters.AddWithValue("@DISPONENT", strAngemeldeterNutzer)
                            Fbcmd.Parameters.AddWithValue("@TEXT", "Rapport erfolgreich versendet an " & strAddresses(i).ToString & " (" & strBeginnZeit & " - " & strEndeZeit & ") ")
                            Fbcmd.Parameters.AddWithValue("@KDNR", strKundennummer)
                            Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)

                            ' Each insert has its own Try, so one failing row does not stop the
                            ' rows for the remaining addresses.
                            Try
                                Fbcmd.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        Next
                    Catch ex As Exception
                        ' Reached only when the split or the loop itself throws; it writes one row
                        ' with the window but without addresses.
                        sql = "INSERT INTO GUARD_BOOK (ZEIT,DISPONENT,TEXT,ANLASS,KD_RELATION,PROCESSED_BY,PROCESSED_AT) VALUES ('" & [Now].ToString("dd.MM.yyyy HH:mm") & "',@DISPONENT,@TEXT,NULL,@KDNR,@PROCESSED_BY,'" & [Now].ToString("dd.MM.yyyy HH:mm") & "')"
                        Fbcmd = New FbCommand(sql, FbCn)
                        Fbcmd.Parameters.AddWithValue("@DISPONENT", strAngemeldeterNutzer)
                        Fbcmd.Parameters.AddWithValue("@TEXT", "Rapport erfolgreich versendet (" & strBeginnZeit & "-" & strEndeZeit & ")")
                        Fbcmd.Parameters.AddWithValue("@KDNR", strKundennummer)
                        Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
                        Try
                            Fbcmd.ExecuteNonQuery()
                        Catch exx As Exception
                        End Try
                    End Try

                    'Immer in der Kundenhistorietabelle erfassen


                    Try
                        ' strAddresses is still Nothing if the split above threw; Length then
                        ' throws, and the handler writes one generic customer note instead.
                        For i = 0 To strAddresses.Length - 1
                            sql = "INSERT INTO CUST_NOTES (CUSTOMER_NR,TXT_INPUT_AT,MSG_TXT,DISPONENT,PROCESSED_BY,PROCESSED_AT) VALUES (@KDNR,'" & [Now].ToString("dd.MM.yyyy HH:mm") & "',@TEXT,@DISPONENT,@PROCESSED_BY,'" & [Now].ToString("dd.MM.yyyy HH:mm") & "')"
                            Fbcmd = New FbCommand(sql, FbCn)
                            Fbcmd.Parameters.AddWithValue("@KDNR", strKundennummer)
                            Fbcmd.Parameters.AddWithValue("@TEXT", "Rapport erfolgreich versendet an " & strAddresses(i).ToString & " (" & strBeginnZeit & "-" & strEndeZeit & ")")
                            Fbcmd.Parameters.AddWithValue("@DISPONENT", strAngemeldeterNutzer)
                            Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)

                            Try
                                Fbcmd.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        Next
                    Catch ex As Exception
                        sql = "INSERT INTO CUST_NOTES (CUSTOMER_NR,TXT_INPUT_AT,MSG_TXT,DISPONENT,PROCESSED_BY,PROCESSED_AT) VALUES (@KDNR,'" & [Now].ToString("dd.MM.yyyy HH:mm") & "',@TEXT,@DISPONENT,@PROCESSED_BY,'" & [Now].ToString("dd.MM.yyyy HH:mm") & "')"
                        Fbcmd = New FbCommand(sql, FbCn)
                        Fbcmd.Parameters.AddWithValue("@KDNR", strKundennummer)
                        Fbcmd.Parameters.AddWithValue("@TEXT", "Rapport erfolgreich versendet (" & strBeginnZeit & "-" & strEndeZeit & ")")
                        Fbcmd.Parameters.AddWithValue("@DISPONENT", strAngemeldeterNutzer)
                        Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
                        Try
                            Fbcmd.ExecuteNonQuery()
                        Catch exx As Exception
                        End Try
                    End Try


                Else
                    ' After a failed send one row goes to each table; insert errors are swallowed
                    ' as above.
                    sql = "INSERT INTO GUARD_BOOK (ZEIT,DISPONENT,TEXT,ANLASS,KD_RELATION,PROCESSED_BY,PROCESSED_AT) VALUES ('" & [Now].ToString("dd.MM.yyyy HH:mm") & "',@DISPONENT,@TEXT,NULL,@KDNR,@PROCESSED_BY,'" & [Now].ToString("dd.MM.yyyy HH:mm") & "')"
                    Fbcmd = New FbCommand(sql, FbCn)
                    Fbcmd.Parameters.AddWithValue("@DISPONENT", strAngemeldeterNutzer)
                    Fbcmd.Parameters.AddWithValue("@TEXT", "Rapport konnte wegen eines Serverfehlers nicht versendet werden (" & strBeginnZeit & "-" & strEndeZeit & ")")
                    Fbcmd.Parameters.AddWithValue("@KDNR", strKundennummer)
                    Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)

                    Try
                        Fbcmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                    sql = "INSERT INTO CUST_NOTES (CUSTOMER_NR,TXT_INPUT_AT,MSG_TXT,DISPONENT,PROCESSED_BY,PROCESSED_AT) VALUES (@KDNR,'" & [Now].ToString("dd.MM.yyyy HH:mm") & "',@TEXT,@DISPONENT,@PROCESSED_BY,'" & [Now].ToString("dd.MM.yyyy HH:mm") & "')"

                    Fbcmd = New FbCommand(sql, FbCn)
                    Fbcmd.Parameters.AddWithValue("@KDNR", strKundennummer)
                    Fbcmd.Parameters.AddWithValue("@TEXT", "Rapport konnte wegen Sendefehler nicht versendet werden (" & strBeginnZeit & "-" & strEndeZeit & ")")
                    Fbcmd.Parameters.AddWithValue("@DISPONENT", strAngemeldeterNutzer)
                    Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)

                    Try
                        Fbcmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                End If
            End If

        Catch ex As Exception 'Fehler in Form abfangen
            ' Shows the VB error number, message and stack trace of any error not caught locally;
            ' blVersendet keeps its value.
            MessageBox.Show(Err.Number & ex.Message & ex.StackTrace.ToString)

        End Try


        ' Clearing sb keeps text from this send out of the next one.
        sb = Nothing

    End Sub

    ''' <summary>
    ''' Order matters: the grid is bound first, then the recipient list is rebuilt, then the
    ''' follow-up buttons and the tooltip text are derived from the database and the list.
    ''' </summary>
    Private Sub Rapport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        DgvKunden_Initialize()

        CreateKontextMenu()

        strBeginnZeit = ""
        strEndeZeit = ""

        Me.Text = "Rapport an " & strBasisEmailAdresse.ToString

        ' tblCUST_Zusatz_Emails is read right after this call for the customer's extra addresses.
        TblCUST_Zusatz_Emails_laden(strKundennummer)

        ' lstEmails decides the branch taken in Versenden. It starts empty for every report, so a
        ' choice made for another customer does not carry over.
        lstEmails = Nothing
        If tblCUST_Zusatz_Emails.Rows.Count > 0 Then
            btn_Senden_Liste.Enabled = True
            ' When the flag is set, the send button itself goes to the whole list and the list
            ' button is hidden. When it is clear, lstEmails stays Nothing, the send button goes to
            ' the base address only, and the list button stays available.
            If blCodeModifikationenFreigeben Then
                lstEmails = New List(Of String)

                Try
                    ' The base address is always entry 0. An extra address equal to it, ignoring
                    ' case and surrounding spaces, is skipped, so " Name@Host " is not added when
                    ' the base is "name@host". Duplicates among the extra addresses themselves are
                    ' kept.
                    lstEmails.Add(strBasisEmailAdresse.ToString)
                    For i = 0 To tblCUST_Zusatz_Emails.Rows.Count - 1
                        '20022021 Einbau Überwachung die CustomerEmail nur einmal einzutragen
                        If tblCUST_Zusatz_Emails.Rows(i).Item("E_MAIL").ToString.Trim.ToLower.Equals(strBasisEmailAdresse.ToString.Trim.ToLower) = False Then
                            lstEmails.Add(tblCUST_Zusatz_Emails.Rows(i).Item("E_MAIL").ToString)
                        End If
                    Next
                Catch ex As Exception

                End Try


                btn_Senden.Text = "Bericht an " & vbCrLf & strBasisEmailAdresse & " senden"
                btn_Senden_Liste.Hide()
            Else
                btn_Senden.Text = "Bericht an Standard-Adresse versenden"
                btn_Senden_Liste.Show()
            End If
        Else
            btn_Senden_Liste.Enabled = False
        End If


        Dim intOffeneID As Integer = 0
        ' SELECT * with ExecuteScalar returns the first column of the first open row, not a row
        ' count. With no open row the result is Nothing, which converts to 0. A value that cannot
        ' convert is swallowed and leaves intOffeneID at 0.
        sql = "SELECT * FROM CUST_OBJ_BESUCH WHERE CUSTOMER_NR = @KDNR AND RAPORT_DONE = 0"

        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@KDNR", strKundennummer)

        Try
            intOffeneID = Fbcmd.ExecuteScalar
        Catch ex As Exception

        End Try

        ' The button is shown but stays disabled until the main report has been sent, when the
        ' send handlers enable it.
        If intOffeneID > 0 Then
            Me.BtnBesucherSenden.Visible = True
            Me.BtnBesucherSenden.Enabled = False
        Else
            Me.BtnBesucherSenden.Visible = False
        End If

        ' Same check for open supplier rows; the result decides the supplier button in the same
        ' way.
        sql = "SELECT * FROM CUST_OBJ_LIEFER WHERE CUSTOMER_NR = @KDNR AND RAPORT_DONE = 0"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@KDNR", strKundennummer)

        Try
            intOffeneID = Fbcmd.ExecuteScalar
        Catch ex As Exception

        End Try

        If intOffeneID > 0 Then
            Me.BtnLieferantenSenden.Visible = True
            Me.BtnLieferantenSenden.Enabled = False
        Else
            Me.BtnLieferantenSenden.Visible = False
        End If


        ' Lists each recipient of lstEmails on its own line; with lstEmails Nothing the tooltip
        ' shows only the heading line.
        sbEmailListe = New StringBuilder
        sbEmailListe.Append("Rapport wird versendet an: " & vbCrLf & vbCrLf)
        If Not lstEmails Is Nothing Then
            For i = 0 To lstEmails.Count - 1
                sbEmailListe.Append(lstEmails(i).ToString.Trim & vbCrLf)
            Next
        End If

    End Sub

    'Liste zum Verlassen jeden Typs
    Function DeleteDuplicates(Of Type)(ByVal oList As List(Of Type)) As List(Of Type)
        ' Returns a new list with each value once, in order of first occurrence: for 3, 1, 3, 2, 1
        ' it yields 3, 1, 2. The dictionary serves only as a set and its values are never read; a
        ' Nothing element of a reference type makes ContainsKey throw.
        DeleteDuplicates = New List(Of Type)
        Dim oDic As New Dictionary(Of Type, Type)
        With oDic
            For Each oType As Type In oList
                If Not .ContainsKey(oType) Then
                    .Add(oType, Nothing)
                    DeleteDuplicates.Add(oType)
                End If
            Next
        End With
    End Function

    ''' <summary>
    ''' Loads all notes of the customer, newest first by TXT_INPUT_AT, into tblKundenKonto and binds
    ''' the grid to a view over them.
    ''' </summary>
    Private Sub DgvKunden_Initialize()


        tblKundenKonto = New DataTable

        sql = "SELECT * FROM CUST_NOTES WHERE CUSTOMER_NR = @KDNR ORDER BY TXT_INPUT_AT DESC"
        FbDa = New FbDataAdapter(sql, FbCn)
        FbDa.SelectCommand.Parameters.AddWithValue("@KDNR", strKundennummer)

        Try
            ' A failed Fill leaves the table without columns; Columns(0) below then throws, and
            ' the handler skips the rest of the layout.
            FbDa.Fill(tblKundenKonto)
        Catch ex As Exception

        End Try


        dvKunden = New DataView(tblKundenKonto)


        Try
            With DgvKunden
                .DataSource = dvKunden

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
                ' Fill mode shares the width by FillWeight: 15, the default 100 for column 3, and
                ' 10 and 10 give column 3 about 100 / 135 = 74 percent.
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                .CellBorderStyle = DataGridViewCellBorderStyle.Sunken

                ' Column positions are fixed. The context menu reads cell 2 as the entry time
                ' while the filter uses the TXT_INPUT_AT column, so both must refer to the same
                ' field for picked times to match the filter.
                .Columns(0).Visible = False
                .Columns(1).Visible = False
                .Columns(2).Visible = True
                .Columns(2).HeaderText = "Zeit"
                .Columns(2).FillWeight = 15
                .Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable

                .Columns(3).Visible = True
                .Columns(3).HeaderText = "Wachbuch-Eintrag"
                .Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable

                .Columns(4).Visible = True
                .Columns(4).HeaderText = "Disponent"
                .Columns(4).FillWeight = 10
                .Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable

                .Columns(5).Visible = True
                .Columns(5).HeaderText = "MA v.O."
                .Columns(5).FillWeight = 10
                .Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable

                ' Every column after index 5 is hidden, so only the four columns above reach the
                ' mail.
                For i = 6 To .Columns.Count - 1
                    .Columns(i).Visible = False
                Next

                .ClearSelection()

            End With
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Joins the date picker text and the typed time with a space. Both bounds are inclusive, and
    ''' the same strings go into the mail subject and the journal texts.
    ''' </summary>
    Private Sub BtnFilterSetzen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnFilterSetzen.Click
        'Datum und Uhrzeit abrufen

        Dim strBZeit = DtpBeginn.Text.Trim & " " & TbxZeitBeginn.Text.Trim
        strBeginnZeit = strBZeit

        Dim strEZeit = DtpEnde.Text.Trim & " " & TbxZeitEnde.Text.Trim
        strEndeZeit = strEZeit

        Try
            ' An expression the DataView rejects throws, and this call then does not show the send
            ' button.
            Kdfilter = "TXT_INPUT_AT >= '" & strBZeit & "' AND TXT_INPUT_AT <= '" & strEZeit & "'"
            dvKunden.RowFilter = Kdfilter
            Me.btn_Senden.Show()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Clears the filter and the window. Emptying the time boxes runs their TextChanged handlers,
    ''' which hide the send button and, for the begin box, GbxEnde; the date pickers keep their
    ''' values.
    ''' </summary>
    Private Sub BtnFilterAufheben_Click(sender As Object, e As EventArgs) Handles BtnFilterAufheben.Click
        dvKunden.RowFilter = Nothing
        DgvKunden.ClearSelection()

        TbxZeitBeginn.Text = ""

        TbxZeitEnde.Text = ""

        strBeginnZeit = ""
        strEndeZeit = ""

    End Sub

    'Datagridview Kontextmenü bei Rechtsklick öffnen
    Private Sub DgvKunden_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DgvKunden.CellMouseClick

        ' The cell is stored on every click; a header click has row -1, so Rows(row) throws and is
        ' ignored.
        column = e.ColumnIndex
        row = e.RowIndex

        Dim right As Boolean = e.Button = Windows.Forms.MouseButtons.Right

        ' The menu opens only for a right click on the time column 2.
        If right = True And column = 2 Then
            Try
                DgvKunden.Rows(row).Selected = True
                ' The menu is shown first and then moved to the mouse position.
                myMenu.Show()
                myMenu.Top = MousePosition.Y
                myMenu.Left = MousePosition.X
            Catch ex As Exception
            End Try
        End If

    End Sub

    'Kontextmenü erstellen beim Start
    Sub CreateKontextMenu()

        ' Clearing first lets the menu be rebuilt without doubled entries.
        myMenu.Items.Clear()

        Dim item As ToolStripMenuItem = CreateMenuItem("Beginn")
        myMenu.Items.Add(item)

        myMenu.Items.Add(New ToolStripSeparator())

        item = CreateMenuItem("Ende")
        myMenu.Items.Add(item)

    End Sub

    'Menüeinträge
    Private Function CreateMenuItem(ByVal text As String) As ToolStripMenuItem
        ' Both items share ContextMenu_Click and use the form name as item name; the function
        ' returns Nothing if creating the handler or the item fails.
        Dim clickEvent As EventHandler = Nothing

        Try
            clickEvent = AddressOf ContextMenu_Click
        Catch ex As Exception
            Return Nothing
        End Try

        Dim result As ToolStripMenuItem = Nothing
        Try
            result = New ToolStripMenuItem(text, Nothing, clickEvent, Me.Name)
        Catch ex As Exception
            Return Nothing
        End Try

        Return result
    End Function

    'Menüeinträge mit Funktionen
    Private Sub ContextMenu_Click(sender As Object, e As EventArgs)
        Dim kontext As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        ' ToolStripMenuItem.ToString returns its Text, so the Case labels must match the texts
        ' passed to CreateMenuItem.
        Select Case kontext.ToString
            ' Beginn only fills the begin fields and does not filter; setting TbxZeitBeginn runs
            ' its TextChanged check.
            Case "Beginn"
                Try
                    ' Cell 2 holds date and time separated by a space. The first token goes to the
                    ' date picker and the second to the time box. With no time part, teile(1)
                    ' throws after the date has already been set.
                    Dim teile() As String = DgvKunden.Rows(row).Cells(2).Value.ToString.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
                    DtpBeginn.Text = teile(0).ToString
                    TbxZeitBeginn.Text = teile(1).ToString

                    strBeginnZeit = DgvKunden.Rows(row).Cells(2).Value.ToString

                Catch ex As Exception

                End Try
            Case "Ende"

                ' GbxEnde becomes visible only when the begin time box has text, so an end can be
                ' chosen only after a begin.
                If GbxEnde.Visible = False Then
                    MsgBox("Zuerst muss der Beginn des Berichtszeitraums festgelegt werden")
                    DgvKunden.ClearSelection()
                    Exit Sub
                End If


                Try
                    Dim teile() As String = DgvKunden.Rows(row).Cells(2).Value.ToString.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)

                    DtpEnde.Text = teile(0).ToString.Trim
                    ' Setting the end time runs TbxZeitEnde_TextChanged first, which empties the
                    ' box again if the end is not after the begin.
                    TbxZeitEnde.Text = teile(1).ToString.Trim
                    strEndeZeit = DgvKunden.Rows(row).Cells(2).Value.ToString

                Catch ex As Exception

                End Try
                ' Choosing an end applies the filter right away through the same handler as the
                ' button.
                BtnFilterSetzen.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Works like Btn_Senden_Click, but both times must be typed, the filter is applied, and
    ''' RapportListe is shown with the extra addresses before sending; the send button is not
    ''' disabled here.
    ''' </summary>
    Private Sub Btn_Senden_Liste_Click(sender As Object, e As EventArgs) Handles btn_Senden_Liste.Click

        If TbxZeitBeginn.Text.Length = 0 Then
            MsgBox("Bitte Beginn Berichtszeitraum angeben")
            TbxZeitBeginn.Focus()
            TbxZeitBeginn.Select()
            Exit Sub
        End If

        If TbxZeitEnde.Text.Length = 0 Then
            MsgBox("Bitte Ende Berichtszeitraum angeben")
            TbxZeitEnde.Focus()
            TbxZeitEnde.Select()
            Exit Sub
        End If

        BtnFilterSetzen.PerformClick()
        ' DoEvents lets pending window messages run, so the grid reflects the new filter before
        ' its rows are counted.
        Application.DoEvents()

        If DgvKunden.Rows.Count = 0 Then
            MsgBox("Der Bericht ist leer und wird nicht versendet!")
            Exit Sub
        End If

        Dim RL As New RapportListe(tblCUST_Zusatz_Emails)
        RL.TopMost = True
        RL.ShowDialog()

        ' Abbruch True on the closed dialog cancels without stopping the process or sending.
        If RL.Abbruch = True Then
            Exit Sub
        End If

        Alarmwächter_stoppen()
        Versenden()

        FormStart.Alarmwächter_starten(False)
        If Not blVersendet Then Exit Sub
        If BtnBesucherSenden.Visible = False And BtnLieferantenSenden.Visible = False Then
            Me.Dispose()
        Else
            If BtnBesucherSenden.Visible = True Then
                BtnBesucherSenden.Enabled = True
            End If
            If BtnLieferantenSenden.Visible = True Then
                BtnLieferantenSenden.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the visitor report modally, then re-checks CUST_OBJ_BESUCH: the button stays,
    ''' disabled, while open rows remain and is hidden otherwise.
    ''' </summary>
    Private Sub BtnBesucherSenden_Click(sender As Object, e As EventArgs) Handles BtnBesucherSenden.Click
        Dim rptBes As New RapportBesucher(strKundennummer, strBasisEmailAdresse)
        rptBes.ShowDialog()

        'Button nach Schließen Form nur anzeigen wenn es noch unberichtete Besuche gibt

        Dim intOffeneID As Integer = 0

        sql = "SELECT * FROM CUST_OBJ_BESUCH WHERE CUSTOMER_NR = @KDNR AND RAPORT_DONE = 0"

        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@KDNR", strKundennummer)

        Try
            intOffeneID = Fbcmd.ExecuteScalar
        Catch ex As Exception

        End Try

        If intOffeneID > 0 Then
            Me.BtnBesucherSenden.Visible = True
            Me.BtnBesucherSenden.Enabled = False
        Else
            Me.BtnBesucherSenden.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for suppliers, with CUST_OBJ_LIEFER.
    ''' </summary>
    Private Sub BtnLieferantenSenden_Click(sender As Object, e As EventArgs) Handles BtnLieferantenSenden.Click
        Dim rptLie As New RapportLieferanten(strKundennummer, strBasisEmailAdresse)
        rptLie.ShowDialog()

        Dim intOffeneID As Integer = 0

        sql = "SELECT * FROM CUST_OBJ_LIEFER WHERE CUSTOMER_NR = @KDNR AND RAPORT_DONE = 0"

        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@KDNR", strKundennummer)

        Try
            intOffeneID = Fbcmd.ExecuteScalar
        Catch ex As Exception

        End Try

        If intOffeneID > 0 Then
            Me.BtnLieferantenSenden.Visible = True
            Me.BtnLieferantenSenden.Enabled = False
        Else
            Me.BtnLieferantenSenden.Visible = False
        End If
    End Sub


    'Überwachung der Datumseingabe bestimmt die Sichtbarkeit des Datagridview und ders Sendebuttons
    Private Sub TbxZeitBeginn_TextChanged(sender As Object, e As EventArgs) Handles TbxZeitBeginn.TextChanged
        ' sender.text is late-bound on the text box. Any error, such as a time text CDate cannot
        ' parse in LiegtBeginnVorEnde, is swallowed, and the rest of the handler is skipped.
        Try
            If sender.text.ToString.Trim.Length > 0 Then
                'Ist bereits ein Enddatum vorhanden
                If TbxZeitEnde.Text.Trim.Length > 0 Then    'Beginn wurde bereits angeben
                    If LiegtBeginnVorEnde() = True Then
                        btn_Senden.Show()
                    Else
                        btn_Senden.Hide()
                        MsgBox("Das Ende liegt vor dem Beginn des Berichtszeitraums")
                        DgvKunden.ClearSelection()
                        ' Clearing the end box re-enters TbxZeitEnde_TextChanged with empty text,
                        ' which hides the send button again.
                        TbxZeitEnde.Text = ""
                    End If
                Else
                    btn_Senden.Hide()
                End If

                ' Any non-empty begin reveals the end group, which also shows the filter buttons
                ' through GbxEnde_VisibleChanged.
                GbxEnde.Show()
            Else

                btn_Senden.Hide()
                GbxEnde.Hide()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the begin handler: the send button appears only when both times are set and the
    ''' begin lies strictly before the end.
    ''' </summary>
    Private Sub TbxZeitEnde_TextChanged(sender As Object, e As EventArgs) Handles TbxZeitEnde.TextChanged
        Try
            If sender.text.ToString.Trim.Length > 0 Then    'Enddatum wurde bereits angegeben
                'Ist bereits ein Beginndatum vorhanden
                If TbxZeitBeginn.Text.Trim.Length > 0 Then
                    If LiegtBeginnVorEnde() = True Then
                        btn_Senden.Show()
                    Else
                        btn_Senden.Hide()
                        MsgBox("Das Ende liegt vor dem Beginn des Berichtszeitraums")
                        DgvKunden.ClearSelection()
                        ' Clearing the box here re-enters this handler with empty text, which only
                        ' hides the button.
                        TbxZeitEnde.Text = ""
                    End If
                Else
                    btn_Senden.Hide()
                End If
            Else
                btn_Senden.Hide()

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Joins each picker's Value, converted to text, with the typed time and parses the result with
    ''' CDate under the current culture. A begin equal to the end returns False, so a zero-length
    ''' window is rejected.
    ''' </summary>
    Private Function LiegtBeginnVorEnde() As Boolean

        Dim startB As DateTime = CDate(DtpBeginn.Value & " " & TbxZeitBeginn.Text.Trim)
        Dim endeB As DateTime = CDate(DtpEnde.Value & " " & TbxZeitEnde.Text.Trim)

        If startB < endeB Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub Rapport_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        DgvKunden.ClearSelection()

        HintergrundFarbe_anpassen(Me)

    End Sub

    ''' <summary>
    ''' Whenever the send button appears the selection is cleared, so no row looks picked in the
    ''' report view.
    ''' </summary>
    Private Sub Btn_Senden_VisibleChanged(sender As Object, e As EventArgs) Handles btn_Senden.VisibleChanged
        If sender.visible = True Then
            DgvKunden.ClearSelection()
        End If
    End Sub

    ''' <summary>
    ''' Toggles the filter buttons together with the end group, and resets the send button text to
    ''' the base address each time the group appears.
    ''' </summary>
    Private Sub GbxEnde_VisibleChanged(sender As Object, e As EventArgs) Handles GbxEnde.VisibleChanged
        If sender.visible = True Then
            BtnFilterSetzen.Show()
            BtnFilterAufheben.Show()
            btn_Senden.Text = "Bericht an " & vbCrLf & strBasisEmailAdresse & " senden"
        Else
            BtnFilterSetzen.Hide()
            BtnFilterAufheben.Hide()
        End If

    End Sub

    ''' <summary>
    ''' The tooltip text is built once in Rapport_Load, so later changes to lstEmails do not show
    ''' here.
    ''' </summary>
    Private Sub Btn_Senden_MouseHover(sender As Object, e As EventArgs) Handles btn_Senden.MouseHover
        ToolTip1.SetToolTip(btn_Senden, sbEmailListe.ToString.Trim)
    End Sub


End Class
