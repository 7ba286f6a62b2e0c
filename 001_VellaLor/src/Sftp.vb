Imports Renci.SshNet

''' <summary>
''' Lädt Dateien vom SFTP-Server des Anbieters herunter (Postleitzahlen, Programm-Updates).
''' </summary>
Public Class Sftp

    Private ReadOnly strHost As String
    Private ReadOnly strUser As String
    Private ReadOnly strPasswort As String
    Private ReadOnly intPort As Integer

    Public Sub New(server As String, nutzer As String, passwort As String, port As Integer)
        strHost = server
        strUser = nutzer
        strPasswort = passwort
        intPort = port
    End Sub

    ''' <summary>
    ''' Lädt serverdatei (Pfad auf dem Server) nach zieldatei. True, wenn sie vollständig angekommen
    ''' ist; sonst bleibt keine angefangene Datei liegen.
    ''' </summary>
    Public Function DownloadFile(serverdatei As String, zieldatei As String) As Boolean
        Dim blAngelegt As Boolean = False
        Try
            Using client As New SftpClient(strHost, intPort, strUser, strPasswort)
                client.Connect()
                Using quelle As IO.Stream = client.OpenRead(serverdatei)
                    Using ziel As IO.FileStream = IO.File.Create(zieldatei)
                        blAngelegt = True
                        quelle.CopyTo(ziel)
                    End Using
                End Using
                client.Disconnect()
            End Using
            Return True
        Catch ex As Exception
            If blAngelegt Then
                Try
                    IO.File.Delete(zieldatei)
                Catch ex2 As Exception
                    ' nix
                End Try
            End If
            Return False
        End Try
    End Function

End Class

''' <summary>
''' Derselbe Download unter dem Namen, den PLZ_migrieren verwendet.
''' </summary>
Public Class Sftp_Download_File
    Inherits Sftp

    Public Sub New(server As String, nutzer As String, passwort As String, port As Integer)
        MyBase.New(server, nutzer, passwort, port)
    End Sub

End Class
