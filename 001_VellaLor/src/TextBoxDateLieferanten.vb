' A TextBox that accepts a date or a time typed in the current culture's short date, long time or
' short time pattern. Keystrokes are filtered in OnKeyPress, and clipboard pastes by Ctrl key,
' Shift+Insert or context menu are each checked through CanInsert before they land. On Validating
' the text is split, completed and range-checked by IsDateOk or IsTimeOk, which also store the
' parsed value in m_Date. OnValidated then rewrites the text from m_Date in the culture pattern.
' Each error either shows a MessageBox or raises FormatError or InsertError, depending on the
' matching Show flag.
Imports System.Windows.Forms

''' <summary>
''' TextBoxDate Control to represent a datetime
''' </summary>
Public Class TextBoxDateLieferanten
    Inherits TextBox

#Region "Class"
    ''' <summary>
    ''' Event-Args für einen Fehler
    ''' </summary>
    Public Class ErrorEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' Set once in the constructor; handlers of FormatError and InsertError read it through
        ''' ErrorMessage.
        ''' </summary>
        Private ReadOnly m_ErrorMessage As String
        ''' <summary>
        ''' ctor mit Error-Message
        ''' </summary>
        ''' <param name="mErrorMessage">der Fehlertext</param>
        Public Sub New(mErrorMessage As String)
            m_ErrorMessage = mErrorMessage
        End Sub
        ''' <summary>
        ''' liefert den Fehlertext
        ''' </summary>
        Public ReadOnly Property ErrorMessage() As String
            Get
                Return m_ErrorMessage
            End Get
        End Property
    End Class
#End Region

#Region "Declarations"
    ''' <summary>
    ''' Chooses between date and time parsing in OnKeyPress, OnValidating, OnValidated and
    ''' CanInsert.
    ''' </summary>
    Private m_DateOrTimeFormat As DateOrTimeFormat
    Private m_BackColorFocus As Color = Color.PaleTurquoise
    ''' <summary>
    ''' Back color saved on entry so OnLeave can put it back after BackColorFocus was applied.
    ''' </summary>
    Private m_BackColor As Color
    ''' <summary>
    ''' Last value parsed by IsDateOk or IsTimeOk; OnValidated formats it, so it is only meaningful
    ''' right after a successful validation.
    ''' </summary>
    Private m_Date As DateTime
    Private m_LeaveOnEnter As Boolean = True
    Private m_InsertFromClipBoard As Boolean = True
    Private m_FormatErrorShow As Boolean = True
    ''' <summary>
    ''' Set when the last validation failed; OnEnter then keeps m_Text, and OnLeave and each new
    ''' validation clear it.
    ''' </summary>
    Private m_FormatErrorShown As Boolean = False
    Private m_FormatErrorMsg As String = "Ungültige Eingabe"
    Private m_InsertErrorMsg As String = "Wert kann nicht eingefügt werden"
    Private m_InsertErrorShow As Boolean = True
    Private m_MouseDownRight As Boolean = False
    ''' <summary>
    ''' Text and selection at the last mouse press, used by OnTextChanged to rebuild the expected
    ''' pasted text and to restore the text.
    ''' </summary>
    Private m_LastText As String
    Private m_LastSelStart As Integer
    Private m_LastSelLength As Integer
    ''' <summary>
    ''' Text at focus entry, restored by the Escape key.
    ''' </summary>
    Private m_Text As String
#End Region

#Region "Events"
    ''' <summary>
    ''' Event, damit der Aufrufer die Meldung selbst ausgeben kann
    ''' </summary>
    Public Event FormatError As EventHandler(Of ErrorEventArgs)
    ''' <summary>
    ''' Event, damit der Aufrufer die Meldung selbst ausgeben kann
    ''' </summary>
    Public Event InsertError As EventHandler(Of ErrorEventArgs)
#End Region

#Region "Properties"
    ''' <summary>
    ''' Datum Short, Time Long oder Short gemäss CurrentCulture
    ''' </summary>
    <System.ComponentModel.Description("Datum Short, Time Short oder Long gemäss CurrentCulture")> _
    <System.ComponentModel.Category("Darstellung")> _
    Public Property DateOrTimeFormat() As DateOrTimeFormat
        Get
            Return m_DateOrTimeFormat
        End Get
        Set(ByVal value As DateOrTimeFormat)
            m_DateOrTimeFormat = value
            ' MaxLength becomes the character count of the pattern, e.g. "dd.MM.yyyy" gives 10.
            If value = DateOrTimeFormat.DateFormat Then
                MaxLength = DateFormat.Length
            ElseIf value = DateOrTimeFormat.TimeFormatLong Then
                MaxLength = TimeFormatLong.Length
            ElseIf value = DateOrTimeFormat.TimeFormatShort Then
                MaxLength = TimeFormatShort.Length
            End If
        End Set
    End Property

    ''' <summary>
    ''' regelt, ob überhaupt Werte über Clipboard eingefügt werden können
    ''' </summary>
    <System.ComponentModel.Description("Regelt, ob über das Clipboard Daten eingefügt werden können")> _
    <System.ComponentModel.Category("Verhalten")> _
    Public Property InsertFromClipBoard() As Boolean
        Get
            Return m_InsertFromClipBoard
        End Get
        Set(ByVal value As Boolean)
            m_InsertFromClipBoard = value
        End Set
    End Property

    ''' <summary>
    ''' Fehlermeldung anzeigen oder Event feuern
    ''' </summary>
    <System.ComponentModel.Description("Fehlermeldung anzeigen bei Formatfehlern (Tag, Monat, Jahr")> _
    <System.ComponentModel.Category("Verhalten")> _
    Public Property FormatErrorShow() As Boolean
        Get
            Return m_FormatErrorShow
        End Get
        Set(ByVal value As Boolean)
            m_FormatErrorShow = value
        End Set
    End Property

    ''' <summary>
    ''' Fehlermeldung anzeigen oder Event feuern bei einem Insert-Fehler (Einfügen über Clipboard)
    ''' </summary>
    <System.ComponentModel.Description("Fehlermeldung anzeigen bei Insertfehlern (Einfügen über Clipboard)")> _
    <System.ComponentModel.Category("Verhalten")> _
    Public Property InsertErrorShow() As Boolean
        Get
            Return m_InsertErrorShow
        End Get
        Set(ByVal value As Boolean)
            m_InsertErrorShow = value
        End Set
    End Property

    ''' <summary>
    ''' Fehlertext bei einem Formatfehler
    ''' </summary>
    <System.ComponentModel.Description("Fehlertext bei einem Formatfehler")> _
    <System.ComponentModel.Category("Verhalten")> _
    Public Property FormatErrorMsg() As String
        Get
            Return m_FormatErrorMsg
        End Get
        Set(ByVal value As String)
            m_FormatErrorMsg = value
        End Set
    End Property

    ''' <summary>
    ''' Fehlertext anzeigen falls Insert nicht erlaubt bei Insert-Aktionen (Clipboard)
    ''' </summary>
    <System.ComponentModel.Description("Fehlertext bei Einfügen von Werten über Clipboard")> _
    <System.ComponentModel.Category("Verhalten")> _
    Public Property InsertErrorMsg() As String
        Get
            Return m_InsertErrorMsg
        End Get
        Set(ByVal value As String)
            m_InsertErrorMsg = value
        End Set
    End Property

    ''' <summary>
    ''' Separator für Tag, Monat, Jahr gemäss CurrentCulture
    ''' </summary>
    <System.ComponentModel.Description("Separator für Trennung Tag, Monat, Jahr gemäss CurrentCulture")> _
    <System.ComponentModel.Category("Darstellung")> _
    Public ReadOnly Property DateSeparator() As Char
        Get
            ' Convert.ToChar needs the culture's separator string to be exactly one character
            ' long.
            Return Convert.ToChar(System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator)
        End Get
    End Property

    ''' <summary>
    ''' Separator für Stunden, Minuten, Sekunden gemäss CurrentCulture
    ''' </summary>
    <System.ComponentModel.Description("Separator für Trennung Stunden, Minuten, Sekunden gemäss CurrentCulture")> _
    <System.ComponentModel.Category("Darstellung")> _
    Public ReadOnly Property TimeSeparator() As Char
        Get
            Return Convert.ToChar(System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator)
        End Get
    End Property

    ''' <summary>
    ''' Date-Pattern gemäss CultureInfo
    ''' </summary>
    <System.ComponentModel.Description("Formatierung Date laut CurrentCulture")> _
    <System.ComponentModel.Category("Darstellung")> _
    Public ReadOnly Property DateFormat() As String
        Get
            Return System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        End Get
    End Property

    ''' <summary>
    ''' Time-Pattern gemäss CultureInfo
    ''' </summary>
    <System.ComponentModel.Description("Formatierung Time laut CurrentCulture")> _
    <System.ComponentModel.Category("Darstellung")> _
    Public ReadOnly Property TimeFormatLong() As String
        Get
            Return System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern
        End Get
    End Property

    ''' <summary>
    ''' Time-Pattern gemäss CultureInfo
    ''' </summary>
    <System.ComponentModel.Description("Formatierung Time laut CurrentCulture")> _
    <System.ComponentModel.Category("Darstellung")> _
    Public ReadOnly Property TimeFormatShort() As String
        Get
            Return System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortTimePattern
        End Get
    End Property


    ''' <summary>
    ''' Applied in OnEnter and replaced by the saved color in OnLeave.
    ''' </summary>
    <System.ComponentModel.Description("Backcolor bei Focuserhalt")> _
    <System.ComponentModel.Category("Darstellung")> _
    Public Property BackColorFocus() As Color
        Get
            Return m_BackColorFocus
        End Get
        Set(ByVal value As Color)
            m_BackColorFocus = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Assigning through the property rather than the field also sets MaxLength from the date
    ''' pattern.
    ''' </summary>
    Public Sub New()
        DateOrTimeFormat = DateOrTimeFormat.DateFormat
    End Sub

    ''' <summary>
    ''' When set, Enter sends a Tab keystroke so focus moves on and validation runs.
    ''' </summary>
    <System.ComponentModel.Description("Bei Enter zum nächsten Control wechseln")> _
    <System.ComponentModel.Category("Verhalten")> _
    Public Property LeaveOnEnter() As Boolean
        Get
            Return m_LeaveOnEnter
        End Get
        Set(ByVal value As Boolean)
            m_LeaveOnEnter = value
        End Set
    End Property

#Region "Methods"
    ''' <summary>
    ''' GotFocus-Event
    ''' </summary>
    Protected Overrides Sub OnEnter(e As EventArgs)
        ' The current color is saved first, so a BackColor changed while the control had no focus
        ' is still restored on leave.
        m_BackColor = BackColor
        BackColor = BackColorFocus
        ' While a failed validation is flagged, the saved text is kept, so Escape restores the
        ' text from before the rejected input rather than the rejected input itself.
        If Not m_FormatErrorShown Then
            m_Text = Text
        End If
        ' Selecting everything lets the first typed key replace the whole value.
        SelectionStart = 0
        SelectionLength = Text.Length
        MyBase.OnEnter(e)
    End Sub

    ''' <summary>
    ''' LostFocus-Event
    ''' </summary>
    Protected Overrides Sub OnLeave(e As EventArgs)
        ' Leaving means the text passed validation, so the next entry may save it again.
        m_FormatErrorShown = False
        BackColor = m_BackColor
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Sub OnMouseDown(e As System.Windows.Forms.MouseEventArgs)
        ' A right-button press may open the context menu with Paste. The current text and selection
        ' are kept so that OnTextChanged can recognise a paste and put the text back.
        m_MouseDownRight = e.Button = Windows.Forms.MouseButtons.Right
        m_LastText = Text
        m_LastSelStart = SelectionStart
        m_LastSelLength = SelectionLength
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(mevent As System.Windows.Forms.MouseEventArgs)
        ' Releasing the button ends the time in which OnTextChanged treats a text change as a
        ' paste.
        m_MouseDownRight = False
        MyBase.OnMouseUp(mevent)
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        ' A text change while the right button is down that equals the clipboard text put in place
        ' of the selection is treated as a paste from the context
        ' menu. The flag is cleared first, so the Text assignment below, which re-enters this
        ' method, passes straight to the base and raises TextChanged for the restored text only.
        If m_MouseDownRight AndAlso System.Windows.Forms.Clipboard.ContainsText() AndAlso Text = m_LastText.Remove(m_LastSelStart, m_LastSelLength).Insert(m_LastSelStart, System.Windows.Forms.Clipboard.GetText()) Then
            m_MouseDownRight = False
            ' A paste is undone both when its result does not parse and when pasting is switched
            ' off.
            If Not CanInsert(Text) Or Not InsertFromClipBoard Then
                Text = m_LastText
                ' Redraws the restored text before the modal message box appears.
                Refresh()
                Dim msg As String = InsertErrorMsg
                Dim hdr As String = "einfügen über Clipboard"
                If InsertErrorShow Then
                    MessageBox.Show(msg, hdr, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    RaiseEvent InsertError(Me, New TextBoxDateLieferanten.ErrorEventArgs(msg))
                End If
                Return
            End If
        End If
        MyBase.OnTextChanged(e)
    End Sub

    ''' <summary>
    ''' KeyDown-Event abfangen
    ''' </summary>
    Protected Overrides Sub OnKeyDown(e As System.Windows.Forms.KeyEventArgs)
        ' Marking the key handled when pasting is switched off keeps the base TextBox from running
        ' its own paste.
        If e.Shift AndAlso e.KeyCode = System.Windows.Forms.Keys.Insert Then
            If Not InsertFromClipBoard Then
                e.Handled = True
                Return
            End If
            ' The candidate is the clipboard text inserted at the caret in place of the selection.
            ' When all the text is selected the paste replaces everything, so the candidate is the
            ' clipboard text alone.
            Dim insVal As String = Text.Remove(SelectionStart, SelectionLength).Insert(SelectionStart, System.Windows.Forms.Clipboard.GetText())
            If SelectionLength = Text.Length Then
                insVal = System.Windows.Forms.Clipboard.GetText()
            End If
            ' A rejected candidate is marked handled so the base control does not paste it, and
            ' then the message or event follows.
            If Not CanInsert(insVal) Then
                Dim msg As String = InsertErrorMsg
                Dim hdr As String = "einfügen über Clipboard"
                e.Handled = True
                If InsertErrorShow Then
                    MessageBox.Show(msg, hdr, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    RaiseEvent InsertError(Me, New TextBoxDateLieferanten.ErrorEventArgs(msg))
                End If
                Return
            End If
        End If
        MyBase.OnKeyDown(e)
    End Sub

    ''' <summary>
    ''' KeyPress-Event abfangen
    ''' </summary>
    Protected Overrides Sub OnKeyPress(e As System.Windows.Forms.KeyPressEventArgs)
        ' The character codes handled here arrive as control characters when Ctrl is held.
        Dim iKey As Integer = Convert.ToInt32(e.KeyChar)
        ' Character code 3 returns before any other handling, so the key is neither filtered nor
        ' marked handled here.
        If iKey = 3 Then
            Return
        End If
        ' Character code 22 is checked the same way as Shift+Insert in OnKeyDown: the candidate
        ' text must pass CanInsert and pasting must be switched on, or the key is marked handled.
        If iKey = 22 Then
            If Not InsertFromClipBoard Then
                e.Handled = True
            Else
                Dim insVal As String = Text.Remove(SelectionStart, SelectionLength).Insert(SelectionStart, System.Windows.Forms.Clipboard.GetText())
                If SelectionLength = Text.Length Then
                    insVal = System.Windows.Forms.Clipboard.GetText()
                End If
                If Not CanInsert(insVal) Then
                    e.Handled = True
                    Dim msg As String = InsertErrorMsg
                    Dim hdr As String = "einfügen über Clipboard"
                    e.Handled = True
                    If InsertErrorShow Then
                        MessageBox.Show(msg, hdr, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        RaiseEvent InsertError(Me, New TextBoxDateLieferanten.ErrorEventArgs(msg))
                    End If
                End If
            End If
        Else
            Select Case e.KeyChar
                ' Digits pass through unchanged.
                Case Chr(Keys.D0) To Chr(Keys.D9)
                    'Zahl 0 - 9
                Case ",", ".", "/", ":"
                    'Date- oder Zeittrennzeichen
                    If DateOrTimeFormat = DateOrTimeFormat.DateFormat Then
                        ' Any of the four accepted separators becomes the culture separator, e.g.
                        ' typing "/" in a culture with "." as date separator inserts ".", so the
                        ' later Split finds it.
                        e.KeyChar = DateSeparator
                    Else
                        e.KeyChar = TimeSeparator
                    End If
                Case Chr(Keys.Back)
                    'BACKSPACE-Taste
                Case Chr(Keys.Enter)
                    'Enter-Taste
                    e.Handled = True
                    If LeaveOnEnter Then
                        ' Moving focus with Tab triggers Validating on this control.
                        SendKeys.Send("{Tab}")
                    End If
                Case Chr(Keys.Escape)
                    'Escape-Taste
                    'Original-Text wieder herstellen
                    e.Handled = True
                    ' Restores the text saved in OnEnter and selects it, so typing again replaces
                    ' it.
                    Text = m_Text
                    SelectionStart = 0
                    SelectionLength = Text.Length
                Case Else
                    ' Every other character, letters included, is suppressed.
                    e.Handled = True
            End Select
            MyBase.OnKeyPress(e)
        End If
    End Sub

    ''' <summary>
    ''' Date- oder Time-String validieren
    ''' </summary>
    Protected Overrides Sub OnValidating(e As System.ComponentModel.CancelEventArgs)
        ' The base runs first, so Validating handlers see the unchecked text; the format check
        ' below runs even if a handler already cancelled.
        MyBase.OnValidating(e)
        m_FormatErrorShown = False
        If DateOrTimeFormat = DateOrTimeFormat.DateFormat Then
            If Not IsDateOk() Then
                ' Cancelling keeps focus in the control until the text is valid or emptied.
                e.Cancel = True
                Dim hdr As String = "Formatfehler Datum"
                m_FormatErrorShown = True
                If FormatErrorShow Then
                    MessageBox.Show(FormatErrorMsg, hdr, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    RaiseEvent FormatError(Me, New TextBoxDateLieferanten.ErrorEventArgs(FormatErrorMsg))
                End If
            Else
            End If
        Else
            If Not IsTimeOk() Then
                e.Cancel = True
                Dim hdr As String = "Formatfehler Uhrzeit"
                m_FormatErrorShown = True
                If FormatErrorShow Then
                    MessageBox.Show(FormatErrorMsg, hdr, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    RaiseEvent FormatError(Me, New TextBoxDateLieferanten.ErrorEventArgs(FormatErrorMsg))
                End If
            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' Nach dem Validieren Date in Default-CultureInfo umschreiben
    ''' </summary>
    Protected Overrides Sub OnValidated(e As EventArgs)
        ' Empty text is valid and is left empty; IsDateOk and IsTimeOk return without touching
        ' m_Date in that case.
        If Not String.IsNullOrEmpty(Text) Then
            If DateOrTimeFormat = DateOrTimeFormat.DateFormat Then
                ' Normalises the input, e.g. "5.3" typed under "dd.MM.yyyy" is shown as "05.03."
                ' followed by the current year.
                Text = m_Date.ToString(DateFormat)
            ElseIf DateOrTimeFormat = DateOrTimeFormat.TimeFormatLong Then
                Text = m_Date.ToString(TimeFormatLong)
            ElseIf DateOrTimeFormat = DateOrTimeFormat.TimeFormatShort Then
                Text = m_Date.ToString(TimeFormatShort)
            End If
        End If
        MyBase.OnValidated(e)
    End Sub
#End Region

#Region "private"
    ''' <summary>
    ''' testet ein Date-String
    ''' </summary>
    Private Function IsDateOk() As Boolean
        ' An empty field counts as valid, so a date is optional.
        If String.IsNullOrEmpty(Text) Then Return True
        Dim arrDate() As String = Text.Split(DateSeparator)
        If arrDate.GetUpperBound(0) > 2 Then Return False
        ' Pads to exactly three parts; missing parts become Nothing and count as empty below.
        ReDim Preserve arrDate(2)
        ' A year-first pattern is reordered to month, day, year here and back again before parsing.
        Dim yearFirst As Boolean = DateFormat.ToLower.StartsWith("y")
        If yearFirst Then arrDate = New String() {arrDate(1), arrDate(2), arrDate(0)}
        ' Every part present must be a number that fits an Int32.
        Dim partValue As Integer
        For Each part As String In arrDate
            If Not String.IsNullOrEmpty(part) AndAlso Not Int32.TryParse(part, partValue) Then Return False
        Next
        ' The leading part is required; ".3.2024" is rejected.
        If String.IsNullOrEmpty(arrDate(0)) Then Return False
        'Jahr
        If String.IsNullOrEmpty(arrDate(2)) Then
            ' A missing year is taken from today's date.
            arrDate(2) = Date.Today.Year.ToString()
        End If
        ' Only a day-first pattern takes this branch; month-first and the reordered year-first
        ' order both use the other one.
        If DateFormat.ToLower.StartsWith("d") Then
            'europäisches Format
            'Monat
            If String.IsNullOrEmpty(arrDate(1)) Then
                arrDate(1) = Date.Today.Month.ToString()
            End If
            'Tag
            If Int32.Parse(arrDate(0)) = 0 Or Int32.Parse(arrDate(0)) > 31 Then
                Return False
            End If
            'Monat
            If Int32.Parse(arrDate(1)) = 0 Or Int32.Parse(arrDate(1)) > 12 Then
                Return False
            End If
        Else
            'amerikanisches Format
            'Tag
            If String.IsNullOrEmpty(arrDate(1)) Then
                ' In month-first order a missing second part is filled with today's day.
                arrDate(1) = Date.Today.Day.ToString()
            End If
            'Tag
            If Int32.Parse(arrDate(1)) = 0 Or Int32.Parse(arrDate(1)) > 31 Then
                Return False
            End If
            'Monat
            If Int32.Parse(arrDate(0)) = 0 Or Int32.Parse(arrDate(0)) > 12 Then
                Return False
            End If
        End If
        ' Years above 9999 fall outside DateTime.
        If Int32.Parse(arrDate(2)) > 9999 Then Return False
        ' Two-digit years use a pivot of 80: "85" becomes 1985 and "24" becomes 2024.
        If Int32.Parse(arrDate(2)) < 100 Then
            Dim year As Integer = Convert.ToInt32(arrDate(2))
            If year >= 80 Then
                year += 1900
            Else
                year += 2000
            End If
            arrDate(2) = year.ToString()
        End If
        If yearFirst Then arrDate = New String() {arrDate(2), arrDate(0), arrDate(1)}
        ' Joins the parts again with the culture separator, e.g. {"5","3","2024"} gives "5.3.2024"
        ' with "." as separator.
        Dim strDate As String = String.Join(DateSeparator, arrDate)
        ' Parsing under the current culture makes the final check and stores the value that
        ' OnValidated formats.
        If DateTime.TryParse(strDate, m_Date) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' testet ein Time-String
    ''' </summary>
    Private Function IsTimeOk() As Boolean
        ' An empty field is valid, as for dates.
        If String.IsNullOrEmpty(Text) Then Return True
        Dim arrTime() As String = Text.Split(TimeSeparator)
        If arrTime.GetUpperBound(0) > 2 Then Return False
        ReDim Preserve arrTime(2)
        ' Every part present must be a number that fits an Int32.
        Dim partValue As Integer
        For Each part As String In arrTime
            If Not String.IsNullOrEmpty(part) AndAlso Not Int32.TryParse(part, partValue) Then Return False
        Next
        ' Hours are required; ":30" is rejected.
        If String.IsNullOrEmpty(arrTime(0)) Then Return False
        'Minuten
        If String.IsNullOrEmpty(arrTime(1)) Then
            ' Missing minutes and seconds default to zero, so "9" becomes "9:00:00" with ":" as
            ' separator.
            arrTime(1) = "00"
        End If
        'Sekunden
        If String.IsNullOrEmpty(arrTime(2)) Then
            arrTime(2) = "00"
        End If
        'Stunden
        If Int32.Parse(arrTime(0)) > 23 Then
            Return False
        End If
        'Minuten
        If Int32.Parse(arrTime(1)) > 59 Then
            Return False
        End If
        'Sekunden
        If Int32.Parse(arrTime(2)) > 59 Then
            Return False
        End If
        Dim strTime As String = String.Join(TimeSeparator, arrTime)
        ' The parsed value keeps a date part, but OnValidated formats only its time.
        If DateTime.TryParse(strTime, m_Date) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Prüfen, ob ein String eingefügt werden kann (über Clipboard)
    ''' </summary>
    ''' <param name="s">der einzufügende String</param>
    Private Function CanInsert(s As String) As Boolean
        ' Only whether parsing succeeds matters; the parsed value is discarded.
        Dim dummyDate As DateTime = Date.MinValue
        Dim ret As Boolean = DateTime.TryParse(s, dummyDate)
        If Not ret Then Return ret
        If DateOrTimeFormat = DateOrTimeFormat.DateFormat Then
            ' A text that parses but holds the other kind of separator is refused, e.g. "12:30" in
            ' date mode or "1.2.2024" in a time mode when "." is the date separator.
            If s.IndexOf(TimeSeparator) >= 0 Then Return False
        Else
            If s.IndexOf(DateSeparator) >= 0 Then Return False
        End If
        Return True
    End Function
#End Region

End Class
