' Stand-in for Limilabs Mail.dll: the mail object of the library. The program only declares it.
Namespace Mail
    Public Interface IMail
    End Interface
End Namespace
