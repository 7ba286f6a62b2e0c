' Shows a dialog that lists the installed printers, lets the user tick exactly one, and on
' confirmation passes that printer's name to ClassSetPrinter.ChangePrinter before closing. Shown
' fills the list and pre-checks the system default printer, taken from a new PrintDocument.
' ItemCheck and SelectedValueChanged keep a single checked item and copy its name into Tbx2, which
' is the value the confirm buttons send. After the form closes, callers read Druckabbruch,
' Mit_Vorschau and Frm_geschlossen to learn whether to print, whether to preview, and that the
' dialog has ended. Option Compare Text makes the printer-name comparisons ignore case.
Option Compare Text

Imports System.Drawing.Printing

Public Class frmDrucker_auswählen
    ''' <summary>
    ''' A new PrintDocument's PrinterSettings start on the system default printer, so
    ''' pd.PrinterSettings.PrinterName serves as the default-printer name in the comparisons below.
    ''' </summary>
    ReadOnly pd As New System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Index of the default printer in ChLbxPrinter; it keeps its previous value, initially 0, when
    ''' no entry matches.
    ''' </summary>
    Private j As Integer
    Public ReadOnly Property Druckabbruch() As Boolean
        Get
            Return blDruckabbruch
        End Get
    End Property

    Public ReadOnly Property Frm_geschlossen() As Boolean
        Get
            Return blGeschlossen
        End Get
    End Property

    Public ReadOnly Property Mit_Vorschau() As Boolean
        Get
            Return blMitVorschau
        End Get
    End Property


    ''' <summary>
    ''' Starts True, so every way of closing except a confirm button with a printer checked reports
    ''' a cancel.
    ''' </summary>
    Private blDruckabbruch As Boolean = True
    Private blGeschlossen As Boolean = False
    Private blMitVorschau As Boolean = False

    Private Sub BtnStandardDruckerZeigen_Click(sender As Object, e As EventArgs)
        Me.Cursor = Cursors.WaitCursor

        With ChLbxPrinter
            For i As Integer = 0 To ChLbxPrinter.Items.Count - 1

                .SetItemCheckState(i, CheckState.Unchecked)

                If CStr(ChLbxPrinter.Items(i)) = pd.PrinterSettings.PrinterName Then

                    j = i
                End If
            Next
        End With
        ChLbxPrinter.SetItemCheckState(j, CheckState.Checked)
        ChLbxPrinter.SelectedIndex = j
        Tbx2.Text = pd.PrinterSettings.PrinterName
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub ChLbxPrinter_ItemCheck(ByVal sender As Object, ByVal e _
        As System.Windows.Forms.ItemCheckEventArgs) Handles ChLbxPrinter.ItemCheck

        Dim chklstPrinterlist As CheckedListBox = CType(sender, CheckedListBox)

        ' Only a change to Checked clears the other items; the SetItemChecked calls raise this
        ' event again with Unchecked, which skips the loop, so the recursion stops after one
        ' level.
        If e.NewValue = CheckState.Checked Then
            For ix As Integer = 0 To ChLbxPrinter.Items.Count - 1

                If e.Index <> ix Then
                    chklstPrinterlist.SetItemChecked(ix, False)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' This is set on every close path, so the caller can tell from Frm_geschlossen that the dialog
    ''' has ended.
    ''' </summary>
    Private Sub FrmDrucker_auswählen_FormClosed(ByVal sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        blGeschlossen = True
    End Sub

    Private Sub FrmDrucker_auswählen_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        Me.Focus()
    End Sub

    Private Sub FrmDrucker_auswählen_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If Not OS.IsWindowsXPOrHigher() Then
            Me.Close()
        End If

        blDruckabbruch = True
        blMitVorschau = False

        Me.Focus()

        Me.BtnDrucken.Select()
        Me.BtnDrucken.Focus()

    End Sub

    Public Sub New()

        InitializeComponent()

    End Sub

    Private Sub ChLbxPrinter_SelectedValueChanged(sender As Object, e As EventArgs) Handles ChLbxPrinter.SelectedValueChanged

        ' Clears every check first and then checks the selected entry, so the checked item follows
        ' the selection.
        Items_Selection_reset()

        ChLbxPrinter.SetItemCheckState(ChLbxPrinter.SelectedIndex, CheckState.Checked)

        Tbx2.Text = ChLbxPrinter.SelectedItem.ToString()

        ' The label tells the user whether the chosen printer already matches the current default.
        If ChLbxPrinter.SelectedItem.ToString() = pd.PrinterSettings.PrinterName Then
            LblStandardDrucker.Text = "Als Standarddrucker festgelegt:"
        Else
            LblStandardDrucker.Text = "Neuer Standarddrucker:"
        End If

    End Sub
    Private Sub Items_Selection_reset()

        With ChLbxPrinter

            For i = 0 To ChLbxPrinter.Items.Count - 1
                ChLbxPrinter.SetItemCheckState(i, CheckState.Unchecked)

            Next

        End With

    End Sub

    Private Sub BtnDrucken_Click(sender As Object, e As EventArgs) Handles BtnDrucken.Click

        TopMost = False

        ' With nothing checked, the click counts as a cancel; otherwise the trimmed name from Tbx2
        ' goes to ChangePrinter and the flags report printing without a preview.
        If ChLbxPrinter.CheckedItems.Count = 0 Then

            blDruckabbruch = True
            Me.Close()
            Return
        Else

            Me.Cursor = Cursors.WaitCursor

            Call ClassSetPrinter.ChangePrinter(Tbx2.Text.Trim())

            blDruckabbruch = False
            blMitVorschau = False

            Me.Cursor = Cursors.Default

            Me.Close()
            Return

        End If

    End Sub

    Private Sub FrmDrucker_auswählen_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ChLbxPrinter.Items.Clear()

        Dim strDrucker As String

        For i = 0 To System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1

            strDrucker = System.Drawing.Printing.PrinterSettings.InstalledPrinters(i)

            ChLbxPrinter.Items.Add(strDrucker)

            ' Example: with installed printers A, B and C and default B, j becomes 1, so B is
            ' pre-checked and Tbx2 shows B.
            If CStr(ChLbxPrinter.Items(i)) = pd.PrinterSettings.PrinterName Then

                j = i
            End If

        Next

        ' This guard avoids indexing into an empty list when no printers are installed.
        If ChLbxPrinter.Items.Count > 0 Then
            ChLbxPrinter.SetItemCheckState(j, CheckState.Checked)

            strStandardDrucker = ChLbxPrinter.Items(j).ToString

            Tbx2.Text = ChLbxPrinter.Items(j).ToString
        End If

        Call HintergrundFarbe_anpassen(Me)

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Leaves the flags untouched, so Druckabbruch stays True from Load and the caller sees a
        ' cancel.
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' These are the same steps as BtnDrucken_Click, except that Mit_Vorschau becomes True and
        ' asks the caller for a preview.
        TopMost = False

        If ChLbxPrinter.CheckedItems.Count = 0 Then

            blDruckabbruch = True
            Me.Close()
            Return
        Else

            Me.Cursor = Cursors.WaitCursor

            Call ClassSetPrinter.ChangePrinter(Tbx2.Text.Trim())

            blDruckabbruch = False
            blMitVorschau = True
            Me.Cursor = Cursors.Default

            Me.Close()
            Return

        End If
    End Sub
End Class
