<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SE_Sondereinsatz
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GbxEinsatz = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CbxOffeneEinsätze = New System.Windows.Forms.ComboBox()
        Me.BtnFortsetzen = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TbxStichwort = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TbxObjekt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TbxStrasse = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TbxOrt = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TbxAlarmzeit = New System.Windows.Forms.TextBox()
        Me.BtnEinsatzStarten = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtEinsatzleiter = New System.Windows.Forms.TextBox()
        Me.BtnEinsatzleiter = New System.Windows.Forms.Button()
        Me.BtnMA = New System.Windows.Forms.Button()
        Me.BtnAusrüstung = New System.Windows.Forms.Button()
        Me.BtnPatienten = New System.Windows.Forms.Button()
        Me.BtnDrucken = New System.Windows.Forms.Button()
        Me.LblEinsatz = New System.Windows.Forms.Label()
        Me.DgvEinsatz = New System.Windows.Forms.DataGridView()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CbxVon = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CbxAn = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CbxUeber = New System.Windows.Forms.ComboBox()
        Me.BtnTextbausteine = New System.Windows.Forms.Button()
        Me.TbxMeldung = New System.Windows.Forms.TextBox()
        Me.BtnMeldungSpeichern = New System.Windows.Forms.Button()
        Me.GbxEMittel = New System.Windows.Forms.GroupBox()
        Me.BtnPinwand = New System.Windows.Forms.Button()
        Me.FlpKomfort = New System.Windows.Forms.FlowLayoutPanel()
        Me.GbxPatient = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TbxPatName = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TbxPatVorname = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TbxPatGebDatum = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TbxPatMassnahme = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TbxPatZusatz = New System.Windows.Forms.TextBox()
        Me.BtnPatientSpeichern = New System.Windows.Forms.Button()
        Me.BtnEinsatzende = New System.Windows.Forms.Button()
        Me.BtnSchliessen = New System.Windows.Forms.Button()
        Me.GbxEinsatz.SuspendLayout()
        Me.GbxEMittel.SuspendLayout()
        Me.GbxPatient.SuspendLayout()
        CType(Me.DgvEinsatz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GbxEinsatz
        '
        Me.GbxEinsatz.Controls.Add(Me.Label1)
        Me.GbxEinsatz.Controls.Add(Me.CbxOffeneEinsätze)
        Me.GbxEinsatz.Controls.Add(Me.BtnFortsetzen)
        Me.GbxEinsatz.Controls.Add(Me.Label2)
        Me.GbxEinsatz.Controls.Add(Me.TbxStichwort)
        Me.GbxEinsatz.Controls.Add(Me.Label3)
        Me.GbxEinsatz.Controls.Add(Me.TbxObjekt)
        Me.GbxEinsatz.Controls.Add(Me.Label4)
        Me.GbxEinsatz.Controls.Add(Me.TbxStrasse)
        Me.GbxEinsatz.Controls.Add(Me.Label5)
        Me.GbxEinsatz.Controls.Add(Me.TbxOrt)
        Me.GbxEinsatz.Controls.Add(Me.Label12)
        Me.GbxEinsatz.Controls.Add(Me.TbxAlarmzeit)
        Me.GbxEinsatz.Controls.Add(Me.BtnEinsatzStarten)
        Me.GbxEinsatz.Location = New System.Drawing.Point(12, 8)
        Me.GbxEinsatz.Name = "GbxEinsatz"
        Me.GbxEinsatz.Size = New System.Drawing.Size(760, 112)
        Me.GbxEinsatz.TabIndex = 0
        Me.GbxEinsatz.Text = "Einsatz"
        Me.GbxEinsatz.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Offene Einsätze:"
        '
        'CbxOffeneEinsätze
        '
        Me.CbxOffeneEinsätze.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbxOffeneEinsätze.Location = New System.Drawing.Point(110, 19)
        Me.CbxOffeneEinsätze.Name = "CbxOffeneEinsätze"
        Me.CbxOffeneEinsätze.Size = New System.Drawing.Size(420, 21)
        Me.CbxOffeneEinsätze.TabIndex = 2
        '
        'BtnFortsetzen
        '
        Me.BtnFortsetzen.Location = New System.Drawing.Point(540, 17)
        Me.BtnFortsetzen.Name = "BtnFortsetzen"
        Me.BtnFortsetzen.Size = New System.Drawing.Size(200, 23)
        Me.BtnFortsetzen.TabIndex = 3
        Me.BtnFortsetzen.Text = "Einsatz fortsetzen"
        Me.BtnFortsetzen.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Stichwort:"
        '
        'TbxStichwort
        '
        Me.TbxStichwort.Location = New System.Drawing.Point(110, 49)
        Me.TbxStichwort.Name = "TbxStichwort"
        Me.TbxStichwort.Size = New System.Drawing.Size(180, 20)
        Me.TbxStichwort.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(300, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Objekt:"
        '
        'TbxObjekt
        '
        Me.TbxObjekt.Location = New System.Drawing.Point(360, 49)
        Me.TbxObjekt.Name = "TbxObjekt"
        Me.TbxObjekt.Size = New System.Drawing.Size(170, 20)
        Me.TbxObjekt.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 82)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Straße:"
        '
        'TbxStrasse
        '
        Me.TbxStrasse.Location = New System.Drawing.Point(110, 79)
        Me.TbxStrasse.Name = "TbxStrasse"
        Me.TbxStrasse.Size = New System.Drawing.Size(180, 20)
        Me.TbxStrasse.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(300, 82)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(30, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Ort:"
        '
        'TbxOrt
        '
        Me.TbxOrt.Location = New System.Drawing.Point(360, 79)
        Me.TbxOrt.Name = "TbxOrt"
        Me.TbxOrt.Size = New System.Drawing.Size(170, 20)
        Me.TbxOrt.TabIndex = 11
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(540, 52)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 13)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Alarmzeit:"
        '
        'TbxAlarmzeit
        '
        Me.TbxAlarmzeit.Location = New System.Drawing.Point(610, 49)
        Me.TbxAlarmzeit.Name = "TbxAlarmzeit"
        Me.TbxAlarmzeit.Size = New System.Drawing.Size(130, 20)
        Me.TbxAlarmzeit.TabIndex = 13
        '
        'BtnEinsatzStarten
        '
        Me.BtnEinsatzStarten.Location = New System.Drawing.Point(540, 77)
        Me.BtnEinsatzStarten.Name = "BtnEinsatzStarten"
        Me.BtnEinsatzStarten.Size = New System.Drawing.Size(200, 23)
        Me.BtnEinsatzStarten.TabIndex = 14
        Me.BtnEinsatzStarten.Text = "Neuen Einsatz starten"
        Me.BtnEinsatzStarten.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(784, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Einsatzleiter:"
        '
        'txtEinsatzleiter
        '
        Me.txtEinsatzleiter.ReadOnly = True
        Me.txtEinsatzleiter.Location = New System.Drawing.Point(784, 30)
        Me.txtEinsatzleiter.Name = "txtEinsatzleiter"
        Me.txtEinsatzleiter.Size = New System.Drawing.Size(240, 20)
        Me.txtEinsatzleiter.TabIndex = 16
        '
        'BtnEinsatzleiter
        '
        Me.BtnEinsatzleiter.Location = New System.Drawing.Point(1030, 28)
        Me.BtnEinsatzleiter.Name = "BtnEinsatzleiter"
        Me.BtnEinsatzleiter.Size = New System.Drawing.Size(140, 23)
        Me.BtnEinsatzleiter.TabIndex = 17
        Me.BtnEinsatzleiter.Text = "Wechsel"
        Me.BtnEinsatzleiter.UseVisualStyleBackColor = True
        '
        'BtnMA
        '
        Me.BtnMA.Location = New System.Drawing.Point(784, 60)
        Me.BtnMA.Name = "BtnMA"
        Me.BtnMA.Size = New System.Drawing.Size(190, 23)
        Me.BtnMA.TabIndex = 18
        Me.BtnMA.Text = "Einsatzkräfte"
        Me.BtnMA.UseVisualStyleBackColor = True
        '
        'BtnAusrüstung
        '
        Me.BtnAusrüstung.Location = New System.Drawing.Point(980, 60)
        Me.BtnAusrüstung.Name = "BtnAusrüstung"
        Me.BtnAusrüstung.Size = New System.Drawing.Size(190, 23)
        Me.BtnAusrüstung.TabIndex = 19
        Me.BtnAusrüstung.Text = "Ausrüstung"
        Me.BtnAusrüstung.UseVisualStyleBackColor = True
        '
        'BtnPatienten
        '
        Me.BtnPatienten.Location = New System.Drawing.Point(784, 90)
        Me.BtnPatienten.Name = "BtnPatienten"
        Me.BtnPatienten.Size = New System.Drawing.Size(190, 23)
        Me.BtnPatienten.TabIndex = 20
        Me.BtnPatienten.Text = "Patienten anzeigen"
        Me.BtnPatienten.UseVisualStyleBackColor = True
        '
        'BtnDrucken
        '
        Me.BtnDrucken.Image = My.Resources.Resources.printer_green
        Me.BtnDrucken.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnDrucken.Location = New System.Drawing.Point(980, 90)
        Me.BtnDrucken.Name = "BtnDrucken"
        Me.BtnDrucken.Size = New System.Drawing.Size(190, 23)
        Me.BtnDrucken.TabIndex = 21
        Me.BtnDrucken.Text = "Protokoll drucken"
        Me.BtnDrucken.UseVisualStyleBackColor = True
        '
        'LblEinsatz
        '
        Me.LblEinsatz.AutoSize = True
        Me.LblEinsatz.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LblEinsatz.Location = New System.Drawing.Point(12, 126)
        Me.LblEinsatz.Name = "LblEinsatz"
        Me.LblEinsatz.Size = New System.Drawing.Size(760, 18)
        Me.LblEinsatz.TabIndex = 22
        Me.LblEinsatz.Text = "Kein Einsatz geöffnet"
        '
        'DgvEinsatz
        '
        Me.DgvEinsatz.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvEinsatz.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvEinsatz.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DgvEinsatz.Location = New System.Drawing.Point(12, 148)
        Me.DgvEinsatz.Name = "DgvEinsatz"
        Me.DgvEinsatz.Size = New System.Drawing.Size(1160, 330)
        Me.DgvEinsatz.TabIndex = 23
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 490)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 13)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Von:"
        '
        'CbxVon
        '
        Me.CbxVon.Location = New System.Drawing.Point(50, 487)
        Me.CbxVon.Name = "CbxVon"
        Me.CbxVon.Size = New System.Drawing.Size(180, 21)
        Me.CbxVon.TabIndex = 25
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(240, 490)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(25, 13)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "An:"
        '
        'CbxAn
        '
        Me.CbxAn.Location = New System.Drawing.Point(270, 487)
        Me.CbxAn.Name = "CbxAn"
        Me.CbxAn.Size = New System.Drawing.Size(180, 21)
        Me.CbxAn.TabIndex = 27
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(460, 490)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 13)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "Über:"
        '
        'CbxUeber
        '
        Me.CbxUeber.Location = New System.Drawing.Point(500, 487)
        Me.CbxUeber.Name = "CbxUeber"
        Me.CbxUeber.Size = New System.Drawing.Size(180, 21)
        Me.CbxUeber.TabIndex = 29
        '
        'BtnTextbausteine
        '
        Me.BtnTextbausteine.Location = New System.Drawing.Point(690, 485)
        Me.BtnTextbausteine.Name = "BtnTextbausteine"
        Me.BtnTextbausteine.Size = New System.Drawing.Size(130, 23)
        Me.BtnTextbausteine.TabIndex = 30
        Me.BtnTextbausteine.Text = "Textbausteine"
        Me.BtnTextbausteine.UseVisualStyleBackColor = True
        '
        'TbxMeldung
        '
        Me.TbxMeldung.Multiline = True
        Me.TbxMeldung.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TbxMeldung.Location = New System.Drawing.Point(12, 515)
        Me.TbxMeldung.Name = "TbxMeldung"
        Me.TbxMeldung.Size = New System.Drawing.Size(808, 90)
        Me.TbxMeldung.TabIndex = 31
        '
        'BtnMeldungSpeichern
        '
        Me.BtnMeldungSpeichern.Image = My.Resources.Resources.SaveIco
        Me.BtnMeldungSpeichern.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMeldungSpeichern.Location = New System.Drawing.Point(690, 611)
        Me.BtnMeldungSpeichern.Name = "BtnMeldungSpeichern"
        Me.BtnMeldungSpeichern.Size = New System.Drawing.Size(130, 23)
        Me.BtnMeldungSpeichern.TabIndex = 32
        Me.BtnMeldungSpeichern.Text = "Meldung speichern"
        Me.BtnMeldungSpeichern.UseVisualStyleBackColor = True
        '
        'GbxEMittel
        '
        Me.GbxEMittel.Controls.Add(Me.BtnPinwand)
        Me.GbxEMittel.Controls.Add(Me.FlpKomfort)
        Me.GbxEMittel.Location = New System.Drawing.Point(832, 484)
        Me.GbxEMittel.Name = "GbxEMittel"
        Me.GbxEMittel.Size = New System.Drawing.Size(340, 190)
        Me.GbxEMittel.TabIndex = 33
        Me.GbxEMittel.Text = "Einsatzmittel"
        Me.GbxEMittel.TabStop = False
        '
        'BtnPinwand
        '
        Me.BtnPinwand.Location = New System.Drawing.Point(10, 20)
        Me.BtnPinwand.Name = "BtnPinwand"
        Me.BtnPinwand.Size = New System.Drawing.Size(150, 23)
        Me.BtnPinwand.TabIndex = 34
        Me.BtnPinwand.Text = "Pinwand"
        Me.BtnPinwand.UseVisualStyleBackColor = True
        '
        'FlpKomfort
        '
        Me.FlpKomfort.AutoScroll = True
        Me.FlpKomfort.Location = New System.Drawing.Point(10, 50)
        Me.FlpKomfort.Name = "FlpKomfort"
        Me.FlpKomfort.Size = New System.Drawing.Size(320, 132)
        Me.FlpKomfort.TabIndex = 35
        '
        'GbxPatient
        '
        Me.GbxPatient.Controls.Add(Me.Label10)
        Me.GbxPatient.Controls.Add(Me.TbxPatName)
        Me.GbxPatient.Controls.Add(Me.Label11)
        Me.GbxPatient.Controls.Add(Me.TbxPatVorname)
        Me.GbxPatient.Controls.Add(Me.Label13)
        Me.GbxPatient.Controls.Add(Me.TbxPatGebDatum)
        Me.GbxPatient.Controls.Add(Me.Label14)
        Me.GbxPatient.Controls.Add(Me.TbxPatMassnahme)
        Me.GbxPatient.Controls.Add(Me.Label15)
        Me.GbxPatient.Controls.Add(Me.TbxPatZusatz)
        Me.GbxPatient.Controls.Add(Me.BtnPatientSpeichern)
        Me.GbxPatient.Location = New System.Drawing.Point(12, 640)
        Me.GbxPatient.Name = "GbxPatient"
        Me.GbxPatient.Size = New System.Drawing.Size(808, 110)
        Me.GbxPatient.TabIndex = 36
        Me.GbxPatient.Text = "Patient erfassen"
        Me.GbxPatient.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 13)
        Me.Label10.TabIndex = 37
        Me.Label10.Text = "Name:"
        '
        'TbxPatName
        '
        Me.TbxPatName.Location = New System.Drawing.Point(80, 19)
        Me.TbxPatName.Name = "TbxPatName"
        Me.TbxPatName.Size = New System.Drawing.Size(150, 20)
        Me.TbxPatName.TabIndex = 38
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(240, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 13)
        Me.Label11.TabIndex = 39
        Me.Label11.Text = "Vorname:"
        '
        'TbxPatVorname
        '
        Me.TbxPatVorname.Location = New System.Drawing.Point(300, 19)
        Me.TbxPatVorname.Name = "TbxPatVorname"
        Me.TbxPatVorname.Size = New System.Drawing.Size(150, 20)
        Me.TbxPatVorname.TabIndex = 40
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(460, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 13)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "Geburtsdatum:"
        '
        'TbxPatGebDatum
        '
        Me.TbxPatGebDatum.Location = New System.Drawing.Point(550, 19)
        Me.TbxPatGebDatum.Name = "TbxPatGebDatum"
        Me.TbxPatGebDatum.Size = New System.Drawing.Size(100, 20)
        Me.TbxPatGebDatum.TabIndex = 42
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 52)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(65, 13)
        Me.Label14.TabIndex = 43
        Me.Label14.Text = "Maßnahme:"
        '
        'TbxPatMassnahme
        '
        Me.TbxPatMassnahme.Location = New System.Drawing.Point(80, 49)
        Me.TbxPatMassnahme.Name = "TbxPatMassnahme"
        Me.TbxPatMassnahme.Size = New System.Drawing.Size(370, 20)
        Me.TbxPatMassnahme.TabIndex = 44
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(460, 52)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(45, 13)
        Me.Label15.TabIndex = 45
        Me.Label15.Text = "Zusatz:"
        '
        'TbxPatZusatz
        '
        Me.TbxPatZusatz.Location = New System.Drawing.Point(550, 49)
        Me.TbxPatZusatz.Name = "TbxPatZusatz"
        Me.TbxPatZusatz.Size = New System.Drawing.Size(240, 20)
        Me.TbxPatZusatz.TabIndex = 46
        '
        'BtnPatientSpeichern
        '
        Me.BtnPatientSpeichern.Location = New System.Drawing.Point(660, 78)
        Me.BtnPatientSpeichern.Name = "BtnPatientSpeichern"
        Me.BtnPatientSpeichern.Size = New System.Drawing.Size(130, 23)
        Me.BtnPatientSpeichern.TabIndex = 47
        Me.BtnPatientSpeichern.Text = "Patient speichern"
        Me.BtnPatientSpeichern.UseVisualStyleBackColor = True
        '
        'BtnEinsatzende
        '
        Me.BtnEinsatzende.Location = New System.Drawing.Point(832, 690)
        Me.BtnEinsatzende.Name = "BtnEinsatzende"
        Me.BtnEinsatzende.Size = New System.Drawing.Size(160, 28)
        Me.BtnEinsatzende.TabIndex = 48
        Me.BtnEinsatzende.Text = "Einsatz beenden"
        Me.BtnEinsatzende.UseVisualStyleBackColor = True
        '
        'BtnSchliessen
        '
        Me.BtnSchliessen.Location = New System.Drawing.Point(1012, 690)
        Me.BtnSchliessen.Name = "BtnSchliessen"
        Me.BtnSchliessen.Size = New System.Drawing.Size(160, 28)
        Me.BtnSchliessen.TabIndex = 49
        Me.BtnSchliessen.Text = "Schließen"
        Me.BtnSchliessen.UseVisualStyleBackColor = True
        '
        'SE_Sondereinsatz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1184, 761)
        Me.Controls.Add(Me.BtnSchliessen)
        Me.Controls.Add(Me.BtnEinsatzende)
        Me.Controls.Add(Me.GbxPatient)
        Me.Controls.Add(Me.GbxEMittel)
        Me.Controls.Add(Me.BtnMeldungSpeichern)
        Me.Controls.Add(Me.TbxMeldung)
        Me.Controls.Add(Me.BtnTextbausteine)
        Me.Controls.Add(Me.CbxUeber)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.CbxAn)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.CbxVon)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.DgvEinsatz)
        Me.Controls.Add(Me.LblEinsatz)
        Me.Controls.Add(Me.BtnDrucken)
        Me.Controls.Add(Me.BtnPatienten)
        Me.Controls.Add(Me.BtnAusrüstung)
        Me.Controls.Add(Me.BtnMA)
        Me.Controls.Add(Me.BtnEinsatzleiter)
        Me.Controls.Add(Me.txtEinsatzleiter)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.GbxEinsatz)
        Me.MinimumSize = New System.Drawing.Size(1200, 800)
        Me.Name = "SE_Sondereinsatz"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sondereinsatz"
        Me.GbxEinsatz.ResumeLayout(False)
        Me.GbxEinsatz.PerformLayout()
        Me.GbxEMittel.ResumeLayout(False)
        Me.GbxEMittel.PerformLayout()
        Me.GbxPatient.ResumeLayout(False)
        Me.GbxPatient.PerformLayout()
        CType(Me.DgvEinsatz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GbxEinsatz As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CbxOffeneEinsätze As System.Windows.Forms.ComboBox
    Friend WithEvents BtnFortsetzen As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TbxStichwort As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TbxObjekt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TbxStrasse As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TbxOrt As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TbxAlarmzeit As System.Windows.Forms.TextBox
    Friend WithEvents BtnEinsatzStarten As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtEinsatzleiter As System.Windows.Forms.TextBox
    Friend WithEvents BtnEinsatzleiter As System.Windows.Forms.Button
    Friend WithEvents BtnMA As System.Windows.Forms.Button
    Friend WithEvents BtnAusrüstung As System.Windows.Forms.Button
    Friend WithEvents BtnPatienten As System.Windows.Forms.Button
    Friend WithEvents BtnDrucken As System.Windows.Forms.Button
    Friend WithEvents LblEinsatz As System.Windows.Forms.Label
    Friend WithEvents DgvEinsatz As System.Windows.Forms.DataGridView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CbxVon As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents CbxAn As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CbxUeber As System.Windows.Forms.ComboBox
    Friend WithEvents BtnTextbausteine As System.Windows.Forms.Button
    Friend WithEvents TbxMeldung As System.Windows.Forms.TextBox
    Friend WithEvents BtnMeldungSpeichern As System.Windows.Forms.Button
    Friend WithEvents GbxEMittel As System.Windows.Forms.GroupBox
    Friend WithEvents BtnPinwand As System.Windows.Forms.Button
    Friend WithEvents FlpKomfort As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents GbxPatient As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TbxPatName As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TbxPatVorname As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TbxPatGebDatum As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TbxPatMassnahme As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TbxPatZusatz As System.Windows.Forms.TextBox
    Friend WithEvents BtnPatientSpeichern As System.Windows.Forms.Button
    Friend WithEvents BtnEinsatzende As System.Windows.Forms.Button
    Friend WithEvents BtnSchliessen As System.Windows.Forms.Button
End Class
