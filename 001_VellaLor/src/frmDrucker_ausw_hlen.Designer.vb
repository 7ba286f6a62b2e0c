<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDrucker_auswählen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDrucker_auswählen))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblStandardDrucker = New System.Windows.Forms.Label()
        Me.Tbx2 = New System.Windows.Forms.TextBox()
        Me.BtnDrucken = New System.Windows.Forms.Button()
        Me.ChLbxPrinter = New System.Windows.Forms.CheckedListBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Instalierte Drucker:"
        '
        'LblStandardDrucker
        '
        Me.LblStandardDrucker.AutoSize = True
        Me.LblStandardDrucker.Location = New System.Drawing.Point(329, 20)
        Me.LblStandardDrucker.Name = "LblStandardDrucker"
        Me.LblStandardDrucker.Size = New System.Drawing.Size(152, 13)
        Me.LblStandardDrucker.TabIndex = 18
        Me.LblStandardDrucker.Text = "Als Standarddrucker festlegen:"
        '
        'Tbx2
        '
        Me.Tbx2.Location = New System.Drawing.Point(329, 38)
        Me.Tbx2.Name = "Tbx2"
        Me.Tbx2.ReadOnly = True
        Me.Tbx2.Size = New System.Drawing.Size(276, 20)
        Me.Tbx2.TabIndex = 19
        '
        'BtnDrucken
        '
        Me.BtnDrucken.Image = My.Resources.Resources.printer_green
        Me.BtnDrucken.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnDrucken.Location = New System.Drawing.Point(329, 64)
        Me.BtnDrucken.Name = "BtnDrucken"
        Me.BtnDrucken.Size = New System.Drawing.Size(276, 38)
        Me.BtnDrucken.TabIndex = 20
        Me.BtnDrucken.Text = "mit Standarddrucker"
        Me.BtnDrucken.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnDrucken.UseVisualStyleBackColor = True
        '
        'ChLbxPrinter
        '
        Me.ChLbxPrinter.CheckOnClick = True
        Me.ChLbxPrinter.FormattingEnabled = True
        Me.ChLbxPrinter.Location = New System.Drawing.Point(12, 38)
        Me.ChLbxPrinter.Name = "ChLbxPrinter"
        Me.ChLbxPrinter.Size = New System.Drawing.Size(299, 154)
        Me.ChLbxPrinter.TabIndex = 22
        '
        'Button1
        '
        Me.Button1.Image = My.Resources.Resources.delete
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.Location = New System.Drawing.Point(521, 170)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(84, 28)
        Me.Button1.TabIndex = 23
        Me.Button1.Text = "Abbrechen"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Image = My.Resources.Resources.printer_green
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.Location = New System.Drawing.Point(329, 108)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(276, 38)
        Me.Button2.TabIndex = 24
        Me.Button2.Text = "mit Vorschau"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        '
        'frmDrucker_auswählen
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(619, 207)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ChLbxPrinter)
        Me.Controls.Add(Me.BtnDrucken)
        Me.Controls.Add(Me.Tbx2)
        Me.Controls.Add(Me.LblStandardDrucker)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(635, 246)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(635, 246)
        Me.Name = "frmDrucker_auswählen"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Drucker festlegen..."
        Me.Focus()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents LblStandardDrucker As Label
    Friend WithEvents Tbx2 As TextBox
    Friend WithEvents BtnDrucken As Button
    Friend WithEvents ChLbxPrinter As CheckedListBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
End Class
