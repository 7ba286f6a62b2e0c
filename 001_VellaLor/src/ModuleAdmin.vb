Imports System.Management
Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Was der Verwaltungsbildschirm (FormAdmin) außerhalb des Formulars braucht: die Verbindung zur
''' Datenbank eines Sondereinsatzes und die Registrierung des Sicherungssticks.
''' </summary>
Module ModuleAdmin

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
            Dim csb As New FbConnectionStringBuilder(FB_Connstring_auslesen()) With {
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

    ''' <summary>
    ''' Nach "einrichten" (USBRegistrieren = True, alle Sticks entfernt) wird der nun
    ''' angeschlossene USB-Stick mit seiner PNPDeviceID in CARDAS_REG eingetragen; USBFinder sucht
    ''' später genau diesen. True, wenn ein Stick eingetragen wurde.
    ''' </summary>
    Function USB_Stick_registrieren() As Boolean
        If Not USBRegistrieren Then Return False
        Dim lstNeu As New List(Of String)
        Try
            Dim mos As New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive WHERE InterfaceType='USB'")
            For Each disk As ManagementObject In mos.Get
                lstNeu.Add(disk.Item("PNPDeviceID").ToString.Trim)
            Next
        Catch ex As ManagementException
            MsgBox(ex.Message)
            Return False
        End Try
        If lstNeu.Count <> 1 Then Return False
        sql = "INSERT INTO CARDAS_REG (SERIAL_NR) VALUES (@SERIAL_NR)"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@SERIAL_NR", lstNeu(0))
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
        USBRegistrieren = False
        Return True
    End Function

End Module
