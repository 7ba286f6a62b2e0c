Imports FirebirdSql.Data.FirebirdClient
Imports Microsoft.Win32

''' <summary>
''' Die globalen Variablen des Programms: Verbindung, Tabellen-Caches, Pfade, Schalter und die
''' offenen Formulare.
''' </summary>
Public Module ModuleDefinitions

    ' Registry
    Public Const strCurrentUserKey As String = "Software\NORSANIA\VellaLor"
    Public BasisKey As RegistryKey
    Public KeyName As String
    Public key As String
    Public strRegDaten As String = ""

    ' Pfade und Rolle
    Public strStammverzeichnis As String = ""
    Public strDBPath As String = ""
    Public strDBName As String = "VELLALOR.FDB"
    Public strBackupPath As String = ""
    Public strRestorePath As String = ""
    Public strUSBPath As String = ""
    ''' <summary>0 = Server, 1 = Arbeitsplatz, 2 = Sondereinsatz</summary>
    Public intVersion As Integer = 1

    ' Datenbank
    Public strNetCn As String = ""
    Public strFbConnStrBackup As String = ""
    Public FbCn As FbConnection
    Public FbCnSE As FbConnection
    Public Fbcmd As FbCommand
    Public FbDa As FbDataAdapter
    Public FbCb As FbCommandBuilder
    Public sql As String = ""
    Public sb As Text.StringBuilder
    Public col1 As String
    Public col2 As String
    Public blDB_Conn As Boolean = False

    Public FbDaSettings, FbDaNutzerrechte, FbDaCUST_MODULS, FbDaCUST_OBJ_INFOS, FbDaMassnahmen,
        FbDaCUST_Zusatz_Emails, FbDaCUST_NOTES, FbDaTelefonbuch, FbDaMitarbeiter, FbDaNOTICE,
        FbDaTextbausteine_Allgemein, FbDaINPUT_LIEFERANTEN, FbDaStatusmeldungen, FbDaGuardBook,
        FbDaKunden, FbDaKundenKontakte, FbDaURL As FbDataAdapter

    Public tblSettings, tblNutzerRechte, tblCUST_MODULS, tblCUST_OBJ_INFOS, tblSE_Einsatzleiter,
        tblSE_Patienten, tblSE_Ausrüstung, tblSonderzutritt, tblCUST_Zusatz_Emails, tblMassnahmen,
        tblKundenKonto, tblTel, tblMA, tblSE_MA, tblNOTICE, tblTextbausteine_Allgemein,
        tblINPUT_LIEFERANTEN, tblStatusmeldungen, tblGuardBook, tblKunden, tblKundenKontakte, tblURL,
        tblPLZ, tblTempToDoListeLinks, tblTempToDoListeRechts As DataTable

    ' Anmeldung und Schalter
    Public strAngemeldeterNutzer As String = ""
    Public strSystemEintrag As String = "Systemeintrag"
    Public blUpdateVorhanden As Boolean = False
    Public blCodeModifikationenFreigeben As Boolean = False
    Public blCynetorBeenden As Boolean = False
    Public blCARDAS_gestartet As Boolean = False
    Public USBRegistrieren As Boolean = False
    Public strSeriennummer As String = ""
    Public LoopThread As Threading.Thread
    Public backUpThread As Threading.Thread
    Public lstSprachen As List(Of String)
    Public lstEmails As List(Of String)
    Public lstCheckedItems As List(Of Integer)
    Public strWochentagHeute As String = ""
    Public intBildID As Integer
    Public Bytes As Byte()

    ' Postleitzahlen und Anbieter-Server
    Public strFtpUser As String = ""
    Public strFtpPassword As String = ""

    ' Farben
    Public intSystemFarbeRot As Integer = SystemColors.Control.R
    Public intSystemFarbeGrün As Integer = SystemColors.Control.G
    Public intSystemFarbeBlau As Integer = SystemColors.Control.B
    Public FarbeR, FarbeG, FarbeB As Integer
    Public colorBackground As Color = SystemColors.Control
    Public clrHintergrund As Color = SystemColors.Window
    Public clrTextfarbe As Color = SystemColors.ControlText
    Public clrControlFocusedBackcolor As Color = Color.PaleTurquoise
    Public clrControlNotFocusedBackcolor As Color = SystemColors.Window
    Public strPflichteingabeDefault As String = "Pflichteingabe"

    ' Bildschirme
    Public intSelectedMonitor As Integer = 0
    Public oScreens As Screen()

    ' Zeiteingabe
    Public strEingabeDatum As String = ""
    Public blAbbruch As Boolean = False
    Public frmEingabe As FormZeiteingabe

    ' Sondereinsatz
    Public ENR As Integer
    Public strTxtAlarmzeit, strEinsatzbeginn, strEinsatzende, strEinsatzleiter, strStichwort,
        strObjekt, strStrasse, strOrt, strEinsatzdaten As String

    ' Offene Formulare und Prozesse
    Public frmAlarmwächter As Process
    Public frmEinsatzleiter As SE_FormEinsatzleiter
    Public frmSE_MA As SE_FormMA
    Public frmAusrüstung As SE_FormAusrüstung
    Public frmTextbausteine_aufrufen As SE_Textbausteine_aufrufen
    ' ---- Wachbuch ----
    Public Const mldgKeinNetzwerk As String = "Keine Netzwerkverbindung vorhanden"
    ''' <summary>Die Adressen dieses Rechners; Addresslist(0) ist DEVICE_IP in WORK_STATION_DEF.</summary>
    Public Addresslist As Net.IPAddress()
    ''' <summary>1 oder 2 = Kunden dieses Arbeitsplatzes (CUSTOMERS.WORKING_STATION), 3 = alle.</summary>
    Public intArbeitsplatz As Integer = 1
    Public intKdNrWachbuch As Integer
    ''' <summary>Ein neuer Sondereinsatz wird angelegt: nur ein Kundenbezug ist möglich.</summary>
    Public blNeuerEinsatz As Boolean = False
    Public frmWebbrowser As FormWebbrowser
    Public _frmLagemldgAuswertung As frmWachbuchAuswertung
    Public objDruckWachbuch As clsDruckWachbuch
    ''' <summary>Vorab gemessene Zeilenhöhen für den Druck des Wachbuchs.</summary>
    Public cellHeights As List(Of Int16)
    Public tmpFont As Font
    Public strStandardDrucker As String = ""
    Private _Alarmwächter As DraneVan.Alarmwächter
    ''' <summary>
    ''' Das Fenster des Alarmwächters (DraneVan) wie eine Standardinstanz: neu, solange keines
    ''' offen ist.
    ''' </summary>
    Public ReadOnly Property Alarmwächter As DraneVan.Alarmwächter
        Get
            If _Alarmwächter Is Nothing OrElse _Alarmwächter.IsDisposed Then _Alarmwächter = New DraneVan.Alarmwächter
            Return _Alarmwächter
        End Get
    End Property

    ' ---- FormAdmin ----
    ''' <summary>Kennwort des Entwickler-Werkzeugs (Menü "Entwickler"). Es liegt nicht im Quelltext vor; ohne Wert bleibt das Werkzeug verschlossen.</summary>
    Public strEntwicklerPw As String
    Public Kennwort As String = ""
    Public strTextTag As String = ""
    Public foundrows As DataRow()
    Public foundrowSonderzutritt As DataRow()
    Public tblSMSTexte As DataTable

    ' ---- Sondereinsatz ----
    Public frmSondereinsatz As SE_Sondereinsatz

    ' ---- Anbieter-Dienste ----
    ''' <summary>SFTP-Server des Anbieters (Postleitzahlen, Programm-Updates)</summary>
    Public sftp_host1und1 As String = "sftp.vendor-updates.example"
    ''' <summary>Zeilen der ausgelieferten Postleitzahlen-Liste (PLZ.FDB); stimmt die Tabelle damit überein, ist nichts zu tun</summary>
    Public intAnzahlPLZ_in_DB As Integer = 62

End Module
