Imports System.Net.NetworkInformation

''' <summary>
''' Prüft alle fünf Sekunden, ob der Rechner eine Netzwerkverbindung hat, und meldet jeden Wechsel
''' Richtung Online oder Offline mit einem InternetCheckerEventArgs.
''' </summary>
Public Class InternetTester

    Public Event VerbindungGeändert(sender As Object, e As InternetCheckerEventArgs)

    Private ReadOnly tmrPrüfen As Threading.Timer
    Private blVerfügbar As Boolean = NetworkInterface.GetIsNetworkAvailable()

    Public Sub New()
        tmrPrüfen = New Threading.Timer(AddressOf Prüfen, Nothing, 5000, 5000)
    End Sub

    Private Sub Prüfen(state As Object)
        Dim blJetzt As Boolean = NetworkInterface.GetIsNetworkAvailable()
        If blJetzt <> blVerfügbar Then
            blVerfügbar = blJetzt
            RaiseEvent VerbindungGeändert(Me, New InternetCheckerEventArgs(blJetzt))
        End If
    End Sub
End Class
