' Administration form for user rights and program settings, with spell-checking WPF text boxes
' hosted inside Windows Forms containers. Load wires input handlers, reads the settings table,
' fills the rights list, applies settings to controls, embeds the WPF boxes in their ElementHosts,
' and only then builds the resize helper and sets frmgeladen, so SizeChanged rescales nothing
' before the layout exists. Saving rights turns the checked list into fourteen 0/1 columns of
' USER_RIGHTS for the selected user. Clicking the form, or focusing a new-user text box, clears
' the current user selection.
Option Compare Text

Imports FirebirdSql.Data.FirebirdClient
Imports System
Imports System.IO.StringReader
Imports System.IO.File
Imports System.Net.Mail
Imports System.Net.Mime.MediaTypeNames
Imports SMSCreator.clsSMSCreator
Imports System.Speech.Synthesis
Imports System.Runtime.InteropServices
Imports FirebirdSql.Data.FirebirdClient.FbParameter
Imports System.Net.Mail.Attachment
Imports Mail
Imports System.Media
Imports System.Windows.Markup
Imports System.Security.Cryptography
Imports System.Threading.Timer
Imports System.Collections.CollectionBase
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.ComboBox
Imports System.Windows.Automation
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Security
Imports TextboxDatum
Imports System.Windows.Forms.Integration

Partial Public Class FormAdmin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created with the form but only shown once the matching ElementHost_…_hinzufügen routine
    ''' makes each one the Child of a host during Load; WithEvents lets handlers bind to them by
    ''' name.
    ''' </summary>
    Private WithEvents TbxBausteinWPF As New System.Windows.Controls.TextBox
    Private WithEvents TbxMassnahmeWPF As New System.Windows.Controls.TextBox
    Private WithEvents TbxObjInfosWPF As New System.Windows.Controls.TextBox
    Private WithEvents TbxArbeitWPF As New System.Windows.Controls.TextBox
    Private WithEvents TbxStatusmldgWPF As New System.Windows.Controls.TextBox
    Private WithEvents TbxTextWPF As New System.Windows.Controls.TextBox
    Private WithEvents TbxTextSucheWPF As New System.Windows.Controls.TextBox
    Private WithEvents TbxZusatzWPF As New System.Windows.Controls.TextBox

    Private Sub SchliessenTSMI_Click(sender As Object, e As EventArgs) Handles SchliessenTSMI.Click

        Me.Close()

    End Sub
#Region "Definitionen"
    ''' <summary>
    ''' Set True only at the end of Load; until then SizeChanged skips rescaling because anpassen is
    ''' not yet built.
    ''' </summary>
    Dim frmgeladen As Boolean = False
    ''' <summary>
    ''' These string fields start as the literal text "NULL" rather than Nothing.
    ''' </summary>
    Dim strNeuerNutzer As String = "NULL"
    Dim strKennwort1 As String = "NULL"
    Dim strKennwort2 As String = "NULL"
    Dim intNrSound1 As Integer = 0
    Dim intNrSound2 As Integer = 0
    Dim intNrSound3 As Integer = 0
    Dim intNrSound4 As Integer = 0
    Dim strPasswort As String = "NULL" 'PW vom Gerät Wetter
    Dim strMailServer As String = "NULL"
    Dim strMailNutzer As String = "NULL"
    Dim strMailPasswort As String = "NULL"
    Dim p_objSynth As New SpeechSynthesizer
    Dim strkAString As String = "NULL"
    Dim selIndex As Integer = 0
    Dim blWetterStart As Boolean = False ' ob der Wetterdienst beim Start eingeschaltet wird
    Dim strKundenNrAusgewählt As String = ""
    Dim strAlarmID As String = "NULL"
    Dim strAlarmVerfolgung As String = "NULL"
    Dim intObjHeight As Integer = 0
    Dim intObjWidth As Integer = 0
    Dim strMelderText As String = ""
    ''' <summary>
    ''' Stores the developer flag in blEntwickler after the designer controls exist.
    ''' </summary>
    Public Sub New(entwickler As Boolean)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        blEntwickler = entwickler

    End Sub

#End Region

    Private Sub FormAdmin_Click(sender As Object, e As EventArgs) Handles Me.Click

        ' Focusing a text box in GbxNeuerNutzer calls the same reset, so starting a new user also
        ' drops any selected existing user.
        Nutzerauswahl_reset() ' Nutzerauswahl aufheben, wenn wo anders hingeklickt wird

    End Sub

    Private Sub FormAdmin_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged

        ' Setting WindowState to Maximized after frmgeladen becomes True fires this handler, so
        ' the first real rescale happens here.
        If frmgeladen = True Then
            anpassen.Anpassen(Me)
        End If

    End Sub

    ''' <summary>
    ''' Writes the checked rights of the selected user back to USER_RIGHTS and then refreshes the
    ''' list.
    ''' </summary>
    Private Sub BtnNutzerAktualisieren_Click(sender As Object, e As EventArgs) Handles BtnNutzerAktualisieren.Click

        Dim intR1 As Integer = 0
        Dim intR2 As Integer = 0
        Dim intR3 As Integer = 0
        Dim intR4 As Integer = 0
        Dim intR5 As Integer = 0
        Dim intR6 As Integer = 0
        Dim intR7 As Integer = 0
        Dim intR8 As Integer = 0
        Dim intR9 As Integer = 0
        Dim intR10 As Integer = 0
        Dim intR11 As Integer = 0
        Dim intR12 As Integer = 0
        Dim intR13 As Integer = 0
        Dim intR14 As Integer = 0

        ' This check runs before the selection check, so the message appears even when no user is
        ' selected.
        If ChLBxNutzerrechte.CheckedItems.Count = 0 Then
            MsgBox("Mindestens ein Recht muss zugewiesen werden")
            Exit Sub
        End If

        If LbxNutzer.SelectedIndex = -1 Then
            Exit Sub
        End If

        ' Item index i maps to column R(i+1). Example: items 0 and 3 checked gives R1 = 1, R4 = 1
        ' and all other columns 0. Items past index 13 match no Case and are ignored.
        For i = 0 To ChLBxNutzerrechte.Items.Count - 1
            If ChLBxNutzerrechte.GetItemCheckState(i) = CheckState.Checked Then
                Select Case i
                    Case 0
                        intR1 = 1
                    Case 1
                        intR2 = 1
                    Case 2
                        intR3 = 1
                    Case 3
                        intR4 = 1
                    Case 4
                        intR5 = 1
                    Case 5
                        intR6 = 1
                    Case 6
                        intR7 = 1
                    Case 7
                        intR8 = 1
                    Case 8
                        intR9 = 1
                    Case 9
                        intR10 = 1
                    Case 10
                        intR11 = 1
                    Case 11
                        intR12 = 1
                    Case 12
                        intR13 = 1
                    Case 13
                        intR14 = 1
                End Select
            End If
        Next

        ' The flags are always 0 or 1 and are concatenated directly. LAST_CHANGE is stored as text
        ' such as "05.03.2024 14:07". The user names go in as parameters.
        sql = "UPDATE USER_RIGHTS SET R1 = " & intR1 & ", R2 = " & intR2 & ", R3 = " & intR3 & ", R4 = " & intR4 & ", R5 = " & intR5 & ", R6 = " & intR6 & ", R7 = " & intR7 &
            ",R8 = " & intR8 & ", R9 = " & intR9 & ", R10 = " & intR10 & ", R11 = " & intR11 & ", R12 = " & intR12 & ", R13 = " & intR13 & ", R14 = " & intR14 &
            ", LAST_CHANGE = '" & Now.ToString("dd.MM.yyyy HH:mm") & "', PROCESSED_BY = @PROCESSED_BY" &
             " WHERE NEW_USER = @NEW_USER"

        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
        ' Matches the trimmed text of the selected list entry against NEW_USER.
        Fbcmd.Parameters.AddWithValue("@NEW_USER", LbxNutzer.Text.Trim)

        Try
            Fbcmd.ExecuteNonQuery()
            ' On success the list is reloaded before the selection is cleared. On an exception
            ' only the message is shown and the selection stays.
            Nutzerrechte_aktualisieren() ' Liste in der ListBox (LbxNutzerrechte) aktualisieren
            LbxNutzer.SelectedIndex = -1 ' den Schieber von der Liste nehmen
            MsgBox("Die Speicherung ist durchgeführt")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub FormAdmin_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        TabControl.SelectedTab = TabRechte ' Als Programmstart das Tabpage "Nutzer Rechte" auswählen

        Add_handler_Backcolor_Input(Me)

        Add_handler()

        ' Only direct TextBox children of the group box get the handler; nested boxes are not
        ' reached.
        For Each ctrl As Control In GbxNeuerNutzer.Controls
            If TypeOf (ctrl) Is TextBox Then
                AddHandler ctrl.GotFocus, Sub() Nutzerauswahl_reset()
            End If
        Next

        ' Must run before the tblSettings reads below, which assume at least one row.
        TblSettings_laden()   ' Daten in Settingstabelle lesen

        Nutzerrechte_aktualisieren()

        BtnAlarmtext.Enabled = False 'Wird nur eingeschaltet, wenn auch eine Mailadresse angegeben ist

        ' Eingestellte Wetterseite anzeigen
        If tblSettings.Rows(0).Item("STG_15").ToString <> String.Empty Then
            ' Only "1", "2" or "3" select a weather radio button; any other value leaves all three
            ' as the designer set them.
            Select Case tblSettings.Rows(0).Item("STG_15").ToString
                Case "1"
                    RbtnWetter1.Checked = True
                Case "2"
                    RbtnWetter2.Checked = True
                Case "3"
                    RbtnWetter3.Checked = True
            End Select
        End If


        StartPosition = FormStartPosition.CenterScreen


        ' "H:mm" shows 24-hour time without a leading zero, e.g. 7:05 or 19:30.
        Me.DtpTime.Format = DateTimePickerFormat.Custom
        Me.DtpTime.CustomFormat = "H:mm"
        Me.DtpDailyTime.Format = DateTimePickerFormat.Custom
        Me.DtpDailyTime.CustomFormat = "H:mm"

        Textboxes_Pflichteingabe_einrichten(TbxName)
        Textboxes_Pflichteingabe_einrichten(TbxNameMA)
        Textboxes_Pflichteingabe_einrichten(TbxOrtMA)
        Textboxes_Pflichteingabe_einrichten(TbxFunktionMA)
        Textboxes_Pflichteingabe_einrichten(TbxTel1MA)

        'Die intVersion wird durch die Tabelle SOFTWARE_TYP in der Datenbank bestimmt:
        Select Case intVersion
            Case 0 'Applikation für Cynetor Care
                ChbxCARDAS.Enabled = True
            Case 1 'Applikation für VellaLor
                ChbxCARDAS.Enabled = False
        End Select


        ' The customer number box is editable only when blCodeModifikationenFreigeben is True.
        If blCodeModifikationenFreigeben = False Then
            TbxKdNr.Enabled = False
        Else
            TbxKdNr.Enabled = True
        End If

        ' The hosts are added to their containers here, before the resize helper is created below,
        ' so they are already in place when it runs.
        ElementHost_TbxBausteinWPF_hinzufügen()
        ElementHost_TbxMassnahmeWPF_hinzufügen()
        ElementHost_TbxObjInfosWPF_hinzufügen()
        ElementHost_TbxArbeitWPF_hinzufügen()
        ElementHost_TbxStatusmldgWPF_hinzufügen()
        ElementHost_TbxTextWPF_hinzufügen()
        ElementHost_TbxTextSucheWPF_hinzufügen()
        ElementHost_TbxZusatzWPF_hinzufügen()

        ' The helper is created and applied only after every control is added. Setting frmgeladen
        ' afterwards lets later size changes reach it.
        anpassen = New ClsAufloesung

        anpassen.AddHashTable(Me)

        anpassen.Anpassen(Me)

        frmgeladen = True
        WindowState = FormWindowState.Maximized

        ' Applied after rescaling, so these two lists end up with the shared background color.
        LbxNutzer.BackColor = colorBackground
        ChLBxNutzerrechte.BackColor = colorBackground
    End Sub

    ''' <summary>
    ''' Each host routine follows the same pattern: enable spell checking, 14 pt font and wrapping
    ''' on the WPF box, make it the Child of its ElementHost, then add the host to a Windows Forms
    ''' container.
    ''' </summary>
    Private Sub ElementHost_TbxBausteinWPF_hinzufügen()

        With TbxBausteinWPF
            .SpellCheck.IsEnabled = True
            .FontSize = 14
            .TextWrapping = System.Windows.TextWrapping.WrapWithOverflow
        End With

        With hostTbxBausteinNeu
            .Child = TbxBausteinWPF
            .Show()
        End With

        Gbx6.Controls.Add(hostTbxBausteinNeu)

    End Sub

    Private Sub ElementHost_TbxMassnahmeWPF_hinzufügen()

        With TbxMassnahmeWPF
            .SpellCheck.IsEnabled = True
            .FontSize = 14
            .TextWrapping = System.Windows.TextWrapping.WrapWithOverflow
        End With

        With hostTbxMassnahme
            .Child = TbxMassnahmeWPF
            .Show()
        End With

        Gbx7.Controls.Add(hostTbxMassnahme)

    End Sub

    Private Sub ElementHost_TbxObjInfosWPF_hinzufügen()

        With TbxObjInfosWPF
            .SpellCheck.IsEnabled = True
            .FontSize = 14
            .TextWrapping = System.Windows.TextWrapping.WrapWithOverflow
        End With

        With hostTbxObjInfos
            .Child = TbxObjInfosWPF
            .Show()
        End With

        Gbx5.Controls.Add(hostTbxObjInfos)

    End Sub

    Private Sub ElementHost_TbxArbeitWPF_hinzufügen()

        With TbxArbeitWPF
            .SpellCheck.IsEnabled = True
            .FontSize = 14
            .TextWrapping = System.Windows.TextWrapping.WrapWithOverflow
        End With

        With hostTbxArbeit
            .Child = TbxArbeitWPF
            .Show()
        End With

        GroupBox13.Controls.Add(hostTbxArbeit)

    End Sub

    Private Sub ElementHost_TbxStatusmldgWPF_hinzufügen()

        With TbxStatusmldgWPF
            .SpellCheck.IsEnabled = True
            .FontSize = 14
            .TextWrapping = System.Windows.TextWrapping.WrapWithOverflow
        End With

        With hostTbxStatusmldg
            .Child = TbxStatusmldgWPF
            .Show()
        End With

        GroupBox14.Controls.Add(hostTbxStatusmldg)

    End Sub

    Private Sub ElementHost_TbxTextWPF_hinzufügen()

        With TbxTextWPF
            .SpellCheck.IsEnabled = True
            .FontSize = 14
            .TextWrapping = System.Windows.TextWrapping.WrapWithOverflow
        End With

        With hostTbxText
            .Child = TbxTextWPF
            .Show()
        End With

        GroupBox10.Controls.Add(hostTbxText)

    End Sub

    ''' <summary>
    ''' Unlike the others, this host starts hidden and shares GroupBox10 with hostTbxText. Showing
    ''' it depends on code that toggles the host.
    ''' </summary>
    Private Sub ElementHost_TbxTextSucheWPF_hinzufügen()

        With TbxTextSucheWPF
            .SpellCheck.IsEnabled = True
            .FontSize = 14
            .TextWrapping = System.Windows.TextWrapping.WrapWithOverflow
            .IsReadOnly = False
        End With

        With hostTbxTextSuche
            .Child = TbxTextSucheWPF
            .Hide()
        End With

        GroupBox10.Controls.Add(hostTbxTextSuche)

    End Sub

    ''' <summary>
    ''' This host is placed directly on the TabTelefon page rather than in a group box.
    ''' </summary>
    Private Sub ElementHost_TbxZusatzWPF_hinzufügen()

        With TbxZusatzWPF
            .SpellCheck.IsEnabled = True
            .FontSize = 14
            .TextWrapping = System.Windows.TextWrapping.WrapWithOverflow
            .IsReadOnly = False
        End With

        With hostTbxZusatz
            .Child = TbxZusatzWPF
            .Show()
        End With

        TabTelefon.Controls.Add(hostTbxZusatz)

    End Sub

End Class
