<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxDate3 = New TextboxDatum.TextBoxDate()
        Me.TextBoxDate2 = New TextboxDatum.TextBoxDate()
        Me.TextBoxDate1 = New TextboxDatum.TextBoxDate()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(116, 16)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(96, 20)
        Me.TextBox1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "normale TextBox"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "TextBoxDate"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "TextBoxTimeLong"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(94, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "TextBoxTimeShort"
        '
        'TextBoxDate3
        '
        Me.TextBoxDate3.BackColorFocus = System.Drawing.Color.PaleTurquoise
        Me.TextBoxDate3.DateOrTimeFormat = TextboxDatum.DateOrTimeFormat.TimeFormatShort
        Me.TextBoxDate3.FormatErrorMsg = "ungültiges Eingabe"
        Me.TextBoxDate3.FormatErrorShow = True
        Me.TextBoxDate3.InsertErrorMsg = "Wert kann nicht eingefügt werden"
        Me.TextBoxDate3.InsertErrorShow = True
        Me.TextBoxDate3.InsertFromClipBoard = True
        Me.TextBoxDate3.LeaveOnEnter = True
        Me.TextBoxDate3.Location = New System.Drawing.Point(116, 100)
        Me.TextBoxDate3.MaxLength = 5
        Me.TextBoxDate3.Name = "TextBoxDate3"
        Me.TextBoxDate3.Size = New System.Drawing.Size(96, 20)
        Me.TextBoxDate3.TabIndex = 7
        '
        'TextBoxDate2
        '
        Me.TextBoxDate2.BackColorFocus = System.Drawing.Color.PaleTurquoise
        Me.TextBoxDate2.DateOrTimeFormat = TextboxDatum.DateOrTimeFormat.TimeFormatLong
        Me.TextBoxDate2.FormatErrorMsg = "ungültiges Eingabe"
        Me.TextBoxDate2.FormatErrorShow = True
        Me.TextBoxDate2.InsertErrorMsg = "Wert kann nicht eingefügt werden"
        Me.TextBoxDate2.InsertErrorShow = True
        Me.TextBoxDate2.InsertFromClipBoard = True
        Me.TextBoxDate2.LeaveOnEnter = True
        Me.TextBoxDate2.Location = New System.Drawing.Point(116, 72)
        Me.TextBoxDate2.MaxLength = 8
        Me.TextBoxDate2.Name = "TextBoxDate2"
        Me.TextBoxDate2.Size = New System.Drawing.Size(96, 20)
        Me.TextBoxDate2.TabIndex = 6
        '
        'TextBoxDate1
        '
        Me.TextBoxDate1.BackColorFocus = System.Drawing.Color.PaleTurquoise
        Me.TextBoxDate1.DateOrTimeFormat = TextboxDatum.DateOrTimeFormat.DateFormat
        Me.TextBoxDate1.FormatErrorMsg = "ungültiges Eingabe"
        Me.TextBoxDate1.FormatErrorShow = True
        Me.TextBoxDate1.InsertErrorMsg = "Wert kann nicht eingefügt werden"
        Me.TextBoxDate1.InsertErrorShow = True
        Me.TextBoxDate1.InsertFromClipBoard = True
        Me.TextBoxDate1.LeaveOnEnter = True
        Me.TextBoxDate1.Location = New System.Drawing.Point(116, 44)
        Me.TextBoxDate1.MaxLength = 10
        Me.TextBoxDate1.Name = "TextBoxDate1"
        Me.TextBoxDate1.Size = New System.Drawing.Size(96, 20)
        Me.TextBoxDate1.TabIndex = 5
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(246, 146)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxDate3)
        Me.Controls.Add(Me.TextBoxDate2)
        Me.Controls.Add(Me.TextBoxDate1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxDate1 As TextBoxDate
    Friend WithEvents TextBoxDate2 As TextBoxDate
    Friend WithEvents TextBoxDate3 As TextBoxDate
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
End Class
