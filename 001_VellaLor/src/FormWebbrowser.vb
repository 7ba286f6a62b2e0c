''' <summary>
''' Browserfenster für die freigegebenen Internetadressen (Tabelle URL, RELEASED_URL). Geöffnet von
''' Webbrowser_thread (Wachbuch: TSBwww).
''' </summary>
Public Class FormWebbrowser
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The form builds its controls in code, and WithEvents lets the Handles clause below catch the
    ''' selection change.
    ''' </summary>
    Private WithEvents CbxURL As ComboBox
    Private ReadOnly Browser As WebBrowser

    Public Sub New()
        Text = "Freigegebene Internetseiten"
        ClientSize = New Size(1024, 700)
        StartPosition = FormStartPosition.CenterScreen
        Browser = New WebBrowser With {.Dock = DockStyle.Fill, .ScriptErrorsSuppressed = True}
        CbxURL = New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
        ' Docking places the last added control first, so CbxURL takes the top strip and the
        ' browser fills what is left; in the other order the browser would cover the box.
        Controls.Add(Browser)
        Controls.Add(CbxURL)
    End Sub

    Private Sub FormWebbrowser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each row As DataRow In tblURL.Rows
            CbxURL.Items.Add(row("RELEASED_URL").ToString.Trim)
        Next
        ' Setting the first index raises SelectedIndexChanged, so the first address opens at once;
        ' with an empty table nothing opens.
        If CbxURL.Items.Count > 0 Then CbxURL.SelectedIndex = 0
    End Sub

    ''' <summary>Nur die freigegebenen Adressen sind wählbar; eine ohne Schema bekommt http://.</summary>
    Private Sub CbxURL_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbxURL.SelectedIndexChanged
        Dim url As String = CbxURL.SelectedItem.ToString
        If Not url.Contains("://") Then url = "http://" & url
        Try
            Browser.Navigate(url)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub FormWebbrowser_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Clears the shared reference so it no longer points at a closed form.
        frmWebbrowser = Nothing
    End Sub
End Class
