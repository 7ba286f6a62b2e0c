<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormStart
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.GbxAnmeldung = New System.Windows.Forms.GroupBox()
        Me.LlblPasswortVergessen = New System.Windows.Forms.LinkLabel()
        Me.BtnAnmelden = New System.Windows.Forms.Button()
        Me.TbxKennwort = New System.Windows.Forms.TextBox()
        Me.CbxNutzer = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblHwPasswort = New System.Windows.Forms.Label()
        Me.GbxProgramme = New System.Windows.Forms.GroupBox()
        Me.BtnSondereinsatz = New System.Windows.Forms.Button()
        Me.BtnWachbuch = New System.Windows.Forms.Button()
        Me.BtnAlarmwächter = New System.Windows.Forms.Button()
        Me.BtnAdministrator = New System.Windows.Forms.Button()
        Me.LblAlarmwFarbe = New System.Windows.Forms.Label()
        Me.LblAlarmwText = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GbxAnmeldung.SuspendLayout()
        Me.GbxProgramme.SuspendLayout()
        Me.SuspendLayout()
        '
        'GbxAnmeldung
        '
        Me.GbxAnmeldung.Controls.Add(Me.LlblPasswortVergessen)
        Me.GbxAnmeldung.Controls.Add(Me.BtnAnmelden)
        Me.GbxAnmeldung.Controls.Add(Me.TbxKennwort)
        Me.GbxAnmeldung.Controls.Add(Me.CbxNutzer)
        Me.GbxAnmeldung.Controls.Add(Me.Label2)
        Me.GbxAnmeldung.Controls.Add(Me.Label1)
        Me.GbxAnmeldung.Location = New System.Drawing.Point(12, 12)
        Me.GbxAnmeldung.Name = "GbxAnmeldung"
        Me.GbxAnmeldung.Size = New System.Drawing.Size(396, 112)
        Me.GbxAnmeldung.TabIndex = 0
        Me.GbxAnmeldung.TabStop = False
        Me.GbxAnmeldung.Text = "Anmeldung"
        '
        'LlblPasswortVergessen
        '
        Me.LlblPasswortVergessen.AutoSize = True
        Me.LlblPasswortVergessen.Location = New System.Drawing.Point(87, 82)
        Me.LlblPasswortVergessen.Name = "LlblPasswortVergessen"
        Me.LlblPasswortVergessen.Size = New System.Drawing.Size(102, 13)
        Me.LlblPasswortVergessen.TabIndex = 3
        Me.LlblPasswortVergessen.TabStop = True
        Me.LlblPasswortVergessen.Text = "Passwort vergessen"
        '
        'BtnAnmelden
        '
        Me.BtnAnmelden.Location = New System.Drawing.Point(290, 77)
        Me.BtnAnmelden.Name = "BtnAnmelden"
        Me.BtnAnmelden.Size = New System.Drawing.Size(95, 23)
        Me.BtnAnmelden.TabIndex = 2
        Me.BtnAnmelden.Text = "Anmelden"
        Me.BtnAnmelden.UseVisualStyleBackColor = True
        '
        'TbxKennwort
        '
        Me.TbxKennwort.Location = New System.Drawing.Point(90, 50)
        Me.TbxKennwort.Name = "TbxKennwort"
        Me.TbxKennwort.Size = New System.Drawing.Size(295, 20)
        Me.TbxKennwort.TabIndex = 1
        Me.TbxKennwort.UseSystemPasswordChar = True
        '
        'CbxNutzer
        '
        Me.CbxNutzer.FormattingEnabled = True
        Me.CbxNutzer.Location = New System.Drawing.Point(90, 22)
        Me.CbxNutzer.Name = "CbxNutzer"
        Me.CbxNutzer.Size = New System.Drawing.Size(295, 21)
        Me.CbxNutzer.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Kennwort"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Nutzer"
        '
        'LblHwPasswort
        '
        Me.LblHwPasswort.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LblHwPasswort.ForeColor = System.Drawing.Color.Red
        Me.LblHwPasswort.Location = New System.Drawing.Point(12, 130)
        Me.LblHwPasswort.Name = "LblHwPasswort"
        Me.LblHwPasswort.Size = New System.Drawing.Size(396, 20)
        Me.LblHwPasswort.TabIndex = 1
        Me.LblHwPasswort.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblHwPasswort.Visible = False
        '
        'GbxProgramme
        '
        Me.GbxProgramme.Controls.Add(Me.BtnSondereinsatz)
        Me.GbxProgramme.Controls.Add(Me.BtnWachbuch)
        Me.GbxProgramme.Controls.Add(Me.BtnAlarmwächter)
        Me.GbxProgramme.Controls.Add(Me.BtnAdministrator)
        Me.GbxProgramme.Location = New System.Drawing.Point(12, 156)
        Me.GbxProgramme.Name = "GbxProgramme"
        Me.GbxProgramme.Size = New System.Drawing.Size(396, 90)
        Me.GbxProgramme.TabIndex = 2
        Me.GbxProgramme.TabStop = False
        Me.GbxProgramme.Text = "Programme"
        '
        'BtnSondereinsatz
        '
        Me.BtnSondereinsatz.Enabled = False
        Me.BtnSondereinsatz.Location = New System.Drawing.Point(201, 52)
        Me.BtnSondereinsatz.Name = "BtnSondereinsatz"
        Me.BtnSondereinsatz.Size = New System.Drawing.Size(184, 26)
        Me.BtnSondereinsatz.TabIndex = 3
        Me.BtnSondereinsatz.Text = "Sondereinsatz"
        Me.BtnSondereinsatz.UseVisualStyleBackColor = True
        '
        'BtnWachbuch
        '
        Me.BtnWachbuch.Enabled = False
        Me.BtnWachbuch.Location = New System.Drawing.Point(11, 52)
        Me.BtnWachbuch.Name = "BtnWachbuch"
        Me.BtnWachbuch.Size = New System.Drawing.Size(184, 26)
        Me.BtnWachbuch.TabIndex = 2
        Me.BtnWachbuch.Text = "Wachbuch"
        Me.BtnWachbuch.UseVisualStyleBackColor = True
        '
        'BtnAlarmwächter
        '
        Me.BtnAlarmwächter.Enabled = False
        Me.BtnAlarmwächter.Location = New System.Drawing.Point(201, 20)
        Me.BtnAlarmwächter.Name = "BtnAlarmwächter"
        Me.BtnAlarmwächter.Size = New System.Drawing.Size(184, 26)
        Me.BtnAlarmwächter.TabIndex = 1
        Me.BtnAlarmwächter.Text = "Alarmwächter"
        Me.BtnAlarmwächter.UseVisualStyleBackColor = True
        '
        'BtnAdministrator
        '
        Me.BtnAdministrator.Enabled = False
        Me.BtnAdministrator.Location = New System.Drawing.Point(11, 20)
        Me.BtnAdministrator.Name = "BtnAdministrator"
        Me.BtnAdministrator.Size = New System.Drawing.Size(184, 26)
        Me.BtnAdministrator.TabIndex = 0
        Me.BtnAdministrator.Text = "Administrator"
        Me.BtnAdministrator.UseVisualStyleBackColor = True
        '
        'LblAlarmwFarbe
        '
        Me.LblAlarmwFarbe.Image = Global.VellaLor.My.Resources.Resources.BtnRed
        Me.LblAlarmwFarbe.Location = New System.Drawing.Point(12, 256)
        Me.LblAlarmwFarbe.Name = "LblAlarmwFarbe"
        Me.LblAlarmwFarbe.Size = New System.Drawing.Size(24, 24)
        Me.LblAlarmwFarbe.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(42, 262)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Alarmwächter:"
        '
        'LblAlarmwText
        '
        Me.LblAlarmwText.AutoSize = True
        Me.LblAlarmwText.Location = New System.Drawing.Point(121, 262)
        Me.LblAlarmwText.Name = "LblAlarmwText"
        Me.LblAlarmwText.Size = New System.Drawing.Size(82, 13)
        Me.LblAlarmwText.TabIndex = 5
        Me.LblAlarmwText.Text = "nicht gestartet"
        '
        'FormStart
        '
        Me.AcceptButton = Me.BtnAnmelden
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(420, 292)
        Me.Controls.Add(Me.LblAlarmwText)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.LblAlarmwFarbe)
        Me.Controls.Add(Me.GbxProgramme)
        Me.Controls.Add(Me.LblHwPasswort)
        Me.Controls.Add(Me.GbxAnmeldung)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FormStart"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "VellaLor"
        Me.GbxAnmeldung.ResumeLayout(False)
        Me.GbxAnmeldung.PerformLayout()
        Me.GbxProgramme.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GbxAnmeldung As GroupBox
    Friend WithEvents LlblPasswortVergessen As LinkLabel
    Friend WithEvents BtnAnmelden As Button
    Friend WithEvents TbxKennwort As TextBox
    Friend WithEvents CbxNutzer As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents LblHwPasswort As Label
    Friend WithEvents GbxProgramme As GroupBox
    Friend WithEvents BtnSondereinsatz As Button
    Friend WithEvents BtnWachbuch As Button
    Friend WithEvents BtnAlarmwächter As Button
    Friend WithEvents BtnAdministrator As Button
    Friend WithEvents LblAlarmwFarbe As Label
    Friend WithEvents LblAlarmwText As Label
    Friend WithEvents Label3 As Label
End Class
