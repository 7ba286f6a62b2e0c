Imports System.Runtime.InteropServices

''' <summary>
''' Legt den Standarddrucker fest, den ein neues PrintDocument verwendet: unter Windows über
''' winspool, sonst über CUPS (lpoptions -d).
''' </summary>
Public Class ClassSetPrinter

    <DllImport("winspool.drv", CharSet:=CharSet.Auto, SetLastError:=True)>
    Private Shared Function SetDefaultPrinter(ByVal Name As String) As Boolean
    End Function

    Public Shared Sub ChangePrinter(ByVal name As String)
        If name.Length = 0 Then Exit Sub
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            SetDefaultPrinter(name)
        Else
            Try
                Using p As Process = Process.Start(New ProcessStartInfo("lpoptions", "-d """ & name & """") With {
                    .UseShellExecute = False, .CreateNoWindow = True})
                    p.WaitForExit(10000)
                End Using
            Catch ex As Exception
            End Try
        End If
        strStandardDrucker = name
    End Sub
End Class
