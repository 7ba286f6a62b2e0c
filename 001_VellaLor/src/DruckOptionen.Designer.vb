<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DruckOptionen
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TbxTitel = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ClbSpalten = New System.Windows.Forms.CheckedListBox()
        Me.RdbtnAlleZeilen = New System.Windows.Forms.RadioButton()
        Me.RdbtnMarkierteZeilen = New System.Windows.Forms.RadioButton()
        Me.ChbxSeitenbreite = New System.Windows.Forms.CheckBox()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnAbbrechen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Titel:"
        '
        'TbxTitel
        '
        Me.TbxTitel.Location = New System.Drawing.Point(70, 12)
        Me.TbxTitel.Name = "TbxTitel"
        Me.TbxTitel.Size = New System.Drawing.Size(302, 20)
        Me.TbxTitel.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Spalten:"
        '
        'ClbSpalten
        '
        Me.ClbSpalten.CheckOnClick = True
        Me.ClbSpalten.Location = New System.Drawing.Point(70, 42)
        Me.ClbSpalten.Name = "ClbSpalten"
        Me.ClbSpalten.Size = New System.Drawing.Size(302, 154)
        Me.ClbSpalten.TabIndex = 3
        '
        'RdbtnAlleZeilen
        '
        Me.RdbtnAlleZeilen.AutoSize = True
        Me.RdbtnAlleZeilen.Checked = True
        Me.RdbtnAlleZeilen.TabStop = True
        Me.RdbtnAlleZeilen.Location = New System.Drawing.Point(70, 206)
        Me.RdbtnAlleZeilen.Name = "RdbtnAlleZeilen"
        Me.RdbtnAlleZeilen.Size = New System.Drawing.Size(110, 17)
        Me.RdbtnAlleZeilen.TabIndex = 4
        Me.RdbtnAlleZeilen.Text = "alle Zeilen"
        Me.RdbtnAlleZeilen.UseVisualStyleBackColor = True
        '
        'RdbtnMarkierteZeilen
        '
        Me.RdbtnMarkierteZeilen.AutoSize = True
        Me.RdbtnMarkierteZeilen.Location = New System.Drawing.Point(200, 206)
        Me.RdbtnMarkierteZeilen.Name = "RdbtnMarkierteZeilen"
        Me.RdbtnMarkierteZeilen.Size = New System.Drawing.Size(140, 17)
        Me.RdbtnMarkierteZeilen.TabIndex = 5
        Me.RdbtnMarkierteZeilen.Text = "nur markierte Zeilen"
        Me.RdbtnMarkierteZeilen.UseVisualStyleBackColor = True
        '
        'ChbxSeitenbreite
        '
        Me.ChbxSeitenbreite.AutoSize = True
        Me.ChbxSeitenbreite.Checked = True
        Me.ChbxSeitenbreite.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChbxSeitenbreite.Location = New System.Drawing.Point(70, 232)
        Me.ChbxSeitenbreite.Name = "ChbxSeitenbreite"
        Me.ChbxSeitenbreite.Size = New System.Drawing.Size(180, 17)
        Me.ChbxSeitenbreite.TabIndex = 6
        Me.ChbxSeitenbreite.Text = "an Seitenbreite anpassen"
        Me.ChbxSeitenbreite.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(297, 262)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(75, 23)
        Me.BtnOK.TabIndex = 7
        Me.BtnOK.Text = "Drucken"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnAbbrechen
        '
        Me.BtnAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnAbbrechen.Location = New System.Drawing.Point(12, 262)
        Me.BtnAbbrechen.Name = "BtnAbbrechen"
        Me.BtnAbbrechen.Size = New System.Drawing.Size(75, 23)
        Me.BtnAbbrechen.TabIndex = 8
        Me.BtnAbbrechen.Text = "Abbrechen"
        Me.BtnAbbrechen.UseVisualStyleBackColor = True
        '
        'DruckOptionen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 297)
        Me.Controls.Add(Me.BtnAbbrechen)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.ChbxSeitenbreite)
        Me.Controls.Add(Me.RdbtnMarkierteZeilen)
        Me.Controls.Add(Me.RdbtnAlleZeilen)
        Me.Controls.Add(Me.ClbSpalten)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TbxTitel)
        Me.Controls.Add(Me.Label1)
        Me.AcceptButton = Me.BtnOK
        Me.CancelButton = Me.BtnAbbrechen
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DruckOptionen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Druckoptionen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TbxTitel As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ClbSpalten As System.Windows.Forms.CheckedListBox
    Friend WithEvents RdbtnAlleZeilen As System.Windows.Forms.RadioButton
    Friend WithEvents RdbtnMarkierteZeilen As System.Windows.Forms.RadioButton
    Friend WithEvents ChbxSeitenbreite As System.Windows.Forms.CheckBox
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnAbbrechen As System.Windows.Forms.Button
End Class
