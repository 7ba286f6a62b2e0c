' Runs a pin board of sticky notes. Each note is a read-only TextBox with a pin PictureBox above
' it, and all typing happens in RichTextBox_Eingabe, whose text is copied into the selected note.
' Clicking a note runs Tbx_MouseDown, which reassigns the WithEvents field AusgewählteZielTextbox,
' so the Handles-based move and resize handlers always follow the selected note; a drag therefore
' needs that mouse-down first to record its start points. The lists zettel and pins stay
' index-aligned and are looked up by note name when moving or deleting. A one-second timer counts
' down a reminder, then beeps and brings the form forward.
Option Compare Text

Public Class Pinwand
    ' *****************************************************************
    ' ----- Variablen -----

    ' ----- Verschiebt die Textboxes und diese enthalten sich gegenseitig oder wird die obere Textbox zuverdeckt -> Daher frei verschiebbar 
    Private nStartPos As Point
    ''' <summary>
    ''' Drag anchors set in Tbx_MouseDown: nStartPos is the note's Location in form coordinates and
    ''' nDragPos the mouse point in screen coordinates; MouseMove adds the mouse's screen offset
    ''' from nDragPos to nStartPos.
    ''' </summary>
    Private nDragPos As Point

    ' ----- Variable für die automatische Vergabe der Namen -----
    Private intBoxNr As Integer = 1

    ' ----- Defaultfarbe -----
    ReadOnly ausgangsfarbe As Color = Color.FromArgb(255, 255, 128)

    ' ----- Referenz auf die ausgewählte Textbox -----
    Private WithEvents AusgewählteZielTextbox As TextBox

    ' ----- Auslagerung der Pinwände -----
    Private WithEvents Pin As PictureBox

    ' ----- Notizen -----
    Private pins As List(Of PictureBox)
    ''' <summary>
    ''' Parallel lists: zettel(i) holds a note's Name and pins(i) its pin. Index 0 is Tbx_Ergebnis
    ''' with PbxPin, and each add and remove touches both lists at the same index.
    ''' </summary>
    Private zettel As List(Of String)

    ' ----- Zeit Variablen
    Private timeVergangen As Long
    ''' <summary>
    ''' Both count seconds: timeGesamt is the reminder length set in BtnTmrStart_Click and
    ''' timeVergangen the ticks elapsed since then.
    ''' </summary>
    Private timeGesamt As Long


    ' ----- Signalton -----
    ReadOnly soundTmr As Timer
    ReadOnly frequenz As Integer = 500

    ' ----- ContextMenüstrip -----
    ReadOnly myMenuZettel As New ContextMenuStrip()

    ''' <summary>
    ''' Windows Beep from kernel32, taking a frequency in hertz and a duration in milliseconds; it
    ''' is only called when the platform is Win32NT.
    ''' </summary>
    Private Declare Function APIBeep Lib "kernel32" Alias "Beep" (
                                    soundFrequency As Integer,
                                    soundDuration As Integer
                                    ) As Int32 'Signalton

    Private Sub Pinwand_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub


    '*********************************************************************************

    Private Sub Pinwand_Load(sender As Object, e As EventArgs) Handles Me.Load

        'Erster Zugriff auf eine Textbox  
        AusgewählteZielTextbox = Tbx_Ergebnis
        ' The selected note is marked with this darker yellow; unselected TextBoxes get
        ' ausgangsfarbe.
        Tbx_Ergebnis.BackColor = Color.FromArgb(234, 192, 0)

        'Textbox Eingabe aufbereiten
        With RichTextBox_Eingabe
            ' Caption uses intBoxNr, which is 1 here and raised to 2 below, so the first note
            ' added by BtnNeu is number 2.
            .Text = "Notizzettel " & intBoxNr
            .Select()
            .Focus()
            ' A SelectionStart past the end puts the caret after the text, ready for typing.
            .SelectionStart = .TextLength + 1
        End With

        'Inkrementieren des TextBoxNameExtraktes
        intBoxNr += 1

        With Tbx_Ergebnis
            AddHandler .MouseDown, AddressOf Tbx_MouseDown
        End With

        'Abrunden der Ecken
        Abrunden(Tbx_Ergebnis, 0, 0, Tbx_Ergebnis.Width, Tbx_Ergebnis.Height, 20)
        ' The designer note and its pin become entry 0 of both lists before any new note can be
        ' added.
        zettel = New List(Of String)
        pins = New List(Of PictureBox)
        zettel.Add(AusgewählteZielTextbox.Name.ToString.Trim)
        pins.Add(PbxPin)

        'Handler für Maus  
        AddHandler AusgewählteZielTextbox.MouseHover, AddressOf Cursor_Hand
        AddHandler AusgewählteZielTextbox.MouseLeave, AddressOf Cursor_Default
        AddHandler AusgewählteZielTextbox.MouseDown, AddressOf Tbx_MouseDown

        'Timer
        AddHandler TmrErinnerung.Tick, AddressOf TmrErinnerung_Tick
        ' One tick per second, so the counters in TmrErinnerung_Tick are seconds; the timer only
        ' starts in BtnTmrStart_Click.
        TmrErinnerung.Interval = 1000
    End Sub

    Private Sub RichTextBox_Eingabe_Click(sender As Object, e As EventArgs) Handles RichTextBox_Eingabe.Click
        'alle Textboxen reset
        For Each ct As Control In Controls
            ' RichTextBox does not derive from TextBox, so the editor keeps its colour; only
            ' direct children of the form are visited.
            If TypeOf ct Is TextBox Then
                ct.BackColor = ausgangsfarbe
            End If
        Next

        'Eingabe aktivieren 
        RichTextBox_Eingabe.BackColor = Color.FromArgb(234, 192, 0)
    End Sub

    ''' <summary>
    ''' Linear search by name, case-insensitive under Option Compare Text; returns the first
    ''' matching index, and 0 when nothing matches, so the caller then moves the first pin.
    ''' </summary>
    Private Function FindIndex(text As String) As Integer
        For Each item In zettel
            If item = text Then
                Return zettel.IndexOf(item)
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Each edit rewrites the selected note with one leading space; Tbx_MouseDown trims the text
    ''' when loading it back, so the space does not pile up.
    ''' </summary>
    Private Sub RichTextBox_Eingabe_TextChanged(sender As Object, e As EventArgs) Handles RichTextBox_Eingabe.TextChanged
        If RichTextBox_Eingabe.Text.Length > 0 Then
            AusgewählteZielTextbox.Text = " " & RichTextBox_Eingabe.Text
        Else
            AusgewählteZielTextbox.Text = String.Empty
        End If
        AusgewählteZielTextbox.BackColor = Color.FromArgb(234, 192, 0)
        ' The note is refitted and TextBox_Verschiebmich shifts by the same height difference.
        TextBox_Verschiebmich.Top += HoeheAnpassen(AusgewählteZielTextbox)
    End Sub

    Public Function HoeheAnpassen(ByRef obTextbox As Control) As Integer
        'Alte Höhe versorgen
        Dim intOldHeight As Int32 = obTextbox.Height

        'Schriftarteigenschaften festlegen anhand von eingestellter Schriftart in der TextBox 
        Dim f As New Font(obTextbox.Font.Name, obTextbox.Font.Size)

        'Breite der Schriftart
        Dim sizeC As Size = TextRenderer.MeasureText(obTextbox.Text, f)
        f.Dispose()

        'Höhe anhand der Breite und Höhe bestimmen, wo die Angabe in der MEssung steht 
        Dim intHeight As Int16 = CShort((sizeC.Width / obTextbox.Width + 2) * sizeC.Height)

        'Textboxhöhe zuweisen
        obTextbox.Height = intHeight + sizeC.Height

        'Hilfsvariable für die neue Textboxhöhe
        intOldHeight = obTextbox.Height - intOldHeight
        ' New minus old height, negative when the box shrank.
        Return intOldHeight
    End Function

    Private Sub AusgewählteZielTextbox_KeyDown(sender As Object, e As KeyEventArgs) Handles AusgewählteZielTextbox.KeyDown
        If e.KeyCode = Keys.RButton Then
        End If
    End Sub

    ''' <summary>
    ''' Bound through WithEvents, so it only runs for the note held in AusgewählteZielTextbox,
    ''' including height changes from HoeheAnpassen; errors are ignored.
    ''' </summary>
    Private Sub AusgewählteZielTextbox_SizeChanged(sender As Object, e As EventArgs) Handles AusgewählteZielTextbox.SizeChanged
        Try
            Abrunden(AusgewählteZielTextbox, 0, 0, sender.width, sender.height, 20)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cursor_Hand(sender As Object, e As EventArgs)
        Try
            Me.Cursor = Cursors.Hand
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Cursor_Default(sender As Object, e As EventArgs)
        Try
            Me.Cursor = Cursors.Default
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Fires only for the note that is already selected; the Remove/Add pair drops one
    ''' Tbx_MouseDown subscription and adds one back.
    ''' </summary>
    Private Sub AusgewählteZielTextbox_MouseDown(sender As Object, e As MouseEventArgs) Handles AusgewählteZielTextbox.MouseDown
        AusgewählteZielTextbox.Focus()
        RemoveHandler AusgewählteZielTextbox.MouseDown, AddressOf Tbx_MouseDown
        AddHandler AusgewählteZielTextbox.MouseDown, AddressOf Tbx_MouseDown
        RichTextBox_Eingabe.BackColor = Color.FromArgb(234, 192, 0)
    End Sub

    Private Sub AusgewählteZielTextbox_MouseMove(sender As Object, e As MouseEventArgs) Handles AusgewählteZielTextbox.MouseMove

        ' Only a left-button drag moves the note; plain mouse movement also lands here and is
        ' ignored.
        If e.Button <> MouseButtons.Left Then
            Return
        End If
        ' Screen coordinates are used because the note moves under the cursor, so note-relative
        ' coordinates would shift during the drag.
        Dim pl As Point = AusgewählteZielTextbox.
            PointToScreen(New Point(e.X, e.Y))

        ' Example: note started at (300,100), mouse pressed at screen (800,400) and now at
        ' (850,380), giving (350,80).
        Dim nNewPos As New Point(
                                nStartPos.X + pl.X - nDragPos.X,
                                nStartPos.Y + pl.Y - nDragPos.Y
                                )

        'Leftende erreicht
        If nNewPos.X < Me.ClientRectangle.Left Then
            nNewPos.X = Me.ClientRectangle.Left
        End If

        'Rechtesende erreicht
        If nNewPos.X + AusgewählteZielTextbox.Width >
           Me.ClientRectangle.Right Then
            ' Checked after the left edge, so for a note wider than the client area this
            ' right-edge value wins.
            nNewPos.X = (Me.ClientRectangle.Right -
                         AusgewählteZielTextbox.Width)
        End If

        'Oberkante erreicht
        If nNewPos.Y < Me.ClientRectangle.Top Then
            nNewPos.Y = Me.ClientRectangle.Top
        End If

        'Unterkante erreicht
        If nNewPos.Y + AusgewählteZielTextbox.Height >
           Me.ClientRectangle.Bottom Then
            ' Likewise the bottom edge wins over the top for a note taller than the client area.
            nNewPos.Y = (Me.ClientRectangle.Bottom -
                         AusgewählteZielTextbox.Height)
        End If

        With AusgewählteZielTextbox
            .Location = nNewPos

            Dim position As Integer = FindIndex(.Name.ToString.Trim)

            ' Centres the 26-pixel pin and lifts it 22 pixels, so its 25-pixel height overlaps the
            ' note by 3; e.g. Left 300, Width 215 gives X 394.5, rounded to even as 394. Pins are
            ' not clamped, so a note at the top leaves its pin at Y -22.
            Dim nNewPos2 As New Point(.Left + .Width / 2 - 13, .Top - 22)
            pins(position).Location = nNewPos2
        End With
    End Sub

    ''' <summary>
    ''' Creates a note at a fixed spot right of GbxVerwaltung and makes it the selection; assigning
    ''' it to the WithEvents field moves the drag and resize handlers to it.
    ''' </summary>
    Private Sub BtnNeu_Click(sender As Object, e As EventArgs) Handles BtnNeu.Click

        'Eine neue Textbox erstellen 
        AusgewählteZielTextbox = New TextBox

        'Eigenschaften der neuen Textbox einstellen
        With AusgewählteZielTextbox
            .BorderStyle = BorderStyle.None
            .Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            .Location = New Point(GbxVerwaltung.Right + 10, GbxVerwaltung.Top + 9)
            .Multiline = True
            .Name = "TextBox" & intBoxNr
            .Size = New Size(215, 82)
            ' Notes are read-only; their text only comes from RichTextBox_Eingabe.
            .ReadOnly = True
            .SelectionLength = 0
            .BorderStyle = BorderStyle.Fixed3D

            'Wieder einfügen
            Me.Controls.Add(AusgewählteZielTextbox)
            ' The pin is added to pins later in Neuen_Pin, keeping both lists the same length.
            zettel.Add(AusgewählteZielTextbox.Name.ToString.Trim)

            'Anzeigen
            .Show()
        End With

        'Handler für Maus  
        AddHandler AusgewählteZielTextbox.MouseHover, AddressOf Cursor_Hand
        AddHandler AusgewählteZielTextbox.MouseLeave, AddressOf Cursor_Default
        AddHandler AusgewählteZielTextbox.MouseDown, AddressOf Tbx_MouseDown

        'Eingabe reset und selektieren
        With RichTextBox_Eingabe
            ' Setting the editor text fires its TextChanged, which writes the caption into the new
            ' note, already selected, and sizes it.
            .Text = "Notizzettel " & intBoxNr
            .Focus()
            .Select()
            .SelectionStart = .TextLength + 1
        End With

        'Alle Controls reset
        For Each ct As Control In Controls
            ' TextChanged had highlighted the new note; this loop resets it and the line below
            ' highlights it again.
            If TypeOf ct Is TextBox Then
                ct.BackColor = ausgangsfarbe
            End If
        Next

        'Die ausgewählte Textbox farbig makieren
        AusgewählteZielTextbox.BackColor = Color.FromArgb(234, 192, 0)

        ' Pin erstellen
        Neuen_Pin(intBoxNr)

        'Inkrementieren des TextBoxNameExtraktes
        intBoxNr += 1
    End Sub

    ''' <summary>
    ''' Must run after the note has its Location and Size, since the pin position comes from
    ''' AusgewählteZielTextbox; the pin shares intBoxNr with its note, which the caller increments
    ''' only afterwards.
    ''' </summary>
    Private Sub Neuen_Pin(bxNr As Integer)

        Pin = New PictureBox
        With Pin

            .BackgroundImage = My.Resources.MAPIF5L
            .BackgroundImageLayout = ImageLayout.Stretch
            .Name = "PbxPin" & bxNr
            .Location = New Point(AusgewählteZielTextbox.Left + AusgewählteZielTextbox.Width / 2 - 13, AusgewählteZielTextbox.Top - 22)
            .Size = New Size(26, 25)
            .TabIndex = 6
            .TabStop = False
            pins.Add(Pin)

            'Wieder einfügen
            Me.Controls.Add(Pin)

            'Anzeigen
            .Show()
        End With
    End Sub

    ''' <summary>
    ''' Attached to every note with AddHandler; it makes the clicked note the selection and, for the
    ''' left button, records the anchors used by AusgewählteZielTextbox_MouseMove.
    ''' </summary>
    Private Sub Tbx_MouseDown(sender As Object, e As MouseEventArgs)

        'Alle Controls reset
        For Each ct As Control In Controls
            If TypeOf ct Is TextBox Then
                ct.BackColor = ausgangsfarbe
            End If
        Next

        Dim ctschalter As Control = CType(sender, Control)

        If ctschalter IsNot Nothing Then
            AusgewählteZielTextbox = CType(ctschalter, TextBox)
            ctschalter.BackColor = Color.FromArgb(234, 192, 0)
        End If

        If e.Button = MouseButtons.Left Then
            nStartPos = AusgewählteZielTextbox.Location
            nDragPos = AusgewählteZielTextbox.PointToScreen(New Point(e.X, e.Y))

            'Eingabe aktivieren und selektieren
            With RichTextBox_Eingabe
                ' Loading the trimmed text fires the editor's TextChanged, which writes it back
                ' with its leading space and refits the height.
                .Text = AusgewählteZielTextbox.Text.ToString.Trim
                .Focus()
                .Select()
                .SelectionStart = .TextLength + 1
            End With
        End If

    End Sub

    ''' <summary>
    ''' A click on empty board space clears every highlight.
    ''' </summary>
    Private Sub Pinwand_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown

        'Alle Controls reset
        For Each ct As Control In Controls
            If TypeOf ct Is TextBox Then
                ct.BackColor = ausgangsfarbe
            End If
        Next
        Dim newposition As Point = Location
        Dim newsize As Size = size

    End Sub

    Private Sub BtnDel_Click(sender As Object, e As EventArgs) Handles BtnDel.Click
        Zettel_löschen()
    End Sub

    ''' <summary>
    ''' Removes the selected note and the pin at the same index in pins; any exception is swallowed.
    ''' </summary>
    Private Sub Zettel_löschen()
        Try
            ' The note leaves the form before the lookup, so it is removed even when its name is
            ' not found.
            Me.Controls.Remove(AusgewählteZielTextbox)
            Dim position As Integer = zettel.IndexOf(AusgewählteZielTextbox.Name.ToString.Trim)
            ' Exit Try jumps past End Try, leaving both lists and the editor untouched when the
            ' name is missing.
            If position < 0 Then Exit Try
            Dim entfernterPin As PictureBox = pins(position)
            Me.Controls.Remove(pins(position))
            zettel.RemoveAt(position)
            pins.RemoveAt(position)
            RichTextBox_Eingabe.Text = ""
            entfernterPin.Dispose()
            AusgewählteZielTextbox.Dispose()
        Catch ex As Exception

        End Try
        Try
            'Alle Controls reset
            For Each ct As Control In Controls
                If TypeOf ct Is TextBox Then
                    ct.BackColor = ausgangsfarbe
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TmrErinnerung_Tick(sender As Object, e As EventArgs)

        ' ----- Abbrechen, sofern der Alarm noch nicht an der Reihe ist. -----
        timeVergangen += 1
        ' Remaining seconds; the alarm fires when this reaches exactly 0, and negative values
        ' match no case.
        Dim iRest As Long = timeGesamt - timeVergangen

        Select Case iRest
            Case = 0
                TmrErinnerung.Stop()

                'Ton: kernel32 gibt es nur unter Windows (wie in ClassSetPrinter)
                If CbxSignal.CheckState = CheckState.Checked AndAlso Environment.OSVersion.Platform = PlatformID.Win32NT Then
                    ' Three beeps of 1000 Hz for 600 ms each; Beep blocks while sounding, so about
                    ' 1.8 s pass before DoEvents runs queued messages.
                    For i = 0 To 2
                        APIBeep(1000, 600)
                    Next
                    Application.DoEvents()
                End If

                'Tabelle
                LblVerbleibendeZeit.Text = ""
                timeVergangen = 0
                TbxDauer.Text = ""

                'Form in den Vordergrund bringen 
                Select Case Me.WindowState
                    ' A minimised form is restored; a normal one is made TopMost.
                    Case FormWindowState.Minimized
                        Me.WindowState = FormWindowState.Normal
                    Case FormWindowState.Normal
                        Me.TopMost = True
                End Select

                'Ohne try catch geht es beim kompilieren aus irgendeinem Grund nicht 
                Try
                    Me.WindowState = FormWindowState.Normal
                    ' Refreshes the screen list and places the form at the top-left corner of the
                    ' first screen.
                    oScreens = Screen.AllScreens
                    Me.Location = oScreens(0).Bounds.Location
                    Me.Show()
                Catch ex As Exception
                    ' Any failure skips Show and jumps to the label, which sets the same title.
                    GoTo Anzeige
                End Try
                ' The title is reset to "Notizen" here and also when the Try block threw.
                Me.Text = "Notizen"
                Exit Sub

Anzeige:
                Me.Text = "Notizen"

            ' Example: 299 seconds left gives iMin 4 and iRest 59, shown as 04:59 in the label and
            ' title.
            Case > 0
                Dim iMin As Long
                iMin = iRest \ 60
                iRest -= iMin * 60
                LblVerbleibendeZeit.Text =
                    "Verbleibende Zeit: " & Format(iMin, "00:") & Format(iRest, "00")
                Me.Text = "Notizen" & " - " & "Erinnerung in " & Format(iMin, "00:") & Format(iRest, "00")
        End Select
    End Sub


    ' Timer starten 
    Private Sub BtnTmrStart_Click(sender As Object, e As EventArgs) Handles BtnTmrStart.Click

        ' With no duration nothing happens and a running timer keeps going.
        If TbxDauer.Text.Length = 0 Then Exit Sub

        ' ----- Die Aktion beginnen. -----
        ' Einen laufenden Timer abschalten.
        TmrErinnerung.Stop()
        LblVerbleibendeZeit.Text = ""
        timeVergangen = 0

        Try
            ' Minutes to seconds: 3 gives 180 ticks. CDbl parses with the current culture; text
            ' that fails to convert exits with the timer stopped and the label cleared.
            timeGesamt =
            CLng(CDbl(TbxDauer.Text.Trim) * 60)


        Catch ex As Exception
            Exit Sub
        End Try
        TmrErinnerung.Start()
    End Sub

    ' Timer stoppen
    Private Sub BtnTmrStop_Click(sender As Object, e As EventArgs) Handles BtnTmrStop.Click
        TmrErinnerung.Stop()
        LblVerbleibendeZeit.Text = ""
        TbxDauer.Text = ""
    End Sub

    ''' <summary>
    ''' Checked on every keystroke, so only values 1 to 10 are kept; typing 10 passes through 1
    ''' first. Anything else shows a message and clears the box, which re-enters this handler with
    ''' empty text that the length check skips.
    ''' </summary>
    Private Sub TbxDauer_TextChanged(sender As Object, e As EventArgs) Handles TbxDauer.TextChanged
        If sender.text.length > 0 Then
            Select Case TbxDauer.Text.Trim
                Case 1, 2, 3, 4, 5, 6, 7, 8, 9

                Case 10
                Case Else
                    MsgBox("Nur Eingaben zwischen 1 und 10 zulässig")
                    sender.text = ""
                    sender.focus()
                    sender.selectall()
            End Select

        End If
    End Sub

    Private Sub HauptbildschirmToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HauptbildschirmToolStripMenuItem.Click
        ' position keeps its default 0, the first screen in oScreens; oScreens is filled when the
        ' drop-down opens or the reminder fires, and failures are ignored.
        Dim position As Integer

        Try

            ' The form is set to Normal first so the new Location applies before it is maximised
            ' on that screen.
            Me.WindowState = FormWindowState.Normal
            Me.Location = oScreens(position).Bounds.Location
            Me.Show()
            Me.WindowState = FormWindowState.Maximized
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ExtBildschirmToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExtBildschirmToolStripMenuItem.Click
        ' Targets the second screen in oScreens; with only one screen the index fails and the
        ' exception is swallowed.
        Dim position As Integer = 1
        Try
            Me.WindowState = FormWindowState.Normal
            Me.Location = oScreens(position).Bounds.Location
            Me.TopMost = True
            Me.WindowState = FormWindowState.Maximized
            Me.Show()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ToolStripDropDownButton1_Click(sender As Object, e As EventArgs) Handles ToolStripDropDownButton1.Click
        ' Refreshes oScreens and hides the external-screen entry when only one screen exists.
        oScreens = Screen.AllScreens
        Select Case oScreens.Length
            Case 1
                HauptbildschirmToolStripMenuItem.Visible = True
                ExtBildschirmToolStripMenuItem.Visible = False
            Case Else
                HauptbildschirmToolStripMenuItem.Visible = True
                ExtBildschirmToolStripMenuItem.Visible = True
        End Select

    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub Pinwand_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        HintergrundFarbe_anpassen(Me)
    End Sub
End Class
