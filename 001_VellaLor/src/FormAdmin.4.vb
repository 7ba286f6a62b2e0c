' Handles the developer menu entry and three alarm-tone groups on the admin form. Each group has
' three tone check boxes and an off box that act like radio buttons: checking one clears the
' others, and the handlers record the choice as a name (strSoundN) and a number (intNrSoundN, 0
' for off and 1 to 3 for a tone). A test button passes the name to a short-lived worker thread,
' held in the shared wavThread, which plays the matching embedded resource. A save button stops
' playback and writes the number into a SETTINGS column. Option Compare Text makes the = and
' Select Case string tests here ignore case.
Option Compare Text

Partial Public Class FormAdmin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the developer form, either directly or after a password prompt. The direct path uses
    ''' Show, which is non-modal. The prompted path uses ShowDialog, which blocks until the form
    ''' closes.
    ''' </summary>
    Private Sub EntwicklerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EntwicklerTSMI.Click
        Dim Dev As Developper
        ' This = comparison follows Option Compare Text, so it ignores case. The prompt path below
        ' uses String.Equals, which Option Compare does not affect, so there the case must match
        ' exactly.
        If strAngemeldeterNutzer = strEntwicklerPw Then
            Dev = New Developper(True)
            Dev.Show()
        Else
            ' Nur für die Entwickler freigegeben!
            KennwortDialog.ShowDialog()
            ' Or does not short-circuit, so the typed value is read and trimmed even after a
            ' cancel. Either a mismatch or a cancel leads to the error message.
            If (Not KennwortDialog.Kennwort.ToString.Trim.Equals(strEntwicklerPw)) Or KennwortDialog.Abbruch Then
                MsgBox("Falsches Kennwort")
            Else
                Dev = New Developper(True)
                Dev.ShowDialog()
                ' Runs only after the modal developer form has closed.
                Kennwort = ""
            End If
        End If
    End Sub

    Private Sub ChbxAlarmton1_1_CheckedChanged(sender As Object, e As EventArgs) Handles ChbxAlarmton1_1.CheckedChanged
        ' sender is typed Object, so checkstate, forecolor and Font are late-bound calls. Checking
        ' this box unchecks its siblings, which raises their CheckedChanged handlers. Their Else
        ' branches then reset them to black 8.25 pt, so only the chosen box stays green at 10 pt.
        If sender.checkstate = CheckState.Checked Then
            ChbxAlarmton1_2.CheckState = CheckState.Unchecked
            ChbxAlarmton1_3.CheckState = CheckState.Unchecked
            ' Clearing the off box raises its handler, whose Else branch turns it black again.
            ChbxAlarmton1_Aus.Checked = False
            BtnSoundtest1.Enabled = True
            BtnSound1.Enabled = True
            strSound1 = "Gong"
            ' Number written to STG_7 on save: 1 for Gong, 2 for Alarm1, 3 for Alarm2, 0 for off.
            intNrSound1 = 1
            sender.forecolor = Color.Green
            sender.Font = New System.Drawing.Font("Microsoft Sans Serif", 10)
        Else
            sender.forecolor = Color.Black
            sender.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25)
        End If
    End Sub

    Private Sub ChbxAlarmton1_2_CheckedChanged(sender As Object, e As EventArgs) Handles ChbxAlarmton1_2.CheckedChanged
        If sender.checkstate = CheckState.Checked Then
            ChbxAlarmton1_1.CheckState = CheckState.Unchecked
            ChbxAlarmton1_3.CheckState = CheckState.Unchecked
            ChbxAlarmton1_Aus.Checked = False
            BtnSoundtest1.Enabled = True
            BtnSound1.Enabled = True
            strSound1 = "Alarm1"
            intNrSound1 = 2
            sender.forecolor = Color.Green
            sender.Font = New System.Drawing.Font("Microsoft Sans Serif", 10)
        Else
            sender.forecolor = Color.Black
            sender.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25)
        End If
    End Sub

    Private Sub ChbxAlarmton1_3_CheckedChanged(sender As Object, e As EventArgs) Handles ChbxAlarmton1_3.CheckedChanged
        If sender.checkstate = CheckState.Checked Then
            ChbxAlarmton1_1.CheckState = CheckState.Unchecked
            ChbxAlarmton1_2.CheckState = CheckState.Unchecked
            ChbxAlarmton1_Aus.Checked = False
            BtnSoundtest1.Enabled = True
            BtnSound1.Enabled = True
            strSound1 = "Alarm2"
            intNrSound1 = 3
            sender.forecolor = Color.Green
            sender.Font = New System.Drawing.Font("Microsoft Sans Serif", 10)
        Else
            sender.forecolor = Color.Black
            sender.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25)
        End If
    End Sub

    ''' <summary>
    ''' Switching the tone off clears all three tone boxes and sets the stored choice to number 0
    ''' and an empty name.
    ''' </summary>
    Private Sub ChbxAlarmton1_Aus_CheckedChanged(sender As Object, e As EventArgs) Handles ChbxAlarmton1_Aus.CheckedChanged
        If sender.checked = True Then
            ChbxAlarmton1_1.Checked = False
            ChbxAlarmton1_2.Checked = False
            ChbxAlarmton1_3.Checked = False
            ' Only the test button is disabled. BtnSound1 keeps its state, so the 0 for off can
            ' still be saved.
            BtnSoundtest1.Enabled = False
            intNrSound1 = 0
            sender.forecolor = Color.Red
            strSound1 = ""
        Else
            sender.forecolor = Color.Black
        End If

    End Sub

    Private Sub BtnSoundtest1_Click(sender As Object, e As EventArgs) Handles BtnSoundtest1.Click
        ' And evaluates all three tests. The message shows only when no tone box is checked,
        ' whatever the state of the off box.
        If ChbxAlarmton1_1.CheckState = CheckState.Unchecked And ChbxAlarmton1_2.CheckState = CheckState.Unchecked And ChbxAlarmton1_3.CheckState = CheckState.Unchecked Then
            MsgBox("Es ist kein Alarmton ausgewählt")
            Exit Sub
        End If
        Try
            ' wavThread is shared by the test buttons of groups 1 and 2. A click is ignored while
            ' an earlier playback thread is still running.
            If Not (wavThread Is Nothing) Then
                If wavThread.IsAlive Then Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try

        sender.Enabled = False

        If Not strSound1 = "" Then
            Try
                ' Join blocks the UI thread until Wav1_abspielen returns. Audio.Play in Background
                ' mode returns right away while the sound keeps playing, so the wait is short and
                ' the click does not wait for the sound to end.
                wavThread = New System.Threading.Thread(AddressOf Wav1_abspielen)
                wavThread.Start()
                wavThread.Join()
            Catch ex As Exception
            End Try
        End If

        ' After Join the thread has already ended, so this loop falls through at once.
        While (wavThread.IsAlive) : End While

        sender.Enabled = True
        ' Clearing the reference lets the next test click get past the IsAlive check.
        wavThread = Nothing
    End Sub

    Private Sub Wav1_abspielen()
        ' Because of Option Compare Text, the Case labels match regardless of case. An empty name
        ' matches no case, so nothing plays.
        Dim strTemp As String = strSound1.ToString
        Select Case strTemp
            Case "Gong"
                Try : My.Computer.Audio.Play(My.Resources.gong, AudioPlayMode.Background) : Catch ex As Exception : End Try
            Case "Alarm1"
                Try : My.Computer.Audio.Play(My.Resources.Alarm1, AudioPlayMode.Background) : Catch ex As Exception : End Try
            Case "Alarm2"
                Try : My.Computer.Audio.Play(My.Resources.Alarm2, AudioPlayMode.Background) : Catch ex As Exception : End Try

        End Select


    End Sub

    Private Sub BtnSound1_Click(sender As Object, e As EventArgs) Handles BtnSound1.Click
        sender.enabled = False
        Try
            ' Stops any test sound that is still playing before the choice is saved.
            My.Computer.Audio.Stop()
        Catch ex As Exception

        End Try


        ' Builds the statement by concatenating text. The number goes in as a literal, for example
        ' STG_7 = 2 for Alarm1. The timestamp goes in as a quoted dd.MM.yyyy HH:mm string. Only
        ' the user name is bound as a parameter. Because there is no WHERE clause, the statement
        ' writes every row of SETTINGS.
        sql = "UPDATE SETTINGS SET STG_7 = " & intNrSound1 & _
        ",PROCESSED_BY = @PROCESSED_BY,PROCESSED_AT = '" & Now.ToString("dd.MM.yyyy HH:mm") & "'"
        Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
        ' If(x, "") replaces a Nothing user name with an empty string, so the parameter always has
        ' a value.
        Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", If(strAngemeldeterNutzer, ""))
        Try
            Fbcmd.ExecuteNonQuery()
            ' The chosen number stays, so saving again without a new pick writes the same value.
            MsgBox("Die Speicherung ist durchgeführt")
        Catch ex As Exception
            MsgBox("Die Speicherung ist fehlgeschlagen: " & ex.Message)
        End Try
        ' Runs after both success and failure, so the button never stays disabled.
        sender.enabled = True
    End Sub

    ''' <summary>
    ''' Group 2 repeats group 1, using strSound2 and intNrSound2, and its save writes to STG_8.
    ''' </summary>
    Private Sub ChbxAlarmton2_1_CheckedChanged(sender As Object, e As EventArgs) Handles ChbxAlarmton2_1.CheckedChanged
        If sender.checkstate = CheckState.Checked Then
            ChbxAlarmton2_2.CheckState = CheckState.Unchecked
            ChbxAlarmton2_3.CheckState = CheckState.Unchecked
            ChbxAlarmton2_Aus.Checked = False
            BtnSoundtest2.Enabled = True
            BtnSound2.Enabled = True
            strSound2 = "Gong"
            intNrSound2 = 1
            sender.forecolor = Color.Green
            sender.Font = New System.Drawing.Font("Microsoft Sans Serif", 10)
        Else
            sender.forecolor = Color.Black
            sender.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25)
        End If
    End Sub

    Private Sub ChbxAlarmton2_2_CheckedChanged(sender As Object, e As EventArgs) Handles ChbxAlarmton2_2.CheckedChanged
        If sender.checkstate = CheckState.Checked Then
            ChbxAlarmton2_1.CheckState = CheckState.Unchecked
            ChbxAlarmton2_3.CheckState = CheckState.Unchecked
            ChbxAlarmton2_Aus.Checked = False
            BtnSoundtest2.Enabled = True
            BtnSound2.Enabled = True
            strSound2 = "Alarm1"
            intNrSound2 = 2
            sender.forecolor = Color.Green
            sender.Font = New System.Drawing.Font("Microsoft Sans Serif", 10)
        Else
            sender.forecolor = Color.Black
            sender.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25)
        End If
    End Sub

    Private Sub ChbxAlarmton2_3_CheckedChanged(sender As Object, e As EventArgs) Handles ChbxAlarmton2_3.CheckedChanged
        If sender.checkstate = CheckState.Checked Then
            ChbxAlarmton2_1.CheckState = CheckState.Unchecked
            ChbxAlarmton2_2.CheckState = CheckState.Unchecked
            ChbxAlarmton2_Aus.Checked = False
            BtnSoundtest2.Enabled = True
            BtnSound2.Enabled = True
            strSound2 = "Alarm2"
            intNrSound2 = 3
            sender.forecolor = Color.Green
            sender.Font = New System.Drawing.Font("Microsoft Sans Serif", 10)
        Else
            sender.forecolor = Color.Black
            sender.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25)
        End If
    End Sub

    ''' <summary>
    ''' Setting group 2 to off stores 0 and an empty name and clears the three tone boxes. BtnSound2
    ''' stays usable so the 0 can be saved.
    ''' </summary>
    Private Sub ChbxAlarmton2_Aus_CheckedChanged(sender As Object, e As EventArgs) Handles ChbxAlarmton2_Aus.CheckedChanged
        If sender.checked = True Then
            ChbxAlarmton2_1.Checked = False
            ChbxAlarmton2_2.Checked = False
            ChbxAlarmton2_3.Checked = False
            BtnSoundtest2.Enabled = False
            intNrSound2 = 0
            sender.forecolor = Color.Red
            strSound2 = ""
        Else
            sender.forecolor = Color.Black
        End If

    End Sub

    ''' <summary>
    ''' Uses the same wavThread as group 1, so a test in one group is ignored while the other
    ''' group's playback thread is alive.
    ''' </summary>
    Private Sub BtnSoundtest2_Click(sender As Object, e As EventArgs) Handles BtnSoundtest2.Click
        If ChbxAlarmton2_1.CheckState = CheckState.Unchecked And ChbxAlarmton2_2.CheckState = CheckState.Unchecked And ChbxAlarmton2_3.CheckState = CheckState.Unchecked Then
            MsgBox("Es ist kein Alarmton ausgewählt")
            Exit Sub
        End If
        Try
            If Not (wavThread Is Nothing) Then
                If wavThread.IsAlive Then Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try

        sender.Enabled = False

        If Not strSound2 = "" Then
            Try
                wavThread = New System.Threading.Thread(AddressOf Wav2_abspielen)
                wavThread.Start()
                ' Join returns soon because Background playback does not block the worker thread.
                wavThread.Join()
            Catch ex As Exception
            End Try
        End If

        While (wavThread.IsAlive) : End While

        sender.Enabled = True
        ' Releasing the thread reference lets either group start the next test.
        wavThread = Nothing
    End Sub

    Private Sub Wav2_abspielen()
        ' strSound2 holds only Gong, Alarm1, Alarm2 or an empty string, as set by the group 2
        ' handlers.
        Dim strTemp As String = strSound2.ToString
        Select Case strTemp
            Case "Gong"
                Try : My.Computer.Audio.Play(My.Resources.gong, AudioPlayMode.Background) : Catch ex As Exception : End Try
            Case "Alarm1"
                Try : My.Computer.Audio.Play(My.Resources.Alarm1, AudioPlayMode.Background) : Catch ex As Exception : End Try
            Case "Alarm2"
                Try : My.Computer.Audio.Play(My.Resources.Alarm2, AudioPlayMode.Background) : Catch ex As Exception : End Try
        End Select


    End Sub

    Private Sub BtnSound2_Click(sender As Object, e As EventArgs) Handles BtnSound2.Click
        sender.enabled = False
        Try
            My.Computer.Audio.Stop()
        Catch ex As Exception
        End Try

        ' Same statement shape as the group 1 save, but it writes intNrSound2 to STG_8, for
        ' example 3 for Alarm2 or 0 for off.
        sql = "UPDATE SETTINGS SET STG_8 = " & intNrSound2 & _
        ",PROCESSED_BY = @PROCESSED_BY,PROCESSED_AT = '" & Now.ToString("dd.MM.yyyy HH:mm") & "'"
        Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", If(strAngemeldeterNutzer, ""))
        Try
            Fbcmd.ExecuteNonQuery()
            MsgBox("Die Speicherung ist durchgeführt")
        Catch ex As Exception
            MsgBox("Die Speicherung ist fehlgeschlagen: " & ex.Message)
        End Try
        ' Re-enabled whether the update succeeded or not.
        sender.enabled = True
    End Sub

    ''' <summary>
    ''' Group 3 follows the same pattern, with strSound3, intNrSound3, BtnSoundtest3 and BtnSound3.
    ''' </summary>
    Private Sub ChbxAlarmton3_1_CheckedChanged(sender As Object, e As EventArgs) Handles ChbxAlarmton3_1.CheckedChanged
        If sender.checkstate = CheckState.Checked Then
            ChbxAlarmton3_2.CheckState = CheckState.Unchecked
            ChbxAlarmton3_3.CheckState = CheckState.Unchecked
            ChbxAlarmton3_Aus.Checked = False
            BtnSoundtest3.Enabled = True
            BtnSound3.Enabled = True
            strSound3 = "Gong"
            ' 1, 2 and 3 stand for Gong, Alarm1 and Alarm2, as in the other groups.
            intNrSound3 = 1
            sender.forecolor = Color.Green
            sender.Font = New System.Drawing.Font("Microsoft Sans Serif", 10)
        Else
            sender.forecolor = Color.Black
            sender.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25)
        End If
    End Sub

    Private Sub ChbxAlarmton3_2_CheckedChanged(sender As Object, e As EventArgs) Handles ChbxAlarmton3_2.CheckedChanged
        If sender.checkstate = CheckState.Checked Then
            ChbxAlarmton3_1.CheckState = CheckState.Unchecked
            ChbxAlarmton3_3.CheckState = CheckState.Unchecked
            ChbxAlarmton3_Aus.Checked = False
            BtnSoundtest3.Enabled = True
            BtnSound3.Enabled = True
            strSound3 = "Alarm1"
            intNrSound3 = 2
            sender.forecolor = Color.Green
            sender.Font = New System.Drawing.Font("Microsoft Sans Serif", 10)
        Else
            sender.forecolor = Color.Black
            sender.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25)
        End If
    End Sub

    Private Sub ChbxAlarmton3_3_CheckedChanged(sender As Object, e As EventArgs) Handles ChbxAlarmton3_3.CheckedChanged
        If sender.checkstate = CheckState.Checked Then
            ChbxAlarmton3_1.CheckState = CheckState.Unchecked
            ChbxAlarmton3_2.CheckState = CheckState.Unchecked
            ChbxAlarmton3_Aus.Checked = False
            BtnSoundtest3.Enabled = True
            BtnSound3.Enabled = True
            strSound3 = "Alarm2"
            intNrSound3 = 3
            sender.forecolor = Color.Green
            sender.Font = New System.Drawing.Font("Microsoft Sans Serif", 10)
        Else
            sender.forecolor = Color.Black
            sender.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25)
        End If
    End Sub

    ''' <summary>
    ''' Clearing the three tone boxes raises their handlers, which reset their colour and font. The
    ''' stored number becomes 0.
    ''' </summary>
    Private Sub ChbxAlarmton3_Aus_CheckedChanged(sender As Object, e As EventArgs) Handles ChbxAlarmton3_Aus.CheckedChanged
        If sender.checked = True Then
            ChbxAlarmton3_1.Checked = False
            ChbxAlarmton3_2.Checked = False
            ChbxAlarmton3_3.Checked = False
            ' BtnSound3 keeps its state, so the 0 can still be saved from here.
            BtnSoundtest3.Enabled = False
            intNrSound3 = 0
            sender.forecolor = Color.Red
        Else
            sender.forecolor = Color.Black
        End If

    End Sub


End Class
