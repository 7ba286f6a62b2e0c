Imports System.Globalization
Imports System.Threading
Imports TextboxDatum

''' <summary>
''' The date box on a shown form, driven through its focus, validation, key and mouse events.
''' </summary>
Public Class TextboxDatumTests

    ''' <summary>Gives the test the mouse and key events that a user's hand raises.</summary>
    Private Class BenutzerTextBoxDate
        Inherits TextBoxDate
        ''' <summary>
        ''' Raises the protected mouse-down handler with the right button, as a click that opens the
        ''' context menu would.
        ''' </summary>
        Public Sub Rechtsklick()
            OnMouseDown(New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
        End Sub
        ''' <summary>
        ''' Shift+Insert, the paste shortcut, delivered through the protected key-down handler.
        ''' </summary>
        Public Sub UmschaltEinfg()
            OnKeyDown(New KeyEventArgs(Keys.Insert Or Keys.Shift))
        End Sub
    End Class

    <Runtime.InteropServices.DllImport("libX11.so.6")>
    Private Shared Function XOpenDisplay(name As IntPtr) As IntPtr
    End Function
    <Runtime.InteropServices.DllImport("libX11.so.6")>
    Private Shared Function XInternAtom(display As IntPtr, name As String, onlyIfExists As Boolean) As IntPtr
    End Function
    <Runtime.InteropServices.DllImport("libX11.so.6")>
    Private Shared Function XDefaultRootWindow(display As IntPtr) As IntPtr
    End Function
    <Runtime.InteropServices.DllImport("libX11.so.6")>
    Private Shared Function XChangeProperty(display As IntPtr, window As IntPtr, prop As IntPtr, type As IntPtr, format As Integer, mode As Integer, ByRef data As IntPtr, count As Integer) As Integer
    End Function
    <Runtime.InteropServices.DllImport("libX11.so.6")>
    Private Shared Function XCloseDisplay(display As IntPtr) As Integer
    End Function

    ''' <summary>Makes the form the active window, as a window manager would, so SendKeys reaches it.</summary>
    Private Shared Sub Aktivieren(f As Form)
        ' A zero name makes Xlib open the display given by the DISPLAY environment variable.
        Dim d = XOpenDisplay(IntPtr.Zero)
        ' Replaces (mode 0) the root window's _NET_ACTIVE_WINDOW with one 32-bit item, the form's
        ' handle.
        XChangeProperty(d, XDefaultRootWindow(d), XInternAtom(d, "_NET_ACTIVE_WINDOW", False), XInternAtom(d, "WINDOW", False), 32, 0, f.Handle, 1)
        XCloseDisplay(d)
        ' Lets the form process the events the property change brings before keys are sent.
        Application.DoEvents()
    End Sub

    Private ReadOnly frm As New Form
    ''' <summary>
    ''' With these flags off, the tests observe errors only through the FormatError and InsertError
    ''' events.
    ''' </summary>
    Private ReadOnly tbx As New BenutzerTextBoxDate With {.FormatErrorShow = False, .InsertErrorShow = False}
    ''' <summary>
    ''' A second control in the form, besides the date box.
    ''' </summary>
    Private ReadOnly andere As New TextBox

    Public Sub New()
        ' German culture gives dd.MM.yyyy dates and colon-separated times, which the expected
        ' strings assume.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        frm.Controls.Add(tbx)
        frm.Controls.Add(andere)
        ' The form is shown so focus, validation and key input reach real controls.
        frm.Show()
    End Sub

    ''' <summary>Types the text into the box and leaves it, as a user does with Tab.</summary>
    Private Function Eingeben(format As DateOrTimeFormat, text As String) As String
        ' The format is set before the text, so the text is validated against it. ValidateChildren
        ' then raises the box's validation, which completes or rejects the entry, and the result
        ' is read back.
        tbx.DateOrTimeFormat = format
        tbx.Focus()
        tbx.Text = text
        frm.ValidateChildren()
        Return tbx.Text
    End Function

    ''' <summary>
    ''' The cases show the two-digit year rule: 24 becomes 2024, 79 becomes 2079, and 80 becomes
    ''' 1980.
    ''' </summary>
    <Theory>
    <InlineData("5.3.24", "05.03.2024")>
    <InlineData("5.3.79", "05.03.2079")>
    <InlineData("5.3.80", "05.03.1980")>
    Public Sub Datum_wird_ergänzt_und_formatiert(eingabe As String, erwartet As String)
        Assert.Equal(erwartet, Eingeben(DateOrTimeFormat.DateFormat, eingabe))
    End Sub

    <Fact>
    Public Sub Fehlende_Teile_kommen_vom_heutigen_Datum()
        ' Given only the day "5", month and year are taken from today.
        Assert.Equal("05." & Date.Today.ToString("MM.yyyy"), Eingeben(DateOrTimeFormat.DateFormat, "5"))
    End Sub

    <Fact>
    Public Sub Uhrzeiten_werden_ergänzt()
        ' Long time adds seconds and short time drops them ("8:5:3" gives "08:05"). Time with only
        ' an hour gives 08:00:00, and MaxLength becomes 8, the length of "08:00:00".
        Assert.Equal("08:05:00", Eingeben(DateOrTimeFormat.TimeFormatLong, "8:5"))
        Assert.Equal("08:05", Eingeben(DateOrTimeFormat.TimeFormatShort, "8:5:3"))
        Assert.Equal("08:00:00", Eingeben(DateOrTimeFormat.Time, "8"))
        Assert.Equal(8, tbx.MaxLength)
    End Sub

    ''' <summary>
    ''' Impossible or incomplete entries: 31 April, 29 February in a non-leap year, hour 24, a
    ''' missing day or hour, and too many digits.
    ''' </summary>
    <Theory>
    <InlineData(DateOrTimeFormat.DateFormat, "31.4")>
    <InlineData(DateOrTimeFormat.DateFormat, "29.2.2023")>
    <InlineData(DateOrTimeFormat.Time, "24")>
    <InlineData(DateOrTimeFormat.DateFormat, ".3")>
    <InlineData(DateOrTimeFormat.Time, ":30")>
    <InlineData(DateOrTimeFormat.DateFormat, "9999999999")>
    Public Sub Formatfehler_meldet_das_Ereignis_und_lässt_den_Text(format As DateOrTimeFormat, eingabe As String)
        Dim meldung As String = Nothing
        ' meldung stays Nothing unless the event fires, so the assertion also proves the event was
        ' raised.
        AddHandler tbx.FormatError, Sub(s, e) meldung = e.ErrorMessage
        Assert.Equal(eingabe, Eingeben(format, eingabe))
        Assert.Equal("Ungültige Eingabe", meldung)
    End Sub

    <Fact>
    Public Sub Einfügen_über_das_Kontextmenü_wird_geprüft()
        Dim meldung As String = Nothing
        AddHandler tbx.InsertError, Sub(s, e) meldung = e.ErrorMessage
        ' Setting Text after the right-click plays the menu's paste. "abc" is refused and the
        ' previous date is kept.
        tbx.Text = "01.01.2024"
        tbx.SelectAll()
        Clipboard.SetText("abc")
        tbx.Rechtsklick()
        tbx.Text = "abc"
        Assert.Equal("01.01.2024", tbx.Text)
        Assert.Equal("Werte können nicht eingefügt werden", meldung)

        meldung = Nothing
        tbx.SelectAll()
        Clipboard.SetText("15.03.2025")
        tbx.Rechtsklick()
        tbx.Text = "15.03.2025"
        Assert.Equal("15.03.2025", tbx.Text)
        Assert.Null(meldung)

        ' Löschen über das Kontextmenü ist kein Einfügen.
        tbx.SelectAll()
        tbx.Rechtsklick()
        ' Clearing the selection after a right-click is not treated as a paste: the text empties
        ' and no event fires.
        tbx.SelectedText = ""
        Assert.Equal("", tbx.Text)
        Assert.Null(meldung)
    End Sub

    <Fact>
    Public Sub Einfügen_ersetzt_die_Auswahl_und_meldet_den_eigenen_Text()
        Dim meldung As String = Nothing
        AddHandler tbx.InsertError, Sub(s, e) meldung = e.ErrorMessage
        tbx.DateOrTimeFormat = DateOrTimeFormat.DateFormat
        tbx.Text = "01.01.2024"
        ' Selects "2024" (start 6, length 4). Pasting "2025" over it gives a valid date, so no
        ' error.
        tbx.Select(6, 4)
        Clipboard.SetText("2025")
        tbx.UmschaltEinfg()
        Assert.Null(meldung)

        ' A custom message replaces the default one in the event for the next refused paste.
        tbx.InsertErrorMsg = "Kein Datum"
        Clipboard.SetText("12:30")
        tbx.UmschaltEinfg()
        Assert.Equal("Kein Datum", meldung)
    End Sub

    <Fact>
    Public Sub Andere_Kulturen_geben_volle_Länge_und_das_Jahr_zuerst()
        Dim meldung As String = Nothing
        AddHandler tbx.FormatError, Sub(s, e) meldung = e.ErrorMessage
        Try
            ' Under en-US the date format allows the full ten characters of a four-digit-year
            ' date.
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            tbx.DateOrTimeFormat = DateOrTimeFormat.DateFormat
            Assert.Equal(10, tbx.MaxLength)

            Thread.CurrentThread.CurrentCulture = New CultureInfo("ja-JP")
            ' Japanese order puts the year first; month and day are padded to two digits and no
            ' format error is raised.
            Assert.Equal("2024/03/05", Eingeben(DateOrTimeFormat.DateFormat, "2024/3/5"))
            Assert.Null(meldung)
        Finally
            ' Culture is set per thread, so German is restored for the tests that follow on this
            ' thread.
            Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        End Try
    End Sub

    <Fact>
    Public Sub Einfügen_aus_der_Zwischenablage_wird_geprüft()
        Dim meldung As String = Nothing
        AddHandler tbx.InsertError, Sub(s, e) meldung = e.ErrorMessage
        tbx.DateOrTimeFormat = DateOrTimeFormat.DateFormat
        Clipboard.SetText("12:30")
        ' A time pasted into a date box is refused with the default message.
        tbx.UmschaltEinfg()
        Assert.Equal("Werte können nicht eingefügt werden", meldung)
    End Sub

    <Fact>
    Public Sub Strg_V_wird_vor_dem_Einfügen_geprüft()
        Dim meldungen As Integer = 0
        AddHandler tbx.InsertError, Sub(s, e) meldungen += 1
        tbx.DateOrTimeFormat = DateOrTimeFormat.DateFormat
        ' SendKeys only reaches the active X window, so the form is activated first.
        Aktivieren(frm)
        tbx.Focus()
        tbx.Text = "01.01.2024"
        tbx.SelectAll()
        Clipboard.SetText("12:30")
        SendKeys.SendWait("^v")
        Assert.Equal("01.01.2024", tbx.Text)
        ' The refused Ctrl+V leaves the text and raises the event once.
        Assert.Equal(1, meldungen)

        tbx.SelectAll()
        Clipboard.SetText("15.03.2025")
        SendKeys.SendWait("^v")
        Assert.Equal("15.03.2025", tbx.Text)
        ' The valid paste replaces the selection and the count stays at 1, so an accepted paste
        ' raises no event.
        Assert.Equal(1, meldungen)
    End Sub
End Class
