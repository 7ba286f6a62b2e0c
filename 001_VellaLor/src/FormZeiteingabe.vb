' A modal dialog for entering a time of day, optionally combined with a date limited to yesterday
' or today, seeded from a cell value or the current time. The constructor parses the incoming
' value, and Load fills the masked box and starts the clock timer. Both buttons write the result
' into the shared strEingabeDatum and blAbbruch before closing. A checkbox lets the timer keep
' overwriting the box with the live time until it is unchecked.
Option Compare Text

Imports System.Globalization

Public Class FormZeiteingabe
    Private ReadOnly _dtZellwert As DateTime = DateTime.MinValue
    Private ReadOnly _blDatetimepickerDatumBegrenzen As Boolean

    ''' <summary>
    ''' Box text right after Load; BtnQuit compares against it to tell whether the user changed
    ''' anything.
    ''' </summary>
    Private strZeitstartwert As String = ""
    ''' <summary>
    ''' True when no cell value was passed; Load then seeds the box with the current time instead of
    ''' _dtZellwert.
    ''' </summary>
    Private ReadOnly blWertNull As Boolean = False
    Private blMtbxTimerLauf As Boolean

    Sub New(strZellwert As String, blDatetimepickerDatumBegrenzen As Boolean)
        InitializeComponent()
        If strZellwert IsNot Nothing Then
            ' CDate reads the string with the current culture and throws on text it cannot read,
            ' so a bad value fails here, before the form is shown.
            _dtZellwert = CDate(strZellwert)
            blWertNull = False
        Else
            ' wenn WertNull, versuchen mit datum und Zeit zu initialisieren
            _dtZellwert = DateTime.MinValue
            blWertNull = True
        End If
        _blDatetimepickerDatumBegrenzen = blDatetimepickerDatumBegrenzen
    End Sub


    Private Sub BtnQuit_Click(sender As Object, e As EventArgs) Handles BtnQuit.Click
        blAbbruch = True
        ' Cancelling still stores a value when the box was edited: the live clock label, which
        ' includes the date when limiting, rather than the typed time.
        If strZeitstartwert <> MTbxZeit.Text.Trim Then
            If _blDatetimepickerDatumBegrenzen = True Then
                strEingabeDatum = LblClockgroß.Text.Trim
            Else
                strEingabeDatum = MTbxZeit.Text.Trim
            End If
        End If
        Me.Close()
    End Sub

    Private Sub BtnWeiter_Click(sender As Object, e As EventArgs) Handles BtnWeiter.Click
        If MTbxZeit.MaskFull = False Then
            MsgBox("Zeiteingabe ist erforderlich")
            MTbxZeit.Select()
            MTbxZeit.Focus()
            Exit Sub
        End If
        Dim intStunde, intMinute As Integer
        ' A full mask means positions 0-1 and 3-4 hold the digits; for example 24:10 fails the
        ' hour check and 23:60 fails the minute check.
        If Not Integer.TryParse(MTbxZeit.Text.Substring(0, 2), intStunde) OrElse Not Integer.TryParse(MTbxZeit.Text.Substring(3, 2), intMinute) OrElse intStunde > 23 OrElse intMinute > 59 Then
            MsgBox("Ungültige Uhrzeit")
            MTbxZeit.Select()
            MTbxZeit.Focus()
            Exit Sub
        End If
        ' Zeitwert aus Eingabe erzeugen
        If MTbxZeit.Text.Length > 0 AndAlso _blDatetimepickerDatumBegrenzen = True Then
            ' With date limiting the result is the picker's displayed date, a space, then the
            ' HH:mm from the box.
            strEingabeDatum = DateTimePicker1.Text.ToString.Trim & " " & MTbxZeit.Text.Trim
        ElseIf MTbxZeit.Text.Length > 0 AndAlso _blDatetimepickerDatumBegrenzen = False Then
            strEingabeDatum = MTbxZeit.Text.Trim
        Else
            Try
                If blWertNull = False Then
                    strEingabeDatum = CStr(_dtZellwert)
                Else
                    strEingabeDatum = String.Empty
                End If
            Catch ex As Exception
                strEingabeDatum = String.Empty
            End Try
        End If
        ' Close alone, as BtnQuit does: a Dispose inside ShowDialog leaves the calling windows disabled
        ' under Mono.
        Me.Close()
    End Sub

    Private Sub FormZeiteingabe_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MTbxZeit.Select()
        MTbxZeit.Focus()
        If _blDatetimepickerDatumBegrenzen Then
            ' The picker range runs from yesterday to today inclusive.
            DateTimePicker1.MinDate = Today.AddDays(-1)
            DateTimePicker1.MaxDate = Today.AddDays(0)
        Else
            DateTimePicker1.Hide()
            ' Without date limiting, the time box takes the hidden picker's place.
            MTbxZeit.Location = New Point(DateTimePicker1.Location.X, DateTimePicker1.Location.Y)
        End If

        Dim s As String
        Try
            If blWertNull = False Then
                s = _dtZellwert.ToString("HH:mm", CultureInfo.InvariantCulture)
            Else
                s = Now.ToString("HH:mm", CultureInfo.InvariantCulture)
            End If
            MTbxZeit.Text = s
        Catch ex As Exception
            MTbxZeit.Text = ""
        End Try
        ' Clears any earlier result; blAbbruch stays False unless Quit is pressed.
        strEingabeDatum = String.Empty
        strZeitstartwert = MTbxZeit.Text.Trim
        blAbbruch = False
        ' Timer auf Formularebene zum Laufen bringen
        Timer1.Start()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Dim provider As CultureInfo = CultureInfo.InvariantCulture
        ' uhr ini
        Try
            If _blDatetimepickerDatumBegrenzen = True Then
                LblClockgroß.Text = Now.ToString("dd.MM.yyyy HH:mm")
            Else
                LblClockgroß.Text = Now.ToString("HH:mm")
            End If
            LblClockgroß.Refresh()
            ' Only in live mode does each tick overwrite the box, so typed input is replaced while
            ' the checkbox is checked.
            If blMtbxTimerLauf Then
                MTbxZeit.Text = Now.ToString("HH:mm", provider)
                MTbxZeit.Refresh()
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub ChbxEchtzeit_CheckedChanged(sender As Object, e As EventArgs) Handles ChbxEchtzeit.CheckedChanged
        If sender.checked = True Then
            Timer1.Start()
            blMtbxTimerLauf = True
        Else
            blMtbxTimerLauf = False
            ' Leaving live mode clears the box and puts the cursor at its start for manual entry.
            MTbxZeit.Text = ""
            MTbxZeit.Refresh()
            MTbxZeit.SelectionStart = 0
            MTbxZeit.Focus()
            MTbxZeit.Select()
        End If
    End Sub

    Private Sub FormZeiteingabe_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Call HintergrundFarbe_anpassen(Me)
    End Sub
End Class
