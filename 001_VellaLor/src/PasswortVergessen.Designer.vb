<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PasswortVergessen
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
        Me.GbxLogin = New System.Windows.Forms.GroupBox()
        Me.TbxKw = New System.Windows.Forms.TextBox()
        Me.CbxKw = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblAntwort = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.BtnSenden = New System.Windows.Forms.Button()
        Me.PicBx2 = New System.Windows.Forms.PictureBox()
        Me.PicBx = New System.Windows.Forms.PictureBox()
        Me.GbxLogin.SuspendLayout()
        CType(Me.PicBx2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GbxLogin
        '
        Me.GbxLogin.BackColor = System.Drawing.Color.Silver
        Me.GbxLogin.Controls.Add(Me.TbxKw)
        Me.GbxLogin.Controls.Add(Me.CbxKw)
        Me.GbxLogin.Controls.Add(Me.Label2)
        Me.GbxLogin.Controls.Add(Me.Label1)
        Me.GbxLogin.Location = New System.Drawing.Point(3, 105)
        Me.GbxLogin.Name = "GbxLogin"
        Me.GbxLogin.Size = New System.Drawing.Size(393, 178)
        Me.GbxLogin.TabIndex = 15
        Me.GbxLogin.TabStop = False
        Me.GbxLogin.Text = "Login"
        '
        'TbxKw
        '
        Me.TbxKw.Location = New System.Drawing.Point(6, 119)
        Me.TbxKw.Name = "TbxKw"
        Me.TbxKw.Size = New System.Drawing.Size(377, 20)
        Me.TbxKw.TabIndex = 40
        '
        'CbxKw
        '
        Me.CbxKw.FormattingEnabled = True
        Me.CbxKw.Items.AddRange(New Object() {"Geburtsort ?", "Geburtsname der Mutter ?", "Geburtsname des Vaters ?", "Lieblingstier ?", "Lieblingsland ?", "Vorname der Mutter ?", "Vorname des Vaters ?"})
        Me.CbxKw.Location = New System.Drawing.Point(6, 51)
        Me.CbxKw.Name = "CbxKw"
        Me.CbxKw.Size = New System.Drawing.Size(379, 21)
        Me.CbxKw.TabIndex = 39
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(6, 101)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 15)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Antwort"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(6, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 15)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Frage"
        '
        'LblAntwort
        '
        Me.LblAntwort.BackColor = System.Drawing.Color.Silver
        Me.LblAntwort.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblAntwort.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAntwort.Location = New System.Drawing.Point(10, 331)
        Me.LblAntwort.Name = "LblAntwort"
        Me.LblAntwort.Size = New System.Drawing.Size(379, 58)
        Me.LblAntwort.TabIndex = 45
        Me.LblAntwort.Text = "Deine Anforderung wurde erfolgreich versendet." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "In deinem Postfach befindet sich ein Email " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "mit dem Nutzernamen und dem Pa" &
    "sswort."
        Me.LblAntwort.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LblAntwort.Visible = False
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(12, 289)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(147, 29)
        Me.Button1.TabIndex = 44
        Me.Button1.Text = "Abbrechen"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'BtnSenden
        '
        Me.BtnSenden.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSenden.Location = New System.Drawing.Point(242, 289)
        Me.BtnSenden.Name = "BtnSenden"
        Me.BtnSenden.Size = New System.Drawing.Size(147, 29)
        Me.BtnSenden.TabIndex = 42
        Me.BtnSenden.Text = "Anforderung senden"
        Me.BtnSenden.UseVisualStyleBackColor = True
        '
        'PicBx2
        '
        Me.PicBx2.BackgroundImage = My.Resources.Resources.cynetor_logo
        Me.PicBx2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PicBx2.Location = New System.Drawing.Point(34, 12)
        Me.PicBx2.Name = "PicBx2"
        Me.PicBx2.Size = New System.Drawing.Size(104, 87)
        Me.PicBx2.TabIndex = 46
        Me.PicBx2.TabStop = False
        '
        'PicBx
        '
        Me.PicBx.BackColor = System.Drawing.Color.Transparent
        Me.PicBx.Image = My.Resources.Resources.NorsaniaLogoNeu
        Me.PicBx.Location = New System.Drawing.Point(182, 27)
        Me.PicBx.Name = "PicBx"
        Me.PicBx.Size = New System.Drawing.Size(183, 72)
        Me.PicBx.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicBx.TabIndex = 43
        Me.PicBx.TabStop = False
        '
        'PasswortVergessen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(398, 399)
        Me.ControlBox = False
        Me.Controls.Add(Me.PicBx2)
        Me.Controls.Add(Me.LblAntwort)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.PicBx)
        Me.Controls.Add(Me.BtnSenden)
        Me.Controls.Add(Me.GbxLogin)
        Me.MaximumSize = New System.Drawing.Size(414, 415)
        Me.MinimumSize = New System.Drawing.Size(414, 415)
        Me.Name = "PasswortVergessen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.GbxLogin.ResumeLayout(False)
        Me.GbxLogin.PerformLayout()
        CType(Me.PicBx2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GbxLogin As GroupBox
    Friend WithEvents TbxKw As TextBox
    Friend WithEvents CbxKw As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents LblAntwort As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents PicBx As PictureBox
    Friend WithEvents BtnSenden As Button
    Friend WithEvents PicBx2 As PictureBox
End Class
