<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KomfortButtonEinrichten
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
        Me.DgvSchalter = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NudNummer = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TbxText = New System.Windows.Forms.TextBox()
        Me.BtnSpeichern = New System.Windows.Forms.Button()
        Me.BtnLöschen = New System.Windows.Forms.Button()
        Me.BtnSchliessen = New System.Windows.Forms.Button()
        CType(Me.DgvSchalter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudNummer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DgvSchalter
        '
        Me.DgvSchalter.AllowUserToAddRows = False
        Me.DgvSchalter.AllowUserToDeleteRows = False
        Me.DgvSchalter.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DgvSchalter.Location = New System.Drawing.Point(12, 12)
        Me.DgvSchalter.MultiSelect = False
        Me.DgvSchalter.Name = "DgvSchalter"
        Me.DgvSchalter.ReadOnly = True
        Me.DgvSchalter.RowHeadersVisible = False
        Me.DgvSchalter.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvSchalter.Size = New System.Drawing.Size(460, 200)
        Me.DgvSchalter.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 226)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Schalter:"
        '
        'NudNummer
        '
        Me.NudNummer.Location = New System.Drawing.Point(65, 222)
        Me.NudNummer.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NudNummer.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NudNummer.Name = "NudNummer"
        Me.NudNummer.Size = New System.Drawing.Size(50, 20)
        Me.NudNummer.TabIndex = 2
        Me.NudNummer.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(130, 226)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Text:"
        '
        'TbxText
        '
        Me.TbxText.Location = New System.Drawing.Point(167, 222)
        Me.TbxText.Name = "TbxText"
        Me.TbxText.Size = New System.Drawing.Size(305, 20)
        Me.TbxText.TabIndex = 4
        '
        'BtnSpeichern
        '
        Me.BtnSpeichern.Enabled = False
        Me.BtnSpeichern.Location = New System.Drawing.Point(12, 252)
        Me.BtnSpeichern.Name = "BtnSpeichern"
        Me.BtnSpeichern.Size = New System.Drawing.Size(90, 23)
        Me.BtnSpeichern.TabIndex = 5
        Me.BtnSpeichern.Text = "Speichern"
        Me.BtnSpeichern.UseVisualStyleBackColor = True
        '
        'BtnLöschen
        '
        Me.BtnLöschen.Location = New System.Drawing.Point(108, 252)
        Me.BtnLöschen.Name = "BtnLöschen"
        Me.BtnLöschen.Size = New System.Drawing.Size(90, 23)
        Me.BtnLöschen.TabIndex = 6
        Me.BtnLöschen.Text = "Löschen"
        Me.BtnLöschen.UseVisualStyleBackColor = True
        '
        'BtnSchliessen
        '
        Me.BtnSchliessen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnSchliessen.Location = New System.Drawing.Point(397, 252)
        Me.BtnSchliessen.Name = "BtnSchliessen"
        Me.BtnSchliessen.Size = New System.Drawing.Size(75, 23)
        Me.BtnSchliessen.TabIndex = 7
        Me.BtnSchliessen.Text = "Schließen"
        Me.BtnSchliessen.UseVisualStyleBackColor = True
        '
        'KomfortButtonEinrichten
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnSchliessen
        Me.ClientSize = New System.Drawing.Size(484, 285)
        Me.Controls.Add(Me.BtnSchliessen)
        Me.Controls.Add(Me.BtnLöschen)
        Me.Controls.Add(Me.BtnSpeichern)
        Me.Controls.Add(Me.TbxText)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NudNummer)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DgvSchalter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "KomfortButtonEinrichten"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "KomfortSchalter Sondereinsatz einrichten"
        CType(Me.DgvSchalter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudNummer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DgvSchalter As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents NudNummer As NumericUpDown
    Friend WithEvents Label2 As Label
    Friend WithEvents TbxText As TextBox
    Friend WithEvents BtnSpeichern As Button
    Friend WithEvents BtnLöschen As Button
    Friend WithEvents BtnSchliessen As Button
End Class
