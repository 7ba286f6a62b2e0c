<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Auswertung_DGV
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
        Me.DgvAuswertung = New System.Windows.Forms.DataGridView()
        Me.BtnDrucken = New System.Windows.Forms.Button()
        Me.BtnSchliessen = New System.Windows.Forms.Button()
        CType(Me.DgvAuswertung, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DgvAuswertung
        '
        Me.DgvAuswertung.Dock = System.Windows.Forms.DockStyle.Top
        Me.DgvAuswertung.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvAuswertung.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DgvAuswertung.Location = New System.Drawing.Point(0, 0)
        Me.DgvAuswertung.Name = "DgvAuswertung"
        Me.DgvAuswertung.Size = New System.Drawing.Size(960, 501)
        Me.DgvAuswertung.TabIndex = 0
        '
        'BtnDrucken
        '
        Me.BtnDrucken.Image = My.Resources.Resources.printer_green
        Me.BtnDrucken.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnDrucken.Location = New System.Drawing.Point(12, 517)
        Me.BtnDrucken.Name = "BtnDrucken"
        Me.BtnDrucken.Size = New System.Drawing.Size(171, 23)
        Me.BtnDrucken.TabIndex = 1
        Me.BtnDrucken.Text = "Drucken"
        Me.BtnDrucken.UseVisualStyleBackColor = True
        '
        'BtnSchliessen
        '
        Me.BtnSchliessen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnSchliessen.Location = New System.Drawing.Point(859, 517)
        Me.BtnSchliessen.Name = "BtnSchliessen"
        Me.BtnSchliessen.Size = New System.Drawing.Size(89, 23)
        Me.BtnSchliessen.TabIndex = 2
        Me.BtnSchliessen.Text = "Schließen"
        Me.BtnSchliessen.UseVisualStyleBackColor = True
        '
        'Auswertung_DGV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(960, 552)
        Me.Controls.Add(Me.BtnSchliessen)
        Me.Controls.Add(Me.BtnDrucken)
        Me.Controls.Add(Me.DgvAuswertung)
        Me.CancelButton = Me.BtnSchliessen
        Me.Name = "Auswertung_DGV"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Auswertung"
        CType(Me.DgvAuswertung, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DgvAuswertung As System.Windows.Forms.DataGridView
    Friend WithEvents BtnDrucken As System.Windows.Forms.Button
    Friend WithEvents BtnSchliessen As System.Windows.Forms.Button
End Class
