' Runs the program's startup: it opens or creates the Firebird database, brings its schema up to
' date, loads the working tables and can start a backup loop from a removable drive. Startup
' drives the whole order. Nachinstallation probes each table or column with a query and creates or
' alters it when the probe fails, then calls Nachinstallation2, which renumbers customer
' references and tidies the e-mail table. Every step shares the connection FbCn and the fields
' sql, Fbcmd, FbDa and FbCb, so each step replaces the previous command and adapter, and the steps
' run strictly one after another. Most database errors are caught and dropped, so a failed step
' leaves the schema as it was and startup carries on.
Option Compare Text

Namespace My
    Partial Friend Class MyApplication

        Private WithEvents Inettest As New InternetTester

        Private Sub MyApplication_Startup(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup

            ' Called first, ahead of every path and connection value that the steps below read.
            RegPfadeAuslesen()

            ' intVersion = 0 gates two steps: Restore here and CARDAS_Starten at the very end.
            If intVersion = 0 Then Restore()

            If strNetCn <> "" Then
                ' When a connection string is stored, FbCn is rebuilt from it and opened. An
                ' FbException is swallowed, so startup goes on with a closed connection, and the
                ' FB_Conn_herstellen checks below decide whether a connection is available. With
                ' an empty string FbCn is left as it was.
                FbCn = New FirebirdSql.Data.FirebirdClient.FbConnection(strNetCn.ToString)
                Try
                    If FbCn.State = ConnectionState.Closed Then
                        FbCn.Open()
                    End If
                Catch ex As FirebirdSql.Data.FirebirdClient.FbException
                End Try
            End If

            Try
                ' The creation path runs only when the database file is missing. Tables are
                ' created only after a successful connect. Any exception in this block, including
                ' one from DB_erstellen, is dropped, and startup falls through to the connection
                ' check.
                If Not My.Computer.FileSystem.FileExists(strDBPath & strDBName) Then
                    Datenbankverbindung_initialisieren()
                    DB_erstellen()
                    If Not FB_Conn_herstellen() Then
                        MsgBox("Die Verbindung zur Datenbank konnte nicht hergestellt werden")
                    Else
                        Tabellen_erstellen()
                    End If
                End If
            Catch ex As Exception

            End Try

            ' The connection is tried again in every case. On failure only the connection dialog
            ' is shown and blDB_Conn is not set. Nachinstallation runs only on a live connection,
            ' also one the dialog made; Tabellen_laden still runs afterwards.
            If Not FB_Conn_herstellen() Then
                MsgBox("Die Verbindung zur Datenbank konnte nicht hergestellt werden" & vbNewLine & vbNewLine & "Überprüfen Sie die Verbindungsparameter" & vbNewLine & "und/oder prüfen Sie, ob der Datenbankserver gestartet ist")
                ConnStringTool.ShowDialog()
            Else
                blDB_Conn = True
            End If

            ' The completeness check runs only when Netzwerkverbindung reports a network. The load
            ' below runs either way.
            If Netzwerkverbindung() Then
                PLZ_auf_Vollständigkeit_prüfen()
            End If

            ' PLZ_laden runs on its own thread, but the startup thread spins on IsAlive until it
            ' ends. The load is therefore finished before the file cleanup below runs.
            Dim PLZ As New Threading.Thread(AddressOf PLZ_laden)
            PLZ.Start()
            Do While PLZ.IsAlive
            Loop

            Try
                ' The ResourcesPLZ folder is removed only if PLZ.FDB exists in it. The file is
                ' deleted first, then the folder with all its contents. A failure in either step
                ' is ignored, and the folder may remain.
                If My.Computer.FileSystem.FileExists(strStammverzeichnis & "ResourcesPLZ\PLZ.FDB") Then
                    Try
                        Kill(strStammverzeichnis & "ResourcesPLZ\PLZ.FDB")

                        My.Computer.FileSystem.DeleteDirectory(strStammverzeichnis & "ResourcesPLZ", FileIO.DeleteDirectoryOption.DeleteAllContents)

                    Catch ex As Exception

                    End Try
                End If

            Catch ex As Exception

            End Try

            If FB_Conn_herstellen() Then Nachinstallation()

            Tabellen_laden()

            ' Runs last, after the tables are loaded, and only when intVersion is 0.
            If intVersion = 0 Then CARDAS_Starten()

        End Sub

        ''' <summary>
        ''' Each block runs a query through ExecuteNonQuery only to see whether it fails. A failure
        ''' is read as a missing table or column and answered with a create method or an ALTER.
        ''' Every block builds a fresh Fbcmd from sql before executing, because both fields are
        ''' shared.
        ''' </summary>
        Private Sub Nachinstallation()
            ' If LOG_IN exists, every probe is skipped and control goes straight to
            ' Nachinstallation2. LOG_IN is only created in the last block, so a database that
            ' finished one full pass skips all of this on later starts.
            sql = "SELECT * FROM LOG_IN"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
                GoTo JumpToNachinstallation2
            Catch
            End Try

            sql = "SELECT E_MAIL FROM CUSTOMERS"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
                ' When CUSTOMERS already has E_MAIL, everything up to JumpToTeil2 is
                ' skipped. This includes the SMS_TEXTE, CUST_NOTES, CUST_MODULS, IMG_DATA and
                ' LINE_COLOR steps, so a database with E_MAIL never passes through them here.
                GoTo JumpToTeil2
            Catch ex As Exception
            End Try

            ' When the old column TO_DO_ONCE_TIME is still present, it is dropped and
            ' TO_DO_DAILY_TIME is renamed to TO_DO_TIME. The rename runs only if the drop
            ' succeeded. When the column is absent, the probe fails and nothing changes.
            sql = "SELECT TO_DO_ONCE_TIME FROM APPOINTMENTS"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
                sql = "ALTER TABLE APPOINTMENTS DROP TO_DO_ONCE_TIME"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                    sql = "ALTER TABLE APPOINTMENTS ALTER COLUMN TO_DO_DAILY_TIME TO TO_DO_TIME"
                    Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try

            ' In this section each create call sits in an inner Try, so a failing create is
            ' dropped and the next probe still runs.
            sql = "SELECT * FROM SMS_TEXTE"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                Try
                    FbCreate_Table_SMS_TEXT()
                Catch exc As Exception

                End Try
            End Try

            sql = "SELECT * FROM CUST_NOTES"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                Try
                    FbCreate_Table_CUSTOMER_Eintragungen()
                Catch exc As Exception

                End Try
            End Try

            sql = "SELECT * FROM CUST_MODULS"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                Try
                    FbCreate_Table_KD_Bausteine()
                Catch exc As Exception

                End Try
            End Try

            sql = "SELECT IMG_DATA FROM MAIL_ATTACHMENTS"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                sql = "ALTER TABLE MAIL_ATTACHMENTS ADD IMG_DATA BLOB SUB_TYPE TEXT"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch exc As Exception

                End Try
            End Try

            ' Adding LINE_COLOR, setting every row to 0 and creating the trigger share one Try. A
            ' failed ALTER therefore also skips the fill and the trigger.
            sql = "SELECT LINE_COLOR FROM GUARD_BOOK"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                sql = "ALTER TABLE GUARD_BOOK ADD LINE_COLOR INTEGER"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                    sql = "UPDATE GUARD_BOOK SET LINE_COLOR = 0"
                    Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                    Fbcmd.ExecuteNonQuery()
                    FbCREATE_AFTER_INSERT_WACHBUCH_TRIGGER()
                Catch exc As Exception

                End Try
            End Try

            ' Repeats the probe from the top of the method. Reaching this point means that probe
            ' failed, so normally the column is added here. Every row is then set to NULL, but
            ' only if the ALTER succeeded.
            sql = "SELECT E_MAIL FROM CUSTOMERS"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                sql = "ALTER TABLE CUSTOMERS ADD E_MAIL BLOB SUB_TYPE 1"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                    sql = "UPDATE CUSTOMERS SET E_MAIL = NULL"
                    Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                    Fbcmd.ExecuteNonQuery()
                Catch exc As Exception

                End Try
            End Try

JumpToTeil2:

            ' From here on the create calls sit directly in the Catch with no inner Try. An
            ' exception raised by one of them leaves Nachinstallation, skips Nachinstallation2 and
            ' propagates out of Startup.
            sql = "SELECT MA FROM GUARD_BOOK"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FbCreate_Table_GUARD_BOOK()
            End Try

            ' The first CUST_NOTES probe only checks that the table exists. This one checks the
            ' column MA and calls the same create method when MA is missing.
            sql = "SELECT MA FROM CUST_NOTES"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FbCreate_Table_CUSTOMER_Eintragungen()
            End Try

            sql = "SELECT E_MAIL FROM CUST_CONTACT_PERSON"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FbCreate_Table_CUST_CONTACT_PERSON()
            End Try

            sql = "SELECT LOGIN FROM AW_LOGIN"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FbCreate_Table_ALARMWÄCHTER_LOGIN()
            End Try

            sql = "SELECT * FROM AC_TIONS"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FbCreate_Table_ALARMMASSNAHMEN()
            End Try

            sql = "SELECT * FROM MISSION"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FbCreate_Table_EINSATZ_MELDUNGEN()
            End Try

            ' Both columns are added in one statement. The UPDATE has its own Try and runs even if
            ' the ALTER failed. It sets 1 on every existing row, while rows inserted later without
            ' a value get the default 0.
            sql = "SELECT EINSATZENDE FROM MISSION"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                sql = "ALTER TABLE MISSION ADD EINSATZENDE INTEGER DEFAULT 0,ADD EINSATZENDE_TIME timestamp DEFAULT NULL"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch exc As Exception

                End Try
                ' Example: a MISSION row present before the upgrade reads EINSATZENDE = 1
                ' afterwards. A row inserted afterwards without the column reads 0.
                sql = "UPDATE MISSION SET EINSATZENDE = 1"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch

                End Try

            End Try

            sql = "SELECT PIC_ID_NB FROM CUST_NOTES"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                ' Same pattern as EINSATZENDE: the fill runs regardless of the ALTER's outcome.
                ' Here default and fill agree on 0.
                sql = "ALTER TABLE CUST_NOTES ADD PIC_ID_NB INTEGER DEFAULT 0"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch exc As Exception

                End Try
                sql = "UPDATE CUST_NOTES SET  PIC_ID_NB = 0"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch

                End Try

            End Try

            sql = "SELECT * FROM OBJ_INFOS"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FbCreate_Table_Obj_Infos()
            End Try

            sql = "SELECT * FROM CUSTOMERS_EMAIL"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FbCreate_Table_CUSTOMERS_EMAIL()
            End Try

            sql = "SELECT * FROM NOTICE"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FbCreate_Table_Notice()
            End Try

            sql = "SELECT * FROM MISSION_PARA"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FbCreate_Table_EINSATZ_PARAMETER()
            End Try

            sql = "SELECT * FROM MISSION_FZ"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FbCreate_Table_EINSATZ_FZ()
            End Try

            sql = "SELECT * FROM BTN_SETTINGS"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FBCreate_Table_KOMFORT_BUTTON()
            End Try

            sql = "SELECT * FROM AUSRUESTUNG"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FBCreate_Table_AUSRÜSTUNG()
            End Try

            sql = "SELECT * FROM MA_SE"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FbCreate_Table_MA_SE()
            End Try

            sql = "SELECT * FROM EINSATZLEITER"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FbCreate_Table_EINSATZLEITER()
            End Try

            sql = "SELECT * FROM MAIL_ATTACHMENTS"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FbCreate_Table_Mail_ATTACHMENTS()
            End Try

            sql = "SELECT * FROM MELDUNGSWEGE"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FbCreate_Table_MELDUNGSWEGE()
            End Try

            sql = "SELECT * FROM PATIENTEN_SE"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FbCreate_Table_Patienten()
            End Try

            sql = "SELECT ALARM_ID FROM CUSTOMERS"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                ' Both columns come from one ALTER, but the probe only looks at ALARM_ID. If
                ' ALARM_ID exists, ALARM_VERF is never checked.
                sql = "ALTER TABLE CUSTOMERS ADD ALARM_ID BLOB SUB_TYPE TEXT DEFAULT NULL, ADD ALARM_VERF BLOB SUB_TYPE TEXT DEFAULT NULL"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch exc As Exception

                End Try
            End Try

            sql = "SELECT * FROM CUST_ADMITTANCE_PERSON"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FbCreate_Table_CUST_SONDERZUTRITT_PERSON()
            End Try

            sql = "SELECT * FROM APPOINTM_DAILY"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FbCreate_Table_APPOINTMENTS_Wochentage()
            End Try

            sql = "SELECT * FROM CUST_OBJ_LIEFER"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                ' Both create methods run when CUST_OBJ_LIEFER is missing. CUST_OBJ_BESUCH has no
                ' probe of its own and is created only through this branch.
                FbCreate_Table_CUSTOMER_ObjLieferanten()
                FbCreate_Table_CUSTOMER_ObjBesucher()
            End Try

            sql = "SELECT * FROM INPUT_LIEFERANTEN"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FbCreate_Table_INPUT_LIEFERANTEN()
            End Try

            ' This probe comes after the table block, so it also sees a CUST_OBJ_LIEFER table
            ' created just above.
            sql = "SELECT LAUFZ FROM CUST_OBJ_LIEFER"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                sql = "ALTER TABLE CUST_OBJ_LIEFER ADD LAUFZ BLOB SUB_TYPE TEXT"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch exc As Exception

                End Try
            End Try

            sql = "SELECT WORKING_STATION FROM CUSTOMERS"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                ' The UPDATE runs only after a successful ALTER, and its own failure is dropped
                ' separately. After a successful pass, every existing customer reads
                ' WORKING_STATION = 1.
                sql = "ALTER TABLE CUSTOMERS ADD WORKING_STATION integer default 1"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                    sql = "UPDATE CUSTOMERS SET WORKING_STATION = 1"
                    Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                    Try
                        Fbcmd.ExecuteNonQuery()
                    Catch exe As Exception

                    End Try

                Catch exc As Exception

                End Try
            End Try

            sql = "SELECT WORKING_STATION FROM IMAP_MAIL"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                ' Added without a default and without a fill step.
                sql = "ALTER TABLE IMAP_MAIL ADD WORKING_STATION integer"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch exc As Exception

                End Try
            End Try

            sql = "SELECT * FROM WORK_STATION_DEF"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FbCreate_Table_WORK_STATION_DEF()
            End Try

            ' Must stay the last probe. Its table is what the check at the top uses to skip the
            ' whole method, so a probe placed after it would never run on a database that already
            ' has LOG_IN.
            sql = "SELECT * FROM LOG_IN"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                FbCreate_Table_LOGIN()
            End Try

' Reached either by falling through after a full pass or by the jump from the top when LOG_IN
' already existed.
JumpToNachinstallation2:
            Nachinstallation2()

        End Sub

        ''' <summary>
        ''' Runs on every start that reaches Nachinstallation without an exception.
        ''' </summary>
        Private Sub Nachinstallation2()

            ' Only with this flag set is KD_NR_EIGENE added, and only when the column is missing.
            ' The new column is then filled from ID once.
            If blCodeModifikationenFreigeben = True Then


                sql = "SELECT KD_NR_EIGENE FROM CUSTOMERS"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception
                    sql = "ALTER TABLE CUSTOMERS ADD KD_NR_EIGENE BLOB SUB_TYPE TEXT"
                    Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                    Try
                        Fbcmd.ExecuteNonQuery()
                    Catch exc As Exception
                        ' Leaves Nachinstallation2 entirely. The trigger, the renumbering and the
                        ' e-mail steps are all skipped for this start.
                        Exit Sub
                    End Try

                    sql = "SELECT * FROM CUSTOMERS"
                    Dim SuchResultat As New DataTable
                    FbDa = New FirebirdSql.Data.FirebirdClient.FbDataAdapter(sql, FbCn)
                    Try
                        FbDa.Fill(SuchResultat)
                    Catch exc As Exception

                    End Try
                    ' Example: a customer with ID 42 gets KD_NR_EIGENE "42". If Fill failed, the
                    ' table has no rows and nothing is written. The command builder derives the
                    ' UPDATE from the adapter's SELECT, and any error from Update is dropped.
                    If SuchResultat.Rows.Count > 0 Then
                        For i = 0 To SuchResultat.Rows.Count - 1
                            SuchResultat.Rows(i).Item("KD_NR_EIGENE") = SuchResultat.Rows(i).Item("ID").ToString
                        Next
                        Try
                            FbCb = New FirebirdSql.Data.FirebirdClient.FbCommandBuilder(FbDa)
                            FbDa.Update(SuchResultat)
                        Catch exc As Exception

                        End Try

                    End If

                End Try
            End If

            ' Called on every start, whatever the flag is.
            Call FbCREATE_AFTER_INSERT_KUNDEN_TRIGGER()

            ' Runs after KD_NR_EIGENE may have been filled from ID. Rows whose own number equals
            ' their ID are skipped inside, because that ID is then in the set of own numbers.
            Kundennummern_umstellen()

            sql = "SELECT E_MAIL_RAPPORT_VERSENDEN FROM CUSTOMERS_EMAIL"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception
                ' The UPDATE below has its own Try and runs even if the ALTER failed. When it
                ' succeeds, every existing row reads 1.
                sql = "ALTER TABLE CUSTOMERS_EMAIL ADD E_MAIL_RAPPORT_VERSENDEN INTEGER"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch exc As Exception

                End Try
                sql = "UPDATE CUSTOMERS_EMAIL SET E_MAIL_RAPPORT_VERSENDEN = 1"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch exc As Exception

                End Try
            End Try

            ' Both calls come after the column is ensured, because the second call names it. They
            ' differ only in the fourth argument.
            Dubletten_löschen_3_Parameter("CUSTOMERS_EMAIL", "CUSTOMER_NR", "E_MAIL", "ACCOUNT_ACTIV", "ID")

            Dubletten_löschen_3_Parameter("CUSTOMERS_EMAIL", "CUSTOMER_NR", "E_MAIL", "E_MAIL_RAPPORT_VERSENDEN", "ID")

            Call ZusatzEmailsBerichtigen()

        End Sub

        ''' <summary>
        ''' Runs on every pass through Nachinstallation2. It deletes e-mail rows whose ACCOUNT_ACTIV
        ''' is 0, then writes each customer's own number into customer_nr.
        ''' </summary>
        Private Sub ZusatzEmailsBerichtigen()
            sql = "DELETE FROM CUSTOMERs_EMAIL WHERE ACCOUNT_ACTIV = 0"
            Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            sql = "SELECT * FROM CUSTOMERS"
            Dim SuchResultat As New DataTable
            FbDa = New FirebirdSql.Data.FirebirdClient.FbDataAdapter(sql, FbCn)
            Try
                FbDa.Fill(SuchResultat)
            Catch ex As Exception

            End Try

            ' The lower-case names still match, because DataTable column lookup falls back to a
            ' case-insensitive match. Example: kd_nr_eigene "1005" makes customer_nr 1005, and a
            ' DBNull value is copied as DBNull. If Fill failed, the loop has no rows.
            For i As Integer = 0 To SuchResultat.Rows.Count - 1
                With SuchResultat
                    .Rows(i).Item("customer_nr") = .Rows(i).Item("kd_nr_eigene")
                End With
            Next

            ' Only DBConcurrencyException is caught here. Any other exception from Update
            ' propagates out of Nachinstallation2 and Startup.
            FbCb = New FirebirdSql.Data.FirebirdClient.FbCommandBuilder(FbDa)
            Try
                FbDa.Update(SuchResultat)
            Catch ex As DBConcurrencyException

            End Try

        End Sub

        ''' <summary>
        ''' Moves every reference from a customer's ID to that customer's own number across the
        ''' listed tables, including CUSTOMERS itself and GUARD_BOOK.KD_RELATION. If Fill fails, the
        ''' table is empty and nothing changes.
        ''' </summary>
        Private Sub Kundennummern_umstellen()
            'Kundennummern umstellen!
            sql = "SELECT ID, KD_NR_EIGENE FROM CUSTOMERS"
            Dim SuchResultat As New DataTable
            FbDa = New FirebirdSql.Data.FirebirdClient.FbDataAdapter(sql, FbCn)
            Try
                FbDa.Fill(SuchResultat)
            Catch ex As Exception

            End Try
            ' Holds every own number that parses as Long. The second loop checks each ID against
            ' this set before moving anything.
            Dim EigeneNummern As New HashSet(Of Long)
            For Each Zeile As DataRow In SuchResultat.Rows
                Dim Nr As Long
                If Long.TryParse(Zeile.Item(1).ToString, Nr) Then EigeneNummern.Add(Nr)
            Next
            For i As Integer = 0 To SuchResultat.Rows.Count - 1
                Dim Row As DataRow = SuchResultat.Rows(i)
                Dim NeueNr As Long
                ' Rows whose own number is empty, NULL or not a whole number are left alone. Only
                ' a value that parses reaches the SQL text below, so what is spliced in as the new
                ' number is numeric.
                If Not Long.TryParse(Row.Item(1).ToString, NeueNr) Then Continue For
                ' An ID that is also an own number is skipped: rows under that number may belong
                ' to the customer who carries it, or were moved there on an earlier start.
                If EigeneNummern.Contains(CLng(Row.Item(0))) Then Continue For

                ' Example: a customer with ID 7 and own number 1005, where no customer has own
                ' number 7, turns every CUSTOMER_NR 7 into 1005. Each statement has its own Try,
                ' so a missing table or column does not stop the rest. The loop repeats on each
                ' start and moves any new rows still carrying 7.
                sql = "UPDATE CUST_ADMITTANCE_PERSON SET CUSTOMER_NR = " & Row.Item(1).ToString & " WHERE (CUSTOMER_NR = " & Row.Item(0).ToString & ") And (CUSTOMER_NR Is Not NULL)"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                sql = "UPDATE CUSTOMERS_EMAIL SET CUSTOMER_NR = " & Row.Item(1).ToString & " WHERE (CUSTOMER_NR = " & Row.Item(0).ToString & ") And (CUSTOMER_NR Is Not NULL)"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                sql = "UPDATE CUST_NOTES SET CUSTOMER_NR = " & Row.Item(1).ToString & " WHERE (CUSTOMER_NR = " & Row.Item(0).ToString & ") And (CUSTOMER_NR Is Not NULL)"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                sql = "UPDATE CUST_ALARM_SYSTEMS SET CUSTOMER_NR = " & Row.Item(1).ToString & " WHERE (CUSTOMER_NR = " & Row.Item(0).ToString & ") And (CUSTOMER_NR Is Not NULL)"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                sql = "UPDATE CUST_CONTACT_PERSON SET CUSTOMER_NR = " & Row.Item(1).ToString & " WHERE (CUSTOMER_NR = " & Row.Item(0).ToString & ") And (CUSTOMER_NR Is Not NULL)"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                sql = "UPDATE CUST_OBJ_BESUCH SET CUSTOMER_NR = " & Row.Item(1).ToString & " WHERE (CUSTOMER_NR = " & Row.Item(0).ToString & ") And (CUSTOMER_NR Is Not NULL)"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                sql = "UPDATE CUST_OBJ_LIEFER SET CUSTOMER_NR = " & Row.Item(1).ToString & " WHERE (CUSTOMER_NR = " & Row.Item(0).ToString & ") And (CUSTOMER_NR Is Not NULL)"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                sql = "UPDATE CUSTOMERS SET CUSTOMER_NR = " & Row.Item(1).ToString & " WHERE (CUSTOMER_NR = " & Row.Item(0).ToString & ") And (CUSTOMER_NR Is Not NULL)"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                sql = "UPDATE OBJ_INFOS SET CUSTOMER_NR = " & Row.Item(1).ToString & " WHERE (CUSTOMER_NR = " & Row.Item(0).ToString & ") And (CUSTOMER_NR Is Not NULL)"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                sql = "UPDATE MISSION SET CUSTOMER_NR = " & Row.Item(1).ToString & " WHERE (CUSTOMER_NR = " & Row.Item(0).ToString & ") And (CUSTOMER_NR Is Not NULL)"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                ' GUARD_BOOK keeps the customer reference in KD_RELATION rather than CUSTOMER_NR.
                sql = "UPDATE GUARD_BOOK SET KD_RELATION = " & Row.Item(1).ToString & " WHERE (KD_RELATION = " & Row.Item(0).ToString & ") And (KD_RELATION Is Not NULL)"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                sql = "UPDATE IMAP_MAIL  SET CUSTOMER_NR = " & Row.Item(1).ToString & " WHERE (CUSTOMER_NR = " & Row.Item(0).ToString & ") And (CUSTOMER_NR Is Not NULL)"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                sql = "UPDATE MAIL_ATTACHMENTS SET CUSTOMER_NR = " & Row.Item(1).ToString & " WHERE (CUSTOMER_NR = " & Row.Item(0).ToString & ") And (CUSTOMER_NR Is Not NULL)"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                sql = "UPDATE AC_TIONS SET CUSTOMER_NR = " & Row.Item(1).ToString & " WHERE (CUSTOMER_NR = " & Row.Item(0).ToString & ") And (CUSTOMER_NR Is Not NULL)"
                Fbcmd = New FirebirdSql.Data.FirebirdClient.FbCommand(sql, FbCn)
                Try
                    Fbcmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try

            Next
        End Sub

        ''' <summary>
        ''' Used only for a freshly created database file. The create methods for MA_SE,
        ''' CUST_ADMITTANCE_PERSON, APPOINTM_DAILY, CUST_OBJ_LIEFER, INPUT_LIEFERANTEN,
        ''' WORK_STATION_DEF and LOG_IN are not in this list. On a fresh database they come from the
        ''' probes after JumpToTeil2, which run because LOG_IN is missing.
        ''' </summary>
        Private Sub Tabellen_erstellen()
            FbCreate_Table_ALARMMASSNAHMEN()
            FbCreate_Table_ALARMWÄCHTER_LOGIN()
            FbCreate_Table_APPOINTMENTS()
            FbCreate_Table_CUSTOMERS()
            FbCreate_Table_CARDAS()
            FbCreate_Table_CUST_ALARM_SYSTEMS()
            FbCreate_Table_CUST_CONTACT_PERSON()
            FbCreate_Table_CUSTOMER_Eintragungen()
            FbCreate_Table_EINSATZ_MELDUNGEN()
            FbCreate_Table_GUARD_BOOK()
            FbCreate_Table_KD_Bausteine()
            FbCreate_Table_Mail_ATTACHMENTS()
            FbCreate_Table_Mail_IMAP()
            FbCreate_Table_PHONE_BOOK()
            FbCreate_Table_PW_FORGOTTEN()
            FbCreate_Table_Settings()
            FbCreate_Table_SMS_TEXT()
            FbCreate_Table_STAFF()
            FbCreate_Table_STATUS_MESSAGES()
            FbCreate_Table_TEXT_BLOCKS()
            FbCreate_Table_URL()
            FbCreate_Table_USER_RIGHTS()
            FbCreate_Table_Obj_Infos()
            FbCreate_Table_CUSTOMERS_EMAIL()
            FbCreate_Table_Notice()
            FbCreate_Table_EINSATZ_PARAMETER()
            FbCreate_Table_EINSATZ_FZ()
            FBCreate_Table_KOMFORT_BUTTON()
            FBCreate_Table_AUSRÜSTUNG()
            FbCreate_Table_EINSATZLEITER()
            FbCreate_Table_MELDUNGSWEGE()
            FbCreate_Table_Patienten()
        End Sub

        Private Sub CARDAS_Starten()
            Dim USB_Sticks As List(Of String) = USB_Sticks_auflisten()
            ' The list is only tested for Nothing. The drives are enumerated again from DriveInfo.
            If USB_Sticks Is Nothing = False Then
                For Each Wechselplatte As IO.DriveInfo In IO.DriveInfo.GetDrives
                    If Wechselplatte.DriveType = IO.DriveType.Removable Then
                        If Wechselplatte.IsReady Then
                            ' DriveInfo.Name is the drive root, such as "E:\", so the folder is
                            ' looked for at the root. Once one drive is accepted, the flag keeps
                            ' later drives from being offered.
                            If blCARDAS_gestartet = False And My.Computer.FileSystem.DirectoryExists(Wechselplatte.Name & "CARDAS_PROTECT\") Then
                                If MessageBox.Show("Soll CARDAS PROTECT auf dem Stick in Laufwerk [" & Wechselplatte.Name & "] gestartet werden?" & vbNewLine & vbNewLine & "Die Datensicherung kann jederzeit durch kurzes Entfernen und wieder Einstecken des Sticks gestartet werden!", "CARDAS PROTECT Start", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly, False) = DialogResult.Yes Then
                                    strUSBPath = Wechselplatte.Name
                                    blCARDAS_gestartet = True
                                    LoopThread = New Threading.Thread(AddressOf LoopThreadStarten)
                                    LoopThread.Start()
                                Else
                                    ' On No, the path is cleared and the loop moves on. A later
                                    ' matching drive can still be offered.
                                    strUSBPath = ""
                                End If
                            End If
                        End If
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' One backup thread runs at a time. The next one starts only after the previous one ends,
        ''' and this repeats until blCynetorBeenden is set. An exception ends the loop without a
        ''' message.
        ''' </summary>
        Private Sub LoopThreadStarten()
            ' blCynetorBeenden is read only between runs, so a running backup finishes before the
            ' loop sees the flag.
            Try
                Do While Not blCynetorBeenden
                    backUpThread = New Threading.Thread(AddressOf BackUp_CARDAS)
                    backUpThread.Start()
                    Do While backUpThread.IsAlive
                    Loop
                Loop
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Fills the program's working tables one after another over FbCn. Nothing here checks
        ''' blDB_Conn.
        ''' </summary>
        Private Sub Tabellen_laden()
            TblKundenKontakte_laden()
            TblNutzerrechte_laden()
            TblTelefonbuch_laden()
            TblMitarbeiter_laden()
            TblTextbausteine_Allgemein_laden()
            TblINPUT_LIEFERANTEN_laden()
            TblStatusmeldungen_laden()
            TblKunden_laden(3)
            TblURL_laden()
            TblSettings_laden()
            TblCUST_NOTES_laden()
            TblCUST_MODULS_laden()

        End Sub

        Private Sub Datenbankverbindung_initialisieren()
            ' The local default connection string is built only when NetCn_auslesen returns False.
            ' In that case the Resources folder is created if it is missing, and a failure to
            ' create it is ignored.
            If Not NetCn_auslesen() Then
                If Not My.Computer.FileSystem.DirectoryExists(strStammverzeichnis & "Resources\") Then
                    Try
                        My.Computer.FileSystem.CreateDirectory(strStammverzeichnis & "Resources\")
                    Catch ex As Exception

                    End Try
                End If
                Dim strVerzeichnis As String = ""
                Try
                    ' Example: "C:\Stamm\" becomes "C:\\Stamm\". A root whose first folder starts
                    ' with another letter, such as "D:\Daten\", is left unchanged.
                    strVerzeichnis = strStammverzeichnis.ToString.Trim.Replace(":\S", ":\\S")
                Catch ex As Exception

                End Try
                FB_Connstring_erstellen(strVerzeichnis & "Resources\" & strDBName)
            End If
        End Sub

        Private Sub Gong()
            ' Background mode returns right away while the sound keeps playing, so the thread
            ' running this ends almost at once.
            My.Computer.Audio.Play(My.Resources.gong, AudioPlayMode.Background)
        End Sub

        Private Sub MyApplication_NetworkAvailabilityChanged(sender As Object, e As Microsoft.VisualBasic.Devices.NetworkAvailableEventArgs) Handles Me.NetworkAvailabilityChanged
            ' MsgBox blocks until it is closed, so the gong only starts after the user dismisses
            ' the message. The wait loop that follows ends quickly because Gong returns at once.
            If Not e.IsNetworkAvailable Then
                MsgBox("Achtung: Die Netzwerkverbindung ist unterbrochen!")
                Dim GongThread As New Threading.Thread(AddressOf Gong)
                GongThread.Start()
                Do While GongThread.IsAlive
                Loop
            Else
                MsgBox("Die Netzwerkverbindung ist wieder hergestellt!")
            End If
        End Sub
    End Class
End Namespace
