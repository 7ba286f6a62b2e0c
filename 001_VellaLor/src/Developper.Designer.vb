<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Developper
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CbxTabelle = New System.Windows.Forms.ComboBox()
        Me.BtnDekryptierer = New System.Windows.Forms.Button()
        Me.BtnSchliessen = New System.Windows.Forms.Button()
        Me.DgvDaten = New System.Windows.Forms.DataGridView()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.TSLAnzahl = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.DgvDaten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tabelle:"
        '
        'CbxTabelle
        '
        Me.CbxTabelle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbxTabelle.Location = New System.Drawing.Point(64, 12)
        Me.CbxTabelle.Name = "CbxTabelle"
        Me.CbxTabelle.Size = New System.Drawing.Size(260, 21)
        Me.CbxTabelle.TabIndex = 1
        '
        'BtnDekryptierer
        '
        Me.BtnDekryptierer.Location = New System.Drawing.Point(340, 10)
        Me.BtnDekryptierer.Name = "BtnDekryptierer"
        Me.BtnDekryptierer.Size = New System.Drawing.Size(110, 23)
        Me.BtnDekryptierer.TabIndex = 2
        Me.BtnDekryptierer.Text = "Dekryptierer..."
        Me.BtnDekryptierer.UseVisualStyleBackColor = True
        '
        'BtnSchliessen
        '
        Me.BtnSchliessen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnSchliessen.Location = New System.Drawing.Point(697, 10)
        Me.BtnSchliessen.Name = "BtnSchliessen"
        Me.BtnSchliessen.Size = New System.Drawing.Size(75, 23)
        Me.BtnSchliessen.TabIndex = 3
        Me.BtnSchliessen.Text = "Schließen"
        Me.BtnSchliessen.UseVisualStyleBackColor = True
        '
        'DgvDaten
        '
        Me.DgvDaten.AllowUserToAddRows = False
        Me.DgvDaten.AllowUserToDeleteRows = False
        Me.DgvDaten.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvDaten.Location = New System.Drawing.Point(12, 42)
        Me.DgvDaten.Name = "DgvDaten"
        Me.DgvDaten.ReadOnly = True
        Me.DgvDaten.Size = New System.Drawing.Size(760, 385)
        Me.DgvDaten.TabIndex = 4
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSLAnzahl})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 439)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(784, 22)
        Me.StatusStrip1.TabIndex = 5
        '
        'TSLAnzahl
        '
        Me.TSLAnzahl.Name = "TSLAnzahl"
        Me.TSLAnzahl.Size = New System.Drawing.Size(0, 17)
        '
        'Developper
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 461)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.DgvDaten)
        Me.Controls.Add(Me.BtnSchliessen)
        Me.Controls.Add(Me.BtnDekryptierer)
        Me.Controls.Add(Me.CbxTabelle)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Developper"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Developper"
        CType(Me.DgvDaten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents CbxTabelle As ComboBox
    Friend WithEvents BtnDekryptierer As Button
    Friend WithEvents BtnSchliessen As Button
    Friend WithEvents DgvDaten As DataGridView
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents TSLAnzahl As ToolStripStatusLabel
End Class
