Imports System.ComponentModel

''' <summary>
''' Text box that accepts only a date or a time in the current culture's patterns. It fills in
''' missing parts on validation and rewrites the text in the chosen pattern. Format and paste errors
''' appear as a message box or are raised as events.
''' </summary>
Public Class TextBoxDate
    Inherits TextBox
    ''' <summary>
    ''' Description('Datum Short, Time Short oder Long gemäss CurrentCulture')
    ''' </summary>
    ''' <remarks>statt format Date Time, weil der name format vom Textbox verwendet wird</remarks>
    <Description("Datum Short, Time Short oder Long gemäss CurrentCulture")>
    <Category("Darstellung")>
    Public Property DateOrTimeFormat As DateOrTimeFormat
        Get
            Return m_DateOrTimeFormat
        End Get
        Set(value As DateOrTimeFormat)
            m_DateOrTimeFormat = value
            ' MaxLength is the length of a full date in the culture pattern, so "dd.MM.yyyy" allows
            ' 10 characters. It is read only when this property is set, so a later culture change
            ' does not update it.
            If value = DateOrTimeFormat.DateFormat Then
                MaxLength = Globalization.DateTimeFormatInfo.CurrentInfo.Calendar.MaxSupportedDateTime.ToString(DateFormat).Length
            ElseIf value = DateOrTimeFormat.TimeFormatLong Then
                MaxLength = TimeFormatLong.Length
            ElseIf value = DateOrTimeFormat.TimeFormatShort Then
                MaxLength = TimeFormatShort.Length
            End If
        End Set
    End Property
    ''' <summary>
    ''' Description("Regelt, ob über das Clipboard Daten eingefügt werden können")
    ''' </summary>
    <Description("Regelt, ob über das Clipboard Daten eingefügt werden können")>
    <Category("Verhalten")>
    Public Property InsertFromClipBoard As Boolean
        Get
            Return m_InsertFromClipBoard
        End Get
        Set(value As Boolean)
            m_InsertFromClipBoard = value
        End Set
    End Property
    ' Tag, Monat, Jahr...
    <Description("Fehlermeldung anzeigen bei Formatfehlern (Tag, Monat, Jahr")>
    <Category("Verhalten")>
    Public Property FormatErrorShow As Boolean
        Get
            Return m_FormatErrorShow
        End Get
        Set(value As Boolean)
            m_FormatErrorShow = value
        End Set
    End Property
    ''' <summary>
    ''' Description("Fehlermeldung anzeigen bei insert...")
    ''' </summary>
    <Description("Fehlermeldung anzeigen bei Insertfehlern (Einfügen über Clipboard)")>
    <Category("Verhalten")>
    Public Property InsertErrorShow As Boolean
        Get
            Return m_InsertErrorShow
        End Get
        Set(value As Boolean)
            m_InsertErrorShow = value
        End Set
    End Property

    <Description("Fehlertext bei einem Formatfehler")>
    <Category("Verhalten")>
    Public Property FormatErrorMsg As String
        Get
            Return m_FormatErrorMsg
        End Get
        Set(value As String)
            m_FormatErrorMsg = value
        End Set
    End Property
    ''' <summary>
    ''' Description("Fehlertext bei Einfügen von Werten über Clipboard")
    ''' </summary>
    <Description("Fehlertext bei Einfügen von Werten über Clipboard")>
    <Category("Verhalten")>
    Public Property InsertErrorMsg As String
        Get
            Return m_InsertErrorMsg
        End Get
        Set(value As String)
            m_InsertErrorMsg = value
        End Set
    End Property

    ''' <summary>
    ''' Description("Separator für Trennung Tag, Monat, Jahr gemäss CurrentCulture")
    ''' </summary>
    <Description("Separator für Trennung Tag, Monat, Jahr gemäss CurrentCulture")>
    <Category("Darstellung")>
    Public ReadOnly Property DateSeparator As Char
        Get
            ' Convert.ToChar throws unless the culture separator string has exactly one character.
            DateSeparator = System.Convert.ToChar(Globalization.CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator)
        End Get
    End Property

    ''' <summary>
    ''' Description('Separator für Trennung Stunden, Minuten, Sekunden'
    ''' </summary>
    <Description("Separator für Trennung Stunden, Minuten, Sekunden gemäss CurrentCulture")>
    <Category("Darstellung")>
    Public ReadOnly Property TimeSeparator As Char
        Get
            TimeSeparator = System.Convert.ToChar(Globalization.CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator)
        End Get
    End Property
    ''' <summary>
    ''' Description("Formatierung Date laut CurrentCulture")
    ''' </summary>
    <Description("Formatierung Date laut CurrentCulture")>
    <Category("Darstellung")>
    Public ReadOnly Property DateFormat As String
        Get
            Return Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        End Get
    End Property
    ''' <summary>
    ''' Description("Formatierung Time laut CurrentCulture")
    ''' </summary>
    <Description("Formatierung Time laut CurrentCulture")>
    <Category("Darstellung")>
    Public ReadOnly Property TimeFormatLong As String
        Get
            Return Globalization.CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern
        End Get
    End Property
    ''' <summary>
    ''' Description("Formatierung Time laut CurrentCulture")
    ''' </summary>
    <Description("Formatierung Time laut CurrentCulture")>
    <Category("Darstellung")>
    Public ReadOnly Property TimeFormatShort As String
        Get
            Return Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortTimePattern
        End Get
    End Property

    ''' <summary>
    ''' Description('Backcolor bei Focuserhalt
    ''' </summary>
    <Description("Backcolor bei Focuserhalt")>
    <Category("Darstellung")>
    Public Property BackColorFocus As Color
        Get
            Return m_BackColorFocus
        End Get
        Set(value As Color)
            m_BackColorFocus = value
        End Set
    End Property
    Sub New()
        ' Set through the property rather than the field so MaxLength is initialised too.
        DateOrTimeFormat = DateOrTimeFormat.DateFormat
    End Sub

    Public Event FormatError As EventHandler(Of ErrorEventArgs)
    Public Event InsertError As EventHandler(Of ErrorEventArgs)
    <Description("Bei Enter zum nächsten Control wechseln")>
    <Category("Verhalten")>
    Public Property LeaveOnEnter As Boolean
        Get
            Return m_LeaveOnEnter
        End Get
        Set(value As Boolean)
            m_LeaveOnEnter = value
        End Set
    End Property

    ''' <summary>
    ''' Carries the message text for FormatError and InsertError.
    ''' </summary>
    Public Class ErrorEventArgs
        Inherits EventArgs
        ReadOnly m_ErrorMessage As String
        Sub New(ByVal mErrorMessage As String)
            MyBase.New()
            Me.m_ErrorMessage = mErrorMessage
        End Sub
        Public ReadOnly Property ErrorMessage As String
            Get
                Return m_ErrorMessage
            End Get
        End Property
    End Class
    Private m_DateOrTimeFormat As DateOrTimeFormat
    ' backcolor Steuerung bei focus
    Private m_BackColorFocus As Color = Color.PaleTurquoise
    Private m_BackColor As Color
    Private m_Date As Date
    Private m_LeaveOnEnter As Boolean = True
    Private m_InsertFromClipBoard As Boolean = True
    Private m_FormatErrorShow As Boolean = True
    Private m_FormatErrorShown As Boolean = False ' flag, ob validating schon einen Fehler ausgab
    Private m_FormatErrorMsg As String = "Ungültige Eingabe"
    Private m_InsertErrorMsg As String = "Werte können nicht eingefügt werden"
    Private m_InsertErrorShow As Boolean = True
    Protected Overrides Sub OnEnter(e As System.EventArgs)
        ' Remembers the normal colour so OnLeave can restore it after the focus colour.
        m_BackColor = BackColor
        BackColor = BackColorFocus
        ' After a failed validation the text still holds the rejected input. Keeping the earlier
        ' m_Text means Escape restores the value from before that edit.
        If Not m_FormatErrorShown Then m_Text = Text
        SelectionStart = 0
        SelectionLength = Text.Length
        MyBase.OnEnter(e)
    End Sub
    Protected Overrides Sub OnLeave(e As System.EventArgs)
        ' Cleared on leave so the next genuine enter takes a fresh snapshot for Escape.
        m_FormatErrorShown = False
        BackColor = m_BackColor
        MyBase.OnLeave(e)
    End Sub
    ' Einfügung von rechts über Maus
    Private m_MouseDownRight As Boolean = False
    Private m_LastText As String
    Private m_LastSelStart, m_LastSelLength As Integer
    Private m_Text As String
    ' mouse...
    Protected Overrides Sub OnMouseDown(e As System.Windows.Forms.MouseEventArgs)
        ' right
        m_MouseDownRight = e.Button = Windows.Forms.MouseButtons.Right
        ' Snapshot taken before a context-menu paste can change the text, so a rejected paste can
        ' be rolled back.
        m_LastText = Text
        m_LastSelStart = SelectionStart : m_LastSelLength = SelectionLength
        MyBase.OnMouseDown(e)
    End Sub
    Protected Overrides Sub OnMouseUp(mevent As System.Windows.Forms.MouseEventArgs)
        m_MouseDownRight = False
        MyBase.OnMouseUp(mevent)
    End Sub
    ' Einfügen über Rechtsklick und Menu
    Protected Overrides Sub OnTextChanged(e As System.EventArgs)
        ' A text change while the right button is flagged counts as a paste from the context menu
        ' when it equals the clipboard text put in place of the selection.
        If m_MouseDownRight AndAlso Clipboard.ContainsText() AndAlso Text = m_LastText.Remove(m_LastSelStart, m_LastSelLength).Insert(m_LastSelStart, Clipboard.GetText) Then
            ' Cleared before Text is reset, so the rollback re-enters this method without being
            ' checked again.
            m_MouseDownRight = False
            ' Or does not short-circuit, so CanInsert runs even when pasting is switched off.
            If Not CanInsert(Text) Or Not InsertFromClipBoard Then
                ' wie bei Import aus Excel
                Text = m_LastText
                Refresh()
                Dim mText As String = InsertErrorMsg
                Const mCaption As String = "einfügen über Clipboard"
                If InsertErrorShow Then
                    MessageBox.Show(mText, mCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    RaiseEvent InsertError(Me, New ErrorEventArgs(mText))
                End If
                ' Skipping the base call means no TextChanged event is raised for a paste that was
                ' rolled back.
                Exit Sub
            End If
        End If
        MyBase.OnTextChanged(e)
    End Sub

    Protected Overrides Sub OnKeyDown(e As System.Windows.Forms.KeyEventArgs)

        ' Ctrl+V is checked here too: Mono pastes on key down, before OnKeyPress sees character 22.
        ' SuppressKeyPress also keeps Windows from pasting a refused value on that character.
        If (e.Shift AndAlso e.KeyCode = Keys.Insert) OrElse (e.Control AndAlso e.KeyCode = Keys.V) Then
            If Not InsertFromClipBoard Then
                e.SuppressKeyPress = True
                Exit Sub
            Else
                ' The candidate is the current text with the clipboard inserted at the caret in
                ' place of the selection.
                Dim s As String = Me.Text.Remove(Me.SelectionStart, Me.SelectionLength).Insert(Me.SelectionStart, Clipboard.GetText)
                ' replace selected text
                If Me.SelectionLength = Me.Text.Length Then s = Clipboard.GetText
                If Not CanInsert(s) Then
                    Dim mText As String = InsertErrorMsg
                    Const mCaption As String = "einfügen über Clipboard"
                    e.SuppressKeyPress = True
                    If InsertErrorShow Then
                        MessageBox.Show(mText, mCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        RaiseEvent InsertError(Me, New ErrorEventArgs(mText))
                    End If
                    Exit Sub
                End If
            End If
        End If
        MyBase.OnKeyDown(e)
    End Sub
    Protected Overrides Sub OnKeyPress(e As System.Windows.Forms.KeyPressEventArgs)
        ' Insert, Einfügen. Andere zu behandelnde Tasten nach keychar:
        ' Zeichen:  Kopieren, Einfügen, Abschneiden
        ' Tasten  : Enter, BackSpace, ESC
        Select Case e.KeyChar
            ' Control character 3 is Ctrl+C. It returns before the base call, so copying is not
            ' suppressed.
            Case System.Convert.ToChar(3) ' Zeichen = Kopieren
                Exit Sub
            ' Control character 22 is Ctrl+V, already checked in OnKeyDown; a refused paste never
            ' gets here.
            Case System.Convert.ToChar(22) ' Zeichen = Einfügen
                Exit Sub
            Case Else
                Select Case e.KeyChar
                    Case "0"c To "9"c
                        ' nothing
                    Case ","c, "."c, "/"c, ":"c
                        ' Any of these four characters becomes the culture separator for the
                        ' current mode, so the user can type whichever is at hand.
                        If DateOrTimeFormat = DateOrTimeFormat.DateFormat Then
                            e.KeyChar = DateSeparator
                        Else
                            e.KeyChar = TimeSeparator
                        End If
                    Case System.Convert.ToChar(Keys.Back)
                        ' nothing
                    Case System.Convert.ToChar(Keys.Enter)
                        e.Handled = True
                        ' Enter is swallowed, and when LeaveOnEnter is set a Tab moves focus on,
                        ' which triggers validation.
                        If LeaveOnEnter Then SendKeys.Send("{Tab}")
                    Case System.Convert.ToChar(Keys.Escape)
                        e.Handled = True
                        ' Escape restores the text captured in OnEnter and selects it all.
                        Text = m_Text
                        SelectionStart = 0
                        SelectionLength = Text.Length
                    Case Else
                        ' Every other character is suppressed, including any control character not
                        ' listed above.
                        e.Handled = True
                End Select
                MyBase.OnKeyPress(e)
        End Select
    End Sub

    Protected Overrides Sub OnValidating(e As System.ComponentModel.CancelEventArgs)
        ' Wird über Enter und Lostfocus aufgerufen
        ' hier testen
        ' Nacher nochmal ausgeben, da validated mit "." - Trennung abbricht

        MyBase.OnValidating(e)

        ' Text formatieren
        m_FormatErrorShown = False
        If DateOrTimeFormat = DateOrTimeFormat.DateFormat Then
            If Not IsDateOk() Then
                ' Cancel keeps the focus in the box until the input is valid.
                e.Cancel = True
                Const mCaption As String = "Formatfehler Datum"
                ' The message box takes the focus away. This flag stops the following OnEnter from
                ' replacing m_Text with the rejected input.
                m_FormatErrorShown = True
                If FormatErrorShow Then
                    MessageBox.Show(FormatErrorMsg, mCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    RaiseEvent FormatError(Me, New ErrorEventArgs(FormatErrorMsg))
                End If
            End If
        Else
            If Not IsTimeOk() Then
                e.Cancel = True
                Const mCaption As String = "Formatfehler Uhrzeit"
                m_FormatErrorShown = True
                If FormatErrorShow Then
                    MessageBox.Show(FormatErrorMsg, mCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    RaiseEvent FormatError(Me, New ErrorEventArgs(FormatErrorMsg))
                End If
            End If
        End If
    End Sub
    Protected Overrides Sub OnValidated(e As System.EventArgs)
        ' m_Date was set by IsDateOk or IsTimeOk during validation. Empty text is left empty
        ' instead of showing a default value.
        If Not String.IsNullOrEmpty(Text) Then
            If DateOrTimeFormat = DateOrTimeFormat.DateFormat Then
                Text = m_Date.ToString(DateFormat)
            ElseIf DateOrTimeFormat = DateOrTimeFormat.TimeFormatLong Then ' als Date Formatieren
                Text = m_Date.ToString(TimeFormatLong)
            ElseIf DateOrTimeFormat = DateOrTimeFormat.TimeFormatShort Then ' als Date Formatieren
                Text = m_Date.ToString(TimeFormatShort)
            End If
        End If
        MyBase.OnValidated(e)

    End Sub
    ''' <summary>
    ''' bei Date Format
    ''' </summary>
    Private Function IsDateOk() As Boolean ' Date Ok?
        ' Empty input counts as valid, so the field may stay blank.
        If String.IsNullOrEmpty(Text) Then Return True
        Dim DateArray As String() = Text.Split(DateSeparator)
        If DateArray.GetUpperBound(0) > 2 Then ' größer als 2
            Return False
        End If
        ' Pads the array to three elements. Missing parts are Nothing and are filled in below.
        ReDim Preserve DateArray(2)
        ' A year-first pattern is reordered to month, day, year here and back again before parsing.
        Dim JahrZuerst As Boolean = DateFormat.ToLower.StartsWith("y")
        If JahrZuerst Then DateArray = {DateArray(1), DateArray(2), DateArray(0)}
        If String.IsNullOrEmpty(DateArray(0)) Then Return False
        If Array.Exists(DateArray, Function(p) Not String.IsNullOrEmpty(p) AndAlso Not Integer.TryParse(p, Nothing)) Then Return False
        If String.IsNullOrEmpty(DateArray(2)) Then DateArray(2) = Date.Today.Year.ToString
        ' A pattern starting with "d" is read as day first. Every other pattern, a reordered
        ' year-first one too, is read as month first.
        If DateFormat.ToLower.StartsWith("d") Then ' first Day...
            If String.IsNullOrEmpty(DateArray(1)) Then DateArray(1) = Date.Today.Month.ToString
            ' This only checks the rough range 1 to 31. Whether the day exists in that month is
            ' left to Date.TryParse.
            If Integer.Parse(DateArray(0)) = 0 Or Integer.Parse(DateArray(0)) > 31 Then
                Return False
            End If
            If Integer.Parse(DateArray(1)) = 0 Or Integer.Parse(DateArray(1)) > 12 Then
                Return False
            End If
        Else ' Month...
            If String.IsNullOrEmpty(DateArray(1)) Then DateArray(1) = Date.Today.Day.ToString
            If Integer.Parse(DateArray(1)) = 0 Or Integer.Parse(DateArray(1)) > 31 Then
                Return False
            End If
            If Integer.Parse(DateArray(0)) = 0 Or Integer.Parse(DateArray(0)) > 12 Then
                Return False
            End If
        End If

        If Integer.Parse(DateArray(2)) > 9999 Then Return False
        ' Two-digit years are taken around 80: 79 becomes 2079, 80 becomes 1980, 5 becomes 2005.
        If Integer.Parse(DateArray(2)) < 100 Then ' unter 100 - 19xx oder 20xx
            Dim y As Integer = System.Convert.ToInt32(DateArray(2))
            If y < 80 Then
                y = y + 2000
            Else
                y = y + 1900
            End If
            DateArray(2) = y.ToString
        End If
        ' date TryParse

        If JahrZuerst Then DateArray = {DateArray(2), DateArray(0), DateArray(1)}
        Dim s As String = String.Join(DateSeparator, DateArray)
        ' Parsed with the current culture. On success m_Date holds the value that OnValidated
        ' writes back.
        If Date.TryParse(s, m_Date) Then Return True
        Return False
    End Function
    ''' <summary>
    ''' bei Time Format
    ''' </summary>
    Private Function IsTimeOk() As Boolean
        ' Empty input counts as valid here too.
        If String.IsNullOrEmpty(Text) Then Return True
        Dim DateArray As String() = Text.Split(TimeSeparator)
        If DateArray.GetUpperBound(0) > 2 Then ' größer als 2
            Return False
        End If
        ReDim Preserve DateArray(2)
        If String.IsNullOrEmpty(DateArray(0)) Then Return False
        If Array.Exists(DateArray, Function(p) Not String.IsNullOrEmpty(p) AndAlso Not Integer.TryParse(p, Nothing)) Then Return False
        ' Missing minutes or seconds become zero, so "8" is checked as "8:00:00" when the
        ' separator is ':'.
        If String.IsNullOrEmpty(DateArray(1)) Then DateArray(1) = "00"
        If String.IsNullOrEmpty(DateArray(2)) Then DateArray(2) = "00"
        ' Num ?
        If Integer.Parse(DateArray(0)) > 23 Then
            Return False
        ElseIf Integer.Parse(DateArray(1)) > 59 Then
            Return False
        ElseIf Integer.Parse(DateArray(2)) > 59 Then
            Return False
        End If
        ' Time Parse
        Dim s As String = String.Join(TimeSeparator, DateArray)
        If Date.TryParse(s, m_Date) Then Return True
        Return False
    End Function
    Private Function CanInsert(s As String) As Boolean
        ' This local shadows the field, so a paste check never changes the value set by
        ' validation.
        Dim m_Date As Date = Date.MinValue
        Dim B As Boolean = Date.TryParse(s, m_Date)
        If Not B Then ' kein Datum/Time
            Return B
        End If
        ' Prüfen ob DateFormat oder TimeFormat
        ' wenn Date TryParse, so kann keine Uhrzeit dabei sein, oder ? nur noch mit Ziffern
        If DateOrTimeFormat = DateOrTimeFormat.DateFormat Then
            ' Date.TryParse also accepts date and time together. Date mode rejects text containing
            ' the time separator, and time mode rejects text containing the date separator.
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
End Class
