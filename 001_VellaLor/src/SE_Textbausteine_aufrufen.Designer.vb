<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SE_Textbausteine_aufrufen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SE_Textbausteine_aufrufen))
        Me.LbxTextbausteine = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'LbxTextbausteine
        '
        Me.LbxTextbausteine.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LbxTextbausteine.FormattingEnabled = True
        Me.LbxTextbausteine.Location = New System.Drawing.Point(0, 0)
        Me.LbxTextbausteine.Name = "LbxTextbausteine"
        Me.LbxTextbausteine.Size = New System.Drawing.Size(798, 464)
        Me.LbxTextbausteine.TabIndex = 0
        '
        'Textbausteine_aufrufen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(798, 464)
        Me.Controls.Add(Me.LbxTextbausteine)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(814, 502)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(814, 502)
        Me.Name = "Textbausteine_aufrufen"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Textbausteine"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LbxTextbausteine As System.Windows.Forms.ListBox
End Class
