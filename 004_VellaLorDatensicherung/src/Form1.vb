' Archives old rows of a Firebird database in one unattended run. It reads paths and an encrypted
' connection string from the current user's registry, backs the database up, moves older rows from
' four tables into their archive tables, backs up again and exits. Form1_Load drives the run:
' RegPfadeAuslesen must come first because it sets strStammverzeichnis and may end the program,
' and FB_Conn_hergestellt opens FbConnection FbCn, which all four workers share. Each worker
' copies all but the newest 500 rows by ID into its archive table, then inserts the copies and
' deletes the originals in one transaction.
Imports System.Threading
Imports FirebirdSql.Data.FirebirdClient
Imports FirebirdSql.Data.Services
Imports Microsoft.Win32
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text


Public Class Form1
    ''' <summary>
    ''' KeyName, BasisKey and key are scratch state reused by every registry read; each read reopens
    ''' the subkey and overwrites all three.
    ''' </summary>
    Dim KeyName As String
    Dim BasisKey As RegistryKey
    Dim key As String

    ''' <summary>
    ''' Relative path under HKEY_CURRENT_USER where every setting this program reads is stored.
    ''' </summary>
    Private ReadOnly strCurrentUserKey As String = "Software\NORSANIA\VellaLor"
    ''' <summary>
    ''' Hashed with MD5 in Decrypt to form the AES key, so registry values only decrypt if they were
    ''' encrypted with a key derived the same way.
    ''' </summary>
    Private ReadOnly mySalt As String = "<ENCRYPTION_SALT>"


    ''' <summary>
    ''' Filled by RegPfadeAuslesen; strStammverzeichnis is then extended in Form1_Load to become the
    ''' backup folder.
    ''' </summary>
    Dim strDBPath As String = ""
    Dim strStammverzeichnis As String = ""
    Private ReadOnly strDBName As String = ""
    Dim strBackupPath As String = ""
    Dim strRestorePath As String = ""

    ''' <summary>
    ''' Set by Back_up to the full path of the backup file it last wrote.
    ''' </summary>
    Dim backupPath As String = ""
    ''' <summary>
    ''' Shared by all four workers, which each overwrite it several times; they never run at the
    ''' same time because each thread is joined before the next starts.
    ''' </summary>
    Dim sql As String = ""

    ''' <summary>
    ''' One thread per table; every thread is started and joined immediately, so the four jobs run
    ''' strictly one after another.
    ''' </summary>
    Dim WACHBUCH_Thread As Threading.Thread
    Public EMAIL_Thread As Threading.Thread
    Public CUST_NOTES_Thread As Threading.Thread
    Public MAIL_ATTACHMENT_Thread As Threading.Thread


    ''' <summary>
    ''' Shared row counter: first the table's total row count, then the number of rows to move.
    ''' </summary>
    Dim intCount As Integer
    ''' <summary>
    ''' Rows kept in each live table; only rows beyond these counts are moved to the archive.
    ''' </summary>
    Private ReadOnly intRestDS_Guardbook As Integer = 500
    Private ReadOnly intRestDS_Email As Integer = 500
    Private ReadOnly intRestDS_CUST_NOTES As Integer = 500
    Private ReadOnly intRestDS_MAIL_ATTACHMENTS As Integer = 500

    ''' <summary>
    ''' FbCn is opened once in FB_Conn_hergestellt and used by every worker; drnew and FbCb are
    ''' reused scratch objects.
    ''' </summary>
    Dim FbCn As FbConnection
    Dim Fbcmd As FbCommand
    Private ReadOnly FbDa As FbDataAdapter
    Dim drnew As DataRow
    Dim FbCb As FbCommandBuilder

    ''' <summary>
    ''' Runs the whole job before the form is ever shown: paths, connection, backup, four archive
    ''' moves, second backup, then End terminates the process.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        RegPfadeAuslesen()
        ' With InstPath "C:\App\" this gives "C:\App\Scheduler Sicherung"; the name is appended
        ' directly, so InstPath must end in a separator.
        strStammverzeichnis = strStammverzeichnis + "Scheduler Sicherung"

        ' The connection is opened before any backup or worker runs, because all four workers use
        ' FbCn.
        If Not FB_Conn_hergestellt() Then
            MsgBox("Die Datenbankverbindung konnte nicht hergestellt werden")
            Me.Close()
        End If

        ' A failure to create the folder is swallowed here; it only surfaces when the backup below
        ' tries to write into it.
        If Not My.Computer.FileSystem.DirectoryExists(strStammverzeichnis) Then
            Try
                My.Computer.FileSystem.CreateDirectory(strStammverzeichnis)
            Catch ex As Exception

            End Try
        End If

        ' The "Vor" backup is taken before any rows move and the "Nach" backup after. If this
        ' backup fails, the run ends before any rows move.
        Try
            Back_up(strStammverzeichnis, "Vor")
        Catch ex As Exception
            MsgBox(ex.Message)
            End
        End Try

        ' Start followed by Join blocks Form1_Load until this table is done, which fixes the order
        ' guard book, mail, notes, attachments.
        WACHBUCH_Thread = New Thread(AddressOf Wachbuch_auslagern)
        WACHBUCH_Thread.Start()
        WACHBUCH_Thread.Join()

        EMAIL_Thread = New Thread(AddressOf Email_auslagern)
        EMAIL_Thread.Start()
        EMAIL_Thread.Join()

        CUST_NOTES_Thread = New Thread(AddressOf CUST_NOTES_auslagern)
        CUST_NOTES_Thread.Start()
        CUST_NOTES_Thread.Join()

        MAIL_ATTACHMENT_Thread = New Thread(AddressOf Mail_ATTACHMENTS_auslagern)
        MAIL_ATTACHMENT_Thread.Start()
        MAIL_ATTACHMENT_Thread.Join()

        ' Errors from the final backup are ignored, so the run ends the same way whether or not it
        ' succeeded.
        Try
            Back_up(strStammverzeichnis, "Nach")
        Catch ex As Exception

        End Try

        End
    End Sub
    ''' <summary>
    ''' Writes a Firebird backup file into path, named with a fixed prefix, today's date as
    ''' year_month_day and the erg tag, so the run produces one "Vor" and one "Nach" file per day.
    ''' </summary>
    Private Sub Back_up(path As String, erg As String)
        Dim Heute As String = Format(Today, "yyyy_MM_dd")
        ' The same path and erg on the same day always give the same file name. The backslash is
        ' replaced with the platform separator; on Windows that leaves the string unchanged.
        backupPath = (path + "\" + "VellaLor_" + Heute + "_" + erg + ".fbk").Replace("\"c, IO.Path.DirectorySeparatorChar)

        Dim backupSvc As FbBackup
        backupSvc = New FbBackup

        With backupSvc
            ' Verbose asks the service for progress output, and IgnoreLimbo is the Firebird backup
            ' option for transactions in limbo.
            .BackupFiles.Add(New FbBackupFile(backupPath, 4096))
            .Verbose = True
            .Options = FbBackupFlags.IgnoreLimbo
            ' The backup service opens its own connection from the registry connection string and
            ' does not use FbCn; if that string cannot be read, Nothing is passed in.
            .ConnectionString = Verbindungsstring_feststellen()
            .Execute()

        End With
        backupSvc = Nothing
    End Sub

    ''' <summary>
    ''' Reads and decrypts the NETCn registry value. It returns Nothing when the subkey is missing,
    ''' the value is missing, decryption fails or the result is empty.
    ''' </summary>
    Private Function Verbindungsstring_feststellen() As String
        Dim sReturn As String = ""
        Try
            BasisKey = My.Computer.Registry.CurrentUser.OpenSubKey(strCurrentUserKey)
            ' Registry.GetValue needs the full key name including the hive, so the opened key's
            ' Name, which starts with HKEY_CURRENT_USER, is used instead of strCurrentUserKey.
            KeyName = BasisKey.Name
            key = "NETCn"
            sReturn = Decrypt(CStr(My.Computer.Registry.GetValue(KeyName, key, Nothing)))
            BasisKey.Close()
        Catch ex As Exception
        End Try
        If sReturn <> "" Then
            Return sReturn
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Moves the oldest GUARD_BOOK rows into GUARD_BOOK_ARCHIV. Example: 1200 rows with 500 kept
    ''' gives FIRST 700 by ascending ID, so the newest 500 stay.
    ''' </summary>
    Private Sub Wachbuch_auslagern()
        sql = "SELECT COUNT(*) FROM (SELECT * FROM GUARD_BOOK)"
        intCount = 0
        Fbcmd = New FbCommand(sql, FbCn)
        Try
            ' If the count fails, intCount stays 0 and the method stops at the check below without
            ' moving anything.
            intCount = CInt(Fbcmd.ExecuteScalar)
        Catch ex As Exception

        End Try

        ' With exactly 500 rows or fewer, nothing is moved and this thread ends here.
        If intCount > intRestDS_Guardbook Then
            intCount = intCount - intRestDS_Guardbook
            sql = "SELECT FIRST " + CStr(intCount) + " * FROM GUARD_BOOK ORDER BY ID ASC"
        Else
            WACHBUCH_Thread.Abort()
            Exit Sub
        End If

        Dim FB_dt_cl_Guardbook As New DataTable
        Dim FB_da_cl_Guardbook As FbDataAdapter

        FB_da_cl_Guardbook = New FbDataAdapter(sql, FbCn)

        Try
            FB_da_cl_Guardbook.Fill(FB_dt_cl_Guardbook)
        Catch ex As Exception

        End Try

        ' Loads only the archive row with the highest ID. The table mainly supplies the column
        ' schema and an adapter whose command builder can generate the INSERT; that loaded row
        ' stays unchanged and is not written back.
        sql = "SELECT * FROM GUARD_BOOK_ARCHIV WHERE ID = (SELECT MAX(ID) FROM GUARD_BOOK_ARCHIV)"
        Dim FB_dt_cl_Guardbook_a As New DataTable
        Dim FB_da_cl_Guardbook_a As FbDataAdapter
        FB_da_cl_Guardbook_a = New FbDataAdapter(sql, FbCn)

        Try
            ' If this fill fails, the table has no columns and the first Item assignment below
            ' throws, which ends the thread through the Catch.
            FB_da_cl_Guardbook_a.Fill(FB_dt_cl_Guardbook_a)
        Catch ex As Exception

        End Try

        Try
            For i = 0 To FB_dt_cl_Guardbook.Rows.Count - 1
                drnew = FB_dt_cl_Guardbook_a.NewRow

                ' Columns are copied by position from index 1 on, so both tables must have the
                ' same column order; column 0 is not copied.
                drnew.Item(1) = FB_dt_cl_Guardbook.Rows(i).Item(1)
                drnew.Item(2) = FB_dt_cl_Guardbook.Rows(i).Item(2)
                drnew.Item(3) = FB_dt_cl_Guardbook.Rows(i).Item(3)
                drnew.Item(4) = FB_dt_cl_Guardbook.Rows(i).Item(4)
                drnew.Item(5) = FB_dt_cl_Guardbook.Rows(i).Item(5)
                drnew.Item(6) = FB_dt_cl_Guardbook.Rows(i).Item(6)
                drnew.Item(7) = FB_dt_cl_Guardbook.Rows(i).Item(7)
                drnew.Item(8) = FB_dt_cl_Guardbook.Rows(i).Item(8)
                drnew.Item(9) = FB_dt_cl_Guardbook.Rows(i).Item(9)

                FB_dt_cl_Guardbook_a.Rows.Add(drnew)

            Next

        Catch ex As Exception
            WACHBUCH_Thread.Abort()
            Exit Sub
        End Try


        ' The builder derives INSERT and DELETE commands from the adapter's SELECT, so it must
        ' exist before Update is called on that adapter.
        FbCb = New FbCommandBuilder(FB_da_cl_Guardbook_a)
        Dim FbTx As FbTransaction = Nothing
        Try
            ' DB updaten ############################################################
            FbTx = FbCn.BeginTransaction()
            FB_da_cl_Guardbook_a.SelectCommand.Transaction = FbTx
            FB_da_cl_Guardbook.SelectCommand.Transaction = FbTx
            ' Only rows in the Added state are inserted, so exactly the copied rows go to the
            ' archive.
            FB_da_cl_Guardbook_a.Update(FB_dt_cl_Guardbook_a)

            ' Delete on a loaded (Unchanged) row only marks it Deleted and keeps it in the
            ' collection, so indexing by i stays valid through the loop.
            For i = 0 To FB_dt_cl_Guardbook.Rows.Count - 1
                FB_dt_cl_Guardbook.Rows(i).Delete()
            Next

            Dim FbCb_Quelle As FbCommandBuilder
            FbCb_Quelle = New FbCommandBuilder(FB_da_cl_Guardbook)

            ' Sends a DELETE for each marked row. The deletes run after the archive insert and
            ' before Commit, so on an exception the Catch rolls back both.
            FB_da_cl_Guardbook.Update(FB_dt_cl_Guardbook)
            FbTx.Commit()

            '########################################################################
        Catch ex As Exception
            ' Rollback failures are swallowed so that the original error message is still shown.
            If FbTx IsNot Nothing Then
                Try
                    FbTx.Rollback()
                Catch
                End Try
            End If
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same steps as Wachbuch_auslagern for IMAP_MAIL into IMAP_MAIL_ARCHIV, keeping the newest 500
    ''' rows and copying columns 1 to 9.
    ''' </summary>
    Private Sub Email_auslagern()
        sql = "SELECT COUNT(*) FROM (SELECT * FROM IMAP_MAIL)"
        intCount = 0
        Fbcmd = New FbCommand(sql, FbCn)
        Try
            intCount = CInt(Fbcmd.ExecuteScalar)
        Catch ex As Exception

        End Try

        If intCount > intRestDS_Email Then
            intCount = intCount - intRestDS_Email
            sql = "SELECT FIRST " + CStr(intCount) + " * FROM IMAP_MAIL ORDER BY ID ASC"
        Else
            EMAIL_Thread.Abort()
            Exit Sub
        End If

        Dim FB_dt_Email As New DataTable
        Dim FB_da_Email As FbDataAdapter

        FB_da_Email = New FbDataAdapter(sql, FbCn)

        Try
            FB_da_Email.Fill(FB_dt_Email)
        Catch ex As Exception

        End Try

        sql = "SELECT * FROM IMAP_MAIL_ARCHIV WHERE ID = (SELECT MAX(ID) FROM IMAP_MAIL_ARCHIV)"
        Dim FB_dt_Email_a As New DataTable
        Dim FB_da_Email_a As FbDataAdapter
        FB_da_Email_a = New FbDataAdapter(sql, FbCn)

        Try
            FB_da_Email_a.Fill(FB_dt_Email_a)
        Catch ex As Exception

        End Try

        Try
            For i = 0 To FB_dt_Email.Rows.Count - 1
                drnew = FB_dt_Email_a.NewRow

                drnew.Item(1) = FB_dt_Email.Rows(i).Item(1)
                drnew.Item(2) = FB_dt_Email.Rows(i).Item(2)
                drnew.Item(3) = FB_dt_Email.Rows(i).Item(3)
                drnew.Item(4) = FB_dt_Email.Rows(i).Item(4)
                drnew.Item(5) = FB_dt_Email.Rows(i).Item(5)
                drnew.Item(6) = FB_dt_Email.Rows(i).Item(6)
                drnew.Item(7) = FB_dt_Email.Rows(i).Item(7)
                drnew.Item(8) = FB_dt_Email.Rows(i).Item(8)
                drnew.Item(9) = FB_dt_Email.Rows(i).Item(9)

                FB_dt_Email_a.Rows.Add(drnew)

            Next

        Catch ex As Exception
            EMAIL_Thread.Abort()
            Exit Sub
        End Try
        FbCb = New FbCommandBuilder(FB_da_Email_a)
        Dim FbTx As FbTransaction = Nothing
        Try
            ' DB updaten ############################################################
            FbTx = FbCn.BeginTransaction()
            FB_da_Email_a.SelectCommand.Transaction = FbTx
            FB_da_Email.SelectCommand.Transaction = FbTx
            FB_da_Email_a.Update(FB_dt_Email_a)

            For i = 0 To FB_dt_Email.Rows.Count - 1
                FB_dt_Email.Rows(i).Delete()
            Next

            Dim FbCb_Quelle As FbCommandBuilder
            FbCb_Quelle = New FbCommandBuilder(FB_da_Email)

            FB_da_Email.Update(FB_dt_Email)
            FbTx.Commit()


            '########################################################################
        Catch ex As Exception
            If FbTx IsNot Nothing Then
                Try
                    FbTx.Rollback()
                Catch
                End Try
            End If
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same steps as Wachbuch_auslagern for CUST_NOTES into CUST_NOTES_ARCHIV, keeping the newest
    ''' 500 rows.
    ''' </summary>
    Private Sub CUST_NOTES_auslagern()
        sql = "SELECT COUNT(*) FROM (SELECT * FROM CUST_NOTES)"
        intCount = 0
        Fbcmd = New FbCommand(sql, FbCn)
        Try
            intCount = CInt(Fbcmd.ExecuteScalar)
        Catch ex As Exception
        End Try

        If intCount > intRestDS_CUST_NOTES Then
            intCount = intCount - intRestDS_CUST_NOTES
            sql = "SELECT FIRST " & CStr(intCount) & " * FROM CUST_NOTES ORDER BY ID ASC"
        Else
            CUST_NOTES_Thread.Abort()
            Exit Sub
        End If

        Dim FB_dt_CUST_NOTES As New DataTable
        Dim FB_da_CUST_NOTES As FbDataAdapter

        FB_da_CUST_NOTES = New FbDataAdapter(sql, FbCn)

        Try
            FB_da_CUST_NOTES.Fill(FB_dt_CUST_NOTES)
        Catch ex As Exception
        End Try

        sql = "SELECT * FROM CUST_NOTES_ARCHIV WHERE ID = (SELECT MAX(ID) FROM CUST_NOTES_ARCHIV)"
        Dim FB_dt_CUST_NOTES_a As New DataTable
        Dim FB_da_CUST_NOTES_a As FbDataAdapter
        FB_da_CUST_NOTES_a = New FbDataAdapter(sql, FbCn)

        Try
            FB_da_CUST_NOTES_a.Fill(FB_dt_CUST_NOTES_a)
        Catch ex As Exception
        End Try

        Try
            For i = 0 To FB_dt_CUST_NOTES.Rows.Count - 1
                drnew = FB_dt_CUST_NOTES_a.NewRow

                ' This table copies only columns 1 to 8 by position.
                drnew.Item(1) = FB_dt_CUST_NOTES.Rows(i).Item(1)
                drnew.Item(2) = FB_dt_CUST_NOTES.Rows(i).Item(2)
                drnew.Item(3) = FB_dt_CUST_NOTES.Rows(i).Item(3)
                drnew.Item(4) = FB_dt_CUST_NOTES.Rows(i).Item(4)
                drnew.Item(5) = FB_dt_CUST_NOTES.Rows(i).Item(5)
                drnew.Item(6) = FB_dt_CUST_NOTES.Rows(i).Item(6)
                drnew.Item(7) = FB_dt_CUST_NOTES.Rows(i).Item(7)
                drnew.Item(8) = FB_dt_CUST_NOTES.Rows(i).Item(8)

                FB_dt_CUST_NOTES_a.Rows.Add(drnew)

            Next

        Catch ex As Exception
            CUST_NOTES_Thread.Abort()
            Exit Sub
        End Try

        FbCb = New FbCommandBuilder(FB_da_CUST_NOTES_a)
        Dim FbTx As FbTransaction = Nothing
        Try
            ' DB updaten ############################################################
            FbTx = FbCn.BeginTransaction()
            FB_da_CUST_NOTES_a.SelectCommand.Transaction = FbTx
            FB_da_CUST_NOTES.SelectCommand.Transaction = FbTx
            FB_da_CUST_NOTES_a.Update(FB_dt_CUST_NOTES_a)

            For i = 0 To FB_dt_CUST_NOTES.Rows.Count - 1
                FB_dt_CUST_NOTES.Rows(i).Delete()
            Next

            Dim FbCb_Quelle As FbCommandBuilder
            FbCb_Quelle = New FbCommandBuilder(FB_da_CUST_NOTES)

            FB_da_CUST_NOTES.Update(FB_dt_CUST_NOTES)
            FbTx.Commit()


            '########################################################################
        Catch ex As Exception
            If FbTx IsNot Nothing Then
                Try
                    FbTx.Rollback()
                Catch
                End Try
            End If
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Same steps as Wachbuch_auslagern for MAIL_ATTACHMENTS into MAIL_ATTACHMENTS_ARCHIV, keeping
    ''' the newest 500 rows.
    ''' </summary>
    Private Sub Mail_ATTACHMENTS_auslagern()
        sql = "SELECT COUNT(*) FROM (SELECT * FROM MAIL_ATTACHMENTS)"
        intCount = 0
        Fbcmd = New FbCommand(sql, FbCn)
        Try
            intCount = CInt(Fbcmd.ExecuteScalar)
        Catch ex As Exception
        End Try

        If intCount > intRestDS_MAIL_ATTACHMENTS Then
            intCount = intCount - intRestDS_MAIL_ATTACHMENTS
            sql = "SELECT FIRST " & CStr(intCount) & " * FROM MAIL_ATTACHMENTS ORDER BY ID ASC"
        Else
            MAIL_ATTACHMENT_Thread.Abort()
            Exit Sub
        End If


        Dim FB_dt_MAIL_ATTACHMENTS As New DataTable
        Dim FB_da_MAIL_ATTACHMENTS As FbDataAdapter

        FB_da_MAIL_ATTACHMENTS = New FbDataAdapter(sql, FbCn)

        Try
            FB_da_MAIL_ATTACHMENTS.Fill(FB_dt_MAIL_ATTACHMENTS)
        Catch ex As Exception
        End Try

        sql = "SELECT * FROM MAIL_ATTACHMENTS_ARCHIV WHERE ID = (SELECT MAX(ID) FROM MAIL_ATTACHMENTS_ARCHIV)"
        Dim FB_dt_MAIL_ATTACHMENTS_a As New DataTable
        Dim FB_da_MAIL_ATTACHMENTS_a As FbDataAdapter
        FB_da_MAIL_ATTACHMENTS_a = New FbDataAdapter(sql, FbCn)

        Try
            FB_da_MAIL_ATTACHMENTS_a.Fill(FB_dt_MAIL_ATTACHMENTS_a)
        Catch ex As Exception
        End Try

        Try
            For i = 0 To FB_dt_MAIL_ATTACHMENTS.Rows.Count - 1
                drnew = FB_dt_MAIL_ATTACHMENTS_a.NewRow

                ' Only columns 1 to 4 are copied by position.
                drnew.Item(1) = FB_dt_MAIL_ATTACHMENTS.Rows(i).Item(1)
                drnew.Item(2) = FB_dt_MAIL_ATTACHMENTS.Rows(i).Item(2)
                drnew.Item(3) = FB_dt_MAIL_ATTACHMENTS.Rows(i).Item(3)
                drnew.Item(4) = FB_dt_MAIL_ATTACHMENTS.Rows(i).Item(4)


                FB_dt_MAIL_ATTACHMENTS_a.Rows.Add(drnew)
            Next
        Catch ex As Exception
            ' Unlike the other workers, a copy failure here just returns without aborting the
            ' thread; either way nothing is written.
            Exit Sub
        End Try

        FbCb = New FbCommandBuilder(FB_da_MAIL_ATTACHMENTS_a)
        Dim FbTx As FbTransaction = Nothing
        Try
            ' DB updaten ############################################################
            FbTx = FbCn.BeginTransaction()
            FB_da_MAIL_ATTACHMENTS_a.SelectCommand.Transaction = FbTx
            FB_da_MAIL_ATTACHMENTS.SelectCommand.Transaction = FbTx
            FB_da_MAIL_ATTACHMENTS_a.Update(FB_dt_MAIL_ATTACHMENTS_a)

            For i = 0 To FB_dt_MAIL_ATTACHMENTS.Rows.Count - 1
                FB_dt_MAIL_ATTACHMENTS.Rows(i).Delete()
            Next

            Dim FbCb_Quelle As FbCommandBuilder
            FbCb_Quelle = New FbCommandBuilder(FB_da_MAIL_ATTACHMENTS)

            FB_da_MAIL_ATTACHMENTS.Update(FB_dt_MAIL_ATTACHMENTS)
            FbTx.Commit()
            '########################################################################
        Catch ex As Exception
            If FbTx IsNot Nothing Then
                Try
                    FbTx.Rollback()
                Catch
                End Try
            End If
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Returns True when reading NETCn gets through without an exception and decrypts to a
    ''' non-Nothing value; the connection string itself is not kept.
    ''' </summary>
    Function NetCn_auslesen() As Boolean
        Dim sReturn As String = ""
        Try
            BasisKey = My.Computer.Registry.CurrentUser.OpenSubKey(strCurrentUserKey)
            KeyName = BasisKey.Name
            key = "NETCn"
            sReturn = Decrypt(CStr(My.Computer.Registry.GetValue(KeyName, key, Nothing)))
            BasisKey.Close()
        Catch ex As Exception
            Return False
        End Try
        ' A missing value or one that is not Base64 makes Decrypt return Nothing, which gives
        ' False here.
        If sReturn Is Nothing Then
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Reads NETCn again and opens the shared FbCn with it. It returns True only after a successful
    ''' Open.
    ''' </summary>
    Private Function FB_Conn_hergestellt() As Boolean
        Dim sReturn As String = ""
        Try
            BasisKey = My.Computer.Registry.CurrentUser.OpenSubKey(strCurrentUserKey)
            KeyName = BasisKey.Name
            key = "NETCn"
            sReturn = Decrypt(CStr(My.Computer.Registry.GetValue(KeyName, key, Nothing)))
            BasisKey.Close()
        Catch ex As Exception
        End Try
        ' For VB strings, = Nothing is also true for "", so a missing value and an empty one both
        ' count as "no connection string".
        If sReturn = Nothing Then
            Return False
        Else
            Try
                FbCn = New FbConnection(sReturn)
            Catch ex As Exception
                Return False
            End Try
            Try
                ' A new FbConnection is always Closed at this point, so the result depends only on
                ' whether Open succeeds.
                If FbCn.State = ConnectionState.Closed Then
                    FbCn.Open()
                    Return True
                End If
            Catch ex As FbException
                MsgBox(ex.Message)
                Return False
            End Try
        End If
        Return False
    End Function

    ''' <summary>
    ''' Decodes Base64 input laid out as a 16-byte IV followed by AES ciphertext, using
    ''' RijndaelManaged with its default CBC mode and PKCS7 padding. It returns Nothing for Nothing
    ''' input or input that is not Base64.
    ''' </summary>
    Function Decrypt(ByVal input As String) As String
        If input Is Nothing Then
            Return Nothing
        End If
        Dim aes = New RijndaelManaged()
        Dim ivLength = 16
        Dim pdb = New MD5CryptoServiceProvider()
        ' MD5 yields 16 bytes, so the key is always 128-bit whatever the salt's length.
        Dim hash() As Byte = pdb.ComputeHash(Encoding.UTF8.GetBytes(mySalt))
        pdb.Clear()

        Dim src() As Byte = Nothing
        Try
            ' Invalid Base64 leaves src as Nothing, and the method then returns Nothing instead of
            ' throwing.
            src = Convert.FromBase64String(input)
        Catch
        End Try
        If src Is Nothing Then
            Return Nothing
        End If


        Dim ms = New MemoryStream(src)


        ' The first 16 bytes of the decoded data are the IV; reading them also moves the stream to
        ' the start of the ciphertext.
        Dim IV(15) As Byte
        ms.Read(IV, 0, ivLength)
        aes.IV = IV

        aes.Key = hash

        Dim csDecrypt = New CryptoStream(ms, aes.CreateDecryptor(), CryptoStreamMode.Read)
        ' VB array bounds are inclusive: a 48-byte input gives a 16-byte IV, 32 ciphertext bytes
        ' and a 33-element buffer, which holds any plaintext that fits that ciphertext.
        Dim decryptedBytes(ms.Length - ivLength) As Byte
        ' len counts the bytes this single Read returned, and only those bytes are decoded. A
        ' padding or key mismatch throws here, outside the Try, so the error goes to the caller's
        ' Try.
        Dim len As Integer = csDecrypt.Read(decryptedBytes, 0, decryptedBytes.Length)
        Try
            Return Encoding.UTF8.GetString(decryptedBytes, 0, len)
        Catch
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Loads every path setting from the registry into the fields and creates missing folders. It
    ''' also checks intVersion, and it terminates the program with End if InstPath is missing or the
    ''' version check fails.
    ''' </summary>
    Sub RegPfadeAuslesen()

        Try
            BasisKey = My.Computer.Registry.CurrentUser.OpenSubKey(strCurrentUserKey)
            KeyName = BasisKey.Name
            key = "InstPath"
            ' InstPath is the only required path, since the other three fall back to folders under
            ' it.
            strStammverzeichnis = CStr(My.Computer.Registry.GetValue(KeyName, key.ToString.Trim, Nothing))
            BasisKey.Close()
        Catch ex As Exception
            strStammverzeichnis = Nothing
        End Try
        ' For a String, = Nothing also matches "", so an empty InstPath stops the program just
        ' like a missing one.
        If strStammverzeichnis = Nothing Then
            MsgBox("Ein notwendiger Speicherpfad kann nicht ausgelesen werden (1)")
            End
        End If

        Try
            BasisKey = My.Computer.Registry.CurrentUser.OpenSubKey(strCurrentUserKey)
            KeyName = BasisKey.Name
            key = "BackUpPath"
            strBackupPath = CStr(My.Computer.Registry.GetValue(KeyName, key.ToString.Trim, Nothing))
            BasisKey.Close()
        Catch ex As Exception
            strBackupPath = Nothing
        End Try
        ' VellaLor löscht die Werte bei jedem Start und legt die Ordner unter InstPath an.
        If strBackupPath Is Nothing Then strBackupPath = strStammverzeichnis & "backups\"
        ' The fallback above has just assigned a non-Nothing string, so this branch only runs when
        ' the registry value is missing.
        If strBackupPath Is Nothing Then
            MsgBox("Ein notwendiger Speicherpfad kann nicht ausgelesen werden (2)")
            End
        End If

        ' Folder creation errors are ignored, and startup goes on even if the folder is still
        ' missing.
        If Not My.Computer.FileSystem.DirectoryExists(strBackupPath) Then
            Try
                My.Computer.FileSystem.CreateDirectory(strBackupPath)
            Catch ex As Exception

            End Try
        End If

        Try
            BasisKey = My.Computer.Registry.CurrentUser.OpenSubKey(strCurrentUserKey)
            KeyName = BasisKey.Name
            key = "RestoreSourcePath"
            strRestorePath = CStr(My.Computer.Registry.GetValue(KeyName, key.ToString.Trim, Nothing))
            BasisKey.Close()
        Catch ex As Exception
            strRestorePath = Nothing
        End Try
        ' With InstPath "C:\App\" the fallback is "C:\App\resources\RestoreSource\".
        If strRestorePath Is Nothing Then strRestorePath = strStammverzeichnis & "resources\RestoreSource\"
        If strRestorePath Is Nothing Then
            MsgBox("Ein notwendiger Speicherpfad kann nicht ausgelesen werden (3)")
            End
        End If

        If Not My.Computer.FileSystem.DirectoryExists(strRestorePath) Then
            Try
                My.Computer.FileSystem.CreateDirectory(strRestorePath)
            Catch ex As Exception

            End Try
        End If

        Try
            BasisKey = My.Computer.Registry.CurrentUser.OpenSubKey(strCurrentUserKey)
            KeyName = BasisKey.Name
            key = "DBPath"
            strDBPath = CStr(My.Computer.Registry.GetValue(KeyName, key.ToString.Trim, Nothing))
            BasisKey.Close()
        Catch ex As Exception
            strDBPath = Nothing
        End Try
        ' With InstPath "C:\App\" the fallback is "C:\App\resources\".
        If strDBPath Is Nothing Then strDBPath = strStammverzeichnis & "resources\"
        If strDBPath Is Nothing Then
            MsgBox("Ein notwendiger Speicherpfad kann nicht ausgelesen werden (4)")
            End
        End If

        If Not My.Computer.FileSystem.DirectoryExists(strDBPath) Then
            Try
                My.Computer.FileSystem.CreateDirectory(strDBPath)
            Catch ex As Exception

            End Try
        End If

        ' NETCn is read here in raw encrypted form; the connection code reads and decrypts it
        ' separately.
        Dim strNETCn As String = ""
        Try
            BasisKey = My.Computer.Registry.CurrentUser.OpenSubKey(strCurrentUserKey)
            KeyName = BasisKey.Name
            key = "NETCn"
            strNETCn = CStr(My.Computer.Registry.GetValue(KeyName, key.ToString.Trim, Nothing))
            BasisKey.Close()
        Catch ex As Exception

        End Try

        Dim strinstVersion As String = ""
        Try
            BasisKey = My.Computer.Registry.CurrentUser.OpenSubKey(strCurrentUserKey)
            KeyName = BasisKey.Name
            key = "intVersion"
            strinstVersion = CStr(My.Computer.Registry.GetValue(KeyName, key.ToString.Trim, Nothing))
            BasisKey.Close()
        Catch ex As Exception

        End Try

        Try
            ' A missing or empty intVersion ends the program. End terminates the process outright,
            ' so the surrounding Catch does not stop it.
            If strinstVersion = Nothing Then
                MsgBox("Diese Aufgabe ist nur auf dem Server ausführbar")
                End
            End If
            ' Only the value "0" lets the run continue; any other value shows the message and ends
            ' the program.
            Select Case strinstVersion
                Case CStr(0)

                Case Else
                    MsgBox("Diese Aufgabe ist nur auf dem Server ausführbar")
                    End
            End Select
        Catch ex As Exception

        End Try

    End Sub

End Class
