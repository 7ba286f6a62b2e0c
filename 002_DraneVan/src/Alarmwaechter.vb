' Holds the designer-side part of a Windows Forms form: the toolbar, timer and label controls,
' plus private state for an IMAP mail connection, speech output, a context menu, data rows and
' save paths. Field initializers run before the constructor body, so the speech synthesizer,
' hashtable, menu and InternetTester instance already exist when InitializeComponent builds the
' controls. Dispose releases the designer's component container before handing off to the base
' Form.
Imports System.Speech.Synthesis
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Alarmwächter
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents TmrMailAbruf As System.Windows.Forms.Timer
    Friend WithEvents TSLabelAnzahlRows As ToolStripLabel
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents TSLabelSync As ToolStripLabel
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Private _server As String
    Private _user As String
    Private _password As String
    ''' <summary>
    ''' Read-only, so the mail protocol stays "imap" for the form's whole lifetime.
    ''' </summary>
    Private ReadOnly _serverArt As String = "imap"
    Private anpassen As clsAufloesung
    Private frmgeladen As Boolean = False
    Private list As List(Of Tabelle1)
    ''' <summary>
    ''' The reference is fixed at construction, but the synthesizer object itself can still be
    ''' reconfigured.
    ''' </summary>
    Private ReadOnly p_objSynth As SpeechSynthesizer = New SpeechSynthesizer()
    Private ReadOnly objvoiceInformation As VoiceInfo
    Private lstSprachen As List(Of String)
    ''' <summary>
    ''' ReadOnly only pins the reference; entries can still be added and removed at any time.
    ''' </summary>
    Private ReadOnly htMails As Hashtable = New Hashtable
    Private threadGong As Thread
    Private splitEbene1 As String()
    Private splitEbene2 As String()
    Private ReadOnly splitEbene3 As String()
    Private msg As String = ""
    Private ReadOnly result As Integer
    Private intMaxID_vor_Auswertung As Integer
    Private ReadOnly myMenu As New ContextMenuStrip
    Private foundRows As DataRow() = Nothing
    Private timer_starten As Boolean = True
    Private strSavePath As String = ""
    Private strSaveDirectory As String = ""
    Private email As Limilabs.Mail.IMail = Nothing
    Private speicherzeit As Date = Nothing
    ''' <summary>
    ''' These captions are fixed strings, so any code comparing clicked menu text against them
    ''' depends on their exact wording.
    ''' </summary>
    Private ReadOnly strMenuEintragWachbuch As String = "Wachbucheintrag"
    Private ReadOnly strMenuKeineWeitereVeranlassung As String = "Keine weitere Veranlassung"
    Private ReadOnly strMenuBildSpeichern As String = "Bild archivieren"
    Private ReadOnly strMenuBildVerwerfen As String = "Bild verwerfen"
    Private ReadOnly strMenuAlleLöschen As String = "Alle (bis auf die letzten 35) verwerfen"
    Private blGeplantesSchliessen As Boolean = False
    Private dv As DataView
    Private ReadOnly _strAngemeldeterNutzer As String
    Private WithEvents Inettest As InternetTester = New InternetTester()
    Private ReadOnly cellX As Integer = -1
    Private ReadOnly cellY As Integer = -1
    ''' <summary>
    ''' Starts at -1, which lies outside the 0-based row index range.
    ''' </summary>
    Private intRow As Integer = -1
    Private lstAlarmnummern As List(Of String)

    ''' <summary>
    ''' InitializeComponent must run first so every WithEvents control exists before anything
    ''' touches it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Form dispose even if disposing the components throws.
        Try
            ' When disposing is False the call comes from the finalizer, so managed components are
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
