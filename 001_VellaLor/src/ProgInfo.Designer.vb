<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProgInfo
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
        Me.LblProgramm = New System.Windows.Forms.Label()
        Me.LblVersion = New System.Windows.Forms.Label()
        Me.LblVariante = New System.Windows.Forms.Label()
        Me.LblFirma = New System.Windows.Forms.Label()
        Me.TbxRegDaten = New System.Windows.Forms.TextBox()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LblProgramm
        '
        Me.LblProgramm.AutoSize = True
        Me.LblProgramm.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.LblProgramm.Location = New System.Drawing.Point(12, 12)
        Me.LblProgramm.Name = "LblProgramm"
        Me.LblProgramm.Size = New System.Drawing.Size(90, 24)
        Me.LblProgramm.TabIndex = 0
        Me.LblProgramm.Text = "VellaLor"
        '
        'LblVersion
        '
        Me.LblVersion.AutoSize = True
        Me.LblVersion.Location = New System.Drawing.Point(14, 45)
        Me.LblVersion.Name = "LblVersion"
        Me.LblVersion.Size = New System.Drawing.Size(42, 13)
        Me.LblVersion.TabIndex = 1
        Me.LblVersion.Text = "Version"
        '
        'LblVariante
        '
        Me.LblVariante.AutoSize = True
        Me.LblVariante.Location = New System.Drawing.Point(14, 65)
        Me.LblVariante.Name = "LblVariante"
        Me.LblVariante.Size = New System.Drawing.Size(46, 13)
        Me.LblVariante.TabIndex = 2
        Me.LblVariante.Text = "Variante"
        '
        'LblFirma
        '
        Me.LblFirma.AutoSize = True
        Me.LblFirma.Location = New System.Drawing.Point(14, 85)
        Me.LblFirma.Name = "LblFirma"
        Me.LblFirma.Size = New System.Drawing.Size(32, 13)
        Me.LblFirma.TabIndex = 3
        Me.LblFirma.Text = "Firma"
        '
        'TbxRegDaten
        '
        Me.TbxRegDaten.Location = New System.Drawing.Point(12, 110)
        Me.TbxRegDaten.Multiline = True
        Me.TbxRegDaten.Name = "TbxRegDaten"
        Me.TbxRegDaten.ReadOnly = True
        Me.TbxRegDaten.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TbxRegDaten.Size = New System.Drawing.Size(560, 130)
        Me.TbxRegDaten.TabIndex = 4
        Me.TbxRegDaten.WordWrap = False
        '
        'BtnOK
        '
        Me.BtnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtnOK.Location = New System.Drawing.Point(497, 250)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(75, 23)
        Me.BtnOK.TabIndex = 5
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'ProgInfo
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 285)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.TbxRegDaten)
        Me.Controls.Add(Me.LblFirma)
        Me.Controls.Add(Me.LblVariante)
        Me.Controls.Add(Me.LblVersion)
        Me.Controls.Add(Me.LblProgramm)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProgInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Programminfo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LblProgramm As Label
    Friend WithEvents LblVersion As Label
    Friend WithEvents LblVariante As Label
    Friend WithEvents LblFirma As Label
    Friend WithEvents TbxRegDaten As TextBox
    Friend WithEvents BtnOK As Button
End Class
