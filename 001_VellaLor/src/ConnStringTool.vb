Imports FirebirdSql.Data.FirebirdClient
Imports FirebirdSql.Data.Services

''' <summary>
''' Assistent für die Verbindungsparameter: Server, Datenbankdatei, Benutzer und Passwort werden
''' am Server geprüft und dann verschlüsselt als NETCn gespeichert.
''' </summary>
Public Class ConnStringTool

    Private Sub ConnStringTool_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim csb As New FbConnectionStringBuilder(If(strNetCn, ""))
        If csb.DataSource <> "" Then TbxServer.Text = csb.DataSource
        TbxDatenbank.Text = If(csb.Database <> "", csb.Database, Serverpfad(strDBPath & strDBName))
        If csb.UserID <> "" Then TbxBenutzer.Text = csb.UserID
        LblStatus.Text = ""
    End Sub

    Private Function Verbindungszeichenkette() As String
        Dim csb As New FbConnectionStringBuilder With {
            .DataSource = TbxServer.Text.Trim,
            .Database = TbxDatenbank.Text.Trim,
            .UserID = TbxBenutzer.Text.Trim,
            .Password = TbxPasswort.Text,
            .Dialect = 3,
            .Charset = "UTF8"
        }
        Return csb.ToString
    End Function

    ''' <summary>
    ''' Meldet sich mit Benutzer und Passwort am Server an. Die Datenbankdatei muss dafür noch
    ''' nicht bestehen, denn beim ersten Start legt das Programm sie an.
    ''' </summary>
    Private Function Verbindung_prüfen() As Boolean
        Try
            Dim server As New FbServerProperties(Verbindungszeichenkette())
            LblStatus.Text = "Verbindung hergestellt: " & server.GetServerVersion()
            LblStatus.ForeColor = Color.DarkGreen
            Return True
        Catch ex As Exception
            LblStatus.Text = "Keine Verbindung: " & ex.Message
            LblStatus.ForeColor = Color.Red
            Return False
        End Try
    End Function

    Private Sub BtnTesten_Click(sender As Object, e As EventArgs) Handles BtnTesten.Click
        Verbindung_prüfen()
    End Sub

    Private Sub BtnSpeichern_Click(sender As Object, e As EventArgs) Handles BtnSpeichern.Click
        If TbxServer.Text.Trim = "" OrElse TbxDatenbank.Text.Trim = "" Then
            LblStatus.Text = "Bitte Server und Datenbankdatei angeben"
            LblStatus.ForeColor = Color.Red
            Exit Sub
        End If
        If Not Verbindung_prüfen() Then Exit Sub
        NetCn_speichern(Verbindungszeichenkette())
        ' The program goes on connected with what was stored (on a first start the database file
        ' is created after this dialog, so the open fails here).
        FB_Conn_herstellen()
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
