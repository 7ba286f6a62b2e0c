Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Das Hauptformular: Anmeldung gegen USER_RIGHTS, je Recht ein Knopf zu den Programmteilen,
''' die Lampe des Alarmwächters. Wird es geschlossen, endet VellaLor.
''' </summary>
Public Class FormStart

    Private Sub FormStart_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Bei mehreren Bildschirmen wird gefragt, auf welchem VellaLor arbeiten soll.
        oScreens = Screen.AllScreens
        If oScreens.Length > 1 Then
            Using frm As New Monitorsteuerung(oScreens.Length)
                frm.ShowDialog()
            End Using
            Auf_Monitor_zeigen(Me)
        End If

        TblNutzerrechte_laden()
        CbxNutzer.Items.Clear()
        If tblNutzerRechte IsNot Nothing Then
            For Each row As DataRow In tblNutzerRechte.Rows
                CbxNutzer.Items.Add(row.Item("NEW_USER").ToString.Trim)
            Next
        End If

        ' Eine neuere Version beim Anbieter wird geladen; LblHwPasswort meldet es.
        Update_VellaLor()
    End Sub

    Private Sub FormStart_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        HintergrundFarbe_anpassen(Me)
    End Sub

    ''' <summary>
    ''' Zeigt ein Formular auf dem in Monitorsteuerung gewählten Bildschirm.
    ''' </summary>
    Public Sub Auf_Monitor_zeigen(frm As Form)
        If oScreens Is Nothing OrElse intSelectedMonitor < 0 OrElse intSelectedMonitor >= oScreens.Length Then Exit Sub
        Dim bereich As Rectangle = oScreens(intSelectedMonitor).WorkingArea
        frm.StartPosition = FormStartPosition.Manual
        frm.Location = New Point(bereich.X + Math.Max(0, (bereich.Width - frm.Width) \ 2),
                                 bereich.Y + Math.Max(0, (bereich.Height - frm.Height) \ 2))
    End Sub

    Private Sub BtnAnmelden_Click(sender As Object, e As EventArgs) Handles BtnAnmelden.Click
        Dim nutzer As DataRow = Nothing
        If tblNutzerRechte IsNot Nothing Then
            For Each row As DataRow In tblNutzerRechte.Rows
                If row.Item("NEW_USER").ToString.Trim.Equals(CbxNutzer.Text.Trim) Then
                    nutzer = row
                    Exit For
                End If
            Next
        End If

        If nutzer Is Nothing OrElse Not TbxKennwort.Text.Trim.Equals(Decrypt(nutzer.Item("PW").ToString)) Then
            With LblHwPasswort
                .Text = "Nutzer oder Kennwort ist falsch"
                .ForeColor = Color.Red
                .Show()
            End With
            TbxKennwort.Text = ""
            TbxKennwort.Focus()
            Exit Sub
        End If

        LblHwPasswort.Hide()
        strAngemeldeterNutzer = nutzer.Item("NEW_USER").ToString.Trim

        sql = "INSERT INTO LOG_IN (US_ER,LOGIN) VALUES (@US_ER,@LOGIN)"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@US_ER", strAngemeldeterNutzer)
        Fbcmd.Parameters.AddWithValue("@LOGIN", Now)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' R1..R4 in der Reihenfolge von FormAdmins Rechteliste
        BtnAdministrator.Enabled = Hat_Recht(nutzer, "R1")
        BtnAlarmwächter.Enabled = Hat_Recht(nutzer, "R2")
        BtnWachbuch.Enabled = Hat_Recht(nutzer, "R3")
        BtnSondereinsatz.Enabled = Hat_Recht(nutzer, "R4")
        GbxAnmeldung.Enabled = False
        Text = "VellaLor - " & strAngemeldeterNutzer
    End Sub

    Private Function Hat_Recht(nutzer As DataRow, recht As String) As Boolean
        Return Not IsDBNull(nutzer.Item(recht)) AndAlso CInt(nutzer.Item(recht)) = 1
    End Function

    Private Sub LlblPasswortVergessen_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LlblPasswortVergessen.LinkClicked
        Dim frm As New PasswortVergessen
        Auf_Monitor_zeigen(frm)
        frm.ShowDialog()
    End Sub

    Private Sub BtnAlarmwächter_Click(sender As Object, e As EventArgs) Handles BtnAlarmwächter.Click
        Alarmwächter_starten(False)
    End Sub

    ''' <summary>
    ''' Startet das Programm Alarmwächter (DraneVan als ESK_Alarmwächter.exe im Stammverzeichnis),
    ''' hält den Prozess in frmAlarmwächter und schaltet die Lampe auf Grün. Prozess_beenden schaltet
    ''' sie wieder auf Rot. Alle Aufrufer geben False; eine Bedeutung von True ist nicht bekannt.
    ''' </summary>
    Public Sub Alarmwächter_starten(blFlag As Boolean)
        Dim strProgramm As String = strStammverzeichnis & "ESK_Alarmwächter.exe"
        Try
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then
                frmAlarmwächter = Process.Start(strProgramm)
            Else
                ' Unter Linux läuft das .NET-Programm in mono
                frmAlarmwächter = Process.Start("mono", """" & strProgramm.Replace("\", "/") & """")
            End If
            LblAlarmwFarbe.Image = My.Resources.BtnGreen
            LblAlarmwText.Text = "gestartet"
        Catch ex As Exception
            LblAlarmwFarbe.Image = My.Resources.BtnRed
            LblAlarmwText.Text = "nicht gestartet"
            MsgBox("Der Alarmwächter konnte nicht gestartet werden" & vbNewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Schließt die Anmeldung ab; auf dem Server endet die CARDAS-Sicherungsschleife mit einer
    ''' letzten Sicherung.
    ''' </summary>
    Private Sub FormStart_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If strAngemeldeterNutzer <> "" Then
            sql = "UPDATE LOG_IN SET LOGOUT = @LOGOUT WHERE (US_ER = @US_ER) AND (LOGOUT IS NULL)"
            Fbcmd = New FbCommand(sql, FbCn)
            Fbcmd.Parameters.AddWithValue("@LOGOUT", Now)
            Fbcmd.Parameters.AddWithValue("@US_ER", strAngemeldeterNutzer)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If

        If intVersion = 0 Then
            blCynetorBeenden = True
            If blCARDAS_gestartet Then
                If LoopThread IsNot Nothing Then LoopThread.Join()
                BackUp_CARDAS_Abschluss()
            End If
        End If
    End Sub

End Class
