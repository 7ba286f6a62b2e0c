<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Rapport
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Rapport))
    Me.btn_Senden = New System.Windows.Forms.Button()
    Me.DgvKunden = New System.Windows.Forms.DataGridView()
    Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.GbxBeginn = New System.Windows.Forms.GroupBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.TbxZeitBeginn = New TextboxDatum.TextBoxDate()
    Me.DtpBeginn = New System.Windows.Forms.DateTimePicker()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.GbxEnde = New System.Windows.Forms.GroupBox()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.TbxZeitEnde = New TextboxDatum.TextBoxDate()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.DtpEnde = New System.Windows.Forms.DateTimePicker()
    Me.BtnFilterSetzen = New System.Windows.Forms.Button()
    Me.BtnFilterAufheben = New System.Windows.Forms.Button()
    Me.BtnLieferantenSenden = New System.Windows.Forms.Button()
    Me.BtnBesucherSenden = New System.Windows.Forms.Button()
    Me.btn_Senden_Liste = New System.Windows.Forms.Button()
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    CType(Me.DgvKunden, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SplitContainer1.Panel1.SuspendLayout()
    Me.SplitContainer1.Panel2.SuspendLayout()
    Me.SplitContainer1.SuspendLayout()
    Me.GroupBox1.SuspendLayout()
    Me.GbxBeginn.SuspendLayout()
    Me.GbxEnde.SuspendLayout()
    Me.SuspendLayout()
    '
    'btn_Senden
    '
    Me.btn_Senden.Image = My.Resources.Resources.sprechender_Mensch
    Me.btn_Senden.Location = New System.Drawing.Point(691, 24)
    Me.btn_Senden.Name = "btn_Senden"
    Me.btn_Senden.Size = New System.Drawing.Size(236, 36)
    Me.btn_Senden.TabIndex = 0
    Me.btn_Senden.Text = "Bericht an Standard-Adresse versenden"
    Me.btn_Senden.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
    Me.btn_Senden.UseVisualStyleBackColor = True
    Me.btn_Senden.Visible = False
    '
    'DgvKunden
    '
    Me.DgvKunden.BackgroundColor = System.Drawing.SystemColors.Control
    Me.DgvKunden.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.DgvKunden.Dock = System.Windows.Forms.DockStyle.Fill
    Me.DgvKunden.Location = New System.Drawing.Point(0, 0)
    Me.DgvKunden.Name = "DgvKunden"
    Me.DgvKunden.Size = New System.Drawing.Size(1095, 344)
    Me.DgvKunden.TabIndex = 1
    '
    'SplitContainer1
    '
    Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.SplitContainer1.IsSplitterFixed = True
    Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
    Me.SplitContainer1.Name = "SplitContainer1"
    Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
    '
    'SplitContainer1.Panel1
    '
    Me.SplitContainer1.Panel1.Controls.Add(Me.DgvKunden)
    '
    'SplitContainer1.Panel2
    '
    Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox1)
    Me.SplitContainer1.Panel2.Controls.Add(Me.BtnLieferantenSenden)
    Me.SplitContainer1.Panel2.Controls.Add(Me.BtnBesucherSenden)
    Me.SplitContainer1.Panel2.Controls.Add(Me.btn_Senden_Liste)
    Me.SplitContainer1.Panel2.Controls.Add(Me.btn_Senden)
    Me.SplitContainer1.Size = New System.Drawing.Size(1095, 473)
    Me.SplitContainer1.SplitterDistance = 344
    Me.SplitContainer1.TabIndex = 2
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.GbxBeginn)
    Me.GroupBox1.Controls.Add(Me.GbxEnde)
    Me.GroupBox1.Controls.Add(Me.BtnFilterSetzen)
    Me.GroupBox1.Controls.Add(Me.BtnFilterAufheben)
    Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.GroupBox1.Location = New System.Drawing.Point(3, 20)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(653, 93)
    Me.GroupBox1.TabIndex = 27
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Berichtszeitraum"
    '
    'GbxBeginn
    '
    Me.GbxBeginn.Controls.Add(Me.Label1)
    Me.GbxBeginn.Controls.Add(Me.TbxZeitBeginn)
    Me.GbxBeginn.Controls.Add(Me.DtpBeginn)
    Me.GbxBeginn.Controls.Add(Me.Label2)
    Me.GbxBeginn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.GbxBeginn.Location = New System.Drawing.Point(7, 20)
    Me.GbxBeginn.Name = "GbxBeginn"
    Me.GbxBeginn.Size = New System.Drawing.Size(252, 67)
    Me.GbxBeginn.TabIndex = 20
    Me.GbxBeginn.TabStop = False
    Me.GbxBeginn.Text = "Beginn"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(5, 18)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(41, 13)
    Me.Label1.TabIndex = 14
    Me.Label1.Text = "Datum "
    '
    'TbxZeitBeginn
    '
    Me.TbxZeitBeginn.BackColorFocus = System.Drawing.Color.PaleTurquoise
    Me.TbxZeitBeginn.DateOrTimeFormat = TextboxDatum.DateOrTimeFormat.Time
    Me.TbxZeitBeginn.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
    Me.TbxZeitBeginn.FormatErrorMsg = "ungültiges Eingabe"
    Me.TbxZeitBeginn.FormatErrorShow = True
    Me.TbxZeitBeginn.InsertErrorMsg = "Wert kann nicht eingefügt werden"
    Me.TbxZeitBeginn.InsertErrorShow = True
    Me.TbxZeitBeginn.InsertFromClipBoard = True
    Me.TbxZeitBeginn.LeaveOnEnter = True
    Me.TbxZeitBeginn.Location = New System.Drawing.Point(142, 34)
    Me.TbxZeitBeginn.MaxLength = 8
    Me.TbxZeitBeginn.Name = "TbxZeitBeginn"
    Me.TbxZeitBeginn.Size = New System.Drawing.Size(104, 26)
    Me.TbxZeitBeginn.TabIndex = 12
    '
    'DtpBeginn
    '
    Me.DtpBeginn.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.DtpBeginn.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.DtpBeginn.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.DtpBeginn.Location = New System.Drawing.Point(5, 34)
    Me.DtpBeginn.MinDate = New Date(2014, 1, 1, 0, 0, 0, 0)
    Me.DtpBeginn.Name = "DtpBeginn"
    Me.DtpBeginn.Size = New System.Drawing.Size(131, 26)
    Me.DtpBeginn.TabIndex = 13
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(139, 18)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(61, 13)
    Me.Label2.TabIndex = 15
    Me.Label2.Text = "Zeit Beginn"
    '
    'GbxEnde
    '
    Me.GbxEnde.Controls.Add(Me.Label4)
    Me.GbxEnde.Controls.Add(Me.TbxZeitEnde)
    Me.GbxEnde.Controls.Add(Me.Label3)
    Me.GbxEnde.Controls.Add(Me.DtpEnde)
    Me.GbxEnde.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.GbxEnde.Location = New System.Drawing.Point(265, 21)
    Me.GbxEnde.Name = "GbxEnde"
    Me.GbxEnde.Size = New System.Drawing.Size(252, 67)
    Me.GbxEnde.TabIndex = 21
    Me.GbxEnde.TabStop = False
    Me.GbxEnde.Text = "Ende"
    Me.GbxEnde.Visible = False
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(5, 20)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(41, 13)
    Me.Label4.TabIndex = 18
    Me.Label4.Text = "Datum "
    '
    'TbxZeitEnde
    '
    Me.TbxZeitEnde.BackColorFocus = System.Drawing.Color.PaleTurquoise
    Me.TbxZeitEnde.DateOrTimeFormat = TextboxDatum.DateOrTimeFormat.Time
    Me.TbxZeitEnde.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
    Me.TbxZeitEnde.FormatErrorMsg = "ungültiges Eingabe"
    Me.TbxZeitEnde.FormatErrorShow = True
    Me.TbxZeitEnde.InsertErrorMsg = "Wert kann nicht eingefügt werden"
    Me.TbxZeitEnde.InsertErrorShow = True
    Me.TbxZeitEnde.InsertFromClipBoard = True
    Me.TbxZeitEnde.LeaveOnEnter = True
    Me.TbxZeitEnde.Location = New System.Drawing.Point(142, 36)
    Me.TbxZeitEnde.MaxLength = 8
    Me.TbxZeitEnde.Name = "TbxZeitEnde"
    Me.TbxZeitEnde.Size = New System.Drawing.Size(104, 26)
    Me.TbxZeitEnde.TabIndex = 16
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(139, 20)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(56, 13)
    Me.Label3.TabIndex = 19
    Me.Label3.Text = "Zeit Ende "
    '
    'DtpEnde
    '
    Me.DtpEnde.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.DtpEnde.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.DtpEnde.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.DtpEnde.Location = New System.Drawing.Point(5, 36)
    Me.DtpEnde.MinDate = New Date(2014, 1, 1, 0, 0, 0, 0)
    Me.DtpEnde.Name = "DtpEnde"
    Me.DtpEnde.Size = New System.Drawing.Size(131, 26)
    Me.DtpEnde.TabIndex = 17
    '
    'BtnFilterSetzen
    '
    Me.BtnFilterSetzen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.BtnFilterSetzen.Location = New System.Drawing.Point(535, 21)
    Me.BtnFilterSetzen.Name = "BtnFilterSetzen"
    Me.BtnFilterSetzen.Size = New System.Drawing.Size(106, 23)
    Me.BtnFilterSetzen.TabIndex = 22
    Me.BtnFilterSetzen.Text = "Filter setzen"
    Me.BtnFilterSetzen.UseVisualStyleBackColor = True
    Me.BtnFilterSetzen.Visible = False
    '
    'BtnFilterAufheben
    '
    Me.BtnFilterAufheben.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.BtnFilterAufheben.Image = My.Resources.Resources.delete
    Me.BtnFilterAufheben.Location = New System.Drawing.Point(535, 54)
    Me.BtnFilterAufheben.Name = "BtnFilterAufheben"
    Me.BtnFilterAufheben.Size = New System.Drawing.Size(106, 23)
    Me.BtnFilterAufheben.TabIndex = 23
    Me.BtnFilterAufheben.Text = "Filter aufheben"
    Me.BtnFilterAufheben.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
    Me.BtnFilterAufheben.UseVisualStyleBackColor = True
    Me.BtnFilterAufheben.Visible = False
    '
    'BtnLieferantenSenden
    '
    Me.BtnLieferantenSenden.Location = New System.Drawing.Point(691, 89)
    Me.BtnLieferantenSenden.Name = "BtnLieferantenSenden"
    Me.BtnLieferantenSenden.Size = New System.Drawing.Size(167, 23)
    Me.BtnLieferantenSenden.TabIndex = 26
    Me.BtnLieferantenSenden.Text = "Rapport Lieferanten versenden"
    Me.BtnLieferantenSenden.UseVisualStyleBackColor = True
    Me.BtnLieferantenSenden.Visible = False
    '
    'BtnBesucherSenden
    '
    Me.BtnBesucherSenden.Location = New System.Drawing.Point(691, 63)
    Me.BtnBesucherSenden.Name = "BtnBesucherSenden"
    Me.BtnBesucherSenden.Size = New System.Drawing.Size(167, 23)
    Me.BtnBesucherSenden.TabIndex = 25
    Me.BtnBesucherSenden.Text = "Rapport Besucher versenden"
    Me.BtnBesucherSenden.UseVisualStyleBackColor = True
    Me.BtnBesucherSenden.Visible = False
    '
    'btn_Senden_Liste
    '
    Me.btn_Senden_Liste.Image = My.Resources.Resources.user_group
    Me.btn_Senden_Liste.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btn_Senden_Liste.Location = New System.Drawing.Point(933, 24)
    Me.btn_Senden_Liste.Name = "btn_Senden_Liste"
    Me.btn_Senden_Liste.Size = New System.Drawing.Size(150, 36)
    Me.btn_Senden_Liste.TabIndex = 24
    Me.btn_Senden_Liste.Text = "Bericht an Liste versenden"
    Me.btn_Senden_Liste.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
    Me.btn_Senden_Liste.UseVisualStyleBackColor = True
    '
    'Rapport
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(1095, 473)
    Me.Controls.Add(Me.SplitContainer1)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "Rapport"
    Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Rapport"
    CType(Me.DgvKunden, System.ComponentModel.ISupportInitialize).EndInit()
    Me.SplitContainer1.Panel1.ResumeLayout(False)
    Me.SplitContainer1.Panel2.ResumeLayout(False)
    CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.SplitContainer1.ResumeLayout(False)
    Me.GroupBox1.ResumeLayout(False)
    Me.GbxBeginn.ResumeLayout(False)
    Me.GbxBeginn.PerformLayout()
    Me.GbxEnde.ResumeLayout(False)
    Me.GbxEnde.PerformLayout()
    Me.ResumeLayout(False)

End Sub
    Friend WithEvents btn_Senden As System.Windows.Forms.Button
    Friend WithEvents DgvKunden As System.Windows.Forms.DataGridView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents BtnFilterSetzen As System.Windows.Forms.Button
    Friend WithEvents GbxEnde As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TbxZeitEnde As TextboxDatum.TextBoxDate
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DtpEnde As System.Windows.Forms.DateTimePicker
    Friend WithEvents GbxBeginn As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TbxZeitBeginn As TextboxDatum.TextBoxDate
    Friend WithEvents DtpBeginn As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BtnFilterAufheben As System.Windows.Forms.Button
    Friend WithEvents btn_Senden_Liste As Button
    Friend WithEvents BtnBesucherSenden As Button
    Friend WithEvents BtnLieferantenSenden As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents ToolTip1 As ToolTip
End Class
