Imports System.Net.NetworkInformation
Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Verbindung zur Firebird-Datenbank: Verbindungszeichenkette erstellen, speichern und lesen,
''' Datenbank anlegen und Verbindung herstellen.
''' </summary>
Module ModuleVerbindung

    ''' <summary>
    ''' True, wenn NETCn gelesen und entschlüsselt werden kann.
    ''' </summary>
    Function NetCn_auslesen() As Boolean
        Dim sReturn As String = ""
        Try
            BasisKey = My.Computer.Registry.CurrentUser.OpenSubKey(strCurrentUserKey)
            KeyName = BasisKey.Name
            key = "NETCn"
            sReturn = Decrypt(CStr(My.Computer.Registry.GetValue(KeyName, key, Nothing)))
            BasisKey.Close()
        Catch ex As Exception
            Return False
        End Try
        If sReturn Is Nothing Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Baut die Verbindungszeichenkette für die Datenbankdatei auf dem lokalen Server, speichert
    ''' sie verschlüsselt als NETCn und setzt strNetCn.
    ''' </summary>
    Sub FB_Connstring_erstellen(strDatenbank As String)
        Dim csb As New FbConnectionStringBuilder With {
            .DataSource = "localhost",
            .Database = Serverpfad(strDatenbank),
            .UserID = "SYSDBA",
            .Password = "masterkey",
            .Dialect = 3,
            .Charset = "UTF8"
        }
        NetCn_speichern(csb.ToString)
    End Sub

    ''' <summary>
    ''' Speichert die Verbindungszeichenkette verschlüsselt unter HKCU\strCurrentUserKey und legt
    ''' den Schlüssel an, wenn er fehlt.
    ''' </summary>
    Sub NetCn_speichern(strConn As String)
        Using regKey = My.Computer.Registry.CurrentUser.CreateSubKey(strCurrentUserKey)
            regKey.SetValue("NETCn", Encrypt(strConn))
        End Using
        strNetCn = strConn
    End Sub

    ''' <summary>
    ''' Der Pfad so, wie ihn der Datenbankserver sieht: ohne Windows liest er "\" als Zeichen des
    ''' Dateinamens und unterscheidet Groß- und Kleinschreibung, darum gelten hier "/" und die
    ''' Schreibweise der vorhandenen Ordner.
    ''' </summary>
    Function Serverpfad(strPfad As String) As String
        If IO.Path.DirectorySeparatorChar = "\"c Then Return strPfad
        Dim teile As String() = strPfad.Replace("\"c, "/"c).Split("/"c)
        Dim pfad As String = ""
        For i As Integer = 0 To teile.Length - 1
            Dim teil As String = teile(i)
            If i > 0 AndAlso teil <> "" AndAlso IO.Directory.Exists(pfad & "/") Then
                For Each eintrag As String In IO.Directory.GetFileSystemEntries(pfad & "/")
                    If String.Equals(IO.Path.GetFileName(eintrag), teil, StringComparison.OrdinalIgnoreCase) Then
                        teil = IO.Path.GetFileName(eintrag)
                        Exit For
                    End If
                Next
            End If
            pfad = If(i = 0, teil, pfad & "/" & teil)
        Next
        Return pfad
    End Function

    ''' <summary>
    ''' Öffnet FbCn mit der gespeicherten Verbindung. Eine offene Verbindung mit derselben
    ''' Zeichenkette bleibt, eine andere wird geschlossen und neu geöffnet.
    ''' </summary>
    Function FB_Conn_herstellen() As Boolean
        Dim strConn As String = FB_Connstring_auslesen()
        If String.IsNullOrEmpty(strConn) Then Return False
        Try
            If FbCn IsNot Nothing Then
                If FbCn.State = ConnectionState.Open AndAlso FbCn.ConnectionString = strConn Then Return True
                FbCn.Close()
            End If
            FbCn = New FbConnection(strConn)
            FbCn.Open()
            strNetCn = strConn
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Legt die Datenbank der gespeicherten Verbindung an. Eine vorhandene Datenbank bleibt
    ''' unberührt: dann wirft CreateDatabase eine Ausnahme.
    ''' </summary>
    Sub DB_erstellen()
        FbConnection.CreateDatabase(strNetCn, 16384, True, False)
    End Sub

    ''' <summary>
    ''' Der Nutzer wählt die Datenbankdatei eines Sondereinsatzes; FbCnSE wird mit Server, Nutzer
    ''' und Kennwort der Hauptdatenbank zu dieser Datei geöffnet. True, wenn sie offen ist; eine
    ''' schon offene bleibt (der Datenimport ruft die Funktion noch einmal auf).
    ''' </summary>
    Function FB_Conn_SE_hergestellt() As Boolean
        If FbCnSE IsNot Nothing AndAlso FbCnSE.State = ConnectionState.Open Then Return True
        Using ofd As New OpenFileDialog With {
            .Title = "Datenbank des Sondereinsatzes auswählen",
            .Filter = "Firebird-Datenbank (*.fdb)|*.fdb|Alle Dateien (*.*)|*.*",
            .InitialDirectory = strDBPath}
            If ofd.ShowDialog <> DialogResult.OK Then Return False
            Dim csb As New FbConnectionStringBuilder(strNetCn) With {
                .Database = Serverpfad(ofd.FileName)}
            Try
                If FbCnSE IsNot Nothing Then FbCnSE.Close()
                FbCnSE = New FbConnection(csb.ToString)
                FbCnSE.Open()
                Return True
            Catch ex As Exception
                MsgBox("Die Datenbank des Sondereinsatzes konnte nicht geöffnet werden" & vbNewLine & ex.Message)
                Return False
            End Try
        End Using
    End Function
End Module

''' <summary>
''' Prüft, ob der Rechner eine Netzwerkverbindung hat (LAN, ADSL oder WLAN).
''' </summary>
Public Class clsNetworkConnectionsCynetor

    Public Shared Function CheckInternetConnectionIsAvailable() As Boolean
        For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            If nic.OperationalStatus = OperationalStatus.Up AndAlso
               nic.NetworkInterfaceType <> NetworkInterfaceType.Loopback AndAlso
               nic.NetworkInterfaceType <> NetworkInterfaceType.Tunnel Then
                Return True
            End If
        Next
        Return False
    End Function
End Class
