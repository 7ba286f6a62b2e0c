Partial Class FormAdmin
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAdmin))
        Me.BtnToDoSpeichern.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnToDoSpeichern.Image = CType(resources.GetObject("BtnToDoSpeichern.Image"), System.Drawing.Image)
        Me.BtnToDoSpeichern.Location = New System.Drawing.Point(293, 51)
        Me.BtnToDoSpeichern.Name = "BtnToDoSpeichern"
        Me.BtnToDoSpeichern.Size = New System.Drawing.Size(37, 37)
        Me.BtnToDoSpeichern.TabIndex = 9
        Me.BtnToDoSpeichern.TabStop = False
        Me.ToolTip1.SetToolTip(Me.BtnToDoSpeichern, "Speichern")
        Me.BtnToDoSpeichern.UseVisualStyleBackColor = True
        '
        'RdbtnTäglich
        '
        Me.RdbtnTäglich.AutoSize = True
        Me.RdbtnTäglich.Location = New System.Drawing.Point(17, 68)
        Me.RdbtnTäglich.Name = "RdbtnTäglich"
        Me.RdbtnTäglich.Size = New System.Drawing.Size(56, 17)
        Me.RdbtnTäglich.TabIndex = 5
        Me.RdbtnTäglich.TabStop = True
        Me.RdbtnTäglich.Text = "täglich"
        Me.RdbtnTäglich.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(294, 35)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(24, 13)
        Me.Label32.TabIndex = 4
        Me.Label32.Text = "Uhr"
        '
        'DtpTime
        '
        Me.DtpTime.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtpTime.Checked = False
        Me.DtpTime.CustomFormat = ""
        Me.DtpTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.DtpTime.Location = New System.Drawing.Point(214, 29)
        Me.DtpTime.Name = "DtpTime"
        Me.DtpTime.ShowCheckBox = True
        Me.DtpTime.Size = New System.Drawing.Size(74, 20)
        Me.DtpTime.TabIndex = 3
        Me.DtpTime.Value = New Date(2013, 12, 10, 0, 0, 0, 0)
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(184, 33)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(24, 13)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "um "
        '
        'DtpDate
        '
        Me.DtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DtpDate.Location = New System.Drawing.Point(103, 29)
        Me.DtpDate.MinDate = New Date(2014, 3, 4, 0, 0, 0, 0)
        Me.DtpDate.Name = "DtpDate"
        Me.DtpDate.Size = New System.Drawing.Size(75, 20)
        Me.DtpDate.TabIndex = 1
        Me.DtpDate.Value = New Date(2014, 3, 4, 0, 0, 0, 0)
        '
        'RdbtnEinmalig
        '
        Me.RdbtnEinmalig.AutoSize = True
        Me.RdbtnEinmalig.Location = New System.Drawing.Point(17, 29)
        Me.RdbtnEinmalig.Name = "RdbtnEinmalig"
        Me.RdbtnEinmalig.Size = New System.Drawing.Size(80, 17)
        Me.RdbtnEinmalig.TabIndex = 0
        Me.RdbtnEinmalig.TabStop = True
        Me.RdbtnEinmalig.Text = "einmalig am"
        Me.RdbtnEinmalig.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.hostTbxTextSuche)
        Me.GroupBox10.Controls.Add(Me.hostTbxText)
        Me.GroupBox10.Controls.Add(Me.GroupBox15)
        Me.GroupBox10.Controls.Add(Me.DgvTextbausteine)
        Me.GroupBox10.Controls.Add(Me.Label65)
        Me.GroupBox10.Controls.Add(Me.RadioButton2)
        Me.GroupBox10.Controls.Add(Me.RadioButton1)
        Me.GroupBox10.Controls.Add(Me.Button13)
        Me.GroupBox10.Controls.Add(Me.BtnNeuerTextbaustein)
        Me.GroupBox10.Controls.Add(Me.Label29)
        Me.GroupBox10.Controls.Add(Me.BtnTextbausteinSpeichern)
        Me.GroupBox10.Controls.Add(Me.Label27)
        Me.GroupBox10.Controls.Add(Me.Label28)
        Me.GroupBox10.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(375, 515)
        Me.GroupBox10.TabIndex = 4
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Textbausteine"
        '
        'hostTbxTextSuche
        '
        Me.hostTbxTextSuche.Location = New System.Drawing.Point(17, 326)
        Me.hostTbxTextSuche.Name = "hostTbxTextSuche"
        Me.hostTbxTextSuche.Size = New System.Drawing.Size(343, 27)
        Me.hostTbxTextSuche.TabIndex = 35
        Me.hostTbxTextSuche.Text = "ElementHost1"
        Me.hostTbxTextSuche.Visible = False
        Me.hostTbxTextSuche.Child = Nothing
        '
        'hostTbxText
        '
        Me.hostTbxText.Location = New System.Drawing.Point(17, 371)
        Me.hostTbxText.Name = "hostTbxText"
        Me.hostTbxText.Size = New System.Drawing.Size(343, 86)
        Me.hostTbxText.TabIndex = 34
        Me.hostTbxText.Text = "ElementHost1"
        Me.hostTbxText.Child = Nothing
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.RdbtnSE)
        Me.GroupBox15.Controls.Add(Me.RdbtnWachdienst)
        Me.GroupBox15.Location = New System.Drawing.Point(79, 13)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(196, 29)
        Me.GroupBox15.TabIndex = 33
        Me.GroupBox15.TabStop = False
        '
        'RdbtnSE
        '
        Me.RdbtnSE.AutoSize = True
        Me.RdbtnSE.Location = New System.Drawing.Point(94, 10)
        Me.RdbtnSE.Name = "RdbtnSE"
        Me.RdbtnSE.Size = New System.Drawing.Size(92, 17)
        Me.RdbtnSE.TabIndex = 1
        Me.RdbtnSE.Text = "Sondereinsatz"
        Me.RdbtnSE.UseVisualStyleBackColor = True
        '
        'RdbtnWachdienst
        '
        Me.RdbtnWachdienst.AutoSize = True
        Me.RdbtnWachdienst.Checked = True
        Me.RdbtnWachdienst.Location = New System.Drawing.Point(6, 10)
        Me.RdbtnWachdienst.Name = "RdbtnWachdienst"
        Me.RdbtnWachdienst.Size = New System.Drawing.Size(82, 17)
        Me.RdbtnWachdienst.TabIndex = 0
        Me.RdbtnWachdienst.TabStop = True
        Me.RdbtnWachdienst.Text = "Wachdienst"
        Me.RdbtnWachdienst.UseVisualStyleBackColor = True
        '
        'DgvTextbausteine
        '
        Me.DgvTextbausteine.BackgroundColor = System.Drawing.Color.Silver
        Me.DgvTextbausteine.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvTextbausteine.Location = New System.Drawing.Point(17, 45)
        Me.DgvTextbausteine.Name = "DgvTextbausteine"
        Me.DgvTextbausteine.Size = New System.Drawing.Size(343, 191)
        Me.DgvTextbausteine.TabIndex = 32
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(14, 279)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(61, 13)
        Me.Label65.TabIndex = 31
        Me.Label65.Text = "Anlegen für"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(220, 277)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(92, 17)
        Me.RadioButton2.TabIndex = 30
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Sondereinsatz"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(106, 277)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(106, 17)
        Me.RadioButton1.TabIndex = 29
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Wachdienst oder"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.BackgroundImage = My.Resources.Resources.delete
        Me.Button13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button13.Location = New System.Drawing.Point(337, 19)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(23, 23)
        Me.Button13.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.Button13, "Das ausgewählte Element wird gelöscht!")
        Me.Button13.UseVisualStyleBackColor = True
        '
        'BtnNeuerTextbaustein
        '
        Me.BtnNeuerTextbaustein.Location = New System.Drawing.Point(17, 248)
        Me.BtnNeuerTextbaustein.Name = "BtnNeuerTextbaustein"
        Me.BtnNeuerTextbaustein.Size = New System.Drawing.Size(164, 23)
        Me.BtnNeuerTextbaustein.TabIndex = 8
        Me.BtnNeuerTextbaustein.TabStop = False
        Me.BtnNeuerTextbaustein.Text = "Neuer Textbaustein"
        Me.BtnNeuerTextbaustein.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(14, 24)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(46, 13)
        Me.Label29.TabIndex = 7
        Me.Label29.Text = "Bestand"
        '
        'BtnTextbausteinSpeichern
        '
        Me.BtnTextbausteinSpeichern.Image = My.Resources.Resources.SaveIco
        Me.BtnTextbausteinSpeichern.Location = New System.Drawing.Point(320, 463)
        Me.BtnTextbausteinSpeichern.Name = "BtnTextbausteinSpeichern"
        Me.BtnTextbausteinSpeichern.Size = New System.Drawing.Size(40, 40)
        Me.BtnTextbausteinSpeichern.TabIndex = 3
        Me.BtnTextbausteinSpeichern.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnTextbausteinSpeichern, "Speichern/Ändern")
        Me.BtnTextbausteinSpeichern.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(14, 355)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(28, 13)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Text"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(14, 310)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(98, 13)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "Name (Suchbegriff)"
        '
        'TabEingabehilfenII
        '
        Me.TabEingabehilfenII.BackColor = System.Drawing.Color.Silver
        Me.TabEingabehilfenII.Controls.Add(Me.GroupBox25)
        Me.TabEingabehilfenII.Controls.Add(Me.GroupBox24)
        Me.TabEingabehilfenII.Controls.Add(Me.GroupBox23)
        Me.TabEingabehilfenII.Controls.Add(Me.GroupBox22)
        Me.TabEingabehilfenII.Location = New System.Drawing.Point(4, 25)
        Me.TabEingabehilfenII.Name = "TabEingabehilfenII"
        Me.TabEingabehilfenII.Size = New System.Drawing.Size(1321, 582)
        Me.TabEingabehilfenII.TabIndex = 19
        Me.TabEingabehilfenII.Text = "Eingabehilfen Lieferanten"
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.BtnMatLöschen)
        Me.GroupBox25.Controls.Add(Me.DgvMat)
        Me.GroupBox25.Controls.Add(Me.BtnMatNeu)
        Me.GroupBox25.Controls.Add(Me.BtnMatSave)
        Me.GroupBox25.Controls.Add(Me.TbxMat)
        Me.GroupBox25.Controls.Add(Me.Label74)
        Me.GroupBox25.Location = New System.Drawing.Point(854, 3)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(276, 576)
        Me.GroupBox25.TabIndex = 8
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Verwaltung Fahrzeugart"
        '
        'BtnMatLöschen
        '
        Me.BtnMatLöschen.BackgroundImage = My.Resources.Resources.delete
        Me.BtnMatLöschen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnMatLöschen.Location = New System.Drawing.Point(247, 232)
        Me.BtnMatLöschen.Name = "BtnMatLöschen"
        Me.BtnMatLöschen.Size = New System.Drawing.Size(23, 23)
        Me.BtnMatLöschen.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.BtnMatLöschen, "Das ausgewählte Element wird gelöscht!")
        Me.BtnMatLöschen.UseVisualStyleBackColor = True
        Me.BtnMatLöschen.Visible = False
        '
        'DgvMat
        '
        Me.DgvMat.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvMat.Location = New System.Drawing.Point(8, 19)
        Me.DgvMat.Name = "DgvMat"
        Me.DgvMat.Size = New System.Drawing.Size(262, 212)
        Me.DgvMat.TabIndex = 14
        '
        'BtnMatNeu
        '
        Me.BtnMatNeu.Location = New System.Drawing.Point(56, 284)
        Me.BtnMatNeu.Name = "BtnMatNeu"
        Me.BtnMatNeu.Size = New System.Drawing.Size(164, 23)
        Me.BtnMatNeu.TabIndex = 13
        Me.BtnMatNeu.TabStop = False
        Me.BtnMatNeu.Text = "Neues Element"
        Me.BtnMatNeu.UseVisualStyleBackColor = True
        '
        'BtnMatSave
        '
        Me.BtnMatSave.Enabled = False
        Me.BtnMatSave.Image = My.Resources.Resources.SaveIco
        Me.BtnMatSave.Location = New System.Drawing.Point(118, 453)
        Me.BtnMatSave.Name = "BtnMatSave"
        Me.BtnMatSave.Size = New System.Drawing.Size(41, 41)
        Me.BtnMatSave.TabIndex = 12
        Me.BtnMatSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnMatSave, "Speichern/Ändern")
        Me.BtnMatSave.UseVisualStyleBackColor = True
        Me.BtnMatSave.Visible = False
        '
        'TbxMat
        '
        Me.TbxMat.Location = New System.Drawing.Point(56, 348)
        Me.TbxMat.Name = "TbxMat"
        Me.TbxMat.Size = New System.Drawing.Size(162, 20)
        Me.TbxMat.TabIndex = 10
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(53, 333)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(44, 13)
        Me.Label74.TabIndex = 11
        Me.Label74.Text = "Material"
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.BtnMA_FALöschen)
        Me.GroupBox24.Controls.Add(Me.DgvMA_FA)
        Me.GroupBox24.Controls.Add(Me.BtnMA_FANeu)
        Me.GroupBox24.Controls.Add(Me.BtnMA_FASave)
        Me.GroupBox24.Controls.Add(Me.TbxMA_FA)
        Me.GroupBox24.Controls.Add(Me.Label71)
        Me.GroupBox24.Location = New System.Drawing.Point(572, 3)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(276, 576)
        Me.GroupBox24.TabIndex = 7
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Verwaltung der Mitarbeiter"
        '
        'BtnMA_FALöschen
        '
        Me.BtnMA_FALöschen.BackgroundImage = My.Resources.Resources.delete
        Me.BtnMA_FALöschen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnMA_FALöschen.Location = New System.Drawing.Point(247, 232)
        Me.BtnMA_FALöschen.Name = "BtnMA_FALöschen"
        Me.BtnMA_FALöschen.Size = New System.Drawing.Size(23, 23)
        Me.BtnMA_FALöschen.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.BtnMA_FALöschen, "Das ausgewählte Element wird gelöscht!")
        Me.BtnMA_FALöschen.UseVisualStyleBackColor = True
        Me.BtnMA_FALöschen.Visible = False
        '
        'DgvMA_FA
        '
        Me.DgvMA_FA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvMA_FA.Location = New System.Drawing.Point(8, 19)
        Me.DgvMA_FA.Name = "DgvMA_FA"
        Me.DgvMA_FA.Size = New System.Drawing.Size(262, 212)
        Me.DgvMA_FA.TabIndex = 14
        '
        'BtnMA_FANeu
        '
        Me.BtnMA_FANeu.Location = New System.Drawing.Point(56, 284)
        Me.BtnMA_FANeu.Name = "BtnMA_FANeu"
        Me.BtnMA_FANeu.Size = New System.Drawing.Size(164, 23)
        Me.BtnMA_FANeu.TabIndex = 13
        Me.BtnMA_FANeu.TabStop = False
        Me.BtnMA_FANeu.Text = "Neuer Mitarbeiter"
        Me.BtnMA_FANeu.UseVisualStyleBackColor = True
        '
        'BtnMA_FASave
        '
        Me.BtnMA_FASave.Enabled = False
        Me.BtnMA_FASave.Image = My.Resources.Resources.SaveIco
        Me.BtnMA_FASave.Location = New System.Drawing.Point(118, 453)
        Me.BtnMA_FASave.Name = "BtnMA_FASave"
        Me.BtnMA_FASave.Size = New System.Drawing.Size(41, 41)
        Me.BtnMA_FASave.TabIndex = 12
        Me.BtnMA_FASave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnMA_FASave, "Speichern/Ändern")
        Me.BtnMA_FASave.UseVisualStyleBackColor = True
        Me.BtnMA_FASave.Visible = False
        '
        'TbxMA_FA
        '
        Me.TbxMA_FA.Location = New System.Drawing.Point(56, 348)
        Me.TbxMA_FA.Name = "TbxMA_FA"
        Me.TbxMA_FA.Size = New System.Drawing.Size(162, 20)
        Me.TbxMA_FA.TabIndex = 10
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(53, 333)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(56, 13)
        Me.Label71.TabIndex = 11
        Me.Label71.Text = "Mitarbeiter"
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.BtnFirmaLöschen)
        Me.GroupBox23.Controls.Add(Me.DgvFirma)
        Me.GroupBox23.Controls.Add(Me.BtnFirmaNeu)
        Me.GroupBox23.Controls.Add(Me.BtnFirmaSave)
        Me.GroupBox23.Controls.Add(Me.TbxFirma)
        Me.GroupBox23.Controls.Add(Me.Label73)
        Me.GroupBox23.Location = New System.Drawing.Point(290, 3)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(276, 576)
        Me.GroupBox23.TabIndex = 6
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "Verwaltung der Firmen"
        '
        'BtnFirmaLöschen
        '
        Me.BtnFirmaLöschen.BackgroundImage = My.Resources.Resources.delete
        Me.BtnFirmaLöschen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnFirmaLöschen.Location = New System.Drawing.Point(247, 232)
        Me.BtnFirmaLöschen.Name = "BtnFirmaLöschen"
        Me.BtnFirmaLöschen.Size = New System.Drawing.Size(23, 23)
        Me.BtnFirmaLöschen.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.BtnFirmaLöschen, "Das ausgewählte Element wird gelöscht!")
        Me.BtnFirmaLöschen.UseVisualStyleBackColor = True
        Me.BtnFirmaLöschen.Visible = False
        '
        'DgvFirma
        '
        Me.DgvFirma.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvFirma.Location = New System.Drawing.Point(8, 19)
        Me.DgvFirma.Name = "DgvFirma"
        Me.DgvFirma.Size = New System.Drawing.Size(262, 212)
        Me.DgvFirma.TabIndex = 14
        '
        'BtnFirmaNeu
        '
        Me.BtnFirmaNeu.Location = New System.Drawing.Point(56, 284)
        Me.BtnFirmaNeu.Name = "BtnFirmaNeu"
        Me.BtnFirmaNeu.Size = New System.Drawing.Size(164, 23)
        Me.BtnFirmaNeu.TabIndex = 13
        Me.BtnFirmaNeu.TabStop = False
        Me.BtnFirmaNeu.Text = "Neue Firma"
        Me.BtnFirmaNeu.UseVisualStyleBackColor = True
        '
        'BtnFirmaSave
        '
        Me.BtnFirmaSave.Enabled = False
        Me.BtnFirmaSave.Image = My.Resources.Resources.SaveIco
        Me.BtnFirmaSave.Location = New System.Drawing.Point(118, 453)
        Me.BtnFirmaSave.Name = "BtnFirmaSave"
        Me.BtnFirmaSave.Size = New System.Drawing.Size(41, 41)
        Me.BtnFirmaSave.TabIndex = 12
        Me.BtnFirmaSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnFirmaSave, "Speichern/Ändern")
        Me.BtnFirmaSave.UseVisualStyleBackColor = True
        Me.BtnFirmaSave.Visible = False
        '
        'TbxFirma
        '
        Me.TbxFirma.Location = New System.Drawing.Point(56, 348)
        Me.TbxFirma.Name = "TbxFirma"
        Me.TbxFirma.Size = New System.Drawing.Size(162, 20)
        Me.TbxFirma.TabIndex = 10
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(53, 333)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(32, 13)
        Me.Label73.TabIndex = 11
        Me.Label73.Text = "Firma"
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.BtnKennzLöschen)
        Me.GroupBox22.Controls.Add(Me.DgvKennzeichen)
        Me.GroupBox22.Controls.Add(Me.BtnKennzNeu)
        Me.GroupBox22.Controls.Add(Me.BtnKennzSave)
        Me.GroupBox22.Controls.Add(Me.TbxKennz)
        Me.GroupBox22.Controls.Add(Me.Label72)
        Me.GroupBox22.Location = New System.Drawing.Point(8, 3)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(276, 576)
        Me.GroupBox22.TabIndex = 5
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Verwaltung der Kennzeichen"
        '
        'BtnKennzLöschen
        '
        Me.BtnKennzLöschen.BackgroundImage = My.Resources.Resources.delete
        Me.BtnKennzLöschen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnKennzLöschen.Location = New System.Drawing.Point(247, 232)
        Me.BtnKennzLöschen.Name = "BtnKennzLöschen"
        Me.BtnKennzLöschen.Size = New System.Drawing.Size(23, 23)
        Me.BtnKennzLöschen.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.BtnKennzLöschen, "Das ausgewählte Element wird gelöscht!")
        Me.BtnKennzLöschen.UseVisualStyleBackColor = True
        Me.BtnKennzLöschen.Visible = False
        '
        'DgvKennzeichen
        '
        Me.DgvKennzeichen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvKennzeichen.Location = New System.Drawing.Point(8, 19)
        Me.DgvKennzeichen.Name = "DgvKennzeichen"
        Me.DgvKennzeichen.Size = New System.Drawing.Size(262, 212)
        Me.DgvKennzeichen.TabIndex = 14
        '
        'BtnKennzNeu
        '
        Me.BtnKennzNeu.Location = New System.Drawing.Point(56, 284)
        Me.BtnKennzNeu.Name = "BtnKennzNeu"
        Me.BtnKennzNeu.Size = New System.Drawing.Size(164, 23)
        Me.BtnKennzNeu.TabIndex = 13
        Me.BtnKennzNeu.TabStop = False
        Me.BtnKennzNeu.Text = "Neues Kennzeichen"
        Me.BtnKennzNeu.UseVisualStyleBackColor = True
        '
        'BtnKennzSave
        '
        Me.BtnKennzSave.Enabled = False
        Me.BtnKennzSave.Image = My.Resources.Resources.SaveIco
        Me.BtnKennzSave.Location = New System.Drawing.Point(118, 453)
        Me.BtnKennzSave.Name = "BtnKennzSave"
        Me.BtnKennzSave.Size = New System.Drawing.Size(41, 41)
        Me.BtnKennzSave.TabIndex = 12
        Me.BtnKennzSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnKennzSave, "Speichern/Ändern")
        Me.BtnKennzSave.UseVisualStyleBackColor = True
        Me.BtnKennzSave.Visible = False
        '
        'TbxKennz
        '
        Me.TbxKennz.Location = New System.Drawing.Point(56, 348)
        Me.TbxKennz.Name = "TbxKennz"
        Me.TbxKennz.Size = New System.Drawing.Size(162, 20)
        Me.TbxKennz.TabIndex = 10
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(53, 333)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(69, 13)
        Me.Label72.TabIndex = 11
        Me.Label72.Text = "Kennzeichen"
        '
        'MStrp
        '
        Me.MStrp.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MStrp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SchliessenTSMI, Me.ProgramminfoTSMI, Me.DBConnTSMI, Me.EntwicklerTSMI, Me.TSMIBackup, Me.DatenimportTSMI, Me.DatensätzeAuslagernToolStripMenuItem, Me.DatenbetrachterToolStripMenuItem})
        Me.MStrp.Location = New System.Drawing.Point(0, 0)
        Me.MStrp.Name = "MStrp"
        Me.MStrp.Size = New System.Drawing.Size(1329, 24)
        Me.MStrp.TabIndex = 4
        Me.MStrp.Text = "MenuStrip1"
        '
        'SchliessenTSMI
        '
        Me.SchliessenTSMI.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SchliessenTSMI.Image = CType(resources.GetObject("SchliessenTSMI.Image"), System.Drawing.Image)
        Me.SchliessenTSMI.Name = "SchliessenTSMI"
        Me.SchliessenTSMI.Size = New System.Drawing.Size(104, 20)
        Me.SchliessenTSMI.Text = "&Schliessen"
        '
        'ProgramminfoTSMI
        '
        Me.ProgramminfoTSMI.Image = My.Resources.Resources.MSGBOX04
        Me.ProgramminfoTSMI.Name = "ProgramminfoTSMI"
        Me.ProgramminfoTSMI.Size = New System.Drawing.Size(113, 20)
        Me.ProgramminfoTSMI.Text = "&Programminfo"
        '
        'DBConnTSMI
        '
        Me.DBConnTSMI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ÄndernToolStripMenuItem})
        Me.DBConnTSMI.Image = My.Resources.Resources.Stecker
        Me.DBConnTSMI.Name = "DBConnTSMI"
        Me.DBConnTSMI.Size = New System.Drawing.Size(125, 20)
        Me.DBConnTSMI.Text = "&DB-Verbindung..."
        '
        'ÄndernToolStripMenuItem
        '
        Me.ÄndernToolStripMenuItem.Name = "ÄndernToolStripMenuItem"
        Me.ÄndernToolStripMenuItem.Size = New System.Drawing.Size(111, 22)
        Me.ÄndernToolStripMenuItem.Text = "&ändern"
        '
        'EntwicklerTSMI
        '
        Me.EntwicklerTSMI.Name = "EntwicklerTSMI"
        Me.EntwicklerTSMI.Size = New System.Drawing.Size(73, 20)
        Me.EntwicklerTSMI.Text = "&Entwickler"
        '
        'TSMIBackup
        '
        Me.TSMIBackup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManuellToolStripMenuItem, Me.PlanungToolStripMenuItem})
        Me.TSMIBackup.Name = "TSMIBackup"
        Me.TSMIBackup.Size = New System.Drawing.Size(102, 20)
        Me.TSMIBackup.Text = "Daten&sicherung"
        '
        'ManuellToolStripMenuItem
        '
        Me.ManuellToolStripMenuItem.Name = "ManuellToolStripMenuItem"
        Me.ManuellToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ManuellToolStripMenuItem.Text = "&Manuell (jetzt)"
        '
        'PlanungToolStripMenuItem
        '
        Me.PlanungToolStripMenuItem.Name = "PlanungToolStripMenuItem"
        Me.PlanungToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.PlanungToolStripMenuItem.Text = "&Planung..."
        '
        'DatenimportTSMI
        '
        Me.DatenimportTSMI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VerbindungHerstellenToolStripMenuItem, Me.DatenimportToolStripMenuItem1})
        Me.DatenimportTSMI.Name = "DatenimportTSMI"
        Me.DatenimportTSMI.Size = New System.Drawing.Size(86, 20)
        Me.DatenimportTSMI.Text = "Daten&import"
        Me.DatenimportTSMI.Visible = False
        '
        'VerbindungHerstellenToolStripMenuItem
        '
        Me.VerbindungHerstellenToolStripMenuItem.Name = "VerbindungHerstellenToolStripMenuItem"
        Me.VerbindungHerstellenToolStripMenuItem.Size = New System.Drawing.Size(198, 22)
        Me.VerbindungHerstellenToolStripMenuItem.Text = "Verbindung herstellen..."
        '
        'DatenimportToolStripMenuItem1
        '
        Me.DatenimportToolStripMenuItem1.Enabled = False
        Me.DatenimportToolStripMenuItem1.Name = "DatenimportToolStripMenuItem1"
        Me.DatenimportToolStripMenuItem1.Size = New System.Drawing.Size(198, 22)
        Me.DatenimportToolStripMenuItem1.Text = "Datenimport starten..."
        '
        'DatensätzeAuslagernToolStripMenuItem
        '
        Me.DatensätzeAuslagernToolStripMenuItem.Name = "DatensätzeAuslagernToolStripMenuItem"
        Me.DatensätzeAuslagernToolStripMenuItem.Size = New System.Drawing.Size(135, 20)
        Me.DatensätzeAuslagernToolStripMenuItem.Text = "Datensätze &auslagern?"
        '
        'DatenbetrachterToolStripMenuItem
        '
        Me.DatenbetrachterToolStripMenuItem.Image = My.Resources.Resources.ICON
        Me.DatenbetrachterToolStripMenuItem.Name = "DatenbetrachterToolStripMenuItem"
        Me.DatenbetrachterToolStripMenuItem.Size = New System.Drawing.Size(131, 20)
        Me.DatenbetrachterToolStripMenuItem.Text = "Daten&auslagerung"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(118, 27)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(110, 57)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 6
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.cynetor_logo
        Me.PictureBox1.Location = New System.Drawing.Point(12, 27)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(89, 57)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'ToolTip2
        '
        Me.ToolTip2.Active = False
        Me.ToolTip2.AutomaticDelay = 10
        Me.ToolTip2.BackColor = System.Drawing.Color.Lavender
        Me.ToolTip2.ShowAlways = True
        '
        'FormAdmin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1329, 701)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.MStrp)
        Me.Controls.Add(Me.TabControl)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1265, 687)
        Me.Name = "FormAdmin"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.[Show]
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Administration"
        Me.TabControl.ResumeLayout(False)
        Me.TabRechte.ResumeLayout(False)
        Me.GbxKennwörter.ResumeLayout(False)
        Me.GbxKennwörter.PerformLayout()
        Me.Gbx1.ResumeLayout(False)
        Me.Gbx1.PerformLayout()
        Me.GbxNutzerrechte.ResumeLayout(False)
        Me.GbxNutzerrechte.PerformLayout()
        Me.GbxKennwortÄnderung.ResumeLayout(False)
        Me.GbxKennwortÄnderung.PerformLayout()
        Me.GbxRechte.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GbxNeuerNutzer.ResumeLayout(False)
        Me.GbxNeuerNutzer.PerformLayout()
        Me.TabEinstellungen.ResumeLayout(False)
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GbxInternetzugriff.ResumeLayout(False)
        Me.GbxInternetzugriff.PerformLayout()
        Me.GbxSuchziel.ResumeLayout(False)
        Me.GbxSuchziel.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GbxSprachausgabe.ResumeLayout(False)
        Me.GbxSprachausgabe.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabTelefon.ResumeLayout(False)
        Me.TabTelefon.PerformLayout()
        CType(Me.DgvTel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabMA.ResumeLayout(False)
        Me.TabMA.PerformLayout()
        CType(Me.DgvMA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.TabKunden.ResumeLayout(False)
        Me.Gbx4.ResumeLayout(False)
        Me.Gbx4.PerformLayout()
        Me.Gbx2.ResumeLayout(False)
        Me.Gbx2.PerformLayout()
        Me.Gbx5.ResumeLayout(False)
        Me.Gbx7.ResumeLayout(False)
        Me.Gbx7.PerformLayout()
        CType(Me.DgvMassnahmen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Gbx6.ResumeLayout(False)
        Me.Gbx3.ResumeLayout(False)
        Me.Gbx3.PerformLayout()
        Me.GbxKunden.ResumeLayout(False)
        Me.GbxKunden.PerformLayout()
        CType(Me.DgvKdStammdaten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabKundenKto.ResumeLayout(False)
        Me.TabKundenKto.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.SplitCtKundenKto.Panel1.ResumeLayout(False)
        Me.SplitCtKundenKto.Panel2.ResumeLayout(False)
        CType(Me.SplitCtKundenKto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitCtKundenKto.ResumeLayout(False)
        CType(Me.DgvKundenLinks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvKundenRechts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabEingabehilfenI.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        CType(Me.DgvStatusmeldungen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.DgvTage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GbxWochentage.ResumeLayout(False)
        Me.GbxWochentage.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        CType(Me.DgvTextbausteine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabEingabehilfenII.ResumeLayout(False)
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        CType(Me.DgvMat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        CType(Me.DgvMA_FA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        CType(Me.DgvFirma, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        CType(Me.DgvKennzeichen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MStrp.ResumeLayout(False)
        Me.MStrp.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
