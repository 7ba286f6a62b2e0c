' Stand-in for Limilabs Mail.dll: its IMAP client Limilabs.Client.IMAP.Imap, with only the members the
' program calls. The work is handed on to the IMAP client of the NuGet package MailKit.
Imports System.Security.Authentication

Namespace Client.IMAP

    ''' <summary>Die TLS-Einstellungen des Clients (Limilabs: Imap.SSLConfiguration).</summary>
    Public Class SSLConfiguration
        Public Property EnabledSslProtocols As SslProtocols = SslProtocols.None
    End Class

    Public Class Imap
        Implements IDisposable

        Private ReadOnly client As New MailKit.Net.Imap.ImapClient
        Private ReadOnly ssl As New SSLConfiguration

        Public ReadOnly Property SSLConfiguration As SSLConfiguration
            Get
                Return ssl
            End Get
        End Property

        Public ReadOnly Property Connected As Boolean
            Get
                Return client.IsConnected
            End Get
        End Property

        ''' <summary>Verbindet mit dem IMAP-Port 143 des Servers (wie Limilabs' Connect(host)).</summary>
        Public Sub Connect(host As String)
            client.Connect(host, 143, MailKit.Security.SecureSocketOptions.StartTlsWhenAvailable)
        End Sub

        ''' <summary>Meldet mit dem besten Verfahren an, das der Server anbietet.</summary>
        Public Sub UseBestLogin(user As String, password As String)
            client.Authenticate(user, password)
        End Sub

        Public Sub Close()
            If client.IsConnected Then client.Disconnect(True)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            client.Dispose()
        End Sub

    End Class

End Namespace
