<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormZeiteingabe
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
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich. Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.BtnWeiter = New System.Windows.Forms.Button()
        Me.BtnQuit = New System.Windows.Forms.Button()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Lblzeit = New System.Windows.Forms.Label()
        Me.LblClockgroß = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ChbxEchtzeit = New System.Windows.Forms.CheckBox()
        Me.MTbxZeit = New System.Windows.Forms.MaskedTextBox()
        Me.SuspendLayout()
        '
        'BtnWeiter
        '
        Me.BtnWeiter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnWeiter.Location = New System.Drawing.Point(149, 132)
        Me.BtnWeiter.Name = "BtnWeiter"
        Me.BtnWeiter.Size = New System.Drawing.Size(104, 23)
        Me.BtnWeiter.TabIndex = 0
        Me.BtnWeiter.Text = ">Übernehmen >"
        Me.BtnWeiter.UseVisualStyleBackColor = True
        '
        'BtnQuit
        '
        Me.BtnQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnQuit.Location = New System.Drawing.Point(12, 132)
        Me.BtnQuit.Name = "BtnQuit"
        Me.BtnQuit.Size = New System.Drawing.Size(75, 23)
        Me.BtnQuit.TabIndex = 1
        Me.BtnQuit.Text = "Abbrechen"
        Me.BtnQuit.UseVisualStyleBackColor = True
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(12, 86)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(131, 26)
        Me.DateTimePicker1.TabIndex = 11
        '
        'Lblzeit
        '
        Me.Lblzeit.AutoSize = True
        Me.Lblzeit.Location = New System.Drawing.Point(12, 6)
        Me.Lblzeit.Name = "Lblzeit"
        Me.Lblzeit.Size = New System.Drawing.Size(80, 13)
        Me.Lblzeit.TabIndex = 54
        Me.Lblzeit.Text = "aktuelle Uhrzeit"
        '
        'LblClockgroß
        '
        Me.LblClockgroß.BackColor = System.Drawing.Color.Transparent
        Me.LblClockgroß.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblClockgroß.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblClockgroß.ForeColor = System.Drawing.Color.Red
        Me.LblClockgroß.Location = New System.Drawing.Point(12, 24)
        Me.LblClockgroß.Name = "LblClockgroß"
        Me.LblClockgroß.Size = New System.Drawing.Size(241, 24)
        Me.LblClockgroß.TabIndex = 53
        Me.LblClockgroß.Text = " "
        Me.LblClockgroß.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChbxEchtzeit
        '
        Me.ChbxEchtzeit.AutoSize = True
        Me.ChbxEchtzeit.Location = New System.Drawing.Point(189, 63)
        Me.ChbxEchtzeit.Name = "ChbxEchtzeit"
        Me.ChbxEchtzeit.Size = New System.Drawing.Size(64, 17)
        Me.ChbxEchtzeit.TabIndex = 55
        Me.ChbxEchtzeit.Text = "Echtzeit"
        Me.ChbxEchtzeit.UseVisualStyleBackColor = True
        '
        'MTbxZeit
        '
        Me.MTbxZeit.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MTbxZeit.Location = New System.Drawing.Point(189, 86)
        Me.MTbxZeit.Mask = "90:00"
        Me.MTbxZeit.Name = "MTbxZeit"
        Me.MTbxZeit.Size = New System.Drawing.Size(64, 26)
        Me.MTbxZeit.TabIndex = 56
        Me.MTbxZeit.ValidatingType = GetType(Date)
        '
        'FormZeiteingabe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(265, 167)
        Me.ControlBox = False
        Me.Controls.Add(Me.MTbxZeit)
        Me.Controls.Add(Me.ChbxEchtzeit)
        Me.Controls.Add(Me.Lblzeit)
        Me.Controls.Add(Me.LblClockgroß)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.BtnQuit)
        Me.Controls.Add(Me.BtnWeiter)
        Me.MaximumSize = New System.Drawing.Size(281, 183)
        Me.MinimumSize = New System.Drawing.Size(281, 183)
        Me.Name = "FormZeiteingabe"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BtnWeiter As Button
    Friend WithEvents BtnQuit As Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents Lblzeit As Label
    Friend WithEvents LblClockgroß As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents ChbxEchtzeit As CheckBox
    Friend WithEvents MTbxZeit As MaskedTextBox
End Class
