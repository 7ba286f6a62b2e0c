Imports FirebirdSql.Data.FirebirdClient
Imports VellaLor

''' <summary>
''' VellaLorDatensicherung als eigener Prozess, wie der Aufgabenplaner ihn startet, auf einer
''' Datenbank, die VellaLor angelegt hat.
''' </summary>
Public Class DatensicherungTests

    ''' <summary>
    ''' Starten writes InstPath and intVersion under the current user's strCurrentUserKey before it
    ''' launches VellaLorDatensicherung.exe from the test output folder through mono, so the child
    ''' process reads the folder and the version this test chose. UseShellExecute is off so that
    ''' mono runs directly, and the caller disposes the returned Process.
    ''' </summary>
    Private Shared Function Starten(ordner As String, version As String) As Process
        Using regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(strCurrentUserKey)
            regKey.SetValue("InstPath", ordner)
            regKey.SetValue("intVersion", version)
        End Using
        Dim exe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "VellaLorDatensicherung.exe")
        Return Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
    End Function

    ''' <summary>
    ''' A single server-side EXECUTE BLOCK inserts 503 rows with DISPONENT values 0 through 502, all
    ''' on the current connection FbCn.
    ''' </summary>
    Private Shared Sub Wachbuch_mit_503_Einträgen()
        Using cmd As New FbCommand("EXECUTE BLOCK AS DECLARE I INTEGER = 0; BEGIN WHILE (I < 503) DO BEGIN " &
                                   "INSERT INTO GUARD_BOOK (DISPONENT) VALUES (:I); I = I + 1; END END", FbCn)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub Auf_dem_Server_sichert_und_lagert_der_Job_aus()
        Dim ordner As String = NeueDatenbank()
        Wachbuch_mit_503_Einträgen()
        Using job = Starten(ordner, "0")
            Assert.True(job.WaitForExit(120000))
        End Using
        ' The job keeps 500 rows. The 3 rows it moves must be the oldest ones, and the IN list
        ' checks this: those are the rows with DISPONENT 0, 1 and 2.
        Assert.Equal(500, CInt(Wert("SELECT COUNT(*) FROM GUARD_BOOK")))
        Assert.Equal(3, CInt(Wert("SELECT COUNT(*) FROM GUARD_BOOK_ARCHIV WHERE DISPONENT IN ('0', '1', '2')")))
        ' Each backup file name is built from today's date as yyyy_MM_dd plus Vor or Nach, for the
        ' backups taken before and after archiving. The folder name is appended directly to
        ' ordner, so ordner is expected to end with a separator.
        Dim heute As String = Date.Today.ToString("yyyy_MM_dd")
        For Each teil In {"Vor", "Nach"}
            Assert.True(IO.File.Exists(ordner & "Scheduler Sicherung/VellaLor_" & heute & "_" & teil & ".fbk"), teil)
        Next
    End Sub

    <Fact>
    Public Sub Ohne_Sicherung_davor_lagert_der_Job_nichts_aus()
        Dim ordner As String = NeueDatenbank()
        Wachbuch_mit_503_Einträgen()
        ' Eine Datei, wo der Ordner der Sicherungen hin soll: die Sicherung davor scheitert.
        IO.File.WriteAllText(ordner & "Scheduler Sicherung", "")
        Using job = Starten(ordner, "0")
            ' Er wartet auf die Bestätigung seiner Meldung.
            Assert.False(job.WaitForExit(8000))
            job.Kill()
        End Using
        ' Nothing was moved: all 503 rows remain and the archive table is empty. Archiving
        ' therefore depends on the earlier backup succeeding.
        Assert.Equal(503, CInt(Wert("SELECT COUNT(*) FROM GUARD_BOOK")))
        Assert.Equal(0, CInt(Wert("SELECT COUNT(*) FROM GUARD_BOOK_ARCHIV")))
    End Sub

    <Fact>
    Public Sub Auf_einem_Arbeitsplatz_verweigert_der_Job_die_Arbeit()
        Dim ordner As String = NeueDatenbank()
        ' Version "1" is the workstation case. The job is expected to stop at its message and
        ' never create the backup folder.
        Using job = Starten(ordner, "1")
            ' Er wartet auf die Bestätigung seiner Meldung und legt nichts an.
            Assert.False(job.WaitForExit(8000))
            job.Kill()
        End Using
        Assert.False(IO.Directory.Exists(ordner & "Scheduler Sicherung"))
    End Sub
End Class
