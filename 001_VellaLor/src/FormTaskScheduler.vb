''' <summary>
''' Plant die tägliche Datensicherung auf dem Server: eine Aufgabe der Windows-Aufgabenplanung
''' (schtasks), die VellaLorDatensicherung.exe aus dem Stammverzeichnis startet. Sie sichert die
''' Datenbank, lagert die alten Datensätze in die *_ARCHIV-Tabellen aus und sichert erneut.
''' </summary>
Public Class FormTaskScheduler

    ''' <summary>
    ''' The /Query, /Create and /Delete calls all use this name, so they act on the same task.
    ''' </summary>
    Public Const strAufgabe As String = "VellaLor Datensicherung"

    Private Sub FormTaskScheduler_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        If Visible Then Planung_anzeigen()
    End Sub

    ''' <summary>Zeigt, ob und wann die Aufgabe geplant ist.</summary>
    Private Sub Planung_anzeigen()
        Dim ausgabe As String = ""
        ' schtasks ends with a nonzero code when the task does not exist, and also when it cannot
        ' start at all; both lead to "not planned", and deleting is enabled only when a task was
        ' found.
        If Schtasks_ausführen("/Query /TN """ & strAufgabe & """", ausgabe) Then
            LblStatus.Text = "Geplant:" & vbNewLine & ausgabe.Trim
            BtnLöschen.Enabled = True
        Else
            LblStatus.Text = "Die Datensicherung ist nicht geplant."
            BtnLöschen.Enabled = False
        End If
    End Sub

    Private Sub BtnPlanen_Click(sender As Object, e As EventArgs) Handles BtnPlanen.Click
        Dim strProgramm As String = strStammverzeichnis & "VellaLorDatensicherung.exe"
        Dim ausgabe As String = ""
        ' /F replaces an existing task of the same name, so planning again only changes the time.
        ' The escaped quotes (\") inside /TR keep a program path with spaces as one command. The
        ' time is passed in 24-hour form, e.g. 18:30.
        If Schtasks_ausführen("/Create /SC DAILY /TN """ & strAufgabe & """ /TR ""\""" & strProgramm & "\"""" /ST " &
                              DtpZeit.Value.ToString("HH:mm") & " /F", ausgabe) = False Then
            MsgBox("Die Datensicherung konnte nicht geplant werden" & vbNewLine & ausgabe)
        End If
        ' The status is read back from schtasks after every attempt, whether it succeeded or not.
        Planung_anzeigen()
    End Sub

    Private Sub BtnLöschen_Click(sender As Object, e As EventArgs) Handles BtnLöschen.Click
        Dim ausgabe As String = ""
        If Schtasks_ausführen("/Delete /TN """ & strAufgabe & """ /F", ausgabe) = False Then
            MsgBox("Die Planung konnte nicht gelöscht werden" & vbNewLine & ausgabe)
        End If
        Planung_anzeigen()
    End Sub

    ''' <summary>Startet schtasks, liefert True bei Exit-Code 0 und die Ausgabe.</summary>
    Private Function Schtasks_ausführen(argumente As String, ByRef ausgabe As String) As Boolean
        Try
            Dim psi As New ProcessStartInfo("schtasks", argumente) With {
                .UseShellExecute = False, .CreateNoWindow = True,
                .RedirectStandardOutput = True, .RedirectStandardError = True}
            Using p As Process = Process.Start(psi)
                ' Output and error text are joined so the caller can show either one in its
                ' message.
                ausgabe = p.StandardOutput.ReadToEnd & p.StandardError.ReadToEnd
                p.WaitForExit()
                Return p.ExitCode = 0
            End Using
        Catch ex As Exception
            ' If schtasks cannot be started, the exception text becomes the output and the result
            ' is False.
            ausgabe = ex.Message
            Return False
        End Try
    End Function

    Private Sub BtnSchliessen_Click(sender As Object, e As EventArgs) Handles BtnSchliessen.Click
        Close()
    End Sub

    Private Sub FormTaskScheduler_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        HintergrundFarbe_anpassen(Me)
    End Sub

End Class
