Option Compare Text

Imports System.Text
Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Das Datenbankschema: jede Tabelle, die VellaLor, der Alarmwächter und die Datensicherung lesen
''' und schreiben, mit Generator und Trigger für die ID (Vorbild: FbCreate_Table_PLZ).
''' Die Funktionen laufen beim ersten Start (Tabellen_erstellen) und, wenn eine Tabelle oder nur
''' eine Spalte fehlt, in Nachinstallation. Eine vorhandene Tabelle wird darum nie gelöscht: es
''' werden nur die fehlenden Spalten ergänzt und die Spalten in die Reihenfolge gebracht, in der
''' das Programm sie über die Position liest (Item(n), Cells(n) nach SELECT *).
''' Datum und Uhrzeit schreibt das Programm als deutschen Text in die SQL-Texte
''' ('dd.MM.yyyy HH:mm'); TIMESTAMP nimmt Datum mit und ohne Uhrzeit an.
''' </summary>
Module ModuleDatenbank

    ' ---------------------------------------------------------------------------------------
    ' Spalten der vier Tabellen, die VellaLor Datensicherung nach Position in <Tabelle>_ARCHIV
    ' kopiert (GUARD_BOOK und IMAP_MAIL Position 1-9, CUST_NOTES 1-8, MAIL_ATTACHMENTS 1-4).
    ' Tabelle und Archiv teilen dieselbe Liste, damit die Reihenfolge gleich bleibt.
    ' ---------------------------------------------------------------------------------------
    Private ReadOnly SpaltenGUARD_BOOK As String() = {
        "ZEIT TIMESTAMP",
        "DISPONENT VARCHAR(100)",
        "MA VARCHAR(255)",
        "TEXT BLOB SUB_TYPE TEXT",
        "ANLASS VARCHAR(255)",
        "KD_RELATION VARCHAR(50)",
        "PROCESSED_BY VARCHAR(100)",
        "PROCESSED_AT TIMESTAMP",
        "LINE_COLOR INTEGER"}

    ' Betreff, Absender, Text, Datum, Kunden- und Alarmnummer wie im Alarmwächter (Tabelle1)
    Private ReadOnly SpaltenIMAP_MAIL As String() = {
        "SUBJECT VARCHAR(1000)",
        "SENDER VARCHAR(255)",
        "MSG_TXT BLOB SUB_TYPE TEXT",
        "RECEIVED_AT TIMESTAMP",
        "CUSTOMER_NR VARCHAR(50)",
        "ALARM_NB INTEGER",
        "PROCESSED_BY VARCHAR(100)",
        "PROCESSED_AT TIMESTAMP",
        "WORKING_STATION INTEGER"}

    ' Position 5 (MA) ist "MA v.O." im Rapport, PIC_ID_NB kam zuletzt dazu
    Private ReadOnly SpaltenCUST_NOTES As String() = {
        "CUSTOMER_NR VARCHAR(50)",
        "TXT_INPUT_AT TIMESTAMP",
        "MSG_TXT BLOB SUB_TYPE TEXT",
        "DISPONENT VARCHAR(100)",
        "MA VARCHAR(255)",
        "PROCESSED_BY VARCHAR(100)",
        "PROCESSED_AT TIMESTAMP",
        "PIC_ID_NB INTEGER DEFAULT 0"}

    ' IMG_DATA nimmt die Bytes des Bildes auf (Bilder_in_DB_Speichern), darum binär
    Private ReadOnly SpaltenMAIL_ATTACHMENTS As String() = {
        "SAVE_PATH VARCHAR(1000)",
        "IMG_DATA BLOB SUB_TYPE BINARY",
        "CUSTOMER_NR VARCHAR(50)",
        "MAIL_ID BIGINT"}

    ' =======================================================================================
    ' Tabellen
    ' =======================================================================================

    Function FbCreate_Table_ALARMMASSNAHMEN() As Boolean
        ' Alarmmaßnahmen je Kunde; FormAdmin zeigt Position 3 (Art) und 4 (Maßnahme)
        Return Tabelle_anlegen("AC_TIONS", {
            "CUSTOMER_NR VARCHAR(50)",
            "ACTION_NB INTEGER",
            "ACTION_NAME VARCHAR(100)",
            "ACTION_TEXT BLOB SUB_TYPE TEXT",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP"})
    End Function

    Function FbCreate_Table_ALARMWÄCHTER_LOGIN() As Boolean
        Return Tabelle_anlegen("AW_LOGIN", {
            "LOGIN VARCHAR(100)"})
    End Function

    Function FbCreate_Table_APPOINTMENTS() As Boolean
        ' TO_DO_PERIOD/KIND_OF: 0 EOZ, 1 TOZ, 2 EMZ, 3 TMZ (FormAdmin Aufträge)
        Return Tabelle_anlegen("APPOINTMENTS", {
            "TO_DO_WHAT BLOB SUB_TYPE TEXT",
            "TO_DO_DATE DATE",
            "TO_DO_TIME TIME",
            "TO_DO_PERIOD INTEGER",
            "KIND_OF VARCHAR(3)",
            "ACTIV INTEGER",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP"})
    End Function

    Function FbCreate_Table_APPOINTMENTS_Wochentage() As Boolean
        Return Tabelle_anlegen("APPOINTM_DAILY", {
            "TO_DO_WHAT BLOB SUB_TYPE TEXT",
            "DAY_OF_WEEK VARCHAR(20)",
            "ACTIV INTEGER",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP"})
    End Function

    Function FbCreate_Table_CUSTOMERS() As Boolean
        ' Die Kundenlisten lesen Position 1 (Kunden-NR), 2 (Name) und 13 (Kunden-Nr. = KD_NR_EIGENE)
        Return Tabelle_anlegen("CUSTOMERS", {
            "CUSTOMER_NR VARCHAR(50)",
            "NAME VARCHAR(255)",
            "ZIPCODE VARCHAR(11)",
            "RESIDENCE VARCHAR(255)",
            "STREET VARCHAR(255)",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP",
            "ACCOUNT_ACTIV INTEGER",
            "E_MAIL BLOB SUB_TYPE TEXT",
            "ALARM_ID BLOB SUB_TYPE TEXT",
            "ALARM_VERF BLOB SUB_TYPE TEXT",
            "WORKING_STATION INTEGER DEFAULT 1",
            "KD_NR_EIGENE VARCHAR(50)"})
    End Function

    Function FbCreate_Table_CARDAS() As Boolean
        ' Der registrierte USB-Stick der CARDAS-Sicherung (PNPDeviceID)
        Return Tabelle_anlegen("CARDAS_REG", {
            "SERIAL_NR VARCHAR(255)"})
    End Function

    Function FbCreate_Table_CUST_ALARM_SYSTEMS() As Boolean
        Return Tabelle_anlegen("CUST_ALARM_SYSTEMS", {
            "CUSTOMER_NR VARCHAR(50)",
            "ALARM_SYSTEM VARCHAR(255)",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP"})
    End Function

    Function FbCreate_Table_CUST_CONTACT_PERSON() As Boolean
        ' Kontakte: Wachbuch und FormAdmin lesen Position 2 bis 5 (Name, Vorname, Telefon, E-Mail)
        Return Tabelle_anlegen("CUST_CONTACT_PERSON", {
            "CUSTOMER_NR VARCHAR(50)",
            "NAME VARCHAR(100)",
            "PRENAME VARCHAR(100)",
            "TEL VARCHAR(50)",
            "E_MAIL VARCHAR(255)",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP",
            "ACCOUNT_ACTIV INTEGER"})
    End Function

    Function FbCreate_Table_CUSTOMER_Eintragungen() As Boolean
        Tabelle_anlegen("CUST_NOTES", SpaltenCUST_NOTES)
        Tabelle_anlegen("CUST_NOTES_ARCHIV", SpaltenCUST_NOTES)
        Return True
    End Function

    Function FbCreate_Table_EINSATZ_MELDUNGEN() As Boolean
        ' Meldungen eines Sondereinsatzes; der Datenimport kopiert Position 1 bis 13
        Return Tabelle_anlegen("MISSION", {
            "CUSTOMER_NR VARCHAR(50)",
            "MISSION_NR VARCHAR(50)",
            "INPUT_DATE TIMESTAMP",
            "INPUT_TIME TIMESTAMP",
            "SENDER VARCHAR(255)",
            "RECEPIENT VARCHAR(255)",
            "SEND_WAY VARCHAR(255)",
            "INPUT_TXT BLOB SUB_TYPE TEXT",
            "DISPONENT VARCHAR(100)",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP",
            "EINSATZENDE INTEGER DEFAULT 0",
            "EINSATZENDE_TIME TIMESTAMP DEFAULT NULL"})
    End Function

    Function FbCreate_Table_GUARD_BOOK() As Boolean
        Tabelle_anlegen("GUARD_BOOK", SpaltenGUARD_BOOK)
        Tabelle_anlegen("GUARD_BOOK_ARCHIV", SpaltenGUARD_BOOK)
        ' Nachinstallation legt den Trigger nur an, wenn sie LINE_COLOR ergänzt
        FbCREATE_AFTER_INSERT_WACHBUCH_TRIGGER()
        Return True
    End Function

    Function FbCreate_Table_KD_Bausteine() As Boolean
        Return Tabelle_anlegen("CUST_MODULS", {
            "TEXT VARCHAR(1000)",
            "MOD_ACTIV INTEGER",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP"})
    End Function

    Function FbCreate_Table_Mail_ATTACHMENTS() As Boolean
        Tabelle_anlegen("MAIL_ATTACHMENTS", SpaltenMAIL_ATTACHMENTS)
        Tabelle_anlegen("MAIL_ATTACHMENTS_ARCHIV", SpaltenMAIL_ATTACHMENTS)
        Return True
    End Function

    Function FbCreate_Table_Mail_IMAP() As Boolean
        Tabelle_anlegen("IMAP_MAIL", SpaltenIMAP_MAIL)
        Tabelle_anlegen("IMAP_MAIL_ARCHIV", SpaltenIMAP_MAIL)
        Return True
    End Function

    Function FbCreate_Table_PHONE_BOOK() As Boolean
        ' Telefonbuch: FormAdmin zeigt Position 1 bis 8
        Return Tabelle_anlegen("PHONE_BOOK", {
            "NAME VARCHAR(100)",
            "PRENAME VARCHAR(100)",
            "FUNC_TION VARCHAR(100)",
            "TEL1 VARCHAR(50)",
            "TEL2 VARCHAR(50)",
            "TEL3 VARCHAR(50)",
            "FAX VARCHAR(50)",
            "EMAIL VARCHAR(255)",
            "ADD_ON VARCHAR(1000)",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP",
            "ACCOUNT_ACTIV INTEGER"})
    End Function

    Function FbCreate_Table_PW_FORGOTTEN() As Boolean
        Return Tabelle_anlegen("PW_FORGOTTEN", {
            "QUESTION BLOB SUB_TYPE TEXT",
            "ANSWER BLOB SUB_TYPE TEXT",
            "MAIL_ADDRESS BLOB SUB_TYPE TEXT",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP"})
    End Function

    Function FbCreate_Table_Settings() As Boolean
        ' STG_1-3 Alarm-Postfach, 4/5 SMS-Konto, 7-10 Alarmtöne, 13 Ansagetext, 14 Suchziel,
        ' 15 Wetterseite, 16-19 SMTP (Benutzer, Kennwort, Server, Port)
        Tabelle_anlegen("SETTINGS", {
            "STG_1 VARCHAR(255)",
            "STG_2 VARCHAR(255)",
            "STG_3 VARCHAR(255)",
            "STG_4 VARCHAR(255)",
            "STG_5 VARCHAR(1000)",
            "STG_6 VARCHAR(255)",
            "STG_7 INTEGER",
            "STG_8 INTEGER",
            "STG_9 INTEGER",
            "STG_10 INTEGER",
            "STG_11 VARCHAR(255)",
            "STG_12 VARCHAR(255)",
            "STG_13 BLOB SUB_TYPE TEXT",
            "STG_14 INTEGER",
            "STG_15 INTEGER",
            "STG_16 VARCHAR(255)",
            "STG_17 VARCHAR(255)",
            "STG_18 VARCHAR(255)",
            "STG_19 VARCHAR(10)",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP"})
        ' Die Einstellungen werden ohne WHERE in die eine Zeile geschrieben, die es darum geben muss
        If Tabelle_ist_leer("SETTINGS") Then
            Fbcmd = New FbCommand("INSERT INTO SETTINGS (PROCESSED_BY,PROCESSED_AT) VALUES (@PROCESSED_BY,@PROCESSED_AT)", FbCn)
            Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", "Installation")
            Fbcmd.Parameters.AddWithValue("@PROCESSED_AT", Now)
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
        Return True
    End Function

    Function FbCreate_Table_SMS_TEXT() As Boolean
        Return Tabelle_anlegen("SMS_TEXTE", {
            "TEXT VARCHAR(1000)",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP"})
    End Function

    Function FbCreate_Table_STAFF() As Boolean
        ' Mitarbeiter: FormAdmin zeigt Position 1, 2, 4, 5 und 11
        Return Tabelle_anlegen("STAFF", {
            "NAME VARCHAR(100)",
            "PRENAME VARCHAR(100)",
            "GEB_TAG DATE",
            "ZIPCODE VARCHAR(11)",
            "RESIDENCE VARCHAR(255)",
            "STREET VARCHAR(255)",
            "TEL1 VARCHAR(50)",
            "TEL2 VARCHAR(50)",
            "TEL3 VARCHAR(50)",
            "E_MAIL VARCHAR(255)",
            "FUNC_TION VARCHAR(100)",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP",
            "ACCOUNT_ACTIV INTEGER"})
    End Function

    Function FbCreate_Table_STATUS_MESSAGES() As Boolean
        Return Tabelle_anlegen("STATUS_MESSAGES", {
            "TEXT VARCHAR(1000)",
            "ITEM_ACTIV INTEGER",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP"})
    End Function

    Function FbCreate_Table_TEXT_BLOCKS() As Boolean
        Return Tabelle_anlegen("TEXT_BLOCKS", {
            "SEARCH_NAME VARCHAR(255)",
            "TEXT BLOB SUB_TYPE TEXT"})
    End Function

    Function FbCreate_Table_URL() As Boolean
        Return Tabelle_anlegen("URL", {
            "RELEASED_URL VARCHAR(1000)",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP"})
    End Function

    Function FbCreate_Table_USER_RIGHTS() As Boolean
        Tabelle_anlegen("USER_RIGHTS", {
            "NEW_USER VARCHAR(100)",
            "PW VARCHAR(255)",
            "R1 INTEGER", "R2 INTEGER", "R3 INTEGER", "R4 INTEGER", "R5 INTEGER",
            "R6 INTEGER", "R7 INTEGER", "R8 INTEGER", "R9 INTEGER", "R10 INTEGER",
            "R11 INTEGER", "R12 INTEGER", "R13 INTEGER", "R14 INTEGER",
            "ACCOUNT_ACTIV INTEGER",
            "ACCOUNT_SET TIMESTAMP",
            "LAST_CHANGE TIMESTAMP",
            "PROCESSED_BY VARCHAR(100)"})
        ' Eine neue Nutzertabelle beginnt mit dem Konto Administrator, Kennwort Administrator,
        ' mit allen Rechten. FormAdmin warnt, solange das Kennwort nicht geändert ist.
        If Tabelle_ist_leer("USER_RIGHTS") Then
            sb = New StringBuilder()
            sb.Append("INSERT INTO USER_RIGHTS (NEW_USER,PW,")
            For i As Integer = 1 To 14
                sb.Append("R" & i & ",")
            Next
            sb.Append("ACCOUNT_ACTIV,ACCOUNT_SET,LAST_CHANGE,PROCESSED_BY) VALUES (@NEW_USER,@PW,")
            For i As Integer = 1 To 14
                sb.Append("@R" & i & ",")
            Next
            sb.Append("@ACCOUNT_ACTIV,@ACCOUNT_SET,@LAST_CHANGE,@PROCESSED_BY)")
            Fbcmd = New FbCommand(sb.ToString, FbCn)
            Fbcmd.Parameters.AddWithValue("@NEW_USER", "Administrator")
            Fbcmd.Parameters.AddWithValue("@PW", Encrypt("Administrator"))
            For i As Integer = 1 To 14
                Fbcmd.Parameters.AddWithValue("@R" & i, 1)
            Next
            Fbcmd.Parameters.AddWithValue("@ACCOUNT_ACTIV", 1)
            Fbcmd.Parameters.AddWithValue("@ACCOUNT_SET", Now)
            Fbcmd.Parameters.AddWithValue("@LAST_CHANGE", Now)
            Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", "Installation")
            Try
                Fbcmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
        Return True
    End Function

    Function FbCreate_Table_Obj_Infos() As Boolean
        ' Objektinformationen: Wachbuch zeigt Position 2 (TXT)
        Return Tabelle_anlegen("OBJ_INFOS", {
            "CUSTOMER_NR VARCHAR(50)",
            "TXT VARCHAR(1000)",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP"})
    End Function

    Function FbCreate_Table_CUSTOMERS_EMAIL() As Boolean
        Return Tabelle_anlegen("CUSTOMERS_EMAIL", {
            "CUSTOMER_NR VARCHAR(50)",
            "E_MAIL VARCHAR(255)",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP",
            "ACCOUNT_ACTIV INTEGER",
            "E_MAIL_RAPPORT_VERSENDEN INTEGER"})
    End Function

    Function FbCreate_Table_Notice() As Boolean
        Return Tabelle_anlegen("NOTICE", {
            "DA_TUM TIMESTAMP",
            "TXT BLOB SUB_TYPE TEXT",
            "ACTIVE INTEGER",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP"})
    End Function

    Function FbCreate_Table_EINSATZ_PARAMETER() As Boolean
        Return Tabelle_anlegen("MISSION_PARA", {
            "MISSION_NR VARCHAR(50)",
            "MISSION_KIND VARCHAR(255)",
            "MISSION_OBJ VARCHAR(255)",
            "MISSION_STREET VARCHAR(255)",
            "MISSION_LOC VARCHAR(255)",
            "DISPONENT VARCHAR(100)",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP"})
    End Function

    Function FbCreate_Table_EINSATZ_FZ() As Boolean
        Return Tabelle_anlegen("MISSION_FZ", {
            "MISSION_NR VARCHAR(50)",
            "MISSION_FZ VARCHAR(255)",
            "DISPONENT VARCHAR(100)",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP"})
    End Function

    Function FBCreate_Table_KOMFORT_BUTTON() As Boolean
        Return Tabelle_anlegen("BTN_SETTINGS", {
            "BTN_NB INTEGER",
            "BTN_TEXT VARCHAR(1000)",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP"})
    End Function

    Function FBCreate_Table_AUSRÜSTUNG() As Boolean
        Return Tabelle_anlegen("AUSRUESTUNG", {
            "MISSION_NR VARCHAR(50)",
            "BEZEICHNUNG VARCHAR(255)"})
    End Function

    Function FbCreate_Table_MA_SE() As Boolean
        Return Tabelle_anlegen("MA_SE", {
            "MISSION_NR VARCHAR(50)",
            "NA_ME VARCHAR(100)",
            "PRE_NAME VARCHAR(100)",
            "QUALIFI_CATION VARCHAR(255)",
            "ADD_ON VARCHAR(1000)",
            "DISPONENT VARCHAR(100)",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP"})
    End Function

    Function FbCreate_Table_EINSATZLEITER() As Boolean
        ' Beginn und Ende kommen aus der Zeiteingabe als 'dd.MM.yyyy HH:mm'
        Return Tabelle_anlegen("EINSATZLEITER", {
            "MISSION_NR VARCHAR(50)",
            "NA_ME VARCHAR(100)",
            "TIME_FROM TIMESTAMP",
            "TIME_TO TIMESTAMP",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP"})
    End Function

    Function FbCreate_Table_MELDUNGSWEGE() As Boolean
        Return Tabelle_anlegen("MELDUNGSWEGE", {
            "VON VARCHAR(255)",
            "AN VARCHAR(255)",
            "UEBER VARCHAR(255)"})
    End Function

    Function FbCreate_Table_Patienten() As Boolean
        Return Tabelle_anlegen("PATIENTEN_SE", {
            "MISSION_NR VARCHAR(50)",
            "NA_ME VARCHAR(100)",
            "VOR_NAME VARCHAR(100)",
            "GEB_DATUM VARCHAR(20)",
            "MASSNAHME VARCHAR(1000)",
            "ZUSATZ VARCHAR(1000)",
            "PROCESSED_AT TIMESTAMP"})
    End Function

    Function FbCreate_Table_CUST_SONDERZUTRITT_PERSON() As Boolean
        ' Sonderzutritt: FormAdmin liest Position 2 bis 4 (Name, Vorname, Kennwort)
        Return Tabelle_anlegen("CUST_ADMITTANCE_PERSON", {
            "CUSTOMER_NR VARCHAR(50)",
            "NAME VARCHAR(100)",
            "PRENAME VARCHAR(100)",
            "PW VARCHAR(100)",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP",
            "ACCOUNT_ACTIV INTEGER"})
    End Function

    Function FbCreate_Table_CUSTOMER_ObjLieferanten() As Boolean
        ' Lieferanten am Objekt, Reihenfolge wie im Rapport-Lieferanten
        Return Tabelle_anlegen("CUST_OBJ_LIEFER", {
            "CUSTOMER_NR VARCHAR(50)",
            "DA_TUM TIMESTAMP",
            "KENNZ VARCHAR(50)",
            "MATERIAL VARCHAR(255)",
            "LAUFZ BLOB SUB_TYPE TEXT",
            "FA VARCHAR(255)",
            "MA_FA VARCHAR(255)",
            "ANLFG VARCHAR(255)",
            "ABHLG VARCHAR(255)",
            "EIN TIME",
            "AUS TIME",
            "OBJ_VERLASSEN INTEGER DEFAULT 0",
            "RAPORT_DONE INTEGER DEFAULT 0",
            "RAPORT_DONE_BY VARCHAR(100)",
            "RAPORT_DONE_AT TIMESTAMP",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP"})
    End Function

    Function FbCreate_Table_CUSTOMER_ObjBesucher() As Boolean
        ' Besucher am Objekt, Reihenfolge wie im Rapport-Besucher
        Return Tabelle_anlegen("CUST_OBJ_BESUCH", {
            "CUSTOMER_NR VARCHAR(50)",
            "DA_TUM TIMESTAMP",
            "NA_ME VARCHAR(100)",
            "FA VARCHAR(255)",
            "AUSWEIS_NR VARCHAR(50)",
            "KONTAKT VARCHAR(255)",
            "EIN TIME",
            "AUS TIME",
            "OBJ_VERLASSEN INTEGER DEFAULT 0",
            "RAPORT_DONE INTEGER DEFAULT 0",
            "RAPORT_DONE_BY VARCHAR(100)",
            "RAPORT_DONE_AT TIMESTAMP",
            "PROCESSED_BY VARCHAR(100)",
            "PROCESSED_AT TIMESTAMP"})
    End Function

    Function FbCreate_Table_INPUT_LIEFERANTEN() As Boolean
        ' Auswahllisten für Lieferanten: FormAdmin zeigt Position 1 bis 4
        Return Tabelle_anlegen("INPUT_LIEFERANTEN", {
            "KENNZEICHEN VARCHAR(255)",
            "FIRMA VARCHAR(255)",
            "MA VARCHAR(255)",
            "MATERIAL VARCHAR(255)"})
    End Function

    Function FbCreate_Table_WORK_STATION_DEF() As Boolean
        ' Arbeitsplätze des Wachbuchs; ENDE ist leer, solange der Platz belegt ist
        Return Tabelle_anlegen("WORK_STATION_DEF", {
            "DEVICE_IP VARCHAR(50)",
            "WORK_STAT_NB INTEGER",
            "BEGINN TIMESTAMP",
            "ENDE TIMESTAMP"})
    End Function

    Function FbCreate_Table_LOGIN() As Boolean
        Return Tabelle_anlegen("LOG_IN", {
            "US_ER VARCHAR(100)",
            "LOGIN TIMESTAMP",
            "LOGOUT TIMESTAMP"})
    End Function

    ' =======================================================================================
    ' Trigger
    ' =======================================================================================

    Sub FbCREATE_AFTER_INSERT_WACHBUCH_TRIGGER()
        ' Neue Wachbuchzeilen bekommen LINE_COLOR 0 wie die vorhandenen (Nachinstallation)
        sb = New StringBuilder()
        sb.Append("CREATE OR ALTER TRIGGER GUARD_BOOK_AI FOR GUARD_BOOK ")
        sb.Append("ACTIVE AFTER INSERT POSITION 0 AS ")
        sb.Append("BEGIN ")
        sb.Append("IF (NEW.LINE_COLOR IS NULL) THEN ")
        sb.Append("UPDATE GUARD_BOOK SET LINE_COLOR = 0 WHERE ID = NEW.ID; ")
        sb.Append("END")
        Ausführen(sb.ToString)
    End Sub

    Sub FbCREATE_AFTER_INSERT_KUNDEN_TRIGGER()
        ' Ein neuer Kunde ohne eigene Nummer bekommt seine ID als eigene Nummer, so wie
        ' Nachinstallation2 es für die vorhandenen Kunden tut, und diese als Kundennummer.
        sb = New StringBuilder()
        sb.Append("CREATE OR ALTER TRIGGER CUSTOMERS_AI FOR CUSTOMERS ")
        sb.Append("ACTIVE AFTER INSERT POSITION 0 AS ")
        sb.Append("BEGIN ")
        sb.Append("IF (NEW.KD_NR_EIGENE IS NULL OR NEW.CUSTOMER_NR IS NULL) THEN ")
        sb.Append("UPDATE CUSTOMERS SET KD_NR_EIGENE = COALESCE(KD_NR_EIGENE, ID), ")
        sb.Append("CUSTOMER_NR = COALESCE(CUSTOMER_NR, KD_NR_EIGENE, ID) WHERE ID = NEW.ID; ")
        sb.Append("END")
        Ausführen(sb.ToString)
    End Sub

    ' =======================================================================================
    ' ID: Generator und Trigger
    ' =======================================================================================

    Sub Generator_erstellen(Tablename As String)
        ' Ein vorhandener Generator behält seinen Wert: CREATE SEQUENCE scheitert dann
        Ausführen("CREATE SEQUENCE GEN_" & Tablename & "_ID")
    End Sub

    Sub FbCREATE_Trigger(Tablename As String)
        ' Füllt die ID beim INSERT ohne ID (auch die Kopien der Datensicherung mit ID NULL)
        sb = New StringBuilder()
        sb.Append("CREATE OR ALTER TRIGGER " & Tablename & "_BI FOR " & Tablename & " ")
        sb.Append("ACTIVE BEFORE INSERT POSITION 0 AS ")
        sb.Append("BEGIN ")
        sb.Append("IF (NEW.ID IS NULL) THEN NEW.ID = GEN_ID(GEN_" & Tablename & "_ID, 1); ")
        sb.Append("END")
        Ausführen(sb.ToString)
    End Sub

    Sub Generator_Startwert_Setzen(Tablename As String, startWert As Integer)
        ' startWert ist die nächste freie ID (Generator_Startwert_feststellen: MAX(ID) + 1)
        Ausführen("SET GENERATOR GEN_" & Tablename & "_ID TO " & (startWert - 1))
    End Sub

    ' =======================================================================================
    ' Hilfen
    ' =======================================================================================

    ''' <summary>
    ''' Legt die Tabelle mit ID und den Spalten an. Gibt es sie schon, werden fehlende Spalten
    ''' ergänzt und alle in die angegebene Reihenfolge gestellt; keine Zeile geht verloren.
    ''' </summary>
    Private Function Tabelle_anlegen(Tablename As String, Spalten As String()) As Boolean
        ' Statement zum Anlegen einer Tabelle
        sb = New StringBuilder()
        sb.Append("CREATE TABLE " & Tablename & " (")
        sb.Append("ID BIGINT NOT NULL , ")
        For Each col1 In Spalten
            sb.Append(col1 & ", ")
        Next
        sb.Append("PRIMARY KEY (ID))")
        If Not Ausführen(sb.ToString) Then
            ' Die Tabelle gibt es schon
            Spalten_ergänzen(Tablename, Spalten)
        End If
        ' --------------------------------------
        ' Generator der Tabelle, ID-Trigger und Startwert nach der größten ID
        ' --------------------------------------
        Generator_erstellen(Tablename)
        FbCREATE_Trigger(Tablename)
        Dim startWert As Integer = Generator_Startwert_feststellen(Tablename)
        Generator_Startwert_Setzen(Tablename, startWert)
        Return True
    End Function

    Private Sub Spalten_ergänzen(Tablename As String, Spalten As String())
        Ausführen("ALTER TABLE " & Tablename & " ALTER COLUMN ID POSITION 1")
        For i As Integer = 0 To Spalten.Length - 1
            col1 = Spalten(i).Split(" "c)(0)
            If Not Spalte_vorhanden(Tablename, col1) Then
                Ausführen("ALTER TABLE " & Tablename & " ADD " & Spalten(i))
            End If
            ' Position 1 ist die ID; Spalten, die hier nicht stehen, rücken ans Ende
            Ausführen("ALTER TABLE " & Tablename & " ALTER COLUMN " & col1 & " POSITION " & (i + 2))
        Next
    End Sub

    Private Function Spalte_vorhanden(Tablename As String, Spaltenname As String) As Boolean
        Fbcmd = New FbCommand("SELECT COUNT(*) FROM RDB$RELATION_FIELDS WHERE RDB$RELATION_NAME = @TABELLE AND RDB$FIELD_NAME = @SPALTE", FbCn)
        Fbcmd.Parameters.AddWithValue("@TABELLE", Tablename.ToUpper)
        Fbcmd.Parameters.AddWithValue("@SPALTE", Spaltenname.ToUpper)
        Try
            Return CInt(Fbcmd.ExecuteScalar) > 0
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function Tabelle_ist_leer(Tablename As String) As Boolean
        Fbcmd = New FbCommand("SELECT COUNT(*) FROM " & Tablename, FbCn)
        Try
            Return CInt(Fbcmd.ExecuteScalar) = 0
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Führt eine Anweisung aus; True, wenn sie gelungen ist. Fehler zeigt sie nicht an, weil
    ''' das Scheitern hier dazugehört (Tabelle, Generator schon vorhanden).
    ''' </summary>
    Private Function Ausführen(statement As String) As Boolean
        Fbcmd = New FbCommand(statement, FbCn)
        Try
            Fbcmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module
