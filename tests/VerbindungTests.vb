Imports FirebirdSql.Data.FirebirdClient
Imports VellaLor

Public Class VerbindungTests

    <Fact>
    Public Sub Eine_vorhandene_Datenbank_wird_nicht_neu_angelegt()
        NeueDatenbank()
        Using cmd As New FbCommand("CREATE TABLE T_BLEIBT (ID INTEGER)", FbCn)
            cmd.ExecuteNonQuery()
        End Using
        FbCn.Close()
        ' DB_erstellen must throw a Firebird exception on a database that already exists; the
        ' later count of 0 proves T_BLEIBT and the file itself survived the attempt.
        Assert.ThrowsAny(Of FbException)(Sub() DB_erstellen())
        Assert.True(FB_Conn_herstellen())
        Using cmd As New FbCommand("SELECT COUNT(*) FROM T_BLEIBT", FbCn)
            Assert.Equal(0, CInt(cmd.ExecuteScalar()))
        End Using
    End Sub

    <Fact>
    Public Sub ConnStringTool_lehnt_ein_falsches_Passwort_ab_und_speichert_nichts()
        ' The stored connection string is reset first, so the Null check below can pass only if
        ' the rejected save wrote nothing.
        NetCn_speichern("")
        Using frm As New ConnStringTool
            ' The form is shown because Button.PerformClick does nothing unless the button can be
            ' selected, which requires a visible form.
            frm.Show()
            frm.TbxDatenbank.Text = "/tmp/gibt-es-nicht.fdb"
            frm.TbxPasswort.Text = "falsch"
            frm.BtnSpeichern.PerformClick()
            ' A wrong password leaves the dialog open, and no connection string is stored.
            Assert.True(frm.Visible)
            Assert.Null(FB_Connstring_auslesen())

            frm.TbxPasswort.Text = "masterkey"
            frm.BtnSpeichern.PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
        End Using
        Assert.Contains("gibt-es-nicht.fdb", FB_Connstring_auslesen())
    End Sub

    <Fact>
    Public Sub Eine_Sicherung_in_RestoreSource_kommt_beim_Start_des_Servers_zurück()
        Dim ordner As String = NeueDatenbank()
        Ausführen("INSERT INTO GUARD_BOOK (ZEIT,TEXT) VALUES (@p0,@p1)", Now, "Marke vor der Sicherung")
        ' InstPath is pointed at the test folder so that Back_up and Restore work inside it; the
        ' folder must end with a separator because the subpaths are appended directly.
        Using schlüssel = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(strCurrentUserKey)
            schlüssel.SetValue("InstPath", ordner)
        End Using
        RegPfadeAuslesen()
        Dim datei As String = "VellaLor_" & Format(Today, "yyyy_MM_dd") & ".fbk"
        MitDialogen(Sub() Back_up(ordner & "resources/RestoreSource"), Sub(f) f.DialogResult = DialogResult.OK)
        ' The marker row is deleted, so finding it again after Restore can only come from the
        ' backup.
        Ausführen("DELETE FROM GUARD_BOOK")
        FbCn.Close()
        ' Pooled connections are cleared as well, so no attachment from this test stays open while
        ' Restore replaces the database.
        FbConnection.ClearAllPools()

        ' Wie Startup auf dem Server: die eine Datei in RestoreSource wird mit "Ja" eingespielt.
        MitDialogen(Sub() Restore(), Sub(f) f.DialogResult = DialogResult.Yes)
        Assert.True(FB_Conn_herstellen())
        Assert.Equal("Marke vor der Sicherung", Wert("SELECT TEXT FROM GUARD_BOOK"))
        ' After a successful restore, the backup file has moved from RestoreSource to backups, and
        ' RestoreSource is empty.
        Assert.True(IO.File.Exists(ordner & "backups/" & datei))
        Assert.Empty(IO.Directory.GetFiles(ordner & "resources/RestoreSource"))
    End Sub

    <Fact>
    Public Sub Eine_Sicherung_die_nicht_zurückkommt_bleibt_in_RestoreSource()
        Dim ordner As String = NeueDatenbank()
        Using schlüssel = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(strCurrentUserKey)
            schlüssel.SetValue("InstPath", ordner)
        End Using
        RegPfadeAuslesen()
        Dim datei As String = ordner & "resources/RestoreSource/VellaLor_" & Format(Today, "yyyy_MM_dd") & ".fbk"
        IO.Directory.CreateDirectory(ordner & "resources/RestoreSource")
        ' A text file with a backup name is not a valid backup, so Restore fails and must leave
        ' the file where it was.
        IO.File.WriteAllText(datei, "keine Sicherung")
        MitDialogen(Sub() Restore(), Sub(f) f.DialogResult = DialogResult.Yes)
        Assert.True(IO.File.Exists(datei))
    End Sub
End Class
