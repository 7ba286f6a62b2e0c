' Handles several parts of the admin form: choosing, test-playing and saving alarm tones for slots
' 3 and 4, reloading each tab's data when the tab control is clicked, and resetting the phone-book
' and staff entry fields. A tone choice is held in the form-level pairs strSound3/intNrSound3 and
' strSound4/intNrSound4. The checkbox handlers set these pairs, the test buttons read the name and
' the save buttons write the number. Test playback for both slots goes through the single shared
' wavThread. Database writes reuse the shared sql, Fbcmd and FbCn. Option Compare Text makes every
' string comparison here case-insensitive, including the Select Case tone names and tab matching.
Option Compare Text
Imports FirebirdSql.Data.FirebirdClient
Imports FirebirdSql.Data.Isql
Imports System.ServiceProcess
Imports System.Security.Cryptography
Imports System.Threading

Partial Public Class FormAdmin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refuses when none of the three slot-3 boxes is checked, or while an earlier test thread is
    ''' still alive. Otherwise it disables the button for the duration of the test and starts
    ''' Wav3_abspielen on a new thread.
    ''' </summary>
    Private Sub BtnSoundtest3_Click(sender As Object, e As EventArgs) Handles BtnSoundtest3.Click
        ' And (not AndAlso) evaluates all three checks; the message appears only when every box is
        ' unchecked.
        If Me.ChbxAlarmton3_1.CheckState = CheckState.Unchecked And Me.ChbxAlarmton3_2.CheckState = CheckState.Unchecked And Me.ChbxAlarmton3_3.CheckState = CheckState.Unchecked Then
            MsgBox("Es ist kein Alarmton ausgewählt")
            Exit Sub
        End If
        Try
            ' wavThread is shared with the slot-4 test, so a running test of either slot blocks
            ' both buttons.
            If (wavThread IsNot Nothing) Then
                If wavThread.IsAlive Then Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        sender.Enabled = False
        If Not strSound3 = "" Then
            Try
                wavThread = New Thread(AddressOf Wav3_abspielen)
                wavThread.Start()
                ' Join blocks the UI thread until Wav3_abspielen returns. Because Play uses
                ' Background mode it returns once playback has started, so the wait is short while
                ' the tone keeps sounding.
                wavThread.Join()
            Catch ex As Exception
            End Try
        End If
        ' Spins until the thread reports it is no longer alive before the button is re-enabled.
        Do While (wavThread.IsAlive)
        Loop
        sender.Enabled = True
        ' Clearing the reference lets the next click pass the IsAlive check above.
        wavThread = Nothing
    End Sub
    ''' <summary>
    ''' Maps the tone name to an embedded sound resource. Any other value, including an empty
    ''' string, plays nothing, and playback errors are swallowed.
    ''' </summary>
    Private Sub Wav3_abspielen()
        Select Case strSound3.ToString
            Case "Gong"
                Try
                    My.Computer.Audio.Play(My.Resources.gong, AudioPlayMode.Background)
                Catch ex As Exception
                End Try
            Case "Alarm1"
                Try
                    My.Computer.Audio.Play(My.Resources.Alarm1, AudioPlayMode.Background)
                Catch ex As Exception
                End Try
            Case "Alarm2"
                Try
                    My.Computer.Audio.Play(My.Resources.Alarm2, AudioPlayMode.Background)
                Catch ex As Exception
                End Try
        End Select
    End Sub
    ''' <summary>
    ''' Stops any playing tone, then writes the current intNrSound3 into STG_9 together with the
    ''' logged-in user and a timestamp.
    ''' </summary>
    Private Sub BtnSound3_Click(sender As Object, e As EventArgs) Handles BtnSound3.Click
        ' Disabling the button during the save keeps a double click from issuing a second UPDATE;
        ' it is re-enabled after both success and failure.
        sender.enabled = False
        Try
            My.Computer.Audio.Stop()
        Catch ex As Exception
        End Try
        ' The user name is passed as a parameter, with Nothing replaced by an empty string. The
        ' number and the time are built into the SQL text, the time as day.month.year
        ' hours:minutes with seconds dropped.
        sql = "UPDATE SETTINGS SET STG_9 = " & intNrSound3 & ",PROCESSED_BY = @Nutzer,PROCESSED_AT = '" & Now.ToString("dd.MM.yyyy HH:mm") & "'"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@Nutzer", If(strAngemeldeterNutzer, ""))
        Try
            Fbcmd.ExecuteNonQuery
            ' The chosen number is kept, so clicking again without a new choice saves the same tone.
            ' On failure a message is shown and the value is kept.
            MsgBox("Die Speicherung ist durchgeführt")
        Catch ex As Exception
            ' The database error text is appended to the message so the cause is visible to the
            ' user.
            MsgBox("Die Speicherung ist fehlgeschlagen: " & ex.Message)
        End Try
        sender.enabled = True

    End Sub

    ''' <summary>
    ''' The four slot-4 checkboxes act as a radio group: checking one unchecks the others. That
    ''' fires their handlers, whose Else branches only reset the style. The mapping used is 1 =
    ''' Gong, 2 = Alarm1, 3 = Alarm2, 0 = off.
    ''' </summary>
    Private Sub ChbxAlarmton4_1_CheckedChanged(sender As Object, e As EventArgs) Handles ChbxAlarmton4_1.CheckedChanged
        If sender.checkstate = CheckState.Checked Then
            ChbxAlarmton4_2.CheckState = CheckState.Unchecked
            ChbxAlarmton4_3.CheckState = CheckState.Unchecked
            ' Unchecking "Aus" only turns its text black, so the values set below are not
            ' overwritten.
            ChbxAlarmton4_Aus.Checked = False
            ' The test button is re-enabled here because selecting "Aus" disables it.
            BtnSoundtest4.Enabled = True
            BtnSound4.Enabled = True
            strSound4 = "Gong"
            intNrSound4 = 1
            ' A checked tone is highlighted in green and at 10 pt; unchecking restores black at
            ' 8.25 pt.
            sender.forecolor = Color.Green
            sender.Font = New Font("Microsoft Sans Serif", 10)
        Else
            sender.forecolor = Color.Black
            sender.Font = New Font("Microsoft Sans Serif", 8.25)
        End If
    End Sub
    ''' <summary>
    ''' Same as the Gong handler, but selects Alarm1 with number 2.
    ''' </summary>
    Private Sub ChbxAlarmton4_2_CheckedChanged(sender As Object, e As EventArgs) Handles ChbxAlarmton4_2.CheckedChanged
        If sender.checkstate = CheckState.Checked Then
            ChbxAlarmton4_1.CheckState = CheckState.Unchecked
            ChbxAlarmton4_3.CheckState = CheckState.Unchecked
            ChbxAlarmton4_Aus.Checked = False
            BtnSoundtest4.Enabled = True
            BtnSound4.Enabled = True
            strSound4 = "Alarm1"
            intNrSound4 = 2
            sender.forecolor = Color.Green
            sender.Font = New Font("Microsoft Sans Serif", 10)
        Else
            sender.forecolor = Color.Black
            sender.Font = New Font("Microsoft Sans Serif", 8.25)
        End If

    End Sub

    ''' <summary>
    ''' Same as the Gong handler, but selects Alarm2 with number 3.
    ''' </summary>
    Private Sub ChbxAlarmton4_3_CheckedChanged(sender As Object, e As EventArgs) Handles ChbxAlarmton4_3.CheckedChanged
        If sender.checkstate = CheckState.Checked Then
            ChbxAlarmton4_1.CheckState = CheckState.Unchecked
            ChbxAlarmton4_2.CheckState = CheckState.Unchecked
            ChbxAlarmton4_Aus.Checked = False
            BtnSoundtest4.Enabled = True
            BtnSound4.Enabled = True
            strSound4 = "Alarm2"
            intNrSound4 = 3
            sender.forecolor = Color.Green
            sender.Font = New Font("Microsoft Sans Serif", 10)
        Else
            sender.forecolor = Color.Black
            sender.Font = New Font("Microsoft Sans Serif", 8.25)
        End If

    End Sub

    ''' <summary>
    ''' "Aus" clears the three tone boxes and disables only the test button. BtnSound4 stays
    ''' enabled, so the value 0 can still be saved. The tone values are set after the unchecking
    ''' because the unchecked handlers do not touch them.
    ''' </summary>
    Private Sub ChbxAlarmton4_Aus_CheckedChanged(sender As Object, e As EventArgs) Handles ChbxAlarmton4_Aus.CheckedChanged
        If sender.checked = True Then
            ChbxAlarmton4_1.Checked = False
            ChbxAlarmton4_2.Checked = False
            ChbxAlarmton4_3.Checked = False
            BtnSoundtest4.Enabled = False
            intNrSound4 = 0
            sender.forecolor = Color.Red
            strSound4 = ""
        Else
            sender.forecolor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the slot-3 test, using strSound4 and Wav4_abspielen.
    ''' </summary>
    Private Sub BtnSoundtest4_Click(sender As Object, e As EventArgs) Handles BtnSoundtest4.Click
        If Me.ChbxAlarmton4_1.CheckState = CheckState.Unchecked And Me.ChbxAlarmton4_2.CheckState = CheckState.Unchecked And Me.ChbxAlarmton4_3.CheckState = CheckState.Unchecked Then
            MsgBox("Es ist kein Alarmton ausgewählt")
            Exit Sub
        End If
        Try
            If (wavThread IsNot Nothing) Then
                If wavThread.IsAlive Then Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        sender.Enabled = False
        ' With "Aus" selected strSound4 is empty, so no thread is started.
        If Not strSound4 = "" Then
            Try
                wavThread = New Thread(AddressOf Wav4_abspielen)
                wavThread.Start()
                wavThread.Join()
            Catch ex As Exception
            End Try
        End If
        Do While (wavThread.IsAlive)
        Loop
        sender.Enabled = True
        wavThread = Nothing
    End Sub
    ''' <summary>
    ''' Same mapping as Wav3_abspielen, driven by strSound4.
    ''' </summary>
    Private Sub Wav4_abspielen()
        Select Case strSound4.ToString
            Case "Gong"
                Try
                    My.Computer.Audio.Play(My.Resources.gong, AudioPlayMode.Background)
                Catch ex As Exception
                End Try
            Case "Alarm1"
                Try
                    My.Computer.Audio.Play(My.Resources.Alarm1, AudioPlayMode.Background)
                Catch ex As Exception
                End Try
            Case "Alarm2"
                Try
                    My.Computer.Audio.Play(My.Resources.Alarm2, AudioPlayMode.Background)
                Catch ex As Exception
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Same save as BtnSound3_Click, but for STG_10; every row is updated and the number is kept
    ''' after saving.
    ''' </summary>
    Private Sub BtnSound4_Click(sender As Object, e As EventArgs) Handles BtnSound4.Click
        sender.enabled = False
        Try
            My.Computer.Audio.Stop()
        Catch ex As Exception
        End Try
        ' Same statement shape as the slot-3 save, with intNrSound4 as the value.
        sql = "UPDATE SETTINGS SET STG_10 = " & intNrSound4 & ",PROCESSED_BY = @Nutzer,PROCESSED_AT = '" & Now.ToString("dd.MM.yyyy HH:mm") & "'"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@Nutzer", If(strAngemeldeterNutzer, ""))
        Try
            Fbcmd.ExecuteNonQuery
            MsgBox("Die Speicherung ist durchgeführt")
        Catch ex As Exception
            MsgBox("Die Speicherung ist fehlgeschlagen: " & ex.Message)
        End Try
        sender.enabled = True
    End Sub

    ''' <summary>
    ''' Runs on every click of the tab control. Pages are matched by comparing their string forms
    ''' rather than the objects, and the first Case whose string equals the selected page's string
    ''' wins.
    ''' </summary>
    Private Sub TabControl_Click(sender As Object, e As EventArgs) Handles TabControl.Click
        Select Case TabControl.SelectedTab.ToString
            Case TabRechte.ToString
                LbxNutzer.BackColor = colorBackground
                ChLBxNutzerrechte.BackColor = colorBackground
            Case TabEinstellungen.ToString
                ' If loading the settings table returns Nothing, the settings controls are not
                ' initialised.
                tblSettings = TblSettings_laden()
                If tblSettings Is Nothing Then Exit Sub
                Einstellungen_Initialisieren()
            Case TabTelefon.ToString
                DgvTel.BackgroundColor = colorBackground
                Telbuch_Aktualisieren()
                ' Clears every TextBox on the page except those showing the placeholder
                ' strPflichteingabeDefault, compared after trimming. Reset_Variablen_Telefonbuch
                ' then puts the placeholder back into the required boxes.
                For Each CTL As Control In TabTelefon.Controls
                    If TypeOf CTL Is TextBox Then
                        Dim strText = CTL.Text.ToString.Trim
                        If strText = strPflichteingabeDefault Then Continue For
                        CTL.Text = ""
                        Continue For
                    End If
                Next
                Reset_Variablen_Telefonbuch()
                Me.BtnTelefonFelderLeeren.PerformClick()
            Case TabMA.ToString
                DgvMA.BackgroundColor = colorBackground
                ' Widens STAFF.ZIPCODE to varchar(11) each time the staff page is opened. Any
                ' error is ignored so that loading the staff list still proceeds.
                sql = "ALTER TABLE STAFF ALTER ZIPCODE TYPE varchar(11)"
                Fbcmd = New FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                MA_Aktualisieren()
                For Each CTL As Control In TabMA.Controls
                    If TypeOf CTL Is TextBox Then
                        Dim strText = CTL.Text.ToString.Trim
                        If strText = strPflichteingabeDefault Then Continue For
                        CTL.Text = ""
                        Continue For
                    End If
                Next
                Reset_Variablen_MA()
                Me.BtnNeuerMA.PerformClick()
            Case TabEingabehilfenI.ToString
                DgvTextbausteine.BackgroundColor = colorBackground
                DgvStatusmeldungen.BackgroundColor = colorBackground
                DgvTextbausteine_initialisieren()
                DgvStatusmeldungen_initialisieren()
                DgvTage_initialisieren()
                Me.BtnPreviewToDo.PerformClick()
                ' With intVersion 2, RadioButton2 is forced on and both buttons are locked.
                ' Otherwise RadioButton1 becomes the default and both stay selectable.
                If intVersion = 2 Then
                    RadioButton2.Checked = True
                    RadioButton1.Enabled = False
                    RadioButton2.Enabled = False
                Else
                    RadioButton1.Checked = True
                    RadioButton1.Enabled = True
                    RadioButton2.Enabled = True
                End If
                Wochentage_Unchecked()
            Case TabEingabehilfenII.ToString
                DgvKennzeichen.BackgroundColor = colorBackground
                DgvFirma.BackgroundColor = colorBackground
                DgvMA_FA.BackgroundColor = colorBackground
                DgvMat.BackgroundColor = colorBackground
                Dgv_INPUT_LIEFERANTEN_laden()

            Case TabKunden.ToString
                DgvMassnahmen.BackgroundColor = colorBackground
                ' blIstGeladen stays False while the customer data, grids and filter are rebuilt,
                ' and is set True only after the filter step.
                blIstGeladen = False
                Kunden_Aktualisieren()
                For Each CTL As Control In GbxKunden.Controls
                    If TypeOf CTL Is TextBox Then CTL.Text = ""
                Next
                Me.BtnKundeNeu.PerformClick()
                Me.BtnKdSave.Enabled = False
                CUST_MODULS_aktualisieren()
                TblCUST_Obj_Infos_laden()
                DgvMassnahmen_Initialize()
                Try
                    ' Filters the measures view to CUSTOMER_NR '999' when the view exists;
                    ' otherwise the filter string is cleared to "".
                    MassnahmenFilter = "CUSTOMER_NR = '999'"
                    If Not dvMassnahmen Is Nothing Then dvMassnahmen.RowFilter = MassnahmenFilter Else MassnahmenFilter = ""
                Catch ex As Exception
                End Try
                blIstGeladen = True
                Dubletten_löschen_2_Parameter("CUSTOMERS_EMAIL", "CUSTOMER_NR", "E_MAIL", "ID")
                TblCUST_Zusatz_Emails_laden("")
                Tbl_Sonderzutritt_laden()
                Admittance_reset()
                LbxEmail.Items.Clear()
                Rdbtn1.Checked = True
                Groupboxen_deaktivieren()
                DgvKdStammdaten.ClearSelection()
            Case TabKundenKto.ToString
                ' blGeladen is False and the wait cursor is shown while both account grids
                ' initialise.
                blGeladen = False
                Me.Cursor = Cursors.WaitCursor
                DgvKundenLinks_Initialize()
                DgvKundenRechts_Initialize()
                Me.Cursor = Cursors.Default
                blGeladen = True
        End Select
    End Sub
    ''' <summary>
    ''' Resets the phone-book field variables to the literal text "NULL", not to Nothing. It then
    ''' restores the grey placeholder in the name and function boxes, calling Refresh so the change
    ''' is painted immediately.
    ''' </summary>
    Private Sub Reset_Variablen_Telefonbuch()
        strTbxVorname = "NULL"
        strTbxTel1 = "NULL"
        strTbxTel2 = "NULL"
        strTbxTel3 = "NULL"
        strTbxFax = "NULL"
        strTbxEmail = "NULL"
        strTbxZusatz = "NULL"
        strTbxFunktion = "NULL"
        With TbxName
            .Text = strPflichteingabeDefault
            .ForeColor = Color.FromArgb(117, 117, 116)
            .Refresh()
        End With
        With TbxFunktion
            .Text = strPflichteingabeDefault
            .ForeColor = Color.FromArgb(117, 117, 116)
            .Refresh()
        End With
    End Sub
    ''' <summary>
    ''' Same reset for the staff fields, with the placeholder restored in the name, city and
    ''' function boxes.
    ''' </summary>
    Private Sub Reset_Variablen_MA()
        strTbxVornameMA = "NULL"
        strDtpGeburtstagMA = "NULL"
        strTbxPLZMA = "NULL"
        strTbxOrtMA = "NULL"
        strTbxStrasseMA = "NULL"
        strTbxTel1MA = "NULL"
        strTbxTel2MA = "NULL"
        strTbxTel3MA = "NULL"
        strTbxFaxMA = "NULL"
        strTbxEMailMA = "NULL"
        strTbxFunktionMA = "NULL"
        With TbxNameMA
            .Text = strPflichteingabeDefault
            .ForeColor = Color.FromArgb(117, 117, 116)
            .Refresh()
        End With
        With TbxOrtMA
            .Text = strPflichteingabeDefault
            .ForeColor = Color.FromArgb(117, 117, 116)
            .Refresh()
        End With
        With TbxFunktionMA
            .Text = strPflichteingabeDefault
            .ForeColor = Color.FromArgb(117, 117, 116)
            .Refresh()
        End With
    End Sub
    ''' <summary>
    ''' Called from the settings tab only after tblSettings has loaded. It fills the sound, SMS,
    ''' alarm e-mail, announcement text, search target, URL and e-mail settings in that order.
    ''' </summary>
    Private Sub Einstellungen_Initialisieren()
        Sound_zuordnen()
        SMS_Initialisieren()
        AlarmE_Mail_initialisieren()
        Ansagetext_einlesen()
        Suchziel_einlesen()
        URL_Aktualisieren()
        Email_Initialisieren()
    End Sub
End Class
