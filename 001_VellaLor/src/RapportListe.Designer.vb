<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RapportListe
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        LbxEmail = New ListBox()
        Button1 = New Button()
        Button2 = New Button()
        SuspendLayout()
        ' 
        ' LbxEmail
        ' 
        LbxEmail.BackColor = SystemColors.Control
        LbxEmail.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LbxEmail.FormattingEnabled = True
        LbxEmail.ItemHeight = 16
        LbxEmail.Location = New Point(12, 12)
        LbxEmail.Name = "LbxEmail"
        LbxEmail.SelectionMode = SelectionMode.MultiSimple
        LbxEmail.Size = New Size(309, 372)
        LbxEmail.TabIndex = 53
        ' 
        ' Button1
        ' 
        Button1.Location = New Point(12, 392)
        Button1.Name = "Button1"
        Button1.Size = New Size(75, 23)
        Button1.TabIndex = 54
        Button1.Text = "Abbrechen"
        Button1.UseVisualStyleBackColor = True
        ' 
        ' Button2
        ' 
        Button2.Location = New Point(246, 392)
        Button2.Name = "Button2"
        Button2.Size = New Size(75, 23)
        Button2.TabIndex = 55
        Button2.Text = "> Weiter >"
        Button2.UseVisualStyleBackColor = True
        ' 
        ' RapportListe
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(333, 449)
        ControlBox = False
        Controls.Add(Button2)
        Controls.Add(Button1)
        Controls.Add(LbxEmail)
        MaximumSize = New Size(349, 465)
        MinimumSize = New Size(349, 465)
        Name = "RapportListe"
        SizeGripStyle = SizeGripStyle.Hide
        StartPosition = FormStartPosition.CenterScreen
        ResumeLayout(False)

    End Sub
    Friend WithEvents LbxEmail As ListBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button

End Class
