Partial Public Class FormAdmin
    Inherits System.Windows.Forms.Form

    Private Const WM_DEVICECHANGE As Integer = &H219
    Private Const DBT_DEVICEARRIVAL As Integer = &H8000

    ''' <summary>
    ''' Nach "einrichten" (ChbxCARDAS) wird der Stick, den der Nutzer nun anschließt, in CARDAS_REG
    ''' registriert.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        If m.Msg = WM_DEVICECHANGE AndAlso m.WParam.ToInt64 = DBT_DEVICEARRIVAL Then
            If USB_Stick_registrieren() Then
                MsgBox("Der USB Stick wurde registriert. Starten Sie VellaLor neu, um die Datensicherung zu beginnen")
            End If
        End If
    End Sub

End Class
