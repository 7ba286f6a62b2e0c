' Declares part of a Windows Forms form: the controls it owns, all declared WithEvents so that
' handler methods in other parts of this partial class can attach to them through Handles clauses.
' It also holds private fields that keep the form's data views, flags, timers, threads and
' counters between event calls. No logic runs here, and every field starts at its type's default
' until code elsewhere assigns it.
Partial Friend Class Wachbuch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because this field is WithEvents, assigning a new instance to it moves the Handles-bound
    ''' handlers from the old object to the new one.
    ''' </summary>
    Friend WithEvents TmrStart2 As Timer
    Friend WithEvents Label5 As Label
    Friend WithEvents DgvKundenKontakt As DataGridView
    Friend WithEvents TSBTelbuch As ToolStripButton
    Friend WithEvents ToolStripSeparator18 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripButton12 As ToolStripButton
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents GbxKundenBezug As GroupBox
    Friend WithEvents TSBWachbuch_laden As ToolStripButton
    Friend WithEvents Label7 As Label
    Friend WithEvents LbxObjInfos As ListBox
    Friend WithEvents TSBPinwand As ToolStripButton
    Friend WithEvents ToolStripSeparator13 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator15 As ToolStripSeparator
    Friend WithEvents TSBNotizen As ToolStripButton
    Friend WithEvents TmrStart3 As Timer
    Friend WithEvents TmrStart4 As Timer
    Friend WithEvents ToolStripSeparator17 As ToolStripSeparator
    Friend WithEvents TSBSondereinsatz As ToolStripButton
    Friend WithEvents Label8 As Label
    Friend WithEvents DgvSonderzutritt As DataGridView
    Friend WithEvents TbxSonderzutritt As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents ToolStripSeparator19 As ToolStripSeparator
    Friend WithEvents TSBGoogleMaps As ToolStripButton
    Friend WithEvents TSBAuftragslisteNeuLaden As ToolStripButton
    Friend WithEvents Label10 As Label
    Friend WithEvents GbxFreigeben As GroupBox
    Friend WithEvents ChBx2 As CheckBox
    Friend WithEvents ChBx1 As CheckBox
    Friend WithEvents ChBx3 As CheckBox
    Friend WithEvents TSBDruck As ToolStripButton
    Friend WithEvents lblPreview As Label
    Friend WithEvents GbxAuswahlKundenBezug As GroupBox
    Friend WithEvents RdbtnKeinenKunden As RadioButton
    Friend WithEvents RdbtnAlleKunden As RadioButton
    Friend WithEvents RdbtnEinzelneKunden As RadioButton
    Friend WithEvents TbxKundenliste As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents RdbtnZurücksetzen As RadioButton
    ''' <summary>
    ''' Unlike the controls, this container is not WithEvents, and it stays Nothing until something
    ''' assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripButton2 As ToolStripButton

#Region "Declarations"
    Private dtEintragszeit As DateTime
    Private strDisponent As String
    Private strText As String
    ''' <summary>
    ''' This field is ReadOnly and has no initializer, so it keeps 0 unless a constructor of this
    ''' class assigns it. The other ReadOnly fields below behave the same way and otherwise stay
    ''' Nothing or 0.
    ''' </summary>
    Private ReadOnly _intCurrentMailrowID As Integer
    Private anpassen As ClsAufloesung
    Private frmgeladen As Boolean
    Private dvKunden As DataView
    Private dvKunden1 As DataView
    Private dvKundenKontakt As DataView
    Private dvGuardBook As DataView
    Private blGeplantesClose As Boolean
    Private threadKeinNetzwerk As Threading.Thread
    Private threadNetzwerk As Threading.Thread
    Private ReadOnly cls As ClassHideTaskbar
    Private ReadOnly p_objSynth As Speech.Synthesis.SpeechSynthesizer
    Private ReadOnly lstSprachen As List(Of String)
    Private heute As DateTime
    Private intLetzterIndex As Integer
    ''' <summary>
    ''' Despite its prefix, this field is typed DateTime, so it defaults to DateTime.MinValue rather
    ''' than Nothing. Any comparison against it sees that value until it is set.
    ''' </summary>
    Private strVergleichsDatum As DateTime
    Private ReadOnly myMenu As ContextMenuStrip
    Private ReadOnly myMenuWachbuch As ContextMenuStrip

    Private ReadOnly intSelRow As Integer
    Private intRow As Integer
    Private intRowKundenbezug As Integer

    'Speichert den Filterstring
    Private Kdfilter As String
    Private strSystemEintragFilter As String

    'Speichert die Anzahl der Mails.
    Private intAnzahlMails As Integer

    ''' <summary>
    ''' This timer is not WithEvents, so a Handles clause cannot bind its events, and its handlers
    ''' must be attached with AddHandler.
    ''' </summary>
    Private tmrStresstest As Timer
    Private _GuardbookThread As Threading.Thread
    Private strKundenListe As String
    ''' <summary>
    ''' This button reference is not WithEvents, so events the button raises are not routed to
    ''' Handles clauses through this field.
    ''' </summary>
    Private blinkenderButton1 As ToolStripButton
    Private intCountSelectedRowsKundenbezug As Integer
    ''' <summary>
    ''' Like the other timer field above, this one lacks WithEvents and needs AddHandler for its
    ''' events.
    ''' </summary>
    Private tmrArbeitsplatzbelegung As Timer
    Private ReadOnly intKdNr As Integer
    ''' <summary>
    ''' Both flags start as False until code sets them.
    ''' </summary>
    Private blMitFarbe As Boolean
    Private blFiltersetzen As Boolean

#End Region

End Class
