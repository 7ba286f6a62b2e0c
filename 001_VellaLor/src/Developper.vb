Option Compare Text
Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Datenbetrachter. Mit entwickler = False (Menü "Datenauslagerung") zeigt er die Datensätze, die
''' die Datensicherung (004) in die *_ARCHIV-Tabellen ausgelagert hat. Mit entwickler = True ist er
''' das Entwickler-Werkzeug: alle Tabellen der Datenbank und der Dekryptierer.
''' </summary>
Public Class Developper

    Private ReadOnly blEntwickler As Boolean
    Private tblAnzeige As DataTable

    ''' <summary>Die Tabellen, in die 004 auslagert.</summary>
    Public Shared ReadOnly ArchivTabellen As String() = {"GUARD_BOOK_ARCHIV", "IMAP_MAIL_ARCHIV", "CUST_NOTES_ARCHIV", "MAIL_ATTACHMENTS_ARCHIV"}

    Public Sub New(entwickler As Boolean)
        InitializeComponent()
        blEntwickler = entwickler
    End Sub

    Private Sub Developper_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CbxTabelle.Items.Clear()
        If blEntwickler Then
            Text = "Entwickler"
            BtnDekryptierer.Visible = True
            sql = "SELECT TRIM(RDB$RELATION_NAME) FROM RDB$RELATIONS WHERE RDB$SYSTEM_FLAG = 0 AND RDB$VIEW_BLR IS NULL ORDER BY 1"
            Try
                Fbcmd = New FbCommand(sql, FbCn)
                Using reader As FbDataReader = Fbcmd.ExecuteReader
                    While reader.Read
                        CbxTabelle.Items.Add(reader.GetString(0))
                    End While
                End Using
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            Text = "Datenauslagerung - ausgelagerte Datensätze"
            BtnDekryptierer.Visible = False
            CbxTabelle.Items.AddRange(ArchivTabellen)
        End If
        If CbxTabelle.Items.Count > 0 Then CbxTabelle.SelectedIndex = 0
    End Sub

    Private Sub CbxTabelle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbxTabelle.SelectedIndexChanged
        Tabelle_anzeigen(CbxTabelle.Text)
    End Sub

    ''' <summary>Zeigt alle Zeilen der Tabelle, die neuesten zuerst.</summary>
    Private Sub Tabelle_anzeigen(strTabelle As String)
        tblAnzeige = New DataTable
        ' Der Name kommt nur aus der Auswahlliste (feste Namen oder RDB$RELATIONS)
        sql = "SELECT * FROM " & strTabelle & " ORDER BY 1 DESC"
        Try
            FbDa = New FbDataAdapter(sql, FbCn)
            FbDa.Fill(tblAnzeige)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        DgvDaten.DataSource = tblAnzeige
        TSLAnzahl.Text = tblAnzeige.Rows.Count & " Datensätze"
    End Sub

    Private Sub BtnDekryptierer_Click(sender As Object, e As EventArgs) Handles BtnDekryptierer.Click
        Dekryptierer.Show()
    End Sub

    Private Sub BtnSchliessen_Click(sender As Object, e As EventArgs) Handles BtnSchliessen.Click
        Close()
    End Sub

    Private Sub Developper_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        HintergrundFarbe_anpassen(Me)
    End Sub

End Class
