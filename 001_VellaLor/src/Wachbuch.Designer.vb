Partial Class Wachbuch
    Inherits System.Windows.Forms.Form

    'NOTE: Das Folgende ist für den Windows Form-Designer erforderlich.
    'Kann mit dem Windows Form-Designer modifiziert werden.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Wachbuch))
        Me.SplitContainerEbene1 = New System.Windows.Forms.SplitContainer()
        Me.RdbtnZurücksetzen = New System.Windows.Forms.RadioButton()
        Me.GbxAuswahlKundenBezug = New System.Windows.Forms.GroupBox()
        Me.RdbtnKeinenKunden = New System.Windows.Forms.RadioButton()
        Me.RdbtnAlleKunden = New System.Windows.Forms.RadioButton()
        Me.RdbtnEinzelneKunden = New System.Windows.Forms.RadioButton()
        Me.lblPreview = New System.Windows.Forms.Label()
        Me.GbxKundenBezug = New System.Windows.Forms.GroupBox()
        Me.TbxKundenliste = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TbxSonderzutritt = New System.Windows.Forms.TextBox()
        Me.DgvSonderzutritt = New System.Windows.Forms.DataGridView()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LbxObjInfos = New System.Windows.Forms.ListBox()
        Me.DgvKundenBezug = New System.Windows.Forms.DataGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DgvKundenKontakt = New System.Windows.Forms.DataGridView()
        Me.BtnZeitÄndern = New System.Windows.Forms.Button()
        Me.BtnZeitAktualisieren = New System.Windows.Forms.Button()
        Me.LbxStatus = New System.Windows.Forms.ListBox()
        Me.LbxTextbausteine = New System.Windows.Forms.ListBox()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.BtnStatus = New System.Windows.Forms.Button()
        Me.BtnTextbaustein = New System.Windows.Forms.Button()
        Me.TbxTime = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SplitContainerEbene2 = New System.Windows.Forms.SplitContainer()
        Me.GbxFreigeben = New System.Windows.Forms.GroupBox()
        Me.ChBx3 = New System.Windows.Forms.CheckBox()
        Me.ChBx2 = New System.Windows.Forms.CheckBox()
        Me.ChBx1 = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.SplitContainerEbene3 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainerEbene4 = New System.Windows.Forms.SplitContainer()
        Me.DgvGuardBook = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBtnKundenListe = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSLNetzwerk = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSLZeit = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.DgvKdÜbersicht = New System.Windows.Forms.DataGridView()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.TSMIQuit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SplitterUnterToolstripTop = New System.Windows.Forms.Splitter()
        Me.TmrLauschen = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBWachbuch_laden = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBwww = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBDienstbeginn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBNeuerEintrag = New System.Windows.Forms.ToolStripButton()
        Me.TSBTelbuch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBPinwand = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBAuftragslisteNeuLaden = New System.Windows.Forms.ToolStripButton()
        Me.TSBAuftragsliste = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBNotizen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBSondereinsatz = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBGoogleMaps = New System.Windows.Forms.ToolStripButton()
        Me.TSBDruck = New System.Windows.Forms.ToolStripButton()
        Me.TmrAuftragsüberwachung = New System.Windows.Forms.Timer(Me.components)
        Me.TmrTageswechsel = New System.Windows.Forms.Timer(Me.components)
        Me.TmrUhr = New System.Windows.Forms.Timer(Me.components)
        Me.TmrStart1 = New System.Windows.Forms.Timer(Me.components)
        Me.TmrStart2 = New System.Windows.Forms.Timer(Me.components)
        Me.TmrStart3 = New System.Windows.Forms.Timer(Me.components)
        Me.TmrStart4 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        CType(Me.SplitContainerEbene1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerEbene1.Panel1.SuspendLayout()
        Me.SplitContainerEbene1.Panel2.SuspendLayout()
        Me.SplitContainerEbene1.SuspendLayout()
        Me.GbxAuswahlKundenBezug.SuspendLayout()
        Me.GbxKundenBezug.SuspendLayout()
        CType(Me.DgvSonderzutritt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvKundenBezug, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvKundenKontakt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerEbene2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerEbene2.Panel1.SuspendLayout()
        Me.SplitContainerEbene2.Panel2.SuspendLayout()
        Me.SplitContainerEbene2.SuspendLayout()
        Me.GbxFreigeben.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerEbene3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerEbene3.Panel1.SuspendLayout()
        Me.SplitContainerEbene3.Panel2.SuspendLayout()
        Me.SplitContainerEbene3.SuspendLayout()
        CType(Me.SplitContainerEbene4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerEbene4.Panel1.SuspendLayout()
        Me.SplitContainerEbene4.SuspendLayout()
        CType(Me.DgvGuardBook, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        CType(Me.DgvKdÜbersicht, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerEbene1
        '
        resources.ApplyResources(Me.SplitContainerEbene1, "SplitContainerEbene1")
        Me.SplitContainerEbene1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainerEbene1.Name = "SplitContainerEbene1"
        '
        'SplitContainerEbene1.Panel1
        '
        Me.SplitContainerEbene1.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainerEbene1.Panel1.Controls.Add(Me.RdbtnZurücksetzen)
        Me.SplitContainerEbene1.Panel1.Controls.Add(Me.GbxAuswahlKundenBezug)
        Me.SplitContainerEbene1.Panel1.Controls.Add(Me.lblPreview)
        Me.SplitContainerEbene1.Panel1.Controls.Add(Me.GbxKundenBezug)
        Me.SplitContainerEbene1.Panel1.Controls.Add(Me.BtnZeitÄndern)
        Me.SplitContainerEbene1.Panel1.Controls.Add(Me.BtnZeitAktualisieren)
        Me.SplitContainerEbene1.Panel1.Controls.Add(Me.LbxStatus)
        Me.SplitContainerEbene1.Panel1.Controls.Add(Me.LbxTextbausteine)
        Me.SplitContainerEbene1.Panel1.Controls.Add(Me.BtnSave)
        Me.SplitContainerEbene1.Panel1.Controls.Add(Me.BtnStatus)
        Me.SplitContainerEbene1.Panel1.Controls.Add(Me.BtnTextbaustein)
        Me.SplitContainerEbene1.Panel1.Controls.Add(Me.TbxTime)
        Me.SplitContainerEbene1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainerEbene1.Panel1.Controls.Add(Me.Label1)
        '
        'SplitContainerEbene1.Panel2
        '
        resources.ApplyResources(Me.SplitContainerEbene1.Panel2, "SplitContainerEbene1.Panel2")
        Me.SplitContainerEbene1.Panel2.BackColor = System.Drawing.Color.Silver
        Me.SplitContainerEbene1.Panel2.Controls.Add(Me.SplitContainerEbene2)
        '
        'RdbtnZurücksetzen
        '
        resources.ApplyResources(Me.RdbtnZurücksetzen, "RdbtnZurücksetzen")
        Me.RdbtnZurücksetzen.Name = "RdbtnZurücksetzen"
        Me.RdbtnZurücksetzen.TabStop = True
        Me.RdbtnZurücksetzen.UseVisualStyleBackColor = True
        '
        'GbxAuswahlKundenBezug
        '
        Me.GbxAuswahlKundenBezug.Controls.Add(Me.RdbtnKeinenKunden)
        Me.GbxAuswahlKundenBezug.Controls.Add(Me.RdbtnAlleKunden)
        Me.GbxAuswahlKundenBezug.Controls.Add(Me.RdbtnEinzelneKunden)
        resources.ApplyResources(Me.GbxAuswahlKundenBezug, "GbxAuswahlKundenBezug")
        Me.GbxAuswahlKundenBezug.Name = "GbxAuswahlKundenBezug"
        Me.GbxAuswahlKundenBezug.TabStop = False
        '
        'RdbtnKeinenKunden
        '
        resources.ApplyResources(Me.RdbtnKeinenKunden, "RdbtnKeinenKunden")
        Me.RdbtnKeinenKunden.Name = "RdbtnKeinenKunden"
        Me.RdbtnKeinenKunden.TabStop = True
        Me.RdbtnKeinenKunden.UseVisualStyleBackColor = True
        '
        'RdbtnAlleKunden
        '
        resources.ApplyResources(Me.RdbtnAlleKunden, "RdbtnAlleKunden")
        Me.RdbtnAlleKunden.Name = "RdbtnAlleKunden"
        Me.RdbtnAlleKunden.TabStop = True
        Me.RdbtnAlleKunden.UseVisualStyleBackColor = True
        '
        'RdbtnEinzelneKunden
        '
        resources.ApplyResources(Me.RdbtnEinzelneKunden, "RdbtnEinzelneKunden")
        Me.RdbtnEinzelneKunden.Name = "RdbtnEinzelneKunden"
        Me.RdbtnEinzelneKunden.TabStop = True
        Me.RdbtnEinzelneKunden.UseVisualStyleBackColor = True
        '
        'lblPreview
        '
        resources.ApplyResources(Me.lblPreview, "lblPreview")
        Me.lblPreview.Name = "lblPreview"
        '
        'GbxKundenBezug
        '
        resources.ApplyResources(Me.GbxKundenBezug, "GbxKundenBezug")
        Me.GbxKundenBezug.Controls.Add(Me.TbxKundenliste)
        Me.GbxKundenBezug.Controls.Add(Me.Label6)
        Me.GbxKundenBezug.Controls.Add(Me.TbxSonderzutritt)
        Me.GbxKundenBezug.Controls.Add(Me.DgvSonderzutritt)
        Me.GbxKundenBezug.Controls.Add(Me.Label9)
        Me.GbxKundenBezug.Controls.Add(Me.Label8)
        Me.GbxKundenBezug.Controls.Add(Me.Label7)
        Me.GbxKundenBezug.Controls.Add(Me.LbxObjInfos)
        Me.GbxKundenBezug.Controls.Add(Me.DgvKundenBezug)
        Me.GbxKundenBezug.Controls.Add(Me.Label5)
        Me.GbxKundenBezug.Controls.Add(Me.DgvKundenKontakt)
        Me.GbxKundenBezug.Name = "GbxKundenBezug"
        Me.GbxKundenBezug.TabStop = False
        '
        'TbxKundenliste
        '
        resources.ApplyResources(Me.TbxKundenliste, "TbxKundenliste")
        Me.TbxKundenliste.Name = "TbxKundenliste"
        Me.TbxKundenliste.ReadOnly = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'TbxSonderzutritt
        '
        resources.ApplyResources(Me.TbxSonderzutritt, "TbxSonderzutritt")
        Me.TbxSonderzutritt.Name = "TbxSonderzutritt"
        Me.TbxSonderzutritt.ReadOnly = True
        '
        'DgvSonderzutritt
        '
        resources.ApplyResources(Me.DgvSonderzutritt, "DgvSonderzutritt")
        Me.DgvSonderzutritt.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DgvSonderzutritt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvSonderzutritt.Name = "DgvSonderzutritt"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'LbxObjInfos
        '
        resources.ApplyResources(Me.LbxObjInfos, "LbxObjInfos")
        Me.LbxObjInfos.BackColor = System.Drawing.SystemColors.Control
        Me.LbxObjInfos.FormattingEnabled = True
        Me.LbxObjInfos.Name = "LbxObjInfos"
        '
        'DgvKundenBezug
        '
        resources.ApplyResources(Me.DgvKundenBezug, "DgvKundenBezug")
        Me.DgvKundenBezug.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DgvKundenBezug.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvKundenBezug.Name = "DgvKundenBezug"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'DgvKundenKontakt
        '
        resources.ApplyResources(Me.DgvKundenKontakt, "DgvKundenKontakt")
        Me.DgvKundenKontakt.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DgvKundenKontakt.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DgvKundenKontakt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvKundenKontakt.Name = "DgvKundenKontakt"
        '
        'BtnZeitÄndern
        '
        Me.BtnZeitÄndern.BackgroundImage = My.Resources.Resources.time
        resources.ApplyResources(Me.BtnZeitÄndern, "BtnZeitÄndern")
        Me.BtnZeitÄndern.Name = "BtnZeitÄndern"
        Me.ToolTip1.SetToolTip(Me.BtnZeitÄndern, resources.GetString("BtnZeitÄndern.ToolTip"))
        Me.BtnZeitÄndern.UseVisualStyleBackColor = True
        '
        'BtnZeitAktualisieren
        '
        resources.ApplyResources(Me.BtnZeitAktualisieren, "BtnZeitAktualisieren")
        Me.BtnZeitAktualisieren.Name = "BtnZeitAktualisieren"
        Me.BtnZeitAktualisieren.UseVisualStyleBackColor = True
        '
        'LbxStatus
        '
        resources.ApplyResources(Me.LbxStatus, "LbxStatus")
        Me.LbxStatus.FormattingEnabled = True
        Me.LbxStatus.Name = "LbxStatus"
        Me.LbxStatus.Sorted = True
        '
        'LbxTextbausteine
        '
        resources.ApplyResources(Me.LbxTextbausteine, "LbxTextbausteine")
        Me.LbxTextbausteine.FormattingEnabled = True
        Me.LbxTextbausteine.Name = "LbxTextbausteine"
        Me.LbxTextbausteine.Sorted = True
        '
        'BtnSave
        '
        Me.BtnSave.BackgroundImage = My.Resources.Resources.SaveIco
        resources.ApplyResources(Me.BtnSave, "BtnSave")
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'BtnStatus
        '
        resources.ApplyResources(Me.BtnStatus, "BtnStatus")
        Me.BtnStatus.Name = "BtnStatus"
        Me.BtnStatus.UseVisualStyleBackColor = True
        '
        'BtnTextbaustein
        '
        resources.ApplyResources(Me.BtnTextbaustein, "BtnTextbaustein")
        Me.BtnTextbaustein.Name = "BtnTextbaustein"
        Me.BtnTextbaustein.UseVisualStyleBackColor = True
        '
        'TbxTime
        '
        resources.ApplyResources(Me.TbxTime, "TbxTime")
        Me.TbxTime.Name = "TbxTime"
        Me.TbxTime.ReadOnly = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'SplitContainerEbene2
        '
        Me.SplitContainerEbene2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainerEbene2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.SplitContainerEbene2, "SplitContainerEbene2")
        Me.SplitContainerEbene2.Name = "SplitContainerEbene2"
        '
        'SplitContainerEbene2.Panel1
        '
        Me.SplitContainerEbene2.Panel1.Controls.Add(Me.GbxFreigeben)
        Me.SplitContainerEbene2.Panel1.Controls.Add(Me.Label10)
        Me.SplitContainerEbene2.Panel1.Controls.Add(Me.PictureBox1)
        '
        'SplitContainerEbene2.Panel2
        '
        Me.SplitContainerEbene2.Panel2.Controls.Add(Me.SplitContainerEbene3)
        '
        'GbxFreigeben
        '
        Me.GbxFreigeben.Controls.Add(Me.ChBx3)
        Me.GbxFreigeben.Controls.Add(Me.ChBx2)
        Me.GbxFreigeben.Controls.Add(Me.ChBx1)
        resources.ApplyResources(Me.GbxFreigeben, "GbxFreigeben")
        Me.GbxFreigeben.Name = "GbxFreigeben"
        Me.GbxFreigeben.TabStop = False
        '
        'ChBx3
        '
        resources.ApplyResources(Me.ChBx3, "ChBx3")
        Me.ChBx3.Name = "ChBx3"
        Me.ChBx3.UseVisualStyleBackColor = True
        '
        'ChBx2
        '
        resources.ApplyResources(Me.ChBx2, "ChBx2")
        Me.ChBx2.Name = "ChBx2"
        Me.ChBx2.UseVisualStyleBackColor = True
        '
        'ChBx1
        '
        resources.ApplyResources(Me.ChBx1, "ChBx1")
        Me.ChBx1.Name = "ChBx1"
        Me.ChBx1.UseVisualStyleBackColor = True
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Name = "Label10"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.cynetor_logo1
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'SplitContainerEbene3
        '
        Me.SplitContainerEbene3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.SplitContainerEbene3, "SplitContainerEbene3")
        Me.SplitContainerEbene3.Name = "SplitContainerEbene3"
        '
        'SplitContainerEbene3.Panel1
        '
        Me.SplitContainerEbene3.Panel1.Controls.Add(Me.SplitContainerEbene4)
        Me.SplitContainerEbene3.Panel1.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainerEbene3.Panel2
        '
        Me.SplitContainerEbene3.Panel2.Controls.Add(Me.ToolStrip3)
        Me.SplitContainerEbene3.Panel2.Controls.Add(Me.DgvKdÜbersicht)
        '
        'SplitContainerEbene4
        '
        resources.ApplyResources(Me.SplitContainerEbene4, "SplitContainerEbene4")
        Me.SplitContainerEbene4.Name = "SplitContainerEbene4"
        '
        'SplitContainerEbene4.Panel1
        '
        Me.SplitContainerEbene4.Panel1.Controls.Add(Me.DgvGuardBook)
        '
        'SplitContainerEbene4.Panel2
        '
        Me.SplitContainerEbene4.Panel2Collapsed = True
        '
        'DgvGuardBook
        '
        Me.DgvGuardBook.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DgvGuardBook.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DgvGuardBook.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Sunken
        Me.DgvGuardBook.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DgvGuardBook, "DgvGuardBook")
        Me.DgvGuardBook.Name = "DgvGuardBook"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator11, Me.TSBtnKundenListe, Me.ToolStripSeparator10, Me.ToolStripButton1, Me.ToolStripSeparator2, Me.ToolStripButton3, Me.ToolStripSeparator1, Me.TSLNetzwerk, Me.ToolStripSeparator5, Me.TSLZeit, Me.ToolStripButton8})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        resources.ApplyResources(Me.ToolStripSeparator11, "ToolStripSeparator11")
        '
        'TSBtnKundenListe
        '
        Me.TSBtnKundenListe.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSBtnKundenListe.Image = My.Resources.Resources.user_group
        resources.ApplyResources(Me.TSBtnKundenListe, "TSBtnKundenListe")
        Me.TSBtnKundenListe.Name = "TSBtnKundenListe"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        resources.ApplyResources(Me.ToolStripSeparator10, "ToolStripSeparator10")
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.Name = "ToolStripButton1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Image = My.Resources.Resources.preferences_desktop_wallpaper
        resources.ApplyResources(Me.ToolStripButton3, "ToolStripButton3")
        Me.ToolStripButton3.Name = "ToolStripButton3"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'TSLNetzwerk
        '
        Me.TSLNetzwerk.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSLNetzwerk.Name = "TSLNetzwerk"
        resources.ApplyResources(Me.TSLNetzwerk, "TSLNetzwerk")
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'TSLZeit
        '
        Me.TSLZeit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSLZeit.Name = "TSLZeit"
        resources.ApplyResources(Me.TSLZeit, "TSLZeit")
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripButton8, "ToolStripButton8")
        Me.ToolStripButton8.Name = "ToolStripButton8"
        '
        'ToolStrip3
        '
        Me.ToolStrip3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.ToolStrip3, "ToolStrip3")
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton5})
        Me.ToolStrip3.Name = "ToolStrip3"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripButton5, "ToolStripButton5")
        Me.ToolStripButton5.Name = "ToolStripButton5"
        '
        'DgvKdÜbersicht
        '
        Me.DgvKdÜbersicht.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DgvKdÜbersicht.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DgvKdÜbersicht.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Sunken
        Me.DgvKdÜbersicht.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DgvKdÜbersicht, "DgvKdÜbersicht")
        Me.DgvKdÜbersicht.Name = "DgvKdÜbersicht"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSMIQuit})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'TSMIQuit
        '
        Me.TSMIQuit.Name = "TSMIQuit"
        resources.ApplyResources(Me.TSMIQuit, "TSMIQuit")
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 1500
        Me.ToolTip1.ReshowDelay = 100
        '
        'SplitterUnterToolstripTop
        '
        resources.ApplyResources(Me.SplitterUnterToolstripTop, "SplitterUnterToolstripTop")
        Me.SplitterUnterToolstripTop.Name = "SplitterUnterToolstripTop"
        Me.SplitterUnterToolstripTop.TabStop = False
        Me.ToolTip1.SetToolTip(Me.SplitterUnterToolstripTop, resources.GetString("SplitterUnterToolstripTop.ToolTip"))
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator12, Me.TSBWachbuch_laden, Me.ToolStripSeparator16, Me.TSBwww, Me.ToolStripSeparator4, Me.TSBDienstbeginn, Me.ToolStripSeparator14, Me.TSBNeuerEintrag, Me.TSBTelbuch, Me.ToolStripSeparator18, Me.TSBPinwand, Me.ToolStripSeparator13, Me.TSBAuftragslisteNeuLaden, Me.TSBAuftragsliste, Me.ToolStripSeparator7, Me.ToolStripButton12, Me.ToolStripSeparator6, Me.ToolStripSeparator15, Me.TSBNotizen, Me.ToolStripSeparator17, Me.TSBSondereinsatz, Me.ToolStripSeparator19, Me.TSBGoogleMaps, Me.TSBDruck, Me.ToolStripSeparator3, Me.ToolStripButton2})
        resources.ApplyResources(Me.ToolStrip2, "ToolStrip2")
        Me.ToolStrip2.Name = "ToolStrip2"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        resources.ApplyResources(Me.ToolStripSeparator12, "ToolStripSeparator12")
        '
        'TSBWachbuch_laden
        '
        Me.TSBWachbuch_laden.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSBWachbuch_laden.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.TSBWachbuch_laden, "TSBWachbuch_laden")
        Me.TSBWachbuch_laden.Name = "TSBWachbuch_laden"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        resources.ApplyResources(Me.ToolStripSeparator16, "ToolStripSeparator16")
        '
        'TSBwww
        '
        Me.TSBwww.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSBwww.Image = My.Resources.Resources.world_with_ring
        resources.ApplyResources(Me.TSBwww, "TSBwww")
        Me.TSBwww.Name = "TSBwww"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'TSBDienstbeginn
        '
        Me.TSBDienstbeginn.Image = My.Resources.Resources.time
        resources.ApplyResources(Me.TSBDienstbeginn, "TSBDienstbeginn")
        Me.TSBDienstbeginn.Name = "TSBDienstbeginn"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        resources.ApplyResources(Me.ToolStripSeparator14, "ToolStripSeparator14")
        '
        'TSBNeuerEintrag
        '
        Me.TSBNeuerEintrag.Image = My.Resources.Resources.Notiz
        resources.ApplyResources(Me.TSBNeuerEintrag, "TSBNeuerEintrag")
        Me.TSBNeuerEintrag.Name = "TSBNeuerEintrag"
        '
        'TSBTelbuch
        '
        Me.TSBTelbuch.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSBTelbuch.Image = My.Resources.Resources.user_group
        resources.ApplyResources(Me.TSBTelbuch, "TSBTelbuch")
        Me.TSBTelbuch.Name = "TSBTelbuch"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        resources.ApplyResources(Me.ToolStripSeparator18, "ToolStripSeparator18")
        '
        'TSBPinwand
        '
        Me.TSBPinwand.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSBPinwand.Image = My.Resources.Resources.MAPIF5L
        resources.ApplyResources(Me.TSBPinwand, "TSBPinwand")
        Me.TSBPinwand.Name = "TSBPinwand"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        resources.ApplyResources(Me.ToolStripSeparator13, "ToolStripSeparator13")
        '
        'TSBAuftragslisteNeuLaden
        '
        Me.TSBAuftragslisteNeuLaden.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSBAuftragslisteNeuLaden.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.TSBAuftragslisteNeuLaden, "TSBAuftragslisteNeuLaden")
        Me.TSBAuftragslisteNeuLaden.Name = "TSBAuftragslisteNeuLaden"
        '
        'TSBAuftragsliste
        '
        Me.TSBAuftragsliste.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSBAuftragsliste.Image = My.Resources.Resources.Handy
        resources.ApplyResources(Me.TSBAuftragsliste, "TSBAuftragsliste")
        Me.TSBAuftragsliste.Name = "TSBAuftragsliste"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton12.Image = My.Resources.Resources.Lupe
        resources.ApplyResources(Me.ToolStripButton12, "ToolStripButton12")
        Me.ToolStripButton12.Name = "ToolStripButton12"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        resources.ApplyResources(Me.ToolStripSeparator15, "ToolStripSeparator15")
        '
        'TSBNotizen
        '
        Me.TSBNotizen.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSBNotizen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.TSBNotizen, "TSBNotizen")
        Me.TSBNotizen.Name = "TSBNotizen"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        resources.ApplyResources(Me.ToolStripSeparator17, "ToolStripSeparator17")
        '
        'TSBSondereinsatz
        '
        Me.TSBSondereinsatz.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSBSondereinsatz.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.TSBSondereinsatz, "TSBSondereinsatz")
        Me.TSBSondereinsatz.Name = "TSBSondereinsatz"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        resources.ApplyResources(Me.ToolStripSeparator19, "ToolStripSeparator19")
        '
        'TSBGoogleMaps
        '
        Me.TSBGoogleMaps.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSBGoogleMaps.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.TSBGoogleMaps, "TSBGoogleMaps")
        Me.TSBGoogleMaps.Name = "TSBGoogleMaps"
        '
        'TSBDruck
        '
        Me.TSBDruck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBDruck.Image = My.Resources.Resources.printer_green
        resources.ApplyResources(Me.TSBDruck, "TSBDruck")
        Me.TSBDruck.Name = "TSBDruck"
        '
        'TmrUhr
        '
        Me.TmrUhr.Interval = 1000
        '
        'TmrStart3
        '
        Me.TmrStart3.Interval = 850
        '
        'TmrStart4
        '
        Me.TmrStart4.Interval = 850
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = My.Resources.Resources.heimdall
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        Me.ToolStripButton2.Name = "ToolStripButton2"
        '
        'Wachbuch
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.SplitterUnterToolstripTop)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.SplitContainerEbene1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Wachbuch"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.SplitContainerEbene1.Panel1.ResumeLayout(False)
        Me.SplitContainerEbene1.Panel1.PerformLayout()
        Me.SplitContainerEbene1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerEbene1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerEbene1.ResumeLayout(False)
        Me.GbxAuswahlKundenBezug.ResumeLayout(False)
        Me.GbxAuswahlKundenBezug.PerformLayout()
        Me.GbxKundenBezug.ResumeLayout(False)
        Me.GbxKundenBezug.PerformLayout()
        CType(Me.DgvSonderzutritt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvKundenBezug, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvKundenKontakt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerEbene2.Panel1.ResumeLayout(False)
        Me.SplitContainerEbene2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerEbene2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerEbene2.ResumeLayout(False)
        Me.GbxFreigeben.ResumeLayout(False)
        Me.GbxFreigeben.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerEbene3.Panel1.ResumeLayout(False)
        Me.SplitContainerEbene3.Panel1.PerformLayout()
        Me.SplitContainerEbene3.Panel2.ResumeLayout(False)
        Me.SplitContainerEbene3.Panel2.PerformLayout()
        CType(Me.SplitContainerEbene3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerEbene3.ResumeLayout(False)
        Me.SplitContainerEbene4.Panel1.ResumeLayout(False)
        CType(Me.SplitContainerEbene4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerEbene4.ResumeLayout(False)
        CType(Me.DgvGuardBook, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        CType(Me.DgvKdÜbersicht, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
