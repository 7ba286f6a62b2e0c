Partial Class FormAdmin
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(FormAdmin))
        '
        'TxtAdmittancePw
        '
        Me.TxtAdmittancePw.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAdmittancePw.Location = New System.Drawing.Point(66, 109)
        Me.TxtAdmittancePw.MaxLength = 40
        Me.TxtAdmittancePw.Name = "TxtAdmittancePw"
        Me.TxtAdmittancePw.Size = New System.Drawing.Size(127, 21)
        Me.TxtAdmittancePw.TabIndex = 52
        '
        'TxtAdmittanceVorname
        '
        Me.TxtAdmittanceVorname.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAdmittanceVorname.Location = New System.Drawing.Point(66, 82)
        Me.TxtAdmittanceVorname.MaxLength = 80
        Me.TxtAdmittanceVorname.Name = "TxtAdmittanceVorname"
        Me.TxtAdmittanceVorname.Size = New System.Drawing.Size(127, 21)
        Me.TxtAdmittanceVorname.TabIndex = 51
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(8, 112)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(52, 13)
        Me.Label62.TabIndex = 53
        Me.Label62.Text = "Kennwort"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(8, 85)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(49, 13)
        Me.Label68.TabIndex = 50
        Me.Label68.Text = "Vorname"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(8, 56)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(35, 13)
        Me.Label69.TabIndex = 49
        Me.Label69.Text = "Name"
        '
        'Gbx2
        '
        Me.Gbx2.Controls.Add(Me.BtnSaveZusatzEmail)
        Me.Gbx2.Controls.Add(Me.TbxCustBasisZusatzemails)
        Me.Gbx2.Controls.Add(Me.Label64)
        Me.Gbx2.Controls.Add(Me.Label63)
        Me.Gbx2.Controls.Add(Me.BtngbxDel2)
        Me.Gbx2.Controls.Add(Me.LbxEmail)
        Me.Gbx2.Enabled = False
        Me.Gbx2.Location = New System.Drawing.Point(1050, 6)
        Me.Gbx2.Name = "Gbx2"
        Me.Gbx2.Size = New System.Drawing.Size(264, 274)
        Me.Gbx2.TabIndex = 6
        Me.Gbx2.TabStop = False
        Me.Gbx2.Text = "Zusätzliche Rapport-Email-Adressen (optional)"
        '
        'BtnSaveZusatzEmail
        '
        Me.BtnSaveZusatzEmail.BackgroundImage = My.Resources.Resources.SaveIco
        Me.BtnSaveZusatzEmail.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnSaveZusatzEmail.Location = New System.Drawing.Point(221, 28)
        Me.BtnSaveZusatzEmail.Name = "BtnSaveZusatzEmail"
        Me.BtnSaveZusatzEmail.Size = New System.Drawing.Size(37, 37)
        Me.BtnSaveZusatzEmail.TabIndex = 102
        Me.BtnSaveZusatzEmail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnSaveZusatzEmail, "Speichern")
        Me.BtnSaveZusatzEmail.UseVisualStyleBackColor = True
        Me.BtnSaveZusatzEmail.Visible = False
        '
        'TbxCustBasisZusatzemails
        '
        Me.TbxCustBasisZusatzemails.Location = New System.Drawing.Point(6, 44)
        Me.TbxCustBasisZusatzemails.Name = "TbxCustBasisZusatzemails"
        Me.TbxCustBasisZusatzemails.Size = New System.Drawing.Size(213, 20)
        Me.TbxCustBasisZusatzemails.TabIndex = 100
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(7, 28)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(102, 13)
        Me.Label64.TabIndex = 101
        Me.Label64.Text = "Neue Email-Adresse"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(3, 71)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(235, 13)
        Me.Label63.TabIndex = 99
        Me.Label63.Text = "Rapport-Adressaten (entfernen durch Anklicken)"
        '
        'BtngbxDel2
        '
        Me.BtngbxDel2.BackgroundImage = My.Resources.Resources.delete
        Me.BtngbxDel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtngbxDel2.Location = New System.Drawing.Point(234, 237)
        Me.BtngbxDel2.Name = "BtngbxDel2"
        Me.BtngbxDel2.Size = New System.Drawing.Size(23, 23)
        Me.BtngbxDel2.TabIndex = 94
        Me.ToolTip1.SetToolTip(Me.BtngbxDel2, "Eingaben löschen!")
        Me.BtngbxDel2.UseVisualStyleBackColor = True
        Me.BtngbxDel2.Visible = False
        '
        'LbxEmail
        '
        Me.LbxEmail.BackColor = System.Drawing.Color.Silver
        Me.LbxEmail.FormattingEnabled = True
        Me.LbxEmail.Location = New System.Drawing.Point(6, 87)
        Me.LbxEmail.Name = "LbxEmail"
        Me.LbxEmail.Size = New System.Drawing.Size(223, 173)
        Me.LbxEmail.TabIndex = 52
        '
        'Gbx5
        '
        Me.Gbx5.Controls.Add(Me.hostTbxObjInfos)
        Me.Gbx5.Controls.Add(Me.BtngbxSave4)
        Me.Gbx5.Controls.Add(Me.BtngbxDel5)
        Me.Gbx5.Controls.Add(Me.LbxObjInfos)
        Me.Gbx5.Controls.Add(Me.BtnbxObjInfosNeu)
        Me.Gbx5.Enabled = False
        Me.Gbx5.Location = New System.Drawing.Point(642, 299)
        Me.Gbx5.Name = "Gbx5"
        Me.Gbx5.Size = New System.Drawing.Size(207, 269)
        Me.Gbx5.TabIndex = 5
        Me.Gbx5.TabStop = False
        Me.Gbx5.Text = "Objekt - Informationen"
        '
        'hostTbxObjInfos
        '
        Me.hostTbxObjInfos.Location = New System.Drawing.Point(6, 58)
        Me.hostTbxObjInfos.Name = "hostTbxObjInfos"
        Me.hostTbxObjInfos.Size = New System.Drawing.Size(159, 73)
        Me.hostTbxObjInfos.TabIndex = 54
        Me.hostTbxObjInfos.Text = "ElementHost1"
        Me.hostTbxObjInfos.Child = Nothing
        '
        'BtngbxSave4
        '
        Me.BtngbxSave4.BackgroundImage = My.Resources.Resources.SaveIco
        Me.BtngbxSave4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtngbxSave4.Location = New System.Drawing.Point(166, 94)
        Me.BtngbxSave4.Name = "BtngbxSave4"
        Me.BtngbxSave4.Size = New System.Drawing.Size(37, 37)
        Me.BtngbxSave4.TabIndex = 53
        Me.BtngbxSave4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtngbxSave4, "Speichern")
        Me.BtngbxSave4.UseVisualStyleBackColor = True
        Me.BtngbxSave4.Visible = False
        '
        'BtngbxDel5
        '
        Me.BtngbxDel5.BackgroundImage = My.Resources.Resources.delete
        Me.BtngbxDel5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtngbxDel5.Location = New System.Drawing.Point(171, 232)
        Me.BtngbxDel5.Name = "BtngbxDel5"
        Me.BtngbxDel5.Size = New System.Drawing.Size(23, 23)
        Me.BtngbxDel5.TabIndex = 52
        Me.ToolTip1.SetToolTip(Me.BtngbxDel5, "Der ausgewählte Text wird gelöscht!")
        Me.BtngbxDel5.UseVisualStyleBackColor = True
        '
        'LbxObjInfos
        '
        Me.LbxObjInfos.BackColor = System.Drawing.Color.Silver
        Me.LbxObjInfos.FormattingEnabled = True
        Me.LbxObjInfos.Location = New System.Drawing.Point(6, 135)
        Me.LbxObjInfos.Name = "LbxObjInfos"
        Me.LbxObjInfos.Size = New System.Drawing.Size(159, 121)
        Me.LbxObjInfos.TabIndex = 51
        '
        'BtnbxObjInfosNeu
        '
        Me.BtnbxObjInfosNeu.Location = New System.Drawing.Point(6, 20)
        Me.BtnbxObjInfosNeu.Name = "BtnbxObjInfosNeu"
        Me.BtnbxObjInfosNeu.Size = New System.Drawing.Size(161, 26)
        Me.BtnbxObjInfosNeu.TabIndex = 49
        Me.BtnbxObjInfosNeu.TabStop = False
        Me.BtnbxObjInfosNeu.Text = "Neuer Text"
        Me.BtnbxObjInfosNeu.UseVisualStyleBackColor = True
        '
        'Gbx7
        '
        Me.Gbx7.Controls.Add(Me.hostTbxMassnahme)
        Me.Gbx7.Controls.Add(Me.RdbtnAlle)
        Me.Gbx7.Controls.Add(Me.BtngbxDel7)
        Me.Gbx7.Controls.Add(Me.BtngbxSave6)
        Me.Gbx7.Controls.Add(Me.DgvMassnahmen)
        Me.Gbx7.Controls.Add(Me.RdbtnSabotage)
        Me.Gbx7.Controls.Add(Me.RdbtnEinbruch)
        Me.Gbx7.Controls.Add(Me.RdbtnFeuer)
        Me.Gbx7.Enabled = False
        Me.Gbx7.Location = New System.Drawing.Point(1070, 299)
        Me.Gbx7.Name = "Gbx7"
        Me.Gbx7.Size = New System.Drawing.Size(243, 269)
        Me.Gbx7.TabIndex = 4
        Me.Gbx7.TabStop = False
        Me.Gbx7.Text = "Alarm - Maßnahmen"
        '
        'hostTbxMassnahme
        '
        Me.hostTbxMassnahme.Location = New System.Drawing.Point(6, 58)
        Me.hostTbxMassnahme.Name = "hostTbxMassnahme"
        Me.hostTbxMassnahme.Size = New System.Drawing.Size(188, 73)
        Me.hostTbxMassnahme.TabIndex = 8
        Me.hostTbxMassnahme.Text = "ElementHost1"
        Me.hostTbxMassnahme.Child = Nothing
        '
        'RdbtnAlle
        '
        Me.RdbtnAlle.AutoSize = True
        Me.RdbtnAlle.Location = New System.Drawing.Point(10, 19)
        Me.RdbtnAlle.Name = "RdbtnAlle"
        Me.RdbtnAlle.Size = New System.Drawing.Size(42, 17)
        Me.RdbtnAlle.TabIndex = 56
        Me.RdbtnAlle.Text = "Alle"
        Me.RdbtnAlle.UseVisualStyleBackColor = True
        '
        'BtngbxDel7
        '
        Me.BtngbxDel7.BackgroundImage = My.Resources.Resources.delete
        Me.BtngbxDel7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtngbxDel7.Location = New System.Drawing.Point(200, 233)
        Me.BtngbxDel7.Name = "BtngbxDel7"
        Me.BtngbxDel7.Size = New System.Drawing.Size(23, 23)
        Me.BtngbxDel7.TabIndex = 55
        Me.ToolTip1.SetToolTip(Me.BtngbxDel7, "Die ausgewählte Massnahme wird gelöscht!")
        Me.BtngbxDel7.UseVisualStyleBackColor = True
        '
        'BtngbxSave6
        '
        Me.BtngbxSave6.BackgroundImage = My.Resources.Resources.SaveIco
        Me.BtngbxSave6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtngbxSave6.Enabled = False
        Me.BtngbxSave6.Location = New System.Drawing.Point(200, 94)
        Me.BtngbxSave6.Name = "BtngbxSave6"
        Me.BtngbxSave6.Size = New System.Drawing.Size(37, 37)
        Me.BtngbxSave6.TabIndex = 54
        Me.BtngbxSave6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtngbxSave6, "Speichern")
        Me.BtngbxSave6.UseVisualStyleBackColor = True
        Me.BtngbxSave6.Visible = False
        '
        'DgvMassnahmen
        '
        Me.DgvMassnahmen.BackgroundColor = System.Drawing.Color.Silver
        Me.DgvMassnahmen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DgvMassnahmen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvMassnahmen.Location = New System.Drawing.Point(6, 137)
        Me.DgvMassnahmen.Name = "DgvMassnahmen"
        Me.DgvMassnahmen.Size = New System.Drawing.Size(188, 119)
        Me.DgvMassnahmen.TabIndex = 5
        '
        'RdbtnSabotage
        '
        Me.RdbtnSabotage.AutoSize = True
        Me.RdbtnSabotage.Location = New System.Drawing.Point(83, 35)
        Me.RdbtnSabotage.Name = "RdbtnSabotage"
        Me.RdbtnSabotage.Size = New System.Drawing.Size(71, 17)
        Me.RdbtnSabotage.TabIndex = 2
        Me.RdbtnSabotage.Text = "Sabotage"
        Me.RdbtnSabotage.UseVisualStyleBackColor = True
        '
        'RdbtnEinbruch
        '
        Me.RdbtnEinbruch.AutoSize = True
        Me.RdbtnEinbruch.Location = New System.Drawing.Point(10, 35)
        Me.RdbtnEinbruch.Name = "RdbtnEinbruch"
        Me.RdbtnEinbruch.Size = New System.Drawing.Size(67, 17)
        Me.RdbtnEinbruch.TabIndex = 1
        Me.RdbtnEinbruch.Text = "Einbruch"
        Me.RdbtnEinbruch.UseVisualStyleBackColor = True
        '
        'RdbtnFeuer
        '
        Me.RdbtnFeuer.AutoSize = True
        Me.RdbtnFeuer.Location = New System.Drawing.Point(83, 20)
        Me.RdbtnFeuer.Name = "RdbtnFeuer"
        Me.RdbtnFeuer.Size = New System.Drawing.Size(52, 17)
        Me.RdbtnFeuer.TabIndex = 0
        Me.RdbtnFeuer.Text = "Feuer"
        Me.RdbtnFeuer.UseVisualStyleBackColor = True
        '
        'Gbx6
        '
        Me.Gbx6.Controls.Add(Me.hostTbxBausteinNeu)
        Me.Gbx6.Controls.Add(Me.BtngbxSave5)
        Me.Gbx6.Controls.Add(Me.BtngbxDel6)
        Me.Gbx6.Controls.Add(Me.LbxBausteine)
        Me.Gbx6.Controls.Add(Me.BtnBausteinNeu)
        Me.Gbx6.Location = New System.Drawing.Point(856, 299)
        Me.Gbx6.Name = "Gbx6"
        Me.Gbx6.Size = New System.Drawing.Size(207, 269)
        Me.Gbx6.TabIndex = 3
        Me.Gbx6.TabStop = False
        Me.Gbx6.Text = "Textbausteine"
        '
        'hostTbxBausteinNeu
        '
        Me.hostTbxBausteinNeu.Location = New System.Drawing.Point(6, 57)
        Me.hostTbxBausteinNeu.Name = "hostTbxBausteinNeu"
        Me.hostTbxBausteinNeu.Size = New System.Drawing.Size(152, 73)
        Me.hostTbxBausteinNeu.TabIndex = 8
        Me.hostTbxBausteinNeu.Text = "ElementHost1"
        Me.hostTbxBausteinNeu.Child = Nothing
        '
        'BtngbxSave5
        '
        Me.BtngbxSave5.BackgroundImage = My.Resources.Resources.SaveIco
        Me.BtngbxSave5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtngbxSave5.Location = New System.Drawing.Point(164, 93)
        Me.BtngbxSave5.Name = "BtngbxSave5"
        Me.BtngbxSave5.Size = New System.Drawing.Size(37, 37)
        Me.BtngbxSave5.TabIndex = 53
        Me.BtngbxSave5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtngbxSave5, "Speichern")
        Me.BtngbxSave5.UseVisualStyleBackColor = True
        Me.BtngbxSave5.Visible = False
        '
        'BtngbxDel6
        '
        Me.BtngbxDel6.BackgroundImage = My.Resources.Resources.delete
        Me.BtngbxDel6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtngbxDel6.Location = New System.Drawing.Point(164, 232)
        Me.BtngbxDel6.Name = "BtngbxDel6"
        Me.BtngbxDel6.Size = New System.Drawing.Size(23, 23)
        Me.BtngbxDel6.TabIndex = 52
        Me.ToolTip1.SetToolTip(Me.BtngbxDel6, "Der ausgewählte Text wird gelöscht!")
        Me.BtngbxDel6.UseVisualStyleBackColor = True
        '
        'LbxBausteine
        '
        Me.LbxBausteine.BackColor = System.Drawing.Color.Silver
        Me.LbxBausteine.FormattingEnabled = True
        Me.LbxBausteine.Location = New System.Drawing.Point(6, 134)
        Me.LbxBausteine.Name = "LbxBausteine"
        Me.LbxBausteine.Size = New System.Drawing.Size(152, 121)
        Me.LbxBausteine.TabIndex = 51
        '
        'BtnBausteinNeu
        '
        Me.BtnBausteinNeu.Location = New System.Drawing.Point(6, 22)
        Me.BtnBausteinNeu.Name = "BtnBausteinNeu"
        Me.BtnBausteinNeu.Size = New System.Drawing.Size(154, 26)
        Me.BtnBausteinNeu.TabIndex = 49
        Me.BtnBausteinNeu.TabStop = False
        Me.BtnBausteinNeu.Text = "Neuer Baustein"
        Me.BtnBausteinNeu.UseVisualStyleBackColor = True
        '
        'Gbx3
        '
        Me.Gbx3.Controls.Add(Me.BtngbxSave2)
        Me.Gbx3.Controls.Add(Me.TbxKontaktEmail)
        Me.Gbx3.Controls.Add(Me.Label61)
        Me.Gbx3.Controls.Add(Me.BtngbxDel3)
        Me.Gbx3.Controls.Add(Me.BtnNeuerKontakt)
        Me.Gbx3.Controls.Add(Me.TbxKontaktName)
        Me.Gbx3.Controls.Add(Me.TbxKontaktTel)
        Me.Gbx3.Controls.Add(Me.TbxKontaktVorname)
        Me.Gbx3.Controls.Add(Me.Label58)
        Me.Gbx3.Controls.Add(Me.Label59)
        Me.Gbx3.Controls.Add(Me.Label60)
        Me.Gbx3.Controls.Add(Me.LbxKontakte)
        Me.Gbx3.Enabled = False
        Me.Gbx3.Location = New System.Drawing.Point(7, 299)
        Me.Gbx3.Name = "Gbx3"
        Me.Gbx3.Size = New System.Drawing.Size(385, 269)
        Me.Gbx3.TabIndex = 1
        Me.Gbx3.TabStop = False
        Me.Gbx3.Text = "Kontaktpersonen"
        '
        'BtngbxSave2
        '
        Me.BtngbxSave2.BackgroundImage = My.Resources.Resources.SaveIco
        Me.BtngbxSave2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtngbxSave2.Image = CType(resources.GetObject("BtngbxSave2.Image"), System.Drawing.Image)
        Me.BtngbxSave2.Location = New System.Drawing.Point(342, 165)
        Me.BtngbxSave2.Name = "BtngbxSave2"
        Me.BtngbxSave2.Size = New System.Drawing.Size(37, 37)
        Me.BtngbxSave2.TabIndex = 100
        Me.BtngbxSave2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtngbxSave2, "Speichern")
        Me.BtngbxSave2.UseVisualStyleBackColor = True
        Me.BtngbxSave2.Visible = False
        '
        'TbxKontaktEmail
        '
        Me.TbxKontaktEmail.Location = New System.Drawing.Point(228, 139)
        Me.TbxKontaktEmail.Name = "TbxKontaktEmail"
        Me.TbxKontaktEmail.Size = New System.Drawing.Size(147, 20)
        Me.TbxKontaktEmail.TabIndex = 47
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(170, 142)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(39, 13)
        Me.Label61.TabIndex = 99
        Me.Label61.Text = "E-Mail "
        '
        'BtngbxDel3
        '
        Me.BtngbxDel3.BackgroundImage = My.Resources.Resources.delete
        Me.BtngbxDel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtngbxDel3.Location = New System.Drawing.Point(170, 235)
        Me.BtngbxDel3.Name = "BtngbxDel3"
        Me.BtngbxDel3.Size = New System.Drawing.Size(23, 23)
        Me.BtngbxDel3.TabIndex = 51
        Me.ToolTip1.SetToolTip(Me.BtngbxDel3, "Das ausgewählte Kundenkonto wird gelöscht!")
        Me.BtngbxDel3.UseVisualStyleBackColor = True
        Me.BtngbxDel3.Visible = False
        '
        'BtnNeuerKontakt
        '
        Me.BtnNeuerKontakt.Location = New System.Drawing.Point(228, 24)
        Me.BtnNeuerKontakt.Name = "BtnNeuerKontakt"
        Me.BtnNeuerKontakt.Size = New System.Drawing.Size(38, 23)
        Me.BtnNeuerKontakt.TabIndex = 48
        Me.BtnNeuerKontakt.TabStop = False
        Me.BtnNeuerKontakt.Text = "Neu"
        Me.BtnNeuerKontakt.UseVisualStyleBackColor = True
        '
        'TbxKontaktName
        '
        Me.TbxKontaktName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxKontaktName.Location = New System.Drawing.Point(228, 53)
        Me.TbxKontaktName.MaxLength = 120
        Me.TbxKontaktName.Name = "TbxKontaktName"
        Me.TbxKontaktName.Size = New System.Drawing.Size(147, 21)
        Me.TbxKontaktName.TabIndex = 42
        '
        'TbxKontaktTel
        '
        Me.TbxKontaktTel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxKontaktTel.Location = New System.Drawing.Point(228, 109)
        Me.TbxKontaktTel.MaxLength = 40
        Me.TbxKontaktTel.Name = "TbxKontaktTel"
        Me.TbxKontaktTel.Size = New System.Drawing.Size(147, 21)
        Me.TbxKontaktTel.TabIndex = 46
        '
        'TbxKontaktVorname
        '
        Me.TbxKontaktVorname.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbxKontaktVorname.Location = New System.Drawing.Point(228, 82)
        Me.TbxKontaktVorname.MaxLength = 80
        Me.TbxKontaktVorname.Name = "TbxKontaktVorname"
        Me.TbxKontaktVorname.Size = New System.Drawing.Size(147, 21)
        Me.TbxKontaktVorname.TabIndex = 45
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(170, 112)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(43, 13)
        Me.Label58.TabIndex = 47
        Me.Label58.Text = "Telefon"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(170, 85)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(49, 13)
        Me.Label59.TabIndex = 44
        Me.Label59.Text = "Vorname"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(170, 56)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(35, 13)
        Me.Label60.TabIndex = 43
        Me.Label60.Text = "Name"
        '
        'LbxKontakte
        '
        Me.LbxKontakte.BackColor = System.Drawing.Color.Silver
        Me.LbxKontakte.FormattingEnabled = True
        Me.LbxKontakte.Location = New System.Drawing.Point(9, 19)
        Me.LbxKontakte.Name = "LbxKontakte"
        Me.LbxKontakte.Size = New System.Drawing.Size(155, 238)
        Me.LbxKontakte.TabIndex = 0
        '
        'GbxKunden
        '
        Me.GbxKunden.Controls.Add(Me.Button34)
        Me.GbxKunden.Controls.Add(Me.TbxKdNr)
        Me.GbxKunden.Controls.Add(Me.Label44)
        Me.GbxKunden.Controls.Add(Me.Rdbtn2)
        Me.GbxKunden.Controls.Add(Me.Rdbtn1)
        Me.GbxKunden.Controls.Add(Me.Label75)
        Me.GbxKunden.Controls.Add(Me.Button31)
        Me.GbxKunden.Controls.Add(Me.TbxAlarmVerf)
        Me.GbxKunden.Controls.Add(Me.TbxAlarmID)
        Me.GbxKunden.Controls.Add(Me.Label66)
        Me.GbxKunden.Controls.Add(Me.Label67)
        Me.GbxKunden.Controls.Add(Me.Button30)
        Me.GbxKunden.Controls.Add(Me.Button27)
        Me.GbxKunden.Controls.Add(Me.TbxCustBasisEmail)
        Me.GbxKunden.Controls.Add(Me.Label49)
        Me.GbxKunden.Controls.Add(Me.DgvKdStammdaten)
        Me.GbxKunden.Controls.Add(Me.Button10)
        Me.GbxKunden.Controls.Add(Me.LbxPLZKunden)
        Me.GbxKunden.Controls.Add(Me.BtnKundeNeu)
        Me.GbxKunden.Controls.Add(Me.BtnKdDelete)
        Me.GbxKunden.Controls.Add(Me.BtnKdSave)
        Me.GbxKunden.Controls.Add(Me.tbxKundenStrasse)
        Me.GbxKunden.Controls.Add(Me.tbxKundenOrt)
        Me.GbxKunden.Controls.Add(Me.tbxKundenPLZ)
        Me.GbxKunden.Controls.Add(Me.tbxKundenName)
        Me.GbxKunden.Controls.Add(Me.Label56)
        Me.GbxKunden.Controls.Add(Me.Label55)
        Me.GbxKunden.Controls.Add(Me.Label54)
        Me.GbxKunden.Controls.Add(Me.Label53)
        Me.GbxKunden.Location = New System.Drawing.Point(6, 6)
        Me.GbxKunden.Name = "GbxKunden"
        Me.GbxKunden.Size = New System.Drawing.Size(1038, 274)
        Me.GbxKunden.TabIndex = 0
        Me.GbxKunden.TabStop = False
        Me.GbxKunden.Text = "Kunden"
        '
        'Button34
        '
        Me.Button34.BackgroundImage = My.Resources.Resources.cynetor_logo
        Me.Button34.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button34.Location = New System.Drawing.Point(6, 15)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(23, 23)
        Me.Button34.TabIndex = 111
        Me.ToolTip1.SetToolTip(Me.Button34, "Hilfe anzeigen")
        Me.Button34.UseVisualStyleBackColor = True
        '
        'TbxKdNr
        '
        Me.TbxKdNr.Location = New System.Drawing.Point(965, 181)
        Me.TbxKdNr.Name = "TbxKdNr"
        Me.TbxKdNr.Size = New System.Drawing.Size(66, 20)
        Me.TbxKdNr.TabIndex = 11
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(964, 165)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(61, 13)
        Me.Label44.TabIndex = 110
        Me.Label44.Text = "Kunden-Nr."
        '
        'Rdbtn2
        '
        Me.Rdbtn2.AutoSize = True
        Me.Rdbtn2.Location = New System.Drawing.Point(1000, 222)
        Me.Rdbtn2.Name = "Rdbtn2"
        Me.Rdbtn2.Size = New System.Drawing.Size(31, 17)
        Me.Rdbtn2.TabIndex = 108
        Me.Rdbtn2.Text = "2"
        Me.Rdbtn2.UseVisualStyleBackColor = True
        '
        'Rdbtn1
        '
        Me.Rdbtn1.AutoSize = True
        Me.Rdbtn1.Checked = True
        Me.Rdbtn1.Location = New System.Drawing.Point(960, 222)
        Me.Rdbtn1.Name = "Rdbtn1"
        Me.Rdbtn1.Size = New System.Drawing.Size(31, 17)
        Me.Rdbtn1.TabIndex = 107
        Me.Rdbtn1.TabStop = True
        Me.Rdbtn1.Text = "1"
        Me.Rdbtn1.UseVisualStyleBackColor = True
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(957, 206)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(61, 13)
        Me.Label75.TabIndex = 106
        Me.Label75.Text = "Arbeitsplatz"
        '
        'Button31
        '
        Me.Button31.BackgroundImage = My.Resources.Resources.ok_green
        Me.Button31.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button31.Location = New System.Drawing.Point(624, 19)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(23, 23)
        Me.Button31.TabIndex = 105
        Me.ToolTip1.SetToolTip(Me.Button31, "Auswahl aufheben")
        Me.Button31.UseVisualStyleBackColor = True
        '
        'TbxAlarmVerf
        '
        Me.TbxAlarmVerf.Location = New System.Drawing.Point(728, 221)
        Me.TbxAlarmVerf.Name = "TbxAlarmVerf"
        Me.TbxAlarmVerf.Size = New System.Drawing.Size(226, 20)
        Me.TbxAlarmVerf.TabIndex = 13
        '
        'TbxAlarmID
        '
        Me.TbxAlarmID.Location = New System.Drawing.Point(666, 221)
        Me.TbxAlarmID.MaxLength = 100
        Me.TbxAlarmID.Name = "TbxAlarmID"
        Me.TbxAlarmID.Size = New System.Drawing.Size(56, 20)
        Me.TbxAlarmID.TabIndex = 12
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(724, 206)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(107, 13)
        Me.Label66.TabIndex = 102
        Me.Label66.Text = "Alarmverfolgung über"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(663, 206)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(47, 13)
        Me.Label67.TabIndex = 101
        Me.Label67.Text = "Alarm-ID"
        '
        'Button30
        '
        Me.Button30.Location = New System.Drawing.Point(728, 247)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(116, 23)
        Me.Button30.TabIndex = 100
        Me.Button30.Text = "Deaktivierte Konten"
        Me.Button30.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.BackgroundImage = My.Resources.Resources.cynetor_logo
        Me.Button27.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button27.Location = New System.Drawing.Point(914, 179)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(23, 23)
        Me.Button27.TabIndex = 99
        Me.ToolTip1.SetToolTip(Me.Button27, "Hilfe anzeigen")
        Me.Button27.UseVisualStyleBackColor = True
        '
        'TbxCustBasisEmail
        '
        Me.TbxCustBasisEmail.Location = New System.Drawing.Point(666, 181)
        Me.TbxCustBasisEmail.Name = "TbxCustBasisEmail"
        Me.TbxCustBasisEmail.Size = New System.Drawing.Size(242, 20)
        Me.TbxCustBasisEmail.TabIndex = 10
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(663, 165)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(104, 13)
        Me.Label49.TabIndex = 98
        Me.Label49.Text = "Basis-Email-Adresse "
        '
        'DgvKdStammdaten
        '
        Me.DgvKdStammdaten.BackgroundColor = System.Drawing.Color.Silver
        Me.DgvKdStammdaten.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DgvKdStammdaten.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvKdStammdaten.Location = New System.Drawing.Point(35, 19)
        Me.DgvKdStammdaten.Name = "DgvKdStammdaten"
        Me.DgvKdStammdaten.Size = New System.Drawing.Size(588, 249)
        Me.DgvKdStammdaten.TabIndex = 97
        '
        'Button10
        '
        Me.Button10.BackgroundImage = My.Resources.Resources.delete
        Me.Button10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button10.Location = New System.Drawing.Point(1008, 62)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(23, 23)
        Me.Button10.TabIndex = 93
        Me.ToolTip1.SetToolTip(Me.Button10, "Eingaben löschen!")
        Me.Button10.UseVisualStyleBackColor = True
        '
        'LbxPLZKunden
        '
        Me.LbxPLZKunden.BackColor = System.Drawing.Color.Silver
        Me.LbxPLZKunden.FormattingEnabled = True
        Me.LbxPLZKunden.Location = New System.Drawing.Point(875, 103)
        Me.LbxPLZKunden.Name = "LbxPLZKunden"
        Me.LbxPLZKunden.Size = New System.Drawing.Size(155, 30)
        Me.LbxPLZKunden.TabIndex = 92
        Me.LbxPLZKunden.Visible = False
        '
        'BtnKundeNeu
        '
        Me.BtnKundeNeu.Location = New System.Drawing.Point(666, 19)
        Me.BtnKundeNeu.Name = "BtnKundeNeu"
        Me.BtnKundeNeu.Size = New System.Drawing.Size(38, 23)
        Me.BtnKundeNeu.TabIndex = 27
        Me.BtnKundeNeu.TabStop = False
        Me.BtnKundeNeu.Text = "Neu"
        Me.BtnKundeNeu.UseVisualStyleBackColor = True
        '
        'BtnKdDelete
        '
        Me.BtnKdDelete.BackgroundImage = My.Resources.Resources.delete
        Me.BtnKdDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnKdDelete.Location = New System.Drawing.Point(624, 245)
        Me.BtnKdDelete.Name = "BtnKdDelete"
        Me.BtnKdDelete.Size = New System.Drawing.Size(23, 23)
        Me.BtnKdDelete.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.BtnKdDelete, "Das ausgewählte Kundenkonto wird deaktiviert!")
        Me.BtnKdDelete.UseVisualStyleBackColor = True
        Me.BtnKdDelete.Visible = False
        '
        'BtnKdSave
        '
        Me.BtnKdSave.Enabled = False
        Me.BtnKdSave.Location = New System.Drawing.Point(915, 247)
        Me.BtnKdSave.Name = "BtnKdSave"
        Me.BtnKdSave.Size = New System.Drawing.Size(115, 23)
        Me.BtnKdSave.TabIndex = 10
        Me.BtnKdSave.Text = "Konto anlegen"
        Me.BtnKdSave.UseVisualStyleBackColor = True
        '
        'tbxKundenStrasse
        '
        Me.tbxKundenStrasse.Location = New System.Drawing.Point(666, 142)
        Me.tbxKundenStrasse.Name = "tbxKundenStrasse"
        Me.tbxKundenStrasse.Size = New System.Drawing.Size(242, 20)
        Me.tbxKundenStrasse.TabIndex = 9
        '
        'tbxKundenOrt
        '
        Me.tbxKundenOrt.Location = New System.Drawing.Point(728, 103)
        Me.tbxKundenOrt.Name = "tbxKundenOrt"
        Me.tbxKundenOrt.Size = New System.Drawing.Size(302, 20)
        Me.tbxKundenOrt.TabIndex = 8
        '
        'tbxKundenPLZ
        '
        Me.tbxKundenPLZ.Location = New System.Drawing.Point(666, 103)
        Me.tbxKundenPLZ.MaxLength = 5
        Me.tbxKundenPLZ.Name = "tbxKundenPLZ"
        Me.tbxKundenPLZ.Size = New System.Drawing.Size(56, 20)
        Me.tbxKundenPLZ.TabIndex = 7
        '
        'tbxKundenName
        '
        Me.tbxKundenName.Location = New System.Drawing.Point(666, 64)
        Me.tbxKundenName.Name = "tbxKundenName"
        Me.tbxKundenName.Size = New System.Drawing.Size(336, 20)
        Me.tbxKundenName.TabIndex = 6
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(663, 126)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(59, 13)
        Me.Label56.TabIndex = 4
        Me.Label56.Text = "Strasse Nr."
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(727, 87)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(21, 13)
        Me.Label55.TabIndex = 3
        Me.Label55.Text = "Ort"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(663, 87)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(27, 13)
        Me.Label54.TabIndex = 2
        Me.Label54.Text = "PLZ"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(663, 48)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(35, 13)
        Me.Label53.TabIndex = 1
        Me.Label53.Text = "Name"
        '
        'TabKundenKto
        '
        Me.TabKundenKto.BackColor = System.Drawing.Color.Silver
        Me.TabKundenKto.Controls.Add(Me.Splitter1)
        Me.TabKundenKto.Controls.Add(Me.ToolStrip3)
        Me.TabKundenKto.Controls.Add(Me.SplitCtKundenKto)
        Me.TabKundenKto.Location = New System.Drawing.Point(4, 25)
        Me.TabKundenKto.Name = "TabKundenKto"
        Me.TabKundenKto.Size = New System.Drawing.Size(1321, 582)
        Me.TabKundenKto.TabIndex = 18
        Me.TabKundenKto.Text = "Kunden-Konten"
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Splitter1.Location = New System.Drawing.Point(0, 549)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(1321, 8)
        Me.Splitter1.TabIndex = 3
        Me.Splitter1.TabStop = False
        '
        'ToolStrip3
        '
        Me.ToolStrip3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSLAnzahl, Me.ToolStripSeparator3, Me.ToolStripButton2})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 557)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(1321, 25)
        Me.ToolStrip3.TabIndex = 2
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'TSLAnzahl
        '
        Me.TSLAnzahl.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSLAnzahl.Name = "TSLAnzahl"
        Me.TSLAnzahl.Size = New System.Drawing.Size(140, 22)
        Me.TSLAnzahl.Text = "Anzahl der Eintragungen:"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(90, 22)
        Me.ToolStripButton2.Text = "Filter aufheben"
        '
        'SplitCtKundenKto
        '
        Me.SplitCtKundenKto.BackColor = System.Drawing.Color.Silver
        Me.SplitCtKundenKto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitCtKundenKto.Location = New System.Drawing.Point(0, 0)
        Me.SplitCtKundenKto.Name = "SplitCtKundenKto"
        '
        'SplitCtKundenKto.Panel1
        '
        Me.SplitCtKundenKto.Panel1.Controls.Add(Me.DgvKundenLinks)
        '
        'SplitCtKundenKto.Panel2
        '
        Me.SplitCtKundenKto.Panel2.Controls.Add(Me.DgvKundenRechts)
        Me.SplitCtKundenKto.Size = New System.Drawing.Size(1321, 582)
        Me.SplitCtKundenKto.SplitterDistance = 439
        Me.SplitCtKundenKto.SplitterWidth = 10
        Me.SplitCtKundenKto.TabIndex = 1
        '
        'DgvKundenLinks
        '
        Me.DgvKundenLinks.BackgroundColor = System.Drawing.Color.Silver
        Me.DgvKundenLinks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvKundenLinks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgvKundenLinks.Location = New System.Drawing.Point(0, 0)
        Me.DgvKundenLinks.Name = "DgvKundenLinks"
        Me.DgvKundenLinks.Size = New System.Drawing.Size(439, 582)
        Me.DgvKundenLinks.TabIndex = 1
        '
        'DgvKundenRechts
        '
        Me.DgvKundenRechts.BackgroundColor = System.Drawing.Color.Silver
        Me.DgvKundenRechts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvKundenRechts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgvKundenRechts.Location = New System.Drawing.Point(0, 0)
        Me.DgvKundenRechts.Name = "DgvKundenRechts"
        Me.DgvKundenRechts.Size = New System.Drawing.Size(872, 582)
        Me.DgvKundenRechts.TabIndex = 0
        '
        'TabEingabehilfenI
        '
        Me.TabEingabehilfenI.BackColor = System.Drawing.Color.Silver
        Me.TabEingabehilfenI.Controls.Add(Me.Button29)
        Me.TabEingabehilfenI.Controls.Add(Me.GroupBox17)
        Me.TabEingabehilfenI.Controls.Add(Me.GroupBox14)
        Me.TabEingabehilfenI.Controls.Add(Me.GroupBox11)
        Me.TabEingabehilfenI.Controls.Add(Me.GroupBox10)
        Me.TabEingabehilfenI.Location = New System.Drawing.Point(4, 25)
        Me.TabEingabehilfenI.Name = "TabEingabehilfenI"
        Me.TabEingabehilfenI.Padding = New System.Windows.Forms.Padding(3)
        Me.TabEingabehilfenI.Size = New System.Drawing.Size(1321, 582)
        Me.TabEingabehilfenI.TabIndex = 16
        Me.TabEingabehilfenI.Text = "Eingabehilfen I"
        '
        'Button29
        '
        Me.Button29.Location = New System.Drawing.Point(61, 538)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(259, 23)
        Me.Button29.TabIndex = 9
        Me.Button29.Text = "KomfortSchalter Sondereinsatz einrichten"
        Me.Button29.UseVisualStyleBackColor = True
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Button28)
        Me.GroupBox17.Location = New System.Drawing.Point(1240, 3)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(75, 98)
        Me.GroupBox17.TabIndex = 8
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Notizen"
        '
        'Button28
        '
        Me.Button28.Location = New System.Drawing.Point(6, 23)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(63, 54)
        Me.Button28.TabIndex = 0
        Me.Button28.Text = "Anlegen"
        Me.Button28.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.hostTbxStatusmldg)
        Me.GroupBox14.Controls.Add(Me.DgvStatusmeldungen)
        Me.GroupBox14.Controls.Add(Me.Button11)
        Me.GroupBox14.Controls.Add(Me.Button9)
        Me.GroupBox14.Controls.Add(Me.BtnStatMldgNeu)
        Me.GroupBox14.Location = New System.Drawing.Point(759, 3)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(474, 571)
        Me.GroupBox14.TabIndex = 6
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Statusmeldungen"
        '
        'hostTbxStatusmldg
        '
        Me.hostTbxStatusmldg.Location = New System.Drawing.Point(9, 46)
        Me.hostTbxStatusmldg.Name = "hostTbxStatusmldg"
        Me.hostTbxStatusmldg.Size = New System.Drawing.Size(416, 31)
        Me.hostTbxStatusmldg.TabIndex = 31
        Me.hostTbxStatusmldg.Text = "ElementHost1"
        Me.hostTbxStatusmldg.Child = Nothing
        '
        'DgvStatusmeldungen
        '
        Me.DgvStatusmeldungen.BackgroundColor = System.Drawing.Color.Silver
        Me.DgvStatusmeldungen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvStatusmeldungen.Location = New System.Drawing.Point(9, 83)
        Me.DgvStatusmeldungen.Name = "DgvStatusmeldungen"
        Me.DgvStatusmeldungen.Size = New System.Drawing.Size(416, 475)
        Me.DgvStatusmeldungen.TabIndex = 30
        '
        'Button11
        '
        Me.Button11.BackgroundImage = CType(resources.GetObject("Button11.BackgroundImage"), System.Drawing.Image)
        Me.Button11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.Location = New System.Drawing.Point(431, 40)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(37, 37)
        Me.Button11.TabIndex = 29
        Me.Button11.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Button11, "Speichern")
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.BackgroundImage = My.Resources.Resources.delete
        Me.Button9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button9.Location = New System.Drawing.Point(431, 535)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(23, 23)
        Me.Button9.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.Button9, "Das ausgewählte Element wird gelöscht!")
        Me.Button9.UseVisualStyleBackColor = True
        '
        'BtnStatMldgNeu
        '
        Me.BtnStatMldgNeu.Location = New System.Drawing.Point(172, 16)
        Me.BtnStatMldgNeu.Name = "BtnStatMldgNeu"
        Me.BtnStatMldgNeu.Size = New System.Drawing.Size(129, 23)
        Me.BtnStatMldgNeu.TabIndex = 9
        Me.BtnStatMldgNeu.TabStop = False
        Me.BtnStatMldgNeu.Text = "Neue Statusmeldung"
        Me.BtnStatMldgNeu.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.BtnDgvTageLöschen)
        Me.GroupBox11.Controls.Add(Me.Label70)
        Me.GroupBox11.Controls.Add(Me.DgvTage)
        Me.GroupBox11.Controls.Add(Me.GbxWochentage)
        Me.GroupBox11.Controls.Add(Me.BtnDelPrev4)
        Me.GroupBox11.Controls.Add(Me.Label51)
        Me.GroupBox11.Controls.Add(Me.LbxPreview4)
        Me.GroupBox11.Controls.Add(Me.BtnDelPrev3)
        Me.GroupBox11.Controls.Add(Me.BtnDelPrev2)
        Me.GroupBox11.Controls.Add(Me.BtnDelPrev1)
        Me.GroupBox11.Controls.Add(Me.Button7)
        Me.GroupBox11.Controls.Add(Me.Label43)
        Me.GroupBox11.Controls.Add(Me.LbxPreview3)
        Me.GroupBox11.Controls.Add(Me.Label42)
        Me.GroupBox11.Controls.Add(Me.TbxPreviewZeit)
        Me.GroupBox11.Controls.Add(Me.TbxPreview2)
        Me.GroupBox11.Controls.Add(Me.TbxPreview1)
        Me.GroupBox11.Controls.Add(Me.Label41)
        Me.GroupBox11.Controls.Add(Me.LbxPreview2)
        Me.GroupBox11.Controls.Add(Me.Label35)
        Me.GroupBox11.Controls.Add(Me.BtnPreviewToDo)
        Me.GroupBox11.Controls.Add(Me.LbxPreview1)
        Me.GroupBox11.Controls.Add(Me.GroupBox13)
        Me.GroupBox11.Controls.Add(Me.GroupBox12)
        Me.GroupBox11.Location = New System.Drawing.Point(389, 6)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(364, 568)
        Me.GroupBox11.TabIndex = 5
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "To Do Liste - Einmalige oder periodische Aufgaben erstellen"
        '
        'BtnDgvTageLöschen
        '
        Me.BtnDgvTageLöschen.BackgroundImage = My.Resources.Resources.delete
        Me.BtnDgvTageLöschen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnDgvTageLöschen.Location = New System.Drawing.Point(326, 314)
        Me.BtnDgvTageLöschen.Name = "BtnDgvTageLöschen"
        Me.BtnDgvTageLöschen.Size = New System.Drawing.Size(23, 23)
        Me.BtnDgvTageLöschen.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.BtnDgvTageLöschen, "Das ausgewählte Element wird gelöscht!")
        Me.BtnDgvTageLöschen.UseVisualStyleBackColor = True
        Me.BtnDgvTageLöschen.Visible = False
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(7, 270)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(114, 13)
        Me.Label70.TabIndex = 33
        Me.Label70.Text = "Wiederkehrende Tage"
        '
        'DgvTage
        '
        Me.DgvTage.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DgvTage.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvTage.Location = New System.Drawing.Point(10, 286)
        Me.DgvTage.Name = "DgvTage"
        Me.DgvTage.Size = New System.Drawing.Size(314, 51)
        Me.DgvTage.TabIndex = 32
        '
        'GbxWochentage
        '
        Me.GbxWochentage.Controls.Add(Me.ChbxSam)
        Me.GbxWochentage.Controls.Add(Me.ChbxFrei)
        Me.GbxWochentage.Controls.Add(Me.ChbxDonn)
        Me.GbxWochentage.Controls.Add(Me.ChbxMitt)
        Me.GbxWochentage.Controls.Add(Me.ChbxDien)
        Me.GbxWochentage.Controls.Add(Me.ChbxMon)
        Me.GbxWochentage.Controls.Add(Me.ChbxSonn)
        Me.GbxWochentage.Controls.Add(Me.Button4)
        Me.GbxWochentage.Location = New System.Drawing.Point(10, 181)
        Me.GbxWochentage.Name = "GbxWochentage"
        Me.GbxWochentage.Size = New System.Drawing.Size(343, 61)
        Me.GbxWochentage.TabIndex = 31
        Me.GbxWochentage.TabStop = False
        '
        'ChbxSam
        '
        Me.ChbxSam.AutoSize = True
        Me.ChbxSam.Location = New System.Drawing.Point(150, 38)
        Me.ChbxSam.Name = "ChbxSam"
        Me.ChbxSam.Size = New System.Drawing.Size(67, 17)
        Me.ChbxSam.TabIndex = 17
        Me.ChbxSam.Text = "Samstag"
        Me.ChbxSam.UseVisualStyleBackColor = True
        '
        'ChbxFrei
        '
        Me.ChbxFrei.AutoSize = True
        Me.ChbxFrei.Location = New System.Drawing.Point(82, 38)
        Me.ChbxFrei.Name = "ChbxFrei"
        Me.ChbxFrei.Size = New System.Drawing.Size(58, 17)
        Me.ChbxFrei.TabIndex = 16
        Me.ChbxFrei.Text = "Freitag"
        Me.ChbxFrei.UseVisualStyleBackColor = True
        '
        'ChbxDonn
        '
        Me.ChbxDonn.AutoSize = True
        Me.ChbxDonn.Location = New System.Drawing.Point(6, 38)
        Me.ChbxDonn.Name = "ChbxDonn"
        Me.ChbxDonn.Size = New System.Drawing.Size(81, 17)
        Me.ChbxDonn.TabIndex = 15
        Me.ChbxDonn.Text = "Donnerstag"
        Me.ChbxDonn.UseVisualStyleBackColor = True
        '
        'ChbxMitt
        '
        Me.ChbxMitt.AutoSize = True
        Me.ChbxMitt.Location = New System.Drawing.Point(224, 18)
        Me.ChbxMitt.Name = "ChbxMitt"
        Me.ChbxMitt.Size = New System.Drawing.Size(69, 17)
        Me.ChbxMitt.TabIndex = 14
        Me.ChbxMitt.Text = "Mittwoch"
        Me.ChbxMitt.UseVisualStyleBackColor = True
        '
        'ChbxDien
        '
        Me.ChbxDien.AutoSize = True
        Me.ChbxDien.Location = New System.Drawing.Point(150, 18)
        Me.ChbxDien.Name = "ChbxDien"
        Me.ChbxDien.Size = New System.Drawing.Size(68, 17)
        Me.ChbxDien.TabIndex = 13
        Me.ChbxDien.Text = "Dienstag"
        Me.ChbxDien.UseVisualStyleBackColor = True
        '
        'ChbxMon
        '
        Me.ChbxMon.AutoSize = True
        Me.ChbxMon.Location = New System.Drawing.Point(82, 18)
        Me.ChbxMon.Name = "ChbxMon"
        Me.ChbxMon.Size = New System.Drawing.Size(62, 17)
        Me.ChbxMon.TabIndex = 12
        Me.ChbxMon.Text = "Montag"
        Me.ChbxMon.UseVisualStyleBackColor = True
        '
        'ChbxSonn
        '
        Me.ChbxSonn.AutoSize = True
        Me.ChbxSonn.Location = New System.Drawing.Point(6, 18)
        Me.ChbxSonn.Name = "ChbxSonn"
        Me.ChbxSonn.Size = New System.Drawing.Size(66, 17)
        Me.ChbxSonn.TabIndex = 11
        Me.ChbxSonn.Text = "Sonntag"
        Me.ChbxSonn.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.BackgroundImage = CType(resources.GetObject("Button4.BackgroundImage"), System.Drawing.Image)
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(293, 18)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(37, 37)
        Me.Button4.TabIndex = 10
        Me.Button4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Button4, "Speichern")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'BtnDelPrev4
        '
        Me.BtnDelPrev4.BackgroundImage = My.Resources.Resources.delete
        Me.BtnDelPrev4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnDelPrev4.Location = New System.Drawing.Point(330, 540)
        Me.BtnDelPrev4.Name = "BtnDelPrev4"
        Me.BtnDelPrev4.Size = New System.Drawing.Size(23, 23)
        Me.BtnDelPrev4.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.BtnDelPrev4, "Das ausgewählte Element wird gelöscht!")
        Me.BtnDelPrev4.UseVisualStyleBackColor = True
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(196, 491)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(94, 13)
        Me.Label51.TabIndex = 29
        Me.Label51.Text = "Täglich mit Uhrzeit"
        '
        'LbxPreview4
        '
        Me.LbxPreview4.BackColor = System.Drawing.Color.Silver
        Me.LbxPreview4.FormattingEnabled = True
        Me.LbxPreview4.Location = New System.Drawing.Point(199, 507)
        Me.LbxPreview4.Name = "LbxPreview4"
        Me.LbxPreview4.Size = New System.Drawing.Size(125, 56)
        Me.LbxPreview4.TabIndex = 28
        '
        'BtnDelPrev3
        '
        Me.BtnDelPrev3.BackgroundImage = My.Resources.Resources.delete
        Me.BtnDelPrev3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnDelPrev3.Location = New System.Drawing.Point(141, 540)
        Me.BtnDelPrev3.Name = "BtnDelPrev3"
        Me.BtnDelPrev3.Size = New System.Drawing.Size(23, 23)
        Me.BtnDelPrev3.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.BtnDelPrev3, "Das ausgewählte Element wird gelöscht!")
        Me.BtnDelPrev3.UseVisualStyleBackColor = True
        '
        'BtnDelPrev2
        '
        Me.BtnDelPrev2.BackgroundImage = My.Resources.Resources.delete
        Me.BtnDelPrev2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnDelPrev2.Location = New System.Drawing.Point(330, 465)
        Me.BtnDelPrev2.Name = "BtnDelPrev2"
        Me.BtnDelPrev2.Size = New System.Drawing.Size(23, 23)
        Me.BtnDelPrev2.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.BtnDelPrev2, "Das ausgewählte Element wird gelöscht!")
        Me.BtnDelPrev2.UseVisualStyleBackColor = True
        '
        'BtnDelPrev1
        '
        Me.BtnDelPrev1.BackgroundImage = My.Resources.Resources.delete
        Me.BtnDelPrev1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnDelPrev1.Location = New System.Drawing.Point(326, 389)
        Me.BtnDelPrev1.Name = "BtnDelPrev1"
        Me.BtnDelPrev1.Size = New System.Drawing.Size(23, 23)
        Me.BtnDelPrev1.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.BtnDelPrev1, "Das ausgewählte Element wird gelöscht!")
        Me.BtnDelPrev1.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(287, 248)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(66, 23)
        Me.Button7.TabIndex = 24
        Me.Button7.Text = "Bereinigen"
        Me.ToolTip1.SetToolTip(Me.Button7, "Löscht in derVergangenheit liegende Aufgaben")
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(7, 491)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(105, 13)
        Me.Label43.TabIndex = 23
        Me.Label43.Text = "Täglich ohne Uhrzeit"
        '
        'LbxPreview3
        '
        Me.LbxPreview3.BackColor = System.Drawing.Color.Silver
        Me.LbxPreview3.FormattingEnabled = True
        Me.LbxPreview3.Location = New System.Drawing.Point(10, 507)
        Me.LbxPreview3.Name = "LbxPreview3"
        Me.LbxPreview3.Size = New System.Drawing.Size(125, 56)
        Me.LbxPreview3.TabIndex = 22
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(147, 415)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(21, 13)
        Me.Label42.TabIndex = 21
        Me.Label42.Text = "um"
        '
        'TbxPreviewZeit
        '
        Me.TbxPreviewZeit.Location = New System.Drawing.Point(150, 431)
        Me.TbxPreviewZeit.Multiline = True
        Me.TbxPreviewZeit.Name = "TbxPreviewZeit"
        Me.TbxPreviewZeit.ReadOnly = True
        Me.TbxPreviewZeit.Size = New System.Drawing.Size(48, 20)
        Me.TbxPreviewZeit.TabIndex = 20
        '
        'TbxPreview2
        '
        Me.TbxPreview2.Location = New System.Drawing.Point(207, 431)
        Me.TbxPreview2.Multiline = True
        Me.TbxPreview2.Name = "TbxPreview2"
        Me.TbxPreview2.ReadOnly = True
        Me.TbxPreview2.Size = New System.Drawing.Size(117, 57)
        Me.TbxPreview2.TabIndex = 19
        '
        'TbxPreview1
        '
        Me.TbxPreview1.Location = New System.Drawing.Point(150, 356)
        Me.TbxPreview1.Multiline = True
        Me.TbxPreview1.Name = "TbxPreview1"
        Me.TbxPreview1.ReadOnly = True
        Me.TbxPreview1.Size = New System.Drawing.Size(174, 56)
        Me.TbxPreview1.TabIndex = 18
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(7, 415)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(63, 13)
        Me.Label41.TabIndex = 17
        Me.Label41.Text = "Einmalig am"
        '
        'LbxPreview2
        '
        Me.LbxPreview2.BackColor = System.Drawing.Color.Silver
        Me.LbxPreview2.FormattingEnabled = True
        Me.LbxPreview2.Location = New System.Drawing.Point(10, 431)
        Me.LbxPreview2.Name = "LbxPreview2"
        Me.LbxPreview2.Size = New System.Drawing.Size(125, 56)
        Me.LbxPreview2.TabIndex = 16
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(7, 340)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(109, 13)
        Me.Label35.TabIndex = 15
        Me.Label35.Text = "Einmalig ohne Uhrzeit"
        '
        'BtnPreviewToDo
        '
        Me.BtnPreviewToDo.Location = New System.Drawing.Point(156, 248)
        Me.BtnPreviewToDo.Name = "BtnPreviewToDo"
        Me.BtnPreviewToDo.Size = New System.Drawing.Size(125, 23)
        Me.BtnPreviewToDo.TabIndex = 14
        Me.BtnPreviewToDo.Text = "Vorschau aktualisieren"
        Me.BtnPreviewToDo.UseVisualStyleBackColor = True
        '
        'LbxPreview1
        '
        Me.LbxPreview1.BackColor = System.Drawing.Color.Silver
        Me.LbxPreview1.FormattingEnabled = True
        Me.LbxPreview1.Location = New System.Drawing.Point(10, 356)
        Me.LbxPreview1.Name = "LbxPreview1"
        Me.LbxPreview1.Size = New System.Drawing.Size(125, 56)
        Me.LbxPreview1.TabIndex = 13
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.hostTbxArbeit)
        Me.GroupBox13.Controls.Add(Me.Button6)
        Me.GroupBox13.Location = New System.Drawing.Point(10, 19)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(343, 65)
        Me.GroupBox13.TabIndex = 12
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Was ist zu tun?"
        '
        'hostTbxArbeit
        '
        Me.hostTbxArbeit.Location = New System.Drawing.Point(51, 16)
        Me.hostTbxArbeit.Name = "hostTbxArbeit"
        Me.hostTbxArbeit.Size = New System.Drawing.Size(286, 43)
        Me.hostTbxArbeit.TabIndex = 12
        Me.hostTbxArbeit.Text = "ElementHost1"
        Me.hostTbxArbeit.Child = Nothing
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(6, 16)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(39, 23)
        Me.Button6.TabIndex = 11
        Me.Button6.TabStop = False
        Me.Button6.Text = "Neu"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label33)
        Me.GroupBox12.Controls.Add(Me.DtpDailyTime)
        Me.GroupBox12.Controls.Add(Me.Label34)
        Me.GroupBox12.Controls.Add(Me.BtnToDoSpeichern)
        Me.GroupBox12.Controls.Add(Me.RdbtnTäglich)
        Me.GroupBox12.Controls.Add(Me.Label32)
        Me.GroupBox12.Controls.Add(Me.DtpTime)
        Me.GroupBox12.Controls.Add(Me.Label31)
        Me.GroupBox12.Controls.Add(Me.DtpDate)
        Me.GroupBox12.Controls.Add(Me.RdbtnEinmalig)
        Me.GroupBox12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox12.Location = New System.Drawing.Point(10, 87)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(343, 95)
        Me.GroupBox12.TabIndex = 11
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Wann soll es getan werden?"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(184, 70)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(24, 13)
        Me.Label33.TabIndex = 12
        Me.Label33.Text = "Uhr"
        '
        'DtpDailyTime
        '
        Me.DtpDailyTime.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtpDailyTime.Checked = False
        Me.DtpDailyTime.CustomFormat = "H mm"
        Me.DtpDailyTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.DtpDailyTime.Location = New System.Drawing.Point(104, 66)
        Me.DtpDailyTime.Name = "DtpDailyTime"
        Me.DtpDailyTime.ShowCheckBox = True
        Me.DtpDailyTime.Size = New System.Drawing.Size(74, 20)
        Me.DtpDailyTime.TabIndex = 11
        Me.DtpDailyTime.Value = New Date(2013, 12, 10, 13, 30, 11, 0)
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(73, 70)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(24, 13)
        Me.Label34.TabIndex = 10
        Me.Label34.Text = "um "
        '
        'BtnToDoSpeichern
        '
        Me.BtnToDoSpeichern.BackgroundImage = CType(resources.GetObject("BtnToDoSpeichern.BackgroundImage"), System.Drawing.Image)
    End Sub
End Class
