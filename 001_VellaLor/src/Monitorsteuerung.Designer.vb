<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Monitorsteuerung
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Monitorsteuerung))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ChbxM0 = New System.Windows.Forms.CheckBox()
        Me.ChbxM1 = New System.Windows.Forms.CheckBox()
        Me.ChbxM2 = New System.Windows.Forms.CheckBox()
        Me.ChbxM3 = New System.Windows.Forms.CheckBox()
        Me.GbxAuswahl = New System.Windows.Forms.GroupBox()
        Me.GbxAuswahl.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(12, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(231, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Auf welchem Monitor soll die Anzeige erfolgen?"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(166, 189)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "weiter"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ChbxM0
        '
        Me.ChbxM0.AutoSize = True
        Me.ChbxM0.Location = New System.Drawing.Point(6, 19)
        Me.ChbxM0.Name = "ChbxM0"
        Me.ChbxM0.Size = New System.Drawing.Size(115, 17)
        Me.ChbxM0.TabIndex = 2
        Me.ChbxM0.Text = "auf diesem Monitor"
        Me.ChbxM0.UseVisualStyleBackColor = True
        '
        'ChbxM1
        '
        Me.ChbxM1.AutoSize = True
        Me.ChbxM1.Location = New System.Drawing.Point(6, 42)
        Me.ChbxM1.Name = "ChbxM1"
        Me.ChbxM1.Size = New System.Drawing.Size(134, 17)
        Me.ChbxM1.TabIndex = 3
        Me.ChbxM1.Text = "auf externem Monitor 1"
        Me.ChbxM1.UseVisualStyleBackColor = True
        '
        'ChbxM2
        '
        Me.ChbxM2.AutoSize = True
        Me.ChbxM2.Location = New System.Drawing.Point(6, 65)
        Me.ChbxM2.Name = "ChbxM2"
        Me.ChbxM2.Size = New System.Drawing.Size(134, 17)
        Me.ChbxM2.TabIndex = 4
        Me.ChbxM2.Text = "auf externem Monitor 2"
        Me.ChbxM2.UseVisualStyleBackColor = True
        '
        'ChbxM3
        '
        Me.ChbxM3.AutoSize = True
        Me.ChbxM3.Location = New System.Drawing.Point(6, 88)
        Me.ChbxM3.Name = "ChbxM3"
        Me.ChbxM3.Size = New System.Drawing.Size(134, 17)
        Me.ChbxM3.TabIndex = 5
        Me.ChbxM3.Text = "auf externem Monitor 3"
        Me.ChbxM3.UseVisualStyleBackColor = True
        '
        'GbxAuswahl
        '
        Me.GbxAuswahl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GbxAuswahl.Controls.Add(Me.ChbxM0)
        Me.GbxAuswahl.Controls.Add(Me.ChbxM3)
        Me.GbxAuswahl.Controls.Add(Me.ChbxM1)
        Me.GbxAuswahl.Controls.Add(Me.ChbxM2)
        Me.GbxAuswahl.Location = New System.Drawing.Point(16, 47)
        Me.GbxAuswahl.Name = "GbxAuswahl"
        Me.GbxAuswahl.Size = New System.Drawing.Size(225, 120)
        Me.GbxAuswahl.TabIndex = 6
        Me.GbxAuswahl.TabStop = False
        Me.GbxAuswahl.Text = "Auswahl"
        '
        'Monitorsteuerung
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(252, 224)
        Me.Controls.Add(Me.GbxAuswahl)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Monitorsteuerung"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Monitor ansteuern"
        Me.GbxAuswahl.ResumeLayout(False)
        Me.GbxAuswahl.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents ChbxM0 As CheckBox
    Friend WithEvents ChbxM1 As CheckBox
    Friend WithEvents ChbxM2 As CheckBox
    Friend WithEvents ChbxM3 As CheckBox
    Friend WithEvents GbxAuswahl As GroupBox
End Class
