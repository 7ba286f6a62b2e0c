Imports FirebirdSql.Data.FirebirdClient
Imports System.Threading
Partial Public Class FormAdmin ' Sonstige Funktionen u.a. Sonderzutritt mit Name definieren und dazugehörige PW
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies rows from seven tables read over FbCnSE into tables of the same names on FbCn, and
    ''' removes duplicates in each target table right after its insert. It exits before anything is
    ''' read if FB_Conn_SE_hergestellt reports failure. The seven blocks are independent and run in
    ''' a fixed order. A failure in one block, or in one row, is reported by message box (or ignored
    ''' for the duplicate cleanup) and the remaining blocks still run.
    ''' </summary>
    Private Sub DatenimportToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DatenimportToolStripMenuItem1.Click
        'Kopieren der Datensätze in die Originaltabellen


        If Not FB_Conn_SE_hergestellt() Then Exit Sub



        ' PATIENTEN
        sql = "SELECT * FROM PATIENTEN_SE"
        ' A fresh table is created before Fill, so if reading fails, dt1 stays empty, the insert
        ' loop is skipped and only the duplicate cleanup runs.
        Dim dt1 As New DataTable
        FbDa = New FbDataAdapter(sql, FbCnSE)
        Try
            FbDa.Fill(dt1)
        Catch ex As Exception
            MsgBox("Fehler beim Lesen von PATIENTEN_SE: " & ex.Message)
        End Try

        ' The inserts go through FbCn while the reads used FbCnSE, so source and target are
        ' different connections even though the table names match.
        Fbcmd = New FbCommand()
        With Fbcmd
            .Connection = FbCn

            If dt1.Rows.Count > 0 Then
                For i = 0 To dt1.Rows.Count - 1
                    ' Row values are bound by position. Column 0 of the source row is skipped and
                    ' columns 1 to 7 fill @P1 to @P7 in the order listed here, so the source
                    ' table's column order must match this list exactly.
                    .CommandText = "INSERT INTO PATIENTEN_SE (MISSION_NR,NA_ME,VOR_NAME,GEB_DATUM,MASSNAHME,ZUSATZ,PROCESSED_AT) VALUES (@P1,@P2,@P3,@P4,@P5,@P6,@P7)"
                    .Parameters.Clear()
                    For k As Integer = 1 To 7
                        ' Parameters are cleared and rebuilt for every row, so the command object
                        ' can be reused across the loop without stale values carrying over.
                        .Parameters.AddWithValue("@P" & k, dt1.Rows(i).Item(k))
                    Next
                    Try
                        .ExecuteNonQuery()

                    Catch ex As Exception
                        ' A failed row is only reported. The loop continues with the next row, so
                        ' one bad row does not stop the rest of the import, but the user gets one
                        ' message box per failing row.
                        MsgBox("Fehler beim Import (PATIENTEN_SE): " & ex.Message)
                    End Try

                Next
            End If
        End With
        'Doppelte Records löschen, nicht ganz sauber, aber sollte DB tauglich sein
        sql = "DELETE FROM PATIENTEN_SE WHERE EXISTS ( SELECT ID FROM PATIENTEN_SE Dup WHERE PATIENTEN_SE.MISSION_NR = Dup.MISSION_NR AND PATIENTEN_SE.NA_ME = Dup.NA_ME AND PATIENTEN_SE.VOR_NAME = Dup.VOR_NAME AND PATIENTEN_SE.ID < Dup.ID)"
        ' The delete keeps, for each group of equal MISSION_NR, NA_ME and VOR_NAME, only the row
        ' with the highest ID. For example, with IDs 5, 9 and 12 in one group, 5 and 9 are removed
        ' because a larger ID exists. Rows with NULL in a key column never compare equal in SQL
        ' and are therefore never removed.
        Fbcmd = New FbCommand(sql, FbCn)
        Try
            ' Errors from the cleanup are swallowed silently, so the import continues with the
            ' next table even if this delete fails.
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try


        ' EINSATZLEITER 

        sql = "SELECT * FROM EINSATZLEITER"
        ' Same pattern as the first block: 6 columns bound from source columns 1 to 6. Duplicates
        ' are keyed by MISSION_NR, NA_ME and TIME_FROM.
        dt1 = New DataTable
        FbDa = New FbDataAdapter(sql, FbCnSE)
        Try
            FbDa.Fill(dt1)
        Catch ex As Exception
            MsgBox("Fehler beim Lesen von EINSATZLEITER: " & ex.Message)
        End Try

        Fbcmd = New FbCommand()
        With Fbcmd
            .Connection = FbCn

            If dt1.Rows.Count > 0 Then
                For i = 0 To dt1.Rows.Count - 1
                    .CommandText = "INSERT INTO EINSATZLEITER (MISSION_NR,NA_ME,TIME_FROM,TIME_TO,PROCESSED_BY,PROCESSED_AT) VALUES (@P1,@P2,@P3,@P4,@P5,@P6)"
                    .Parameters.Clear()
                    For k As Integer = 1 To 6
                        .Parameters.AddWithValue("@P" & k, dt1.Rows(i).Item(k))
                    Next
                    Try
                        .ExecuteNonQuery()

                    Catch ex As Exception
                        MsgBox("Fehler beim Import (EINSATZLEITER): " & ex.Message)
                    End Try

                Next
            End If
        End With
        'Doppelte Records löschen, nicht ganz sauber, aber sollte DB tauglich sein
        sql = "DELETE FROM EINSATZLEITER WHERE EXISTS ( SELECT ID FROM EINSATZLEITER Dup WHERE EINSATZLEITER.MISSION_NR = Dup.MISSION_NR AND EINSATZLEITER.NA_ME = Dup.NA_ME AND EINSATZLEITER.TIME_FROM = Dup.TIME_FROM AND EINSATZLEITER.ID < Dup.ID)"
        Fbcmd = New FbCommand(sql, FbCn)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        'MA
        sql = "SELECT * FROM MA_SE"
        ' Same pattern with 8 columns. Duplicates are keyed by MISSION_NR, NA_ME and PRE_NAME.
        dt1 = New DataTable
        FbDa = New FbDataAdapter(sql, FbCnSE)
        Try
            FbDa.Fill(dt1)
        Catch ex As Exception
            MsgBox("Fehler beim Lesen von MA_SE: " & ex.Message)
        End Try

        Fbcmd = New FbCommand()
        With Fbcmd
            .Connection = FbCn

            If dt1.Rows.Count > 0 Then
                For i = 0 To dt1.Rows.Count - 1
                    .CommandText = "INSERT INTO MA_SE (MISSION_NR,NA_ME,PRE_NAME,QUALIFI_CATION,ADD_ON,DISPONENT,PROCESSED_BY,PROCESSED_AT) VALUES (@P1,@P2,@P3,@P4,@P5,@P6,@P7,@P8)"
                    .Parameters.Clear()
                    For k As Integer = 1 To 8
                        .Parameters.AddWithValue("@P" & k, dt1.Rows(i).Item(k))
                    Next
                    Try
                        .ExecuteNonQuery()

                    Catch ex As Exception
                        MsgBox("Fehler beim Import (MA_SE): " & ex.Message)
                    End Try

                Next
            End If
        End With
        'Doppelte Records löschen, nicht ganz sauber, aber sollte DB tauglich sein
        sql = "DELETE FROM MA_SE WHERE EXISTS ( SELECT ID FROM MA_SE Dup WHERE MA_SE.MISSION_NR = Dup.MISSION_NR AND MA_SE.NA_ME = Dup.NA_ME AND MA_SE.PRE_NAME = Dup.PRE_NAME AND MA_SE.ID < Dup.ID)"
        Fbcmd = New FbCommand(sql, FbCn)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try


        'AUSRUESTUNG
        sql = "SELECT * FROM AUSRUESTUNG"
        ' Only two columns are copied here. Duplicates are identical MISSION_NR and BEZEICHNUNG
        ' pairs, and the highest ID survives.
        dt1 = New DataTable
        FbDa = New FbDataAdapter(sql, FbCnSE)
        Try
            FbDa.Fill(dt1)
        Catch ex As Exception
            MsgBox("Fehler beim Lesen von AUSRUESTUNG: " & ex.Message)
        End Try

        Fbcmd = New FbCommand()
        With Fbcmd
            .Connection = FbCn

            If dt1.Rows.Count > 0 Then
                For i = 0 To dt1.Rows.Count - 1
                    .CommandText = "INSERT INTO AUSRUESTUNG (MISSION_NR,BEZEICHNUNG) VALUES (@P1,@P2)"
                    .Parameters.Clear()
                    For k As Integer = 1 To 2
                        .Parameters.AddWithValue("@P" & k, dt1.Rows(i).Item(k))
                    Next
                    Try
                        .ExecuteNonQuery()

                    Catch ex As Exception
                        MsgBox("Fehler beim Import (AUSRUESTUNG): " & ex.Message)
                    End Try

                Next
            End If
        End With
        'Doppelte Records löschen, nicht ganz sauber, aber sollte DB tauglich sein
        sql = "DELETE FROM AUSRUESTUNG WHERE EXISTS ( SELECT ID FROM AUSRUESTUNG Dup WHERE AUSRUESTUNG.MISSION_NR = Dup.MISSION_NR AND AUSRUESTUNG.BEZEICHNUNG = Dup.BEZEICHNUNG AND AUSRUESTUNG.ID < Dup.ID)"
        Fbcmd = New FbCommand(sql, FbCn)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try


        'MISSION_FZ
        sql = "SELECT * FROM MISSION_FZ"
        ' Five columns are copied. Duplicates are keyed by MISSION_NR together with MISSION_FZ.
        dt1 = New DataTable
        FbDa = New FbDataAdapter(sql, FbCnSE)
        Try
            FbDa.Fill(dt1)
        Catch ex As Exception
            MsgBox("Fehler beim Lesen von MISSION_FZ: " & ex.Message)
        End Try

        Fbcmd = New FbCommand()
        With Fbcmd
            .Connection = FbCn

            If dt1.Rows.Count > 0 Then
                For i = 0 To dt1.Rows.Count - 1
                    .CommandText = "INSERT INTO MISSION_FZ (MISSION_NR,MISSION_FZ,DISPONENT,PROCESSED_BY,PROCESSED_AT) VALUES (@P1,@P2,@P3,@P4,@P5)"
                    .Parameters.Clear()
                    For k As Integer = 1 To 5
                        .Parameters.AddWithValue("@P" & k, dt1.Rows(i).Item(k))
                    Next
                    Try
                        .ExecuteNonQuery()

                    Catch ex As Exception
                        MsgBox("Fehler beim Import (MISSION_FZ): " & ex.Message)
                    End Try

                Next
            End If
        End With
        'Doppelte Records löschen, nicht ganz sauber, aber sollte DB tauglich sein
        sql = "DELETE FROM MISSION_FZ WHERE EXISTS ( SELECT ID FROM MISSION_FZ Dup WHERE MISSION_FZ.MISSION_NR = Dup.MISSION_NR AND MISSION_FZ.MISSION_FZ = Dup.MISSION_FZ AND MISSION_FZ.ID < Dup.ID)"
        Fbcmd = New FbCommand(sql, FbCn)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try


        'MISSION_PARA
        sql = "SELECT * FROM MISSION_PARA"
        ' Eight columns are copied. Duplicates are keyed by MISSION_NR, MISSION_KIND and
        ' MISSION_OBJ.
        dt1 = New DataTable
        FbDa = New FbDataAdapter(sql, FbCnSE)
        Try
            FbDa.Fill(dt1)
        Catch ex As Exception
            MsgBox("Fehler beim Lesen von MISSION_PARA: " & ex.Message)
        End Try

        Fbcmd = New FbCommand()
        With Fbcmd
            .Connection = FbCn

            If dt1.Rows.Count > 0 Then
                For i = 0 To dt1.Rows.Count - 1
                    .CommandText = "INSERT INTO MISSION_PARA (MISSION_NR,MISSION_KIND,MISSION_OBJ,MISSION_STREET,MISSION_LOC,DISPONENT,PROCESSED_BY,PROCESSED_AT) VALUES (@P1,@P2,@P3,@P4,@P5,@P6,@P7,@P8)"
                    .Parameters.Clear()
                    For k As Integer = 1 To 8
                        .Parameters.AddWithValue("@P" & k, dt1.Rows(i).Item(k))
                    Next
                    Try
                        .ExecuteNonQuery()

                    Catch ex As Exception
                        MsgBox("Fehler beim Import (MISSION_PARA): " & ex.Message)
                    End Try

                Next
            End If
        End With
        'Doppelte Records löschen, nicht ganz sauber, aber sollte DB tauglich sein
        sql = "DELETE FROM MISSION_PARA WHERE EXISTS ( SELECT ID FROM MISSION_PARA Dup WHERE MISSION_PARA.MISSION_NR = Dup.MISSION_NR AND MISSION_PARA.MISSION_KIND = Dup.MISSION_KIND AND MISSION_PARA.MISSION_OBJ = Dup.MISSION_OBJ AND MISSION_PARA.ID < Dup.ID)"
        Fbcmd = New FbCommand(sql, FbCn)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        'MISSION
        sql = "SELECT * FROM MISSION"
        ' This is the widest block, with 13 columns taken from source columns 1 to 13. Duplicates
        ' are keyed by MISSION_NR and INPUT_TXT, so two rows with the same number but different
        ' text both survive.
        dt1 = New DataTable
        FbDa = New FbDataAdapter(sql, FbCnSE)
        Try
            FbDa.Fill(dt1)
        Catch ex As Exception
            MsgBox("Fehler beim Lesen von MISSION: " & ex.Message)
        End Try

        Fbcmd = New FbCommand()
        With Fbcmd
            .Connection = FbCn

            If dt1.Rows.Count > 0 Then
                For i = 0 To dt1.Rows.Count - 1
                    .CommandText = "INSERT INTO MISSION (CUSTOMER_NR,MISSION_NR,INPUT_DATE,INPUT_TIME,SENDER,RECEPIENT,SEND_WAY,INPUT_TXT,DISPONENT,PROCESSED_BY,PROCESSED_AT,EINSATZENDE,EINSATZENDE_TIME) VALUES (@P1,@P2,@P3,@P4,@P5,@P6,@P7,@P8,@P9,@P10,@P11,@P12,@P13)"
                    .Parameters.Clear()
                    For k As Integer = 1 To 13
                        .Parameters.AddWithValue("@P" & k, dt1.Rows(i).Item(k))
                    Next
                    Try
                        .ExecuteNonQuery()

                    Catch ex As Exception
                        MsgBox("Fehler beim Import (MISSION): " & ex.Message)
                    End Try

                Next
            End If
        End With
        'Doppelte Records löschen, nicht ganz sauber, aber sollte DB tauglich sein
        sql = "DELETE FROM MISSION WHERE EXISTS ( SELECT ID FROM MISSION Dup WHERE MISSION.MISSION_NR = Dup.MISSION_NR AND MISSION.INPUT_TXT = Dup.INPUT_TXT AND MISSION.ID < Dup.ID)"
        Fbcmd = New FbCommand(sql, FbCn)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Uses the same highest-ID-wins delete as the import, grouped by TO_DO_WHAT and DAY_OF_WEEK.
    ''' Failures are ignored without a message.
    ''' </summary>
    Private Sub APPOINTM_DAILY_Dubletten_löschen()

        'Doppelte Records löschen, nicht ganz sauber, aber sollte DB tauglich sein
        sql = "DELETE FROM APPOINTM_DAILY WHERE EXISTS ( SELECT ID FROM APPOINTM_DAILY Dup WHERE APPOINTM_DAILY.TO_DO_WHAT = Dup.TO_DO_WHAT AND APPOINTM_DAILY.DAY_OF_WEEK = Dup.DAY_OF_WEEK AND APPOINTM_DAILY.ID < Dup.ID)"
        Fbcmd = New FbCommand(sql, FbCn)
        Try
            Fbcmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub


    Private Sub DatensätzeAuslagernToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DatensätzeAuslagernToolStripMenuItem.Click


        ' Only a Yes answer starts the work. Any other answer leaves the form unchanged.
        If MessageBox.Show("Abfrage kann ein paar Minuten dauern" & vbCrLf & vbCrLf & "Willst du fortfahren?", "Abfrage starten?", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Cursor = Cursors.AppStarting
            Dim thread As Thread
            ' The count runs on a separate thread so the form stays responsive during a query the
            ' prompt says may take minutes.
            thread = New Thread(AddressOf Anzahl_Datensätze_aller_Tabellen_überwachen)
            thread.Start()
            ' Thread.Start returns at once, so the cursor is reset immediately and does not
            ' indicate when the background work finishes.
            Cursor = Cursors.Default

        End If


    End Sub

    Private Sub Button30_Click(sender As Object, e As EventArgs) Handles Button30.Click

        ' ShowDialog blocks until the dialog closes, so the customer refresh below always sees
        ' whatever that dialog changed.
        FormKundenAktivieren.ShowDialog() ' neuen Dialog starten
        Kunden_Aktualisieren()

    End Sub

    Private Sub TbxAlarmVerf_TextChanged(sender As Object, e As EventArgs) Handles TbxAlarmVerf.TextChanged
        If sender.text.ToString.Trim.Length > 0 Then
            ' Builds a ready-to-embed SQL string literal: the trimmed text is wrapped in single
            ' quotes and inner quotes are doubled, so O'Brien becomes 'O''Brien'.
            strAlarmVerfolgung = "'" & sender.text.ToString.Trim.Replace("'", "''") & "'"
        Else
            ' Empty or whitespace-only input yields the unquoted keyword NULL, so the value can be
            ' placed into SQL text as-is in either case.
            strAlarmVerfolgung = "NULL"
        End If
    End Sub

    Private Sub TbxAlarmID_TextChanged(sender As Object, e As EventArgs) Handles TbxAlarmID.TextChanged
        If sender.text.ToString.Trim.Length > 0 Then
            ' Same literal-building rule as the tracking field above, stored in strAlarmID.
            strAlarmID = "'" & sender.text.ToString.Trim.Replace("'", "''") & "'"
        Else
            strAlarmID = "NULL"
        End If
    End Sub

    Private Sub BtnSonderzutrittNeu_Click(sender As Object, e As EventArgs) Handles BtnSonderzutrittNeu.Click
        Admittance_reset()
    End Sub

    ''' <summary>
    ''' Clearing the selection matters beyond display: the save handler treats SelectedIndex = -1 as
    ''' "insert a new entry", so after a reset the next save creates a row instead of updating one.
    ''' </summary>
    Private Sub Admittance_reset()
        TxtAdmittanceName.Text = ""
        TxtAdmittanceVorname.Text = ""
        TxtAdmittancePw.Text = ""
        LbxAdmittance.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Saves a special-access entry for the selected customer. It inserts a new row when no list
    ''' entry is selected, and otherwise updates the row that matches the previous values. The
    ''' customer list refresh at the end runs in both branches unless the insert fails.
    ''' </summary>
    Private Sub BtnSonderzutrittNeueZeile_Click(sender As Object, e As EventArgs) Handles BtngbxSave3.Click
        ' Sonderzutritt ergänzen
        If DgvKdStammdaten.SelectedRows.Count < 1 Then
            MsgBox("Es ist kein Kunde ausgewählt")
            Exit Sub
        End If

        With TxtAdmittanceName
            ' The checks test the untrimmed length, while the values saved below are trimmed. The
            ' checks run in order, and focus moves to the first empty field.
            If TxtAdmittanceName.Text.Length = 0 Then
                MsgBox("Bitte Namen eintragen")
                .Focus()
                .Select()
                Exit Sub
            End If
        End With
        With TxtAdmittanceVorname
            If TxtAdmittanceVorname.Text.Length = 0 Then
                MsgBox("Bitte Vornamen eintragen")
                .Focus()
                .Select()
                Exit Sub
            End If
        End With
        With TxtAdmittancePw
            If TxtAdmittancePw.Text.Length = 0 Then
                MsgBox("Bitte Kennwort eintragen")
                .Focus()
                .Select()
                Exit Sub
            End If
        End With
        ' The list selection decides the branch. No selection means insert; any selected entry
        ' means update.
        If LbxAdmittance.SelectedIndex = -1 Then
            ' Neue Zeile
            Try


                Try
                    ' The key is strKundenNrAusgewählt, not the grid row, so that variable must
                    ' already hold the customer chosen in DgvKdStammdaten.
                    Call Tbl_Sonderzutritt_neuer_Eintrag(strKundenNrAusgewählt,
                                                                   TxtAdmittanceName.Text.Trim,
                                                                   TxtAdmittanceVorname.Text.Trim,
                                                                   TxtAdmittancePw.Text.Trim)
                    ' Reloads the table after the insert so the new entry appears before the form
                    ' is reset.
                    Call Tbl_Sonderzutritt_laden()

                Catch ex As Exception
                    MsgBox("Fehler beim Speichern des Sonderzutritts: " & ex.Message)
                    ' Leaving here skips both the reset and the customer refresh at the end, so
                    ' the user's input stays in the fields after a failed insert.
                    Exit Sub

                End Try


                Call Admittance_reset()

            Catch ex As Exception

            End Try
        Else
            ' nur updaten

            Dim Dummy As String = ""
            Dim AdmittanceNameAlt As String
            ' The Tag holds the value the field had when the entry was loaded. Without a Tag, the
            ' current text is used, which means the WHERE clause then searches for the new value
            ' itself.
            If TxtAdmittanceName.Tag Is Nothing Then
                Dummy = TxtAdmittanceName.Text.Trim
            Else
                Dummy = TxtAdmittanceName.Tag.ToString.Trim
            End If
            AdmittanceNameAlt = Dummy

            Dim AdmittanceVornameAlt As String
            Dummy = ""
            If TxtAdmittanceVorname.Tag Is Nothing Then
                Dummy = TxtAdmittanceVorname.Text.Trim
            Else
                Dummy = TxtAdmittanceVorname.Tag.ToString.Trim
            End If
            AdmittanceVornameAlt = Dummy

            Dim AdmittancePwAlt As String
            Dummy = ""
            If TxtAdmittancePw.Tag Is Nothing Then
                Dummy = TxtAdmittancePw.Text.Trim
            Else
                Dummy = TxtAdmittancePw.Tag.ToString.Trim
            End If
            AdmittancePwAlt = Dummy


            ' The row is located by customer plus the old name, first name and password, not by an
            ' ID. If another row shares all four old values, it is updated too. If none matches,
            ' nothing changes and no error is raised.
            sql = "UPDATE CUST_ADMITTANCE_PERSON SET NAME = @NAME, " &
                                                        "PRENAME = @PRENAME, " &
                                                        "PW = @PW, " &
                                                        "PROCESSED_BY = @PROCESSED_BY, " &
                                                        "PROCESSED_AT= @PROCESSED_AT " &
                                                    "WHERE (CUSTOMER_NR = @CUSTOMER_NR) AND " &
                                                        "(NAME = @NAME_ALT) AND " &
                                                        "(PRENAME = @PRENAME_ALT) AND " &
                                                        "(PW = @PW_ALT)"


            Fbcmd = New FbCommand(sql, FbCn)
            Fbcmd.Parameters.AddWithValue("@NAME", TxtAdmittanceName.Text.Trim)
            Fbcmd.Parameters.AddWithValue("@PRENAME", TxtAdmittanceVorname.Text.Trim)
            Fbcmd.Parameters.AddWithValue("@PW", TxtAdmittancePw.Text.Trim)
            Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer & "")
            ' The timestamp is sent as a string formatted with the current culture's date and time
            ' format.
            Fbcmd.Parameters.AddWithValue("@PROCESSED_AT", CStr(Now))
            Fbcmd.Parameters.AddWithValue("@CUSTOMER_NR", strKundenNrAusgewählt & "")
            ' For example, with Tag "Meier" and text "Maier", the WHERE clause matches NAME =
            ' 'Meier' and the SET clause writes 'Maier'.
            Fbcmd.Parameters.AddWithValue("@NAME_ALT", AdmittanceNameAlt)
            Fbcmd.Parameters.AddWithValue("@PRENAME_ALT", AdmittanceVornameAlt)
            Fbcmd.Parameters.AddWithValue("@PW_ALT", AdmittancePwAlt)
            Try
                Fbcmd.ExecuteNonQuery()
                Call Admittance_reset()
                ' Tags are cleared only after a successful update. After a failure they keep the
                ' old values, so a retry still targets the original row.
                TxtAdmittanceName.Tag = Nothing
                TxtAdmittanceVorname.Tag = Nothing
                TxtAdmittancePw.Tag = Nothing

            Catch ex As Exception
                MsgBox("Fehler beim Speichern des Sonderzutritts: " & ex.Message)
            End Try


        End If
        ' Runs after both branches, including a failed update, so the customer's special-access
        ' display is refreshed even when the save did not take effect.
        Call Kunden_Sonderzutritt_aktualisieren(strKundenNrAusgewählt)
    End Sub

End Class
