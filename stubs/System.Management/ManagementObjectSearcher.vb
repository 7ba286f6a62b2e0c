' Stand-in for the WMI query of System.Management (ManagementObjectSearcher on Win32_DiskDrive),
' which Mono does not implement. Only the query the program makes is answered: the USB disks,
' read from the folder /dev/disk/by-id (entries "usb-…" without "-part"), or from the folder
' named by the environment variable WMI_DISKDRIVE_BY_ID. PNPDeviceID is the entry's name, which
' stays the same for a stick in every port.
Imports System.Collections
Imports System.IO

Namespace System.Management

    Public Class ManagementException
        Inherits Exception
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class ManagementObject
        Private ReadOnly werte As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Sub New(pnpDeviceId As String)
            werte("PNPDeviceID") = pnpDeviceId
        End Sub

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Dim wert As Object = Nothing
                If werte.TryGetValue(name, wert) Then Return wert
                Throw New ManagementException("Nicht gefunden: " & name)
            End Get
        End Property
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable

        Private ReadOnly liste As New List(Of ManagementObject)

        Friend Sub New(objekte As IEnumerable(Of ManagementObject))
            liste.AddRange(objekte)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return liste.GetEnumerator()
        End Function
    End Class

    Public Class ManagementObjectSearcher
        Private ReadOnly abfrage As String

        Public Sub New(queryString As String)
            abfrage = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            If abfrage.IndexOf("Win32_DiskDrive", StringComparison.OrdinalIgnoreCase) < 0 OrElse
                abfrage.IndexOf("USB", StringComparison.OrdinalIgnoreCase) < 0 Then
                Throw New ManagementException("Nicht unterstützte Abfrage: " & abfrage)
            End If
            Dim ordner As String = If(Environment.GetEnvironmentVariable("WMI_DISKDRIVE_BY_ID"), "/dev/disk/by-id")
            Dim gefunden As New List(Of ManagementObject)
            If Directory.Exists(ordner) Then
                For Each eintrag As String In Directory.GetFileSystemEntries(ordner)
                    Dim name As String = Path.GetFileName(eintrag)
                    If name.StartsWith("usb-", StringComparison.OrdinalIgnoreCase) AndAlso name.Contains("-part") = False Then
                        gefunden.Add(New ManagementObject(name))
                    End If
                Next
            End If
            Return New ManagementObjectCollection(gefunden)
        End Function
    End Class

End Namespace
