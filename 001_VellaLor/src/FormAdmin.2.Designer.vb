Partial Class FormAdmin
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAdmin))
        Me.Label52.Text = "Zugriff erlaubt auf:"
        Me.LbxURL.BackColor = System.Drawing.Color.Silver
        Me.LbxURL.FormattingEnabled = True
        Me.LbxURL.Location = New System.Drawing.Point(9, 84)
        Me.LbxURL.Name = "LbxURL"
        Me.LbxURL.Size = New System.Drawing.Size(194, 95)
        Me.LbxURL.TabIndex = 0
        Me.GbxSuchziel.Controls.Add(Me.Label8)
        Me.GbxSuchziel.Controls.Add(Me.BtnSuchziel)
        Me.GbxSuchziel.Controls.Add(Me.ChBxText)
        Me.GbxSuchziel.Controls.Add(Me.ChBxBetreff)
        Me.GbxSuchziel.Location = New System.Drawing.Point(310, 338)
        Me.GbxSuchziel.Name = "GbxSuchziel"
        Me.GbxSuchziel.Size = New System.Drawing.Size(207, 115)
        Me.GbxSuchziel.TabIndex = 44
        Me.GbxSuchziel.TabStop = False
        Me.GbxSuchziel.Text = "Suchziel"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(81, 28)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, 13)
        Me.Label8.TabIndex = 44
        Me.Label8.Text = "und/oder"
        '
        'BtnSuchziel
        '
        Me.BtnSuchziel.BackgroundImage = CType(resources.GetObject("BtnSuchziel.BackgroundImage"), System.Drawing.Image)
        Me.BtnSuchziel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnSuchziel.Image = CType(resources.GetObject("BtnSuchziel.Image"), System.Drawing.Image)
        Me.BtnSuchziel.Location = New System.Drawing.Point(145, 63)
        Me.BtnSuchziel.Name = "BtnSuchziel"
        Me.BtnSuchziel.Size = New System.Drawing.Size(37, 37)
        Me.BtnSuchziel.TabIndex = 43
        Me.ToolTip1.SetToolTip(Me.BtnSuchziel, "Speichern")
        Me.BtnSuchziel.UseVisualStyleBackColor = True
        '
        'ChBxText
        '
        Me.ChBxText.AutoSize = True
        Me.ChBxText.Location = New System.Drawing.Point(18, 50)
        Me.ChBxText.Name = "ChBxText"
        Me.ChBxText.Size = New System.Drawing.Size(47, 17)
        Me.ChBxText.TabIndex = 1
        Me.ChBxText.Text = "Text"
        Me.ChBxText.UseVisualStyleBackColor = True
        '
        'ChBxBetreff
        '
        Me.ChBxBetreff.AutoSize = True
        Me.ChBxBetreff.Location = New System.Drawing.Point(18, 27)
        Me.ChBxBetreff.Name = "ChBxBetreff"
        Me.ChBxBetreff.Size = New System.Drawing.Size(57, 17)
        Me.ChBxBetreff.TabIndex = 0
        Me.ChBxBetreff.Text = "Betreff"
        Me.ChBxBetreff.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.BtnSound4)
        Me.GroupBox8.Controls.Add(Me.ChbxAlarmton4_Aus)
        Me.GroupBox8.Controls.Add(Me.BtnSoundtest4)
        Me.GroupBox8.Controls.Add(Me.ChbxAlarmton4_3)
        Me.GroupBox8.Controls.Add(Me.ChbxAlarmton4_2)
        Me.GroupBox8.Controls.Add(Me.ChbxAlarmton4_1)
        Me.GroupBox8.Location = New System.Drawing.Point(21, 260)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(496, 72)
        Me.GroupBox8.TabIndex = 43
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Alarmton ""Zustandsmeldung"" einrichten"
        '
        'BtnSound4
        '
        Me.BtnSound4.BackgroundImage = CType(resources.GetObject("BtnSound4.BackgroundImage"), System.Drawing.Image)
        Me.BtnSound4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnSound4.Image = CType(resources.GetObject("BtnSound4.Image"), System.Drawing.Image)
        Me.BtnSound4.Location = New System.Drawing.Point(434, 15)
        Me.BtnSound4.Name = "BtnSound4"
        Me.BtnSound4.Size = New System.Drawing.Size(37, 37)
        Me.BtnSound4.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.BtnSound4, "Speichern")
        Me.BtnSound4.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton4_Aus
        '
        Me.ChbxAlarmton4_Aus.AutoSize = True
        Me.ChbxAlarmton4_Aus.ForeColor = System.Drawing.Color.Black
        Me.ChbxAlarmton4_Aus.Location = New System.Drawing.Point(15, 42)
        Me.ChbxAlarmton4_Aus.Name = "ChbxAlarmton4_Aus"
        Me.ChbxAlarmton4_Aus.Size = New System.Drawing.Size(80, 17)
        Me.ChbxAlarmton4_Aus.TabIndex = 37
        Me.ChbxAlarmton4_Aus.Text = "kein Sound"
        Me.ChbxAlarmton4_Aus.UseVisualStyleBackColor = True
        '
        'BtnSoundtest4
        '
        Me.BtnSoundtest4.BackgroundImage = CType(resources.GetObject("BtnSoundtest4.BackgroundImage"), System.Drawing.Image)
        Me.BtnSoundtest4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnSoundtest4.Location = New System.Drawing.Point(363, 13)
        Me.BtnSoundtest4.Name = "BtnSoundtest4"
        Me.BtnSoundtest4.Size = New System.Drawing.Size(23, 23)
        Me.BtnSoundtest4.TabIndex = 36
        Me.BtnSoundtest4.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton4_3
        '
        Me.ChbxAlarmton4_3.AutoSize = True
        Me.ChbxAlarmton4_3.Location = New System.Drawing.Point(239, 19)
        Me.ChbxAlarmton4_3.Name = "ChbxAlarmton4_3"
        Me.ChbxAlarmton4_3.Size = New System.Drawing.Size(105, 17)
        Me.ChbxAlarmton4_3.TabIndex = 35
        Me.ChbxAlarmton4_3.Text = "Sound 3 (Sirene)"
        Me.ChbxAlarmton4_3.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton4_2
        '
        Me.ChbxAlarmton4_2.AutoSize = True
        Me.ChbxAlarmton4_2.Location = New System.Drawing.Point(121, 19)
        Me.ChbxAlarmton4_2.Name = "ChbxAlarmton4_2"
        Me.ChbxAlarmton4_2.Size = New System.Drawing.Size(105, 17)
        Me.ChbxAlarmton4_2.TabIndex = 34
        Me.ChbxAlarmton4_2.Text = "Sound 2 (Sirene)"
        Me.ChbxAlarmton4_2.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton4_1
        '
        Me.ChbxAlarmton4_1.AutoSize = True
        Me.ChbxAlarmton4_1.Location = New System.Drawing.Point(15, 19)
        Me.ChbxAlarmton4_1.Name = "ChbxAlarmton4_1"
        Me.ChbxAlarmton4_1.Size = New System.Drawing.Size(101, 17)
        Me.ChbxAlarmton4_1.TabIndex = 33
        Me.ChbxAlarmton4_1.Text = "Sound 1 (Gong)"
        Me.ChbxAlarmton4_1.UseVisualStyleBackColor = True
        '
        'GbxSprachausgabe
        '
        Me.GbxSprachausgabe.Controls.Add(Me.BtnAlarmtext)
        Me.GbxSprachausgabe.Controls.Add(Me.BtnSprachtest)
        Me.GbxSprachausgabe.Controls.Add(Me.TbxAlarmtext)
        Me.GbxSprachausgabe.Location = New System.Drawing.Point(21, 338)
        Me.GbxSprachausgabe.Name = "GbxSprachausgabe"
        Me.GbxSprachausgabe.Size = New System.Drawing.Size(283, 115)
        Me.GbxSprachausgabe.TabIndex = 42
        Me.GbxSprachausgabe.TabStop = False
        Me.GbxSprachausgabe.Text = "Alarmtextansage"
        '
        'BtnAlarmtext
        '
        Me.BtnAlarmtext.BackgroundImage = CType(resources.GetObject("BtnAlarmtext.BackgroundImage"), System.Drawing.Image)
        Me.BtnAlarmtext.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnAlarmtext.Enabled = False
        Me.BtnAlarmtext.Image = CType(resources.GetObject("BtnAlarmtext.Image"), System.Drawing.Image)
        Me.BtnAlarmtext.Location = New System.Drawing.Point(229, 63)
        Me.BtnAlarmtext.Name = "BtnAlarmtext"
        Me.BtnAlarmtext.Size = New System.Drawing.Size(37, 37)
        Me.BtnAlarmtext.TabIndex = 42
        Me.ToolTip1.SetToolTip(Me.BtnAlarmtext, "Speichern")
        Me.BtnAlarmtext.UseVisualStyleBackColor = True
        Me.BtnAlarmtext.Visible = False
        '
        'BtnSprachtest
        '
        Me.BtnSprachtest.BackgroundImage = CType(resources.GetObject("BtnSprachtest.BackgroundImage"), System.Drawing.Image)
        Me.BtnSprachtest.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnSprachtest.Location = New System.Drawing.Point(186, 38)
        Me.BtnSprachtest.Name = "BtnSprachtest"
        Me.BtnSprachtest.Size = New System.Drawing.Size(23, 23)
        Me.BtnSprachtest.TabIndex = 41
        Me.BtnSprachtest.UseVisualStyleBackColor = True
        '
        'TbxAlarmtext
        '
        Me.TbxAlarmtext.Location = New System.Drawing.Point(11, 38)
        Me.TbxAlarmtext.Multiline = True
        Me.TbxAlarmtext.Name = "TbxAlarmtext"
        Me.TbxAlarmtext.Size = New System.Drawing.Size(169, 59)
        Me.TbxAlarmtext.TabIndex = 35
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Button22)
        Me.GroupBox7.Controls.Add(Me.ChbxZeichenEmail)
        Me.GroupBox7.Controls.Add(Me.BtnVerbTestKonto)
        Me.GroupBox7.Controls.Add(Me.BtnVerbTestServer)
        Me.GroupBox7.Controls.Add(Me.BtnE_Mail)
        Me.GroupBox7.Controls.Add(Me.TbxMailPasswort)
        Me.GroupBox7.Controls.Add(Me.TbxMailNutzer)
        Me.GroupBox7.Controls.Add(Me.TbxServer)
        Me.GroupBox7.Controls.Add(Me.Label7)
        Me.GroupBox7.Controls.Add(Me.Label6)
        Me.GroupBox7.Controls.Add(Me.Label5)
        Me.GroupBox7.Location = New System.Drawing.Point(542, 26)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(691, 150)
        Me.GroupBox7.TabIndex = 41
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "E-Mail Alarmkonto (Authentifizierung)"
        '
        'Button22
        '
        Me.Button22.BackgroundImage = My.Resources.Resources.cynetor_logo
        Me.Button22.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button22.Location = New System.Drawing.Point(656, 12)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(29, 24)
        Me.Button22.TabIndex = 51
        Me.Button22.UseVisualStyleBackColor = True
        '
        'ChbxZeichenEmail
        '
        Me.ChbxZeichenEmail.AutoSize = True
        Me.ChbxZeichenEmail.Location = New System.Drawing.Point(331, 119)
        Me.ChbxZeichenEmail.Name = "ChbxZeichenEmail"
        Me.ChbxZeichenEmail.Size = New System.Drawing.Size(65, 17)
        Me.ChbxZeichenEmail.TabIndex = 50
        Me.ChbxZeichenEmail.Text = "Zeichen"
        Me.ChbxZeichenEmail.UseVisualStyleBackColor = True
        '
        'BtnVerbTestKonto
        '
        Me.BtnVerbTestKonto.Location = New System.Drawing.Point(416, 114)
        Me.BtnVerbTestKonto.Name = "BtnVerbTestKonto"
        Me.BtnVerbTestKonto.Size = New System.Drawing.Size(89, 23)
        Me.BtnVerbTestKonto.TabIndex = 49
        Me.BtnVerbTestKonto.Text = "Konto testen"
        Me.BtnVerbTestKonto.UseVisualStyleBackColor = True
        '
        'BtnVerbTestServer
        '
        Me.BtnVerbTestServer.Location = New System.Drawing.Point(236, 34)
        Me.BtnVerbTestServer.Name = "BtnVerbTestServer"
        Me.BtnVerbTestServer.Size = New System.Drawing.Size(89, 23)
        Me.BtnVerbTestServer.TabIndex = 48
        Me.BtnVerbTestServer.Text = "Server testen"
        Me.BtnVerbTestServer.UseVisualStyleBackColor = True
        '
        'BtnE_Mail
        '
        Me.BtnE_Mail.BackgroundImage = CType(resources.GetObject("BtnE_Mail.BackgroundImage"), System.Drawing.Image)
        Me.BtnE_Mail.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnE_Mail.Image = CType(resources.GetObject("BtnE_Mail.Image"), System.Drawing.Image)
        Me.BtnE_Mail.Location = New System.Drawing.Point(587, 99)
        Me.BtnE_Mail.Name = "BtnE_Mail"
        Me.BtnE_Mail.Size = New System.Drawing.Size(37, 37)
        Me.BtnE_Mail.TabIndex = 47
        Me.ToolTip1.SetToolTip(Me.BtnE_Mail, "Speichern")
        Me.BtnE_Mail.UseVisualStyleBackColor = True
        Me.BtnE_Mail.Visible = False
        '
        'TbxMailPasswort
        '
        Me.TbxMailPasswort.Location = New System.Drawing.Point(9, 116)
        Me.TbxMailPasswort.Name = "TbxMailPasswort"
        Me.TbxMailPasswort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TbxMailPasswort.Size = New System.Drawing.Size(316, 20)
        Me.TbxMailPasswort.TabIndex = 46
        '
        'TbxMailNutzer
        '
        Me.TbxMailNutzer.Location = New System.Drawing.Point(9, 75)
        Me.TbxMailNutzer.Name = "TbxMailNutzer"
        Me.TbxMailNutzer.Size = New System.Drawing.Size(316, 20)
        Me.TbxMailNutzer.TabIndex = 45
        '
        'TbxServer
        '
        Me.TbxServer.Location = New System.Drawing.Point(9, 36)
        Me.TbxServer.Name = "TbxServer"
        Me.TbxServer.Size = New System.Drawing.Size(220, 20)
        Me.TbxServer.TabIndex = 44
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 101)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 13)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "Passwort"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "Nutzer"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 13)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "Server "
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.ChbxZeichenSMS)
        Me.GroupBox6.Controls.Add(Me.Button2)
        Me.GroupBox6.Controls.Add(Me.TbxPasswort)
        Me.GroupBox6.Controls.Add(Me.TbxSeriennummer)
        Me.GroupBox6.Controls.Add(Me.Label4)
        Me.GroupBox6.Controls.Add(Me.Label3)
        Me.GroupBox6.Controls.Add(Me.BtnSMSCreator)
        Me.GroupBox6.Location = New System.Drawing.Point(1256, 28)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(44, 36)
        Me.GroupBox6.TabIndex = 40
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "SMSCreator"
        Me.GroupBox6.Visible = False
        '
        'ChbxZeichenSMS
        '
        Me.ChbxZeichenSMS.AutoSize = True
        Me.ChbxZeichenSMS.Location = New System.Drawing.Point(355, 38)
        Me.ChbxZeichenSMS.Name = "ChbxZeichenSMS"
        Me.ChbxZeichenSMS.Size = New System.Drawing.Size(65, 17)
        Me.ChbxZeichenSMS.TabIndex = 51
        Me.ChbxZeichenSMS.Text = "Zeichen"
        Me.ChbxZeichenSMS.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(456, 33)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(49, 23)
        Me.Button2.TabIndex = 49
        Me.Button2.Text = "Test"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TbxPasswort
        '
        Me.TbxPasswort.Enabled = False
        Me.TbxPasswort.Location = New System.Drawing.Point(182, 36)
        Me.TbxPasswort.Name = "TbxPasswort"
        Me.TbxPasswort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TbxPasswort.Size = New System.Drawing.Size(163, 20)
        Me.TbxPasswort.TabIndex = 43
        '
        'TbxSeriennummer
        '
        Me.TbxSeriennummer.Location = New System.Drawing.Point(9, 36)
        Me.TbxSeriennummer.Name = "TbxSeriennummer"
        Me.TbxSeriennummer.Size = New System.Drawing.Size(163, 20)
        Me.TbxSeriennummer.TabIndex = 42
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(179, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 13)
        Me.Label4.TabIndex = 41
        Me.Label4.Text = "Passwort"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 13)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "Seriennummer"
        '
        'BtnSMSCreator
        '
        Me.BtnSMSCreator.BackgroundImage = CType(resources.GetObject("BtnSMSCreator.BackgroundImage"), System.Drawing.Image)
        Me.BtnSMSCreator.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnSMSCreator.Enabled = False
        Me.BtnSMSCreator.Image = CType(resources.GetObject("BtnSMSCreator.Image"), System.Drawing.Image)
        Me.BtnSMSCreator.Location = New System.Drawing.Point(587, 15)
        Me.BtnSMSCreator.Name = "BtnSMSCreator"
        Me.BtnSMSCreator.Size = New System.Drawing.Size(37, 37)
        Me.BtnSMSCreator.TabIndex = 39
        Me.ToolTip1.SetToolTip(Me.BtnSMSCreator, "Speichern")
        Me.BtnSMSCreator.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.BtnSound3)
        Me.GroupBox5.Controls.Add(Me.ChbxAlarmton3_Aus)
        Me.GroupBox5.Controls.Add(Me.BtnSoundtest3)
        Me.GroupBox5.Controls.Add(Me.ChbxAlarmton3_3)
        Me.GroupBox5.Controls.Add(Me.ChbxAlarmton3_2)
        Me.GroupBox5.Controls.Add(Me.ChbxAlarmton3_1)
        Me.GroupBox5.Location = New System.Drawing.Point(21, 182)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(496, 72)
        Me.GroupBox5.TabIndex = 39
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Alarmton ""Sabotagealarm"" einrichten"
        '
        'BtnSound3
        '
        Me.BtnSound3.BackgroundImage = CType(resources.GetObject("BtnSound3.BackgroundImage"), System.Drawing.Image)
        Me.BtnSound3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnSound3.Image = CType(resources.GetObject("BtnSound3.Image"), System.Drawing.Image)
        Me.BtnSound3.Location = New System.Drawing.Point(434, 15)
        Me.BtnSound3.Name = "BtnSound3"
        Me.BtnSound3.Size = New System.Drawing.Size(37, 37)
        Me.BtnSound3.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.BtnSound3, "Speichern")
        Me.BtnSound3.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton3_Aus
        '
        Me.ChbxAlarmton3_Aus.AutoSize = True
        Me.ChbxAlarmton3_Aus.ForeColor = System.Drawing.Color.Black
        Me.ChbxAlarmton3_Aus.Location = New System.Drawing.Point(15, 42)
        Me.ChbxAlarmton3_Aus.Name = "ChbxAlarmton3_Aus"
        Me.ChbxAlarmton3_Aus.Size = New System.Drawing.Size(80, 17)
        Me.ChbxAlarmton3_Aus.TabIndex = 37
        Me.ChbxAlarmton3_Aus.Text = "kein Sound"
        Me.ChbxAlarmton3_Aus.UseVisualStyleBackColor = True
        '
        'BtnSoundtest3
        '
        Me.BtnSoundtest3.BackgroundImage = CType(resources.GetObject("BtnSoundtest3.BackgroundImage"), System.Drawing.Image)
        Me.BtnSoundtest3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnSoundtest3.Location = New System.Drawing.Point(363, 13)
        Me.BtnSoundtest3.Name = "BtnSoundtest3"
        Me.BtnSoundtest3.Size = New System.Drawing.Size(23, 23)
        Me.BtnSoundtest3.TabIndex = 36
        Me.BtnSoundtest3.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton3_3
        '
        Me.ChbxAlarmton3_3.AutoSize = True
        Me.ChbxAlarmton3_3.Location = New System.Drawing.Point(239, 19)
        Me.ChbxAlarmton3_3.Name = "ChbxAlarmton3_3"
        Me.ChbxAlarmton3_3.Size = New System.Drawing.Size(105, 17)
        Me.ChbxAlarmton3_3.TabIndex = 35
        Me.ChbxAlarmton3_3.Text = "Sound 3 (Sirene)"
        Me.ChbxAlarmton3_3.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton3_2
        '
        Me.ChbxAlarmton3_2.AutoSize = True
        Me.ChbxAlarmton3_2.Location = New System.Drawing.Point(121, 19)
        Me.ChbxAlarmton3_2.Name = "ChbxAlarmton3_2"
        Me.ChbxAlarmton3_2.Size = New System.Drawing.Size(105, 17)
        Me.ChbxAlarmton3_2.TabIndex = 34
        Me.ChbxAlarmton3_2.Text = "Sound 2 (Sirene)"
        Me.ChbxAlarmton3_2.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton3_1
        '
        Me.ChbxAlarmton3_1.AutoSize = True
        Me.ChbxAlarmton3_1.Location = New System.Drawing.Point(15, 19)
        Me.ChbxAlarmton3_1.Name = "ChbxAlarmton3_1"
        Me.ChbxAlarmton3_1.Size = New System.Drawing.Size(101, 17)
        Me.ChbxAlarmton3_1.TabIndex = 33
        Me.ChbxAlarmton3_1.Text = "Sound 1 (Gong)"
        Me.ChbxAlarmton3_1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.BtnSound2)
        Me.GroupBox2.Controls.Add(Me.ChbxAlarmton2_Aus)
        Me.GroupBox2.Controls.Add(Me.BtnSoundtest2)
        Me.GroupBox2.Controls.Add(Me.ChbxAlarmton2_3)
        Me.GroupBox2.Controls.Add(Me.ChbxAlarmton2_2)
        Me.GroupBox2.Controls.Add(Me.ChbxAlarmton2_1)
        Me.GroupBox2.Location = New System.Drawing.Point(21, 104)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(496, 72)
        Me.GroupBox2.TabIndex = 38
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Alarmton ""Einbruchalarm"" einrichten"
        '
        'BtnSound2
        '
        Me.BtnSound2.BackgroundImage = CType(resources.GetObject("BtnSound2.BackgroundImage"), System.Drawing.Image)
        Me.BtnSound2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnSound2.Image = CType(resources.GetObject("BtnSound2.Image"), System.Drawing.Image)
        Me.BtnSound2.Location = New System.Drawing.Point(434, 14)
        Me.BtnSound2.Name = "BtnSound2"
        Me.BtnSound2.Size = New System.Drawing.Size(37, 37)
        Me.BtnSound2.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.BtnSound2, "Speichern")
        Me.BtnSound2.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton2_Aus
        '
        Me.ChbxAlarmton2_Aus.AutoSize = True
        Me.ChbxAlarmton2_Aus.ForeColor = System.Drawing.Color.Black
        Me.ChbxAlarmton2_Aus.Location = New System.Drawing.Point(15, 42)
        Me.ChbxAlarmton2_Aus.Name = "ChbxAlarmton2_Aus"
        Me.ChbxAlarmton2_Aus.Size = New System.Drawing.Size(80, 17)
        Me.ChbxAlarmton2_Aus.TabIndex = 37
        Me.ChbxAlarmton2_Aus.Text = "kein Sound"
        Me.ChbxAlarmton2_Aus.UseVisualStyleBackColor = True
        '
        'BtnSoundtest2
        '
        Me.BtnSoundtest2.BackgroundImage = CType(resources.GetObject("BtnSoundtest2.BackgroundImage"), System.Drawing.Image)
        Me.BtnSoundtest2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnSoundtest2.Location = New System.Drawing.Point(363, 13)
        Me.BtnSoundtest2.Name = "BtnSoundtest2"
        Me.BtnSoundtest2.Size = New System.Drawing.Size(23, 23)
        Me.BtnSoundtest2.TabIndex = 36
        Me.BtnSoundtest2.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton2_3
        '
        Me.ChbxAlarmton2_3.AutoSize = True
        Me.ChbxAlarmton2_3.Location = New System.Drawing.Point(239, 19)
        Me.ChbxAlarmton2_3.Name = "ChbxAlarmton2_3"
        Me.ChbxAlarmton2_3.Size = New System.Drawing.Size(105, 17)
        Me.ChbxAlarmton2_3.TabIndex = 35
        Me.ChbxAlarmton2_3.Text = "Sound 3 (Sirene)"
        Me.ChbxAlarmton2_3.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton2_2
        '
        Me.ChbxAlarmton2_2.AutoSize = True
        Me.ChbxAlarmton2_2.Location = New System.Drawing.Point(121, 19)
        Me.ChbxAlarmton2_2.Name = "ChbxAlarmton2_2"
        Me.ChbxAlarmton2_2.Size = New System.Drawing.Size(105, 17)
        Me.ChbxAlarmton2_2.TabIndex = 34
        Me.ChbxAlarmton2_2.Text = "Sound 2 (Sirene)"
        Me.ChbxAlarmton2_2.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton2_1
        '
        Me.ChbxAlarmton2_1.AutoSize = True
        Me.ChbxAlarmton2_1.Location = New System.Drawing.Point(15, 19)
        Me.ChbxAlarmton2_1.Name = "ChbxAlarmton2_1"
        Me.ChbxAlarmton2_1.Size = New System.Drawing.Size(101, 17)
        Me.ChbxAlarmton2_1.TabIndex = 33
        Me.ChbxAlarmton2_1.Text = "Sound 1 (Gong)"
        Me.ChbxAlarmton2_1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Silver
        Me.GroupBox1.Controls.Add(Me.BtnSound1)
        Me.GroupBox1.Controls.Add(Me.ChbxAlarmton1_Aus)
        Me.GroupBox1.Controls.Add(Me.BtnSoundtest1)
        Me.GroupBox1.Controls.Add(Me.ChbxAlarmton1_3)
        Me.GroupBox1.Controls.Add(Me.ChbxAlarmton1_2)
        Me.GroupBox1.Controls.Add(Me.ChbxAlarmton1_1)
        Me.GroupBox1.Location = New System.Drawing.Point(21, 26)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(496, 72)
        Me.GroupBox1.TabIndex = 37
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Alarmton ""Brandalarm"" einrichten"
        '
        'BtnSound1
        '
        Me.BtnSound1.BackgroundImage = CType(resources.GetObject("BtnSound1.BackgroundImage"), System.Drawing.Image)
        Me.BtnSound1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnSound1.Image = CType(resources.GetObject("BtnSound1.Image"), System.Drawing.Image)
        Me.BtnSound1.Location = New System.Drawing.Point(434, 15)
        Me.BtnSound1.Name = "BtnSound1"
        Me.BtnSound1.Size = New System.Drawing.Size(37, 37)
        Me.BtnSound1.TabIndex = 38
        Me.BtnSound1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnSound1, "Speichern")
        Me.BtnSound1.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton1_Aus
        '
        Me.ChbxAlarmton1_Aus.AutoSize = True
        Me.ChbxAlarmton1_Aus.ForeColor = System.Drawing.Color.Black
        Me.ChbxAlarmton1_Aus.Location = New System.Drawing.Point(15, 42)
        Me.ChbxAlarmton1_Aus.Name = "ChbxAlarmton1_Aus"
        Me.ChbxAlarmton1_Aus.Size = New System.Drawing.Size(80, 17)
        Me.ChbxAlarmton1_Aus.TabIndex = 37
        Me.ChbxAlarmton1_Aus.Text = "kein Sound"
        Me.ChbxAlarmton1_Aus.UseVisualStyleBackColor = True
        '
        'BtnSoundtest1
        '
        Me.BtnSoundtest1.BackgroundImage = My.Resources.Resources.sound
        Me.BtnSoundtest1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnSoundtest1.Location = New System.Drawing.Point(363, 15)
        Me.BtnSoundtest1.Name = "BtnSoundtest1"
        Me.BtnSoundtest1.Size = New System.Drawing.Size(23, 23)
        Me.BtnSoundtest1.TabIndex = 36
        Me.BtnSoundtest1.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton1_3
        '
        Me.ChbxAlarmton1_3.AutoSize = True
        Me.ChbxAlarmton1_3.Location = New System.Drawing.Point(239, 19)
        Me.ChbxAlarmton1_3.Name = "ChbxAlarmton1_3"
        Me.ChbxAlarmton1_3.Size = New System.Drawing.Size(105, 17)
        Me.ChbxAlarmton1_3.TabIndex = 35
        Me.ChbxAlarmton1_3.Text = "Sound 3 (Sirene)"
        Me.ChbxAlarmton1_3.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton1_2
        '
        Me.ChbxAlarmton1_2.AutoSize = True
        Me.ChbxAlarmton1_2.Location = New System.Drawing.Point(121, 19)
        Me.ChbxAlarmton1_2.Name = "ChbxAlarmton1_2"
        Me.ChbxAlarmton1_2.Size = New System.Drawing.Size(105, 17)
        Me.ChbxAlarmton1_2.TabIndex = 34
        Me.ChbxAlarmton1_2.Text = "Sound 2 (Sirene)"
        Me.ChbxAlarmton1_2.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton1_1
        '
        Me.ChbxAlarmton1_1.AutoSize = True
        Me.ChbxAlarmton1_1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ChbxAlarmton1_1.Location = New System.Drawing.Point(15, 19)
        Me.ChbxAlarmton1_1.Name = "ChbxAlarmton1_1"
        Me.ChbxAlarmton1_1.Size = New System.Drawing.Size(101, 17)
        Me.ChbxAlarmton1_1.TabIndex = 33
        Me.ChbxAlarmton1_1.Text = "Sound 1 (Gong)"
        Me.ChbxAlarmton1_1.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.ChbxAlarmton1_1.UseVisualStyleBackColor = True
        '
        'TabTelefon
        '
        Me.TabTelefon.BackColor = System.Drawing.Color.Silver
        Me.TabTelefon.Controls.Add(Me.hostTbxZusatz)
        Me.TabTelefon.Controls.Add(Me.Button33)
        Me.TabTelefon.Controls.Add(Me.DgvTel)
        Me.TabTelefon.Controls.Add(Me.ToolStrip1)
        Me.TabTelefon.Controls.Add(Me.Label96)
        Me.TabTelefon.Controls.Add(Me.TbxFax)
        Me.TabTelefon.Controls.Add(Me.TbxEmail)
        Me.TabTelefon.Controls.Add(Me.Label90)
        Me.TabTelefon.Controls.Add(Me.Label91)
        Me.TabTelefon.Controls.Add(Me.BtnTelefonFelderLeeren)
        Me.TabTelefon.Controls.Add(Me.TbxName)
        Me.TabTelefon.Controls.Add(Me.TbxTel1)
        Me.TabTelefon.Controls.Add(Me.TbxTel2)
        Me.TabTelefon.Controls.Add(Me.TbxTel3)
        Me.TabTelefon.Controls.Add(Me.TbxVorname)
        Me.TabTelefon.Controls.Add(Me.TbxFunktion)
        Me.TabTelefon.Controls.Add(Me.BtnÄndern)
        Me.TabTelefon.Controls.Add(Me.BtnNeuaufnahme)
        Me.TabTelefon.Controls.Add(Me.Label10)
        Me.TabTelefon.Controls.Add(Me.Label11)
        Me.TabTelefon.Controls.Add(Me.Label12)
        Me.TabTelefon.Controls.Add(Me.Label14)
        Me.TabTelefon.Controls.Add(Me.Label15)
        Me.TabTelefon.Controls.Add(Me.Label16)
        Me.TabTelefon.Controls.Add(Me.Button19)
        Me.TabTelefon.Controls.Add(Me.Button1)
        Me.TabTelefon.Controls.Add(Me.Label50)
        Me.TabTelefon.Location = New System.Drawing.Point(4, 25)
        Me.TabTelefon.Name = "TabTelefon"
        Me.TabTelefon.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTelefon.Size = New System.Drawing.Size(1321, 582)
        Me.TabTelefon.TabIndex = 14
        Me.TabTelefon.Text = "Telefonbuch"
        '
        'hostTbxZusatz
        '
        Me.hostTbxZusatz.Location = New System.Drawing.Point(97, 293)
        Me.hostTbxZusatz.Name = "hostTbxZusatz"
        Me.hostTbxZusatz.Size = New System.Drawing.Size(221, 102)
        Me.hostTbxZusatz.TabIndex = 108
        Me.hostTbxZusatz.Text = "ElementHost1"
        Me.hostTbxZusatz.Child = Nothing
        '
        'Button33
        '
        Me.Button33.Location = New System.Drawing.Point(1128, 459)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(105, 23)
        Me.Button33.TabIndex = 107
        Me.Button33.Text = "Auswahl aufheben"
        Me.Button33.UseVisualStyleBackColor = True
        '
        'DgvTel
        '
        Me.DgvTel.BackgroundColor = System.Drawing.Color.Silver
        Me.DgvTel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DgvTel.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvTel.Location = New System.Drawing.Point(353, 25)
        Me.DgvTel.Name = "DgvTel"
        Me.DgvTel.Size = New System.Drawing.Size(880, 428)
        Me.DgvTel.TabIndex = 96
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TsLbl1, Me.ToolStripSeparator1, Me.ToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 554)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1315, 25)
        Me.ToolStrip1.TabIndex = 52
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TsLbl1
        '
        Me.TsLbl1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsLbl1.Name = "TsLbl1"
        Me.TsLbl1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TsLbl1.Size = New System.Drawing.Size(87, 22)
        Me.TsLbl1.Text = "ToolStripLabel1"
        Me.TsLbl1.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton1.Image = My.Resources.Resources.delete
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripButton1.Text = "Teilnehmerkonto löschen"
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(30, 293)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(61, 13)
        Me.Label96.TabIndex = 50
        Me.Label96.Text = "Zusatzinfos"
        '
        'TbxFax
        '
        Me.TbxFax.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxFax.Location = New System.Drawing.Point(97, 232)
        Me.TbxFax.MaxLength = 120
        Me.TbxFax.Name = "TbxFax"
        Me.TbxFax.Size = New System.Drawing.Size(222, 21)
        Me.TbxFax.TabIndex = 35
        '
        'TbxEmail
        '
        Me.TbxEmail.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxEmail.Location = New System.Drawing.Point(97, 261)
        Me.TbxEmail.MaxLength = 120
        Me.TbxEmail.Name = "TbxEmail"
        Me.TbxEmail.Size = New System.Drawing.Size(222, 21)
        Me.TbxEmail.TabIndex = 36
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(30, 235)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(24, 13)
        Me.Label90.TabIndex = 48
        Me.Label90.Text = "Fax"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(30, 264)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(36, 13)
        Me.Label91.TabIndex = 47
        Me.Label91.Text = "E-Mail"
        '
        'BtnTelefonFelderLeeren
        '
        Me.BtnTelefonFelderLeeren.Location = New System.Drawing.Point(97, 25)
        Me.BtnTelefonFelderLeeren.Name = "BtnTelefonFelderLeeren"
        Me.BtnTelefonFelderLeeren.Size = New System.Drawing.Size(222, 27)
        Me.BtnTelefonFelderLeeren.TabIndex = 43
        Me.BtnTelefonFelderLeeren.TabStop = False
        Me.BtnTelefonFelderLeeren.Text = "Neuer Eintrag"
        Me.BtnTelefonFelderLeeren.UseVisualStyleBackColor = True
        '
        'TbxName
        '
        Me.TbxName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.TbxName.Location = New System.Drawing.Point(97, 58)
        Me.TbxName.MaxLength = 120
        Me.TbxName.Name = "TbxName"
        Me.TbxName.Size = New System.Drawing.Size(222, 21)
        Me.TbxName.TabIndex = 25
        Me.TbxName.Text = "Pflichteingabe"
        '
        'TbxTel1
        '
        Me.TbxTel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxTel1.ForeColor = System.Drawing.Color.Black
        Me.TbxTel1.Location = New System.Drawing.Point(97, 145)
        Me.TbxTel1.MaxLength = 40
        Me.TbxTel1.Name = "TbxTel1"
        Me.TbxTel1.Size = New System.Drawing.Size(222, 21)
        Me.TbxTel1.TabIndex = 31
        '
        'TbxTel2
        '
        Me.TbxTel2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxTel2.Location = New System.Drawing.Point(97, 174)
        Me.TbxTel2.MaxLength = 20
        Me.TbxTel2.Name = "TbxTel2"
        Me.TbxTel2.Size = New System.Drawing.Size(222, 21)
        Me.TbxTel2.TabIndex = 33
        '
        'TbxTel3
        '
        Me.TbxTel3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxTel3.Location = New System.Drawing.Point(97, 203)
        Me.TbxTel3.MaxLength = 40
        Me.TbxTel3.Name = "TbxTel3"
        Me.TbxTel3.Size = New System.Drawing.Size(222, 21)
        Me.TbxTel3.TabIndex = 34
        '
        'TbxVorname
        '
        Me.TbxVorname.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxVorname.Location = New System.Drawing.Point(97, 87)
        Me.TbxVorname.MaxLength = 80
        Me.TbxVorname.Name = "TbxVorname"
        Me.TbxVorname.Size = New System.Drawing.Size(222, 21)
        Me.TbxVorname.TabIndex = 28
        '
        'TbxFunktion
        '
        Me.TbxFunktion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxFunktion.ForeColor = System.Drawing.Color.Black
        Me.TbxFunktion.Location = New System.Drawing.Point(97, 116)
        Me.TbxFunktion.MaxLength = 80
        Me.TbxFunktion.Name = "TbxFunktion"
        Me.TbxFunktion.Size = New System.Drawing.Size(222, 21)
        Me.TbxFunktion.TabIndex = 29
        '
        'BtnÄndern
        '
        Me.BtnÄndern.Location = New System.Drawing.Point(245, 423)
        Me.BtnÄndern.Name = "BtnÄndern"
        Me.BtnÄndern.Size = New System.Drawing.Size(73, 30)
        Me.BtnÄndern.TabIndex = 38
        Me.BtnÄndern.Text = "Ändern"
        Me.BtnÄndern.UseVisualStyleBackColor = True
        Me.BtnÄndern.Visible = False
        '
        'BtnNeuaufnahme
        '
        Me.BtnNeuaufnahme.Location = New System.Drawing.Point(245, 423)
        Me.BtnNeuaufnahme.Name = "BtnNeuaufnahme"
        Me.BtnNeuaufnahme.Size = New System.Drawing.Size(73, 30)
        Me.BtnNeuaufnahme.TabIndex = 37
        Me.BtnNeuaufnahme.Text = "Anlegen"
        Me.BtnNeuaufnahme.UseVisualStyleBackColor = True
        Me.BtnNeuaufnahme.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(30, 148)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(52, 13)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "Telefon 1"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(30, 177)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 13)
        Me.Label11.TabIndex = 40
        Me.Label11.Text = "Telefon 2"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(30, 206)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(52, 13)
        Me.Label12.TabIndex = 39
        Me.Label12.Text = "Telefon 3"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(30, 119)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 13)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "Funktion"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(30, 90)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(49, 13)
        Me.Label15.TabIndex = 27
        Me.Label15.Text = "Vorname"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(30, 61)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(35, 13)
        Me.Label16.TabIndex = 26
        Me.Label16.Text = "Name"
        '
        'Button19
        '
        Me.Button19.BackgroundImage = My.Resources.Resources.delete
        Me.Button19.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button19.Location = New System.Drawing.Point(324, 372)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(23, 23)
        Me.Button19.TabIndex = 95
        Me.ToolTip1.SetToolTip(Me.Button19, "Eingaben löschen!")
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackgroundImage = My.Resources.Resources.cynetor_logo
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Location = New System.Drawing.Point(6, 143)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(23, 23)
        Me.Button1.TabIndex = 89
        Me.ToolTip1.SetToolTip(Me.Button1, "Hilfe anzeigen")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label50
        '
        Me.Label50.Image = My.Resources.Resources.BtnRed
        Me.Label50.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label50.Location = New System.Drawing.Point(321, 148)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(18, 18)
        Me.Label50.TabIndex = 88
        Me.ToolTip1.SetToolTip(Me.Label50, "Pflichteingabe!")
        '
        'TabMA
        '
        Me.TabMA.BackColor = System.Drawing.Color.Silver
        Me.TabMA.Controls.Add(Me.DgvMA)
        Me.TabMA.Controls.Add(Me.LbxPLZOrte)
        Me.TabMA.Controls.Add(Me.DtpGeburtstagMA)
        Me.TabMA.Controls.Add(Me.TbxPLZMA)
        Me.TabMA.Controls.Add(Me.TbxOrtMA)
        Me.TabMA.Controls.Add(Me.TbxStrasseMA)
        Me.TabMA.Controls.Add(Me.Label17)
        Me.TabMA.Controls.Add(Me.Label25)
        Me.TabMA.Controls.Add(Me.Label26)
        Me.TabMA.Controls.Add(Me.Label13)
        Me.TabMA.Controls.Add(Me.ToolStrip2)
        Me.TabMA.Controls.Add(Me.TbxFunktionMA)
        Me.TabMA.Controls.Add(Me.TbxEMailMA)
        Me.TabMA.Controls.Add(Me.Label18)
        Me.TabMA.Controls.Add(Me.BtnNeuerMA)
        Me.TabMA.Controls.Add(Me.TbxNameMA)
        Me.TabMA.Controls.Add(Me.TbxTel1MA)
        Me.TabMA.Controls.Add(Me.TbxTel2MA)
        Me.TabMA.Controls.Add(Me.TbxTel3MA)
        Me.TabMA.Controls.Add(Me.TbxVornameMA)
        Me.TabMA.Controls.Add(Me.BtnÄndernMA)
        Me.TabMA.Controls.Add(Me.BtnHinzuMA)
        Me.TabMA.Controls.Add(Me.Label19)
        Me.TabMA.Controls.Add(Me.Label20)
        Me.TabMA.Controls.Add(Me.Label21)
        Me.TabMA.Controls.Add(Me.Label22)
        Me.TabMA.Controls.Add(Me.Label23)
        Me.TabMA.Controls.Add(Me.Label24)
        Me.TabMA.Controls.Add(Me.Button5)
        Me.TabMA.Controls.Add(Me.Label57)
        Me.TabMA.Location = New System.Drawing.Point(4, 25)
        Me.TabMA.Name = "TabMA"
        Me.TabMA.Padding = New System.Windows.Forms.Padding(3)
        Me.TabMA.Size = New System.Drawing.Size(1321, 582)
        Me.TabMA.TabIndex = 15
        Me.TabMA.Text = "Mitarbeiter"
        '
        'DgvMA
        '
        Me.DgvMA.BackgroundColor = System.Drawing.Color.Silver
        Me.DgvMA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DgvMA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvMA.Location = New System.Drawing.Point(354, 25)
        Me.DgvMA.Name = "DgvMA"
        Me.DgvMA.Size = New System.Drawing.Size(879, 504)
        Me.DgvMA.TabIndex = 97
        '
        'LbxPLZOrte
        '
        Me.LbxPLZOrte.BackColor = System.Drawing.Color.Silver
        Me.LbxPLZOrte.FormattingEnabled = True
        Me.LbxPLZOrte.Location = New System.Drawing.Point(164, 145)
        Me.LbxPLZOrte.Name = "LbxPLZOrte"
        Me.LbxPLZOrte.Size = New System.Drawing.Size(155, 82)
        Me.LbxPLZOrte.TabIndex = 91
        Me.LbxPLZOrte.Visible = False
        '
        'DtpGeburtstagMA
        '
        Me.DtpGeburtstagMA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DtpGeburtstagMA.Location = New System.Drawing.Point(97, 116)
        Me.DtpGeburtstagMA.MaxDate = New Date(2013, 12, 11, 0, 0, 0, 0)
        Me.DtpGeburtstagMA.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.DtpGeburtstagMA.Name = "DtpGeburtstagMA"
        Me.DtpGeburtstagMA.Size = New System.Drawing.Size(85, 20)
        Me.DtpGeburtstagMA.TabIndex = 55
        Me.DtpGeburtstagMA.Value = New Date(1900, 1, 1, 0, 0, 0, 0)
        '
        'TbxPLZMA
        '
        Me.TbxPLZMA.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxPLZMA.Location = New System.Drawing.Point(97, 145)
        Me.TbxPLZMA.MaxLength = 5
        Me.TbxPLZMA.Name = "TbxPLZMA"
        Me.TbxPLZMA.Size = New System.Drawing.Size(61, 21)
        Me.TbxPLZMA.TabIndex = 56
        '
        'TbxOrtMA
        '
        Me.TbxOrtMA.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxOrtMA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.TbxOrtMA.Location = New System.Drawing.Point(97, 174)
        Me.TbxOrtMA.MaxLength = 80
        Me.TbxOrtMA.Name = "TbxOrtMA"
        Me.TbxOrtMA.Size = New System.Drawing.Size(222, 21)
        Me.TbxOrtMA.TabIndex = 57
        Me.TbxOrtMA.Text = "Pflichteingabe"
        '
        'TbxStrasseMA
        '
        Me.TbxStrasseMA.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxStrasseMA.Location = New System.Drawing.Point(97, 203)
        Me.TbxStrasseMA.MaxLength = 80
        Me.TbxStrasseMA.Name = "TbxStrasseMA"
        Me.TbxStrasseMA.Size = New System.Drawing.Size(222, 21)
        Me.TbxStrasseMA.TabIndex = 58
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(30, 206)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(59, 13)
        Me.Label17.TabIndex = 82
        Me.Label17.Text = "Strasse Nr."
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(30, 177)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(21, 13)
        Me.Label25.TabIndex = 79
        Me.Label25.Text = "Ort"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(30, 148)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(27, 13)
        Me.Label26.TabIndex = 78
        Me.Label26.Text = "PLZ"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(31, 351)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 13)
        Me.Label13.TabIndex = 76
        Me.Label13.Text = "Funktion"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSLblMA, Me.ToolStripSeparator2, Me.TSBtnLöschenMA})
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 554)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(1315, 25)
        Me.ToolStrip2.TabIndex = 75
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'TSLblMA
        '
        Me.TSLblMA.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSLblMA.Name = "TSLblMA"
        Me.TSLblMA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TSLblMA.Size = New System.Drawing.Size(87, 22)
        Me.TSLblMA.Text = "ToolStripLabel1"
        Me.TSLblMA.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'TSBtnLöschenMA
        '
        Me.TSBtnLöschenMA.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSBtnLöschenMA.Image = My.Resources.Resources.delete
        Me.TSBtnLöschenMA.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBtnLöschenMA.Name = "TSBtnLöschenMA"
        Me.TSBtnLöschenMA.Size = New System.Drawing.Size(129, 22)
        Me.TSBtnLöschenMA.Text = "Mitarbeiter löschen"
        Me.TSBtnLöschenMA.ToolTipText = "Mitarbeiterkonto löschen"
        '
        'TbxFunktionMA
        '
        Me.TbxFunktionMA.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxFunktionMA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.TbxFunktionMA.Location = New System.Drawing.Point(97, 348)
        Me.TbxFunktionMA.MaxLength = 120
        Me.TbxFunktionMA.Name = "TbxFunktionMA"
        Me.TbxFunktionMA.Size = New System.Drawing.Size(222, 21)
        Me.TbxFunktionMA.TabIndex = 63
        Me.TbxFunktionMA.Text = "Pflichteingabe"
        '
        'TbxEMailMA
        '
        Me.TbxEMailMA.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxEMailMA.Location = New System.Drawing.Point(97, 319)
        Me.TbxEMailMA.MaxLength = 120
        Me.TbxEMailMA.Name = "TbxEMailMA"
        Me.TbxEMailMA.Size = New System.Drawing.Size(222, 21)
        Me.TbxEMailMA.TabIndex = 62
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(31, 322)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(36, 13)
        Me.Label18.TabIndex = 71
        Me.Label18.Text = "E-Mail"
        '
        'BtnNeuerMA
        '
        Me.BtnNeuerMA.Location = New System.Drawing.Point(97, 25)
        Me.BtnNeuerMA.Name = "BtnNeuerMA"
        Me.BtnNeuerMA.Size = New System.Drawing.Size(222, 27)
        Me.BtnNeuerMA.TabIndex = 70
        Me.BtnNeuerMA.TabStop = False
        Me.BtnNeuerMA.Text = "Neues Mitarbeiterkonto"
        Me.BtnNeuerMA.UseVisualStyleBackColor = True
        '
        'TbxNameMA
        '
        Me.TbxNameMA.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxNameMA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.TbxNameMA.Location = New System.Drawing.Point(97, 58)
        Me.TbxNameMA.MaxLength = 120
        Me.TbxNameMA.Name = "TbxNameMA"
        Me.TbxNameMA.Size = New System.Drawing.Size(222, 21)
        Me.TbxNameMA.TabIndex = 53
        Me.TbxNameMA.Text = "Pflichteingabe"
        '
        'TbxTel1MA
        '
        Me.TbxTel1MA.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxTel1MA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(117, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(116, Byte), Integer))
        Me.TbxTel1MA.Location = New System.Drawing.Point(97, 232)
        Me.TbxTel1MA.MaxLength = 40
        Me.TbxTel1MA.Name = "TbxTel1MA"
        Me.TbxTel1MA.Size = New System.Drawing.Size(222, 21)
        Me.TbxTel1MA.TabIndex = 59
        Me.TbxTel1MA.Text = "Pflichteingabe"
        '
        'TbxTel2MA
        '
        Me.TbxTel2MA.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxTel2MA.Location = New System.Drawing.Point(97, 261)
        Me.TbxTel2MA.MaxLength = 20
        Me.TbxTel2MA.Name = "TbxTel2MA"
        Me.TbxTel2MA.Size = New System.Drawing.Size(222, 21)
        Me.TbxTel2MA.TabIndex = 60
        '
        'TbxTel3MA
        '
        Me.TbxTel3MA.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxTel3MA.Location = New System.Drawing.Point(97, 290)
        Me.TbxTel3MA.MaxLength = 40
        Me.TbxTel3MA.Name = "TbxTel3MA"
        Me.TbxTel3MA.Size = New System.Drawing.Size(222, 21)
        Me.TbxTel3MA.TabIndex = 61
        '
        'TbxVornameMA
        '
        Me.TbxVornameMA.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxVornameMA.Location = New System.Drawing.Point(97, 87)
        Me.TbxVornameMA.MaxLength = 80
        Me.TbxVornameMA.Name = "TbxVornameMA"
        Me.TbxVornameMA.Size = New System.Drawing.Size(222, 21)
        Me.TbxVornameMA.TabIndex = 54
        '
        'BtnÄndernMA
        '
        Me.BtnÄndernMA.Location = New System.Drawing.Point(246, 418)
        Me.BtnÄndernMA.Name = "BtnÄndernMA"
        Me.BtnÄndernMA.Size = New System.Drawing.Size(73, 30)
        Me.BtnÄndernMA.TabIndex = 65
        Me.BtnÄndernMA.Text = "Ändern"
        Me.BtnÄndernMA.UseVisualStyleBackColor = True
        Me.BtnÄndernMA.Visible = False
        '
        'BtnHinzuMA
        '
        Me.BtnHinzuMA.Location = New System.Drawing.Point(246, 418)
        Me.BtnHinzuMA.Name = "BtnHinzuMA"
        Me.BtnHinzuMA.Size = New System.Drawing.Size(73, 30)
        Me.BtnHinzuMA.TabIndex = 64
        Me.BtnHinzuMA.Text = "Anlegen"
        Me.BtnHinzuMA.UseVisualStyleBackColor = True
        Me.BtnHinzuMA.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(31, 235)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(52, 13)
        Me.Label19.TabIndex = 69
        Me.Label19.Text = "Telefon 1"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(31, 264)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(52, 13)
        Me.Label20.TabIndex = 68
        Me.Label20.Text = "Telefon 2"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(31, 293)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(52, 13)
        Me.Label21.TabIndex = 67
        Me.Label21.Text = "Telefon 3"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(30, 119)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(59, 13)
        Me.Label22.TabIndex = 59
        Me.Label22.Text = "Geburtstag"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(30, 90)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(49, 13)
        Me.Label23.TabIndex = 55
        Me.Label23.Text = "Vorname"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(31, 61)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(35, 13)
        Me.Label24.TabIndex = 54
        Me.Label24.Text = "Name"
        '
        'Button5
        '
        Me.Button5.BackgroundImage = My.Resources.Resources.cynetor_logo
        Me.Button5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button5.Location = New System.Drawing.Point(3, 230)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(23, 23)
        Me.Button5.TabIndex = 90
        Me.ToolTip1.SetToolTip(Me.Button5, "Hilfe anzeigen")
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label57
        '
        Me.Label57.Image = My.Resources.Resources.BtnRed
        Me.Label57.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label57.Location = New System.Drawing.Point(321, 235)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(18, 18)
        Me.Label57.TabIndex = 89
        Me.ToolTip1.SetToolTip(Me.Label57, "Pflichteingabe!")
        '
        'TabKunden
        '
        Me.TabKunden.BackColor = System.Drawing.Color.Silver
        Me.TabKunden.Controls.Add(Me.Gbx4)
        Me.TabKunden.Controls.Add(Me.Gbx2)
        Me.TabKunden.Controls.Add(Me.Gbx5)
        Me.TabKunden.Controls.Add(Me.Gbx7)
        Me.TabKunden.Controls.Add(Me.Gbx6)
        Me.TabKunden.Controls.Add(Me.Gbx3)
        Me.TabKunden.Controls.Add(Me.GbxKunden)
        Me.TabKunden.Location = New System.Drawing.Point(4, 25)
        Me.TabKunden.Name = "TabKunden"
        Me.TabKunden.Padding = New System.Windows.Forms.Padding(3)
        Me.TabKunden.Size = New System.Drawing.Size(1321, 582)
        Me.TabKunden.TabIndex = 17
        Me.TabKunden.Text = "Kunden-Stammdaten"
        '
        'Gbx4
        '
        Me.Gbx4.Controls.Add(Me.BtngbxSave3)
        Me.Gbx4.Controls.Add(Me.BtngbxDel4)
        Me.Gbx4.Controls.Add(Me.LbxAdmittance)
        Me.Gbx4.Controls.Add(Me.BtnSonderzutrittNeu)
        Me.Gbx4.Controls.Add(Me.TxtAdmittanceName)
        Me.Gbx4.Controls.Add(Me.TxtAdmittancePw)
        Me.Gbx4.Controls.Add(Me.TxtAdmittanceVorname)
        Me.Gbx4.Controls.Add(Me.Label62)
        Me.Gbx4.Controls.Add(Me.Label68)
        Me.Gbx4.Controls.Add(Me.Label69)
        Me.Gbx4.Location = New System.Drawing.Point(399, 299)
        Me.Gbx4.Name = "Gbx4"
        Me.Gbx4.Size = New System.Drawing.Size(236, 269)
        Me.Gbx4.TabIndex = 7
        Me.Gbx4.TabStop = False
        Me.Gbx4.Text = "Sonderzutritt"
        '
        'BtngbxSave3
        '
        Me.BtngbxSave3.BackgroundImage = My.Resources.Resources.SaveIco
        Me.BtngbxSave3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtngbxSave3.Location = New System.Drawing.Point(196, 93)
        Me.BtngbxSave3.Name = "BtngbxSave3"
        Me.BtngbxSave3.Size = New System.Drawing.Size(37, 37)
        Me.BtngbxSave3.TabIndex = 59
        Me.BtngbxSave3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtngbxSave3, "Speichern")
        Me.BtngbxSave3.UseVisualStyleBackColor = True
        Me.BtngbxSave3.Visible = False
        '
        'BtngbxDel4
        '
        Me.BtngbxDel4.BackgroundImage = My.Resources.Resources.delete
        Me.BtngbxDel4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtngbxDel4.Location = New System.Drawing.Point(196, 232)
        Me.BtngbxDel4.Name = "BtngbxDel4"
        Me.BtngbxDel4.Size = New System.Drawing.Size(23, 23)
        Me.BtngbxDel4.TabIndex = 56
        Me.ToolTip1.SetToolTip(Me.BtngbxDel4, "Das ausgewählte Kundenkonto wird gelöscht!")
        Me.BtngbxDel4.UseVisualStyleBackColor = True
        Me.BtngbxDel4.Visible = False
        '
        'LbxAdmittance
        '
        Me.LbxAdmittance.BackColor = System.Drawing.Color.Silver
        Me.LbxAdmittance.FormattingEnabled = True
        Me.LbxAdmittance.Location = New System.Drawing.Point(11, 136)
        Me.LbxAdmittance.Name = "LbxAdmittance"
        Me.LbxAdmittance.Size = New System.Drawing.Size(182, 121)
        Me.LbxAdmittance.TabIndex = 55
        '
        'BtnSonderzutrittNeu
        '
        Me.BtnSonderzutrittNeu.Location = New System.Drawing.Point(66, 21)
        Me.BtnSonderzutrittNeu.Name = "BtnSonderzutrittNeu"
        Me.BtnSonderzutrittNeu.Size = New System.Drawing.Size(38, 23)
        Me.BtnSonderzutrittNeu.TabIndex = 54
        Me.BtnSonderzutrittNeu.TabStop = False
        Me.BtnSonderzutrittNeu.Text = "Neu "
        Me.BtnSonderzutrittNeu.UseVisualStyleBackColor = True
        '
        'TxtAdmittanceName
        '
        Me.TxtAdmittanceName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAdmittanceName.Location = New System.Drawing.Point(66, 53)
        Me.TxtAdmittanceName.MaxLength = 120
        Me.TxtAdmittanceName.Name = "TxtAdmittanceName"
        Me.TxtAdmittanceName.Size = New System.Drawing.Size(127, 21)
        Me.TxtAdmittanceName.TabIndex = 48
    End Sub
End Class
