<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ConnStringTool
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TbxServer = New System.Windows.Forms.TextBox()
        Me.TbxDatenbank = New System.Windows.Forms.TextBox()
        Me.TbxBenutzer = New System.Windows.Forms.TextBox()
        Me.TbxPasswort = New System.Windows.Forms.TextBox()
        Me.BtnTesten = New System.Windows.Forms.Button()
        Me.BtnSpeichern = New System.Windows.Forms.Button()
        Me.BtnAbbrechen = New System.Windows.Forms.Button()
        Me.LblStatus = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Datenbankserver"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Datenbankdatei"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Benutzer"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Passwort"
        '
        'TbxServer
        '
        Me.TbxServer.Location = New System.Drawing.Point(130, 12)
        Me.TbxServer.Name = "TbxServer"
        Me.TbxServer.Size = New System.Drawing.Size(380, 20)
        Me.TbxServer.TabIndex = 0
        Me.TbxServer.Text = "localhost"
        '
        'TbxDatenbank
        '
        Me.TbxDatenbank.Location = New System.Drawing.Point(130, 42)
        Me.TbxDatenbank.Name = "TbxDatenbank"
        Me.TbxDatenbank.Size = New System.Drawing.Size(380, 20)
        Me.TbxDatenbank.TabIndex = 1
        '
        'TbxBenutzer
        '
        Me.TbxBenutzer.Location = New System.Drawing.Point(130, 72)
        Me.TbxBenutzer.Name = "TbxBenutzer"
        Me.TbxBenutzer.Size = New System.Drawing.Size(180, 20)
        Me.TbxBenutzer.TabIndex = 2
        Me.TbxBenutzer.Text = "SYSDBA"
        '
        'TbxPasswort
        '
        Me.TbxPasswort.Location = New System.Drawing.Point(130, 102)
        Me.TbxPasswort.Name = "TbxPasswort"
        Me.TbxPasswort.Size = New System.Drawing.Size(180, 20)
        Me.TbxPasswort.TabIndex = 3
        Me.TbxPasswort.UseSystemPasswordChar = True
        '
        'BtnTesten
        '
        Me.BtnTesten.Location = New System.Drawing.Point(130, 140)
        Me.BtnTesten.Name = "BtnTesten"
        Me.BtnTesten.Size = New System.Drawing.Size(120, 26)
        Me.BtnTesten.TabIndex = 4
        Me.BtnTesten.Text = "Verbindung testen"
        '
        'BtnSpeichern
        '
        Me.BtnSpeichern.Location = New System.Drawing.Point(260, 140)
        Me.BtnSpeichern.Name = "BtnSpeichern"
        Me.BtnSpeichern.Size = New System.Drawing.Size(120, 26)
        Me.BtnSpeichern.TabIndex = 5
        Me.BtnSpeichern.Text = "Speichern"
        '
        'BtnAbbrechen
        '
        Me.BtnAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnAbbrechen.Location = New System.Drawing.Point(390, 140)
        Me.BtnAbbrechen.Name = "BtnAbbrechen"
        Me.BtnAbbrechen.Size = New System.Drawing.Size(120, 26)
        Me.BtnAbbrechen.TabIndex = 6
        Me.BtnAbbrechen.Text = "Abbrechen"
        '
        'LblStatus
        '
        Me.LblStatus.Location = New System.Drawing.Point(12, 178)
        Me.LblStatus.Name = "LblStatus"
        Me.LblStatus.Size = New System.Drawing.Size(498, 40)
        '
        'ConnStringTool
        '
        Me.AcceptButton = Me.BtnSpeichern
        Me.CancelButton = Me.BtnAbbrechen
        Me.ClientSize = New System.Drawing.Size(524, 226)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TbxServer)
        Me.Controls.Add(Me.TbxDatenbank)
        Me.Controls.Add(Me.TbxBenutzer)
        Me.Controls.Add(Me.TbxPasswort)
        Me.Controls.Add(Me.BtnTesten)
        Me.Controls.Add(Me.BtnSpeichern)
        Me.Controls.Add(Me.BtnAbbrechen)
        Me.Controls.Add(Me.LblStatus)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConnStringTool"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Verbindung zur Datenbank"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TbxServer As System.Windows.Forms.TextBox
    Friend WithEvents TbxDatenbank As System.Windows.Forms.TextBox
    Friend WithEvents TbxBenutzer As System.Windows.Forms.TextBox
    Friend WithEvents TbxPasswort As System.Windows.Forms.TextBox
    Friend WithEvents BtnTesten As System.Windows.Forms.Button
    Friend WithEvents BtnSpeichern As System.Windows.Forms.Button
    Friend WithEvents BtnAbbrechen As System.Windows.Forms.Button
    Friend WithEvents LblStatus As System.Windows.Forms.Label
End Class
