' A monitor selection dialog sets its height from the screen count given to its constructor. It
' writes the chosen monitor index to intSelectedMonitor and closes as soon as the user ticks a
' checkbox or presses Button1. Load clears every checkbox before setting frmgeladen, so the
' CheckStateChanged handlers skip those changes and only react to clicks made afterwards.
' MyListData holds an ID and two name fields, and its ToString shows only Name.
Option Compare Text
Imports VellaLor.ModuleDefinitions

Public Class Monitorsteuerung

    ''' <summary>
    ''' Heights for two, three and four or more screens, each 23 pixels taller than the one before.
    ''' </summary>
    Private ReadOnly intHöhe1 As Integer = 206
    Private ReadOnly intHöhe2 As Integer = 229
    Private ReadOnly intHöhe3 As Integer = 252
    Private intScreenCount As Integer
    Private ReadOnly _anzahl As Integer
    Private frmgeladen As Boolean = False

    Public Sub New(ByVal anzahl As Integer)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _anzahl = anzahl

    End Sub

    Private Sub Monitorsteuerung_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MinimumSize = New Size(268, intHöhe1)

        ' Every child of GbxAuswahl must be a CheckBox, because For Each casts each control to
        ' that type.
        For Each chbx As CheckBox In GbxAuswahl.Controls
            chbx.Checked = False
        Next

        intScreenCount = _anzahl

        ' A count of zero or less matches no case and keeps the designer size. For example, a
        ' count of 3 fixes the form at 268 by 229.
        Select Case intScreenCount
            Case 1
                ' With a single screen the form closes during Load and leaves intSelectedMonitor
                ' unchanged.
                Close()
                '---------------------------------------------------------------------------------
            Case 2
                Size = New Size(268, intHöhe1)
                MaximumSize = New Size(268, intHöhe1)
                '---------------------------------------------------------------------------------
            Case 3
                Size = New Size(268, intHöhe2)
                MaximumSize = New Size(268, intHöhe2)
                '---------------------------------------------------------------------------------
            Case Is > 3
                Size = New Size(268, intHöhe3)
                MaximumSize = New Size(268, intHöhe3)
        End Select

        ' Set only after the checkboxes are cleared, so the handlers ignore those Checked = False
        ' changes.
        frmgeladen = True

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The button gives the same result as ticking ChbxM0.
        intSelectedMonitor = 0
        Close()
    End Sub

    Private Sub ChbxM0_CheckStateChanged(sender As Object, e As EventArgs) Handles ChbxM0.CheckStateChanged
        If Not frmgeladen Then Exit Sub

        ' sender is typed Object, so reading Checked here is resolved at run time.
        If sender.Checked = True Then
            intSelectedMonitor = 0
            Close()

        End If
    End Sub

    Private Sub ChbxM1_CheckStateChanged(sender As Object, e As EventArgs) Handles ChbxM1.CheckStateChanged
        If Not frmgeladen Then Exit Sub

        If ChbxM1.Checked Then
            intSelectedMonitor = 1
            Close()

        End If
    End Sub

    Private Sub ChbxM2_CheckStateChanged(sender As Object, e As EventArgs) Handles ChbxM2.CheckStateChanged
        If Not frmgeladen Then Exit Sub

        If sender.Checked = True Then
            intSelectedMonitor = 2
            Close()

        End If
    End Sub

    Private Sub ChbxM3_CheckStateChanged(sender As Object, e As EventArgs) Handles ChbxM3.CheckStateChanged
        If Not frmgeladen Then Exit Sub

        If sender.Checked = True Then
            intSelectedMonitor = 3
            Close()

        End If
    End Sub

    Private Sub Monitorsteuerung_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Recolouring happens on Shown, after Load has set the size.
        HintergrundFarbe_anpassen(Me)

    End Sub
    '----------------------------------------------------------------------------------------------
End Class

'--------------------------------------------------------------------------------------------------
Public Class MyListData
    Private m_ID As Integer
    Private m_Name As String
    Private m_Vorname As String

    Public Sub New(ByVal ID As Integer, ByVal Name As String, ByVal Vorname As String)
        m_ID = ID
        m_Name = Name
        m_Vorname = Vorname

    End Sub

    Public Property ID() As Integer
        Get
            Return m_ID
        End Get
        Set(ByVal Value As Integer)
            m_ID = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property

    Public Property Vorname() As String
        Get
            Return m_Vorname
        End Get
        Set(ByVal value As String)
            m_Vorname = value
        End Set
    End Property

    ''' <summary>
    ''' List controls that display items through ToString show only Name, and ID and Vorname stay
    ''' hidden.
    ''' </summary>
    Overrides Function ToString() As String
        Return m_Name
    End Function

End Class
'--------------------------------------------------------------------------------------------------
