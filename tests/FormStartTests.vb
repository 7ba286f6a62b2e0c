Imports System.Reflection
Imports FirebirdSql.Data.FirebirdClient
Imports VellaLor

Public Class FormStartTests

    ''' <summary>
    ''' Anmelden clears the logged-in user and points strStammverzeichnis at the test output folder
    ''' with a trailing separator. It then fills the user and password fields and clicks login. The
    ''' form stays open, and the caller closes or disposes it.
    ''' </summary>
    Private Function Anmelden(nutzer As String, kennwort As String) As FormStart
        strAngemeldeterNutzer = ""
        ' VellaLor.exe liegt dort, wo das Programm installiert ist: FormStart prüft seine Version.
        strStammverzeichnis = IO.Path.GetFullPath(AppDomain.CurrentDomain.BaseDirectory) & IO.Path.DirectorySeparatorChar
        Dim frm As New FormStart
        frm.Show()
        frm.CbxNutzer.Text = nutzer
        frm.TbxKennwort.Text = kennwort
        frm.BtnAnmelden.PerformClick()
        Return frm
    End Function

    <Fact>
    Public Sub Anmeldung_schreibt_LOG_IN_und_Schliessen_setzt_LOGOUT()
        NeueDatenbank()
        Dim frm = Anmelden("Administrator", "Administrator")
        Assert.Equal("Administrator", strAngemeldeterNutzer)
        ' A successful login disables the login group and leaves one LOG_IN row with LOGIN set and
        ' LOGOUT empty. Closing the form fills LOGOUT.
        Assert.False(frm.GbxAnmeldung.Enabled)
        Assert.Equal(1, CInt(Wert("SELECT COUNT(*) FROM LOG_IN WHERE US_ER = 'Administrator' AND LOGIN IS NOT NULL AND LOGOUT IS NULL")))
        frm.Close()
        Assert.Equal(1, CInt(Wert("SELECT COUNT(*) FROM LOG_IN WHERE US_ER = 'Administrator' AND LOGOUT IS NOT NULL")))
    End Sub

    <Fact>
    Public Sub Nach_Passwort_vergessen_und_weiter_geht_die_Anmeldung_im_selben_Lauf()
        NeueDatenbank()
        ' The parameters @p0 to @p2 store a security question, its answer and an address, which
        ' the forgot-password dialog can then match.
        Ausführen("INSERT INTO PW_FORGOTTEN (QUESTION, ANSWER, MAIL_ADDRESS) VALUES (@p0, @p1, @p2)", "Name des Hundes", "Bello", "admin@localhost")
        Dim frm = Anmelden("", "")
        Dim link = frm.LlblPasswortVergessen
        ' OnLinkClicked is protected, so reflection raises LinkClicked for the first link of the
        ' label, as a mouse click would.
        MitDialogen(Sub() GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))}),
                    Sub(f)
                        Dim pv = TryCast(f, PasswortVergessen)
                        ' Any window other than PasswortVergessen, such as a message box, is
                        ' answered Yes.
                        If pv Is Nothing Then f.DialogResult = DialogResult.Yes : Return
                        ' On the first appearance the question and answer are filled in before
                        ' sending. Once the button reads "weiter", clicking it simply moves on.
                        If pv.BtnSenden.Text <> "weiter" Then
                            pv.CbxKw.Text = "Name des Hundes"
                            pv.TbxKw.Text = "Bello"
                        End If
                        pv.BtnSenden.PerformClick()
                    End Sub)
        ' The same FormStart must accept a normal login after the dialog closes, without a
        ' restart.
        frm.CbxNutzer.Text = "Administrator"
        frm.TbxKennwort.Text = "Administrator"
        frm.BtnAnmelden.PerformClick()
        Assert.Equal("Administrator", strAngemeldeterNutzer)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Passwort_vergessen_ohne_hinterlegte_Frage_meldet_ungültige_Eingaben()
        NeueDatenbank()
        Dim frm = Anmelden("", "")
        Dim link = frm.LlblPasswortVergessen
        ' meldungen collects the text of every other window. gesendet makes sure the answers are
        ' submitted once and the dialog is closed the next time it shows.
        Dim meldungen As New List(Of String), gesendet As Boolean = False
        MitDialogen(Sub() GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))}),
                    Sub(f)
                        Dim pv = TryCast(f, PasswortVergessen)
                        If pv Is Nothing Then
                            ' The handler reads the private msgbox_text field when the window has
                            ' one, and otherwise falls back to the window caption.
                            meldungen.Add(CStr(If(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f), f.Text)))
                            f.Close()
                        ElseIf gesendet Then
                            pv.Close()
                        Else
                            gesendet = True
                            pv.CbxKw.Text = "Name des Hundes"
                            pv.TbxKw.Text = "Bello"
                            pv.BtnSenden.PerformClick()
                        End If
                    End Sub)
        ' Without a stored question, exactly one message appears, reporting invalid input.
        Assert.Equal({"Die Eingaben sind ungültig"}, meldungen)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Nach_dem_Verbindungsdialog_eines_gescheiterten_Starts_geht_derselbe_Start_verbunden_weiter()
        Dim ordner = NeueDatenbank()
        ' A connection string with a wrong password is saved and FbCn is closed, so the startup
        ' connection attempt is expected to fail and open ConnStringTool.
        NetCn_speichern(New FbConnectionStringBuilder(strNetCn) With {.Password = "falsch"}.ToString)
        Using schlüssel = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(strCurrentUserKey)
            schlüssel.SetValue("InstPath", ordner)
            schlüssel.SetValue("intVersion", "1")
        End Using
        FbCn.Close()
        ' MyApplication_Startup is not public. It is invoked through reflection on App, with
        ' Nothing as sender and arguments.
        Dim startup = GetType(VellaLor.My.MyApplication).GetMethod("MyApplication_Startup", BindingFlags.NonPublic Or BindingFlags.Instance)
        MitDialogen(Sub() startup.Invoke(App, {Nothing, Nothing}),
                    Sub(f)
                        Dim cst = TryCast(f, ConnStringTool)
                        If cst Is Nothing Then
                            ' Every other window is answered No. The connection dialog gets the
                            ' password masterkey and saves it, after which the same startup run is
                            ' expected to carry on connected.
                            f.DialogResult = DialogResult.No
                        Else
                            cst.TbxPasswort.Text = "masterkey"
                            cst.BtnSpeichern.PerformClick()
                        End If
                    End Sub)
        Using frm = Anmelden("Administrator", "Administrator")
            ' The user list filled after reconnecting must contain Administrator, and login must
            ' succeed.
            Assert.Contains("Administrator", frm.CbxNutzer.Items.Cast(Of String))
            Assert.Equal("Administrator", strAngemeldeterNutzer)
        End Using
    End Sub

    <Fact>
    Public Sub Falsches_Kennwort_wird_abgewiesen()
        NeueDatenbank()
        Using frm = Anmelden("Administrator", "falsch")
            Assert.Equal("", strAngemeldeterNutzer)
            ' A rejected password shows the hint label, keeps the login group enabled and the
            ' admin button disabled, and writes no LOG_IN row.
            Assert.True(frm.LblHwPasswort.Visible)
            Assert.True(frm.GbxAnmeldung.Enabled)
            Assert.False(frm.BtnAdministrator.Enabled)
            Assert.Equal(0, CInt(Wert("SELECT COUNT(*) FROM LOG_IN")))
        End Using
    End Sub

    <Fact>
    Public Sub Die_Knoepfe_folgen_den_Rechten()
        NeueDatenbank()
        ' The new account is active and has only R3 set. Its password is stored through Encrypt,
        ' the form the login is expected to accept.
        Using cmd As New FbCommand("INSERT INTO USER_RIGHTS (NEW_USER,PW,R1,R2,R3,R4,ACCOUNT_ACTIV) VALUES ('Wache',@PW,0,0,1,0,1)", FbCn)
            cmd.Parameters.AddWithValue("@PW", Encrypt("geheim"))
            cmd.ExecuteNonQuery()
        End Using
        Using frm = Anmelden("Wache", "geheim")
            Assert.Equal("Wache", strAngemeldeterNutzer)
            ' With only R3 set, the guard book button is the only one of these four that is
            ' enabled.
            Assert.True(frm.BtnWachbuch.Enabled)
            Assert.False(frm.BtnAdministrator.Enabled)
            Assert.False(frm.BtnAlarmwächter.Enabled)
            Assert.False(frm.BtnSondereinsatz.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Alarmwaechter_starten_startet_ESK_Alarmwaechter_neben_VellaLor()
        ' Der Build legt DraneVan als ESK_Alarmwächter.exe neben VellaLor.exe.
        Dim konfiguration As String = IO.Path.GetFileName(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c))
        strStammverzeichnis = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory,
            "../../../001_VellaLor/src/bin", konfiguration)) & "/"
        ' Clearing frmAlarmwächter first makes the NotNull check prove that a new process was
        ' started.
        frmAlarmwächter = Nothing
        Using frm As New FormStart
            frm.Alarmwächter_starten(False)
            Try
                Assert.NotNull(frmAlarmwächter)
                ' The 3-second wait lets a process that exits at once show up through HasExited.
                Threading.Thread.Sleep(3000)
                Assert.False(frmAlarmwächter.HasExited)
                Assert.Equal("gestartet", frm.LblAlarmwText.Text)
            Finally
                ' Finally kills the started process even when an assertion fails.
                frmAlarmwächter?.Kill()
            End Try
        End Using
    End Sub
End Class
