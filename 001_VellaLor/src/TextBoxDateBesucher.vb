' Provides a single-line text box for entering a date, or a short or long time, in the current
' culture's format. Key presses are filtered and separator keys are mapped to the culture
' separator. Pastes, whether by key or by right mouse button, are checked before they take effect.
' On validation the text is split, completed with defaults, range-checked and parsed into m_Date.
' OnValidated then rewrites the text from m_Date, so it relies on OnValidating having parsed
' first. Each error either shows a message box or raises FormatError or InsertError, depending on
' the matching Show property.
Option Strict On
Option Explicit On

Imports System.Globalization ' für CurrentCulture

Public Class TextBoxDateBesucher
    Inherits TextBox

#Region "Events"

    ''' <summary>
    ''' Raised instead of a message box when FormatErrorShow is False and validation rejects the
    ''' text.
    ''' </summary>
    Public Event FormatError As EventHandler(Of ErrorEventArgs)
    ''' <summary>
    ''' Raised instead of a message box when InsertErrorShow is False and a paste is rejected.
    ''' </summary>
    Public Event InsertError As EventHandler(Of ErrorEventArgs)

#End Region

#Region "Properties"

    ''' <summary>
    ''' Carries the message text to FormatError and InsertError handlers; the message is fixed at
    ''' construction.
    ''' </summary>
    Public Class ErrorEventArgs
        Inherits EventArgs

        Public Sub New(mErrorMessage As String)
            Me.m_ErrorMessage = mErrorMessage
        End Sub

        Private ReadOnly m_ErrorMessage As String

        Public ReadOnly Property ErrorMessage As String
            Get
                Return m_ErrorMessage
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Chooses between the date and the time checks in OnKeyPress, OnValidating and OnValidated,
    ''' and sets MaxLength when assigned.
    ''' </summary>
    Private m_DateOrTimeFormat As DateOrTimeFormat
    <ComponentModel.DescriptionAttribute("Datum Short, Time Short oder Long gemäss CurrentCulture"),
ComponentModel.CategoryAttribute("Darstellung")> Public Property DateOrTimeFormat() As DateOrTimeFormat
        Get
            Return Me.m_DateOrTimeFormat
        End Get
        Set(ByVal value As DateOrTimeFormat)
            ' MaxLength follows the length of a two-digit day and month formatted with the culture
            ' pattern. For example, "dd.MM.yyyy" allows 10
            ' characters, so changing the culture at runtime leaves the old limit until this is
            ' set again.
            Me.m_DateOrTimeFormat = value
            If value = DateOrTimeFormat.DateFormat Then
                Me.MaxLength = New Date(2000, 12, 28).ToString(Me.DateFormat).Length
            ElseIf value = DateOrTimeFormat.TimeFormatLong Then
                ' Time modes use the length of the pattern text itself, e.g. "HH:mm:ss" gives 8
                ' and "HH:mm" gives 5.
                Me.MaxLength = Me.TimeFormatLong.Length
            ElseIf value = DateOrTimeFormat.TimeFormatShort Then
                Me.MaxLength = Me.TimeFormatShort.Length
            End If
        End Set
    End Property

    ''' <summary>
    ''' Background shown while focused; the normal color is saved in m_BackColor on enter.
    ''' </summary>
    Private m_BackColorFocus As Color = Color.PaleTurquoise
    Private m_BackColor As Color
    ''' <summary>
    ''' Holds the value from the last successful IsDateOk or IsTimeOk; OnValidated formats it back
    ''' into the text.
    ''' </summary>
    Private m_Date As Date

    Private m_InsertFromClipBoard As Boolean = True
    <ComponentModel.DescriptionAttribute("Regelt, ob über das Clipboard Daten eingefügt werden können"),
ComponentModel.CategoryAttribute("Verhalten")> Public Property InsertFromClipBoard() As Boolean
        Get
            Return Me.m_InsertFromClipBoard
        End Get
        Set(ByVal value As Boolean)
            Me.m_InsertFromClipBoard = value
        End Set
    End Property

    Private m_FormatErrorShow As Boolean = True
    <ComponentModel.DescriptionAttribute("Fehlermeldung anzeigen bei Formatfehlern (Tag, Monat, Jahr"),
ComponentModel.CategoryAttribute("Verhalten")> Public Property FormatErrorShow() As Boolean
        Get
            Return Me.m_FormatErrorShow
        End Get
        Set(ByVal value As Boolean)
            Me.m_FormatErrorShow = value
        End Set
    End Property

    Private m_FormatErrorShown As Boolean = False
    Private m_FormatErrorMsg As String = "Ungültige Eingabe"
    <ComponentModel.DescriptionAttribute("Fehlertext bei einem Formatfehler"),
ComponentModel.CategoryAttribute("Verhalten")> Public Property FormatErrorMsg() As String
        Get
            Return Me.m_FormatErrorMsg
        End Get
        Set(ByVal value As String)
            Me.m_FormatErrorMsg = value
        End Set
    End Property

    Private m_InsertErrorMsg As String = "Wert kann nicht eingefügt werden"
    <ComponentModel.DescriptionAttribute("Fehlertext bei Einfügen von Werten über Clipboard"),
ComponentModel.CategoryAttribute("Verhalten")> Public Property InsertErrorMsg() As String
        Get
            Return Me.m_InsertErrorMsg
        End Get
        Set(ByVal value As String)
            Me.m_InsertErrorMsg = value
        End Set
    End Property

    Private m_InsertErrorShow As Boolean = True
    <ComponentModel.DescriptionAttribute("Fehlermeldung anzeigen bei Insertfehlern (Einfügen über Clipboard)"),
ComponentModel.CategoryAttribute("Verhalten")> Public Property InsertErrorShow() As Boolean
        Get
            Return Me.m_InsertErrorShow
        End Get
        Set(ByVal value As Boolean)
            Me.m_InsertErrorShow = value
        End Set
    End Property

    <ComponentModel.DescriptionAttribute("Separator für Trennung Tag, Monat, Jahr gemäss CurrentCulture"),
ComponentModel.CategoryAttribute("Darstellung")> Public ReadOnly Property DateSeparator() As Char
        Get
            ' Convert.ToChar requires the culture separator string to be exactly one character
            ' long.
            Return Convert.ToChar(CultureInfo.CurrentCulture.DateTimeFormat.DateSeparator)
        End Get
    End Property

    <ComponentModel.DescriptionAttribute("Separator für Trennung Stunden, Minuten, Sekunden gemäss CurrentCulture"),
ComponentModel.CategoryAttribute("Darstellung")> Public ReadOnly Property TimeSeparator() As Char
        Get
            Return Convert.ToChar(CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator)
        End Get
    End Property

    <ComponentModel.DescriptionAttribute("Formatierung Date laut CurrentCulture"),
ComponentModel.CategoryAttribute("Darstellung")> Public ReadOnly Property DateFormat() As String
        Get
            Return CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        End Get
    End Property

    <ComponentModel.DescriptionAttribute("Formatierung Time laut CurrentCulture"),
ComponentModel.CategoryAttribute("Darstellung")> Public ReadOnly Property TimeFormatLong() As String
        Get
            Return CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern
        End Get
    End Property

    <ComponentModel.DescriptionAttribute("Formatierung Time laut CurrentCulture"),
ComponentModel.CategoryAttribute("Darstellung")> Public ReadOnly Property TimeFormatShort() As String
        Get
            Return CultureInfo.CurrentCulture.DateTimeFormat.ShortTimePattern
        End Get
    End Property

    <ComponentModel.DescriptionAttribute("Backcolor bei Focuserhalt"),
ComponentModel.CategoryAttribute("Darstellung")> Public Property BackColorFocus() As Color
        Get
            Return Me.m_BackColorFocus
        End Get
        Set(ByVal value As Color)
            Me.m_BackColorFocus = value
        End Set
    End Property

#End Region

#Region "New"

    Public Sub New()
        MyBase.New()

        ' Assigning through the property rather than the field also sets MaxLength for the default
        ' date mode.
        Me.DateOrTimeFormat = DateOrTimeFormat.DateFormat
    End Sub

#End Region

#Region "Überschreibungen"

    Private m_LeaveOnEnter As Boolean = True
    <ComponentModel.DescriptionAttribute("Bei Enter zum nächsten Control wechseln"),
ComponentModel.CategoryAttribute("Verhalten")> Public Property LeaveOnEnter() As Boolean
        Get
            Return Me.m_LeaveOnEnter
        End Get
        Set(ByVal value As Boolean)
            Me.m_LeaveOnEnter = value
        End Set
    End Property

    Protected Overrides Sub OnEnter(e As EventArgs)
        ' Saves the current color so OnLeave can restore it after the focus color is applied.
        Me.m_BackColor = MyBase.BackColor
        MyBase.BackColor = BackColorFocus
        ' After a failed validation m_Text is not overwritten, so the escape branch in OnKeyPress
        ' still restores the text from before the invalid edit.
        If Not m_FormatErrorShown Then m_Text = MyBase.Text

        ' Selects the whole text so typing replaces it.
        MyBase.SelectionStart = 0
        MyBase.SelectionLength = MyBase.Text.Length
        MyBase.OnEnter(e)
    End Sub

    Protected Overrides Sub OnLeave(e As EventArgs)
        ' Clears the failure flag so the next entry captures a fresh m_Text.
        m_FormatErrorShown = False
        MyBase.BackColor = Me.m_BackColor
        MyBase.OnLeave(e)
    End Sub

    Private m_MouseDownRight As Boolean = False
    Private m_LastText As String
    Private m_Text As String
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        ' A text change that arrives while this flag is set is treated as a right-button insertion
        ' and checked in OnTextChanged.
        m_MouseDownRight = e.Button = MouseButtons.Right
        ' Snapshot used to undo a rejected insertion.
        m_LastText = Text
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(mevent As MouseEventArgs)
        m_MouseDownRight = False
        MyBase.OnMouseUp(mevent)
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        If m_MouseDownRight Then
            ' The flag is cleared before reverting, so the assignment of m_LastText re-enters this
            ' method without repeating the check.
            m_MouseDownRight = False
            If Not CanInsert(Text) Or Not InsertFromClipBoard Then
                Text = m_LastText
                Refresh()
                Dim mInsertMsg = InsertErrorMsg
                Dim Titel = "einfügen über Clipboard"
                If InsertErrorShow Then
                    MessageBox.Show(mInsertMsg, Titel, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    RaiseEvent InsertError(Me, New ErrorEventArgs(mInsertMsg))
                End If
                Return
            End If
        End If
        ' A rejected change returns before this call, so TextChanged is raised only by the revert.
        MyBase.OnTextChanged(e)
    End Sub

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        If e.Shift AndAlso e.KeyCode = Keys.Insert Then
            If Not InsertFromClipBoard Then
                e.Handled = True
                Return
            End If

            ' The candidate is the clipboard text inserted at the caret, e.g. "12." with caret 3
            ' plus "05.2024" gives "12.05.2024". Any selected text is replaced.
            Dim mString = Text.Remove(SelectionStart, SelectionLength).Insert(SelectionStart, Clipboard.GetText())
            ' When everything is selected, the candidate is the clipboard text alone.
            If SelectionLength = Text.Length Then mString = Clipboard.GetText()
            If Not CanInsert(mString) Then
                Dim mInsertMsg = InsertErrorMsg
                Dim Titel = "einfügen über Clipboard"
                ' Marks the key as handled and returns before the base handler runs.
                e.Handled = True
                If InsertErrorShow Then
                    MessageBox.Show(mInsertMsg, Titel, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    RaiseEvent InsertError(Me, New ErrorEventArgs(mInsertMsg))
                End If
                Return
            End If
        End If
        MyBase.OnKeyDown(e)
    End Sub

    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        Dim c As Integer = Convert.ToInt32(e.KeyChar)

        ' This control character returns at once, without filtering and without raising KeyPress.
        If c = 3 Then Return

        ' This character code is handled as a paste: the same candidate check as for Shift+Insert.
        ' If the check passes, e.Handled stays False and the text box performs the paste.
        If c = 22 Then
            If Not InsertFromClipBoard Then
                e.Handled = True
                Return
            End If

            Dim mString = Text.Remove(SelectionStart, SelectionLength).Insert(SelectionStart, Clipboard.GetText())
            If SelectionLength = Text.Length Then mString = Clipboard.GetText()
            If Not CanInsert(mString) Then
                e.Handled = True
                Dim mInsertMsg = InsertErrorMsg
                Dim Titel = "einfügen über Clipboard"
                e.Handled = True
                If InsertErrorShow Then
                    MessageBox.Show(mInsertMsg, Titel, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    RaiseEvent InsertError(Me, New ErrorEventArgs(mInsertMsg))
                End If
            End If
            ' A paste attempt never reaches the separator filter or MyBase.OnKeyPress.
            Return
        End If

        Select Case e.KeyChar
            Case "0"c To "9"c
            ' Any of these keys becomes the mode's separator, e.g. in a culture with "." as date
            ' separator, typing "/" in date mode inserts ".".
            Case ","c, "."c, "/"c, ":"c
                If Me.DateOrTimeFormat = DateOrTimeFormat.DateFormat Then
                    e.KeyChar = Me.DateSeparator
                Else
                    e.KeyChar = Me.TimeSeparator
                End If
            Case Convert.ToChar(8) ' BackSpace
            Case Convert.ToChar(13) ' Enter
                e.Handled = True
                If LeaveOnEnter Then
                    ' Moving focus this way raises the validation events as for a normal Tab.
                    SendKeys.Send("{Tab}")
                End If
            Case Convert.ToChar(27)
                e.Handled = True
                ' Restores the text captured in OnEnter and selects it.
                Text = m_Text
                SelectionStart = 0
                SelectionLength = Text.Length
            Case Else
                ' Every other character is swallowed, so only digits, separators, backspace and
                ' the listed control keys reach the text.
                e.Handled = True
        End Select

        MyBase.OnKeyPress(e)
    End Sub

    Protected Overrides Sub OnValidating(e As System.ComponentModel.CancelEventArgs)
        ' The base call runs first, so Validating handlers see the raw text before this check.
        MyBase.OnValidating(e)
        m_FormatErrorShown = False
        If Me.DateOrTimeFormat = DateOrTimeFormat.DateFormat Then
            If Not IsDateOk() Then
                ' Cancelling keeps the focus in the box. m_FormatErrorShown tells OnEnter not to
                ' replace the saved m_Text.
                e.Cancel = True
                Dim Titel = "Formatfehler Datum"
                m_FormatErrorShown = True
                If FormatErrorShow Then
                    MessageBox.Show(FormatErrorMsg, Titel, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    RaiseEvent FormatError(Me, New ErrorEventArgs(FormatErrorMsg))
                End If
            End If
        Else
            ' Both time modes are checked by IsTimeOk, which always completes the value to hours,
            ' minutes and seconds.
            If Not IsTimeOk() Then
                e.Cancel = True
                Dim Titel = "Formatfehler Uhrzeit"
                m_FormatErrorShown = True
                If FormatErrorShow Then
                    MessageBox.Show(FormatErrorMsg, Titel, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    RaiseEvent FormatError(Me, New ErrorEventArgs(FormatErrorMsg))
                End If
            End If
        End If

    End Sub

    Protected Overrides Sub OnValidated(e As EventArgs)
        ' Empty text passed validation without touching m_Date, so it is left empty rather than
        ' formatted.
        If Not String.IsNullOrEmpty(Me.Text) Then
            If Me.DateOrTimeFormat = DateOrTimeFormat.DateFormat Then
                ' Normalises the input, e.g. "5.3" becomes "05.03.2024" with pattern "dd.MM.yyyy"
                ' when the current year is 2024.
                Text = m_Date.ToString(DateFormat)
            ElseIf Me.DateOrTimeFormat = DateOrTimeFormat.TimeFormatLong Then
                Text = m_Date.ToString(TimeFormatLong)
            ElseIf Me.DateOrTimeFormat = DateOrTimeFormat.TimeFormatShort Then
                ' Seconds filled in by IsTimeOk are dropped here, e.g. "8:30" becomes "08:30" with
                ' "HH:mm".
                Text = m_Date.ToString(TimeFormatShort)
            End If
        End If
        MyBase.OnValidated(e)
    End Sub

#End Region

#Region "Private"

    Private Function IsDateOk() As Boolean
        ' Empty text counts as valid; m_Date keeps its previous value.
        If String.IsNullOrEmpty(Me.Text) Then Return True

        Dim mString = Me.Text.Split(Me.DateSeparator)
        ' More than three parts is rejected; fewer parts are padded to three by the ReDim, with
        ' Nothing in the new slots.
        If mString.GetUpperBound(0) > 2 Then Return False
        ReDim Preserve mString(2)

        If String.IsNullOrEmpty(mString(2)) Then
            ' A missing year defaults to the current year, e.g. "5.3" becomes day 5, month 3 of
            ' this year.
            mString(2) = Date.Today.Year.ToString()
        End If

        Dim mNumber As Integer
        For i As Integer = 0 To 2
            ' Only the middle part may be empty, because it is filled below; an empty first part
            ' fails TryParse and rejects the text.
            If (i <> 1 OrElse Not String.IsNullOrEmpty(mString(i))) AndAlso Not Integer.TryParse(mString(i), mNumber) Then Return False
        Next

        ' A pattern starting with "d" is read as day first; any other pattern is read as month
        ' first, with the defaults and ranges swapped.
        If Me.DateFormat.ToLower().StartsWith("d") Then
            If String.IsNullOrEmpty(mString(1)) Then
                mString(1) = Date.Today.Month.ToString()
            End If
            If Integer.Parse(mString(0)) = 0 Or Integer.Parse(mString(0)) > 31 Then Return False
            If Integer.Parse(mString(1)) = 0 Or Integer.Parse(mString(1)) > 12 Then Return False
        Else
            If String.IsNullOrEmpty(mString(1)) Then
                mString(1) = Date.Today.Day.ToString()
            End If
            If Integer.Parse(mString(1)) = 0 Or Integer.Parse(mString(1)) > 31 Then Return False
            If Integer.Parse(mString(0)) = 0 Or Integer.Parse(mString(0)) > 12 Then Return False
        End If

        If Integer.Parse(mString(2)) > 9999 Then Return False
        ' Two-digit years pivot at 80: "24" gives 2024 and "85" gives 1985. Years from 100 upward
        ' are kept as typed.
        If Integer.Parse(mString(2)) < 100 Then
            Dim mYear As Integer = Convert.ToInt32(mString(2))
            If mYear < 80 Then
                mYear += 2000
            Else
                mYear += 1900
            End If
            mString(2) = mYear.ToString()
        End If

        '#### Mit Separator aus CultureInfo zusammenbauen ####
        Dim mDate As String = String.Join(DateSeparator, mString)

        ' Date.TryParse with the current culture rejects day and month combinations that passed
        ' the separate range checks, e.g. "31.2.24" rebuilt as "31.2.2024" fails. On success it
        ' also sets m_Date for OnValidated.
        If Date.TryParse(mDate, m_Date) Then Return True
        Return False
    End Function

    Private Function IsTimeOk() As Boolean
        If String.IsNullOrEmpty(Me.Text) Then Return True
        Dim mString = Me.Text.Split(Me.TimeSeparator)
        ' Allows one to three parts, like IsDateOk.
        If mString.GetUpperBound(0) > 2 Then Return False
        ReDim Preserve mString(2)

        ' The hour is required; missing minutes and seconds become "00", e.g. "8" is checked as
        ' "8:00:00".
        If String.IsNullOrEmpty(mString(0)) Then Return False
        If String.IsNullOrEmpty(mString(1)) Then mString(1) = "00"
        If String.IsNullOrEmpty(mString(2)) Then mString(2) = "00"

        If Integer.Parse(mString(0)) > 23 Then Return False
        If Integer.Parse(mString(1)) > 59 Then Return False
        If Integer.Parse(mString(2)) > 59 Then Return False

        '#### Mit Separator aus CultureInfo zusammenbauen ####
        Dim mTime As String = String.Join(TimeSeparator, mString)

        ' On success m_Date holds the time of day for OnValidated to format.
        If Date.TryParse(mTime, m_Date) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Accepts a paste candidate only if it parses as a date or time in the current culture and
    ''' contains no separator of the other mode.
    ''' </summary>
    Private Function CanInsert(s As String) As Boolean
        Dim D As DateTime = Date.MinValue
        Dim result = Date.TryParse(s, D)

        If result = False Then Return result
        If Me.DateOrTimeFormat = DateOrTimeFormat.DateFormat Then
            ' For example, "12:30" parses as a time, but in date mode it is refused because it
            ' contains the time separator.
            If s.IndexOf(Me.TimeSeparator) >= 0 Then
                Return False
            End If
        Else
            If s.IndexOf(Me.DateSeparator) >= 0 Then
                Return False
            End If
        End If
        Return True
    End Function

#End Region

End Class
