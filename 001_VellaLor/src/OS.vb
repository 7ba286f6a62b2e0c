''' <summary>Abfragen zum Betriebssystem.</summary>
Public Class OS
    ''' <summary>
    ''' Windows XP (5.1) oder neuer. Andere Systeme drucken über CUPS und gelten ebenfalls als
    ''' geeignet.
    ''' </summary>
    Public Shared Function IsWindowsXPOrHigher() As Boolean
        If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Return True
        Return Environment.OSVersion.Version >= New Version(5, 1)
    End Function
End Class
