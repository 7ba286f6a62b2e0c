' Event handlers for the admin form. A manual database backup runs on a background thread, and the
' form refuses to close while that thread is alive. Selections in grids and lists are copied into
' the WPF text boxes, and they decide whether the save, delete and update buttons are shown. A
' user's checked rights are snapshotted when the user is picked, and the update button appears
' only when the current checked rights differ from that snapshot. Option Compare Text makes every
' string comparison with = in this file ignore case, but String.Equals calls still compare
' exactly.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports System.Management
Imports System.Security.Cryptography
Imports System.Text
Imports FirebirdSql
Imports FirebirdSql.Data
Imports FirebirdSql.Data.FirebirdClient
Imports System.Windows.Forms
Imports System.Threading


Partial Public Class FormAdmin
    Inherits System.Windows.Forms.Form

    ' The backup started here; backUpThread is also taken by the CARDAS PROTECT loop.
    Private Shared manuelleSicherung As Thread

    ''' <summary>
    ''' Starts the manual backup. With a debugger attached, the server check and the confirmation
    ''' are skipped. Otherwise intVersion 1 only shows a message, 0 asks for confirmation and then
    ''' opens the same folder dialog, and any other value does nothing.
    ''' </summary>
    Private Sub ManuellToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManuellToolStripMenuItem.Click
        ' The guard reads manuelleSicherung, so it sees only a backup started from this menu that
        ' is still running.
        If manuelleSicherung IsNot Nothing AndAlso manuelleSicherung.IsAlive Then
            MsgBox("Die Datenbanksicherung läuft noch. Bitte warten...")
            Exit Sub
        End If
        Dim fbDialog = New FolderBrowserDialog
        Dim strPath As String = strBackupPath
        Dim strDt As String = ""

        If System.Diagnostics.Debugger.IsAttached Then
            With fbDialog
                .Description = "Bitte den Speicherpfad wählen ..."
                .ShowNewFolderButton = True

                ' Comparing a String to Nothing with = is also True for "", so an empty
                ' strBackupPath falls back to the desktop as well.
                If strPath = Nothing Then
                    .SelectedPath = My.Computer.FileSystem.SpecialDirectories.Desktop
                Else
                    .SelectedPath = strPath
                End If
                If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    ' The file name shown uses a zero-padded year_month_day date, matching the
                    ' "VellaLor_" prefix and the ".fbk" extension.
                    strDt = Format(Today, "yyyy_MM_dd")
                    ' The message only shows the expected file name. Back_up receives only the
                    ' chosen folder, not this name.
                    MsgBox("Die Sicherung erfolgt unter... " & .SelectedPath & "\VellaLor_" & strDt & ".fbk")
                    Me.Cursor = Cursors.WaitCursor
                    ' DoEvents lets the wait cursor paint before the thread is created.
                    System.Windows.Forms.Application.DoEvents()
                    ' The thread goes into the shared backUpThread, which FormClosing checks, and
                    ' into manuelleSicherung, which the guard above checks.
                    backUpThread = New Thread(AddressOf Back_up)
                    manuelleSicherung = backUpThread
                    ' Thread.Start(Object) hands SelectedPath to Back_up as its parameter, and
                    ' this handler returns right away.
                    backUpThread.Start(.SelectedPath)
                    ' The cursor is reset as soon as the thread has started, so it does not show
                    ' how long the backup takes.
                    Me.Cursor = Cursors.Default
                End If
            End With
        Else
            ' 1 is treated as a client installation, where the backup is refused.
            Select Case intVersion
                Case 1

                    MsgBox("Diese Aufgabe steht nur auf dem Server zur Verfügung")

                Case 0

                    ' Answering No ends here, before the folder dialog is shown.
                    If MessageBox.Show("Soll ich die Datenbanksicherung ausführen?" & vbNewLine & vbNewLine & _
                                           "Dieser Vorgang kann je nach Datenbankgröße mehrere Minuten dauern!", _
                                           "Datenbanksicherung starten?", _
                                           MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then Exit Sub

                    With fbDialog
                        .Description = "Bitte den Speicherpfad wählen ..."
                        .ShowNewFolderButton = True

                        If strPath = Nothing Then
                            .SelectedPath = My.Computer.FileSystem.SpecialDirectories.Desktop
                        Else
                            .SelectedPath = strPath
                        End If
                        If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                            strDt = Format(Today, "yyyy_MM_dd")
                            MsgBox("Die Sicherung erfolgt unter... " & .SelectedPath & "\VellaLor_" & strDt & ".fbk")
                            Me.Cursor = Cursors.WaitCursor
                            System.Windows.Forms.Application.DoEvents()
                            backUpThread = New Thread(AddressOf Back_up)
                            manuelleSicherung = backUpThread
                            backUpThread.Start(.SelectedPath)
                            Me.Cursor = Cursors.Default
                        End If
                    End With

            End Select
        End If

    End Sub


    ''' <summary>
    ''' Column 1 goes to the search box and column 2 to the text box, and Tag keeps a copy of each
    ''' loaded value. The empty Catch absorbs failures: a header click gives RowIndex -1, which
    ''' makes Rows() throw, and an empty cell has Value Nothing, which makes ToString throw.
    ''' </summary>
    Private Sub DgvTextbausteine_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DgvTextbausteine.CellMouseClick
        If sender.selectedrows.count = 0 Then Exit Sub
        Try
            TbxTextSucheWPF.Text = DgvTextbausteine.Rows(e.RowIndex).Cells(1).Value.ToString()
            hostTbxTextSuche.Visible = True
            TbxTextSucheWPF.IsReadOnly = True
            TbxTextWPF.Text = DgvTextbausteine.Rows(e.RowIndex).Cells(2).Value.ToString
            TbxTextSucheWPF.Tag = TbxTextSucheWPF.Text
            TbxTextWPF.Tag = TbxTextWPF.Text
        Catch ex As Exception
            ' do nothing
        End Try
    End Sub


    ''' <summary>
    ''' Same loading as for DgvTextbausteine, with the columns taken from the status message grid.
    ''' </summary>
    Private Sub DgvStatusmeldungen_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DgvStatusmeldungen.CellMouseClick
        If sender.selectedrows.count = 0 Then Exit Sub
        Try
            TbxTextSucheWPF.Text = DgvStatusmeldungen.Rows(e.RowIndex).Cells(1).Value.ToString()
            hostTbxTextSuche.Visible = True
            TbxTextSucheWPF.IsReadOnly = True
            TbxTextWPF.Text = DgvStatusmeldungen.Rows(e.RowIndex).Cells(2).Value.ToString
            TbxTextSucheWPF.Tag = TbxTextSucheWPF.Text
            TbxTextWPF.Tag = TbxTextWPF.Text
        Catch ex As Exception
            ' do nothing
        End Try
    End Sub


    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click
        Dim strText As String = "Verbindungsinformationen zum Abrufen der Alarmmails"
        MsgBox(strText)
    End Sub


    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim strText As String = "Diese Informationen werden zum Versenden der Rapporte benötigt"
        MsgBox(strText)
    End Sub


    Private Sub DgvMassnahmen_SelectionChanged(sender As Object, e As EventArgs) Handles DgvMassnahmen.SelectionChanged
        ' Only clears the text when nothing is selected; a new selection does not load text here.
        If DgvMassnahmen.SelectedRows.Count = 0 Then TbxMassnahmeWPF.Text = ""
    End Sub


    ''' <summary>
    ''' A valid address returns True. When Ist_Email_Adresse_gültig rejects the trimmed text,
    ''' IsValidEmail decides the message: a passing format check means "not deliverable", a failing
    ''' one means "bad format". Both failure paths focus the box and return False.
    ''' </summary>
    Private Function Email_Adresse_ist_gültig(tbx As TextBox) As Boolean

        If Not ModuleFunctions.Ist_Email_Adresse_gültig(tbx.Text.Trim) Then
            If ModuleFunctions.IsValidEmail(tbx.Text.Trim) Then
                MsgBox("Eine E-Mail mit der Adresse '" & _
                       tbx.Text.Trim & "' ist nicht zustellbar" & _
                       vbNewLine & vbNewLine & _
                       "Überprüfen Sie die Eintragungen")
                tbx.Focus()
                tbx.Select()
                Return False
            Else
                MsgBox("Die Email-Adresse hat kein gültiges Format" & _
                       vbNewLine & vbNewLine & _
                       "Überprüfen Sie die Eintragungen")
                tbx.Focus()
                tbx.Select()
                Return False
            End If

        Else
            Return True
        End If

    End Function


    Private Sub TbxKdNr_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TbxKdNr.TextChanged
        ' sender.text is a late-bound call, and Trim makes whitespace-only input count as empty.
        If sender.text.ToString.Trim.Length > 0 Then
            BtnKdSave.Enabled = True
        Else
            BtnKdSave.Enabled = False
        End If
    End Sub


    Private Sub Button34_Click(sender As Object, e As EventArgs) Handles Button34.Click
        MsgBox(strMelderText)
    End Sub


    Private Sub TbxKontaktName_TextChanged(sender As Object, e As EventArgs) Handles TbxKontaktName.TextChanged
        If sender.text.ToString.Trim.Length > 0 Then
            BtngbxSave2.Show()
        Else
            BtngbxSave2.Hide()
        End If
    End Sub


    Private Sub TxtAdmittanceName_TextChanged(sender As Object, e As EventArgs) Handles TxtAdmittanceName.TextChanged
        If sender.text.ToString.Trim.Length > 0 Then
            BtngbxSave3.Show()
        Else
            BtngbxSave3.Hide()
        End If
    End Sub


    ''' <summary>
    ''' ChildChanged is raised when the hosted WPF element is replaced, not on each keystroke, and
    ''' the test reads the host's own Text.
    ''' </summary>
    Private Sub HostTbxObjInfos_ChildChanged(sender As Object, e As System.Windows.Forms.Integration.ChildChangedEventArgs) Handles hostTbxObjInfos.ChildChanged
        If sender.text.ToString.Trim.Length > 0 Then
            BtngbxSave4.Show()
        Else
            BtngbxSave4.Hide()
        End If
    End Sub


    Private Sub HostTbxBausteinNeu_ChildChanged(sender As Object, e As System.Windows.Forms.Integration.ChildChangedEventArgs) Handles hostTbxBausteinNeu.ChildChanged
        If sender.text.ToString.Trim.Length > 0 Then
            BtngbxSave5.Show()
        Else
            BtngbxSave5.Hide()
        End If
    End Sub


    Private Sub HostTbxMassnahme_ChildChanged(sender As Object, e As System.Windows.Forms.Integration.ChildChangedEventArgs) Handles hostTbxMassnahme.ChildChanged
        If sender.text.ToString.Trim.Length > 0 Then
            BtngbxSave6.Show()
        Else
            BtngbxSave6.Hide()
        End If
    End Sub


    Private Sub TxtZusatzEmail_TextChanged(sender As Object, e As EventArgs) Handles TbxCustBasisZusatzemails.TextChanged
        If sender.text.ToString.Trim.Length > 0 Then
            BtnSaveZusatzEmail.Show()
        Else
            BtnSaveZusatzEmail.Hide()
        End If
    End Sub


    Private Sub BtnSonderzutrittNeueZeile_VisibleChanged(sender As Object, e As EventArgs) Handles BtngbxSave3.VisibleChanged
        ' BtngbxSave3 is enabled again every time it becomes visible, which
        ' TxtAdmittanceName_TextChanged triggers.
        If sender.visible = True Then sender.enabled = True
    End Sub


    Private Sub TbxNeuesKw1_TextChanged(sender As Object, e As EventArgs) Handles TbxNeuesKw1.TextChanged
        ' The button is hidden first, so any edit hides it unless both keyword boxes still have
        ' non-blank text. TbxNeuesKw2_TextChanged applies the same rule from the other side.
        BtnKwÄndern.Hide()
        If sender.text.ToString.Trim.Length > 0 Then
            If TbxNeuesKw2.Text.Trim.Length > 0 Then
                BtnKwÄndern.Show()
            End If
        End If
    End Sub


    Private Sub TbxNeuesKw2_TextChanged(sender As Object, e As EventArgs) Handles TbxNeuesKw2.TextChanged
        BtnKwÄndern.Hide()
        If sender.text.ToString.Trim.Length > 0 Then
            If TbxNeuesKw1.Text.Trim.Length > 0 Then
                BtnKwÄndern.Show()
            End If
        End If
    End Sub


    Private Sub BtnKontaktAnlegen_VisibleChanged(sender As Object, e As EventArgs) Handles BtngbxSave2.VisibleChanged
        If sender.visible = True Then sender.enabled = True
    End Sub


    Private Sub LbxObjInfos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LbxObjInfos.SelectedIndexChanged
        ' -1 means no selection. The placeholder entry never enables delete. Equals after Trim
        ' compares case-sensitively, unaffected by Option Compare Text.
        If sender.selectedindex = -1 Then
            BtngbxDel5.Hide()
        Else
            If Not LbxObjInfos.SelectedItem.ToString.Trim.Equals("Keine Objekt-Informationen") Then
                BtngbxDel5.Show()
            Else
                BtngbxDel5.Hide()
            End If
        End If
    End Sub


    Private Sub DgvMassnahmen_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DgvMassnahmen.CellContentClick
        ' CellContentClick is raised only for clicks on cell content, so clicks elsewhere in a row
        ' do not change the delete button.
        If DgvMassnahmen.SelectedRows.Count = 0 Then
            BtngbxDel7.Hide()
        Else
            BtngbxDel7.Show()
        End If
    End Sub


    Private Sub TbxKw_TextChanged(sender As Object, e As EventArgs) Handles TbxKw.TextChanged
        ' BtnKwSpeichern needs both TbxKw and TbxMail to have non-blank text. TbxMail_TextChanged
        ' mirrors this test.
        BtnKwSpeichern.Hide()
        If sender.text.ToString.Trim.Length > 0 Then
            If TbxMail.Text.Trim.Length > 0 Then
                BtnKwSpeichern.Show()
            End If
        End If
    End Sub


    Private Sub TbxMail_TextChanged(sender As Object, e As EventArgs) Handles TbxMail.TextChanged
        BtnKwSpeichern.Hide()
        If sender.text.ToString.Trim.Length > 0 Then
            If TbxKw.Text.Trim.Length > 0 Then
                BtnKwSpeichern.Show()
            End If
        End If
    End Sub


    Private Sub LbxEmail_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LbxEmail.SelectedIndexChanged
        ' Selecting the placeholder entry leaves BtngbxDel2 as it was, and this comparison does
        ' not trim the item text.
        If sender.selectedindex < 0 Then
            BtngbxDel2.Hide()
        Else
            If Not sender.selecteditem.ToString.Equals("Keine Zusatz Email-Adressen") Then
                BtngbxDel2.Show()
            End If
        End If
    End Sub


    Private Sub DgvTage_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DgvTage.CellContentClick
        If DgvTage.SelectedRows.Count = 0 Then
            BtnDgvTageLöschen.Hide()
        Else
            BtnDgvTageLöschen.Show()
        End If
    End Sub


    Private Sub LbxURL_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LbxURL.SelectedIndexChanged
        ' Any selection shows and enables Buttonquit15. GbxInternetzugriff_MouseClick clears the
        ' selection to hide it.
        If sender.selectedindex > -1 Then
            Buttonquit15.Show()
            Buttonquit15.Enabled = True
        Else
            Buttonquit15.Hide()
        End If
    End Sub


    Private Sub TbxName_TextChanged(sender As Object, e As EventArgs) Handles TbxName.TextChanged
        With TbxName
            ' Or evaluates both sides. The comparison with strPflichteingabeDefault ignores case,
            ' and text of only spaces counts as input because there is no Trim.
            If .Text.Length = 0 Or .Text = strPflichteingabeDefault Then
                BtnNeuaufnahme.Hide()
            Else
                BtnNeuaufnahme.Show()
                BtnNeuaufnahme.Enabled = True
            End If
        End With
    End Sub


    Private Sub BtnÄndern_VisibleChanged(sender As Object, e As EventArgs) Handles BtnÄndern.VisibleChanged
        ' Keeps BtnNeuaufnahme hidden while BtnÄndern shows. Later typing in TbxName can show it
        ' again.
        If sender.visible = True Then BtnNeuaufnahme.Hide()
    End Sub


    Private Sub BtnÄndernMA_VisibleChanged(sender As Object, e As EventArgs) Handles BtnÄndernMA.VisibleChanged
        If sender.visible = True Then
            BtnHinzuMA.Hide()
        End If
    End Sub


    Private Sub TbxNameMA_TextChanged(sender As Object, e As EventArgs) Handles TbxNameMA.TextChanged
        With sender
            ' With sender makes .Text late-bound. Valid input shows BtnHinzuMA and hides
            ' BtnÄndernMA, whose VisibleChanged handler acts only when it becomes visible.
            If .Text.Length = 0 Or .Text = strPflichteingabeDefault Then
                BtnHinzuMA.Hide()
            Else
                BtnHinzuMA.Show()
                BtnHinzuMA.Enabled = True
                BtnÄndernMA.Hide()
            End If
        End With
    End Sub


    ''' <summary>
    ''' The selected material text is copied into TbxMat, and the save button stays hidden until
    ''' new input.
    ''' </summary>
    Private Sub DgvMat_SelectionChanged(sender As Object, e As EventArgs) Handles DgvMat.SelectionChanged
        ' CurrentCell is the focused cell, so the copied text comes from whichever column of the
        ' selected row holds focus.
        If DgvMat.SelectedRows.Count > 0 Then
            BtnMatLöschen.Show()
            TbxMat.Text = DgvMat.CurrentCell.Value.ToString
            BtnMatSave.Hide()
        Else
            BtnMatLöschen.Hide()
        End If
    End Sub


    Private Sub TabMA_Click(sender As Object, e As EventArgs) Handles TabMA.Click
        ' PerformClick raises Click only when BtnNeuerMA is visible and enabled.
        BtnNeuerMA.PerformClick()
    End Sub


    Private Sub FormAdmin_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Cancelling the close keeps the form open until the thread ends. The thread checked
            ' is whatever backUpThread holds, which may have been started outside the manual menu.
            If Not backUpThread Is Nothing Then
                If backUpThread.IsAlive Then
                    MsgBox("Die Datenbanksicherung läuft noch. Bitte warten...")
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
            ' do nothing
        End Try 'Backup-Thread
    End Sub


    Private Sub LbxNutzer_SelectedValueChanged(sender As Object, e As EventArgs) Handles LbxNutzer.SelectedValueChanged
        ' Trim and ToLower make any casing of "administrator" hide the delete button.
        If LbxNutzer.Text.Trim.ToLower.Equals("administrator") Then
            BtnNutzerLöschen.Hide()
        Else
            BtnNutzerLöschen.Show()
        End If
    End Sub


    Private Sub BtnNutzerLöschen_VisibleChanged(sender As Object, e As EventArgs) Handles BtnNutzerLöschen.VisibleChanged
        If sender.visible = True Then
            ' The red background is set again each time the button becomes visible.
            sender.backcolor = Color.FromArgb(255, 128, 128)
        End If
    End Sub


    ''' <summary>
    ''' The checked items are joined in list order, each followed by a newline, and compared exactly
    ''' with the snapshot from LbxNutzer_MouseUp. For example, a snapshot "A" against a current "A",
    ''' "B" differs, so the update button shows. If the snapshot is Nothing, the comparison throws
    ''' and the button keeps its previous state.
    ''' </summary>
    Private Sub ChLBxNutzerrechte_MouseUp(sender As Object, e As EventArgs) Handles ChLBxNutzerrechte.MouseUp
        Try
            sbNeueListeCheckedItems = New StringBuilder()
            For Each item As String In ChLBxNutzerrechte.CheckedItems
                sbNeueListeCheckedItems.Append(item & vbNewLine)
            Next
            If sbNeueListeCheckedItems.ToString.Trim.Equals(sbAlteListeCheckedItems.ToString.Trim) Then
                BtnNutzerAktualisieren.Hide()
            Else
                BtnNutzerAktualisieren.Show()
            End If
        Catch ex As Exception
            ' do nothing
        End Try
    End Sub


    ''' <summary>
    ''' Snapshots the rights checked at this moment. ChLBxNutzerrechte_MouseUp compares against it to
    ''' decide whether the update button is needed.
    ''' </summary>
    Private Sub LbxNutzer_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles LbxNutzer.MouseUp
        ' The update button is hidden and the rights list's selection is cleared before the new
        ' snapshot is taken.
        BtnNutzerAktualisieren.Hide()
        ChLBxNutzerrechte.ClearSelected()

        '#########################################################################
        '### Alte, aktuelle Liste der dem Nutzer zugeteilten Rechte speichern
        '#########################################################################
        If LbxNutzer.SelectedItems.Count = 0 Then
            ' Nothing here makes the comparison in ChLBxNutzerrechte_MouseUp throw, and that
            ' exception is swallowed.
            sbAlteListeCheckedItems = Nothing
        Else
            ' The snapshot uses the same newline-joined format that ChLBxNutzerrechte_MouseUp
            ' builds, so the two strings can be compared directly.
            sbAlteListeCheckedItems = New StringBuilder()
            For Each item As String In ChLBxNutzerrechte.CheckedItems
                sbAlteListeCheckedItems.Append(item & vbNewLine)
            Next
        End If
        '#########################################################################

    End Sub


    Private Sub BtnNutzerAnlegen_VisibleChanged(sender As Object, e As EventArgs) Handles BtnNutzerAnlegen.VisibleChanged
        ' The rights and password-change groups appear and disappear together with the create
        ' button.
        If sender.visible = True Then
            GbxRechte.Show()
            GbxKennwortÄnderung.Show()
            sender.enabled = True
        Else
            GbxRechte.Hide()
            GbxKennwortÄnderung.Hide()
        End If
    End Sub


    Private Sub GbxKennwörter_VisibleChanged(sender As Object, e As EventArgs) Handles GbxKennwörter.VisibleChanged
        ' Hiding the password group clears both boxes and the stored strKennwort1/strKennwort2
        ' values, so no password survives a hide.
        If sender.visible = False Then
            TbxNutzerKennwort1.Text = ""
            TbxNutzerKennwort2.Text = ""
            strKennwort1 = ""
            strKennwort2 = ""
        End If
    End Sub


    Private Sub TbxNutzer_KeyDown(sender As Object, e As KeyEventArgs) Handles TbxNutzer.KeyDown
        ' Enter moves focus along the chain: user name, first password, second password, then the
        ' create button.
        If e.KeyCode = Keys.Enter Then
            TbxNutzerKennwort1.Select()
            TbxNutzerKennwort1.Focus()
        End If
    End Sub


    Private Sub TbxNutzerKennwort1_KeyDown(sender As Object, e As KeyEventArgs) Handles TbxNutzerKennwort1.KeyDown
        If e.KeyCode = Keys.Enter Then
            TbxNutzerKennwort2.Select()
            TbxNutzerKennwort2.Focus()
        End If
    End Sub


    Private Sub TbxNutzerKennwort2_KeyDown(sender As Object, e As KeyEventArgs) Handles TbxNutzerKennwort2.KeyDown
        If e.KeyCode = Keys.Enter Then
            BtnNutzerAnlegen.Select()
            BtnNutzerAnlegen.Focus()
        End If
    End Sub


    Private Sub CbxKw_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbxKw.SelectedIndexChanged
        ' A negative index clears the label and skips the database query.
        If CbxKw.SelectedIndex < 0 Then
            LblSicherheitskennwort.Text = ""
            Exit Sub
        End If
        Dim dtrEintrag As FirebirdSql.Data.FirebirdClient.FbDataReader = Nothing
        Dim strFrage As String = ""
        Dim strAntwort As String = ""
        Dim strMailAdress As String = ""
        ' The query always reads the newest PW_FORGOTTEN row by highest ID; the selected item does
        ' not enter it.
        sql = "SELECT QUESTION,ANSWER,MAIL_ADDRESS FROM PW_FORGOTTEN WHERE ID = (SELECT MAX(ID) FROM PW_FORGOTTEN)"
        Fbcmd = New FbCommand(sql, FbCn)
        Try
            ' If ExecuteReader fails, dtrEintrag stays Nothing and the column reads below throw.
            dtrEintrag = Fbcmd.ExecuteReader
            dtrEintrag.Read()
        Catch ex As Exception
        End Try

        Try
            ' A missing row (Read returned False), a DBNull column that CType cannot cast, or a
            ' Nothing reader all end in the Catch, which clears the label. Otherwise the label
            ' shows question/answer/address separated by "/".
            strFrage = CType(dtrEintrag("QUESTION"), String)
            strAntwort = CType(dtrEintrag("ANSWER"), String)
            strMailAdress = CType(dtrEintrag("MAIL_ADDRESS"), String)
            LblSicherheitskennwort.Text = strFrage & "/" & strAntwort & "/" & strMailAdress
        Catch ex As Exception
            LblSicherheitskennwort.Text = ""
        Finally
            ' The reader is closed and the shared Fbcmd disposed whether or not the read worked.
            If dtrEintrag IsNot Nothing Then dtrEintrag.Close()
            Fbcmd.Dispose()
        End Try

    End Sub


    Private Sub CbxKw_MouseClick(sender As Object, e As MouseEventArgs) Handles CbxKw.MouseClick
        ' Any click opens the list, not only a click on the arrow.
        CbxKw.DroppedDown = True

    End Sub


    Private Sub Gbx1_MouseClick(sender As Object, e As MouseEventArgs) Handles Gbx1.MouseClick
        ' Setting -1 raises CbxKw_SelectedIndexChanged, which clears LblSicherheitskennwort.
        CbxKw.SelectedIndex = -1
    End Sub


    Private Sub GbxInternetzugriff_MouseClick(sender As Object, e As MouseEventArgs) Handles GbxInternetzugriff.MouseClick
        ' Clearing the URL selection raises LbxURL_SelectedIndexChanged, which hides Buttonquit15.
        LbxURL.SelectedIndex = -1
    End Sub


End Class
