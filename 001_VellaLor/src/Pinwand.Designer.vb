<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Pinwand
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Pinwand))
        Me.RichTextBox_Eingabe = New System.Windows.Forms.RichTextBox()
        Me.Tbx_Ergebnis = New System.Windows.Forms.TextBox()
        Me.TextBox_Verschiebmich = New System.Windows.Forms.TextBox()
        Me.BtnNeu = New System.Windows.Forms.Button()
        Me.BtnDel = New System.Windows.Forms.Button()
        Me.GbxVerwaltung = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CbxSignal = New System.Windows.Forms.CheckBox()
        Me.TbxDauer = New System.Windows.Forms.TextBox()
        Me.LblVerbleibendeZeit = New System.Windows.Forms.Label()
        Me.BtnTmrStop = New System.Windows.Forms.Button()
        Me.BtnTmrStart = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PbxPin = New System.Windows.Forms.PictureBox()
        Me.TmrErinnerung = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.HauptbildschirmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtBildschirmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.GbxVerwaltung.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PbxPin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RichTextBox_Eingabe
        '
        Me.RichTextBox_Eingabe.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.RichTextBox_Eingabe.Location = New System.Drawing.Point(6, 19)
        Me.RichTextBox_Eingabe.Name = "RichTextBox_Eingabe"
        Me.RichTextBox_Eingabe.Size = New System.Drawing.Size(335, 214)
        Me.RichTextBox_Eingabe.TabIndex = 0
        Me.RichTextBox_Eingabe.Text = ""
        '
        'Tbx_Ergebnis
        '
        Me.Tbx_Ergebnis.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Tbx_Ergebnis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tbx_Ergebnis.Location = New System.Drawing.Point(366, 56)
        Me.Tbx_Ergebnis.Multiline = True
        Me.Tbx_Ergebnis.Name = "Tbx_Ergebnis"
        Me.Tbx_Ergebnis.ReadOnly = True
        Me.Tbx_Ergebnis.Size = New System.Drawing.Size(209, 82)
        Me.Tbx_Ergebnis.TabIndex = 1
        '
        'TextBox_Verschiebmich
        '
        Me.TextBox_Verschiebmich.Location = New System.Drawing.Point(846, 406)
        Me.TextBox_Verschiebmich.Multiline = True
        Me.TextBox_Verschiebmich.Name = "TextBox_Verschiebmich"
        Me.TextBox_Verschiebmich.Size = New System.Drawing.Size(22, 20)
        Me.TextBox_Verschiebmich.TabIndex = 2
        Me.TextBox_Verschiebmich.Visible = False
        '
        'BtnNeu
        '
        Me.BtnNeu.Location = New System.Drawing.Point(6, 254)
        Me.BtnNeu.Name = "BtnNeu"
        Me.BtnNeu.Size = New System.Drawing.Size(89, 24)
        Me.BtnNeu.TabIndex = 3
        Me.BtnNeu.Text = "Neue Notiz"
        Me.BtnNeu.UseVisualStyleBackColor = True
        '
        'BtnDel
        '
        Me.BtnDel.Image = My.Resources.Resources.delete
        Me.BtnDel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnDel.Location = New System.Drawing.Point(252, 254)
        Me.BtnDel.Name = "BtnDel"
        Me.BtnDel.Size = New System.Drawing.Size(89, 24)
        Me.BtnDel.TabIndex = 4
        Me.BtnDel.Text = "   Notiz löschen"
        Me.BtnDel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnDel.UseVisualStyleBackColor = True
        '
        'GbxVerwaltung
        '
        Me.GbxVerwaltung.Controls.Add(Me.GroupBox1)
        Me.GbxVerwaltung.Controls.Add(Me.Panel1)
        Me.GbxVerwaltung.Controls.Add(Me.RichTextBox_Eingabe)
        Me.GbxVerwaltung.Controls.Add(Me.BtnDel)
        Me.GbxVerwaltung.Controls.Add(Me.BtnNeu)
        Me.GbxVerwaltung.Location = New System.Drawing.Point(12, 47)
        Me.GbxVerwaltung.Name = "GbxVerwaltung"
        Me.GbxVerwaltung.Size = New System.Drawing.Size(348, 379)
        Me.GbxVerwaltung.TabIndex = 5
        Me.GbxVerwaltung.TabStop = False
        Me.GbxVerwaltung.Text = "Notizverwaltung"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CbxSignal)
        Me.GroupBox1.Controls.Add(Me.TbxDauer)
        Me.GroupBox1.Controls.Add(Me.LblVerbleibendeZeit)
        Me.GroupBox1.Controls.Add(Me.BtnTmrStop)
        Me.GroupBox1.Controls.Add(Me.BtnTmrStart)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 284)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(335, 81)
        Me.GroupBox1.TabIndex = 49
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Erinnerung"
        '
        'CbxSignal
        '
        Me.CbxSignal.AutoSize = True
        Me.CbxSignal.Checked = True
        Me.CbxSignal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CbxSignal.Location = New System.Drawing.Point(246, 22)
        Me.CbxSignal.Name = "CbxSignal"
        Me.CbxSignal.Size = New System.Drawing.Size(86, 17)
        Me.CbxSignal.TabIndex = 7
        Me.CbxSignal.Text = "mit Signalton"
        Me.CbxSignal.UseVisualStyleBackColor = True
        '
        'TbxDauer
        '
        Me.TbxDauer.Location = New System.Drawing.Point(129, 23)
        Me.TbxDauer.MaxLength = 2
        Me.TbxDauer.Name = "TbxDauer"
        Me.TbxDauer.Size = New System.Drawing.Size(25, 20)
        Me.TbxDauer.TabIndex = 6
        '
        'LblVerbleibendeZeit
        '
        Me.LblVerbleibendeZeit.AutoSize = True
        Me.LblVerbleibendeZeit.Location = New System.Drawing.Point(92, 57)
        Me.LblVerbleibendeZeit.Name = "LblVerbleibendeZeit"
        Me.LblVerbleibendeZeit.Size = New System.Drawing.Size(0, 13)
        Me.LblVerbleibendeZeit.TabIndex = 5
        '
        'BtnTmrStop
        '
        Me.BtnTmrStop.Location = New System.Drawing.Point(273, 52)
        Me.BtnTmrStop.Name = "BtnTmrStop"
        Me.BtnTmrStop.Size = New System.Drawing.Size(56, 23)
        Me.BtnTmrStop.TabIndex = 4
        Me.BtnTmrStop.Text = "Stoppen"
        Me.BtnTmrStop.UseVisualStyleBackColor = True
        '
        'BtnTmrStart
        '
        Me.BtnTmrStart.Location = New System.Drawing.Point(6, 52)
        Me.BtnTmrStart.Name = "BtnTmrStart"
        Me.BtnTmrStart.Size = New System.Drawing.Size(56, 23)
        Me.BtnTmrStart.TabIndex = 3
        Me.BtnTmrStart.Text = "Starten"
        Me.BtnTmrStart.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(158, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Minuten"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(125, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "An Erledigung erinnern in"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = My.Resources.Resources.cynetor_logo
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.Label34)
        Me.Panel1.Location = New System.Drawing.Point(161, 254)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(26, 23)
        Me.Panel1.TabIndex = 48
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(2, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(21, 23)
        Me.Label34.TabIndex = 32
        Me.Label34.Text = "?"
        Me.ToolTip1.SetToolTip(Me.Label34, "Die Notizen können mit Drag und Drop beliebig neu positioniert werden." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Zur B" &
        "earbeitung wird die Notiz durch Anklicken aktiviert.")
        '
        'ToolTip1
        '
        Me.ToolTip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolTip1.ForeColor = System.Drawing.Color.Black
        '
        'PbxPin
        '
        Me.PbxPin.BackgroundImage = My.Resources.Resources.MAPIF5L
        Me.PbxPin.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PbxPin.Location = New System.Drawing.Point(449, 34)
        Me.PbxPin.Name = "PbxPin"
        Me.PbxPin.Size = New System.Drawing.Size(26, 25)
        Me.PbxPin.TabIndex = 6
        Me.PbxPin.TabStop = False
        '
        'TmrErinnerung
        '
        Me.TmrErinnerung.Interval = 1
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton1, Me.ToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(956, 25)
        Me.ToolStrip1.TabIndex = 7
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HauptbildschirmToolStripMenuItem, Me.ExtBildschirmToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(91, 22)
        Me.ToolStripDropDownButton1.Text = "Anzeige auf..."
        '
        'HauptbildschirmToolStripMenuItem
        '
        Me.HauptbildschirmToolStripMenuItem.Name = "HauptbildschirmToolStripMenuItem"
        Me.HauptbildschirmToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.HauptbildschirmToolStripMenuItem.Text = "Hauptbildschirm"
        '
        'ExtBildschirmToolStripMenuItem
        '
        Me.ExtBildschirmToolStripMenuItem.Name = "ExtBildschirmToolStripMenuItem"
        Me.ExtBildschirmToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.ExtBildschirmToolStripMenuItem.Text = "Ext. Bildschirm"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(74, 22)
        Me.ToolStripButton1.Text = "Ausblenden"
        '
        'Pinwand
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(956, 452)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PbxPin)
        Me.Controls.Add(Me.GbxVerwaltung)
        Me.Controls.Add(Me.TextBox_Verschiebmich)
        Me.Controls.Add(Me.Tbx_Ergebnis)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Pinwand"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pinwand"
        Me.GbxVerwaltung.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PbxPin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents RichTextBox_Eingabe As RichTextBox
    Friend WithEvents Tbx_Ergebnis As TextBox
    Friend WithEvents TextBox_Verschiebmich As TextBox
    Friend WithEvents BtnNeu As Button
    Friend WithEvents BtnDel As Button
    Friend WithEvents GbxVerwaltung As GroupBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label34 As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents PbxPin As PictureBox
    Friend WithEvents TmrErinnerung As Timer
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents LblVerbleibendeZeit As Label
    Friend WithEvents BtnTmrStop As Button
    Friend WithEvents BtnTmrStart As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents TbxDauer As TextBox
    Friend WithEvents CbxSignal As CheckBox
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripDropDownButton1 As ToolStripDropDownButton
    Friend WithEvents HauptbildschirmToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExtBildschirmToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As ToolStripButton
End Class
