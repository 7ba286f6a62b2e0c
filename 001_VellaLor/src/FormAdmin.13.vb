Option Compare Text

Imports FirebirdSql.Data.FirebirdClient

Partial Public Class FormAdmin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores and removes customer measures (AC_TIONS), object info texts (OBJ_INFOS) and
    ''' additional email addresses (CUSTOMERS_EMAIL) in the Firebird database, opens two dialogs,
    ''' and reports row counts of a few large tables. Every handler puts its statement in the shared
    ''' sql field, builds the shared Fbcmd on the shared connection FbCn, executes it and then
    ''' reloads the affected display through DgvMassnahmen_Initialize, CUST_OBJ_INFOS_aktualisieren
    ''' or CUST_Zusatz_Emails_aktualisieren. The customer number comes from cell 1 of the current
    ''' DgvKdStammdaten row in some handlers and from strKundenNrAusgewählt in others, so both must
    ''' refer to the same customer. Timestamps are written as text literals in the pattern
    ''' dd.MM.yyyy HH:mm.
    ''' </summary>
    Private Sub BtnMassnahmeSave_Click(sender As Object, e As EventArgs) Handles BtngbxSave6.Click

        strTextTag = TbxMassnahmeWPF.Text.Trim

        ' With no measure row selected the handler inserts new rows for the current customer; with
        ' a row selected it updates the text of that row instead.
        If DgvMassnahmen.SelectedRows.Count = 0 Then

            ' This check guards the later CurrentRow accesses, which read the customer number from
            ' cell 1.
            If DgvKdStammdaten.CurrentCell Is Nothing Then
                MsgBox("Es ist kein Kunde ausgewählt")
                Exit Sub
            End If

            ' A positive intAlarmNummer inserts one row for that alarm with strAlarmText as its
            ' name. Zero or a negative value inserts three default rows instead (numbers 1, 2, 3
            ' named Feuer, Einbruch, Sabotage), all with the same action text.
            If intAlarmNummer > 0 Then

                ' strAlarmMassnahme is spliced into the statement as it stands, so it must already
                ' hold a complete SQL value such as a quoted string. PROCESSED_AT receives the
                ' current time as a fixed-pattern text literal rather than a parameter.
                sql = "INSERT INTO AC_TIONS (CUSTOMER_NR,ACTION_NB,ACTION_NAME,ACTION_TEXT,PROCESSED_BY,PROCESSED_AT) VALUES (@CUSTOMER_NR," & intAlarmNummer & ",@ACTION_NAME," & strAlarmMassnahme & ",@PROCESSED_BY,'" & Now.ToString("dd.MM.yyyy HH:mm") & "')"
                Fbcmd = New FbCommand(sql, FbCn)
                Fbcmd.Parameters.AddWithValue("@CUSTOMER_NR", DgvKdStammdaten.CurrentRow.Cells(1).Value)
                Fbcmd.Parameters.AddWithValue("@ACTION_NAME", strAlarmText)
                Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception
                    ' On failure the handler leaves before the grid reload, so the grid keeps its
                    ' old rows.
                    MsgBox("Die Maßnahme konnte nicht gespeichert werden" & vbNewLine & ex.Message)
                    Exit Sub
                End Try

            Else

                ' The three default inserts run one after another without a transaction. If the
                ' Einbruch insert fails, the Feuer row is already stored and Sabotage is never
                ' attempted.
                sql = "INSERT INTO AC_TIONS (CUSTOMER_NR,ACTION_NB,ACTION_NAME,ACTION_TEXT,PROCESSED_BY,PROCESSED_AT) VALUES (@CUSTOMER_NR,1,'Feuer'," & strAlarmMassnahme & ",@PROCESSED_BY,'" & Now.ToString("dd.MM.yyyy HH:mm") & "')"
                Fbcmd = New FbCommand(sql, FbCn)
                Fbcmd.Parameters.AddWithValue("@CUSTOMER_NR", DgvKdStammdaten.CurrentRow.Cells(1).Value)
                Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Die Maßnahme konnte nicht gespeichert werden" & vbNewLine & ex.Message)
                    Exit Sub
                End Try

                sql = "INSERT INTO AC_TIONS (CUSTOMER_NR,ACTION_NB,ACTION_NAME,ACTION_TEXT,PROCESSED_BY,PROCESSED_AT) VALUES (@CUSTOMER_NR,2,'Einbruch'," & strAlarmMassnahme & ",@PROCESSED_BY,'" & Now.ToString("dd.MM.yyyy HH:mm") & "')"
                Fbcmd = New FbCommand(sql, FbCn)
                Fbcmd.Parameters.AddWithValue("@CUSTOMER_NR", DgvKdStammdaten.CurrentRow.Cells(1).Value)
                Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Die Maßnahme konnte nicht gespeichert werden" & vbNewLine & ex.Message)
                    Exit Sub
                End Try

                sql = "INSERT INTO AC_TIONS (CUSTOMER_NR,ACTION_NB,ACTION_NAME,ACTION_TEXT,PROCESSED_BY,PROCESSED_AT) VALUES (@CUSTOMER_NR,3,'Sabotage'," & strAlarmMassnahme & ",@PROCESSED_BY,'" & Now.ToString("dd.MM.yyyy HH:mm") & "')"
                Fbcmd = New FbCommand(sql, FbCn)
                Fbcmd.Parameters.AddWithValue("@CUSTOMER_NR", DgvKdStammdaten.CurrentRow.Cells(1).Value)
                Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Die Maßnahme konnte nicht gespeichert werden" & vbNewLine & ex.Message)
                    Exit Sub
                End Try
            End If

        Else

            ' The row ID is read from column 0 of the row holding CurrentCell, not from
            ' SelectedRows. Both agree only while the selection follows the current cell. Only the
            ' text, user and time change; number and name stay as stored.
            sql = "UPDATE AC_TIONS SET ACTION_TEXT = @ACTION_TEXT, PROCESSED_BY = @PROCESSED_BY,PROCESSED_AT = '" & Now.ToString("dd.MM.yyyy HH:mm") & "' WHERE ID = " & DgvMassnahmen.Rows(DgvMassnahmen.CurrentCell.RowIndex).Cells(0).Value & ""
            Fbcmd = New FbCommand(sql, FbCn)
            Fbcmd.Parameters.AddWithValue("@ACTION_TEXT", TbxMassnahmeWPF.Text.Trim)
            Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
            Try
                Fbcmd.ExecuteNonQuery()

            Catch ex As Exception
                ' A failed update exits silently, so the edited text stays in the box.
                Exit Sub
            End Try

            ' The box is cleared only after a successful update; the insert paths leave its text
            ' in place.
            TbxMassnahmeWPF.Text = ""
        End If
        ' After reloading, the remembered MassnahmenFilter is applied again to dvMassnahmen. If no
        ' view exists, the filter is reset to empty. An invalid filter expression raises an error,
        ' which the empty Catch swallows.
        DgvMassnahmen_Initialize()
        Try
            If dvMassnahmen IsNot Nothing Then
                dvMassnahmen.RowFilter = MassnahmenFilter
            Else
                MassnahmenFilter = ""
            End If
        Catch ex As Exception
        End Try

        ' Clearing the selection means the next save is an insert unless the user picks a row
        ' again.
        DgvMassnahmen.ClearSelection()
    End Sub

    Private Sub BtnMassnahmeLöschen_Click(sender As Object, e As EventArgs) Handles BtngbxDel7.Click

        If DgvMassnahmen.SelectedRows.Count > 0 Then

            ' Deletes by the ID in column 0 of the current row. Failures are swallowed, and the
            ' grid is reloaded either way.
            sql = "DELETE FROM AC_TIONS WHERE ID = " & DgvMassnahmen.Rows(DgvMassnahmen.CurrentCell.RowIndex).Cells(0).Value & ""
            Fbcmd = New FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            DgvMassnahmen_Initialize()
            Try
                If dvMassnahmen IsNot Nothing Then
                    dvMassnahmen.RowFilter = MassnahmenFilter
                Else
                    MassnahmenFilter = ""
                End If
            Catch ex As Exception
            End Try

        End If

    End Sub

    Private Sub DgvMassnahmen_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DgvMassnahmen.CellMouseClick
        Try
            ' Copies column 4 (the action text) into the edit box so it can be changed and saved
            ' as an update. A missing current cell or a Nothing value throws and is ignored,
            ' leaving the box unchanged.
            TbxMassnahmeWPF.Text = DgvMassnahmen.Rows(DgvMassnahmen.CurrentCell.RowIndex).Cells(4).Value.ToString
        Catch ex As Exception
        End Try

    End Sub

    Private Sub BtnbxObjInfosNeu_Click(sender As Object, e As EventArgs) Handles BtnbxObjInfosNeu.Click
        ' Deselects the list and empties the box so the next save is a fresh entry. The save
        ' button stays disabled until typing re-enables it through TextChanged.
        LbxObjInfos.SelectedIndex = -1
        TbxObjInfosWPF.Text = ""
        TbxObjInfosWPF.Focus()
        TbxObjInfosWPF.SelectAll()
        BtngbxSave4.Enabled = False
    End Sub

    Private Sub BtnbxObjInfosSave_Click(sender As Object, e As EventArgs) Handles BtngbxSave4.Click

        If strKundenNrAusgewählt.Length = 0 Then
            MsgBox("Bitte einen Kunden auswählen")
            Exit Sub
        End If

        ' The trimmed text is kept in the shared strTextTag and inserted as is. Identical texts
        ' may be stored more than once.
        strTextTag = TbxObjInfosWPF.Text.Trim

        sql = "INSERT INTO OBJ_INFOS (CUSTOMER_NR,TXT, PROCESSED_BY,PROCESSED_AT) VALUES (@CUSTOMER_NR,@TXT,@PROCESSED_BY,'" & Now.ToString("dd.MM.yyyy HH:mm") & "')"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@CUSTOMER_NR", strKundenNrAusgewählt)
        Fbcmd.Parameters.AddWithValue("@TXT", strTextTag)
        Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
        Try
            ' Insert errors are swallowed, and the list is refreshed whether or not a row was
            ' added.
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        CUST_OBJ_INFOS_aktualisieren()

    End Sub

    Private Sub TbxObjInfosWPF_TextChanged(sender As Object, e As EventArgs) Handles TbxObjInfosWPF.TextChanged
        ' sender is used late-bound, so this depends on the sender exposing a Text property at run
        ' time. Any non-empty text, even only spaces, enables saving.
        If sender.text.length > 0 Then
            BtngbxSave4.Enabled = True
            ' Der Host meldet keine Eingaben (HostTbx..._ChildChanged), darum zeigt das Feld den Schalter
            BtngbxSave4.Show()
        Else
            BtngbxSave4.Enabled = False
        End If
    End Sub

    Private Sub BtnbxObjInfosDel_Click(sender As Object, e As EventArgs) Handles BtngbxDel5.Click

        If LbxObjInfos.SelectedIndex = -1 Then
            MsgBox("Element zum Löschen auswählen")
            Exit Sub
        End If

        If strKundenNrAusgewählt.Length = 0 Then
            MsgBox("Bitte einen Kunden auswählen")
            Exit Sub
        End If

        ' Matching on customer number and text removes every row with that exact text for the
        ' customer. If the same text was saved twice, one delete removes both.
        sql = "DELETE FROM OBJ_INFOS WHERE CUSTOMER_NR = @CUSTOMER_NR AND TXT = @TXT"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@CUSTOMER_NR", strKundenNrAusgewählt)
        ' The saved text was trimmed before insert, so the trimmed list entry matches the stored
        ' TXT value.
        Fbcmd.Parameters.AddWithValue("@TXT", LbxObjInfos.SelectedItem.ToString.Trim)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        CUST_OBJ_INFOS_aktualisieren()
    End Sub

    Private Sub Button27_Click(sender As Object, e As EventArgs) Handles Button27.Click
        ' Explains that the base address receives the report directly while the additional
        ' addresses are sent a blind copy.
        MsgBox("An die Basis-Email-Adresse erfolgt ein Versand des Rapports direkt," & vbNewLine & "die Zusatzadressen werden BCC benachrichtigt")
    End Sub

    Private Sub BtnSaveZusatzEmail_Click(sender As Object, e As EventArgs) Handles BtnSaveZusatzEmail.Click

        ' The selection check uses DgvKdStammdaten, but the insert uses strKundenNrAusgewählt and
        ' the refresh uses the current row's cell 1.
        If DgvKdStammdaten.SelectedRows.Count = 0 Then
            MsgBox("Es ist kein Kunde ausgewählt")
            Exit Sub
        End If

        If TbxCustBasisZusatzemails.Text.Length = 0 Then
            MsgBox("Bitte Email-Adresse eingeben")
            TbxCustBasisZusatzemails.Select()
            TbxCustBasisZusatzemails.Focus()
            Exit Sub
        End If

        ' A False result from the validity check stops the save without writing anything.
        If Email_Adresse_ist_gültig(TbxCustBasisZusatzemails) = False Then
            Exit Sub
        End If

        ' Both sides are trimmed and lower-cased, so an address that differs from the base address
        ' only in case or surrounding spaces is rejected.
        If TbxCustBasisZusatzemails.Text.Trim.ToLower.Equals(TbxCustBasisEmail.Text.Trim.ToLower) Then
            MsgBox("Diese Adresse ist bereits als Basis Email-Adresse gespeichert")
            Exit Sub
        End If

        ' New addresses start with ACCOUNT_ACTIV and E_MAIL_RAPPORT_VERSENDEN both set to 1,
        ' meaning active and receiving reports.
        sql = "INSERT INTO CUSTOMERS_EMAIL (CUSTOMER_NR,E_MAIL,PROCESSED_BY,PROCESSED_AT,ACCOUNT_ACTIV,E_MAIL_RAPPORT_VERSENDEN) VALUES (@CUSTOMER_NR,@E_MAIL,@PROCESSED_BY,'" & Now.ToString("dd.MM.yyyy HH:mm") & "',1,1)"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@CUSTOMER_NR", strKundenNrAusgewählt)
        Fbcmd.Parameters.AddWithValue("@E_MAIL", TbxCustBasisZusatzemails.Text.Trim)
        Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox("Die Email-Adresse konnte nicht gespeichert werden" & vbNewLine & ex.Message)
        End Try

        ' The list is refreshed even when the insert failed, after the error message.
        CUST_Zusatz_Emails_aktualisieren(DgvKdStammdaten.CurrentRow.Cells(1).Value.ToString)

    End Sub

    Private Sub BtngbxDel2_Click(sender As Object, e As EventArgs) Handles BtngbxDel2.Click

        If DgvKdStammdaten.SelectedRows.Count = 0 Then
            MsgBox("Es ist kein Kunde ausgewählt")
            Exit Sub
        End If

        If LbxEmail.SelectedItems.Count = 0 Then
            MsgBox("Es ist keine zu löschende Email-Adresse ausgewählt")
            Exit Sub
        End If

        ' Deleting does not remove the row; it sets both flags to 0 and records who made the
        ' change and when. Adding the same address later inserts a further row next to the
        ' deactivated one.
        sql = "UPDATE CUSTOMERS_EMAIL SET PROCESSED_BY = @PROCESSED_BY, PROCESSED_AT = '" & Now.ToString("dd.MM.yyyy HH:mm") & "', ACCOUNT_ACTIV = 0, E_MAIL_RAPPORT_VERSENDEN = 0 WHERE CUSTOMER_NR = @CUSTOMER_NR AND E_MAIL = @E_MAIL"
        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
        Fbcmd.Parameters.AddWithValue("@CUSTOMER_NR", strKundenNrAusgewählt)
        Fbcmd.Parameters.AddWithValue("@E_MAIL", LbxEmail.SelectedItem.ToString.Trim)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        CUST_Zusatz_Emails_aktualisieren(strKundenNrAusgewählt)
        ' The delete button is hidden after every deletion attempt, whether or not the update
        ' succeeded.
        BtngbxDel2.Hide()

    End Sub

    Private Sub Button28_Click(sender As Object, e As EventArgs) Handles Button28.Click
        Notice.ShowDialog()
    End Sub

    Private Sub Button29_Click(sender As Object, e As EventArgs) Handles Button29.Click
        KomfortButtonEinrichten.ShowDialog()
    End Sub

    Private Sub VerbindungHerstellenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerbindungHerstellenToolStripMenuItem.Click

        ' The data import menu item is enabled only while the connection attempt reports success,
        ' and disabled again after a failed attempt.
        If FB_Conn_SE_hergestellt() = False Then
            MsgBox("Die Datenbankverbindung konnte nicht hergestellt werden")
            DatenimportToolStripMenuItem1.Enabled = False
        Else
            MsgBox("Die Datenbankverbindung wurde erfolgreich hergestellt")
            DatenimportToolStripMenuItem1.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Reads all non-system table names from Firebird's RDB$RELATIONS, counts the rows of each, and
    ''' lists four named tables that exceed 500 rows. Each listed table gets a grade: above 10000
    ''' very urgent, above 5000 urgent, otherwise recommended. For example, GUARD_BOOK with 7200
    ''' rows is listed as dringend, while one with exactly 5000 rows is listed as empfohlen.
    ''' </summary>
    Private Sub Anzahl_Datensätze_aller_Tabellen_überwachen()
        Dim tblSuche As New DataTable

        sql = "SELECT RDB$RELATION_NAME FROM RDB$RELATIONS WHERE RDB$SYSTEM_FLAG=0" 'Die Namen aller Tabellen laden
        FbDa = New FbDataAdapter(sql, FbCn)
        Try
            ' If the name query fails, tblSuche stays empty, no table is counted, and only the
            ' header plus the no-table notice is shown.
            FbDa.Fill(tblSuche)
        Catch ex As Exception

        End Try

        Dim intAnzahlDS As Integer
        Dim intAnzahlTabellen As Integer = 0
        sb = New System.Text.StringBuilder

        Try
            sb.Append("Tabellen mit mehr als 500 Datensätzen: " & vbNewLine & vbNewLine)

            For i = 0 To tblSuche.Rows.Count - 1
                ' RDB$RELATION_NAME is a fixed-width padded field, so the name is trimmed before
                ' it is put into the count query and compared in the Select Case.
                sql = "SELECT COUNT(*) FROM (SELECT * FROM " & tblSuche.Rows(i).Item(0).ToString.Trim & ")" 'Die Datensätze aller Tabellen zählen
                intAnzahlDS = 0
                Fbcmd = New FbCommand(sql, FbCn)
                Try
                    ' A failed count leaves intAnzahlDS at 0, so that table is skipped rather than
                    ' aborting the loop.
                    intAnzahlDS = Fbcmd.ExecuteScalar
                Catch ex As Exception
                End Try

                If intAnzahlDS > 500 Then

                    ' Tables other than these four are counted but never reported. Under Option
                    ' Compare Text this string Select Case ignores case.
                    Select Case tblSuche.Rows(i).Item(0).ToString.Trim
                        Case "GUARD_BOOK"
                            Select Case intAnzahlDS
                                Case Is > 10000
                                    sb.Append(tblSuche.Rows(i).Item(0).ToString.Trim & " (" & intAnzahlDS & ") - Auslagerung sehr dringend" & vbNewLine)
                                Case Is > 5000
                                    sb.Append(tblSuche.Rows(i).Item(0).ToString.Trim & " (" & intAnzahlDS & ") - Auslagerung dringend" & vbNewLine)
                                Case Else
                                    sb.Append(tblSuche.Rows(i).Item(0).ToString.Trim & " (" & intAnzahlDS & ") - Auslagerung empfohlen" & vbNewLine)
                            End Select
                            intAnzahlTabellen += 1
                        Case "IMAP_MAIL"
                            Select Case intAnzahlDS
                                Case Is > 10000
                                    sb.Append(tblSuche.Rows(i).Item(0).ToString.Trim & " (" & intAnzahlDS & ") - Auslagerung sehr dringend" & vbNewLine)
                                Case Is > 5000
                                    sb.Append(tblSuche.Rows(i).Item(0).ToString.Trim & " (" & intAnzahlDS & ") - Auslagerung dringend" & vbNewLine)
                                Case Else
                                    sb.Append(tblSuche.Rows(i).Item(0).ToString.Trim & " (" & intAnzahlDS & ") - Auslagerung empfohlen" & vbNewLine)
                            End Select
                            intAnzahlTabellen += 1
                        Case "CUST_NOTES"
                            Select Case intAnzahlDS
                                Case Is > 10000
                                    sb.Append(tblSuche.Rows(i).Item(0).ToString.Trim & " (" & intAnzahlDS & ") - Auslagerung sehr dringend" & vbNewLine)
                                Case Is > 5000
                                    sb.Append(tblSuche.Rows(i).Item(0).ToString.Trim & " (" & intAnzahlDS & ") - Auslagerung dringend" & vbNewLine)
                                Case Else
                                    sb.Append(tblSuche.Rows(i).Item(0).ToString.Trim & " (" & intAnzahlDS & ") - Auslagerung empfohlen" & vbNewLine)
                            End Select
                            intAnzahlTabellen += 1
                        Case "MAIL_ATTACHMENTS"
                            Select Case intAnzahlDS
                                Case Is > 10000
                                    sb.Append(tblSuche.Rows(i).Item(0).ToString.Trim & " (" & intAnzahlDS & ") - Auslagerung sehr dringend" & vbNewLine)
                                Case Is > 5000
                                    sb.Append(tblSuche.Rows(i).Item(0).ToString.Trim & " (" & intAnzahlDS & ") - Auslagerung dringend" & vbNewLine)
                                Case Else
                                    sb.Append(tblSuche.Rows(i).Item(0).ToString.Trim & " (" & intAnzahlDS & ") - Auslagerung empfohlen" & vbNewLine)
                            End Select
                            intAnzahlTabellen += 1
                    End Select
                End If
            Next

        Catch ex As Exception
        End Try

        ' The header line is always shown. When no listed table passed the threshold, a notice
        ' replaces the empty list.
        If intAnzahlTabellen > 0 Then
            MsgBox(sb.ToString)
        Else
            sb.Append("- keine Tabelle hat mehr als 500 Datensätze")
            MsgBox(sb.ToString)
        End If

        ' sb is a shared field and is released here after the report has been displayed.
        sb = Nothing

    End Sub

End Class
