<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dekryptierer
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
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TbxEnc = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TbxDec = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(708, 134)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TbxEnc
        '
        Me.TbxEnc.Location = New System.Drawing.Point(29, 52)
        Me.TbxEnc.Name = "TbxEnc"
        Me.TbxEnc.Size = New System.Drawing.Size(754, 20)
        Me.TbxEnc.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(26, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Enkryptiert"
        '
        'TbxDec
        '
        Me.TbxDec.Location = New System.Drawing.Point(29, 96)
        Me.TbxDec.Name = "TbxDec"
        Me.TbxDec.Size = New System.Drawing.Size(754, 20)
        Me.TbxDec.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(26, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Dekryptiert"
        '
        'Dekryptierer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(791, 176)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TbxDec)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TbxEnc)
        Me.Controls.Add(Me.Button1)
        Me.Name = "Dekryptierer"
        Me.Text = "Dekryptierer"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As Button
    Friend WithEvents TbxEnc As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TbxDec As TextBox
    Friend WithEvents Label3 As Label
End Class
