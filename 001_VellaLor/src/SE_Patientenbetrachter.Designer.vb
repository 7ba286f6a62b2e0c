<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SE_Patientenbetrachter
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
        Me.DgvPatienten = New System.Windows.Forms.DataGridView()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.BtnPrintSE = New System.Windows.Forms.Button()
        CType(Me.DgvPatienten, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DgvPatienten
        '
        Me.DgvPatienten.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.DgvPatienten.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DgvPatienten.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvPatienten.Dock = System.Windows.Forms.DockStyle.Top
        Me.DgvPatienten.Location = New System.Drawing.Point(0, 0)
        Me.DgvPatienten.Name = "DgvPatienten"
        Me.DgvPatienten.Size = New System.Drawing.Size(960, 501)
        Me.DgvPatienten.TabIndex = 2
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(859, 517)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(89, 23)
        Me.Button2.TabIndex = 26
        Me.Button2.TabStop = False
        Me.Button2.Text = "Abbrechen"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'BtnPrintSE
        '
        Me.BtnPrintSE.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnPrintSE.Location = New System.Drawing.Point(12, 517)
        Me.BtnPrintSE.Name = "BtnPrintSE"
        Me.BtnPrintSE.Size = New System.Drawing.Size(171, 23)
        Me.BtnPrintSE.TabIndex = 27
        Me.BtnPrintSE.Text = "Drucken"
        Me.BtnPrintSE.UseVisualStyleBackColor = True
        '
        'SE_Patientenbetrachter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(960, 552)
        Me.Controls.Add(Me.BtnPrintSE)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.DgvPatienten)
        Me.MaximumSize = New System.Drawing.Size(976, 590)
        Me.MinimumSize = New System.Drawing.Size(976, 590)
        Me.Name = "SE_Patientenbetrachter"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "SE_Patientenbetrachter"
        CType(Me.DgvPatienten, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DgvPatienten As DataGridView
    Friend WithEvents Button2 As Button
    Friend WithEvents BtnPrintSE As Button
End Class
