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
        Assert.ThrowsAny(Of FbException)(Sub() DB_erstellen())
        Assert.True(FB_Conn_herstellen())
        Using cmd As New FbCommand("SELECT COUNT(*) FROM T_BLEIBT", FbCn)
            Assert.Equal(0, CInt(cmd.ExecuteScalar()))
        End Using
    End Sub

    <Fact>
    Public Sub ConnStringTool_lehnt_ein_falsches_Passwort_ab_und_speichert_nichts()
        NetCn_speichern("")
        Using frm As New ConnStringTool
            frm.Show()
            frm.TbxDatenbank.Text = "/tmp/gibt-es-nicht.fdb"
            frm.TbxPasswort.Text = "falsch"
            frm.BtnSpeichern.PerformClick()
            Assert.True(frm.Visible)
            Assert.Null(FB_Connstring_auslesen())

            frm.TbxPasswort.Text = "masterkey"
            frm.BtnSpeichern.PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
        End Using
        Assert.Contains("gibt-es-nicht.fdb", FB_Connstring_auslesen())
    End Sub
End Class
