' Stand-in for the SMSCreator SOAP client (the web reference de.smscreator.soap of the SMS gateway
' smscreator.de), with only the member the program calls. The gateway cannot be reached here: this
' plain stand-in answers QueryBalance from the environment variable SMSCREATOR_ACCOUNTS
' ("user:password=balance;..."), or "ERROR Invalid User" for an unknown account.
Namespace de.smscreator.soap

    Public Class Send

        Public Function QueryBalance(User As String, Password As String) As String
            Dim konten As String = If(Environment.GetEnvironmentVariable("SMSCREATOR_ACCOUNTS"), "")
            For Each konto As String In konten.Split(";"c)
                Dim teile As String() = konto.Split("="c)
                If teile.Length = 2 AndAlso teile(0) = User & ":" & Password Then Return teile(1)
            Next
            Return "ERROR Invalid User"
        End Function

    End Class

End Namespace
