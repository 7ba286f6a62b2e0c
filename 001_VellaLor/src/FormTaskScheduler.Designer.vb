<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTaskScheduler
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
        Me.DtpZeit = New System.Windows.Forms.DateTimePicker()
        Me.BtnPlanen = New System.Windows.Forms.Button()
        Me.BtnLöschen = New System.Windows.Forms.Button()
        Me.LblStatus = New System.Windows.Forms.Label()
        Me.BtnSchliessen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(180, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tägliche Datensicherung um (Uhr):"
        '
        'DtpZeit
        '
        Me.DtpZeit.CustomFormat = "H:mm"
        Me.DtpZeit.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DtpZeit.Location = New System.Drawing.Point(200, 12)
        Me.DtpZeit.Name = "DtpZeit"
        Me.DtpZeit.ShowUpDown = True
        Me.DtpZeit.Size = New System.Drawing.Size(70, 20)
        Me.DtpZeit.TabIndex = 1
        Me.DtpZeit.Value = New Date(2000, 1, 1, 2, 0, 0, 0)
        '
        'BtnPlanen
        '
        Me.BtnPlanen.Location = New System.Drawing.Point(290, 10)
        Me.BtnPlanen.Name = "BtnPlanen"
        Me.BtnPlanen.Size = New System.Drawing.Size(90, 23)
        Me.BtnPlanen.TabIndex = 2
        Me.BtnPlanen.Text = "Planen"
        Me.BtnPlanen.UseVisualStyleBackColor = True
        '
        'BtnLöschen
        '
        Me.BtnLöschen.Location = New System.Drawing.Point(386, 10)
        Me.BtnLöschen.Name = "BtnLöschen"
        Me.BtnLöschen.Size = New System.Drawing.Size(90, 23)
        Me.BtnLöschen.TabIndex = 3
        Me.BtnLöschen.Text = "Löschen"
        Me.BtnLöschen.UseVisualStyleBackColor = True
        '
        'LblStatus
        '
        Me.LblStatus.Location = New System.Drawing.Point(12, 45)
        Me.LblStatus.Name = "LblStatus"
        Me.LblStatus.Size = New System.Drawing.Size(464, 90)
        Me.LblStatus.TabIndex = 4
        '
        'BtnSchliessen
        '
        Me.BtnSchliessen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnSchliessen.Location = New System.Drawing.Point(401, 140)
        Me.BtnSchliessen.Name = "BtnSchliessen"
        Me.BtnSchliessen.Size = New System.Drawing.Size(75, 23)
        Me.BtnSchliessen.TabIndex = 5
        Me.BtnSchliessen.Text = "Schließen"
        Me.BtnSchliessen.UseVisualStyleBackColor = True
        '
        'FormTaskScheduler
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnSchliessen
        Me.ClientSize = New System.Drawing.Size(488, 173)
        Me.Controls.Add(Me.BtnSchliessen)
        Me.Controls.Add(Me.LblStatus)
        Me.Controls.Add(Me.BtnLöschen)
        Me.Controls.Add(Me.BtnPlanen)
        Me.Controls.Add(Me.DtpZeit)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormTaskScheduler"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Datensicherung planen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents DtpZeit As DateTimePicker
    Friend WithEvents BtnPlanen As Button
    Friend WithEvents BtnLöschen As Button
    Friend WithEvents LblStatus As Label
    Friend WithEvents BtnSchliessen As Button
End Class
