<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormKundenAktivieren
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
        Me.DgvKunden = New System.Windows.Forms.DataGridView()
        Me.BtnAktivieren = New System.Windows.Forms.Button()
        Me.BtnSchliessen = New System.Windows.Forms.Button()
        CType(Me.DgvKunden, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(300, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Deaktivierte Kundenkonten (Mehrfachauswahl mit Strg):"
        '
        'DgvKunden
        '
        Me.DgvKunden.AllowUserToAddRows = False
        Me.DgvKunden.AllowUserToDeleteRows = False
        Me.DgvKunden.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DgvKunden.Location = New System.Drawing.Point(12, 28)
        Me.DgvKunden.Name = "DgvKunden"
        Me.DgvKunden.ReadOnly = True
        Me.DgvKunden.RowHeadersVisible = False
        Me.DgvKunden.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvKunden.Size = New System.Drawing.Size(660, 300)
        Me.DgvKunden.TabIndex = 1
        '
        'BtnAktivieren
        '
        Me.BtnAktivieren.Location = New System.Drawing.Point(12, 338)
        Me.BtnAktivieren.Name = "BtnAktivieren"
        Me.BtnAktivieren.Size = New System.Drawing.Size(160, 23)
        Me.BtnAktivieren.TabIndex = 2
        Me.BtnAktivieren.Text = "Konto aktivieren"
        Me.BtnAktivieren.UseVisualStyleBackColor = True
        '
        'BtnSchliessen
        '
        Me.BtnSchliessen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnSchliessen.Location = New System.Drawing.Point(597, 338)
        Me.BtnSchliessen.Name = "BtnSchliessen"
        Me.BtnSchliessen.Size = New System.Drawing.Size(75, 23)
        Me.BtnSchliessen.TabIndex = 3
        Me.BtnSchliessen.Text = "Schließen"
        Me.BtnSchliessen.UseVisualStyleBackColor = True
        '
        'FormKundenAktivieren
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnSchliessen
        Me.ClientSize = New System.Drawing.Size(684, 371)
        Me.Controls.Add(Me.BtnSchliessen)
        Me.Controls.Add(Me.BtnAktivieren)
        Me.Controls.Add(Me.DgvKunden)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormKundenAktivieren"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Deaktivierte Kundenkonten"
        CType(Me.DgvKunden, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents DgvKunden As DataGridView
    Friend WithEvents BtnAktivieren As Button
    Friend WithEvents BtnSchliessen As Button
End Class
