' Option Compare Text makes the = operator compare strings case-insensitively in this file.
' Constructing USBFinder reads the newest SERIAL_NR from CARDAS_REG over FbCn. It then lists USB
' disk drives through WMI and collects every drive whose PNPDeviceID matches that value.
' Serialnumber exposes the list, which is empty when nothing matched or a step failed.
Option Compare Text

Imports System.Management

Public Class USBFinder

    Private mySerialnumber As New List(Of String)

    Public Sub New()

        FindSerialnumber()

    End Sub

    ''' <summary>
    ''' Returns the live list rather than a copy, so callers can change it.
    ''' </summary>
    Public ReadOnly Property Serialnumber() As List(Of String)
        Get
            Return mySerialnumber
        End Get
    End Property

    Private Sub FindSerialnumber()
        'Serialnummer vom USB-Drive holen
        sql = "SELECT SERIAL_NR FROM CARDAS_REG WHERE ID = (SELECT MAX(ID) FROM CARDAS_REG)"
        strSeriennummer = ""
        Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
        Try
            ' No row yields Nothing, which the empty check below treats like "". A NULL column
            ' makes CStr throw, and the message box then ends the search.
            strSeriennummer = CStr(Fbcmd.ExecuteScalar)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        'Serialnummer checken
        If strSeriennummer = "" Then Exit Sub
        'USB-Drive Details holen
        Try
            ' Blocks the constructing thread for six seconds before WMI is queried.
            Threading.Thread.Sleep(6000)
            Dim mos As New ManagementObjectSearcher("SELECT * FROM Win32_DiskDrive WHERE InterfaceType='USB'")
            For Each disk As ManagementObject In mos.Get
                ' String.Equals compares ordinally, ignoring Option Compare Text, so case must
                ' match exactly. Only the WMI value is trimmed.
                If disk.Item("PNPDeviceID").ToString.Trim.Equals(strSeriennummer) Then
                    'set de serialnumber
                    mySerialnumber.Add(disk.Item("PNPDeviceID").ToString)
                End If
            Next
        Catch ex As ManagementException
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
