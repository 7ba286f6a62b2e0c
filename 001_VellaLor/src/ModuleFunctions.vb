Option Compare Text

Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO
Imports System.Speech.Synthesis
Imports FirebirdSql.Data.FirebirdClient
Imports FirebirdSql.Data.Services
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Threading
Imports SMSCreator
Imports Mail
Imports System.Management
Imports System.Security.Principal
Imports System.Globalization
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Security.Permissions
Imports System.ComponentModel
Imports System.Resources
Imports System.Runtime.InteropServices
Imports System.Collections.ObjectModel

''' <summary>
''' Module-wide helpers that share global state held outside this module, chiefly the connection
''' FbCn and the reusable sql, FbDa and Fbcmd variables, which many methods here overwrite; after
''' any call, sql and FbDa reflect that call's query. Option Compare Text makes = and &lt;&gt; on
''' strings case-insensitive, so a Nothing string also equals "", while the .Equals calls used
''' throughout stay ordinal and case-sensitive.
''' </summary>
Module ModuleFunctions

    ''' <summary>
    ''' Each HTTP helper assigns a fresh WebClient here just before its request, so the field only
    ''' ever holds the client created by the most recent call.
    ''' </summary>
    Dim myWebClient As WebClient

    ' Sprachausgabe
    Private ReadOnly p_objSynth As New SpeechSynthesizer
    ''' <summary>
    ''' Scratch value for the voice functions; each loop overwrites it, so afterwards it holds
    ''' whichever voice was examined last.
    ''' </summary>
    Dim objvoiceInformation As VoiceInfo
    ''' <summary>
    ''' Set by Back_up to the full path of the backup file it most recently targeted.
    ''' </summary>
    Dim backupPath As String
    ''' <summary>
    ''' Scratch table name that several loaders assign before building their SELECT;
    ''' FbCreate_Table_PLZ declares its own local of the same name instead.
    ''' </summary>
    Dim Tablename As String

    ''' <summary>
    ''' Input for the key derivation in Encrypt and Decrypt; any change makes every value stored by
    ''' Encrypt, such as the NETCn registry value, impossible to decrypt.
    ''' </summary>
    Private ReadOnly mySalt As String = "<ENCRYPTION_SALT>"

    ''' <summary>
    ''' Builds a principal from the process's current Windows identity and returns the
    ''' Administrators role test unchanged.
    ''' </summary>
    Function IsAdmin() As Boolean
        Dim MyIdentity As WindowsIdentity = WindowsIdentity.GetCurrent()
        Dim MyPrincipal As WindowsPrincipal = New WindowsPrincipal(MyIdentity)

        If (MyPrincipal.IsInRole(WindowsBuiltInRole.Administrator) = False) Then
            Return False
        Else
            Return True
        End If
    End Function

    ' ---------------------------------------------------------
    ' Zugangsdaten (User|Passwort) vom Server abrufen
    ' --------------------------------------------------------- 
    Function Php_get_ftp(table As String) As String
        ' Asks the server for the credential record of the given table name; the name is appended
        ' to the query string as-is. Callers split the trimmed reply on "|" and take user first,
        ' password second.
        myWebClient = New WebClient()
        Dim RootUri As String = "http://www.vendor-updates.example/phpfiles/switch.php?ind=11&table=" & table
        Dim strdaten As String

        Try
            strdaten = myWebClient.DownloadString(RootUri)
            strdaten = strdaten.Trim
        Catch ex As Exception
            ' Any network or HTTP failure yields Nothing, which every caller tests before
            ' splitting.
            Return Nothing
        End Try
        Return strdaten
    End Function

    ''' <summary>
    ''' Case-insensitive, whitespace-trimmed lookup of a name in the New_User column of
    ''' tblNutzerRechte; for example " Admin " matches a stored "admin". If the table has not been
    ''' loaded or item is Nothing, the resulting exception is caught and the answer is False.
    ''' </summary>
    Function Item_Is_Drin(item As String) As Boolean
        Try
            ' alle Einträge der Nutzerrechte durchsuchen
            For i = 0 To tblNutzerRechte.Rows.Count - 1
                Dim _vergleichsitem As String = tblNutzerRechte.Rows(i)("New_User").ToString
                ' String.ToLower on both sides is what makes this comparison case-insensitive,
                ' since Equals itself compares ordinally.
                If _vergleichsitem.ToString.Trim.ToLower.Equals(item.ToString.Trim.ToLower) Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the file version of the installed main executable, asks the server whether a newer one
    ''' exists and, if so, downloads it by SFTP into the Temp subfolder. It returns True only when
    ''' that download succeeds; replacing the running executable with the downloaded copy is left to
    ''' the caller.
    ''' </summary>
    Function Update_VellaLor() As Boolean
        Dim RootUri As String = ""
        Dim strUser As String = ""
        Dim strPW As String = ""
        Dim strDaten As String = ""

        Dim strVerzeichnis As String = "/resources/vellalor/"
        Dim strProgramm As String = "VellaLor.exe"
        ' Full file path, not a folder: the downloaded executable lands at <root>Temp\<program
        ' name>, next to the installed one's folder but never over it.
        Dim strTempverzeichnis As String = strStammverzeichnis & "Temp\" & strProgramm

        ' komplette Dateiversion incl. BuildVersion
        Dim fvi As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(strStammverzeichnis & strProgramm)
        ' 'Neue Version enthalten?
        Dim newversion As String = fvi.FileVersion
        ' --------------------------------------------------------------------------
        ' wenn die aktuelle Version aufegrufen wird, dann ist blUpdateVorhanden noch False
        ' sobald alle Flags gesetzt wurden, wird blUpdateVorhanden auf True gestellt.
        ' in einem einer Instanz von VellaLor soll kein Downloadprozess ausgeführt werden
        ' ---------------------------------------------------------------------------
        If blUpdateVorhanden = False Then
            ' Only asks the server when blUpdateVorhanden is still False; once it is True the
            ' server round-trip is skipped and an update is assumed.
            myWebClient = New WebClient()
            RootUri = "http://www.vendor-updates.example/phpfiles/getActualVersion.php?version=" & newversion.ToString.Trim

            Try
                ' On a failed request strDaten stays "", which is not "-1", so the method falls
                ' through to the final Return False.
                strDaten = myWebClient.DownloadString(RootUri)
                strDaten = strDaten.Trim
            Catch ex As Exception
                ' nix
            End Try

        Else
            ' Forces the download branch without asking the server, because blUpdateVorhanden
            ' already says an update is pending.
            strDaten = "-1"
        End If


        Try
            '          -1 = es gibt eine Anderung
            '          0 oder Nothing = Fehler
            If strDaten.Equals("-1") Then
                ' Refresh repaints the start form's label immediately, since the UI thread is
                ' about to block in network calls and would not paint otherwise.
                With FormStart.LblHwPasswort
                    .Text = "VellaLor wird aktualisiert und dann neu gestartet..."
                    .ForeColor = Color.DarkGreen
                    .Show()
                    .Refresh()
                End With
                ' Zugangsdaten zum FTP-Server
                Dim var As String

                ' Prüfen ob Temp-Verzeichnis unter strStammverzeichnis vorhanden ist
                If My.Computer.FileSystem.DirectoryExists(strStammverzeichnis & "Temp") = False Then
                    My.Computer.FileSystem.CreateDirectory(strStammverzeichnis & "Temp")
                End If
                ' Removes a copy left from an earlier run so the download writes a fresh file; a
                ' missing file throws and is ignored.
                Try
                    My.Computer.FileSystem.DeleteFile(strTempverzeichnis)
                Catch ex As Exception
                    ' nix
                End Try


                ' hier muss die aktuelle version von VellaLor.exe vom FTP_Server heuntergeladen werden
                var = Php_get_ftp("ftp_cynetor")
                ' If the credential request failed, strUser and strPW stay "" and the SFTP
                ' download below still runs with empty credentials.
                If var IsNot Nothing Then
                    Dim arr() As String
                    Try
                        ' RemoveEmptyEntries drops empty parts, so "user||pw" still gives two
                        ' entries; a reply "abc|def" yields user abc and password def, while a
                        ' reply with a single part makes arr(1) throw and the method returns
                        ' False.
                        arr = var.Split(New String() {"|"}, StringSplitOptions.RemoveEmptyEntries)

                        strUser = arr(0).ToString.Trim
                        strPW = arr(1).ToString.Trim
                    Catch ex As Exception
                        Return False
                    End Try
                End If


                ' Port 22 is passed explicitly; the Boolean result of DownloadFile alone decides
                ' what this branch returns.
                Dim sftpClient As New Sftp("sftp.vendor-updates.example",
                               strUser,
                               strPW, 22)
                If sftpClient.DownloadFile(strVerzeichnis & strProgramm, strTempverzeichnis) = True Then
                    Return True
                End If
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
        ' Reached whenever the server answer was anything other than "-1", including "0" and an
        ' empty reply.
        Return False
    End Function

    ' --------------------------------------------------------------------------
    '01.04.2020 neu: Updatefunktion für VellaLor_Neu starten
    ' --------------------------------------------------------------------------
    Function Update_VellaLor_Startform() As Boolean
        ' Same server check as Update_VellaLor, but for the start form executable, which is
        ' replaced in place: the download goes to a ".neu" sibling and only after it succeeds is
        ' the old file deleted and the new one renamed over it.
        Dim RootUri As String = ""
        Dim strUser As String = ""
        Dim strPW As String = ""
        Dim strDaten As String = ""

        Dim strVerzeichnis As String = "/resources/vellalor/"
        Dim strProgramm As String = "Cynetor Startform.exe"
        ' Despite its name this is the final target path in the install folder itself, not a temp
        ' location.
        Dim strTempverzeichnis As String = strStammverzeichnis & strProgramm
        ' komplette Dateiversion incl. BuildVersion
        Dim fvi As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(strStammverzeichnis & strProgramm)
        ' 'Neue Version enthalten?
        Dim newversion As String = fvi.FileVersion
        ' --------------------------------------------------------------------------
        ' wenn die aktuelle Version aufegrufen wird, dann ist blUpdateVorhanden noch False
        ' sobald alle Flags gesetzt wurden, wird blUpdateVorhanden auf True gestellt.
        ' in einem einer Instanz von VellaLor soll kein Downloadprozess ausgeführt werden
        ' ---------------------------------------------------------------------------
        If blUpdateVorhanden = False Then
            myWebClient = New WebClient()

            '20.04.2020
            ' Neue Funktionalität: wenn mehrere instanzen von VellaLor ausgeführt werden, dann soll die letzte instanz
            ' den download der updatedateien ausführen
            RootUri = "http://www.vendor-updates.example/phpfiles/getActualVersion_Protect_Startform.php?version=" & newversion.ToString.Trim
            Try
                strDaten = myWebClient.DownloadString(RootUri)
                strDaten = strDaten.Trim
            Catch ex As Exception
                ' nix
            End Try
        Else
            ' As in Update_VellaLor, a pending update flag skips the server check and goes
            ' straight to the download.
            strDaten = "-1"
        End If
        Try
            '          -1 = es gibt eine Anderung
            '          0 oder Nothing = Fehler
            If strDaten.Equals("-1") Then
                ' hier muss die aktuelle version von Cynetor Startform.exe vom FTP_Server heuntergeladen werden
                Dim var As String = Php_get_ftp("ftp_cynetor")
                If var IsNot Nothing Then
                    Dim arr() As String
                    Try
                        arr = var.Split(New String() {"|"}, StringSplitOptions.RemoveEmptyEntries)

                        strUser = arr(0).ToString.Trim
                        strPW = arr(1).ToString.Trim
                    Catch ex As Exception
                        Return False
                    End Try
                End If
                Try
                    ' Clears a ".neu" file left from an earlier aborted attempt before downloading
                    ' into that name again.
                    My.Computer.FileSystem.DeleteFile(strTempverzeichnis & ".neu")
                Catch ex As Exception
                    ' nix
                End Try

                Dim sftpClient As New Sftp("sftp.vendor-updates.example",
                               strUser,
                               strPW, 22)
                ' The download targets the ".neu" name, so a failed transfer leaves the existing
                ' executable untouched.
                If sftpClient.DownloadFile(strVerzeichnis & strProgramm, strTempverzeichnis & ".neu") = True Then
                    Try
                        ' If the old executable cannot be deleted, for example because it is
                        ' running, the rename below finds its target still present, throws, and
                        ' the outer catch returns False with the ".neu" file kept.
                        My.Computer.FileSystem.DeleteFile(strTempverzeichnis)
                    Catch ex As Exception
                        ' nix
                    End Try
                    ' RenameFile takes only a new file name, so the result stays in the same
                    ' folder as the ".neu" file.
                    My.Computer.FileSystem.RenameFile(strTempverzeichnis & ".neu", strProgramm)
                    Return True
                End If
                Return False
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Checks a caller-supplied version against the server and, on "-1", stops the running watcher
    ''' process, downloads the new executable under an intermediate name and swaps it in. No path
    ''' assigns a return value, so the function yields the Boolean default False and the outcome
    ''' shows only in the files on disk.
    ''' </summary>
    Function Update_Alarmwächter_download(strAktuelleVersion As String) As Boolean
        Dim strVerzeichnis As String = "/resources/vellalor/"
        Dim strProgramm As String = "DraneVan.exe"
        Dim strProgramm_Alarmww As String = "ESK_Alarmwächter.exe"
        ' Two paths in the install root: the download target and the name the running executable
        ' has and must end up with.
        Dim strTempverzeichnis As String = strStammverzeichnis & strProgramm.ToString.Trim
        Dim strTempverzeichnis2 As String = strStammverzeichnis & strProgramm_Alarmww.ToString.Trim
        '01.02.2022 korrigiert
        Dim RootUri As String = "http://www.vendor-updates.example/phpfiles/getActualVersion_Protect_Alarmwächter.php?version=" & strAktuelleVersion.ToString.Trim

        Dim strDaten As String = ""
        Dim strUser As String = ""
        Dim strPW As String = ""
        Dim var As String = ""


        ' A failed request leaves strDaten "", so no swap takes place.
        myWebClient = New WebClient()
        Try
            strDaten = myWebClient.DownloadString(RootUri)
            strDaten = strDaten.Trim
        Catch ex As Exception
            ' nix!
        End Try
        Try
            '0 - es gibt KEINE Anderung
            '-1 = es gibt eine Anderung
            If strDaten.Equals("-1") Then
                '----------------------------------------------------
                ' Zugangsdaten zum FTP-Server einlesen
                var = Php_get_ftp("ftp_cynetor")
                If var IsNot Nothing Then
                    Dim arr() As String
                    Try
                        arr = var.Split(New String() {"|"}, StringSplitOptions.RemoveEmptyEntries)
                        strUser = arr(0).ToString.Trim
                        strPW = arr(1).ToString.Trim
                    Catch ex As Exception
                        ' nix
                    End Try
                End If
                ' Prozess ESK_Alarmwächter beenden
                Try
                    ' The process is ended before any file operation so its executable is no
                    ' longer in use; Prozess_beenden also switches the start form's indicator to
                    ' red. DoEvents lets that change paint.
                    Prozess_beenden("ESK_Alarmwächter")
                    Application.DoEvents()
                Catch ex As Exception
                    ' nix
                End Try
                ' alte Exes löschen
                Try
                    ' Removes a backup copy left from an earlier swap so the rename below can
                    ' reuse that name.
                    My.Computer.FileSystem.DeleteFile(strStammverzeichnis & "ESK_Alarmwächter_alt.exe")
                Catch ex As Exception
                    ' nix
                End Try
                ' alte Exes löschen
                Try
                    ' Removes an earlier download so the new one is written from scratch.
                    My.Computer.FileSystem.DeleteFile(strStammverzeichnis & "DraneVan.exe")
                Catch ex As Exception
                    ' nix
                End Try

                ' die aktuelle version vom FTP-Server heunterladen
                Dim sftpClient As New Sftp("sftp.vendor-updates.example",
                               strUser,
                               strPW, 22)
                ' Everything below runs only after a successful download; on failure the current
                ' executable stays as it was.
                If sftpClient.DownloadFile(strVerzeichnis & strProgramm, strTempverzeichnis) = True Then
                    Try
                        ' Renaming keeps the old executable as a fallback until the new one is in
                        ' place.
                        My.Computer.FileSystem.RenameFile(strTempverzeichnis2, "ESK_Alarmwächter_alt.exe")
                    Catch ex As Exception
                        ' nix
                    End Try

                    Try
                        ' Only has an effect if the rename above failed; otherwise the file is
                        ' already gone and the exception is ignored.
                        My.Computer.FileSystem.DeleteFile(strStammverzeichnis & "ESK_Alarmwächter.exe")
                    Catch ex As Exception
                        ' nix
                    End Try
                    Try
                        ' The downloaded file takes over the executable's name, completing the
                        ' swap.
                        My.Computer.FileSystem.RenameFile(strStammverzeichnis & "DraneVan.exe", "ESK_Alarmwächter.exe")
                    Catch ex As Exception
                        ' nix
                    End Try
                    ' Not wrapped in its own Try, so if the backup copy cannot be deleted the
                    ' outer catch ends the method silently.
                    My.Computer.FileSystem.DeleteFile(strStammverzeichnis & "ESK_Alarmwächter_alt.exe")
                End If
            End If
        Catch ex As Exception
            ' nix
        End Try


    End Function

    ''' <summary>
    ''' Counts files directly in the folder, not in subfolders; a folder that does not exist throws
    ''' to the caller, since there is no Try here.
    ''' </summary>
    Function Anzahl_Dateien_im_Ordner(pfad As String) As Integer
        Dim intAnzahl As Integer = 0
        intAnzahl = My.Computer.FileSystem.GetFiles _
                (pfad, FileIO.SearchOption.SearchTopLevelOnly, "*.*").Count

        Return intAnzahl
    End Function
    ' --------------------------------------------------------------------   
    ' Gibt den Pfad des Stammverzeichnis  zurück    
    ' Methode:    
    ' Das Stammverzeichnis aus der Registry auslesen    
    ' Wenn nicht vorhanden - Standard setzen    
    ' Pfade definieren:    
    ' strBackupPath    
    ' strDBPath     --> Ordner der Datenbank    
    ' strRestorePath --> Ordner der Rücksicherung  
    ' 
    ' --------------------------------------------------------------------  
    Sub RegPfadeAuslesen()
        ' Every global this routine derives is reset first, so a failed registry read leaves
        ' defined values; intVersion defaults to 1.
        strStammverzeichnis = ""
        strBackupPath = ""
        strRegDaten = ""
        strRestorePath = ""
        intVersion = 1
        strNetCn = ""
        Dim result As String = ""
        Try
            ' OpenSubKey returns Nothing when the key does not exist, so BasisKey.Name then throws
            ' and the catch resets the install path to "".
            BasisKey = My.Computer.Registry.CurrentUser.OpenSubKey(strCurrentUserKey) 'HKEY_CURRENT_USER\Software\Cynetor
            KeyName = BasisKey.Name
            key = "InstPath"
            ' GetValue is called with the full key name taken from BasisKey; a missing value comes
            ' back as Nothing.
            strStammverzeichnis = My.Computer.Registry.GetValue(KeyName, key.ToString.Trim, Nothing)
            BasisKey.Close()
        Catch ex As Exception
            strStammverzeichnis = ""
        End Try

        ' Under Option Compare Text a Nothing string compares equal to "", so a missing registry
        ' value also takes this branch.
        If strStammverzeichnis = "" Then
            ' The trailing backslash matters: every derived path in the module is built by plain
            ' concatenation onto this root.
            strStammverzeichnis = Application.StartupPath & "\"
            ' am 12.01.2019 eingebaut weil der Support chaotisch ist und das verändert. 

            ' wenn ich im Testmodus arbeite, dann soll der Eintrag nicht 
            ' überschrieben werden ...
            If System.Diagnostics.Debugger.IsAttached Then
            Else
                ' The fallback path is written back to the registry only when no debugger is
                ' attached, so running from a development folder leaves the stored install path
                ' unchanged.
                Try
                    BasisKey = My.Computer.Registry.CurrentUser.OpenSubKey(strCurrentUserKey) 'HKEY_CURRENT_USER\Software
                    KeyName = BasisKey.Name
                    key = "InstPath"
                    My.Computer.Registry.SetValue(KeyName, key, strStammverzeichnis)
                    BasisKey.Close()
                Catch ex As Exception

                End Try
            End If
        End If
        ' Pfad für Backups festlegen   
        strBackupPath = strStammverzeichnis & "backups\"
        ' The folder is created only if absent; failures are ignored and surface later when
        ' something writes there.
        If My.Computer.FileSystem.DirectoryExists(strBackupPath) = False Then
            Try
                My.Computer.FileSystem.CreateDirectory(strBackupPath)
            Catch ex As Exception
                ' nix
            End Try
        End If
        ' Ordner db prüfen. Wenn nicht vorhanden, dann anlegen
        strDBPath = strStammverzeichnis & "resources\"
        If My.Computer.FileSystem.DirectoryExists(strDBPath) = False Then
            Try
                My.Computer.FileSystem.CreateDirectory(strDBPath)
            Catch ex As Exception

            End Try
        End If
        ' Ordner Rücksicherung prüfen. Wenn nicht vorhanden, dann anlegen
        strRestorePath = strDBPath & "RestoreSource\"
        ' The restore folder lives under resources, for example <root>resources\RestoreSource\.
        If My.Computer.FileSystem.DirectoryExists(strRestorePath) = False Then
            ' Strips the trailing backslash before creating the folder: "...\RestoreSource\"
            ' becomes "...\RestoreSource".
            Dim strRestore As String = strRestorePath.Substring(0, strRestorePath.Length - 1)
            ' Verzeichnis anlegen
            Try
                My.Computer.FileSystem.CreateDirectory(strRestore)
            Catch ex As Exception
                ' nix
            End Try

        End If
        ' -------------------------------------------------------
        ' Standardmäßig wird die NetCn-Zeichenkette verschlüsselt gespeichert 
        ' Deswegen müssen diese Daten erst wieder eingelesen und
        ' entschlüsselt werden 
        ' -------------------------------------------------------
        Try
            BasisKey = My.Computer.Registry.CurrentUser.OpenSubKey(strCurrentUserKey) 'HKEY_CURRENT_USER\Software
            KeyName = BasisKey.Name
            key = "NETCn"
            ' The registry value is passed as Object into Decrypt's String parameter; a missing
            ' value arrives as Nothing and Decrypt returns Nothing, which the "" test below then
            ' treats as empty.
            strNetCn = Decrypt(My.Computer.Registry.GetValue(KeyName, key, Nothing))
            BasisKey.Close()
        Catch ex As Exception
            ' nix
        End Try

        ' An empty connection string opens the modal ConnStringTool dialog and reads the value
        ' again once it closes; if it is still absent or undecryptable, strNetCn ends as Nothing
        ' or "".
        If strNetCn = "" Then
            ' ----------------------------------------------------
            ' Bei erstmaliger Installation öffnet sich der Assistent
            ' ----------------------------------------------------    
            ConnStringTool.ShowDialog()
            Try
                BasisKey = My.Computer.Registry.CurrentUser.OpenSubKey(strCurrentUserKey) 'HKEY_CURRENT_USER\Software
                KeyName = BasisKey.Name
                key = "NETCn"
                strNetCn = Decrypt(My.Computer.Registry.GetValue(KeyName, key, Nothing))
                BasisKey.Close()
            Catch ex As Exception
                strNetCn = ""
            End Try
        End If


        Try
            BasisKey = My.Computer.Registry.CurrentUser.OpenSubKey(strCurrentUserKey) 'HKEY_CURRENT_USER\Software
            KeyName = BasisKey.Name
            key = "intVersion"
            ' Kept as a string so the conversion below can fail on its own without losing the
            ' default of 1.
            result = My.Computer.Registry.GetValue(KeyName, key.ToString.Trim, Nothing)
            BasisKey.Close()
        Catch ex As Exception

        End Try
        Try
            ' A missing or empty value skips the conversion; non-numeric text makes CInt throw,
            ' and intVersion keeps 1. For example "2" gives 2, which selects the other text block
            ' set in TblTextbausteine_Allgemein_laden.
            If result <> Nothing Then
                intVersion = CInt(result)
            End If
        Catch ex As Exception

        End Try

        ' durch Installer erstellte Reg-Einträge löschen
        Try
            ' Opened writable; DeleteValue with False does not throw when the value is already
            ' absent, so repeated runs are harmless.
            BasisKey = My.Computer.Registry.CurrentUser.OpenSubKey(strCurrentUserKey, True) 'HKEY_CURRENT_USER\Software
            BasisKey.DeleteValue("BackUpPath", False)
            BasisKey.Close()
        Catch ex As Exception

        End Try

        Try
            BasisKey = My.Computer.Registry.CurrentUser.OpenSubKey(strCurrentUserKey, True) 'HKEY_CURRENT_USER\Software
            BasisKey.DeleteValue("DBPath", False)
            BasisKey.Close()
        Catch ex As Exception

        End Try

        Try
            BasisKey = My.Computer.Registry.CurrentUser.OpenSubKey(strCurrentUserKey, True) 'HKEY_CURRENT_USER\Software
            BasisKey.DeleteValue("RestoreSourcePath", False)
            BasisKey.Close()
        Catch ex As Exception

        End Try


        ' Collects the resolved paths and the decrypted connection string into strRegDaten using
        ' the module-wide StringBuilder sb.
        sb = New System.Text.StringBuilder()
        sb.Append("strStammverzeichnis: " & strStammverzeichnis & vbNewLine)
        sb.Append("strBackupPath: " & strBackupPath & vbNewLine)
        sb.Append("strRestorePath: " & strRestorePath & vbNewLine)
        sb.Append("strDBPath: " & strDBPath & vbNewLine)
        sb.Append("strNetCn: " & strNetCn)
        strRegDaten = sb.ToString
    End Sub

    ''' <summary>
    ''' Rebuilds the global lstSprachen with the names of voices installed for the current culture;
    ''' when there are none it returns Nothing, although lstSprachen has already been replaced by an
    ''' empty list.
    ''' </summary>
    Function Sprachen_laden() As List(Of String)
        lstSprachen = New List(Of String)

        ' The culture argument filters the installed voices, so only voices matching
        ' CultureInfo.CurrentCulture are listed.
        Dim objInstalledVoices As ReadOnlyCollection(Of InstalledVoice) = p_objSynth.GetInstalledVoices(CultureInfo.CurrentCulture)
        If (objInstalledVoices.Count = 0) Then
            Return Nothing
        End If

        ' Voice information for currently selected voice.
        objvoiceInformation = objInstalledVoices(0).VoiceInfo
        ' Each voice name is appended in the order the synthesizer reports them.
        For Each objInstalledVoice As InstalledVoice In objInstalledVoices
            objvoiceInformation = objInstalledVoice.VoiceInfo
            lstSprachen.Add(objvoiceInformation.Name.ToString)
        Next
        Return lstSprachen
    End Function

    ''' <summary>
    ''' Looks for a voice whose culture name is exactly "de-DE", but only among voices of the
    ''' current culture, so on a machine running under another culture the answer is False even when
    ''' a German voice exists.
    ''' </summary>
    Function Ist_deutsche_Sprache_installiert() As Boolean
        Dim objInstalledVoices As ReadOnlyCollection(Of InstalledVoice) = p_objSynth.GetInstalledVoices(CultureInfo.CurrentCulture)
        If (objInstalledVoices.Count = 0) Then
            Return False
        End If
        ' Voice information for currently selected voice.
        objvoiceInformation = objInstalledVoices(0).VoiceInfo
        For Each objInstalledVoice As InstalledVoice In objInstalledVoices
            objvoiceInformation = objInstalledVoice.VoiceInfo
            ' Ordinal comparison of the trimmed culture name; "de-de" in another casing would not
            ' match.
            If objvoiceInformation.Culture.Name.ToString.Trim.Equals("de-DE") Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Looks among the current culture's voices for one fixed voice name; False when no voice
    ''' matches or none is installed.
    ''' </summary>
    Function Ist_Stimme_Steffi_installiert() As Boolean
        Dim strABC As String
        Dim objInstalledVoices As ReadOnlyCollection(Of InstalledVoice) = p_objSynth.GetInstalledVoices(CultureInfo.CurrentCulture)
        If (objInstalledVoices.Count = 0) Then
            Return False
        End If
        ' Voice information for currently selected voice.
        objvoiceInformation = objInstalledVoices(0).VoiceInfo
        For Each objInstalledVoice As InstalledVoice In objInstalledVoices
            objvoiceInformation = objInstalledVoice.VoiceInfo
            strABC = objvoiceInformation.Name.ToString
            ' Exact, case-sensitive match against the trimmed voice name; a different version
            ' suffix in the name does not match.
            If objvoiceInformation.Name.ToString.Trim.Equals("ScanSoft Steffi_Dri40_16kHz") Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Encrypts a string with Rijndael and returns Base64 of the IV followed by the ciphertext, the
    ''' layout Decrypt expects. For example a 3-byte input is padded to one 16-byte block, giving 16
    ''' + 16 = 32 bytes and a 44-character Base64 string.
    ''' </summary>
    Function Encrypt(ByVal input As String) As String
        Dim myRijndael As New RijndaelManaged
        Dim myMD5 As New MD5CryptoServiceProvider
        ' The key is the 16-byte MD5 hash of mySalt, so RijndaelManaged works with a 128-bit key;
        ' the block size stays at its 128-bit default.
        Dim myKey As Byte() = myMD5.ComputeHash((System.Text.Encoding.UTF8.GetBytes(mySalt)))
        myMD5.Clear()

        myRijndael.Key = myKey
        ' A fresh random IV on every call means the same input encrypts differently each time;
        ' Decrypt recovers the IV from the output's first bytes.
        myRijndael.GenerateIV()
        Dim myIV As Byte() = myRijndael.IV

        Dim outputStream As New MemoryStream
        ' The IV is written unencrypted ahead of the ciphertext so that decryption needs only the
        ' key.
        outputStream.Write(myIV, 0, myIV.Length)
        Dim cryptStream As New CryptoStream(outputStream, myRijndael.CreateEncryptor, CryptoStreamMode.Write)
        Dim inputBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(input)
        cryptStream.Write(inputBytes, 0, inputBytes.Length)

        ' FlushFinalBlock writes the padded last block; without it the final block would be
        ' missing from the output.
        cryptStream.FlushFinalBlock()
        Dim result As Byte() = outputStream.ToArray
        Try
            ' Base64 keeps the bytes storable as a registry string.
            Return Convert.ToBase64String(result)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reverses Encrypt: decodes Base64, takes the first 16 bytes as IV, decrypts the rest with the
    ''' same MD5-derived key and returns the UTF-8 text. Nothing input, invalid Base64, a wrong key
    ''' or damaged padding all yield Nothing.
    ''' </summary>
    Function Decrypt(ByVal input As String) As String
        If input Is Nothing Then
            Return Nothing
        End If

        Dim myRijndael As New RijndaelManaged
        ' 16 bytes is the IV length, matching the 128-bit block size used by Encrypt.
        Dim vecSize As Integer = 16
        Dim myMD5 As New MD5CryptoServiceProvider
        Dim myKey As Byte() = myMD5.ComputeHash((System.Text.Encoding.UTF8.GetBytes(mySalt)))
        myMD5.Clear()

        Dim cipherBytes As Byte() = Nothing

        Try
            ' Text that is not valid Base64 throws here, leaves cipherBytes Nothing and ends in
            ' Return Nothing below.
            cipherBytes = Convert.FromBase64String(input)
        Catch ex As Exception

        End Try
        If cipherBytes Is Nothing Then
            Return Nothing
        End If

        Dim inputStream As New MemoryStream(cipherBytes)

        Dim vector As Byte() = New Byte(15) {}

        ' Reading the IV also advances the stream, so the CryptoStream built next starts exactly
        ' at the first ciphertext byte.
        inputStream.Read(vector, 0, vecSize)

        ' IV and key must match Encrypt's; the mode and padding stay at their defaults on both
        ' sides.
        myRijndael.IV = vector
        myRijndael.Key = myKey


        Dim cryptStream As New CryptoStream(inputStream, _
                                  myRijndael.CreateDecryptor, _
                                  CryptoStreamMode.Read)

        Try
            ' VB array bounds are upper bounds, so this buffer has length minus 16, plus one,
            ' elements; for a 48-byte input that is 33 bytes for 32 bytes of ciphertext, enough
            ' since padding leaves at most 31 bytes of plaintext.
            Dim data((CInt((inputStream.Length - vecSize)) + 1) - 1) As Byte

            ' One Read call; decryptedCount is the number of plaintext bytes it reports after
            ' padding is removed.
            Dim decryptedCount As Integer = cryptStream.Read(data, 0, data.Length)

            ' Only the first decryptedCount bytes are decoded, so unused buffer bytes never reach
            ' the string.
            Return Encoding.UTF8.GetString(data, 0, decryptedCount)

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ' --------------------------------------------------
    ' Funktioniert aber wird von GoogleMail geblockt ...
    ' --------------------------------------------------
    Function Php_sendmail(an As String, _
                                  betreff As String, _
                                  nachricht As String, Optional absender As String = "alarm@service-desk.example") As Boolean
        ' Sends a mail request by HTTP GET; each argument is URL-escaped and Nothing becomes "".
        ' True means only that the request completed; the response body is ignored.
        myWebClient = New WebClient()
        Dim RootUri As String = "http://www.vendor-updates.example/phpfiles/SendMail_VellaLor.php?" & _
            "nachricht=" & _
            Uri.EscapeDataString(If(nachricht, "")) & _
            "&an=" & _
            Uri.EscapeDataString(If(an, "")) & _
            "&betreff=" & _
            Uri.EscapeDataString(If(betreff, "")) & _
            "&absender=" & _
            Uri.EscapeDataString(If(absender, ""))
        Try
            myWebClient.DownloadString(RootUri)
            ' Reaching this line means the server answered without an HTTP or network error.
            Return True
            ' Nachricht verschickt! 
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Late-bound handler: sender is Object, so BackColor and SelectAll are resolved at run time,
    ''' which works for the TextBox and ComboBox controls Add_handler_Backcolor_Input attaches it
    ''' to.
    ''' </summary>
    Sub Sender_Special_BackgroundColor(sender As Object, e As EventArgs)
        With sender
            .BackColor = clrControlFocusedBackcolor
            .SelectAll()
        End With
    End Sub

    ''' <summary>
    ''' Restores the unfocused colour; paired with Sender_Special_BackgroundColor on LostFocus.
    ''' </summary>
    Sub Sender_Usual_BackgroundColor(sender As Object, e As EventArgs)
        sender.BackColor = clrControlNotFocusedBackcolor
    End Sub
    ' --------------------------------------------------
    ' Mail-Adresse auf Gültigkeit prüfen --> return true/false   
    ' --------------------------------------------------
    Function Ist_Email_Adresse_gültig(ByVal mailadresse As String) As Boolean
        ' Asks the server via Php_testmail; only the exact trimmed reply "nicht zustellbar" counts
        ' as invalid. Any other reply, including an empty one, counts as valid, while a network
        ' failure makes Php_testmail return that same text, so the address is then reported
        ' invalid.
        Dim strDaten As String
        strDaten = Php_testmail(mailadresse)
        ' Equals is ordinal here, so a reply differing only in case would count as valid.
        If strDaten.ToString.Trim.Equals("nicht zustellbar") = True Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Sends the escaped address to the server check and returns the trimmed reply; Nothing becomes
    ''' an empty parameter.
    ''' </summary>
    Private Function Php_testmail(_adresse As String) As String
        myWebClient = New WebClient()
        Dim RootUri As String = "http://www.vendor-updates.example/phpfiles/TestMailAdresse.php?adresse=" & Uri.EscapeDataString(If(_adresse, ""))
        Dim strdaten As String

        Try
            strdaten = myWebClient.DownloadString(RootUri)
            strdaten = strdaten.Trim

            Return strdaten
        Catch ex As Exception

        End Try
        ' Any failed request returns the same text the server uses for an undeliverable address.
        Return "nicht zustellbar"
    End Function

    ''' <summary>
    ''' Attaches the focus colour handlers to input controls at fixed nesting depths: directly on
    ''' the form, on tab pages, in group boxes on tab pages and in group boxes nested one level
    ''' inside those. Group boxes placed directly on the form are not searched, and calling this
    ''' twice for one form attaches every handler a second time.
    ''' </summary>
    Sub Add_handler_Backcolor_Input(frm As Form)
        ' Alle Controls einschließlich der bereits in den Groupboxen abgelegten
        ' feststellen und Handler einbinden
        For Each ctl As Control In frm.Controls
            ' ------------------------------------------------------------------------------
            ' TextBoxen, die sich direkt im Formluar befinden
            ' ------------------------------------------------------------------------------  
            If TypeOf ctl Is TextBox Or TypeOf ctl Is ComboBox Then
                ' Each control gets both handlers, so the highlight set on focus is always undone
                ' on leaving.
                AddHandler ctl.GotFocus, AddressOf Sender_Special_BackgroundColor
                AddHandler ctl.LostFocus, AddressOf Sender_Usual_BackgroundColor
            End If

            ' ------------------------------------------------------------------------------
            ' alle Controls in einem Tab
            ' ------------------------------------------------------------------------------  
            If TypeOf ctl Is TabControl Then
                ' Tab pages are reached through the TabControl's Controls collection; anything
                ' there that is not a TabPage is skipped.
                For Each tabSeite As Control In ctl.Controls
                    If TypeOf tabSeite Is TabPage Then
                        For Each Tabctl As Control In tabSeite.Controls
                            ' At this level only TextBoxes are handled; a ComboBox placed directly
                            ' on a tab page gets no handlers.
                            If TypeOf Tabctl Is TextBox Then
                                AddHandler Tabctl.GotFocus, AddressOf Sender_Special_BackgroundColor
                                AddHandler Tabctl.LostFocus, AddressOf Sender_Usual_BackgroundColor
                            End If
                            ' ------------------------------------------------------------------------------
                            ' alle Controls in einer Groupbox auf dem Tab
                            ' ------------------------------------------------------------------------------  
                            If TypeOf Tabctl Is GroupBox Then
                                For Each grbctl As Control In Tabctl.Controls
                                    ' ------------------------------------------------------------------------------
                                    ' Textboxen in der Groupbox im Tab bearbeiten
                                    ' ------------------------------------------------------------------------------  
                                    If TypeOf grbctl Is TextBox Or TypeOf grbctl Is ComboBox Then
                                        AddHandler grbctl.GotFocus, AddressOf Sender_Special_BackgroundColor
                                        AddHandler grbctl.LostFocus, AddressOf Sender_Usual_BackgroundColor
                                    End If
                                    ' ------------------------------------------------------------------------------
                                    ' alle Controls in einer nachgeordneten Groupbox auf dem Tab
                                    ' ------------------------------------------------------------------------------  
                                    If TypeOf grbctl Is GroupBox Then
                                        For Each grbctl2 As Control In grbctl.Controls
                                            If TypeOf grbctl2 Is TextBox Or TypeOf grbctl2 Is ComboBox Then
                                                AddHandler grbctl2.GotFocus, AddressOf Sender_Special_BackgroundColor
                                                AddHandler grbctl2.LostFocus, AddressOf Sender_Usual_BackgroundColor
                                            End If
                                        Next
                                    End If
                                Next
                            End If
                        Next
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loads the newest SETTINGS row, the one with the highest ID, into the global tblSettings. The
    ''' column list repeats STG_1 to STG_5 and skips STG_6, STG_11 and STG_12, so any code reading
    ''' these columns by index must count positions exactly as listed.
    ''' </summary>
    Function TblSettings_laden() As DataTable
        tblSettings = New DataTable
        sql = "SELECT STG_1, " & _
        "STG_2, " & _
        "STG_3, " & _
        "STG_4, " & _
        "STG_5, " & _
        "STG_7, " & _
        "STG_8, " & _
        "STG_9, " & _
        "STG_10, " & _
        "STG_4, " & _
        "STG_5, " & _
        "STG_1, " & _
        "STG_2, " & _
        "STG_3, " & _
        "STG_13, " & _
        "STG_14, " & _
        "STG_15, " & _
        "STG_16, " & _
        "STG_17, " & _
        "STG_18, " & _
        "STG_19 " & _
        " FROM " & _
        "SETTINGS WHERE ID = (SELECT MAX(ID) FROM SETTINGS)"

        ' The adapter is kept in the global FbDaSettings, so it stays available after this call.
        FbDaSettings = New FbDataAdapter(sql, FbCn)
        Try
            FbDaSettings.Fill(tblSettings)
            Return tblSettings
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads active accounts ordered by name into tblNutzerRechte; a failed query leaves an empty
    ''' table, for which Item_Is_Drin then answers False.
    ''' </summary>
    Sub TblNutzerrechte_laden()
        tblNutzerRechte = New DataTable
        sql = "SELECT ID,NEW_USER,PW,R1,R2,R3,R4,R5,R6,R7 FROM USER_RIGHTS WHERE ACCOUNT_ACTIV = 1 ORDER BY NEW_USER ASC"
        FbDaNutzerrechte = New FbDataAdapter(sql, FbCn)
        Try
            FbDaNutzerrechte.Fill(tblNutzerRechte)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only active modules, sorted by TEXT; errors leave the new empty table in place.
    ''' </summary>
    Sub TblCUST_MODULS_laden()
        tblCUST_MODULS = New DataTable
        sql = "SELECT * FROM CUST_MODULS WHERE MOD_ACTIV = 1 ORDER BY TEXT ASC"
        FbDaCUST_MODULS = New FbDataAdapter(sql, FbCn)
        Try
            FbDaCUST_MODULS.Fill(tblCUST_MODULS)
        Catch ex As Exception

        End Try
    End Sub

    Sub TblCUST_Obj_Infos_laden()
        tblCUST_OBJ_INFOS = New DataTable
        sql = "SELECT * FROM OBJ_INFOS ORDER BY TXT ASC"
        FbDaCUST_OBJ_INFOS = New FbDataAdapter(sql, FbCn)
        Try
            FbDaCUST_OBJ_INFOS.Fill(tblCUST_OBJ_INFOS)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the leader rows for one mission number, placed in quotes as a string literal. Errors
    ''' leave tblSE_Einsatzleiter empty.
    ''' </summary>
    Sub TblEinsatzleiter_laden(einsatznummer As String)
        tblSE_Einsatzleiter = New DataTable
        sql = "SELECT * FROM EINSATZLEITER WHERE MISSION_NR = '" & einsatznummer & "'"
        ' Reassigns FbDaMassnahmen, the same adapter variable that TblMassnahmen_laden,
        ' TblAusrüstung_laden and the three MELDUNGSWEGE loaders set, so it always refers to
        ' whichever of them ran last.
        FbDaMassnahmen = New FbDataAdapter(sql, FbCn)
        Try
            FbDaMassnahmen.Fill(tblSE_Einsatzleiter)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Patient rows of one mission, newest first by ID; uses the shared FbDa.
    ''' </summary>
    Sub TblPatienten_SE_laden(einsatznummer As String)
        tblSE_Patienten = New DataTable
        sql = "SELECT ID,MISSION_NR,PROCESSED_AT,NA_ME,VOR_NAME,GEB_DATUM,MASSNAHME,ZUSATZ" & _
           " FROM PATIENTEN_SE WHERE MISSION_NR = '" & einsatznummer & "' ORDER BY ID DESC"
        FbDa = New FbDataAdapter(sql, FbCn)
        Try
            FbDa.Fill(tblSE_Patienten)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Equipment rows of one mission; like the leader loader it overwrites FbDaMassnahmen.
    ''' </summary>
    Sub TblAusrüstung_laden(einsatznummer As String)
        tblSE_Ausrüstung = New DataTable
        sql = "SELECT * FROM AUSRUESTUNG WHERE MISSION_NR = '" & einsatznummer & "'"
        FbDaMassnahmen = New FbDataAdapter(sql, FbCn)
        Try
            FbDaMassnahmen.Fill(tblSE_Ausrüstung)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the distinct non-null VON values; on failure the returned table is empty rather than
    ''' Nothing. TblAn_laden and TblUeber_laden do the same for AN and UEBER.
    ''' </summary>
    Function TblVon_laden() As DataTable
        Dim tblVon As New DataTable
        sql = "SELECT DISTINCT VON FROM MELDUNGSWEGE WHERE VON IS NOT NULL"
        FbDaMassnahmen = New FbDataAdapter(sql, FbCn)
        Try
            FbDaMassnahmen.Fill(tblVon)
        Catch ex As Exception

        End Try
        Return tblVon
    End Function

    ''' <summary>
    ''' Same pattern as TblVon_laden for the AN column.
    ''' </summary>
    Function TblAn_laden() As DataTable
        Dim tblAn As New DataTable
        sql = "SELECT DISTINCT AN FROM MELDUNGSWEGE WHERE  AN IS NOT NULL"
        FbDaMassnahmen = New FbDataAdapter(sql, FbCn)
        Try
            FbDaMassnahmen.Fill(tblAn)
        Catch ex As Exception

        End Try
        Return tblAn
    End Function

    Function TblUeber_laden() As DataTable
        Dim tblUeber As New DataTable
        sql = "SELECT DISTINCT UEBER FROM MELDUNGSWEGE WHERE UEBER IS NOT NULL"
        FbDaMassnahmen = New FbDataAdapter(sql, FbCn)
        Try
            FbDaMassnahmen.Fill(tblUeber)
        Catch ex As Exception

        End Try
        Return tblUeber
    End Function

    ''' <summary>
    ''' Uses a local adapter, so the shared adapter variables stay untouched; only active entries
    ''' are loaded.
    ''' </summary>
    Sub Tbl_Sonderzutritt_laden()
        tblSonderzutritt = New DataTable
        sql = "SELECT * FROM CUST_ADMITTANCE_PERSON WHERE ACCOUNT_ACTIV = 1"
        Dim FbDa = New FbDataAdapter(sql, FbCn)
        Try
            FbDa.Fill(tblSonderzutritt)
            FbDa = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Inserts a new active entry for CUST_ADMITTANCE_PERSON and stamps it with the logged-in user
    ''' and the current time. Nothing arguments become "". There is no Try, so database errors reach
    ''' the caller, and FbCn must already be open for ExecuteNonQuery.
    ''' </summary>
    Sub Tbl_Sonderzutritt_neuer_Eintrag(newCUSTOMER_NR As String, newNAME As String, newPRENAME As String, newPW As String)
        ' PROCESSED_AT is the text of Now() in the current culture's format, so the database must
        ' be able to parse that format; all other values go in as parameters.
        sql = "INSERT INTO CUST_ADMITTANCE_PERSON (CUSTOMER_NR,NAME,PRENAME,PW,PROCESSED_BY,PROCESSED_AT,ACCOUNT_ACTIV) " &
            "VALUES " &
            "(@CUSTOMER_NR," &
            "@NAME," &
            "@PRENAME," &
            "@PW," &
            "@PROCESSED_BY," &
            "'" & Now() & "'," &
            "1" &
            ")"
        ' Fbcmd is the module-wide command variable; this assignment replaces whatever command it
        ' held.
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@CUSTOMER_NR", If(newCUSTOMER_NR, ""))
        Fbcmd.Parameters.AddWithValue("@NAME", If(newNAME, ""))
        Fbcmd.Parameters.AddWithValue("@PRENAME", If(newPRENAME, ""))
        Fbcmd.Parameters.AddWithValue("@PW", If(newPW, ""))
        Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", If(strAngemeldeterNutzer, ""))
        ' ACCOUNT_ACTIV is set to 1, so the new row appears on the next Tbl_Sonderzutritt_laden.
        Fbcmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Without a customer number, all active addresses are loaded; with one, only that customer's
    ''' addresses flagged for report mailing, regardless of ACCOUNT_ACTIV.
    ''' </summary>
    Sub TblCUST_Zusatz_Emails_laden(Optional KdNr As String = "")
        tblCUST_Zusatz_Emails = New DataTable
        If KdNr = "" Then
            sql = "SELECT * FROM CUSTOMERS_EMAIL WHERE ACCOUNT_ACTIV = 1 ORDER BY E_MAIL ASC"
        Else
            ' The customer number is embedded as a quoted literal.
            sql = "SELECT * FROM CUSTOMERS_EMAIL WHERE E_MAIL_RAPPORT_VERSENDEN = 1 AND CUSTOMER_NR = '" & KdNr & "' ORDER BY E_MAIL ASC"
        End If

        FbDaCUST_Zusatz_Emails = New FbDataAdapter(sql, FbCn)
        Try
            FbDaCUST_Zusatz_Emails.Fill(tblCUST_Zusatz_Emails)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads all rows of AC_TIONS into tblMassnahmen through FbDaMassnahmen, which later loaders
    ''' reassign.
    ''' </summary>
    Sub TblMassnahmen_laden()
        tblMassnahmen = New DataTable
        sql = "SELECT * FROM AC_TIONS "
        FbDaMassnahmen = New FbDataAdapter(sql, FbCn)
        Try
            FbDaMassnahmen.Fill(tblMassnahmen)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Note the target: CUST_NOTES rows, newest first, go into tblKundenKonto.
    ''' </summary>
    Sub TblCUST_NOTES_laden()
        tblKundenKonto = New DataTable
        sql = "SELECT * FROM CUST_NOTES ORDER BY ID DESC"
        FbDaCUST_NOTES = New FbDataAdapter(sql, FbCn)
        Try
            FbDaCUST_NOTES.Fill(tblKundenKonto)
        Catch ex As Exception

        End Try
    End Sub

    Sub TblTelefonbuch_laden()
        Tablename = "PHONE_BOOK"
        sql = "SELECT * FROM " & Tablename & " WHERE ACCOUNT_ACTIV = 1 ORDER BY NAME"
        tblTel = New DataTable
        FbDaTelefonbuch = New FbDataAdapter(sql, FbCn)
        Try
            FbDaTelefonbuch.Fill(tblTel)
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Loads active staff sorted by name, prefixes a 0 to every four-character ZIPCODE and writes
    ''' those changes straight back to STAFF.
    ''' </summary>
    Sub TblMitarbeiter_laden()
        Tablename = "STAFF"
        sql = "SELECT * FROM " & Tablename & " WHERE ACCOUNT_ACTIV = 1 ORDER BY NAME ASC"
        tblMA = New DataTable
        FbDaMitarbeiter = New FbDataAdapter(sql, FbCn)
        Try
            FbDaMitarbeiter.Fill(tblMA)
        Catch ex As Exception
        End Try


        ' ------------------------------------------------------------------
        ' führende 0 anstelle von Leerzeichen an PLZ voran stellen
        ' ------------------------------------------------------------------  
        Try
            ' A DBNull ZIPCODE has no Length, so the late-bound call throws, the outer catch stops
            ' the loop and no update is written.
            For r As Integer = 0 To tblMA.Rows.Count - 1
                ' Example: "1067" becomes "01067"; five-character codes are left alone.
                If tblMA.Rows(r)("ZIPCODE").Length = 4 Then
                    tblMA.Rows(r)("ZIPCODE") = "0" & tblMA.Rows(r)("ZIPCODE").ToString
                End If
            Next

            ' A new adapter on the same SELECT lets FbCommandBuilder derive the UPDATE statement;
            ' this needs STAFF to have a primary key, and only modified rows are written.
            FbDa = New FbDataAdapter(sql, FbCn)
            Dim fbcmb As New FbCommandBuilder(FbDa)
            Try
                FbDa.Update(tblMA)
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Staff rows of one mission sorted by name; reassigns the shared FbDa.
    ''' </summary>
    Sub TblMitarbeiter_SE_laden(einsatznummer As String)
        sql = "SELECT * FROM MA_SE WHERE MISSION_NR = '" & einsatznummer & "' ORDER BY NA_ME ASC"
        tblSE_MA = New DataTable
        FbDa = New FbDataAdapter(sql, FbCn)
        Try
            FbDa.Fill(tblSE_MA)
        Catch ex As Exception

        End Try
    End Sub

    Sub TblNOTIZEN_laden()
        Tablename = "NOTICE"
        sql = "SELECT * FROM " & Tablename & " WHERE ACTIVE = 1 ORDER BY DA_TUM DESC"
        tblNOTICE = New DataTable
        FbDaNOTICE = New FbDataAdapter(sql, FbCn)
        Try
            FbDaNOTICE.Fill(tblNOTICE)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' intVersion (read in RegPfadeAuslesen) chooses the text-block set: 2 loads only SEARCH_NAME
    ''' values starting with "SE-", any other value loads all the rest.
    ''' </summary>
    Sub TblTextbausteine_Allgemein_laden()
        ' ----------------------------------------------------
        ' da die Textbausteine aus Protect/Karte entfernt wurden 
        ' werden die Textbausteine der Version 2 geladen
        ' ----------------------------------------------------
        Tablename = "TEXT_BLOCKS"
        ' Example: intVersion 1, the default, loads every block whose search name does not start
        ' with "SE-".
        Select Case intVersion
            Case 2
                sql = "SELECT * FROM " & Tablename & " WHERE SEARCH_NAME LIKE 'SE-%' ORDER BY SEARCH_NAME ASC"
            Case Else
                sql = "SELECT * FROM " & Tablename & " WHERE SEARCH_NAME NOT LIKE 'SE-%' ORDER BY SEARCH_NAME ASC"
        End Select
        tblTextbausteine_Allgemein = New DataTable
        FbDaTextbausteine_Allgemein = New FbDataAdapter(sql, FbCn)
        Try
            FbDaTextbausteine_Allgemein.Fill(tblTextbausteine_Allgemein)
        Catch ex As Exception

        End Try
    End Sub

    Sub TblINPUT_LIEFERANTEN_laden()
        Tablename = "INPUT_LIEFERANTEN"
        sql = "SELECT * FROM " & Tablename & ""
        tblINPUT_LIEFERANTEN = New DataTable
        FbDaINPUT_LIEFERANTEN = New FbDataAdapter(sql, FbCn)
        Try
            FbDaINPUT_LIEFERANTEN.Fill(tblINPUT_LIEFERANTEN)
        Catch ex As Exception

        End Try
    End Sub

    Sub TblStatusmeldungen_laden()
        Tablename = "STATUS_MESSAGES"
        sql = "SELECT * FROM " & Tablename & ""
        tblStatusmeldungen = New DataTable
        FbDaStatusmeldungen = New FbDataAdapter(sql, FbCn)
        Try
            FbDaStatusmeldungen.Fill(tblStatusmeldungen)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads guard-book entries from the given number of days back, leaving out rows with an empty
    ''' DISPONENT and rows whose DISPONENT or TEXT contains strSystemEintrag; newest first.
    ''' </summary>
    Sub TblGuardBook_ab_gestern_laden(anzahl As Integer)
        ' Today is midnight, so anzahl = 1 covers everything from yesterday at 00:00 onwards and
        ' anzahl = 0 only today.
        Dim DateVergleich As Date = Today.AddDays(-(anzahl))
        sql = "SELECT * FROM GUARD_BOOK WHERE " &
            "(PROCESSED_AT >= '" & DateVergleich & "') AND " &
            "(DISPONENT NOT LIKE '%" & strSystemEintrag & "%') AND " &
            "(DISPONENT <> '') AND " &
            "(TEXT NOT LIKE '%" & strSystemEintrag & "%') ORDER BY ID DESC, ZEIT DESC"
        tblGuardBook = New DataTable
        FbDaGuardBook = New FbDataAdapter(sql, FbCn)
        Try
            FbDaGuardBook.Fill(tblGuardBook)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' No date limit; unlike the date-limited variant, DISPONENT is not tested against
    ''' strSystemEintrag, and the TEXT test appears twice.
    ''' </summary>
    Sub TblGuardBook_vollständig_laden()
        sql = "SELECT * FROM GUARD_BOOK WHERE " &
            "(TEXT NOT LIKE '%" & strSystemEintrag & "%') AND " &
            "(DISPONENT <> '') AND " &
        "(TEXT NOT LIKE '%" & strSystemEintrag & "%') ORDER BY ID DESC, ZEIT DESC"
        tblGuardBook = New DataTable
        FbDaGuardBook = New FbDataAdapter(sql, FbCn)
        Try
            FbDaGuardBook.Fill(tblGuardBook)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads active customers either for one workstation value (1 or 2) or for all workstations
    ''' (3), sorted by the own customer number.
    ''' </summary>
    Sub TblKunden_laden(workstationSelected As Integer)
        Tablename = "CUSTOMERS"
        Select Case workstationSelected
            Case 1, 2 ' Karte, Protect
                sql = "SELECT * FROM " & Tablename & " WHERE ACCOUNT_ACTIV = 1 AND WORKING_STATION = " & workstationSelected & " ORDER BY KD_NR_EIGENE ASC"
            Case 3 ' Debug
                sql = "SELECT * FROM " & Tablename & " WHERE ACCOUNT_ACTIV = 1 ORDER BY KD_NR_EIGENE ASC"
            ' Any other value leaves sql unchanged, so the adapter runs whatever statement was
            ' last stored in sql.
            Case Else

        End Select

        tblKunden = New DataTable
        FbDaKunden = New FbDataAdapter(sql, FbCn)
        Try
            FbDaKunden.Fill(tblKunden)
        Catch ex As Exception

        End Try

    End Sub

    Sub TblKundenKontakte_laden()
        Tablename = "CUST_CONTACT_PERSON"
        sql = "SELECT * FROM " & Tablename & " WHERE ACCOUNT_ACTIV = 1 ORDER BY NAME ASC"
        tblKundenKontakte = New DataTable
        FbDaKundenKontakte = New FbDataAdapter(sql, FbCn)
        Try
            FbDaKundenKontakte.Fill(tblKundenKontakte)
        Catch ex As Exception

        End Try
    End Sub

    Sub TblURL_laden()
        Tablename = "URL"
        sql = "SELECT * FROM " & Tablename & " ORDER BY RELEASED_URL"
        tblURL = New DataTable
        FbDaURL = New FbDataAdapter(sql, FbCn)
        Try
            FbDaURL.Fill(tblURL)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs an arbitrary statement on FbCn; errors are shown in a message box instead of being
    ''' thrown, so callers cannot tell success from failure.
    ''' </summary>
    Sub Executenonquery_ausführen(statement As String)
        Fbcmd = New FbCommand(statement, FbCn)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Kills every process whose name exactly equals proc; ProcessName carries no ".exe", so proc
    ''' must not include it. A failed kill, for example access denied or an already exited process,
    ''' is ignored and the loop goes on.
    ''' </summary>
    Sub Prozess_beenden(proc As String)
        Dim processliste() As Process
        processliste = Process.GetProcesses()
        Try
            For Each prozess In processliste
                If prozess.ProcessName.ToString.Trim.Equals(proc) Then
                    Try
                        ' When the name starts with the watcher prefix, the start form's indicator
                        ' is set to red with "nicht gestartet" after each killed instance.
                        prozess.Kill()
                        ' wenn der Prozess Alarmwächter ist, 
                        ' dann blinkt auf FormStart Text und Farbe
                        If proc.ToString.Trim.StartsWith("ESK_Alarmwächter") Then
                            FormStart.LblAlarmwFarbe.Image = My.Resources.BtnRed
                            FormStart.LblAlarmwText.Text = "nicht gestartet"
                        End If

                    Catch ex As Exception

                    End Try
                End If
            Next
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' True if any running process name starts with proc, so "Foo" also matches "FooBar"; the
    ''' comparison is case-sensitive.
    ''' </summary>
    Function Läuft_Prozess_noch(proc As String) As Boolean
        Dim processliste() As Process
        processliste = Process.GetProcesses()
        For Each prozess In processliste
            ' StartsWith uses the current culture, unlike the ordinal Equals used in
            ' Prozess_beenden.
            If prozess.ProcessName.ToString.Trim.StartsWith(proc) Then
                Return True
            End If
        Next
        Return False
    End Function
    ' --------------------------------------
    ' Alle Backupmethoden
    ' -------------------------------------- 
    Function BackUp_CARDAS() As Boolean
        ' ------------------------------------------------------
        ' Ordnungsstruktur siehe Erläuterung am Ende der Funktion
        ' ------------------------------------------------------
        ' Pfad für temportäres Verzeichnis auf USB-Stick für Datensicherung testen 
        If My.Computer.FileSystem.DirectoryExists(strUSBPath & "CARDAS_PROTECT\Temp") = False Then
            ' Creates Temp and TEMP1 under strUSBPath before backing up; if either cannot be
            ' created, End terminates the application at once. The backup goes to Temp and
            ' BackUp_verschieben then copies it to the BACKUP folder.
            Try
                My.Computer.FileSystem.CreateDirectory(strUSBPath & "CARDAS_PROTECT\Temp")

            Catch ex As Exception
                ' nix
                End
            End Try
        End If
        ' zusätzliches verzeichnis, damit nach VellaLor in diesem Verzeichnis ein Programmabbruch nicht so ärgerlich ist.
        If My.Computer.FileSystem.DirectoryExists(strUSBPath & "CARDAS_PROTECT\TEMP1") = False Then
            Try
                My.Computer.FileSystem.CreateDirectory(strUSBPath & "CARDAS_PROTECT\TEMP1")
            Catch ex As Exception
                'nix
                End
            End Try
        End If
        ' Work file path; BackUp_verschieben later copies it into the BACKUP folder and deletes it
        ' from Temp.
        Dim strSicherungsdatei As String = strUSBPath & "CARDAS_PROTECT\Temp\" & "CARDAS_PROTECT.fbk"

        Dim backup As FbBackup = New FbBackup

        ' The second argument is the length value FbBackupFile takes for this file.
        backup.BackupFiles.Add(New FbBackupFile(strSicherungsdatei, 4096))
        backup.Verbose = True
        ' IgnoreLimbo tells the backup service to skip transactions left in limbo instead of
        ' failing on them.
        backup.Options = FbBackupFlags.IgnoreLimbo

        ' The connection string comes from the registry each time; without a stored value it is
        ' Nothing and Execute fails into the catch.
        backup.ConnectionString = FB_Connstring_auslesen()
        ' Stored globally so BackUp_CARDAS_Abschluss can reuse it; it must therefore run after
        ' this method.
        strFbConnStrBackup = backup.ConnectionString
        Try
            backup.Execute()


            ' in CARDAS_Protect/backup kopieren
            BackUp_verschieben(strSicherungsdatei)
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            ' Every failure path returns False; these two message checks only release the backup
            ' object before doing so.
            If ex.Message.ToString.Trim.StartsWith("Der Thread wurde abgebrochen") Then
                backup = Nothing
                Return False
            End If
            If ex.Message.ToString.Trim.StartsWith("cannot open backup file") Then
                backup = Nothing
                Return False
            End If
        End Try
        Return False
        ' -----------------------------------------------------
        '[X]: VellaLor
        '  |
        '  |----[X]: backup
        '  |        |
        '  |        |----> CARDAS_PROTECT.fbk
        '  |
        '  '----[X]: Temp
        '  '        |
        '  '        |----> [WORK]: CARDAS_PROTECT.fbk
        ' -----------------------------------------------------
    End Function


    ''' <summary>
    ''' Final backup into TEMP1 using the connection string saved by BackUp_CARDAS, so it must run
    ''' after that method. On success it passes True to BackUp_verschieben, which ends the
    ''' application.
    ''' </summary>
    Function BackUp_CARDAS_Abschluss() As Boolean
        Dim strSicherungsdatei As String = strUSBPath & "CARDAS_PROTECT\TEMP1\" & "CARDAS_PROTECT.fbk"
        Dim backup As FbBackup = New FbBackup

        backup.BackupFiles.Add(New FbBackupFile(strSicherungsdatei, 4096))
        backup.Verbose = True
        backup.Options = FbBackupFlags.IgnoreLimbo

        ' If BackUp_CARDAS has not run, this is empty and Execute fails, giving False.
        backup.ConnectionString = strFbConnStrBackup
        Try
            backup.Execute()


            ' in CARDAS_Protect/backup kopieren
            BackUp_verschieben(strSicherungsdatei, True)
            Return True
        Catch ex As Exception
            ' nix
        End Try
        Return False

    End Function

    ''' <summary>
    ''' Replaces the backup in the BACKUP folder with the given file, deletes the source and stamps
    ''' the backup's creation time; with blCynetorBeenden True it ends the application afterwards.
    ''' </summary>
    Private Sub BackUp_verschieben(strQuelldatei As String, Optional blCynetorBeenden As Boolean = False)
        Dim BackupFile As String = strUSBPath & "CARDAS_PROTECT\BACKUP\CARDAS_PROTECT.fbk"
        Try
            ' Deleting the old backup first; a missing file throws and is ignored.
            Kill(BackupFile)
        Catch ex As Exception
            ' gewollt
        End Try
        Try
            ' Backup kopieren
            My.Computer.FileSystem.CopyFile(strQuelldatei, BackupFile, True)
            ' nach dem Kopieren aus dem Temp-Verzeichnis löschen
            Kill(strQuelldatei)
            ' neu 11.02.2020
            blCARDAS_gestartet = False
        Catch ex As Exception
            ' nix
        End Try
        ' die letzte Änderung soll zum Backup-Datum im CARDAS_Protect/backup-Verzeichnis passen
        Dim fi As New System.IO.FileInfo(BackupFile)
        ' The string is converted back to a Date, so the stamp has minute precision. This runs
        ' outside a Try: if the copy failed and no backup file exists, the exception goes to the
        ' caller, whose catch then returns False.
        fi.CreationTime = Now.ToString("dd.MM.yyyy HH:mm")
        fi = Nothing
        ' End stops the process immediately without running form closing events.
        If blCynetorBeenden Then
            End
        End If
    End Sub

    ''' <summary>
    ''' Returns the USBFinder's Serialnumber list, or Nothing instead of an empty list when it holds
    ''' no entries.
    ''' </summary>
    Function USB_Sticks_auflisten() As List(Of String)
        ' Auflistung aller USB-Sticks als Laufwerke
        Dim finder As New USBFinder

        If finder.Serialnumber.Count = 0 Then
            Return Nothing
        Else
            Return finder.Serialnumber
        End If

    End Function

    ''' <summary>
    ''' Nach "einrichten" (USBRegistrieren = True, alle Sticks entfernt) wird der nun
    ''' angeschlossene USB-Stick mit seiner PNPDeviceID in CARDAS_REG eingetragen; USBFinder sucht
    ''' später genau diesen. True, wenn ein Stick eingetragen wurde.
    ''' </summary>
    Function USB_Stick_registrieren() As Boolean
        ' Does nothing unless USBRegistrieren was set beforehand.
        If Not USBRegistrieren Then Return False
        Dim lstNeu As New List(Of String)
        Try
            ' WMI query for disk drives on the USB interface; each drive's PNPDeviceID is
            ' collected.
            Dim mos As New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive WHERE InterfaceType='USB'")
            For Each disk As ManagementObject In mos.Get
                lstNeu.Add(disk.Item("PNPDeviceID").ToString.Trim)
            Next
        Catch ex As ManagementException
            MsgBox(ex.Message)
            Return False
        End Try
        ' Exactly one attached USB drive is required: none or two and more return False without
        ' writing anything.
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
        ' Cleared only after a successful insert, so a failed attempt can be repeated.
        USBRegistrieren = False
        Return True
    End Function

    ' ---------------------------------------------------------
    ' Functions to handle autostart applications.
    ' ---------------------------------------------------------
    Function Autostart_setzen(Schlüsselname As String, Schlüsselwert As String) As Boolean
        ' Open the key for write access.
        Dim strSchlüsselname As String = Schlüsselname
        Dim strSchlüsselwert As String = Schlüsselwert
        ' Works on the current user's Run key; an existing value of the same name is left
        ' unchanged and True is still returned. If the key cannot be opened, key is Nothing, the
        ' call below throws and False is returned.
        Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
        Try
            ' A missing value comes back as Nothing, so only then is the value written.
            If key.GetValue(strSchlüsselname) = Nothing Then
                key.SetValue(strSchlüsselname, strSchlüsselwert, RegistryValueKind.String)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Starts the start form executable in the active console session under that session's user
    ''' token, closes the token handle and then ends the current process.
    ''' </summary>
    Sub Neustart()
        Dim hToken As IntPtr = IntPtr.Zero
        Dim sesid As Integer = WindowsApi.WTSGetActiveConsoleSessionId
        ' The returned status is not checked; if no token is obtained, hToken stays IntPtr.Zero
        ' and is passed on as such.
        WindowsApi.WTSQueryUserToken(sesid, hToken)

        Dim pi As WindowsApi.PROCESS_INFORMATION = Nothing
        Dim si As WindowsApi.STARTUPINFOW = Nothing

        ' The structure's own size goes into cb, as the process-creation call expects of this
        ' structure.
        si.cb = CType(Runtime.InteropServices.Marshal.SizeOf(si), UInteger)

        ' The executable path is built from strStammverzeichnis, so RegPfadeAuslesen must have run
        ' first.
        WindowsApi.CreateProcessAsUser(hToken, strStammverzeichnis & "Cynetor Startform.exe", Nothing, IntPtr.Zero, IntPtr.Zero,
                                       False, 0, IntPtr.Zero, Nothing, si, pi)

        ' The handle is closed only when one was obtained.
        If Not hToken = IntPtr.Zero Then
            WindowsApi.CloseHandle(hToken)
        End If
        Try
            End ' oder ein Close des jeweiligen Propgramms.
        Catch ex As Exception
            ' nix
        End Try
    End Sub

    ''' <summary>
    ''' Extracts the customer list between "(Kunden:" and the next ")". Example: "Alarm (Kunden: 12,
    ''' 34) Nord-Ost" gives Teiltext_1 "(Kunden: 12, 34) Nord-Ost", strOrt ") Nord-Ost", and the
    ''' result "12, 34". A missing marker or a missing ")" makes Substring(-1) throw and the result
    ''' is String.Empty.
    ''' </summary>
    Function Kundenliste_auslesen(text As String) As String
        Dim test As String = text
        Try
            ' Starts at the marker, so text before it is discarded.
            Dim Teiltext_1 As String = test.Substring((test.IndexOf("(Kunden:")))
            ' 01.10.2019: Ort kann auch mehrteilig sein (wie z.B. Dresden-Pieschen!
            ' dann ging das heraus schneiden nicht mehr richtig !!!!!
            Dim strOrt As String = Teiltext_1.Substring(Teiltext_1.IndexOf(")"))
            ' Removing everything from the first ")" onwards keeps the list intact even when the
            ' place name contains hyphens or spaces.
            Dim test2 As String = Teiltext_1.Replace(strOrt, "")
            ' Removes the marker, leaving only the list plus leading space, which Trim drops.
            test2 = test2.Replace("(Kunden:", "")
            Return test2.Trim

        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Deletes the named value from the current user's Run key if present; True also when it was
    ''' absent, False if the key cannot be opened or the delete fails.
    ''' </summary>
    Function Autostart_löschen(Schlüsselname As String) As Boolean
        Dim strSchlüsselname As String = Schlüsselname
        Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
        Try
            If Not key.GetValue(strSchlüsselname) = Nothing Then
                key.DeleteValue(strSchlüsselname)
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ' ----------------------------------------------------
    ' Enum Declare
    '------------------------------------------------------
    Enum MSApplications
        ''' <summary>
        ''' With no explicit values, WORD is 0, ACCESS 1 and EXCEL 2.
        ''' </summary>
        WORD
        ACCESS
        EXCEL
    End Enum
    ''' <summary>
    ''' Checks HKEY_CLASSES_ROOT for the application's ProgID key; its existence alone counts as
    ''' installed, and no version is examined.
    ''' </summary>
    Function IsInstalled(ByVal App As MSApplications) As Boolean
        ' This function searches in the registry for the app type and version
        ' App is an integer with the values 0,1 and 2 for Word, Access and Excel
        ' The Function returns True if the APPlication is installed and False id it is not.

        ' This is the parent key that holds all key names in a string
        Dim parent As String = ""

        ' Function needs the respective Key Value to search in the registry
        Select Case App
            Case MSApplications.ACCESS
                parent = "Access.Application"
            Case MSApplications.EXCEL
                parent = "Excel.Application"
            Case MSApplications.WORD
                parent = "Word.Application"
        End Select

        ' Search registry if that app is installed
        Dim objRootKey As RegistryKey = Registry.ClassesRoot
        ' OpenSubKey returns Nothing when the ProgID is not registered, which is what the test
        ' below relies on.
        Dim objAppKey As RegistryKey = objRootKey.OpenSubKey(parent)

        ' If the Return VALUE is NOTHING the application is not installed - return FALSE
        If (objAppKey Is Nothing) Then
            Return False
            ' Else the application is installed - return TRUE
        Else
            Return True
        End If

    End Function
    ' ----------------------------------------------------
    ' Bau der grauen Textbox Pflichteingabe
    ' ----------------------------------------------------
    Sub Textboxes_Pflichteingabe_einrichten(sender As TextBox)
        ' Wires the placeholder behaviour: on focus the placeholder text strPflichteingabeDefault
        ' is cleared, on leaving an empty box gets it back in grey. The caller must put the
        ' placeholder into the box initially, since only LostFocus sets it.
        AddHandler sender.GotFocus, AddressOf Textbox_Pflichteingabe_On_Gotfocus
        AddHandler sender.LostFocus, AddressOf Textbox_Pflichteingabe_On_Lostfocus
    End Sub

    ''' <summary>
    ''' Late-bound handler; only the exact trimmed placeholder text is cleared, anything else just
    ''' switches to black text.
    ''' </summary>
    Sub Textbox_Pflichteingabe_On_Gotfocus(sender As System.Object, e As System.EventArgs)
        With sender
            ' Equals is ordinal, so a placeholder typed in a different case stays in the box.
            If .text.ToString.Trim.Equals(strPflichteingabeDefault) Then
                .Text = ""
                .ForeColor = Color.Black
                .refresh
            Else
                If .text.length > 0 And Not .text.ToString.Trim.Equals(strPflichteingabeDefault) Then
                    .ForeColor = Color.Black
                    .refresh
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' An empty box gets the placeholder in grey; any other content is trimmed and stripped of the
    ''' placeholder text and shown in black.
    ''' </summary>
    Sub Textbox_Pflichteingabe_On_Lostfocus(sender As System.Object, e As System.EventArgs)
        With sender
            ' Only a truly empty box counts; whitespace alone takes the other branch and is
            ' trimmed to "", without the placeholder being restored.
            If .text.length = 0 Then
                .Text = strPflichteingabeDefault
                .ForeColor = Color.FromArgb(117, 117, 116)
                .refresh
            Else
                ' Replace removes every occurrence of the placeholder, so user text "x" plus
                ' placeholder becomes "x".
                .Text = sender.Text.ToString.Trim.Replace(strPflichteingabeDefault, "")
                .ForeColor = Color.Black
                .refresh
            End If
        End With

    End Sub

    ''' <summary>
    ''' Creates a new browser form in the global frmWebbrowser and shows it modally, so the calling
    ''' thread stays here until that form is closed.
    ''' </summary>
    Sub Webbrowser_thread()
        frmWebbrowser = New FormWebbrowser
        frmWebbrowser.ShowDialog()
    End Sub

    Function To_Do_Liste_Links_laden() As DataTable
        ' Today formatted and parsed back, giving today's date at midnight for the SQL comparison.
        Dim NowDate As Date = CDate(Format(Today, "dd.MM.yyyy"))
        ' Active appointments due now or later today: those dated today, all with period 1 or 3,
        ' and period 2 only when dated today, each either without a time or with TO_DO_TIME at or
        ' after the current minute, ordered by time.
        sql = "SELECT ID,TO_DO_TIME,TO_DO_DATE,TO_DO_WHAT,TO_DO_PERIOD,ACTIV,KIND_OF" & _
            " FROM APPOINTMENTS" & _
            " WHERE ACTIV = 1 AND ((TO_DO_DATE = '" & NowDate & "') OR (TO_DO_PERIOD = 1 )" & _
            " OR (TO_DO_PERIOD = 2  AND TO_DO_DATE = '" & NowDate & "') OR (TO_DO_PERIOD = 3))" & _
            " AND ((TO_DO_TIME >= '" & Aktuelle_Zeit_aus_Now_auslesen() & "') OR (TO_DO_TIME IS NULL)) ORDER BY TO_DO_TIME ASC"
        'ermitteln
        tblTempToDoListeLinks = New DataTable
        FbDa = New FbDataAdapter(sql, FbCn)
        Try
            FbDa.Fill(tblTempToDoListeLinks)
        Catch ex As Exception
            Return Nothing
        End Try

        ' Only with results is lstCheckedItems rebuilt from the IDs; an empty result returns
        ' Nothing and leaves the previous list untouched.
        If tblTempToDoListeLinks.Rows.Count > 0 Then
            lstCheckedItems = New List(Of Integer)
            For i = 0 To tblTempToDoListeLinks.Rows.Count - 1
                ' Column 0 is ID, the first column in the SELECT; its value is converted to
                ' Integer when added.
                lstCheckedItems.Add(tblTempToDoListeLinks.Rows(i)(0))
            Next
            Return tblTempToDoListeLinks
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Maps today to a German weekday name independent of the current culture, stores it in
    ''' strWochentagHeute and loads the active daily tasks for that day; Nothing on query failure.
    ''' </summary>
    Function To_Do_Liste_Rechts_laden() As DataTable
        strWochentagHeute = ""
        Select Case Today.DayOfWeek
            Case DayOfWeek.Monday
                strWochentagHeute = "Montag"
            Case DayOfWeek.Tuesday
                strWochentagHeute = "Dienstag"
            Case DayOfWeek.Wednesday
                strWochentagHeute = "Mittwoch"
            Case DayOfWeek.Thursday
                strWochentagHeute = "Donnerstag"
            Case DayOfWeek.Friday
                strWochentagHeute = "Freitag"
            Case DayOfWeek.Saturday
                strWochentagHeute = "Samstag"
            Case DayOfWeek.Sunday
                strWochentagHeute = "Sonntag"
        End Select
        ' DAY_OF_WEEK must hold the German names exactly as mapped above.
        sql = "SELECT ID,TO_DO_WHAT,DAY_OF_WEEK" & _
            " FROM APPOINTM_DAILY" & _
            " WHERE ACTIV = 1 AND DAY_OF_WEEK = '" & strWochentagHeute.ToString.Trim & "'"
        'ermitteln
        tblTempToDoListeRechts = New DataTable
        FbDa = New FbDataAdapter(sql, FbCn)
        Try
            FbDa.Fill(tblTempToDoListeRechts)
            Return tblTempToDoListeRechts
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same mapping as in To_Do_Liste_Rechts_laden, setting only the global strWochentagHeute.
    ''' </summary>
    Sub Wochentag_Heute_ermitteln()
        strWochentagHeute = ""
        Dim abc As Date = Today
        Try
            Select Case abc.DayOfWeek
                Case DayOfWeek.Monday
                    strWochentagHeute = "Montag"
                Case DayOfWeek.Tuesday
                    strWochentagHeute = "Dienstag"
                Case DayOfWeek.Wednesday
                    strWochentagHeute = "Mittwoch"
                Case DayOfWeek.Thursday
                    strWochentagHeute = "Donnerstag"
                Case DayOfWeek.Friday
                    strWochentagHeute = "Freitag"
                Case DayOfWeek.Saturday
                    strWochentagHeute = "Samstag"
                Case DayOfWeek.Sunday
                    strWochentagHeute = "Sonntag"
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the current time truncated to the minute as a Date whose date part is the default
    ''' date, for example 09:05:42 becomes "09:05:00". Concatenated into SQL such a time-only Date
    ''' prints as the time alone.
    ''' </summary>
    Function Aktuelle_Zeit_aus_Now_auslesen() As Date
        Dim strStunde As String
        Dim strMinute As String

        Dim aktuellezeitfeststellen As Date = Now
        Dim aktuelleStunde As Integer = aktuellezeitfeststellen.Hour
        Select Case aktuelleStunde
            Case Is < 10
                strStunde = "0" & aktuellezeitfeststellen.Hour
            Case Else
                strStunde = aktuellezeitfeststellen.Hour
        End Select
        Dim aktuelleMinute As Integer = aktuellezeitfeststellen.Minute
        Select Case aktuelleMinute
            Case Is < 10
                strMinute = "0" & aktuellezeitfeststellen.Minute
            Case Else
                strMinute = aktuellezeitfeststellen.Minute
        End Select

        ' CDate parses the text with the current culture; the zero-padding gives a fixed two-digit
        ' format.
        Dim result As Date = CDate(strStunde & ":" & strMinute & ":00")

        Return result
    End Function

    Public Function IsValidEmail(ByVal strIn As String) As Boolean
        ' Return true if strIn is in valid e-mail format.
        Return Regex.IsMatch(strIn,
              "^([\w-\.]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([\w-]+\.)+))([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$")
    End Function

    ''' <summary>
    ''' Adds the row and pushes the table to the database through the shared FbDa, so FbDa must
    ''' still hold the SELECT the table was filled from; whatever query last assigned FbDa decides
    ''' where the row goes.
    ''' </summary>
    Sub Datatable_aktualisieren(tbl As DataTable, row As DataRow)
        ' row anfügen
        tbl.Rows.Add(row)
        ' FBDa legt den Verbindungsstring bei der Datenbank fest
        ' fb-Datenbankupdate durchführen
        Dim fbcmb As New FbCommandBuilder(FbDa)
        Try
            ' A failed update is swallowed and the row stays in the table in the Added state.
            FbDa.Update(tbl)
        Catch ex As Exception
            'nix
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a MISSION row. CUSTOMER_NR, Absender, Empfänger, Übertragungsweg, txt and Disponent
    ''' are placed into the SQL without added quotes, so callers must pass them as ready-made SQL
    ''' literals; the latest mission leader, if one exists, replaces Disponent.
    ''' </summary>
    Sub Einsatz_Neuer_Datensatz(CUSTOMER_NR As String, zeitDate As String, zeitTime As String, Absender As String,
                                Empfänger As String, Übertragungsweg As String, txt As String, Disponent As String, einsatznummer As Integer)
        Dim dispo = Disponent
        tblSE_Einsatzleiter = New DataTable

        ' Picks the mission's leader row with the highest ID.
        sql = "SELECT * " &
              "FROM EINSATZLEITER WHERE MISSION_NR = '" & einsatznummer & "' AND ID = (SELECT MAX(ID) FROM EINSATZLEITER WHERE MISSION_NR = '" & einsatznummer & "') "
        FbDa = New FbDataAdapter(sql, FbCn)
        Try
            FbDa.Fill(tblSE_Einsatzleiter)
        Catch ex As Exception

        End Try
        Dim Datum As Date
        ' With a leader found, dispo becomes that name wrapped in quotes; otherwise the caller's
        ' Disponent text is used unchanged.
        If tblSE_Einsatzleiter.Rows.Count > 0 Then
            Try
                dispo = ("'" & tblSE_Einsatzleiter.Rows(0)("NA_ME").ToString & "'")
            Catch

            End Try
        End If
        ' The formatted string is converted back to a Date, dropping the seconds; its text form
        ' then goes into PROCESSED_AT.
        Datum = Now.ToString("dd.MM.yyyy HH:mm")

        ' einsatznummer, the dates and the logged-in user are quoted here; the other values arrive
        ' already formatted by the caller.
        sql = "INSERT INTO MISSION (CUSTOMER_NR,MISSION_NR,INPUT_DATE,INPUT_TIME,SENDER,RECEPIENT,SEND_WAY,INPUT_TXT,DISPONENT,PROCESSED_BY,PROCESSED_AT) " &
            "VALUES (" & vbNewLine &
            CUSTOMER_NR & "," &
            "'" & einsatznummer & "'," &
            "'" & zeitDate & "'," &
            "'" & zeitTime & "'," &
            "" & Absender & "," &
            "" & Empfänger & "," &
            "" & Übertragungsweg & "," &
            "" & txt & "," &
            "" & dispo & "," &
            "'" & strAngemeldeterNutzer & "'," &
            "'" & Datum & "')"
        Fbcmd = New FbCommand(sql, FbCn)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Endless connection watchdog: it probes the database, jumps straight back to the start after
    ''' every success and never returns on its own, so calling it blocks the calling thread
    ''' permanently.
    ''' </summary>
    Sub DB_Conn_Überwachen()
Trystart:
        ' Connection-Check
        Try
            ' Versuch eine Zeichenkette aus der Datenbank einzulesen
            sql = "SELECT * FROM CUSTOMERS"
            Fbcmd = New FbCommand(sql, FbCn)
            Try
                ' Executing a SELECT as a non-query only serves as a probe; the result is
                ' discarded.
                Fbcmd.ExecuteNonQuery()
                ' das funktioniert! Db-Zugriff noch vorhanden
            Catch ex As Exception
                ' es ist ein Fehler geworfen worden
                ' Datenbankzugriff verweigert
                For i = 0 To 9 Step 1
                    ' Up to ten reconnect attempts one second apart; the first success jumps back
                    ' to the probe.
                    If FB_Conn_herstellen() = True Then
                        ' erneut versuchen ob die Verbindung wieder da ist
                        GoTo Trystart
                    End If
                    ' Roughly ten seconds of waiting in total before the user is asked.
                    Thread.Sleep(1000)
                Next
                ' Lets pending window messages run before the message box appears.
                Application.DoEvents() ' zur Aktualisierung
                If MessageBox.Show("Die Verbindung zur Datenbank konnte trotz mehrerer Versuche nicht wieder hergestellt werden" &
                                vbNewLine & vbNewLine &
                                "Soll VellaLor jetzt heruntergefahren werden?",
                                "VellaLor muss neu gestartet werden...",
                                MessageBoxButtons.YesNo,
                                MessageBoxIcon.Warning,
                                MessageBoxDefaultButton.Button1,
                                MessageBoxOptions.DefaultDesktopOnly,
                                False) = vbYes Then
                    ' VellaLor beenden
                    Dim strLogout As String = "UPDATE LOG_IN SET LOGOUT = '" & Now() & "'" & " WHERE (US_ER = '" & strAngemeldeterNutzer & "') AND (LOGOUT IS NULL)"
                    ' Because the database is unreachable, the logout statement is appended to the
                    ' text file for later replay instead of being executed.
                    Textdatei_schreiben(strLogout)
                    ' Answering No skips this and the loop starts probing again at once.
                    Application.Restart()
                End If
            End Try
        Catch ex As FbException

        End Try
        ' Reached after a successful probe or an FbException; the check repeats without any pause.
        GoTo Trystart
    End Sub

    ''' <summary>
    ''' Appends one line to Nachspeicherung.txt in the install root, creating the file first if
    ''' needed; Textdatei_lesen reads these lines back.
    ''' </summary>
    Sub Textdatei_schreiben(text As String)
        '################################
        ' Datei auflisten
        Dim strDateiname As String = "Nachspeicherung.txt"


        Dim dateipfad As String = strStammverzeichnis & strDateiname

        Dim fi As New FileInfo(dateipfad)
        ' A new file is created outside any Try, so errors there reach the caller; the append
        ' branch swallows them.
        If fi.Exists = False Then
            ' Datei anlegen
            Using fs As FileStream = fi.Open(FileMode.OpenOrCreate,
                                        FileAccess.Write)
                Using sw As StreamWriter = New StreamWriter(fs)
                    sw.WriteLine(text)
                    sw.Flush()
                End Using
            End Using
        Else
            ' Append mode adds the line at the end of the existing content.
            Try
                Using fs As FileStream = fi.Open(FileMode.Append,
                FileAccess.Write)
                    Using sw As StreamWriter = New StreamWriter(fs)
                        sw.WriteLine(text)

                        sw.Flush()
                    End Using
                End Using

            Catch ex As Exception

            End Try
        End If
        '# Ende
        '########################################
    End Sub

    ''' <summary>
    ''' Returns every line of Nachspeicherung.txt in order; an empty file gives an empty list, a
    ''' missing or unreadable one gives Nothing.
    ''' </summary>
    Function Textdatei_lesen() As List(Of String)
        Dim strDateiname As String = "Nachspeicherung.txt"


        Dim dateipfad As String = strStammverzeichnis & strDateiname
        Dim drive As New IO.FileInfo(dateipfad)
        Dim line As String
        Dim lst As New List(Of String)
        Try
            ' FileMode.Open throws for a missing file, which leads to Nothing.
            Using fs As IO.FileStream = drive.Open(FileMode.Open,
                                                   FileAccess.Read)
                Dim sr As IO.StreamReader = New StreamReader(fs)

                line = sr.ReadLine
                Do While Not line Is Nothing
                    lst.Add(line)
                    line = sr.ReadLine
                Loop
                sr.Close()
            End Using
        Catch ex As Exception
            ' Nothing rather than an empty list signals that the file could not be read.
            Return Nothing
        End Try
        Return lst
    End Function

    ''' <summary>
    ''' Clips the given control to a rectangle with rounded corners by setting its Region; was is
    ''' late-bound and must expose a Region property.
    ''' </summary>
    Sub Abrunden(was As Object, x As Integer, y As Integer, width As Integer, height As Integer, radius As Integer)
        Dim GraphicsPath As New System.Drawing.Drawing2D.GraphicsPath
        GraphicsPath.AddLine(x + radius, y, x + width - radius, y)
        ' Each arc's bounding box is radius by radius, so the corner bends with half that radius;
        ' the path joins line ends and arcs with straight segments.
        GraphicsPath.AddArc(x + width - radius, y, radius, radius, 270.0F, 90.0F)
        GraphicsPath.AddLine(x + width, y + radius, x + width, y + height - radius)
        GraphicsPath.AddArc(x + width - radius, y + height - radius, radius, radius, 0.0F, 90.0F)
        GraphicsPath.AddLine(x + width - radius, y + height, x + radius, y + height)
        GraphicsPath.AddArc(x, y + height - radius, radius, radius, 90.0F, 90.0F)
        GraphicsPath.AddLine(x, y + height - radius, x, y + radius)
        GraphicsPath.AddArc(x, y, radius, radius, 180.0F, 90.0F)
        GraphicsPath.CloseFigure()
        ' The region is built from the path, which is then disposed.
        was.region = New Region(GraphicsPath)
        GraphicsPath.Dispose()
    End Sub

    ''' <summary>
    ''' Resets the global mission fields to "" before a new mission is entered.
    ''' </summary>
    Sub Einsatzvariablen_zurücksetzen()
        strTxtAlarmzeit = ""
        strEinsatzbeginn = ""
        strEinsatzende = ""
        strEinsatzleiter = ""
        strStichwort = ""
        strObjekt = ""
        strStrasse = ""
        strOrt = ""
    End Sub
    ' ---------------------------------------------------------
    ' Prüfen, ob PLZ in DB enthalten sind
    ' ---------------------------------------------------------
    Sub Laden_PLZ()
        ' ExecuteScalar on this SELECT returns the first column of the first row or Nothing for an
        ' empty table; Nothing converts to 0 and triggers migration. A missing table throws and
        ' nothing happens.
        sql = "SELECT * FROM Postleitzahlen"
        Fbcmd = New FbCommand(sql, FbCn)
        Try
            Dim PLZ As Integer = 0
            ' Any first-row value of 0 also counts as empty.
            PLZ = Fbcmd.ExecuteScalar
            If PLZ = 0 Then
                ' PlZ in DB migrieren
                PLZ_migrieren(True)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Compares the row count of Postleitzahlen with intAnzahlPLZ_in_DB: 0 offers migration, an
    ''' equal count does nothing, any other count offers to replace the list. A failed count, for
    ''' example with no table, offers to create the table and migrate.
    ''' </summary>
    Sub PLZ_auf_Vollständigkeit_prüfen()
        Dim strResult As DialogResult
        ' SQL-Anweisung
        sql = "SELECT COUNT(ID) FROM Postleitzahlen"
        ' neue Abfrage
        Fbcmd = New FbCommand(sql, FbCn)
        Dim PLZ As Integer
        Try
            'Anzahl PLZ ermitteln
            PLZ = Fbcmd.ExecuteScalar()
            ' Integer conversion of the COUNT result.
            Select Case PLZ
                Case 0
                    strResult = MessageBox.Show("Sollen die amtlichen Postleitzahlen in die Datenbank migriert werden?" & vbNewLine &
                vbNewLine &
                "Vorgang ist einmalig und wird dringend empfohlen",
                    "Postleitzahlen migrieren",
                    MessageBoxButtons.YesNo)
                    If strResult = DialogResult.Yes Then
                        PLZ_migrieren(True)
                    End If
                ' A Case with a variable: matching the expected number means the list is complete.
                Case intAnzahlPLZ_in_DB
                    ' nix
                    Exit Sub
                ' Any other non-zero count, higher or lower, is treated as an outdated list.
                Case Else
                    ' aktuellere Version vorhanden
                    strResult = MessageBox.Show("Es steht eine überarbeitete Liste der bundesweiten Postleitzahlen zur Verfügung" &
                                                vbNewLine &
                                                vbNewLine &
                                                "Soll ich diese jetzt einlesen?",
                                                "Verbesserte Liste der Postleitzahlen",
                                                MessageBoxButtons.YesNo,
                                                MessageBoxIcon.Question,
                                                MessageBoxDefaultButton.Button1,
                                                MessageBoxOptions.DefaultDesktopOnly,
                                                False)
                    If strResult = DialogResult.No Then
                        Exit Sub
                    Else
                        ' Tabelle leeren
                        sql = "DELETE FROM Postleitzahlen"
                        ' The table is emptied first so the fresh import does not add to the old
                        ' rows.
                        Fbcmd = New FbCommand(sql, FbCn)
                        Try
                            Fbcmd.ExecuteNonQuery()
                        Catch ex As Exception

                        End Try
                        ' The passed False value differs from the other calls; all rows are
                        ' imported again.
                        PLZ_migrieren(False)
                    End If

            End Select

        Catch ex As Exception
            ' Reached when counting fails, which happens when the table does not exist.
            strResult = MessageBox.Show("Sollen die amtlichen Postleitzahlen in die Datenbank migriert werden?" & vbNewLine &
                vbNewLine &
                "Vorgang ist einmalig und wird dringend empfohlen",
                    "Postleitzahlen migrieren",
                    MessageBoxButtons.YesNo)
            If strResult = DialogResult.Yes Then
                ' The table is created before migrating because the count failed.
                FbCreate_Table_PLZ()
                PLZ_migrieren(True)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Drops and recreates Postleitzahlen with ID, PLZ and Ort columns, then calls the generator
    ''' and trigger helpers and sets the generator start value; always returns True, whatever fails
    ''' along the way.
    ''' </summary>
    Function FbCreate_Table_PLZ() As Boolean
        ' Anlegen der Tabelle Postleitzahlen
        Dim Tablename As Object = "Postleitzahlen"
        col1 = "PLZ" 'PLZ
        col2 = "Ort"

        ' Fbcmd is reused for both statements below.
        Fbcmd = New FbCommand
        With Fbcmd
            .Connection = FbCn
            ' Statement zum Löschen der Tabelle 
            .CommandText = "DROP TABLE " & Tablename & ""
            ' Dropping a table that does not exist throws, which is caught so creation can
            ' proceed.
            Try
                .ExecuteNonQuery()
            Catch ex As Exception
                ' Exeption wird bei nicht vorhandener Tabelle geworfen
            End Try
            ' Statement zum Anlegen einer Tabelle 
            sb = New StringBuilder()
            ' Builds the CREATE statement in the shared sb, using col1 and col2, which are
            ' module-wide and overwritten here.
            sb.Append("CREATE TABLE " & Tablename & " (")
            ' begin Felder anlegen
            ' ID 
            sb.Append("ID BIGINT NOT NULL , ")
            'PLZ
            sb.Append(col1 & " VARCHAR(5), ")
            'Ort
            sb.Append(col2 & " BLOB SUB_TYPE TEXT, ")

            ' ende Felder anlegen
            sb.Append("PRIMARY KEY (ID))")

            ' Tabelle anlegen
            .CommandText = sb.ToString()
            Try
                .ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End With
        ' --------------------------------------
        ' Generator einer tabelle ID bei Bedarf immer neu anlegen 
        ' --------------------------------------
        Generator_erstellen(Tablename)
        ' Generator and trigger helpers receive the same table name.
        FbCREATE_Trigger(Tablename)
        ' For the freshly created empty table this yields 1.
        Dim startWert As Integer = Generator_Startwert_feststellen(Tablename)
        Generator_Startwert_Setzen(Tablename, startWert)
        Return True
    End Function

    ''' <summary>
    ''' Returns 1 for a missing or empty table, otherwise the highest ID plus one; for example a
    ''' maximum of 41 gives 42.
    ''' </summary>
    Function Generator_Startwert_feststellen(Tabellenname As String) As Integer
        Dim Result As Integer = 1
        Dim tblGeneratorstart As New DataTable

        ' vbNullString is Nothing, so the table is loaded completely without ORDER BY just to
        ' learn whether it has rows.
        tblGeneratorstart = FbTable_Fill_mit_Sortierung(Tabellenname, vbNullString)
        If tblGeneratorstart Is Nothing Then
            ' ohne tiefer einzufallen gleich verabschieden ...
            Return Result
        End If

        ' -----------------------------------------------------
        ' Wenn die tblgeneratorstart 0 Rows hat, dann gleich verabschieden
        ' -----------------------------------------------------
        If tblGeneratorstart.Rows.Count = 0 Then
            ' An empty table starts at 1.
            Result = 1
            tblGeneratorstart = Nothing
        Else
            ' Fbcmd is reassigned for the MAX(ID) query.
            Fbcmd = New FbCommand
            With Fbcmd
                .Connection = FbCn
                ' die größte ID in der Tabelle ermitteln und 1 addieren
                .CommandText = "SELECT ID FROM " & Tabellenname & " WHERE ID = (SELECT MAX(ID) FROM " & Tabellenname & ")"
                Try
                    Result = .ExecuteScalar
                    ' If the scalar query throws an FbException, Result keeps 1.
                    Result = Result + 1
                Catch ex As FbException
                    ' Exeption wird bei nicht vorhandener Tabelle geworfen
                End Try
            End With
        End If
        Return Result

    End Function

    ''' <summary>
    ''' Loads a whole table, sorted ascending by order when given, into a DataTable named after the
    ''' table; Nothing on failure.
    ''' </summary>
    Function FbTable_Fill_mit_Sortierung(Tablename As String, order As String) As DataTable
        ' The shared sql is saved so it can be restored after this query.
        Dim sql_backup As String = sql
        If Not order Is Nothing Then
            sql = "SELECT * FROM " & Tablename & " ORDER BY " & order & " ASC "
        Else
            sql = "SELECT * FROM " & Tablename & ""
        End If
        Dim tbl As New DataTable(Tablename)
        FbDa = New FbDataAdapter(sql, FbCn)
        Try
            FbDa.Fill(tbl)
            ' Restored only on success; after a failure sql keeps this method's statement.
            sql = sql_backup
            Return tbl
        Catch ex As Exception
            ' Nothing signals failure to callers such as Generator_Startwert_feststellen.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Imports postal codes from a separate database file into Postleitzahlen: it downloads the
    ''' file if absent, reads every row over a second connection and inserts them one by one with a
    ''' progress bar. The first failed insert stops the loop and keeps the downloaded file.
    ''' </summary>
    Sub PLZ_migrieren(blMeldungZeigen As Boolean)
        Dim blRes As Boolean = True
        Dim StartupPath As String = strStammverzeichnis
        'Meldung
        FrmPLZ_Migrieren.Show()
        FrmPLZ_Migrieren.Refresh()
        ' TopMost keeps the progress form above the caller's windows during the import.
        FrmPLZ_Migrieren.TopMost = True

        ' An existing downloaded file is reused without another download.
        If My.Computer.FileSystem.FileExists(StartupPath & "ResourcesPLZ\PLZ.FDB") Then
        Else
            ' --------------------------------------------------
            ' Passwort und user ermitteln
            ' --------------------------------------------------
            If strFtpUser = "" Then
                ' Credentials are fetched only when none have been read yet in this session.
                Sftp_pw_und_user_einlesen()
            End If
            ' --------------------------------------------------
            ' Prüfen ob Ordner Resources vorhanden ist
            ' --------------------------------------------------
            If My.Computer.FileSystem.DirectoryExists(StartupPath & "ResourcesPLZ") = False Then
                My.Computer.FileSystem.CreateDirectory(StartupPath & "ResourcesPLZ")
            End If

            ' Downloads from the configured SFTP host with the credentials read above; the call's
            ' result is not used.
            Dim sftpDownload As New Sftp_Download_File(sftp_host1und1, strFtpUser, strFtpPassword, 22)
            sftpDownload.DownloadFile("/resources/DB_PLZ/PLZ.FDB", StartupPath & "ResourcesPLZ\PLZ.FDB")
            ' --------------------------------------------------
            ' Fehlerbehandlung
            ' --------------------------------------------------
            If Not My.Computer.FileSystem.FileExists(StartupPath & "ResourcesPLZ\PLZ.FDB") Then
                ' Success is judged by the file's presence after the download; without it the
                ' method ends with the progress form still open.
                MsgBox("Die Datei 'Postleitzahlen' konnte nicht gefunden werden")
                Exit Sub
            End If

        End If
        Dim PLZ As New DataTable
        Dim cn As FirebirdSql.Data.FirebirdClient.FbConnection
        Dim Ocn As FirebirdSql.Data.FirebirdClient.FbConnection = Nothing
        ' A separate connection to the local database file, independent of FbCn.
        Dim cnsb As FirebirdSql.Data.FirebirdClient.FbConnectionStringBuilder = New FirebirdSql.Data.FirebirdClient.FbConnectionStringBuilder
        With cnsb
            ' Datenbank
            .Database = Serverpfad(StartupPath & "ResourcesPLZ\PLZ.FDB")
            ' FB Lokales System
            .DataSource = "localhost"
            ' Fixed server credentials are used for this local file.
            .UserID = "SYSDBA"
            ' Password für aktuelle Installation
            .Password = "masterkey"
        End With

        cn = New FirebirdSql.Data.FirebirdClient.FbConnection(cnsb.ConnectionString)
        ' A new connection is always closed, so Open runs every time; it is not in a Try, so an
        ' open failure reaches the caller.
        If cn.State = ConnectionState.Closed Then
            ' Verbindung herstellen
            cn.Open()
        End If

        ' The source table must have PLZ and Ort at column indexes 1 and 2, as read below.
        sql = "SELECT * FROM Postleitzahlen"
        FbDa = New FbDataAdapter(sql, cn)

        Try
            FbDa.Fill(PLZ)
            cn.Close()
            cn.Dispose()
        Catch ex As Exception

        End Try

        If PLZ Is Nothing Then
            Exit Sub
        End If

        ' An empty or failed read leaves zero rows and the method exits here.
        If PLZ.Rows.Count = 0 Then
            Exit Sub
        Else

            Fbcmd = New FbCommand()
            With Fbcmd
                .Connection = FbCn

                ' vermeiden das der Progress mehr als 100% anzeigt
                FrmPLZ_Migrieren.Label1.Refresh()
                FrmPLZ_Migrieren.Pgbar.Value = 0
                ' Maximum equals the row count, so one PerformStep per row reaches exactly 100
                ' percent.
                FrmPLZ_Migrieren.Pgbar.Maximum = PLZ.Rows.Count
                FrmPLZ_Migrieren.Pgbar.Step = 1
                ' ---------

                For i = 0 To PLZ.Rows.Count - 1
                    Try
                        ' Counts from 0, so the last row shows "n-1 von n".
                        FrmPLZ_Migrieren.Label2.Text = "Datensatz " & i & " von " & PLZ.Rows.Count & " migriert"
                        FrmPLZ_Migrieren.Label2.Refresh()
                        FrmPLZ_Migrieren.Pgbar.PerformStep()
                        FrmPLZ_Migrieren.Pgbar.Refresh()
                    Catch ex As Exception
                        ' nix
                    End Try

                    .CommandText = "INSERT INTO Postleitzahlen (PLZ,Ort) VALUES (@PLZ,@Ort)"
                    .Parameters.Clear()
                    ' Columns are read by position and inserted as text parameters.
                    .Parameters.AddWithValue("@PLZ", PLZ.Rows(i)(1).ToString)
                    .Parameters.AddWithValue("@Ort", PLZ.Rows(i)(2).ToString)
                    Try
                        .ExecuteNonQuery()
                    Catch ex As Exception
                        ' The failure flag keeps the source database file from being deleted
                        ' below.
                        blRes = False
                        Exit For
                    End Try
                Next

            End With
            PLZ = Nothing

            ' Dispose closes the progress form that was shown at the start.
            FrmPLZ_Migrieren.Dispose()

            ' Only after a complete import is the downloaded database and its folder under
            ' Application.StartupPath deleted.
            If blRes Then
                ' erfolgreich migriert: Verzeichnis mit Datenbank löschen

                If My.Computer.FileSystem.FileExists(Application.StartupPath & "\ResourcesPLZ\PLZ.FDB") Then
                    Try
                        Kill(Application.StartupPath & "\ResourcesPLZ\PLZ.FDB")
                        My.Computer.FileSystem.DeleteDirectory(Application.StartupPath & "\ResourcesPLZ", FileIO.DeleteDirectoryOption.DeleteAllContents)
                    Catch ex As Exception

                    End Try
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Splits the server's credential reply into strFtpUser and strFtpPassword; a Nothing or empty
    ''' reply leaves both unchanged.
    ''' </summary>
    Sub Sftp_pw_und_user_einlesen()
        ' Zugangsdaten zum FTP-Server
        Dim var As Object
        Try
            var = Php_get_ftp("ftp_cynetor")
        Catch ex As Exception
            Return
        End Try

        ' Late-bound Object comparison: both Nothing and "" count as no reply.
        If var = Nothing Then
            Exit Sub
        End If

        ' No Try here: a reply with only one part makes arr(1) throw to the caller.
        Dim arr() As String = var.Split(New String() {"|"}, StringSplitOptions.RemoveEmptyEntries)
        strFtpUser = arr(0).Trim
        strFtpPassword = arr(1).Trim

    End Sub

    ' --------------------------------------------------
    Function Netzwerkverbindung() As Boolean

        ' Any exception from the connection check counts as no network.
        Try
            ' True only when the check reports an available internet connection.
            If clsNetworkConnectionsCynetor.CheckInternetConnectionIsAvailable Then
                Return True
            End If
            ' Der Rechner verfügt weder über eine ADSL noch WLAN-Verbindung
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Loads all postal codes into tblPLZ; errors leave it empty.
    ''' </summary>
    Sub PLZ_laden()
        tblPLZ = New DataTable
        sql = "SELECT * FROM Postleitzahlen"
        FbDa = New FbDataAdapter(sql, FbCn)

        Try
            FbDa.Fill(tblPLZ)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Turns a button flat and round and returns a bitmap with a shaded round face and a white
    ''' highlight for the caller to use as its image. Example: a 40 by 40 button gets a 38 by 38
    ''' elliptical region and a highlight drawn in the rectangle (6, 0, 28, 35).
    ''' </summary>
    Function ButtonGive3dLook(btn As Button) As Bitmap
        With btn
            .FlatStyle = FlatStyle.Flat
            .FlatAppearance.BorderSize = 0
        End With
        Dim gp As New System.Drawing.Drawing2D.GraphicsPath()
        ' The region is two pixels smaller than the button, trimming the edge.
        gp.AddEllipse(0, 0, btn.Width - 2, btn.Height - 2)
        btn.Region = New Region(gp)

        Dim bmp As New Bitmap(btn.Width, btn.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim rf As Rectangle = New Rectangle(0, 0, btn.Width, btn.Height)
        ' Vertical gradient for the base face, light blue at the top to a darker grey-blue at the
        ' bottom.
        Dim br1 As New Drawing2D.LinearGradientBrush(rf, Color.FromArgb(134, 179, 209), Color.FromArgb(127, 151, 173), Drawing2D.LinearGradientMode.Vertical)

        g.FillEllipse(br1, New Rectangle(0, 0, btn.Width, btn.Height))
        ' eigentlichen Knopf malen (Glanzpunkt oben)
        Dim gp2 As New System.Drawing.Drawing2D.GraphicsPath()
        gp2.AddEllipse(0, 0, btn.Width, btn.Height)
        ' Path gradient over the full ellipse: white at the centre fading to the face colour at
        ' the edge.
        Dim pgb As New Drawing2D.PathGradientBrush(gp2)
        pgb.CenterColor = Color.White
        Dim cs() As Color = {Color.FromArgb(134, 179, 209)}
        pgb.SurroundColors = cs
        ' Inset by 6 pixels at the sides and 5 at the bottom, so the highlight sits toward the
        ' top.
        g.FillEllipse(pgb, New Rectangle(6, 0, btn.Width - 12, btn.Height - 5))
        Return bmp

    End Function
    ' -----------------------------------------------------

    Sub Dubletten_löschen_2_Parameter(Tablename As String, vergleichsfeld1 As String, vergleichsfeld2 As String, ID_feld As String)
        ' Deletes every row for which another row with equal compared fields and a smaller ID_feld
        ' exists, keeping the lowest ID per group; with vergleichsfeld2 Nothing only one field is
        ' compared. Example: IDs 3, 7 and 9 sharing a value leave only 3.
        If vergleichsfeld2 Is Nothing Then

            ' Rows with NULL in a compared field are never equal to another row, so they are never
            ' deleted.
            sql = "DELETE FROM " & Tablename & " WHERE EXISTS " &
                "(SELECT ID FROM " & Tablename & " Dup WHERE " &
                "(" & Tablename & "." & vergleichsfeld1 & " = Dup." & vergleichsfeld1 & ") AND " &
                "(" & Tablename & "." & ID_feld & " > Dup." & ID_feld & "));"
            Fbcmd = New FbCommand(sql, FbCn)

            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        Else
            sql = "DELETE FROM " & Tablename & " WHERE EXISTS " &
            "(SELECT ID FROM " & Tablename & " Dup WHERE " &
            "(" & Tablename & "." & vergleichsfeld1 & " = Dup." & vergleichsfeld1 & ") AND " &
            "(" & Tablename & "." & vergleichsfeld2 & " = Dup." & vergleichsfeld2 & ") AND " &
            "(" & Tablename & "." & ID_feld & " > Dup." & ID_feld & "));"
            Fbcmd = New FbCommand(sql, FbCn)

            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Same rule with three compared fields; errors are swallowed.
    ''' </summary>
    Sub Dubletten_löschen_3_Parameter(Tablename As String, vergleichsfeld1 As String, vergleichsfeld2 As String, vergleichsfeld3 As String, ID_feld As String)
        sql = "DELETE FROM " & Tablename & " WHERE EXISTS " &
        "(SELECT ID FROM " & Tablename & " Dup WHERE " &
        "(" & Tablename & "." & vergleichsfeld1 & " = Dup." & vergleichsfeld1 & ") AND " &
        "(" & Tablename & "." & vergleichsfeld2 & " = Dup." & vergleichsfeld2 & ") AND " &
        "(" & Tablename & "." & vergleichsfeld3 & " = Dup." & vergleichsfeld3 & ") AND " &
        "(" & Tablename & "." & ID_feld & " > Dup." & ID_feld & "));"
        Fbcmd = New FbCommand(sql, FbCn)

        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same rule with four compared fields.
    ''' </summary>
    Sub Dubletten_löschen_4_Parameter(Tablename As String, vergleichsfeld1 As String, vergleichsfeld2 As String, vergleichsfeld3 As String, vergleichsfeld4 As String, ID_feld As String)
        sql = "DELETE FROM " & Tablename & " WHERE EXISTS " &
        "(SELECT ID FROM " & Tablename & " Dup WHERE " &
        "(" & Tablename & "." & vergleichsfeld1 & " = Dup." & vergleichsfeld1 & ") AND " &
        "(" & Tablename & "." & vergleichsfeld2 & " = Dup." & vergleichsfeld2 & ") AND " &
        "(" & Tablename & "." & vergleichsfeld3 & " = Dup." & vergleichsfeld3 & ") AND " &
        "(" & Tablename & "." & vergleichsfeld4 & " = Dup." & vergleichsfeld4 & ") AND " &
        "(" & Tablename & "." & ID_feld & " > Dup." & ID_feld & "));"
        Fbcmd = New FbCommand(sql, FbCn)

        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the file's bytes and writes them into IMG_DATA of the MAIL_ATTACHMENTS rows whose
    ''' SAVE_PATH equals the file path. An existing row is required: with none, the UPDATE changes
    ''' nothing and still returns True. An unreadable file returns False.
    ''' </summary>
    Function Bilder_in_DB_Speichern(photoFilePath As String) As Boolean
        Dim binaryData() As Byte = BildEinlesen(photoFilePath)
        If binaryData Is Nothing Then
            Return False
        End If
        ' Feststellen ob DS schon vorhanden ist
        sql = "SELECT * FROM MAIL_ATTACHMENTS WHERE SAVE_PATH = @SavePath"
        ' The lookup stores the first column of the first matching row in the global intBildID.
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@SavePath", photoFilePath)
        Try
            ' No matching row yields Nothing, which becomes 0 in intBildID.
            intBildID = Fbcmd.ExecuteScalar
        Catch ex As Exception

        End Try
        ' an dieser Stelle ist das Bild noch NICHT in der DB vorhanden und wird jetzt erst gespeichert!!!!
        ' Bild in DB sichern
        sql = "UPDATE MAIL_ATTACHMENTS SET IMG_DATA = @Photo WHERE SAVE_PATH = @SavePath"
        ' A separate command object carries the binary update.
        Dim FbCb As New FbCommand(sql, FbCn)
        Try
            ' The parameter is typed Binary with the data length as its size.
            FbCb.Parameters.Add("@Photo", FirebirdSql.Data.FirebirdClient.FbDbType.Binary, binaryData.Length).Value = binaryData
        Catch ex As Exception

        End Try
        FbCb.Parameters.AddWithValue("@SavePath", photoFilePath)

        Try
            ' True means the statement ran, not that a row was updated.
            FbCb.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Backs up the database into the given folder under a name carrying today's date as
    ''' yyyy_MM_dd, so repeated runs on one day target the same file. Success shows a message;
    ''' failure is silent.
    ''' </summary>
    Sub Back_up(path As String)
        ' Backup der Datenbank mit dem Tagesdatum im Dateinamen
        Dim datum As String = Format(Today, "yyyy_MM_dd")
        ' The file name is built from path plus a backslash, so path should come without a
        ' trailing backslash.
        backupPath = path & "\VellaLor_" & datum & ".fbk"

        ' FbBackup erfordert den vollen Pfad
        Dim backup As FbBackup = New FbBackup
        ' Der Datenbankserver bekommt den Pfad so, wie er ihn sieht (ohne Windows mit "/").
        backup.BackupFiles.Add(New FbBackupFile(Serverpfad(backupPath), 4096))
        backup.Verbose = True
        backup.Options = FbBackupFlags.IgnoreLimbo
        ' The connection string comes from the registry; without one Execute fails silently.
        backup.ConnectionString = FB_Connstring_auslesen()
        Try
            backup.Execute()
            ' Reached only after Execute returns without error.
            MsgBox("Die Datenbanksicherung wurde erfolgreich abgeschlossen")
        Catch ex As Exception

        End Try
        backup = Nothing
    End Sub

    ''' <summary>
    ''' Returns the decrypted NETCn registry value, or Nothing when the key, the value or the
    ''' decryption fails.
    ''' </summary>
    Function FB_Connstring_auslesen() As String
        Dim strConn As String = ""
        Try
            BasisKey = My.Computer.Registry.CurrentUser.OpenSubKey(strCurrentUserKey) 'HKEY_CURRENT_USER\Software\Cynetor
            KeyName = BasisKey.Name
            key = "NETCn"
            strConn = Decrypt(My.Computer.Registry.GetValue(KeyName, key, Nothing))
            BasisKey.Close()
        Catch ex As Exception
            ' nix
        End Try

        ' Under Option Compare Text a Nothing string equals "", so a failed decryption also
        ' returns Nothing.
        If strConn <> "" Then
            Return strConn
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Restores the database from the single file in strRestorePath after asking the user; no file
    ''' aborts silently and several files abort with a message. On success the file is moved to the
    ''' backup folder, or deleted if the move fails.
    ''' </summary>
    Sub Restore()
        'Der Pfad der Rücksicherungsdatei
        Dim counter As Integer
        ' No Try: a missing restore folder throws to the caller.
        counter = My.Computer.FileSystem.GetFiles(strRestorePath).Count
        ' Example: one file leads to the prompt; two files show the message and stop.
        If counter = 0 Then
            Exit Sub
        ElseIf counter > 1 Then
            ' Es sind mehr als 1 Datei(en) vorhanden!
            MsgBox("Der Ordner " & strRestorePath & " enthält mehr als eine Rücksicherungsdatei" & _
                   vbNewLine & vbNewLine & _
                   "Die Rücksicherung wird abgebrochen")
            Exit Sub
        ElseIf counter = 1 Then
            ' 1 Datei vorhanden
            Dim strResult As DialogResult
            strResult = MessageBox.Show("Soll ich die Rücksicherungsdatei einspielen?" & _
                                          vbNewLine & vbNewLine & _
                                          "Dieser Vorgang kann je nach Dateigröße mehrere Minuten dauern!" _
                                          , "Rücksicherung starten?", MessageBoxButtons.YesNo)
            Select Case strResult

                ' Yes has no statements and simply continues to the restore below.
                Case DialogResult.Yes
                Case DialogResult.No
                    Exit Sub
            End Select
        End If

        ' Server and database come from the stored connection string, with fixed administrative
        ' credentials set below.
        Dim restoreService As FbRestore = New FbRestore
        ' Server und Datenbank der gespeicherten Verbindung, wie BackUp_CARDAS sie nimmt
        Dim strConn As FbConnectionStringBuilder = New FbConnectionStringBuilder(FB_Connstring_auslesen())
        '###################################################
        ' Connection String
        With strConn
            ' These credentials replace whatever the stored string held.
            .UserID = "SYSDBA"
            .Password = "masterkey"
        End With
        With restoreService
            ' Verbindungsstring
            .ConnectionString = strConn.ToString
            ' Benennungen der Backupfiles sind inkonstant: Namen werden ermittelt
            ' Pfade werden ermittelt
            Dim files() As String = Nothing
            Try
                files = IO.Directory.GetFiles(strRestorePath)
            Catch ex As Exception

            End Try
            ' Only the file name is kept; strRestorePath ends with a backslash, so strRestorePath
            ' & datei rebuilds the full path.
            Dim datei As String = My.Computer.FileSystem.GetName(files(0).ToString)
            ' Dateien adden
            Try
                .BackupFiles.Add(New FbBackupFile(Serverpfad(files(0).ToString), 2048))
            Catch ex As Exception
                Return
            End Try

            .Verbose = True
            .PageSize = 4096
            ' Options are assigned twice, and the later assignment is the one in effect.
            .Options = FbRestoreFlags.Create
            .Options = FbRestoreFlags.Replace
            Try
                .Execute()
            Catch ex As Exception
                MsgBox("Die Rücksicherung ist fehlgeschlagen: " & ex.Message & vbNewLine & vbNewLine & _
                       "Die Datei " & strRestorePath & datei & " bleibt erhalten.")
                Exit Sub
            End Try
            Try
                ' MoveFile throws if a file of that name already exists in the backup folder,
                ' which leads to deleting the restore file instead.
                My.Computer.FileSystem.MoveFile(strRestorePath & datei, strBackupPath & datei)
            Catch ex As Exception
                ' Not in a Try: if deletion fails as well, the exception reaches the caller.
                Kill(strRestorePath & datei)
            End Try

        End With

    End Sub


    ' Restore-Funktion in separatem Thread
    Private Sub Restore_in_eigenem_Thread()
        ' Same restore as Restore without any prompt or file-count check; an empty folder makes
        ' files(0) throw outside a Try. After a successful restore the file is copied to the
        ' backup folder and deleted.
        Dim restoreService As FbRestore = New FbRestore
        ' Server und Datenbank der gespeicherten Verbindung, wie BackUp_CARDAS sie nimmt
        Dim strConn As FbConnectionStringBuilder = New FbConnectionStringBuilder(FB_Connstring_auslesen())
        '###################################################
        ' Connection String
        With strConn
            .UserID = "SYSDBA"
            .Password = "masterkey"
        End With
        With restoreService
            ' Verbindungsstring
            .ConnectionString = strConn.ToString
            ' Benennungen der Backupfiles sind inkonstant: Namen werden ermittelt
            ' Pfade werden ermittelt
            Dim files() As String = Nothing
            Try
                files = IO.Directory.GetFiles(strRestorePath)
            Catch ex As Exception

            End Try
            ' files is Nothing if GetFiles failed, and empty if the folder holds no files; either
            ' case throws here.
            Dim datei As String = My.Computer.FileSystem.GetName(files(0).ToString)
            ' Dateien adden
            Try
                .BackupFiles.Add(New FbBackupFile(Serverpfad(files(0).ToString), 2048))
            Catch ex As Exception
                Return
            End Try

            .Verbose = True
            .PageSize = 4096
            .Options = FbRestoreFlags.Create
            .Options = FbRestoreFlags.Replace
            Try
                .Execute()
                ' Copying rather than moving, then deleting; any error in these steps is
                ' swallowed.
                My.Computer.FileSystem.CopyFile(strRestorePath & datei, strBackupPath & datei)
                Kill(strRestorePath & datei)
            Catch ex As Exception

            End Try

        End With

    End Sub

    ''' <summary>
    ''' Reads an entire file into a byte array; any error, such as a missing file or one over 2 GB
    ''' that overflows the Integer length, returns Nothing.
    ''' </summary>
    Function BildEinlesen(filePath As String) As Byte()
        Dim FotoStream As FileStream
        Dim fotoReader As BinaryReader
        Dim FotoArray() As Byte = Nothing

        Try
            FotoStream = New FileStream(filePath, FileMode.Open, FileAccess.Read)
            fotoReader = New BinaryReader(FotoStream)
            ' ReadBytes with the full length reads the whole file in one call.
            FotoArray = fotoReader.ReadBytes(CType(FotoStream.Length, Integer))

            fotoReader.Close()
            FotoStream.Close()
        Catch ex As Exception

        End Try

        Return FotoArray

    End Function

    ''' <summary>
    ''' Builds a Bitmap from image bytes and keeps the bytes in the global Bytes; invalid data
    ''' returns Nothing.
    ''' </summary>
    Function GetBmp(PicBytes() As Byte) As Bitmap
        Bytes = PicBytes
        Try
            ' The MemoryStream stays open, as a Bitmap created from a stream needs it for its
            ' lifetime.
            Dim bm As New Bitmap(New MemoryStream(Bytes))
            Return bm
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Restores the user's chosen background from the VB settings store, falling back to the system
    ''' colours, then colours the form and its controls at fixed nesting depths: inputs get
    ''' clrHintergrund, buttons WhiteSmoke, labels and check boxes clrTextfarbe, and everything else
    ''' the chosen background.
    ''' </summary>
    Sub HintergrundFarbe_anpassen(Formular As System.Windows.Forms.Form)
        ' Wenn System-Vorgabefarbe verwendet wird und es liegt ein Farbrecord vor,
        ' dann müssen die Standardfarben gespeichert werden

        Try
            ' The stored original red is compared with the current system red; a difference, or
            ' any exception on reading or comparing, rewrites all three original components.
            FarbeR = GetSetting("Cynetor", "FarbeUrsprung", "FarbeR", "")
            ' Unequal values mean the stored originals no longer match the system, so they are
            ' replaced.
            If Not FarbeR = intSystemFarbeRot Then
                ' die ursprünglichen Farb's sind noch im Register
                SaveSetting("Cynetor", "FarbeUrsprung", "FarbeR", CStr(intSystemFarbeRot))
                SaveSetting("Cynetor", "FarbeUrsprung", "FarbeG", CStr(intSystemFarbeGrün))
                SaveSetting("Cynetor", "FarbeUrsprung", "FarbeB", CStr(intSystemFarbeBlau))
            End If
        Catch ex As Exception
            ' ursprüngliche Farbe in Register eintragen
            SaveSetting("Cynetor", "FarbeUrsprung", "FarbeR", CStr(intSystemFarbeRot))
            SaveSetting("Cynetor", "FarbeUrsprung", "FarbeG", CStr(intSystemFarbeGrün))
            SaveSetting("Cynetor", "FarbeUrsprung", "FarbeB", CStr(intSystemFarbeBlau))
        End Try

        ' -1 marks that the red component has not been read yet; the catch below uses it to tell a
        ' failure on the first read.
        FarbeR = -1
        Try
            ' Reads the user's chosen colour; if a later read fails after red succeeded, the
            ' fallback is skipped and green or blue keep their previous values.
            FarbeR = GetSetting("Cynetor", "FarbeNeu", "FarbeR", "")
            FarbeG = GetSetting("Cynetor", "FarbeNeu", "FarbeG", "")
            FarbeB = GetSetting("Cynetor", "FarbeNeu", "FarbeB", "")
        Catch ex As Exception
            ' Only a failure on the very first read uses the originals or the system colours.
            If FarbeR = -1 Then
                Try
                    FarbeR = GetSetting("Cynetor", "FarbeUrsprung", "FarbeR", "")
                    FarbeG = GetSetting("Cynetor", "FarbeUrsprung", "FarbeG", "")
                    FarbeB = GetSetting("Cynetor", "FarbeUrsprung", "FarbeB", "")
                    ' Originals equal to the system colours already give the right values, so
                    ' nothing is written.
                    If FarbeR = intSystemFarbeRot And FarbeG = intSystemFarbeGrün And FarbeB = intSystemFarbeBlau Then
                        ' Ursprungsfarben bereits gesetzt
                    Else
                        FarbeR = intSystemFarbeRot
                        FarbeG = intSystemFarbeGrün
                        FarbeB = intSystemFarbeBlau
                        ' neue Farbversion eintragen
                        SaveSetting("Cynetor", "FarbeNeu", "FarbeR", CStr(FarbeR))
                        SaveSetting("Cynetor", "FarbeNeu", "FarbeG", CStr(FarbeG))
                        SaveSetting("Cynetor", "FarbeNeu", "FarbeB", CStr(FarbeB))
                    End If
                    ' Wenn noch gar keine vorhanden sind: RGB = rot, grün, blau
                Catch ex2 As Exception
                    ' With nothing readable at all, the system colours are written as both
                    ' original and chosen colour.
                    Try
                        FarbeR = intSystemFarbeRot
                        FarbeG = intSystemFarbeGrün
                        FarbeB = intSystemFarbeBlau
                        SaveSetting("Cynetor", "FarbeUrsprung", "FarbeR", CStr(FarbeR))
                        SaveSetting("Cynetor", "FarbeUrsprung", "FarbeG", CStr(FarbeG))
                        SaveSetting("Cynetor", "FarbeUrsprung", "FarbeB", CStr(FarbeB))

                        SaveSetting("Cynetor", "FarbeNeu", "FarbeR", CStr(FarbeR))
                        SaveSetting("Cynetor", "FarbeNeu", "FarbeG", CStr(FarbeG))
                        SaveSetting("Cynetor", "FarbeNeu", "FarbeB", CStr(FarbeB))
                    Catch ex3 As Exception
                        FarbeR = intSystemFarbeRot
                        FarbeG = intSystemFarbeGrün
                        FarbeB = intSystemFarbeBlau
                    End Try

                End Try
            End If
        End Try


        ' Color.FromArgb throws for components outside 0 to 255; this is not in a Try.
        colorBackground = Color.FromArgb(FarbeR, FarbeG, FarbeB)
        Formular.BackColor = colorBackground
        ' Only direct children of the form are visited here; containers are opened explicitly
        ' below.
        For Each ctl As Control In Formular.Controls
            If TypeOf ctl Is TextBox Then
                ctl.BackColor = clrHintergrund
            ElseIf TypeOf ctl Is ComboBox Then
                ctl.BackColor = clrHintergrund
            ElseIf TypeOf ctl Is RichTextBox Then
                ctl.BackColor = clrHintergrund
            ElseIf TypeOf ctl Is ListView Then
                ctl.BackColor = clrHintergrund
            ElseIf TypeOf ctl Is Button Then
                ctl.BackColor = Color.WhiteSmoke
            ElseIf TypeOf ctl Is Label Then
                ctl.ForeColor = clrTextfarbe
            ElseIf TypeOf ctl Is CheckBox Then
                ctl.ForeColor = clrTextfarbe
            ElseIf TypeOf ctl Is SplitterPanel Then
                ctl.BackColor = clrHintergrund
            ElseIf TypeOf ctl Is TabControl Then
                Dim TabCtrl As TabControl = CType(ctl, TabControl)
                ' Each tab page gets the background and the tab control the text colour, then the
                ' page's children are coloured.
                For i = 0 To TabCtrl.TabCount - 1
                    TabCtrl.TabPages(i).BackColor = colorBackground
                    TabCtrl.ForeColor = clrTextfarbe
                    For Each tabctl As Control In TabCtrl.TabPages(i).Controls
                        If TypeOf tabctl Is TextBox Then
                            tabctl.BackColor = clrHintergrund
                        ElseIf TypeOf tabctl Is ComboBox Then
                            tabctl.BackColor = clrHintergrund
                        ElseIf TypeOf tabctl Is RichTextBox Then
                            tabctl.BackColor = clrHintergrund
                        ElseIf TypeOf tabctl Is ListView Then
                            tabctl.BackColor = clrHintergrund
                        ElseIf TypeOf tabctl Is Button Then
                            tabctl.BackColor = Color.WhiteSmoke
                        ElseIf TypeOf tabctl Is Label Then
                            tabctl.ForeColor = clrTextfarbe
                        ElseIf TypeOf tabctl Is CheckBox Then
                            tabctl.ForeColor = clrTextfarbe
                        ElseIf TypeOf tabctl Is SplitContainer Then
                            ' SplitContainer auf dem Tab
                            Dim spc As SplitContainer = CType(tabctl, SplitContainer)
                            spc.BackColor = colorBackground
                            spc.ForeColor = clrTextfarbe
                            ' SplitContainer children are its two panels; each first gets the
                            ' background, then a type-specific colour.
                            For Each spcctl As Control In spc.Controls
                                ' Default background first, so types not listed below keep it.
                                spcctl.BackColor = colorBackground
                                If TypeOf spcctl Is TextBox Then
                                    spcctl.BackColor = clrHintergrund
                                ElseIf TypeOf spcctl Is ComboBox Then
                                    spcctl.BackColor = clrHintergrund
                                ElseIf TypeOf spcctl Is RichTextBox Then
                                    spcctl.BackColor = clrHintergrund
                                ElseIf TypeOf spcctl Is ListView Then
                                    spcctl.BackColor = clrHintergrund
                                ElseIf TypeOf spcctl Is Button Then
                                    spcctl.BackColor = Color.WhiteSmoke
                                ElseIf TypeOf spcctl Is Label Then
                                    spcctl.ForeColor = clrTextfarbe
                                ElseIf TypeOf spcctl Is CheckBox Then
                                    spcctl.ForeColor = clrTextfarbe
                                ElseIf TypeOf spcctl Is SplitterPanel Then
                                    ' Inside each panel, one more level of controls is coloured.
                                    Dim pnl As SplitterPanel = CType(spcctl, SplitterPanel)
                                    pnl.BackColor = colorBackground
                                    pnl.ForeColor = clrTextfarbe
                                    For Each pnlctl As Control In pnl.Controls
                                        If TypeOf pnlctl Is TextBox Then
                                            pnlctl.BackColor = clrHintergrund
                                        ElseIf TypeOf pnlctl Is ComboBox Then
                                            pnlctl.BackColor = clrHintergrund
                                        ElseIf TypeOf pnlctl Is RichTextBox Then
                                            pnlctl.BackColor = clrHintergrund
                                        ElseIf TypeOf pnlctl Is ListView Then
                                            pnlctl.BackColor = clrHintergrund
                                        ElseIf TypeOf pnlctl Is Button Then
                                            pnlctl.BackColor = Color.WhiteSmoke
                                        ElseIf TypeOf pnlctl Is Label Then
                                            pnlctl.ForeColor = clrTextfarbe
                                        ElseIf TypeOf pnlctl Is CheckBox Then
                                            pnlctl.ForeColor = clrTextfarbe
                                        End If
                                    Next
                                End If
                            Next
                        ElseIf TypeOf tabctl Is Label Then
                            If Mid(tabctl.Name, 1, 1) = "_" Then
                                ' Control als Datenfeld kennzeichnen
                                tabctl.BackColor = Color.Black
                            Else
                                tabctl.BackColor = colorBackground
                                tabctl.ForeColor = clrTextfarbe
                            End If
                        ElseIf TypeOf tabctl Is GroupBox Then
                            ' A group box on a tab page: each child gets a type colour, any other
                            ' type the background and text colour.
                            Dim grb As GroupBox = CType(tabctl, GroupBox)
                            grb.BackColor = colorBackground
                            grb.ForeColor = clrTextfarbe
                            For Each grbctl As Control In grb.Controls
                                If TypeOf grbctl Is TextBox Then
                                    grbctl.BackColor = clrHintergrund
                                ElseIf TypeOf grbctl Is ComboBox Then
                                    grbctl.BackColor = clrHintergrund
                                ElseIf TypeOf grbctl Is RichTextBox Then
                                    grbctl.BackColor = clrHintergrund
                                ElseIf TypeOf grbctl Is ListView Then
                                    grbctl.BackColor = clrHintergrund
                                ElseIf TypeOf grbctl Is Button Then
                                    grbctl.BackColor = Color.WhiteSmoke
                                ElseIf TypeOf grbctl Is Label Then
                                    grbctl.ForeColor = clrTextfarbe
                                ElseIf TypeOf grbctl Is CheckBox Then
                                    grbctl.ForeColor = clrTextfarbe
                                Else
                                    grbctl.BackColor = colorBackground
                                    grbctl.ForeColor = clrTextfarbe
                                End If
                            Next
                        ElseIf TypeOf tabctl Is TabControl Then
                            ' TabControl auf dem Tab
                            Dim TabCtrl2 As TabControl = CType(tabctl, TabControl)
                            ' A tab control nested on a tab page is handled one level deep with
                            ' the same rules.
                            For k As Integer = 0 To TabCtrl2.TabCount - 1
                                TabCtrl2.TabPages(k).BackColor = colorBackground
                                TabCtrl2.ForeColor = clrTextfarbe
                                For Each tabctl2 As Control In TabCtrl2.TabPages(k).Controls
                                    If TypeOf tabctl2 Is TextBox Then
                                        tabctl2.BackColor = clrHintergrund
                                    ElseIf TypeOf tabctl2 Is ComboBox Then
                                        tabctl2.BackColor = clrHintergrund
                                    ElseIf TypeOf tabctl2 Is RichTextBox Then
                                        tabctl2.BackColor = clrHintergrund
                                    ElseIf TypeOf tabctl2 Is ListView Then
                                        tabctl2.BackColor = clrHintergrund
                                    ElseIf TypeOf tabctl2 Is Button Then
                                        tabctl2.BackColor = Color.WhiteSmoke
                                    ElseIf TypeOf tabctl2 Is CheckBox Then
                                        tabctl2.ForeColor = clrTextfarbe
                                    ElseIf TypeOf tabctl2 Is Label Then
                                        tabctl2.ForeColor = clrTextfarbe
                                        ' On nested tab pages, a label whose name starts with an
                                        ' underscore gets a black background, all others the form
                                        ' background.
                                        If Mid(tabctl2.Name, 1, 1) = "_" Then
                                            ' Control als Datenfeld kennzeichnen
                                            tabctl2.BackColor = Color.Black
                                        Else
                                            tabctl2.BackColor = colorBackground
                                        End If
                                    ElseIf TypeOf tabctl2 Is GroupBox Then
                                        Dim grb2 As GroupBox = CType(tabctl2, GroupBox)
                                        grb2.BackColor = colorBackground
                                        grb2.ForeColor = clrTextfarbe
                                        For Each grbctl2 As Control In grb2.Controls
                                            If TypeOf grbctl2 Is TextBox Then
                                                grbctl2.BackColor = clrHintergrund
                                            ElseIf TypeOf grbctl2 Is ComboBox Then
                                                grbctl2.BackColor = clrHintergrund
                                            ElseIf TypeOf grbctl2 Is RichTextBox Then
                                                grbctl2.BackColor = clrHintergrund
                                            ElseIf TypeOf grbctl2 Is ListView Then
                                                grbctl2.BackColor = clrHintergrund
                                            ElseIf TypeOf grbctl2 Is Button Then
                                                grbctl2.BackColor = Color.WhiteSmoke
                                            ElseIf TypeOf grbctl2 Is Label Then
                                                grbctl2.ForeColor = clrTextfarbe
                                            ElseIf TypeOf grbctl2 Is CheckBox Then
                                                grbctl2.ForeColor = clrTextfarbe
                                            Else
                                                grbctl2.BackColor = colorBackground
                                            End If
                                        Next
                                    Else
                                        tabctl2.BackColor = colorBackground
                                    End If
                                Next
                            Next
                        Else
                            tabctl.BackColor = colorBackground
                            tabctl.ForeColor = clrTextfarbe
                        End If
                    Next
                Next i
            ElseIf TypeOf ctl Is GroupBox Then
                Dim grb As GroupBox = CType(ctl, GroupBox)
                grb.BackColor = colorBackground
                grb.ForeColor = clrTextfarbe
                ' This one group box only recolours five named buttons; its other controls keep
                ' their colours.
                If ctl.Name = "GbxEMittel" Then
                    For Each grbctl As Control In ctl.Controls
                        ' The names are matched with Option Compare Text, so case differences are
                        ' ignored.
                        If grbctl.Name = "BtnAlarmierungFremde" Or _
                            grbctl.Name = "BtnPlus" Or _
                            grbctl.Name = "BtnMinus" Or _
                            grbctl.Name = "BtnPinwand" Or _
                            grbctl.Name = "BtnLagekarten" Then
                            grbctl.BackColor = Color.WhiteSmoke
                            grbctl.ForeColor = clrTextfarbe
                        End If
                    Next
                Else
                    ' Any other group box on the form: children get type colours and the
                    ' background otherwise.
                    For Each grbctl As Control In grb.Controls
                        If TypeOf grbctl Is TextBox Then
                            grbctl.BackColor = clrHintergrund
                        ElseIf TypeOf grbctl Is ComboBox Then
                            grbctl.BackColor = clrHintergrund
                        ElseIf TypeOf grbctl Is RichTextBox Then
                            grbctl.BackColor = clrHintergrund
                        ElseIf TypeOf grbctl Is ListView Then
                            grbctl.BackColor = clrHintergrund
                        ElseIf TypeOf grbctl Is Button Then
                            grbctl.BackColor = Color.WhiteSmoke
                        ElseIf TypeOf grbctl Is Label Then
                            grbctl.ForeColor = clrTextfarbe
                        ElseIf TypeOf grbctl Is CheckBox Then
                            grbctl.ForeColor = clrTextfarbe
                        Else
                            grbctl.BackColor = colorBackground
                        End If
                    Next
                End If
            Else
                ' Controls of any other type directly on the form get the background and text
                ' colour.
                ctl.BackColor = colorBackground
                ctl.ForeColor = clrTextfarbe
            End If
        Next
    End Sub

    ''' <summary>
    ''' The return value comes only from IsAdmin.
    ''' </summary>
    Function IstUserAdmin() As Boolean
        ' The cast requires Thread.CurrentPrincipal to be a WindowsPrincipal; any other principal
        ' throws here before IsAdmin runs.
        Dim blPrincipalAdmin As Boolean = CType(Thread.CurrentPrincipal, WindowsPrincipal).IsInRole(WindowsBuiltInRole.Administrator)
        ' Passes IsAdmin's answer through unchanged.
        If IsAdmin() Then
            Return True
        Else
            Return False
        End If
    End Function


End Module
