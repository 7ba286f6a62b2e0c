Partial Class FormAdmin
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAdmin))
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabRechte = New System.Windows.Forms.TabPage()
        Me.GbxKennwörter = New System.Windows.Forms.GroupBox()
        Me.RdbtnEinzelneRechte = New System.Windows.Forms.RadioButton()
        Me.TbxNutzerKennwort1 = New System.Windows.Forms.TextBox()
        Me.RdbtnAlleRechte = New System.Windows.Forms.RadioButton()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.TbxNutzerKennwort2 = New System.Windows.Forms.TextBox()
        Me.BtnNutzerAnlegen = New System.Windows.Forms.Button()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Gbx1 = New System.Windows.Forms.GroupBox()
        Me.LblSicherheitskennwort = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TbxMail = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.BtnKwSpeichern = New System.Windows.Forms.Button()
        Me.TbxKw = New System.Windows.Forms.TextBox()
        Me.CbxKw = New System.Windows.Forms.ComboBox()
        Me.GbxNutzerrechte = New System.Windows.Forms.GroupBox()
        Me.LblWarnung = New System.Windows.Forms.Label()
        Me.GbxKennwortÄnderung = New System.Windows.Forms.GroupBox()
        Me.BtnKwÄndern = New System.Windows.Forms.Button()
        Me.TbxAltesKw = New System.Windows.Forms.TextBox()
        Me.TbxNeuesKw2 = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TbxNeuesKw1 = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.BtnNutzerLöschen = New System.Windows.Forms.Button()
        Me.GbxRechte = New System.Windows.Forms.GroupBox()
        Me.ChLBxNutzerrechte = New System.Windows.Forms.CheckedListBox()
        Me.BtnNutzerAktualisieren = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.LbxNutzer = New System.Windows.Forms.ListBox()
        Me.GbxNeuerNutzer = New System.Windows.Forms.GroupBox()
        Me.TbxNutzer = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TabEinstellungen = New System.Windows.Forms.TabPage()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.BtnDeletePostausgang = New System.Windows.Forms.Button()
        Me.BtnSavePostausgang = New System.Windows.Forms.Button()
        Me.TbxEmail19 = New System.Windows.Forms.TextBox()
        Me.TbxEmail18 = New System.Windows.Forms.TextBox()
        Me.ChBxEmailZeichen = New System.Windows.Forms.CheckBox()
        Me.TbxEmail17 = New System.Windows.Forms.TextBox()
        Me.TbxEmail16 = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.ChbxCARDAS = New System.Windows.Forms.CheckBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.RbtnWetter3 = New System.Windows.Forms.RadioButton()
        Me.RbtnWetter2 = New System.Windows.Forms.RadioButton()
        Me.RbtnWetter1 = New System.Windows.Forms.RadioButton()
        Me.GbxInternetzugriff = New System.Windows.Forms.GroupBox()
        Me.BtnTestInternetzugriff = New System.Windows.Forms.Button()
        Me.BtnSaveInternetzugriff = New System.Windows.Forms.Button()
        Me.TbxURL = New System.Windows.Forms.TextBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Buttonquit15 = New System.Windows.Forms.Button()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.LbxURL = New System.Windows.Forms.ListBox()
        Me.GbxSuchziel = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.BtnSuchziel = New System.Windows.Forms.Button()
        Me.ChBxText = New System.Windows.Forms.CheckBox()
        Me.ChBxBetreff = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.BtnSound4 = New System.Windows.Forms.Button()
        Me.ChbxAlarmton4_Aus = New System.Windows.Forms.CheckBox()
        Me.BtnSoundtest4 = New System.Windows.Forms.Button()
        Me.ChbxAlarmton4_3 = New System.Windows.Forms.CheckBox()
        Me.ChbxAlarmton4_2 = New System.Windows.Forms.CheckBox()
        Me.ChbxAlarmton4_1 = New System.Windows.Forms.CheckBox()
        Me.GbxSprachausgabe = New System.Windows.Forms.GroupBox()
        Me.BtnAlarmtext = New System.Windows.Forms.Button()
        Me.BtnSprachtest = New System.Windows.Forms.Button()
        Me.TbxAlarmtext = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.ChbxZeichenEmail = New System.Windows.Forms.CheckBox()
        Me.BtnVerbTestKonto = New System.Windows.Forms.Button()
        Me.BtnVerbTestServer = New System.Windows.Forms.Button()
        Me.BtnE_Mail = New System.Windows.Forms.Button()
        Me.TbxMailPasswort = New System.Windows.Forms.TextBox()
        Me.TbxMailNutzer = New System.Windows.Forms.TextBox()
        Me.TbxServer = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.ChbxZeichenSMS = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TbxPasswort = New System.Windows.Forms.TextBox()
        Me.TbxSeriennummer = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BtnSMSCreator = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.BtnSound3 = New System.Windows.Forms.Button()
        Me.ChbxAlarmton3_Aus = New System.Windows.Forms.CheckBox()
        Me.BtnSoundtest3 = New System.Windows.Forms.Button()
        Me.ChbxAlarmton3_3 = New System.Windows.Forms.CheckBox()
        Me.ChbxAlarmton3_2 = New System.Windows.Forms.CheckBox()
        Me.ChbxAlarmton3_1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.BtnSound2 = New System.Windows.Forms.Button()
        Me.ChbxAlarmton2_Aus = New System.Windows.Forms.CheckBox()
        Me.BtnSoundtest2 = New System.Windows.Forms.Button()
        Me.ChbxAlarmton2_3 = New System.Windows.Forms.CheckBox()
        Me.ChbxAlarmton2_2 = New System.Windows.Forms.CheckBox()
        Me.ChbxAlarmton2_1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BtnSound1 = New System.Windows.Forms.Button()
        Me.ChbxAlarmton1_Aus = New System.Windows.Forms.CheckBox()
        Me.BtnSoundtest1 = New System.Windows.Forms.Button()
        Me.ChbxAlarmton1_3 = New System.Windows.Forms.CheckBox()
        Me.ChbxAlarmton1_2 = New System.Windows.Forms.CheckBox()
        Me.ChbxAlarmton1_1 = New System.Windows.Forms.CheckBox()
        Me.TabTelefon = New System.Windows.Forms.TabPage()
        Me.hostTbxZusatz = New System.Windows.Forms.Integration.ElementHost()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.DgvTel = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TsLbl1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.TbxFax = New System.Windows.Forms.TextBox()
        Me.TbxEmail = New System.Windows.Forms.TextBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.BtnTelefonFelderLeeren = New System.Windows.Forms.Button()
        Me.TbxName = New System.Windows.Forms.TextBox()
        Me.TbxTel1 = New System.Windows.Forms.TextBox()
        Me.TbxTel2 = New System.Windows.Forms.TextBox()
        Me.TbxTel3 = New System.Windows.Forms.TextBox()
        Me.TbxVorname = New System.Windows.Forms.TextBox()
        Me.TbxFunktion = New System.Windows.Forms.TextBox()
        Me.BtnÄndern = New System.Windows.Forms.Button()
        Me.BtnNeuaufnahme = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.TabMA = New System.Windows.Forms.TabPage()
        Me.DgvMA = New System.Windows.Forms.DataGridView()
        Me.LbxPLZOrte = New System.Windows.Forms.ListBox()
        Me.DtpGeburtstagMA = New System.Windows.Forms.DateTimePicker()
        Me.TbxPLZMA = New System.Windows.Forms.TextBox()
        Me.TbxOrtMA = New System.Windows.Forms.TextBox()
        Me.TbxStrasseMA = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.TSLblMA = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSBtnLöschenMA = New System.Windows.Forms.ToolStripButton()
        Me.TbxFunktionMA = New System.Windows.Forms.TextBox()
        Me.TbxEMailMA = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.BtnNeuerMA = New System.Windows.Forms.Button()
        Me.TbxNameMA = New System.Windows.Forms.TextBox()
        Me.TbxTel1MA = New System.Windows.Forms.TextBox()
        Me.TbxTel2MA = New System.Windows.Forms.TextBox()
        Me.TbxTel3MA = New System.Windows.Forms.TextBox()
        Me.TbxVornameMA = New System.Windows.Forms.TextBox()
        Me.BtnÄndernMA = New System.Windows.Forms.Button()
        Me.BtnHinzuMA = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.TabKunden = New System.Windows.Forms.TabPage()
        Me.Gbx4 = New System.Windows.Forms.GroupBox()
        Me.BtngbxSave3 = New System.Windows.Forms.Button()
        Me.BtngbxDel4 = New System.Windows.Forms.Button()
        Me.LbxAdmittance = New System.Windows.Forms.ListBox()
        Me.BtnSonderzutrittNeu = New System.Windows.Forms.Button()
        Me.TxtAdmittanceName = New System.Windows.Forms.TextBox()
        Me.TxtAdmittancePw = New System.Windows.Forms.TextBox()
        Me.TxtAdmittanceVorname = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Gbx2 = New System.Windows.Forms.GroupBox()
        Me.BtnSaveZusatzEmail = New System.Windows.Forms.Button()
        Me.TbxCustBasisZusatzemails = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.BtngbxDel2 = New System.Windows.Forms.Button()
        Me.LbxEmail = New System.Windows.Forms.ListBox()
        Me.Gbx5 = New System.Windows.Forms.GroupBox()
        Me.hostTbxObjInfos = New System.Windows.Forms.Integration.ElementHost()
        Me.BtngbxSave4 = New System.Windows.Forms.Button()
        Me.BtngbxDel5 = New System.Windows.Forms.Button()
        Me.LbxObjInfos = New System.Windows.Forms.ListBox()
        Me.BtnbxObjInfosNeu = New System.Windows.Forms.Button()
        Me.Gbx7 = New System.Windows.Forms.GroupBox()
        Me.hostTbxMassnahme = New System.Windows.Forms.Integration.ElementHost()
        Me.RdbtnAlle = New System.Windows.Forms.RadioButton()
        Me.BtngbxDel7 = New System.Windows.Forms.Button()
        Me.BtngbxSave6 = New System.Windows.Forms.Button()
        Me.DgvMassnahmen = New System.Windows.Forms.DataGridView()
        Me.RdbtnSabotage = New System.Windows.Forms.RadioButton()
        Me.RdbtnEinbruch = New System.Windows.Forms.RadioButton()
        Me.RdbtnFeuer = New System.Windows.Forms.RadioButton()
        Me.Gbx6 = New System.Windows.Forms.GroupBox()
        Me.hostTbxBausteinNeu = New System.Windows.Forms.Integration.ElementHost()
        Me.BtngbxSave5 = New System.Windows.Forms.Button()
        Me.BtngbxDel6 = New System.Windows.Forms.Button()
        Me.LbxBausteine = New System.Windows.Forms.ListBox()
        Me.BtnBausteinNeu = New System.Windows.Forms.Button()
        Me.Gbx3 = New System.Windows.Forms.GroupBox()
        Me.BtngbxSave2 = New System.Windows.Forms.Button()
        Me.TbxKontaktEmail = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.BtngbxDel3 = New System.Windows.Forms.Button()
        Me.BtnNeuerKontakt = New System.Windows.Forms.Button()
        Me.TbxKontaktName = New System.Windows.Forms.TextBox()
        Me.TbxKontaktTel = New System.Windows.Forms.TextBox()
        Me.TbxKontaktVorname = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.LbxKontakte = New System.Windows.Forms.ListBox()
        Me.GbxKunden = New System.Windows.Forms.GroupBox()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.TbxKdNr = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Rdbtn2 = New System.Windows.Forms.RadioButton()
        Me.Rdbtn1 = New System.Windows.Forms.RadioButton()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.TbxAlarmVerf = New System.Windows.Forms.TextBox()
        Me.TbxAlarmID = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.TbxCustBasisEmail = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.DgvKdStammdaten = New System.Windows.Forms.DataGridView()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.LbxPLZKunden = New System.Windows.Forms.ListBox()
        Me.BtnKundeNeu = New System.Windows.Forms.Button()
        Me.BtnKdDelete = New System.Windows.Forms.Button()
        Me.BtnKdSave = New System.Windows.Forms.Button()
        Me.tbxKundenStrasse = New System.Windows.Forms.TextBox()
        Me.tbxKundenOrt = New System.Windows.Forms.TextBox()
        Me.tbxKundenPLZ = New System.Windows.Forms.TextBox()
        Me.tbxKundenName = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.TabKundenKto = New System.Windows.Forms.TabPage()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.TSLAnzahl = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.SplitCtKundenKto = New System.Windows.Forms.SplitContainer()
        Me.DgvKundenLinks = New System.Windows.Forms.DataGridView()
        Me.DgvKundenRechts = New System.Windows.Forms.DataGridView()
        Me.TabEingabehilfenI = New System.Windows.Forms.TabPage()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.hostTbxStatusmldg = New System.Windows.Forms.Integration.ElementHost()
        Me.DgvStatusmeldungen = New System.Windows.Forms.DataGridView()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.BtnStatMldgNeu = New System.Windows.Forms.Button()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.BtnDgvTageLöschen = New System.Windows.Forms.Button()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.DgvTage = New System.Windows.Forms.DataGridView()
        Me.GbxWochentage = New System.Windows.Forms.GroupBox()
        Me.ChbxSam = New System.Windows.Forms.CheckBox()
        Me.ChbxFrei = New System.Windows.Forms.CheckBox()
        Me.ChbxDonn = New System.Windows.Forms.CheckBox()
        Me.ChbxMitt = New System.Windows.Forms.CheckBox()
        Me.ChbxDien = New System.Windows.Forms.CheckBox()
        Me.ChbxMon = New System.Windows.Forms.CheckBox()
        Me.ChbxSonn = New System.Windows.Forms.CheckBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.BtnDelPrev4 = New System.Windows.Forms.Button()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.LbxPreview4 = New System.Windows.Forms.ListBox()
        Me.BtnDelPrev3 = New System.Windows.Forms.Button()
        Me.BtnDelPrev2 = New System.Windows.Forms.Button()
        Me.BtnDelPrev1 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.LbxPreview3 = New System.Windows.Forms.ListBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.TbxPreviewZeit = New System.Windows.Forms.TextBox()
        Me.TbxPreview2 = New System.Windows.Forms.TextBox()
        Me.TbxPreview1 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.LbxPreview2 = New System.Windows.Forms.ListBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.BtnPreviewToDo = New System.Windows.Forms.Button()
        Me.LbxPreview1 = New System.Windows.Forms.ListBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.hostTbxArbeit = New System.Windows.Forms.Integration.ElementHost()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.DtpDailyTime = New System.Windows.Forms.DateTimePicker()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.BtnToDoSpeichern = New System.Windows.Forms.Button()
        Me.RdbtnTäglich = New System.Windows.Forms.RadioButton()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.DtpTime = New System.Windows.Forms.DateTimePicker()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.DtpDate = New System.Windows.Forms.DateTimePicker()
        Me.RdbtnEinmalig = New System.Windows.Forms.RadioButton()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.hostTbxTextSuche = New System.Windows.Forms.Integration.ElementHost()
        Me.hostTbxText = New System.Windows.Forms.Integration.ElementHost()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.RdbtnSE = New System.Windows.Forms.RadioButton()
        Me.RdbtnWachdienst = New System.Windows.Forms.RadioButton()
        Me.DgvTextbausteine = New System.Windows.Forms.DataGridView()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.BtnNeuerTextbaustein = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.BtnTextbausteinSpeichern = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TabEingabehilfenII = New System.Windows.Forms.TabPage()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.BtnMatLöschen = New System.Windows.Forms.Button()
        Me.DgvMat = New System.Windows.Forms.DataGridView()
        Me.BtnMatNeu = New System.Windows.Forms.Button()
        Me.BtnMatSave = New System.Windows.Forms.Button()
        Me.TbxMat = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.BtnMA_FALöschen = New System.Windows.Forms.Button()
        Me.DgvMA_FA = New System.Windows.Forms.DataGridView()
        Me.BtnMA_FANeu = New System.Windows.Forms.Button()
        Me.BtnMA_FASave = New System.Windows.Forms.Button()
        Me.TbxMA_FA = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.BtnFirmaLöschen = New System.Windows.Forms.Button()
        Me.DgvFirma = New System.Windows.Forms.DataGridView()
        Me.BtnFirmaNeu = New System.Windows.Forms.Button()
        Me.BtnFirmaSave = New System.Windows.Forms.Button()
        Me.TbxFirma = New System.Windows.Forms.TextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.BtnKennzLöschen = New System.Windows.Forms.Button()
        Me.DgvKennzeichen = New System.Windows.Forms.DataGridView()
        Me.BtnKennzNeu = New System.Windows.Forms.Button()
        Me.BtnKennzSave = New System.Windows.Forms.Button()
        Me.TbxKennz = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.MStrp = New System.Windows.Forms.MenuStrip()
        Me.SchliessenTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgramminfoTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.DBConnTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ÄndernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EntwicklerTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSMIBackup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManuellToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlanungToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatenimportTSMI = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerbindungHerstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatenimportToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatensätzeAuslagernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatenbetrachterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl.SuspendLayout()
        Me.TabRechte.SuspendLayout()
        Me.GbxKennwörter.SuspendLayout()
        Me.Gbx1.SuspendLayout()
        Me.GbxNutzerrechte.SuspendLayout()
        Me.GbxKennwortÄnderung.SuspendLayout()
        Me.GbxRechte.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GbxNeuerNutzer.SuspendLayout()
        Me.TabEinstellungen.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GbxInternetzugriff.SuspendLayout()
        Me.GbxSuchziel.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GbxSprachausgabe.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabTelefon.SuspendLayout()
        CType(Me.DgvTel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.TabMA.SuspendLayout()
        CType(Me.DgvMA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.TabKunden.SuspendLayout()
        Me.Gbx4.SuspendLayout()
        Me.Gbx2.SuspendLayout()
        Me.Gbx5.SuspendLayout()
        Me.Gbx7.SuspendLayout()
        CType(Me.DgvMassnahmen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Gbx6.SuspendLayout()
        Me.Gbx3.SuspendLayout()
        Me.GbxKunden.SuspendLayout()
        CType(Me.DgvKdStammdaten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabKundenKto.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        CType(Me.SplitCtKundenKto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitCtKundenKto.Panel1.SuspendLayout()
        Me.SplitCtKundenKto.Panel2.SuspendLayout()
        Me.SplitCtKundenKto.SuspendLayout()
        CType(Me.DgvKundenLinks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvKundenRechts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabEingabehilfenI.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        CType(Me.DgvStatusmeldungen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        CType(Me.DgvTage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GbxWochentage.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        CType(Me.DgvTextbausteine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabEingabehilfenII.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        CType(Me.DgvMat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox24.SuspendLayout()
        CType(Me.DgvMA_FA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox23.SuspendLayout()
        CType(Me.DgvFirma, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox22.SuspendLayout()
        CType(Me.DgvKennzeichen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MStrp.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl
        '
        Me.TabControl.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TabControl.Controls.Add(Me.TabRechte)
        Me.TabControl.Controls.Add(Me.TabEinstellungen)
        Me.TabControl.Controls.Add(Me.TabTelefon)
        Me.TabControl.Controls.Add(Me.TabMA)
        Me.TabControl.Controls.Add(Me.TabKunden)
        Me.TabControl.Controls.Add(Me.TabKundenKto)
        Me.TabControl.Controls.Add(Me.TabEingabehilfenI)
        Me.TabControl.Controls.Add(Me.TabEingabehilfenII)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TabControl.HotTrack = True
        Me.TabControl.Location = New System.Drawing.Point(0, 90)
        Me.TabControl.Multiline = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(1329, 611)
        Me.TabControl.TabIndex = 1
        Me.TabControl.TabStop = False
        '
        'TabRechte
        '
        Me.TabRechte.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabRechte.Controls.Add(Me.GbxKennwörter)
        Me.TabRechte.Controls.Add(Me.Gbx1)
        Me.TabRechte.Controls.Add(Me.GbxNutzerrechte)
        Me.TabRechte.Controls.Add(Me.GbxNeuerNutzer)
        Me.TabRechte.Location = New System.Drawing.Point(4, 25)
        Me.TabRechte.Name = "TabRechte"
        Me.TabRechte.Size = New System.Drawing.Size(1321, 582)
        Me.TabRechte.TabIndex = 12
        Me.TabRechte.Text = "Rechteverwaltung"
        '
        'GbxKennwörter
        '
        Me.GbxKennwörter.Controls.Add(Me.RdbtnEinzelneRechte)
        Me.GbxKennwörter.Controls.Add(Me.TbxNutzerKennwort1)
        Me.GbxKennwörter.Controls.Add(Me.RdbtnAlleRechte)
        Me.GbxKennwörter.Controls.Add(Me.Label36)
        Me.GbxKennwörter.Controls.Add(Me.TbxNutzerKennwort2)
        Me.GbxKennwörter.Controls.Add(Me.BtnNutzerAnlegen)
        Me.GbxKennwörter.Controls.Add(Me.Label37)
        Me.GbxKennwörter.Location = New System.Drawing.Point(251, 335)
        Me.GbxKennwörter.Name = "GbxKennwörter"
        Me.GbxKennwörter.Size = New System.Drawing.Size(1062, 68)
        Me.GbxKennwörter.TabIndex = 8
        Me.GbxKennwörter.TabStop = False
        Me.GbxKennwörter.Visible = False
        '
        'RdbtnEinzelneRechte
        '
        Me.RdbtnEinzelneRechte.AutoSize = True
        Me.RdbtnEinzelneRechte.Checked = True
        Me.RdbtnEinzelneRechte.Location = New System.Drawing.Point(462, 43)
        Me.RdbtnEinzelneRechte.Name = "RdbtnEinzelneRechte"
        Me.RdbtnEinzelneRechte.Size = New System.Drawing.Size(150, 17)
        Me.RdbtnEinzelneRechte.TabIndex = 7
        Me.RdbtnEinzelneRechte.TabStop = True
        Me.RdbtnEinzelneRechte.Text = "Einzelne Rechte zuweisen"
        Me.RdbtnEinzelneRechte.UseVisualStyleBackColor = True
        '
        'TbxNutzerKennwort1
        '
        Me.TbxNutzerKennwort1.Location = New System.Drawing.Point(15, 42)
        Me.TbxNutzerKennwort1.MaxLength = 50
        Me.TbxNutzerKennwort1.Name = "TbxNutzerKennwort1"
        Me.TbxNutzerKennwort1.Size = New System.Drawing.Size(203, 20)
        Me.TbxNutzerKennwort1.TabIndex = 2
        '
        'RdbtnAlleRechte
        '
        Me.RdbtnAlleRechte.AutoSize = True
        Me.RdbtnAlleRechte.Location = New System.Drawing.Point(618, 43)
        Me.RdbtnAlleRechte.Name = "RdbtnAlleRechte"
        Me.RdbtnAlleRechte.Size = New System.Drawing.Size(80, 17)
        Me.RdbtnAlleRechte.TabIndex = 6
        Me.RdbtnAlleRechte.Text = "Alle Rechte"
        Me.RdbtnAlleRechte.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(12, 26)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(52, 13)
        Me.Label36.TabIndex = 2
        Me.Label36.Text = "Kennwort"
        '
        'TbxNutzerKennwort2
        '
        Me.TbxNutzerKennwort2.Location = New System.Drawing.Point(232, 42)
        Me.TbxNutzerKennwort2.MaxLength = 50
        Me.TbxNutzerKennwort2.Name = "TbxNutzerKennwort2"
        Me.TbxNutzerKennwort2.Size = New System.Drawing.Size(203, 20)
        Me.TbxNutzerKennwort2.TabIndex = 3
        '
        'BtnNutzerAnlegen
        '
        Me.BtnNutzerAnlegen.BackgroundImage = My.Resources.Resources.SaveIco
        Me.BtnNutzerAnlegen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnNutzerAnlegen.Location = New System.Drawing.Point(727, 25)
        Me.BtnNutzerAnlegen.Name = "BtnNutzerAnlegen"
        Me.BtnNutzerAnlegen.Size = New System.Drawing.Size(37, 37)
        Me.BtnNutzerAnlegen.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.BtnNutzerAnlegen, "Speichern")
        Me.BtnNutzerAnlegen.UseVisualStyleBackColor = True
        Me.BtnNutzerAnlegen.Visible = False
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(229, 26)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(112, 13)
        Me.Label37.TabIndex = 5
        Me.Label37.Text = "Kennwort wiederholen"
        '
        'Gbx1
        '
        Me.Gbx1.Controls.Add(Me.LblSicherheitskennwort)
        Me.Gbx1.Controls.Add(Me.Label9)
        Me.Gbx1.Controls.Add(Me.Label2)
        Me.Gbx1.Controls.Add(Me.TbxMail)
        Me.Gbx1.Controls.Add(Me.Label1)
        Me.Gbx1.Controls.Add(Me.Button12)
        Me.Gbx1.Controls.Add(Me.BtnKwSpeichern)
        Me.Gbx1.Controls.Add(Me.TbxKw)
        Me.Gbx1.Controls.Add(Me.CbxKw)
        Me.Gbx1.Location = New System.Drawing.Point(6, 409)
        Me.Gbx1.Name = "Gbx1"
        Me.Gbx1.Size = New System.Drawing.Size(1307, 165)
        Me.Gbx1.TabIndex = 7
        Me.Gbx1.TabStop = False
        Me.Gbx1.Text = "Optionales Sicherheitskennwort für Administrator"
        '
        'LblSicherheitskennwort
        '
        Me.LblSicherheitskennwort.AutoSize = True
        Me.LblSicherheitskennwort.Location = New System.Drawing.Point(58, 134)
        Me.LblSicherheitskennwort.Name = "LblSicherheitskennwort"
        Me.LblSicherheitskennwort.Size = New System.Drawing.Size(0, 13)
        Me.LblSicherheitskennwort.TabIndex = 198
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(58, 47)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(40, 13)
        Me.Label9.TabIndex = 197
        Me.Label9.Text = "Frage?"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(329, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 13)
        Me.Label2.TabIndex = 196
        Me.Label2.Text = "E-Mail Adresse"
        '
        'TbxMail
        '
        Me.TbxMail.Location = New System.Drawing.Point(332, 102)
        Me.TbxMail.Name = "TbxMail"
        Me.TbxMail.Size = New System.Drawing.Size(492, 20)
        Me.TbxMail.TabIndex = 195
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(329, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 194
        Me.Label1.Text = "Antwort"
        '
        'Button12
        '
        Me.Button12.BackgroundImage = My.Resources.Resources.cynetor_logo
        Me.Button12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button12.Location = New System.Drawing.Point(23, 65)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(20, 20)
        Me.Button12.TabIndex = 193
        Me.Button12.Text = "?"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'BtnKwSpeichern
        '
        Me.BtnKwSpeichern.BackgroundImage = My.Resources.Resources.SaveIco
        Me.BtnKwSpeichern.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnKwSpeichern.Location = New System.Drawing.Point(850, 85)
        Me.BtnKwSpeichern.Name = "BtnKwSpeichern"
        Me.BtnKwSpeichern.Size = New System.Drawing.Size(37, 37)
        Me.BtnKwSpeichern.TabIndex = 39
        Me.ToolTip1.SetToolTip(Me.BtnKwSpeichern, "Speichern")
        Me.BtnKwSpeichern.UseVisualStyleBackColor = True
        Me.BtnKwSpeichern.Visible = False
        '
        'TbxKw
        '
        Me.TbxKw.Location = New System.Drawing.Point(332, 63)
        Me.TbxKw.Name = "TbxKw"
        Me.TbxKw.Size = New System.Drawing.Size(492, 20)
        Me.TbxKw.TabIndex = 38
        '
        'CbxKw
        '
        Me.CbxKw.FormattingEnabled = True
        Me.CbxKw.Items.AddRange(New Object() {"Geburtsort ?", "Geburtsname der Mutter ?", "Geburtsname des Vaters ?", "Lieblingstier ?", "Lieblingsland ?", "Vorname der Mutter ?", "Vorname des Vaters ?"})
        Me.CbxKw.Location = New System.Drawing.Point(61, 63)
        Me.CbxKw.Name = "CbxKw"
        Me.CbxKw.Size = New System.Drawing.Size(248, 21)
        Me.CbxKw.TabIndex = 37
        '
        'GbxNutzerrechte
        '
        Me.GbxNutzerrechte.Controls.Add(Me.LblWarnung)
        Me.GbxNutzerrechte.Controls.Add(Me.GbxKennwortÄnderung)
        Me.GbxNutzerrechte.Controls.Add(Me.BtnNutzerLöschen)
        Me.GbxNutzerrechte.Controls.Add(Me.GbxRechte)
        Me.GbxNutzerrechte.Controls.Add(Me.GroupBox3)
        Me.GbxNutzerrechte.Location = New System.Drawing.Point(6, 15)
        Me.GbxNutzerrechte.Name = "GbxNutzerrechte"
        Me.GbxNutzerrechte.Size = New System.Drawing.Size(1307, 314)
        Me.GbxNutzerrechte.TabIndex = 6
        Me.GbxNutzerrechte.TabStop = False
        Me.GbxNutzerrechte.Text = "Nutzerkonten und Nutzerrechte verwalten"
        '
        'LblWarnung
        '
        Me.LblWarnung.AutoSize = True
        Me.LblWarnung.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblWarnung.ForeColor = System.Drawing.Color.Red
        Me.LblWarnung.Location = New System.Drawing.Point(14, 276)
        Me.LblWarnung.Name = "LblWarnung"
        Me.LblWarnung.Size = New System.Drawing.Size(64, 19)
        Me.LblWarnung.TabIndex = 9
        Me.LblWarnung.Text = "Label55"
        Me.LblWarnung.Visible = False
        '
        'GbxKennwortÄnderung
        '
        Me.GbxKennwortÄnderung.Controls.Add(Me.BtnKwÄndern)
        Me.GbxKennwortÄnderung.Controls.Add(Me.TbxAltesKw)
        Me.GbxKennwortÄnderung.Controls.Add(Me.TbxNeuesKw2)
        Me.GbxKennwortÄnderung.Controls.Add(Me.Label40)
        Me.GbxKennwortÄnderung.Controls.Add(Me.TbxNeuesKw1)
        Me.GbxKennwortÄnderung.Controls.Add(Me.Label39)
        Me.GbxKennwortÄnderung.Controls.Add(Me.Label38)
        Me.GbxKennwortÄnderung.Location = New System.Drawing.Point(707, 21)
        Me.GbxKennwortÄnderung.Name = "GbxKennwortÄnderung"
        Me.GbxKennwortÄnderung.Size = New System.Drawing.Size(230, 192)
        Me.GbxKennwortÄnderung.TabIndex = 8
        Me.GbxKennwortÄnderung.TabStop = False
        Me.GbxKennwortÄnderung.Text = "Nutzerkennwort ändern"
        Me.GbxKennwortÄnderung.Visible = False
        '
        'BtnKwÄndern
        '
        Me.BtnKwÄndern.Location = New System.Drawing.Point(8, 155)
        Me.BtnKwÄndern.Name = "BtnKwÄndern"
        Me.BtnKwÄndern.Size = New System.Drawing.Size(215, 31)
        Me.BtnKwÄndern.TabIndex = 11
        Me.BtnKwÄndern.Text = "Neues Kennwort übernehmen"
        Me.BtnKwÄndern.UseVisualStyleBackColor = True
        Me.BtnKwÄndern.Visible = False
        '
        'TbxAltesKw
        '
        Me.TbxAltesKw.Location = New System.Drawing.Point(7, 44)
        Me.TbxAltesKw.MaxLength = 50
        Me.TbxAltesKw.Name = "TbxAltesKw"
        Me.TbxAltesKw.ReadOnly = True
        Me.TbxAltesKw.Size = New System.Drawing.Size(215, 20)
        Me.TbxAltesKw.TabIndex = 8
        Me.TbxAltesKw.UseSystemPasswordChar = True
        '
        'TbxNeuesKw2
        '
        Me.TbxNeuesKw2.Location = New System.Drawing.Point(7, 127)
        Me.TbxNeuesKw2.MaxLength = 50
        Me.TbxNeuesKw2.Name = "TbxNeuesKw2"
        Me.TbxNeuesKw2.Size = New System.Drawing.Size(216, 20)
        Me.TbxNeuesKw2.TabIndex = 10
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(9, 110)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(146, 13)
        Me.Label40.TabIndex = 7
        Me.Label40.Text = "Neues Kennwort wiederholen"
        '
        'TbxNeuesKw1
        '
        Me.TbxNeuesKw1.Location = New System.Drawing.Point(7, 85)
        Me.TbxNeuesKw1.MaxLength = 50
        Me.TbxNeuesKw1.Name = "TbxNeuesKw1"
        Me.TbxNeuesKw1.Size = New System.Drawing.Size(215, 20)
        Me.TbxNeuesKw1.TabIndex = 9
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(9, 69)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(86, 13)
        Me.Label39.TabIndex = 4
        Me.Label39.Text = "Neues Kennwort"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(9, 25)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(98, 13)
        Me.Label38.TabIndex = 3
        Me.Label38.Text = "Aktuelles Kennwort"
        '
        'BtnNutzerLöschen
        '
        Me.BtnNutzerLöschen.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.BtnNutzerLöschen.Location = New System.Drawing.Point(13, 219)
        Me.BtnNutzerLöschen.Name = "BtnNutzerLöschen"
        Me.BtnNutzerLöschen.Size = New System.Drawing.Size(215, 27)
        Me.BtnNutzerLöschen.TabIndex = 7
        Me.BtnNutzerLöschen.TabStop = False
        Me.BtnNutzerLöschen.Text = "Nutzerkonto löschen"
        Me.ToolTip1.SetToolTip(Me.BtnNutzerLöschen, "Das ausgewählte Nutzerkonto wird gelöscht!")
        Me.BtnNutzerLöschen.UseVisualStyleBackColor = False
        Me.BtnNutzerLöschen.Visible = False
        '
        'GbxRechte
        '
        Me.GbxRechte.Controls.Add(Me.ChLBxNutzerrechte)
        Me.GbxRechte.Controls.Add(Me.BtnNutzerAktualisieren)
        Me.GbxRechte.Location = New System.Drawing.Point(245, 21)
        Me.GbxRechte.Name = "GbxRechte"
        Me.GbxRechte.Size = New System.Drawing.Size(394, 192)
        Me.GbxRechte.TabIndex = 2
        Me.GbxRechte.TabStop = False
        Me.GbxRechte.Text = "Recht/e zuweisen"
        Me.GbxRechte.Visible = False
        '
        'ChLBxNutzerrechte
        '
        Me.ChLBxNutzerrechte.BackColor = System.Drawing.Color.Silver
        Me.ChLBxNutzerrechte.CheckOnClick = True
        Me.ChLBxNutzerrechte.FormattingEnabled = True
        Me.ChLBxNutzerrechte.Items.AddRange(New Object() {"Administrator", "Alarmwächter", "Wachbuch", "Sondereinsatz"})
        Me.ChLBxNutzerrechte.Location = New System.Drawing.Point(15, 22)
        Me.ChLBxNutzerrechte.Name = "ChLBxNutzerrechte"
        Me.ChLBxNutzerrechte.Size = New System.Drawing.Size(203, 154)
        Me.ChLBxNutzerrechte.TabIndex = 0
        Me.ChLBxNutzerrechte.TabStop = False
        '
        'BtnNutzerAktualisieren
        '
        Me.BtnNutzerAktualisieren.Location = New System.Drawing.Point(224, 145)
        Me.BtnNutzerAktualisieren.Name = "BtnNutzerAktualisieren"
        Me.BtnNutzerAktualisieren.Size = New System.Drawing.Size(141, 31)
        Me.BtnNutzerAktualisieren.TabIndex = 3
        Me.BtnNutzerAktualisieren.TabStop = False
        Me.BtnNutzerAktualisieren.Text = "Rechte aktualisieren"
        Me.BtnNutzerAktualisieren.UseVisualStyleBackColor = True
        Me.BtnNutzerAktualisieren.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LbxNutzer)
        Me.GroupBox3.Location = New System.Drawing.Point(13, 21)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(215, 192)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Nutzerkonto auswählen"
        '
        'LbxNutzer
        '
        Me.LbxNutzer.BackColor = System.Drawing.Color.Silver
        Me.LbxNutzer.FormattingEnabled = True
        Me.LbxNutzer.Location = New System.Drawing.Point(14, 22)
        Me.LbxNutzer.Name = "LbxNutzer"
        Me.LbxNutzer.Size = New System.Drawing.Size(187, 147)
        Me.LbxNutzer.TabIndex = 2
        Me.LbxNutzer.TabStop = False
        '
        'GbxNeuerNutzer
        '
        Me.GbxNeuerNutzer.Controls.Add(Me.TbxNutzer)
        Me.GbxNeuerNutzer.Controls.Add(Me.Label30)
        Me.GbxNeuerNutzer.Location = New System.Drawing.Point(6, 335)
        Me.GbxNeuerNutzer.Name = "GbxNeuerNutzer"
        Me.GbxNeuerNutzer.Size = New System.Drawing.Size(228, 68)
        Me.GbxNeuerNutzer.TabIndex = 4
        Me.GbxNeuerNutzer.TabStop = False
        Me.GbxNeuerNutzer.Text = "Neuen Nutzer anlegen"
        '
        'TbxNutzer
        '
        Me.TbxNutzer.Location = New System.Drawing.Point(11, 42)
        Me.TbxNutzer.MaxLength = 50
        Me.TbxNutzer.Name = "TbxNutzer"
        Me.TbxNutzer.Size = New System.Drawing.Size(203, 20)
        Me.TbxNutzer.TabIndex = 1
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(10, 26)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(64, 13)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "Nutzername"
        '
        'TabEinstellungen
        '
        Me.TabEinstellungen.BackColor = System.Drawing.Color.Silver
        Me.TabEinstellungen.Controls.Add(Me.GroupBox20)
        Me.TabEinstellungen.Controls.Add(Me.GroupBox19)
        Me.TabEinstellungen.Controls.Add(Me.GroupBox9)
        Me.TabEinstellungen.Controls.Add(Me.GbxInternetzugriff)
        Me.TabEinstellungen.Controls.Add(Me.GbxSuchziel)
        Me.TabEinstellungen.Controls.Add(Me.GroupBox8)
        Me.TabEinstellungen.Controls.Add(Me.GbxSprachausgabe)
        Me.TabEinstellungen.Controls.Add(Me.GroupBox7)
        Me.TabEinstellungen.Controls.Add(Me.GroupBox6)
        Me.TabEinstellungen.Controls.Add(Me.GroupBox5)
        Me.TabEinstellungen.Controls.Add(Me.GroupBox2)
        Me.TabEinstellungen.Controls.Add(Me.GroupBox1)
        Me.TabEinstellungen.Location = New System.Drawing.Point(4, 25)
        Me.TabEinstellungen.Name = "TabEinstellungen"
        Me.TabEinstellungen.Padding = New System.Windows.Forms.Padding(3)
        Me.TabEinstellungen.Size = New System.Drawing.Size(1321, 582)
        Me.TabEinstellungen.TabIndex = 13
        Me.TabEinstellungen.Text = "Einstellungen"
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.Button3)
        Me.GroupBox20.Controls.Add(Me.BtnDeletePostausgang)
        Me.GroupBox20.Controls.Add(Me.BtnSavePostausgang)
        Me.GroupBox20.Controls.Add(Me.TbxEmail19)
        Me.GroupBox20.Controls.Add(Me.TbxEmail18)
        Me.GroupBox20.Controls.Add(Me.ChBxEmailZeichen)
        Me.GroupBox20.Controls.Add(Me.TbxEmail17)
        Me.GroupBox20.Controls.Add(Me.TbxEmail16)
        Me.GroupBox20.Controls.Add(Me.Label48)
        Me.GroupBox20.Controls.Add(Me.Label47)
        Me.GroupBox20.Controls.Add(Me.Label46)
        Me.GroupBox20.Controls.Add(Me.Label45)
        Me.GroupBox20.Location = New System.Drawing.Point(873, 182)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(360, 193)
        Me.GroupBox20.TabIndex = 48
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "E-Mail Zugangsdaten für Postausgang"
        '
        'Button3
        '
        Me.Button3.BackgroundImage = My.Resources.Resources.cynetor_logo
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button3.Location = New System.Drawing.Point(325, 12)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(29, 24)
        Me.Button3.TabIndex = 57
        Me.Button3.UseVisualStyleBackColor = True
        '
        'BtnDeletePostausgang
        '
        Me.BtnDeletePostausgang.BackgroundImage = My.Resources.Resources.delete
        Me.BtnDeletePostausgang.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.BtnDeletePostausgang.Location = New System.Drawing.Point(331, 164)
        Me.BtnDeletePostausgang.Name = "BtnDeletePostausgang"
        Me.BtnDeletePostausgang.Size = New System.Drawing.Size(23, 23)
        Me.BtnDeletePostausgang.TabIndex = 56
        Me.ToolTip1.SetToolTip(Me.BtnDeletePostausgang, "Das ausgewählte Element wird gelöscht!")
        Me.BtnDeletePostausgang.UseVisualStyleBackColor = True
        Me.BtnDeletePostausgang.Visible = False
        '
        'BtnSavePostausgang
        '
        Me.BtnSavePostausgang.BackgroundImage = CType(resources.GetObject("BtnSavePostausgang.BackgroundImage"), System.Drawing.Image)
        Me.BtnSavePostausgang.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnSavePostausgang.Enabled = False
        Me.BtnSavePostausgang.Image = CType(resources.GetObject("BtnSavePostausgang.Image"), System.Drawing.Image)
        Me.BtnSavePostausgang.Location = New System.Drawing.Point(242, 151)
        Me.BtnSavePostausgang.Name = "BtnSavePostausgang"
        Me.BtnSavePostausgang.Size = New System.Drawing.Size(37, 37)
        Me.BtnSavePostausgang.TabIndex = 55
        Me.ToolTip1.SetToolTip(Me.BtnSavePostausgang, "Speichern")
        Me.BtnSavePostausgang.UseVisualStyleBackColor = True
        Me.BtnSavePostausgang.Visible = False
        '
        'TbxEmail19
        '
        Me.TbxEmail19.Location = New System.Drawing.Point(12, 160)
        Me.TbxEmail19.Name = "TbxEmail19"
        Me.TbxEmail19.Size = New System.Drawing.Size(49, 20)
        Me.TbxEmail19.TabIndex = 54
        '
        'TbxEmail18
        '
        Me.TbxEmail18.Location = New System.Drawing.Point(12, 120)
        Me.TbxEmail18.Name = "TbxEmail18"
        Me.TbxEmail18.Size = New System.Drawing.Size(267, 20)
        Me.TbxEmail18.TabIndex = 53
        '
        'ChBxEmailZeichen
        '
        Me.ChBxEmailZeichen.AutoSize = True
        Me.ChBxEmailZeichen.Location = New System.Drawing.Point(289, 83)
        Me.ChBxEmailZeichen.Name = "ChBxEmailZeichen"
        Me.ChBxEmailZeichen.Size = New System.Drawing.Size(65, 17)
        Me.ChBxEmailZeichen.TabIndex = 52
        Me.ChBxEmailZeichen.Text = "Zeichen"
        Me.ChBxEmailZeichen.UseVisualStyleBackColor = True
        '
        'TbxEmail17
        '
        Me.TbxEmail17.Location = New System.Drawing.Point(12, 80)
        Me.TbxEmail17.Name = "TbxEmail17"
        Me.TbxEmail17.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TbxEmail17.Size = New System.Drawing.Size(267, 20)
        Me.TbxEmail17.TabIndex = 5
        '
        'TbxEmail16
        '
        Me.TbxEmail16.Location = New System.Drawing.Point(12, 40)
        Me.TbxEmail16.Name = "TbxEmail16"
        Me.TbxEmail16.Size = New System.Drawing.Size(267, 20)
        Me.TbxEmail16.TabIndex = 4
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(9, 144)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(26, 13)
        Me.Label48.TabIndex = 3
        Me.Label48.Text = "Port"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(9, 104)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(105, 13)
        Me.Label47.TabIndex = 2
        Me.Label47.Text = "PostausgangsServer"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(9, 64)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(50, 13)
        Me.Label46.TabIndex = 1
        Me.Label46.Text = "Passwort"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(9, 24)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(77, 13)
        Me.Label45.TabIndex = 0
        Me.Label45.Text = "E-Mail Adresse"
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.Button8)
        Me.GroupBox19.Controls.Add(Me.ChbxCARDAS)
        Me.GroupBox19.Location = New System.Drawing.Point(542, 401)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(283, 50)
        Me.GroupBox19.TabIndex = 47
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "CARDAS PROTECT Datensicherung"
        '
        'Button8
        '
        Me.Button8.BackgroundImage = My.Resources.Resources.cynetor_logo
        Me.Button8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button8.Location = New System.Drawing.Point(229, 15)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(29, 24)
        Me.Button8.TabIndex = 1
        Me.Button8.UseVisualStyleBackColor = True
        '
        'ChbxCARDAS
        '
        Me.ChbxCARDAS.AutoSize = True
        Me.ChbxCARDAS.Location = New System.Drawing.Point(11, 20)
        Me.ChbxCARDAS.Name = "ChbxCARDAS"
        Me.ChbxCARDAS.Size = New System.Drawing.Size(72, 17)
        Me.ChbxCARDAS.TabIndex = 0
        Me.ChbxCARDAS.Text = "einrichten"
        Me.ChbxCARDAS.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.RbtnWetter3)
        Me.GroupBox9.Controls.Add(Me.RbtnWetter2)
        Me.GroupBox9.Controls.Add(Me.RbtnWetter1)
        Me.GroupBox9.Location = New System.Drawing.Point(908, 401)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(325, 50)
        Me.GroupBox9.TabIndex = 46
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Wetterwarnung aufrufen..."
        Me.GroupBox9.Visible = False
        '
        'RbtnWetter3
        '
        Me.RbtnWetter3.AutoSize = True
        Me.RbtnWetter3.Location = New System.Drawing.Point(253, 19)
        Me.RbtnWetter3.Name = "RbtnWetter3"
        Me.RbtnWetter3.Size = New System.Drawing.Size(61, 17)
        Me.RbtnWetter3.TabIndex = 2
        Me.RbtnWetter3.TabStop = True
        Me.RbtnWetter3.Text = "manuell"
        Me.RbtnWetter3.UseVisualStyleBackColor = True
        '
        'RbtnWetter2
        '
        Me.RbtnWetter2.AutoSize = True
        Me.RbtnWetter2.Location = New System.Drawing.Point(138, 19)
        Me.RbtnWetter2.Name = "RbtnWetter2"
        Me.RbtnWetter2.Size = New System.Drawing.Size(103, 17)
        Me.RbtnWetter2.TabIndex = 1
        Me.RbtnWetter2.TabStop = True
        Me.RbtnWetter2.Text = "bei Rechnerstart"
        Me.RbtnWetter2.UseVisualStyleBackColor = True
        '
        'RbtnWetter1
        '
        Me.RbtnWetter1.AutoSize = True
        Me.RbtnWetter1.Location = New System.Drawing.Point(23, 19)
        Me.RbtnWetter1.Name = "RbtnWetter1"
        Me.RbtnWetter1.Size = New System.Drawing.Size(109, 17)
        Me.RbtnWetter1.TabIndex = 0
        Me.RbtnWetter1.TabStop = True
        Me.RbtnWetter1.Text = "bei Programmstart"
        Me.RbtnWetter1.UseVisualStyleBackColor = True
        '
        'GbxInternetzugriff
        '
        Me.GbxInternetzugriff.Controls.Add(Me.BtnTestInternetzugriff)
        Me.GbxInternetzugriff.Controls.Add(Me.BtnSaveInternetzugriff)
        Me.GbxInternetzugriff.Controls.Add(Me.TbxURL)
        Me.GbxInternetzugriff.Controls.Add(Me.Button16)
        Me.GbxInternetzugriff.Controls.Add(Me.Buttonquit15)
        Me.GbxInternetzugriff.Controls.Add(Me.Label52)
        Me.GbxInternetzugriff.Controls.Add(Me.LbxURL)
        Me.GbxInternetzugriff.Location = New System.Drawing.Point(542, 182)
        Me.GbxInternetzugriff.Name = "GbxInternetzugriff"
        Me.GbxInternetzugriff.Size = New System.Drawing.Size(325, 193)
        Me.GbxInternetzugriff.TabIndex = 45
        Me.GbxInternetzugriff.TabStop = False
        Me.GbxInternetzugriff.Text = "Internetzugriff steuern"
        '
        'BtnTestInternetzugriff
        '
        Me.BtnTestInternetzugriff.Enabled = False
        Me.BtnTestInternetzugriff.Location = New System.Drawing.Point(274, 43)
        Me.BtnTestInternetzugriff.Name = "BtnTestInternetzugriff"
        Me.BtnTestInternetzugriff.Size = New System.Drawing.Size(40, 23)
        Me.BtnTestInternetzugriff.TabIndex = 50
        Me.BtnTestInternetzugriff.Text = "Test"
        Me.BtnTestInternetzugriff.UseVisualStyleBackColor = True
        '
        'BtnSaveInternetzugriff
        '
        Me.BtnSaveInternetzugriff.BackgroundImage = CType(resources.GetObject("BtnSaveInternetzugriff.BackgroundImage"), System.Drawing.Image)
        Me.BtnSaveInternetzugriff.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BtnSaveInternetzugriff.Enabled = False
        Me.BtnSaveInternetzugriff.Image = CType(resources.GetObject("BtnSaveInternetzugriff.Image"), System.Drawing.Image)
        Me.BtnSaveInternetzugriff.Location = New System.Drawing.Point(277, 72)
        Me.BtnSaveInternetzugriff.Name = "BtnSaveInternetzugriff"
        Me.BtnSaveInternetzugriff.Size = New System.Drawing.Size(37, 37)
        Me.BtnSaveInternetzugriff.TabIndex = 47
        Me.BtnSaveInternetzugriff.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnSaveInternetzugriff, "Speichern")
        Me.BtnSaveInternetzugriff.UseVisualStyleBackColor = True
        Me.BtnSaveInternetzugriff.Visible = False
        '
        'TbxURL
        '
        Me.TbxURL.Location = New System.Drawing.Point(9, 45)
        Me.TbxURL.Name = "TbxURL"
        Me.TbxURL.Size = New System.Drawing.Size(259, 20)
        Me.TbxURL.TabIndex = 46
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(6, 18)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(119, 21)
        Me.Button16.TabIndex = 44
        Me.Button16.TabStop = False
        Me.Button16.Text = "Neuer Eintrag"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Buttonquit15
        '
        Me.Buttonquit15.BackgroundImage = My.Resources.Resources.delete
        Me.Buttonquit15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Buttonquit15.Location = New System.Drawing.Point(210, 152)
        Me.Buttonquit15.Name = "Buttonquit15"
        Me.Buttonquit15.Size = New System.Drawing.Size(23, 23)
        Me.Buttonquit15.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.Buttonquit15, "Das ausgewählte Element wird gelöscht!")
        Me.Buttonquit15.UseVisualStyleBackColor = True
        Me.Buttonquit15.Visible = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(6, 68)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(93, 13)
        Me.Label52.TabIndex = 1
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

End Class
