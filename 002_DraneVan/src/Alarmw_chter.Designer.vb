Partial Class Alarmwächter
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Alarmwächter))
        Me.TmrStart2 = New System.Windows.Forms.Timer(Me.components)
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.BtnVerbTestKonto = New System.Windows.Forms.Button()
        Me.TbxPasswort = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TbxServer = New System.Windows.Forms.TextBox()
        Me.BtnVerbTestServer = New System.Windows.Forms.Button()
        Me.TbxNutzer = New System.Windows.Forms.TextBox()
        Me.RdbtnImap = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BtnSprachtest = New System.Windows.Forms.Button()
        Me.ChbxText = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ChbxBetreff = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ChbxAlarmton4_Aus = New System.Windows.Forms.CheckBox()
        Me.ChbxAlarmton4_3 = New System.Windows.Forms.CheckBox()
        Me.ChbxAlarmton4_2 = New System.Windows.Forms.CheckBox()
        Me.ChbxAlarmton4_1 = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ChbxAlarmton3_Aus = New System.Windows.Forms.CheckBox()
        Me.ChbxAlarmton3_3 = New System.Windows.Forms.CheckBox()
        Me.ChbxAlarmton3_2 = New System.Windows.Forms.CheckBox()
        Me.ChbxAlarmton3_1 = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ChbxAlarmton2_Aus = New System.Windows.Forms.CheckBox()
        Me.ChbxAlarmton2_3 = New System.Windows.Forms.CheckBox()
        Me.ChbxAlarmton2_2 = New System.Windows.Forms.CheckBox()
        Me.ChbxAlarmton2_1 = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ChbxAlarmton1_Aus = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ChbxAlarmton1_3 = New System.Windows.Forms.CheckBox()
        Me.ChbxAlarmton1_2 = New System.Windows.Forms.CheckBox()
        Me.ChbxAlarmton1_1 = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TbxAlarmtext = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LblLauschhinweis = New System.Windows.Forms.Label()
        Me.BtnLauschenBeenden = New System.Windows.Forms.Button()
        Me.BtnLauschenStarten = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.DgvAusgabe = New System.Windows.Forms.DataGridView()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.TbxTextPreview = New System.Windows.Forms.TextBox()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.PbxPreview = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.TSLabelAnzahlRows = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSLabelSync = New System.Windows.Forms.ToolStripLabel()
        Me.TmrMailAbruf = New System.Windows.Forms.Timer(Me.components)
        Me.TabPage1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.DgvAusgabe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.PbxPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.PictureBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(884, 578)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Servereinrichtung"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.cynetor_logo
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(6, 267)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(276, 296)
        Me.PictureBox1.TabIndex = 28
        Me.PictureBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.BtnVerbTestKonto)
        Me.GroupBox2.Controls.Add(Me.TbxPasswort)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.TbxServer)
        Me.GroupBox2.Controls.Add(Me.BtnVerbTestServer)
        Me.GroupBox2.Controls.Add(Me.TbxNutzer)
        Me.GroupBox2.Controls.Add(Me.RdbtnImap)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(402, 231)
        Me.GroupBox2.TabIndex = 27
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Servereinstellungen"
        '
        'BtnVerbTestKonto
        '
        Me.BtnVerbTestKonto.Enabled = False
        Me.BtnVerbTestKonto.Location = New System.Drawing.Point(232, 174)
        Me.BtnVerbTestKonto.Name = "BtnVerbTestKonto"
        Me.BtnVerbTestKonto.Size = New System.Drawing.Size(160, 22)
        Me.BtnVerbTestKonto.TabIndex = 26
        Me.BtnVerbTestKonto.Text = "Verbindung zum Konto testen"
        Me.BtnVerbTestKonto.UseVisualStyleBackColor = True
        '
        'TbxPasswort
        '
        Me.TbxPasswort.Location = New System.Drawing.Point(93, 144)
        Me.TbxPasswort.Name = "TbxPasswort"
        Me.TbxPasswort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TbxPasswort.ReadOnly = True
        Me.TbxPasswort.Size = New System.Drawing.Size(299, 20)
        Me.TbxPasswort.TabIndex = 16
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 65)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Servername"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 117)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Nutzername"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 151)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Passwort"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 31)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 13)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Servertyp"
        '
        'TbxServer
        '
        Me.TbxServer.Location = New System.Drawing.Point(93, 62)
        Me.TbxServer.Name = "TbxServer"
        Me.TbxServer.ReadOnly = True
        Me.TbxServer.Size = New System.Drawing.Size(133, 20)
        Me.TbxServer.TabIndex = 13
        '
        'BtnVerbTestServer
        '
        Me.BtnVerbTestServer.Enabled = False
        Me.BtnVerbTestServer.Location = New System.Drawing.Point(232, 60)
        Me.BtnVerbTestServer.Name = "BtnVerbTestServer"
        Me.BtnVerbTestServer.Size = New System.Drawing.Size(160, 22)
        Me.BtnVerbTestServer.TabIndex = 18
        Me.BtnVerbTestServer.Text = "Verbindung zum Server testen"
        Me.BtnVerbTestServer.UseVisualStyleBackColor = True
        '
        'TbxNutzer
        '
        Me.TbxNutzer.Location = New System.Drawing.Point(93, 114)
        Me.TbxNutzer.Name = "TbxNutzer"
        Me.TbxNutzer.ReadOnly = True
        Me.TbxNutzer.Size = New System.Drawing.Size(299, 20)
        Me.TbxNutzer.TabIndex = 15
        '
        'RdbtnImap
        '
        Me.RdbtnImap.AutoSize = True
        Me.RdbtnImap.Checked = True
        Me.RdbtnImap.Location = New System.Drawing.Point(93, 29)
        Me.RdbtnImap.Name = "RdbtnImap"
        Me.RdbtnImap.Size = New System.Drawing.Size(51, 17)
        Me.RdbtnImap.TabIndex = 19
        Me.RdbtnImap.TabStop = True
        Me.RdbtnImap.Text = "IMAP"
        Me.RdbtnImap.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BtnSprachtest)
        Me.GroupBox1.Controls.Add(Me.ChbxText)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ChbxBetreff)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TbxAlarmtext)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.LblLauschhinweis)
        Me.GroupBox1.Controls.Add(Me.BtnLauschenBeenden)
        Me.GroupBox1.Controls.Add(Me.BtnLauschenStarten)
        Me.GroupBox1.Location = New System.Drawing.Point(414, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(464, 557)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Alarmwächter"
        '
        'BtnSprachtest
        '
        Me.BtnSprachtest.Enabled = False
        Me.BtnSprachtest.Location = New System.Drawing.Point(366, 352)
        Me.BtnSprachtest.Name = "BtnSprachtest"
        Me.BtnSprachtest.Size = New System.Drawing.Size(75, 23)
        Me.BtnSprachtest.TabIndex = 40
        Me.BtnSprachtest.Text = "Testen"
        Me.BtnSprachtest.UseVisualStyleBackColor = True
        '
        'ChbxText
        '
        Me.ChbxText.AutoSize = True
        Me.ChbxText.Enabled = False
        Me.ChbxText.Location = New System.Drawing.Point(253, 51)
        Me.ChbxText.Name = "ChbxText"
        Me.ChbxText.Size = New System.Drawing.Size(60, 17)
        Me.ChbxText.TabIndex = 39
        Me.ChbxText.Text = "im Text"
        Me.ChbxText.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(196, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "und/oder"
        '
        'ChbxBetreff
        '
        Me.ChbxBetreff.AutoSize = True
        Me.ChbxBetreff.Enabled = False
        Me.ChbxBetreff.Location = New System.Drawing.Point(132, 51)
        Me.ChbxBetreff.Name = "ChbxBetreff"
        Me.ChbxBetreff.Size = New System.Drawing.Size(70, 17)
        Me.ChbxBetreff.TabIndex = 37
        Me.ChbxBetreff.Text = "im Betreff"
        Me.ChbxBetreff.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ChbxAlarmton4_Aus)
        Me.GroupBox3.Controls.Add(Me.ChbxAlarmton4_3)
        Me.GroupBox3.Controls.Add(Me.ChbxAlarmton4_2)
        Me.GroupBox3.Controls.Add(Me.ChbxAlarmton4_1)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.ChbxAlarmton3_Aus)
        Me.GroupBox3.Controls.Add(Me.ChbxAlarmton3_3)
        Me.GroupBox3.Controls.Add(Me.ChbxAlarmton3_2)
        Me.GroupBox3.Controls.Add(Me.ChbxAlarmton3_1)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.ChbxAlarmton2_Aus)
        Me.GroupBox3.Controls.Add(Me.ChbxAlarmton2_3)
        Me.GroupBox3.Controls.Add(Me.ChbxAlarmton2_2)
        Me.GroupBox3.Controls.Add(Me.ChbxAlarmton2_1)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.ChbxAlarmton1_Aus)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.ChbxAlarmton1_3)
        Me.GroupBox3.Controls.Add(Me.ChbxAlarmton1_2)
        Me.GroupBox3.Controls.Add(Me.ChbxAlarmton1_1)
        Me.GroupBox3.Enabled = False
        Me.GroupBox3.Location = New System.Drawing.Point(6, 90)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(452, 171)
        Me.GroupBox3.TabIndex = 36
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Festgelegter Alarmton bei"
        '
        'ChbxAlarmton4_Aus
        '
        Me.ChbxAlarmton4_Aus.AutoSize = True
        Me.ChbxAlarmton4_Aus.Location = New System.Drawing.Point(368, 139)
        Me.ChbxAlarmton4_Aus.Name = "ChbxAlarmton4_Aus"
        Me.ChbxAlarmton4_Aus.Size = New System.Drawing.Size(43, 17)
        Me.ChbxAlarmton4_Aus.TabIndex = 53
        Me.ChbxAlarmton4_Aus.Text = "aus"
        Me.ChbxAlarmton4_Aus.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton4_3
        '
        Me.ChbxAlarmton4_3.AutoSize = True
        Me.ChbxAlarmton4_3.Location = New System.Drawing.Point(247, 139)
        Me.ChbxAlarmton4_3.Name = "ChbxAlarmton4_3"
        Me.ChbxAlarmton4_3.Size = New System.Drawing.Size(115, 17)
        Me.ChbxAlarmton4_3.TabIndex = 52
        Me.ChbxAlarmton4_3.Text = "Alarmton 3 (Sirene)"
        Me.ChbxAlarmton4_3.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton4_2
        '
        Me.ChbxAlarmton4_2.AutoSize = True
        Me.ChbxAlarmton4_2.Location = New System.Drawing.Point(126, 139)
        Me.ChbxAlarmton4_2.Name = "ChbxAlarmton4_2"
        Me.ChbxAlarmton4_2.Size = New System.Drawing.Size(115, 17)
        Me.ChbxAlarmton4_2.TabIndex = 51
        Me.ChbxAlarmton4_2.Text = "Alarmton 2 (Sirene)"
        Me.ChbxAlarmton4_2.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton4_1
        '
        Me.ChbxAlarmton4_1.AutoSize = True
        Me.ChbxAlarmton4_1.Location = New System.Drawing.Point(9, 139)
        Me.ChbxAlarmton4_1.Name = "ChbxAlarmton4_1"
        Me.ChbxAlarmton4_1.Size = New System.Drawing.Size(111, 17)
        Me.ChbxAlarmton4_1.TabIndex = 50
        Me.ChbxAlarmton4_1.Text = "Alarmton 1 (Gong)"
        Me.ChbxAlarmton4_1.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 123)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(91, 13)
        Me.Label13.TabIndex = 49
        Me.Label13.Text = "Zustandsmeldung"
        '
        'ChbxAlarmton3_Aus
        '
        Me.ChbxAlarmton3_Aus.AutoSize = True
        Me.ChbxAlarmton3_Aus.Location = New System.Drawing.Point(368, 103)
        Me.ChbxAlarmton3_Aus.Name = "ChbxAlarmton3_Aus"
        Me.ChbxAlarmton3_Aus.Size = New System.Drawing.Size(43, 17)
        Me.ChbxAlarmton3_Aus.TabIndex = 48
        Me.ChbxAlarmton3_Aus.Text = "aus"
        Me.ChbxAlarmton3_Aus.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton3_3
        '
        Me.ChbxAlarmton3_3.AutoSize = True
        Me.ChbxAlarmton3_3.Location = New System.Drawing.Point(247, 103)
        Me.ChbxAlarmton3_3.Name = "ChbxAlarmton3_3"
        Me.ChbxAlarmton3_3.Size = New System.Drawing.Size(115, 17)
        Me.ChbxAlarmton3_3.TabIndex = 47
        Me.ChbxAlarmton3_3.Text = "Alarmton 3 (Sirene)"
        Me.ChbxAlarmton3_3.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton3_2
        '
        Me.ChbxAlarmton3_2.AutoSize = True
        Me.ChbxAlarmton3_2.Location = New System.Drawing.Point(126, 103)
        Me.ChbxAlarmton3_2.Name = "ChbxAlarmton3_2"
        Me.ChbxAlarmton3_2.Size = New System.Drawing.Size(115, 17)
        Me.ChbxAlarmton3_2.TabIndex = 46
        Me.ChbxAlarmton3_2.Text = "Alarmton 2 (Sirene)"
        Me.ChbxAlarmton3_2.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton3_1
        '
        Me.ChbxAlarmton3_1.AutoSize = True
        Me.ChbxAlarmton3_1.Location = New System.Drawing.Point(9, 103)
        Me.ChbxAlarmton3_1.Name = "ChbxAlarmton3_1"
        Me.ChbxAlarmton3_1.Size = New System.Drawing.Size(111, 17)
        Me.ChbxAlarmton3_1.TabIndex = 45
        Me.ChbxAlarmton3_1.Text = "Alarmton 1 (Gong)"
        Me.ChbxAlarmton3_1.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 87)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 13)
        Me.Label12.TabIndex = 44
        Me.Label12.Text = "Sabotage"
        '
        'ChbxAlarmton2_Aus
        '
        Me.ChbxAlarmton2_Aus.AutoSize = True
        Me.ChbxAlarmton2_Aus.Location = New System.Drawing.Point(368, 68)
        Me.ChbxAlarmton2_Aus.Name = "ChbxAlarmton2_Aus"
        Me.ChbxAlarmton2_Aus.Size = New System.Drawing.Size(43, 17)
        Me.ChbxAlarmton2_Aus.TabIndex = 43
        Me.ChbxAlarmton2_Aus.Text = "aus"
        Me.ChbxAlarmton2_Aus.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton2_3
        '
        Me.ChbxAlarmton2_3.AutoSize = True
        Me.ChbxAlarmton2_3.Location = New System.Drawing.Point(247, 68)
        Me.ChbxAlarmton2_3.Name = "ChbxAlarmton2_3"
        Me.ChbxAlarmton2_3.Size = New System.Drawing.Size(115, 17)
        Me.ChbxAlarmton2_3.TabIndex = 42
        Me.ChbxAlarmton2_3.Text = "Alarmton 3 (Sirene)"
        Me.ChbxAlarmton2_3.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton2_2
        '
        Me.ChbxAlarmton2_2.AutoSize = True
        Me.ChbxAlarmton2_2.Location = New System.Drawing.Point(126, 68)
        Me.ChbxAlarmton2_2.Name = "ChbxAlarmton2_2"
        Me.ChbxAlarmton2_2.Size = New System.Drawing.Size(115, 17)
        Me.ChbxAlarmton2_2.TabIndex = 41
        Me.ChbxAlarmton2_2.Text = "Alarmton 2 (Sirene)"
        Me.ChbxAlarmton2_2.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton2_1
        '
        Me.ChbxAlarmton2_1.AutoSize = True
        Me.ChbxAlarmton2_1.Location = New System.Drawing.Point(9, 68)
        Me.ChbxAlarmton2_1.Name = "ChbxAlarmton2_1"
        Me.ChbxAlarmton2_1.Size = New System.Drawing.Size(111, 17)
        Me.ChbxAlarmton2_1.TabIndex = 40
        Me.ChbxAlarmton2_1.Text = "Alarmton 1 (Gong)"
        Me.ChbxAlarmton2_1.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 38
        Me.Label8.Text = "Brandalarm"
        '
        'ChbxAlarmton1_Aus
        '
        Me.ChbxAlarmton1_Aus.AutoSize = True
        Me.ChbxAlarmton1_Aus.Location = New System.Drawing.Point(368, 32)
        Me.ChbxAlarmton1_Aus.Name = "ChbxAlarmton1_Aus"
        Me.ChbxAlarmton1_Aus.Size = New System.Drawing.Size(43, 17)
        Me.ChbxAlarmton1_Aus.TabIndex = 37
        Me.ChbxAlarmton1_Aus.Text = "aus"
        Me.ChbxAlarmton1_Aus.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 13)
        Me.Label10.TabIndex = 39
        Me.Label10.Text = "Einbruchalarm"
        '
        'ChbxAlarmton1_3
        '
        Me.ChbxAlarmton1_3.AutoSize = True
        Me.ChbxAlarmton1_3.Location = New System.Drawing.Point(247, 32)
        Me.ChbxAlarmton1_3.Name = "ChbxAlarmton1_3"
        Me.ChbxAlarmton1_3.Size = New System.Drawing.Size(115, 17)
        Me.ChbxAlarmton1_3.TabIndex = 35
        Me.ChbxAlarmton1_3.Text = "Alarmton 3 (Sirene)"
        Me.ChbxAlarmton1_3.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton1_2
        '
        Me.ChbxAlarmton1_2.AutoSize = True
        Me.ChbxAlarmton1_2.Location = New System.Drawing.Point(126, 32)
        Me.ChbxAlarmton1_2.Name = "ChbxAlarmton1_2"
        Me.ChbxAlarmton1_2.Size = New System.Drawing.Size(115, 17)
        Me.ChbxAlarmton1_2.TabIndex = 34
        Me.ChbxAlarmton1_2.Text = "Alarmton 2 (Sirene)"
        Me.ChbxAlarmton1_2.UseVisualStyleBackColor = True
        '
        'ChbxAlarmton1_1
        '
        Me.ChbxAlarmton1_1.AutoSize = True
        Me.ChbxAlarmton1_1.Location = New System.Drawing.Point(9, 32)
        Me.ChbxAlarmton1_1.Name = "ChbxAlarmton1_1"
        Me.ChbxAlarmton1_1.Size = New System.Drawing.Size(111, 17)
        Me.ChbxAlarmton1_1.TabIndex = 33
        Me.ChbxAlarmton1_1.Text = "Alarmton 1 (Gong)"
        Me.ChbxAlarmton1_1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 264)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "Alarmtext:"
        '
        'TbxAlarmtext
        '
        Me.TbxAlarmtext.Enabled = False
        Me.TbxAlarmtext.Location = New System.Drawing.Point(24, 280)
        Me.TbxAlarmtext.Multiline = True
        Me.TbxAlarmtext.Name = "TbxAlarmtext"
        Me.TbxAlarmtext.ReadOnly = True
        Me.TbxAlarmtext.Size = New System.Drawing.Size(417, 66)
        Me.TbxAlarmtext.TabIndex = 34
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 13)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Alarmauslösender Text:"
        '
        'LblLauschhinweis
        '
        Me.LblLauschhinweis.AutoSize = True
        Me.LblLauschhinweis.Location = New System.Drawing.Point(138, 24)
        Me.LblLauschhinweis.Name = "LblLauschhinweis"
        Me.LblLauschhinweis.Size = New System.Drawing.Size(0, 13)
        Me.LblLauschhinweis.TabIndex = 26
        '
        'BtnLauschenBeenden
        '
        Me.BtnLauschenBeenden.Enabled = False
        Me.BtnLauschenBeenden.Location = New System.Drawing.Point(23, 499)
        Me.BtnLauschenBeenden.Name = "BtnLauschenBeenden"
        Me.BtnLauschenBeenden.Size = New System.Drawing.Size(418, 36)
        Me.BtnLauschenBeenden.TabIndex = 25
        Me.BtnLauschenBeenden.Text = "Lauschen beenden"
        Me.BtnLauschenBeenden.UseVisualStyleBackColor = True
        Me.BtnLauschenBeenden.Visible = False
        '
        'BtnLauschenStarten
        '
        Me.BtnLauschenStarten.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnLauschenStarten.Location = New System.Drawing.Point(152, 431)
        Me.BtnLauschenStarten.Name = "BtnLauschenStarten"
        Me.BtnLauschenStarten.Size = New System.Drawing.Size(160, 50)
        Me.BtnLauschenStarten.TabIndex = 24
        Me.BtnLauschenStarten.Text = "Lauschen"
        Me.BtnLauschenStarten.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(6, 27)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(892, 604)
        Me.TabControl1.TabIndex = 16
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.SplitContainer1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(884, 578)
        Me.TabPage2.TabIndex = 4
        Me.TabPage2.Text = "AlarmListe"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.DgvAusgabe)
        Me.SplitContainer1.Panel1MinSize = 30
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel2MinSize = 30
        Me.SplitContainer1.Size = New System.Drawing.Size(878, 572)
        Me.SplitContainer1.SplitterDistance = 343
        Me.SplitContainer1.SplitterWidth = 6
        Me.SplitContainer1.TabIndex = 0
        '
        'DgvAusgabe
        '
        Me.DgvAusgabe.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DgvAusgabe.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DgvAusgabe.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvAusgabe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgvAusgabe.Location = New System.Drawing.Point(0, 0)
        Me.DgvAusgabe.MultiSelect = False
        Me.DgvAusgabe.Name = "DgvAusgabe"
        Me.DgvAusgabe.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvAusgabe.Size = New System.Drawing.Size(878, 343)
        Me.DgvAusgabe.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer2.Panel1.Controls.Add(Me.TbxTextPreview)
        Me.SplitContainer2.Panel1MinSize = 30
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.Color.White
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer2.Panel2MinSize = 30
        Me.SplitContainer2.Size = New System.Drawing.Size(878, 223)
        Me.SplitContainer2.SplitterDistance = 400
        Me.SplitContainer2.SplitterWidth = 6
        Me.SplitContainer2.TabIndex = 0
        '
        'TbxTextPreview
        '
        Me.TbxTextPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TbxTextPreview.Location = New System.Drawing.Point(0, 0)
        Me.TbxTextPreview.Multiline = True
        Me.TbxTextPreview.Name = "TbxTextPreview"
        Me.TbxTextPreview.ReadOnly = True
        Me.TbxTextPreview.Size = New System.Drawing.Size(400, 223)
        Me.TbxTextPreview.TabIndex = 2
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.PbxPreview)
        Me.SplitContainer3.Panel1MinSize = 40
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.PictureBox3)
        Me.SplitContainer3.Panel2MinSize = 40
        Me.SplitContainer3.Size = New System.Drawing.Size(472, 223)
        Me.SplitContainer3.SplitterDistance = 279
        Me.SplitContainer3.SplitterWidth = 6
        Me.SplitContainer3.TabIndex = 1
        '
        'PbxPreview
        '
        Me.PbxPreview.BackColor = System.Drawing.SystemColors.Control
        Me.PbxPreview.BackgroundImage = My.Resources.Resources.cynetor_logo
        Me.PbxPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PbxPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PbxPreview.Location = New System.Drawing.Point(0, 0)
        Me.PbxPreview.MinimumSize = New System.Drawing.Size(279, 223)
        Me.PbxPreview.Name = "PbxPreview"
        Me.PbxPreview.Size = New System.Drawing.Size(279, 223)
        Me.PbxPreview.TabIndex = 7
        Me.PbxPreview.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox3.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox3.MinimumSize = New System.Drawing.Size(40, 0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(187, 223)
        Me.PictureBox3.TabIndex = 0
        Me.PictureBox3.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripButton2, Me.TSLabelAnzahlRows, Me.ToolStripSeparator2, Me.TSLabelSync})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(904, 25)
        Me.ToolStrip1.TabIndex = 17
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(65, 22)
        Me.ToolStripButton1.Text = "Schliessen"
        Me.ToolStripButton1.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator1.Visible = False
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(74, 22)
        Me.ToolStripButton2.Text = "Ausblenden"
        '
        'TSLabelAnzahlRows
        '
        Me.TSLabelAnzahlRows.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSLabelAnzahlRows.Name = "TSLabelAnzahlRows"
        Me.TSLabelAnzahlRows.Size = New System.Drawing.Size(130, 22)
        Me.TSLabelAnzahlRows.Text = "Anzahl der Meldungen:"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'TSLabelSync
        '
        Me.TSLabelSync.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSLabelSync.ForeColor = System.Drawing.Color.Red
        Me.TSLabelSync.Name = "TSLabelSync"
        Me.TSLabelSync.Size = New System.Drawing.Size(92, 22)
        Me.TSLabelSync.Text = "Synchronisation"
        '
        'TmrMailAbruf
        '
        Me.TmrMailAbruf.Interval = 1000
        '
        'Alarmwächter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Red
        Me.ClientSize = New System.Drawing.Size(904, 665)
        Me.ControlBox = False
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(920, 681)
        Me.Name = "Alarmwächter"
        Me.Text = "Alarm-Wächter"
        Me.TabPage1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.DgvAusgabe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        CType(Me.PbxPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
