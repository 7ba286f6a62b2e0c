Imports System.IO
Imports System.Reflection
Imports System.Reflection.Emit
Imports FirebirdSql.Data.FirebirdClient
Imports VellaLor

''' <summary>
''' Postleitzahlen, Programm-Updates und Adressprüfung gegen die Stellvertreter der Anbieter-Server,
''' die .ci/setup.d/40-vendor.sh auf diesem Rechner startet (SFTP-Wurzel /srv/vellalor-anbieter).
''' </summary>
Public Class AnbieterTests

    Private Const SftpWurzel As String = "/srv/vellalor-anbieter/resources/"

    <Fact>
    Public Sub PLZ_migrieren_übernimmt_jede_Zeile_der_PLZ_FDB()
        NeueDatenbank()
        FbCreate_Table_PLZ()
        ' Any message box that opens during the migration fails the test.
        Meldungen_abfangen(Sub() PLZ_migrieren(True))

        Dim quelle As New DataTable
        ' The source rows are read straight from PLZ.FDB below the SFTP root so they can be
        ' compared with what the program loaded.
        Using da As New FbDataAdapter("SELECT PLZ, ORT FROM Postleitzahlen",
                                      "DataSource=localhost;Database=" & SftpWurzel & "DB_PLZ/PLZ.FDB;User=SYSDBA;Password=masterkey")
            da.Fill(quelle)
        End Using
        PLZ_laden()
        Assert.Equal(intAnzahlPLZ_in_DB, quelle.Rows.Count)
        ' The loaded table has PLZ and ORT from column 1 on, the source from column 0 on. Both are
        ' compared as sorted "PLZ|ORT" strings, so row order does not matter.
        Assert.Equal(Zeilen(quelle, 0), Zeilen(tblPLZ, 1))
        ' so ergänzen die Formulare den Ort zur eingegebenen Postleitzahl
        Assert.Equal("München", tblPLZ.Select("plz LIKE '80331%'")(0).Item(2))
    End Sub

    <Fact>
    Public Sub Update_VellaLor_holt_eine_neuere_Version_und_lässt_eine_gleiche_stehen()
        ' Each run gets its own folder. The trailing slash is needed because the paths below are
        ' built with &.
        Dim ordner As String = Path.Combine(Path.GetTempPath(), "vellalor-" & Guid.NewGuid.ToString("N")) & "/"
        Directory.CreateDirectory(ordner)
        strStammverzeichnis = ordner
        blUpdateVorhanden = False
        Programm_erzeugen(ordner & "VellaLor.exe", "3.1.0.0")
        Programm_erzeugen(SftpWurzel & "vellalor/VellaLor.exe", "3.2.0.0")
        Try
            Assert.True(Update_VellaLor())
            Assert.Equal("3.2.0.0", FileVersionInfo.GetVersionInfo(ordner & "Temp/VellaLor.exe").FileVersion)
            Assert.StartsWith("VellaLor wird aktualisiert", VellaLor.My.MyProject.Forms.FormStart.LblHwPasswort.Text)

            ' The local file now matches the server version. The Temp copy is removed first so
            ' that its absence afterwards shows nothing was downloaded.
            File.Copy(SftpWurzel & "vellalor/VellaLor.exe", ordner & "VellaLor.exe", True)
            File.Delete(ordner & "Temp/VellaLor.exe")
            Assert.False(Update_VellaLor())
            Assert.False(File.Exists(ordner & "Temp/VellaLor.exe"))
        Finally
            ' Removing the server file keeps later tests from finding a leftover newer version.
            File.Delete(SftpWurzel & "vellalor/VellaLor.exe")
        End Try
    End Sub

    <Fact>
    Public Sub Adressprüfung_lehnt_eine_unzustellbare_Adresse_ab()
        ' .invalid is a reserved top-level domain, so no mail server can exist for it.
        Assert.False(Ist_Email_Adresse_gültig("niemand@gibt-es-nicht.invalid"))
        ' postmaster nimmt jeder Mailserver an, hier der lokale (.ci/setup.d/30-smtp.sh)
        Assert.True(Ist_Email_Adresse_gültig("postmaster@localhost"))
    End Sub

    Private Shared Function Zeilen(tbl As DataTable, ab As Integer) As List(Of String)
        Dim l As New List(Of String)
        For Each r As DataRow In tbl.Rows
            l.Add(r(ab).ToString & "|" & r(ab + 1).ToString)
        Next
        ' Ordinal sorting makes the comparison independent of culture.
        l.Sort(StringComparer.Ordinal)
        Return l
    End Function

    ''' <summary>Ein leeres Programm mit der Dateiversion, wie der Anbieter sie ausliefert.</summary>
    Private Shared Sub Programm_erzeugen(pfad As String, version As String)
        Dim ab = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("Probe"), AssemblyBuilderAccess.Save, Path.GetDirectoryName(pfad))
        ab.SetCustomAttribute(New CustomAttributeBuilder(GetType(AssemblyFileVersionAttribute).GetConstructor({GetType(String)}), {version}))
        ab.DefineDynamicModule("Probe", Path.GetFileName(pfad))
        ' The Win32 version resource is built from the assembly attributes, and FileVersionInfo
        ' reads the file version from that resource.
        ab.DefineVersionInfoResource()
        ab.Save(Path.GetFileName(pfad))
    End Sub

    ''' <summary>Ruft a auf; ein Meldungsfenster, das dabei aufgeht, wird geschlossen und lässt den Test scheitern.</summary>
    Private Shared Sub Meldungen_abfangen(a As Action)
        Dim meldung As String = Nothing
        ' A Tick is handled only while the message loop runs, for example while a modal message
        ' box is open during a().
        Using t As New Timer With {.Interval = 500}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                       If f.GetType.Name = "MessageBoxForm" Then
                                           ' The text is read by reflection before the form is
                                           ' closed, so that the assertion below can show it.
                                           meldung = CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f))
                                           f.Close()
                                       End If
                                   Next
                               End Sub
            t.Start()
            a()
        End Using
        ' Only the last captured message is kept, and it appears in the failure output.
        Assert.Null(meldung)
    End Sub
End Class
