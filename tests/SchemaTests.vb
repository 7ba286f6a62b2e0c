Imports System.Reflection
Imports FirebirdSql.Data.FirebirdClient
Imports VellaLor

''' <summary>
''' Das Datenbankschema (ModuleDatenbank) durch die Schritte von Startup.
''' </summary>
Public Class SchemaTests

    ' Die Proben von Nachinstallation und Nachinstallation2 und die Tabellen der Datensicherung
    Private Shared ReadOnly Proben As String() = {
        "SELECT * FROM LOG_IN", "SELECT E_MAIL, ALARM_ID, WORKING_STATION, KD_NR_EIGENE FROM CUSTOMERS",
        "SELECT * FROM SMS_TEXTE", "SELECT MA, PIC_ID_NB FROM CUST_NOTES", "SELECT * FROM CUST_MODULS",
        "SELECT IMG_DATA FROM MAIL_ATTACHMENTS", "SELECT LINE_COLOR, MA FROM GUARD_BOOK",
        "SELECT E_MAIL FROM CUST_CONTACT_PERSON", "SELECT LOGIN FROM AW_LOGIN", "SELECT * FROM AC_TIONS",
        "SELECT EINSATZENDE FROM MISSION", "SELECT * FROM OBJ_INFOS",
        "SELECT E_MAIL_RAPPORT_VERSENDEN FROM CUSTOMERS_EMAIL", "SELECT * FROM NOTICE",
        "SELECT * FROM MISSION_PARA", "SELECT * FROM MISSION_FZ", "SELECT * FROM BTN_SETTINGS",
        "SELECT * FROM AUSRUESTUNG", "SELECT * FROM MA_SE", "SELECT * FROM EINSATZLEITER",
        "SELECT * FROM MELDUNGSWEGE", "SELECT * FROM PATIENTEN_SE", "SELECT * FROM CUST_ADMITTANCE_PERSON",
        "SELECT * FROM APPOINTM_DAILY", "SELECT LAUFZ FROM CUST_OBJ_LIEFER", "SELECT * FROM CUST_OBJ_BESUCH",
        "SELECT * FROM INPUT_LIEFERANTEN", "SELECT WORKING_STATION FROM IMAP_MAIL",
        "SELECT * FROM WORK_STATION_DEF", "SELECT * FROM CUST_ALARM_SYSTEMS", "SELECT * FROM CARDAS_REG",
        "SELECT * FROM GUARD_BOOK_ARCHIV", "SELECT * FROM IMAP_MAIL_ARCHIV",
        "SELECT * FROM CUST_NOTES_ARCHIV", "SELECT * FROM MAIL_ATTACHMENTS_ARCHIV"}

    <Fact>
    Public Sub Erster_Start_legt_jede_Tabelle_an_die_das_Programm_liest()
        ' Each probe runs with ExecuteNonQuery, so a missing table or column throws and fails the
        ' test.
        NeueDatenbank()
        For Each probe In Proben
            Using cmd As New FbCommand(probe, FbCn)
                cmd.ExecuteNonQuery()
            End Using
        Next

        ' Jeder Lader füllt ohne Fehler: eine gescheiterte Abfrage lässt die Tabelle ohne Spalten
        TblCUST_Obj_Infos_laden()
        TblEinsatzleiter_laden("1")
        TblAusrüstung_laden("1")
        Tbl_Sonderzutritt_laden()
        TblCUST_Zusatz_Emails_laden()
        TblMassnahmen_laden()
        TblNOTIZEN_laden()
        TblGuardBook_ab_gestern_laden(1)
        To_Do_Liste_Links_laden()
        ' To_Do_Liste_Rechts_laden and the three TblVon, TblAn and TblUeber loaders return their
        ' tables, which the loop below checks directly.
        Assert.NotNull(To_Do_Liste_Rechts_laden())
        For Each tbl In {tblKundenKontakte, tblNutzerRechte, tblTel, tblMA, tblTextbausteine_Allgemein,
                         tblINPUT_LIEFERANTEN, tblStatusmeldungen, tblKunden, tblURL, tblSettings,
                         tblKundenKonto, tblCUST_MODULS, tblCUST_OBJ_INFOS, tblSE_Einsatzleiter,
                         tblSE_Ausrüstung, tblSonderzutritt, tblCUST_Zusatz_Emails, tblMassnahmen,
                         tblNOTICE, tblGuardBook, tblTempToDoListeLinks, TblVon_laden(), TblAn_laden(), TblUeber_laden()}
            Assert.NotEqual(0, tbl.Columns.Count)
        Next
        TblPatienten_SE_laden("1")
        TblMitarbeiter_SE_laden("1")
        ' The patient table must have exactly 8 columns, while the staff table only needs some
        ' columns.
        Assert.Equal(8, tblSE_Patienten.Columns.Count)
        Assert.NotEqual(0, tblSE_MA.Columns.Count)

        ' Kundenliste: Position 13 ist die eigene Kundennummer
        Assert.Equal("KD_NR_EIGENE", tblKunden.Columns(13).ColumnName)
        ' Die eine Einstellungszeile, in die FormAdmin ohne WHERE schreibt
        Assert.Equal(1, tblSettings.Rows.Count)

        ' Das erste Konto: Administrator mit Kennwort Administrator und allen Rechten
        Assert.Equal(1, tblNutzerRechte.Rows.Count)
        ' The single account must decrypt to Administrator and have R1 through R7 all set to 1.
        With tblNutzerRechte.Rows(0)
            Assert.Equal("Administrator", .Item("NEW_USER"))
            Assert.Equal("Administrator", Decrypt(.Item("PW").ToString))
            For i As Integer = 1 To 7
                Assert.Equal(1, CInt(.Item("R" & i)))
            Next
        End With
    End Sub

    <Fact>
    Public Sub Zweiter_Start_behält_jede_Zeile()
        NeueDatenbank()
        Dim tabellen As New List(Of String)
        ' This query lists the user tables. TRIM is needed because RDB$RELATION_NAME is a padded
        ' CHAR column and the names are later joined into SQL.
        Using cmd As New FbCommand("SELECT TRIM(RDB$RELATION_NAME) FROM RDB$RELATIONS WHERE RDB$SYSTEM_FLAG = 0", FbCn)
            Using rd = cmd.ExecuteReader()
                While rd.Read()
                    tabellen.Add(rd.GetString(0))
                End While
            End Using
        End Using
        For Each t In tabellen
            ' One default row per table gives each table data it could lose. Triggers fill the IDs
            ' and defaults.
            Using cmd As New FbCommand("INSERT INTO " & t & " DEFAULT VALUES", FbCn)
                cmd.ExecuteNonQuery()
            End Using
        Next
        ' This adds a special-access entry through the program's own function, on top of the
        ' default rows.
        Tbl_Sonderzutritt_neuer_Eintrag("1", "Muster", "Max", "geheim")
        ' vorher holds one row count per table, in the order of tabellen, for comparison after the
        ' second start.
        Dim vorher = Zeilen(tabellen)

        ' Zweiter Start, dazu jede Anlage noch einmal, wie Nachinstallation sie bei fehlender
        ' Spalte aufruft
        Assert.True(FB_Conn_herstellen())
        Schritt("Nachinstallation")
        Schritt("Tabellen_laden")
        For Each m In GetType(VellaLor.My.MyApplication).Assembly.GetType("VellaLor.ModuleDatenbank").GetMethods(BindingFlags.Public Or BindingFlags.Static)
            If m.Name.StartsWith("FbCreate_Table_", StringComparison.OrdinalIgnoreCase) Then m.Invoke(Nothing, Nothing)
        Next
        Assert.Equal(vorher, Zeilen(tabellen))

        ' Die Trigger: ein neuer Kunde bekommt seine ID als eigene Nummer, eine Wachbuchzeile Farbe 0
        Using cmd As New FbCommand("SELECT COUNT(*) FROM CUSTOMERS WHERE KD_NR_EIGENE = ID AND CUSTOMER_NR = ID", FbCn)
            Assert.Equal(1, CInt(cmd.ExecuteScalar()))
        End Using
        Using cmd As New FbCommand("SELECT COUNT(*) FROM GUARD_BOOK WHERE LINE_COLOR = 0", FbCn)
            Assert.Equal(1, CInt(cmd.ExecuteScalar()))
        End Using
        ' The second start must not add another Administrator account.
        Assert.Equal(1, tblNutzerRechte.Rows.Count)
    End Sub

    <Fact>
    Public Sub Eine_eigene_Nummer_gleich_der_ID_eines_anderen_Kunden_behält_ihre_Zeilen()
        NeueDatenbank()
        Ausführen("INSERT INTO CUSTOMERS (NAME, ACCOUNT_ACTIV) VALUES ('Alpha', 1)")
        Ausführen("INSERT INTO CUSTOMERS (NAME, ACCOUNT_ACTIV) VALUES ('Beta', 1)")
        ' Alpha trägt Betas ID als eigene Nummer, Beta eine andere; die Notiz gehört zu Alpha
        Ausführen("UPDATE CUSTOMERS SET KD_NR_EIGENE = (SELECT ID FROM CUSTOMERS WHERE NAME = 'Beta') WHERE NAME = 'Alpha'")
        Ausführen("UPDATE CUSTOMERS SET KD_NR_EIGENE = '900' WHERE NAME = 'Beta'")
        Ausführen("INSERT INTO CUST_NOTES (CUSTOMER_NR, MSG_TXT) SELECT KD_NR_EIGENE, 'Alphas Notiz' FROM CUSTOMERS WHERE NAME = 'Alpha'")

        ' Nachinstallation runs twice, to show that repeating it still leaves the note joined to
        ' Alpha through its own number.
        Schritt("Nachinstallation")
        Schritt("Nachinstallation")

        Using cmd As New FbCommand("SELECT C.NAME FROM CUST_NOTES N JOIN CUSTOMERS C ON C.KD_NR_EIGENE = N.CUSTOMER_NR WHERE N.MSG_TXT = 'Alphas Notiz'", FbCn)
            Assert.Equal("Alpha", cmd.ExecuteScalar())
        End Using
    End Sub

    <Fact>
    Public Sub Fehlende_Spalte_wird_ergänzt_und_die_Zeilen_bleiben()
        NeueDatenbank()
        ' Die Proben von Startup halten LOG_IN noch offen
        FbCn.Close()
        Assert.True(FB_Conn_herstellen())
        ' LOG_IN and the MA column of GUARD_BOOK are dropped, and one guard book row is inserted.
        ' Nachinstallation must restore both without losing that row.
        For Each s In {"DROP TABLE LOG_IN", "ALTER TABLE GUARD_BOOK DROP MA",
                       "INSERT INTO GUARD_BOOK (DISPONENT, TEXT) VALUES ('Meier', 'Rundgang')"}
            Using cmd As New FbCommand(s, FbCn)
                cmd.ExecuteNonQuery()
            End Using
        Next

        Schritt("Nachinstallation")

        Dim wachbuch As New DataTable, archiv As New DataTable
        Using da As New FbDataAdapter("SELECT * FROM GUARD_BOOK", FbCn)
            da.Fill(wachbuch)
        End Using
        Using da As New FbDataAdapter("SELECT * FROM GUARD_BOOK_ARCHIV", FbCn)
            da.Fill(archiv)
        End Using
        Assert.Equal(1, wachbuch.Rows.Count)
        Assert.Equal("Rundgang", wachbuch.Rows(0)("TEXT"))
        ' MA steht wieder an seiner Stelle, wie im Archiv
        Assert.Equal("MA", wachbuch.Columns(3).ColumnName)
        Assert.Equal(archiv.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName),
                     wachbuch.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        ' LOG_IN exists again and can be queried.
        Using cmd As New FbCommand("SELECT * FROM LOG_IN", FbCn)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub Datensicherung_lagert_in_die_Archivtabellen_aus()
        NeueDatenbank()
        ' Each entry holds a table, a text column filled with 'alt', the archiving method and the
        ' name of the form field for its thread.
        Dim schritte = {({"GUARD_BOOK", "DISPONENT", "Wachbuch_auslagern", "WACHBUCH_Thread"}),
                        ({"IMAP_MAIL", "SENDER", "Email_auslagern", "EMAIL_Thread"}),
                        ({"CUST_NOTES", "DISPONENT", "CUST_NOTES_auslagern", "CUST_NOTES_Thread"}),
                        ({"MAIL_ATTACHMENTS", "SAVE_PATH", "Mail_ATTACHMENTS_auslagern", "MAIL_ATTACHMENT_Thread"})}
        Dim frm As New VellaLor_Datensicherung.Form1
        Dim typ = GetType(VellaLor_Datensicherung.Form1)
        Dim privat = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        ' The form's FbCn field is set to the test connection, so the archiving methods work on
        ' the test database.
        typ.GetField("FbCn", privat).SetValue(frm, FbCn)
        For Each s In schritte
            ' 502 rows are inserted. The archiving method is expected to move 2 and keep 500.
            Using cmd As New FbCommand("EXECUTE BLOCK AS DECLARE I INTEGER = 0; BEGIN WHILE (I < 502) DO BEGIN " &
                                       "INSERT INTO " & s(0) & " (" & s(1) & ") VALUES ('alt'); I = I + 1; END END", FbCn)
                cmd.ExecuteNonQuery()
            End Using
            ' Each method runs on a new thread, which is stored in the matching form field before
            ' it starts. The test then joins it, so counting begins only after archiving finishes.
            Dim t As New Threading.Thread(Sub() typ.GetMethod(s(2), privat).Invoke(frm, Nothing))
            typ.GetField(s(3), privat).SetValue(frm, t)
            t.Start()
            t.Join()
            ' ID IS NOT NULL checks that the archived rows carry an ID.
            Using cmd As New FbCommand("SELECT COUNT(*) FROM " & s(0) & "_ARCHIV WHERE ID IS NOT NULL AND " & s(1) & " = 'alt'", FbCn)
                Assert.Equal(2, CInt(cmd.ExecuteScalar()))
            End Using
            Using cmd As New FbCommand("SELECT COUNT(*) FROM " & s(0), FbCn)
                Assert.Equal(500, CInt(cmd.ExecuteScalar()))
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Zeilen returns COUNT(*) for each table in order, so one list comparison checks that every
    ''' table kept its row count.
    ''' </summary>
    Private Shared Function Zeilen(tabellen As List(Of String)) As List(Of Integer)
        Dim anzahl As New List(Of Integer)
        For Each t In tabellen
            Using cmd As New FbCommand("SELECT COUNT(*) FROM " & t, FbCn)
                anzahl.Add(CInt(cmd.ExecuteScalar()))
            End Using
        Next
        Return anzahl
    End Function
End Class
