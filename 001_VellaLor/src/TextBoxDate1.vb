' A TextBox for dates or times written in the current culture's patterns. It filters keystrokes,
' checks pastes from the clipboard, parses the text when the control is validated and writes the
' parsed value back in the culture's pattern. OnEnter records the text and colour, the key and
' mouse handlers filter input, OnValidating calls IsDateOk or IsTimeOk to fill m_Date, and
' OnValidated formats m_Date back into Text. Each error either shows a message box or raises
' FormatError or InsertError, depending on the matching *Show property.
Imports System.ComponentModel
Imports System.Globalization

Public Class TextBoxDate1
    Inherits TextBox

    ''' <summary>
    ''' FormatError and InsertError are raised only when FormatErrorShow or InsertErrorShow is
    ''' False; each carries the configured message text.
    ''' </summary>
    Public Event FormatError As EventHandler(Of ErrorEventArgs)
    Public Event InsertError As EventHandler(Of ErrorEventArgs)
    ''' <summary>
    ''' Chooses which parser OnValidating runs, which separator typed punctuation becomes, and which
    ''' pattern OnValidated writes back.
    ''' </summary>
    Private m_DateOrTimeFormat As DateOrTimeFormat
    Private m_BackColorFocus As Color = Color.PaleTurquoise
    ''' <summary>
    ''' Holds the colour that was in effect before focus arrived, so that OnLeave can restore it.
    ''' </summary>
    Private m_BackColor As Color
    ''' <summary>
    ''' Filled by Date.TryParse in IsDateOk or IsTimeOk and read by OnValidated, so it holds the
    ''' last value that parsed successfully.
    ''' </summary>
    Private m_Date As Date
    Private m_LeaveOnEnter As Boolean = True
    Private m_InsertFromClipBoard As Boolean = True
    Private m_FormatErrorShow As Boolean = True
    ''' <summary>
    ''' Set when validation fails; while it is set, OnEnter keeps m_Text, so Esc returns to the text
    ''' from before the invalid edit.
    ''' </summary>
    Private m_FormatErrorShown As Boolean = False
    Private m_FormatErrorMsg As String = "Ungültige Eingabe"
    Private m_InsertErrorMsg As String = "Wert kann nicht eingefügt werden"
    Private m_InsertErrorShow As Boolean = True
    ''' <summary>
    ''' Set on a right-button press so that OnTextChanged treats the next text change as a paste
    ''' from the context menu.
    ''' </summary>
    Private m_MouseDownRight As Boolean = False
    ''' <summary>
    ''' Text at the moment of the mouse press; OnTextChanged puts it back when that paste is
    ''' rejected.
    ''' </summary>
    Private m_LastText As String
    ''' <summary>
    ''' Text on entry, restored by Esc in OnKeyPress.
    ''' </summary>
    Private m_Text As String

    ''' <summary>
    ''' Datum oder Zeit oder beides
    ''' </summary>
    <Description("Datum Short, Time Short oder Long gemäss CurrentCulture")> _
    <Category("Darstellung")> _
    Public Property DateOrTimeFormat As DateOrTimeFormat
        Get
            Return m_DateOrTimeFormat
        End Get
        Set(value As DateOrTimeFormat)
            m_DateOrTimeFormat = value
            ' MaxLength for dates is the length of a full date in the culture pattern; "dd.MM.yyyy" allows 10 characters.
            ' Other values leave MaxLength unchanged.
            If value = VellaLor.DateOrTimeFormat.DateFormat Then
                MaxLength = Globalization.DateTimeFormatInfo.CurrentInfo.Calendar.MaxSupportedDateTime.ToString(DateFormat).Length
            ElseIf value = VellaLor.DateOrTimeFormat.TimeFormatLong Then
                MaxLength = TimeFormatLong.Length
            ElseIf value = VellaLor.DateOrTimeFormat.TimeFormatShort Then
                MaxLength = TimeFormatShort.Length
            End If
        End Set
    End Property
    ''' <summary>
    ''' erlaubt das einfügen von Daten aus dem Clipboard
    ''' </summary>
    <Description("Regelt, ob über das Clipboard Daten eingefügt werden können")> _
    <Category("Verhalten")> _
    Public Property InsertFromClipBoard As Boolean
        Get
            Return m_InsertFromClipBoard
        End Get
        Set(value As Boolean)
            m_InsertFromClipBoard = value
        End Set
    End Property
    ''' <summary>
    ''' Meldung bei Formatfehler anzeigen
    ''' </summary>
    <Description("Fehlermeldung anzeigen bei Formatfehlern (Tag, Monat, Jahr")> _
    <Category("Verhalten")> _
    Public Property FormatErrorShow As Boolean
        Get
            Return m_FormatErrorShow
        End Get
        Set(value As Boolean)
            m_FormatErrorShow = value
        End Set
    End Property
    ''' <summary>
    ''' Meldung bei Einfügefehler anzeigen
    ''' </summary>
    <Description("Fehlermeldung anzeigen bei Insertfehlern (Einfügen über Clipboard)")> _
    <Category("Verhalten")> _
    Public Property InsertErrorShow As Boolean
        Get
            Return m_InsertErrorShow
        End Get
        Set(value As Boolean)
            m_InsertErrorShow = value
        End Set
    End Property
    ''' <summary>
    ''' Fehlermeldung
    ''' </summary>
    <Description("Fehlertext bei einem Formatfehler")> _
    <Category("Verhalten")> _
    Public Property FormatErrorMsg As String
        Get
            Return m_FormatErrorMsg
        End Get
        Set(value As String)
            m_FormatErrorMsg = value
        End Set
    End Property
    ''' <summary>
    ''' Meldung bei Fehler Einfügen eines Wertes über Clipboard
    ''' </summary>
    <Description("Fehlertext bei Einfügen von Werten über Clipboard")> _
    <Category("Verhalten")> _
    Public Property InsertErrorMsg As String
        Get
            Return m_InsertErrorMsg
        End Get
        Set(value As String)
            m_InsertErrorMsg = value
        End Set
    End Property
    ''' <summary>
    ''' Trennzeichen für Tag, Monat, Jahr gem. CurrentCulture
    ''' </summary>
    <Description("Separator für Trennung Tag, Monat, Jahr gemäss CurrentCulture")> _
    <Category("Darstellung")> _
    Public ReadOnly Property DateSeparator As Char
        Get
            ' Convert.ToChar(String) requires the culture's separator to be exactly one character
            ' long, and it throws otherwise.
            Return Convert.ToChar(CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator)
        End Get
    End Property
    ''' <summary>
    ''' Trennzeichen für Stunde, Minute, Sekunde laut CurrentCulture
    ''' </summary>
    <Description("Separator für Trennung Stunden, Minuten, Sekunden gemäss CurrentCulture")> _
    <Category("Darstellung")> _
    Public ReadOnly Property TimeSeparator As Char
        Get
            Return Convert.ToChar(CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator)
        End Get
    End Property
    ''' <summary>
    ''' Date Formatierung laut CurrentCulture
    ''' </summary>
    <Description("Formatierung Date laut CurrentCulture")> _
    <Category("Darstellung")> _
    Public ReadOnly Property DateFormat As String
        Get
            ' Also decides the field order in IsDateOk: a pattern beginning with "d" is read day
            ' first, otherwise month first.
            Return CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        End Get
    End Property
    ''' <summary>
    ''' Time Formatierung laut CurrentCulture
    ''' </summary>
    <Description("Formatierung Time laut CurrentCulture")> _
    <Category("Darstellung")> _
    Public ReadOnly Property TimeFormatLong As String
        Get
            Return CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern
        End Get
    End Property
    <Description("Formatierung Time laut CurrentCulture")> _
    <Category("Darstellung")> _
    Public ReadOnly Property TimeFormatShort As String
        Get
            Return CultureInfo.CurrentCulture.DateTimeFormat.ShortTimePattern()
        End Get
    End Property
    <Description("Backcolor bei Focuserhalt")> _
    <Category("Darstellung")> _
    Public Property BackColorFocus As Color
        Get
            Return m_BackColorFocus
        End Get
        Set(value As Color)
            m_BackColorFocus = value
        End Set
    End Property
    Public Sub New()
        ' Assigning through the property rather than the field means MaxLength is also set for the
        ' default date mode.
        Me.DateOrTimeFormat = VellaLor.DateOrTimeFormat.DateFormat
    End Sub
    <Description("Bei Enter zum nächsten Control wechseln")> _
    <Category("Verhalten")> _
    Public Property LeaveOnEnter As Boolean
        Get
            Return m_LeaveOnEnter
        End Get
        Set(value As Boolean)
            m_LeaveOnEnter = value
        End Set
    End Property
    Protected Overrides Sub OnEnter(e As EventArgs)
        ' The colour is captured before it is replaced; reversing these two lines would save the
        ' focus colour instead.
        m_BackColor = BackColor
        BackColor = BackColorFocus
        ' After a failed validation, m_Text keeps the earlier text rather than taking the invalid
        ' one.
        If Not m_FormatErrorShown Then
            m_Text = Text
        End If
        ' Selecting everything lets the first keystroke replace the whole value.
        SelectionStart = 0
        SelectionLength = Text.Length
        MyBase.OnEnter(e)
    End Sub
    Protected Overrides Sub OnLeave(e As EventArgs)
        ' Clearing the flag means the next entry after a normal leave records fresh text.
        m_FormatErrorShown = False
        BackColor = m_BackColor
        MyBase.OnLeave(e)
    End Sub
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        m_MouseDownRight = e.Button = MouseButtons.Right
        m_LastText = Text
        MyBase.OnMouseDown(e)
    End Sub
    Protected Overrides Sub OnMouseUp(mevent As MouseEventArgs)
        m_MouseDownRight = False
        MyBase.OnMouseUp(mevent)
    End Sub
    Protected Overrides Sub OnTextChanged(e As EventArgs)
        ' The flag is cleared first, so the text change raised by restoring m_LastText goes
        ' through the normal path.
        If m_MouseDownRight Then
            m_MouseDownRight = False
            ' A rejected change returns early, which skips MyBase.OnTextChanged, so subscribers
            ' never see the rejected text.
            If Not CanInsert(Text) Or Not InsertFromClipBoard Then
                Text = m_LastText
                Refresh()
                Dim lsMsg = InsertErrorMsg
                Dim lsTitle = "einfügen über Clipboard"
                If InsertErrorShow Then
                    MessageBox.Show(lsMsg, lsTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    RaiseEvent InsertError(Me, New ErrorEventArgs(lsMsg))
                End If
                Exit Sub
            End If
        End If
        MyBase.OnTextChanged(e)
    End Sub
    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        If e.Shift AndAlso e.KeyCode = Keys.Insert Then
            If Not InsertFromClipBoard Then
                e.Handled = True
                Exit Sub
            Else
                ' Builds the text as it would look after the paste, e.g. Text "12.05.2024" with
                ' selection 0/2 and clipboard "31": Remove gives ".05.2024", and Insert gives
                ' "31.05.2024".
                Dim lwert As String = Text.Remove(SelectionStart, SelectionLength).Insert(SelectionStart, Clipboard.GetText)
                If SelectionLength = Text.Length Then
                    lwert = Clipboard.GetText
                End If
                If Not CanInsert(lwert) Then
                    Dim lsMsg = InsertErrorMsg
                    Dim lsTitle = "einfügen über Clipboard"
                    ' Handled = True keeps the base TextBox from performing the paste.
                    e.Handled = True
                    If InsertErrorShow Then
                        MessageBox.Show(lsMsg, lsTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        RaiseEvent InsertError(Me, New ErrorEventArgs(lsMsg))
                    End If
                    Exit Sub
                End If
            End If
        End If
        MyBase.OnKeyDown(e)
    End Sub
    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        Dim lKeyAsc = Convert.ToInt32(e.KeyChar)
        If lKeyAsc = 3 Then 'kopieren (Strg+C)
            ' Returning here skips MyBase.OnKeyPress but leaves Handled False, so the copy still
            ' happens.
            Exit Sub
        ElseIf lKeyAsc = 22 Then  'einfügen (Strg+V)
            If Not InsertFromClipBoard Then
                e.Handled = True
            Else
                ' Same check as the Shift+Insert path; this branch never calls MyBase.OnKeyPress,
                ' whether the paste is accepted or not.
                Dim lwert As String = Text.Remove(SelectionStart, SelectionLength).Insert(SelectionStart, Clipboard.GetText)
                If SelectionLength = Text.Length Then
                    lwert = Clipboard.GetText
                End If
                If Not CanInsert(lwert) Then
                    e.Handled = True
                    Dim lsMsg = InsertErrorMsg
                    Dim lsTitle = "einfügen über Clipboard"
                    e.Handled = True
                    If InsertErrorShow Then
                        MessageBox.Show(lsMsg, lsTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        RaiseEvent InsertError(Me, New ErrorEventArgs(lsMsg))
                    End If
                End If
            End If
        Else
            Select Case e.KeyChar
                ' Digits pass through unchanged.
                Case "0"c To "9"c
                ' Any of these four characters becomes the separator of the current mode, so
                ' "12.30" typed in a time field becomes "12" + TimeSeparator + "30".
                Case ","c, "."c, "/"c, ":"c
                    If DateOrTimeFormat = VellaLor.DateOrTimeFormat.DateFormat Then
                        e.KeyChar = DateSeparator
                    Else
                        e.KeyChar = TimeSeparator
                    End If
                ' Backspace is allowed through for editing.
                Case Convert.ToChar(8) 'backspace
                Case Convert.ToChar(13) 'enter
                    e.Handled = True
                    If LeaveOnEnter Then
                        ' Sending Tab moves focus onward, which starts Leave and Validating.
                        SendKeys.Send("{Tab}")
                    End If
                Case Convert.ToChar(27) 'esc
                    e.Handled = True
                    ' Esc restores the text from entry and selects it again.
                    Text = m_Text
                    SelectionStart = 0
                    SelectionLength = Text.Length
                Case Else
                    ' All other characters are swallowed, so letters and spaces cannot be typed.
                    e.Handled = True
            End Select
            ' The base call comes after filtering, so KeyPress subscribers see the rewritten
            ' KeyChar.
            MyBase.OnKeyPress(e)
        End If
    End Sub
    Protected Overrides Sub OnValidating(e As CancelEventArgs)
        ' The base call runs first, so subscribers' Validating handlers run before this check,
        ' which may then set Cancel.
        MyBase.OnValidating(e)
        m_FormatErrorShown = False
        If DateOrTimeFormat = VellaLor.DateOrTimeFormat.DateFormat Then
            If Not IsDateOk() Then
                ' Cancel keeps focus in the box until the text is valid or empty.
                e.Cancel = True
                Dim lsTitle = "Formatfehler Datum"
                m_FormatErrorShown = True
                If FormatErrorShow Then
                    MessageBox.Show(FormatErrorMsg, lsTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    RaiseEvent FormatError(Me, New ErrorEventArgs(FormatErrorMsg))
                End If
            End If

        ElseIf Not IsTimeOk() Then
            e.Cancel = True
            Dim lsTitle = "Formatfehler Uhrzeit"
            m_FormatErrorShown = True
            If FormatErrorShow Then
                MessageBox.Show(FormatErrorMsg, lsTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                RaiseEvent FormatError(Me, New ErrorEventArgs(FormatErrorMsg))
            End If
        End If
    End Sub
    Protected Overrides Sub OnValidated(e As EventArgs)
        ' Empty text stays empty, because IsDateOk and IsTimeOk accept it without touching m_Date.
        ' Otherwise "1.2" in a dd.MM.yyyy culture becomes "01.02." plus the current year, and "9"
        ' in an HH:mm:ss culture becomes "09:00:00".
        If Not String.IsNullOrEmpty(Text) Then
            If DateOrTimeFormat = VellaLor.DateOrTimeFormat.DateFormat Then
                Text = m_Date.ToString(DateFormat)
            ElseIf DateOrTimeFormat = VellaLor.DateOrTimeFormat.TimeFormatLong Then
                Text = m_Date.ToString(TimeFormatLong)
            ElseIf DateOrTimeFormat = VellaLor.DateOrTimeFormat.TimeFormatShort Then
                Text = m_Date.ToString(TimeFormatShort)
            End If
        End If
        MyBase.OnValidated(e)
    End Sub
    ''' <summary>
    ''' Splits the text on DateSeparator, pads it to three parts, fills a missing month or day and
    ''' year from today, checks coarse ranges, widens short years, then rejoins the parts and parses
    ''' them into m_Date.
    ''' </summary>
    Private Function IsDateOk() As Boolean
        If String.IsNullOrEmpty(Text) Then
            Return True
        End If
        Dim als() As String = Text.Split(DateSeparator)
        ' Four or more parts can never form a date.
        If als.GetUpperBound(0) > 2 Then
            Return False
        End If
        ' Padding turns "5.3" into {"5","3",Nothing}; Nothing counts as empty in the checks below.
        ReDim Preserve als(2)
        If String.IsNullOrEmpty(als(0)) Then
            Return False
        End If
        If String.IsNullOrEmpty(als(2)) Then
            als(2) = DateTime.Today.Year.ToString
        End If
        ' "dd.MM.yyyy" takes the day-first branch, while "M/d/yyyy" takes the month-first branch.
        If DateFormat.ToLower.StartsWith("d") Then
            If String.IsNullOrEmpty(als(1)) Then
                als(1) = DateTime.Today.Month.ToString
            End If
            ' Only coarse bounds are checked here; day 31 in a 30-day month passes and is rejected
            ' later by Date.TryParse.
            If Integer.Parse(als(0)) = 0 Or Integer.Parse(als(0)) > 31 Then
                Return False
            End If
            If Integer.Parse(als(1)) = 0 Or Integer.Parse(als(1)) > 12 Then
                Return False
            End If
        Else
            If String.IsNullOrEmpty(als(1)) Then
                als(1) = DateTime.Today.Day.ToString
            End If
            If Integer.Parse(als(1)) = 0 Or Integer.Parse(als(1)) > 31 Then
                Return False
            End If
            If Integer.Parse(als(0)) = 0 Or Integer.Parse(als(0)) > 12 Then
                Return False
            End If
        End If
        If Integer.Parse(als(2)) > 9999 Then
            Return False
        End If
        ' Years below 100 are widened: 0–79 become 2000–2079 and 80–99 become 1980–1999, so "5"
        ' gives 2005 and "85" gives 1985; years 100–999 stay as they are.
        If Integer.Parse(als(2)) < 100 Then
            Dim ljahr As Integer = Convert.ToInt32(als(2))
            If ljahr < 80 Then
                ljahr += 2000
            Else
                ljahr += 1900
            End If
            als(2) = ljahr.ToString
        End If
        ' The parts are rejoined in the culture's own order, so TryParse, which uses the current
        ' culture, reads them the same way.
        Dim lsDate = String.Join(DateSeparator, als)
        If Date.TryParse(lsDate, m_Date) Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Only the hour is required; minutes and seconds default to "00", so "9" is parsed as 9:00:00.
    ''' Date.TryParse on a time alone uses today's date.
    ''' </summary>
    Private Function IsTimeOk() As Boolean
        If String.IsNullOrEmpty(Text) Then
            Return True
        End If
        Dim als() As String = Text.Split(TimeSeparator)
        If als.GetUpperBound(0) > 2 Then
            Return False
        End If
        ReDim Preserve als(2)
        If String.IsNullOrEmpty(als(0)) Then
            Return False
        End If
        If String.IsNullOrEmpty(als(1)) Then
            als(1) = "00"
        End If
        If String.IsNullOrEmpty(als(2)) Then
            als(2) = "00"
        End If
        ' Each part is bounded before parsing: hour at most 23, minute and second at most 59.
        If Integer.Parse(als(0)) > 23 Then
            Return False
        ElseIf Integer.Parse(als(1)) > 59 Then
            Return False
        ElseIf Integer.Parse(als(2)) > 59 Then
            Return False
        End If
        Dim lsTime = String.Join(TimeSeparator, als)
        If Date.TryParse(lsTime, m_Date) Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Accepts s only if it parses as a DateTime in the current culture and holds no separator of
    ''' the other mode, so "14:30" is refused in date mode even though it parses.
    ''' </summary>
    Private Function CanInsert(s As String) As Boolean
        Dim ldDate As DateTime = Date.MinValue
        Dim lBool = DateTime.TryParse(s, ldDate)
        If Not lBool Then
            Return lBool
        End If
        If DateOrTimeFormat = VellaLor.DateOrTimeFormat.DateFormat Then
            If s.IndexOf(TimeSeparator) >= 0 Then
                Return False
            End If
        Else
            If s.IndexOf(DateSeparator) >= 0 Then
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Carries the message text to FormatError and InsertError subscribers.
    ''' </summary>
    Public Class ErrorEventArgs
        Inherits EventArgs

        Public Sub New(mErrorMessage As String)
            m_ErrorMessage = mErrorMessage
        End Sub

        Private ReadOnly m_ErrorMessage As String

        Public ReadOnly Property ErrorMessage As String
            Get
                Return m_ErrorMessage
            End Get
        End Property
    End Class
End Class
