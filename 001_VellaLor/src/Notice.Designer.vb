<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Notice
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DgvNotizen = New System.Windows.Forms.DataGridView()
        Me.GbxNeu = New System.Windows.Forms.GroupBox()
        Me.DtpDatum = New System.Windows.Forms.DateTimePicker()
        Me.TbxNotiz = New System.Windows.Forms.TextBox()
        Me.BtnAnlegen = New System.Windows.Forms.Button()
        Me.BtnErledigt = New System.Windows.Forms.Button()
        Me.BtnSchliessen = New System.Windows.Forms.Button()
        CType(Me.DgvNotizen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GbxNeu.SuspendLayout()
        Me.SuspendLayout()
        '
        'DgvNotizen
        '
        Me.DgvNotizen.AllowUserToAddRows = False
        Me.DgvNotizen.AllowUserToDeleteRows = False
        Me.DgvNotizen.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DgvNotizen.Location = New System.Drawing.Point(12, 12)
        Me.DgvNotizen.Name = "DgvNotizen"
        Me.DgvNotizen.ReadOnly = True
        Me.DgvNotizen.RowHeadersVisible = False
        Me.DgvNotizen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvNotizen.Size = New System.Drawing.Size(560, 220)
        Me.DgvNotizen.TabIndex = 0
        '
        'GbxNeu
        '
        Me.GbxNeu.Controls.Add(Me.DtpDatum)
        Me.GbxNeu.Controls.Add(Me.TbxNotiz)
        Me.GbxNeu.Controls.Add(Me.BtnAnlegen)
        Me.GbxNeu.Location = New System.Drawing.Point(12, 270)
        Me.GbxNeu.Name = "GbxNeu"
        Me.GbxNeu.Size = New System.Drawing.Size(560, 150)
        Me.GbxNeu.TabIndex = 2
        Me.GbxNeu.TabStop = False
        Me.GbxNeu.Text = "Neue Notiz"
        '
        'DtpDatum
        '
        Me.DtpDatum.CustomFormat = "dd.MM.yyyy HH:mm"
        Me.DtpDatum.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpDatum.Location = New System.Drawing.Point(10, 20)
        Me.DtpDatum.Name = "DtpDatum"
        Me.DtpDatum.Size = New System.Drawing.Size(140, 20)
        Me.DtpDatum.TabIndex = 0
        '
        'TbxNotiz
        '
        Me.TbxNotiz.Location = New System.Drawing.Point(10, 46)
        Me.TbxNotiz.Multiline = True
        Me.TbxNotiz.Name = "TbxNotiz"
        Me.TbxNotiz.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TbxNotiz.Size = New System.Drawing.Size(540, 68)
        Me.TbxNotiz.TabIndex = 1
        '
        'BtnAnlegen
        '
        Me.BtnAnlegen.Enabled = False
        Me.BtnAnlegen.Location = New System.Drawing.Point(10, 120)
        Me.BtnAnlegen.Name = "BtnAnlegen"
        Me.BtnAnlegen.Size = New System.Drawing.Size(100, 23)
        Me.BtnAnlegen.TabIndex = 2
        Me.BtnAnlegen.Text = "Anlegen"
        Me.BtnAnlegen.UseVisualStyleBackColor = True
        '
        'BtnErledigt
        '
        Me.BtnErledigt.Location = New System.Drawing.Point(12, 238)
        Me.BtnErledigt.Name = "BtnErledigt"
        Me.BtnErledigt.Size = New System.Drawing.Size(100, 23)
        Me.BtnErledigt.TabIndex = 1
        Me.BtnErledigt.Text = "Erledigt"
        Me.BtnErledigt.UseVisualStyleBackColor = True
        '
        'BtnSchliessen
        '
        Me.BtnSchliessen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnSchliessen.Location = New System.Drawing.Point(497, 430)
        Me.BtnSchliessen.Name = "BtnSchliessen"
        Me.BtnSchliessen.Size = New System.Drawing.Size(75, 23)
        Me.BtnSchliessen.TabIndex = 3
        Me.BtnSchliessen.Text = "Schließen"
        Me.BtnSchliessen.UseVisualStyleBackColor = True
        '
        'Notice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnSchliessen
        Me.ClientSize = New System.Drawing.Size(584, 463)
        Me.Controls.Add(Me.BtnSchliessen)
        Me.Controls.Add(Me.GbxNeu)
        Me.Controls.Add(Me.BtnErledigt)
        Me.Controls.Add(Me.DgvNotizen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Notice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Notizen"
        CType(Me.DgvNotizen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GbxNeu.ResumeLayout(False)
        Me.GbxNeu.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DgvNotizen As DataGridView
    Friend WithEvents GbxNeu As GroupBox
    Friend WithEvents DtpDatum As DateTimePicker
    Friend WithEvents TbxNotiz As TextBox
    Friend WithEvents BtnAnlegen As Button
    Friend WithEvents BtnErledigt As Button
    Friend WithEvents BtnSchliessen As Button
End Class
