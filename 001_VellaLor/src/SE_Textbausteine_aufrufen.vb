''' <summary>
''' Lists the general text snippets and passes a clicked snippet's text to
''' frmSondereinsatz.Text_hinzufügen. Load reloads the table first and closes itself when the table
''' is empty. Closing clears the global frmTextbausteine_aufrufen reference.
''' </summary>
Public Class SE_Textbausteine_aufrufen

    ''' <summary>
    ''' Binding the list during Load raises SelectedIndexChanged, and this flag blocks those events
    ''' until Load has finished.
    ''' </summary>
    Dim frmgeladen As Boolean = False

    Private Sub Textbausteine_aufrufen_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        frmTextbausteine_aufrufen = Nothing
    End Sub

    Private Sub Textbausteine_aufrufen_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        TblTextbausteine_Allgemein_laden()

        If tblTextbausteine_Allgemein.Rows.Count = 0 Then
            MsgBox("Es sind keine Textbausteine angelegt")
            frmTextbausteine_aufrufen = Nothing
            ' An empty table disposes the form at once and clears its global reference.
            MyBase.Dispose()
        Else
            Dim BindingSource1 As New BindingSource
            BindingSource1.DataSource = tblTextbausteine_Allgemein
            LbxTextbausteine.DataSource = BindingSource1

            LbxTextbausteine.DisplayMember = "TEXT"
            ' Setting the index to -1 means no snippet is preselected, so only a click sends text.
            LbxTextbausteine.SelectedIndex = -1
        End If

        LbxTextbausteine.Show()
        frmgeladen = True
    End Sub

    Private Sub LbxTextbausteine_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LbxTextbausteine.SelectedIndexChanged

        If frmgeladen = False Then
            Exit Sub
        End If

        If LbxTextbausteine.SelectedIndex = -1 Then
            Exit Sub
        End If


        ' Text returns the TEXT display member of the selected row.
        frmSondereinsatz.Text_hinzufügen(LbxTextbausteine.Text)
    End Sub

    Private Sub SE_Textbausteine_aufrufen_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        HintergrundFarbe_anpassen(Me)
    End Sub
End Class
