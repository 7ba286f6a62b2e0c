''' <summary>
''' eventargs für InternetChecker, verändert ist der Zustand
''' Richtung Online oder Offline
''' </summary>
Public Class InternetCheckerEventArgs
    Inherits EventArgs
    ''' <summary>
    ''' New connectivity state after a change: True when it just went online, False when it went
    ''' offline.
    ''' </summary>
    Private ReadOnly _IsAvailable As Boolean
    ''' <param name="isavailable">true instant online</param>
    Public Sub New(isavailable As Boolean)
        _IsAvailable = isavailable
    End Sub

    ReadOnly Property IsAvailable As Boolean
        Get
            Return _IsAvailable
        End Get
    End Property
End Class
