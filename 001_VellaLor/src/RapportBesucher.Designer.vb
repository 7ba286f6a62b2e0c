<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RapportBesucher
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RapportBesucher))
        Me.btn_Senden = New System.Windows.Forms.Button()
        Me.DgvBesucher = New System.Windows.Forms.DataGridView()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.btn_Senden_Liste = New System.Windows.Forms.Button()
        CType(Me.DgvBesucher, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_Senden
        '
        Me.btn_Senden.Image = Global.VellaLor.My.Resources.Resources.sprechender_Mensch
        Me.btn_Senden.Location = New System.Drawing.Point(693, 14)
        Me.btn_Senden.Name = "btn_Senden"
        Me.btn_Senden.Size = New System.Drawing.Size(167, 36)
        Me.btn_Senden.TabIndex = 0
        Me.btn_Senden.Text = "Bericht an Standard-Adresse versenden"
        Me.btn_Senden.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_Senden.UseVisualStyleBackColor = True
        '
        'DgvBesucher
        '
        Me.DgvBesucher.BackgroundColor = System.Drawing.SystemColors.Control
        Me.DgvBesucher.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvBesucher.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DgvBesucher.Location = New System.Drawing.Point(0, 0)
        Me.DgvBesucher.Name = "DgvBesucher"
        Me.DgvBesucher.Size = New System.Drawing.Size(1095, 410)
        Me.DgvBesucher.TabIndex = 1
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.DgvBesucher)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.btn_Senden_Liste)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btn_Senden)
        Me.SplitContainer1.Size = New System.Drawing.Size(1095, 485)
        Me.SplitContainer1.SplitterDistance = 410
        Me.SplitContainer1.TabIndex = 2
        '
        'btn_Senden_Liste
        '
        Me.btn_Senden_Liste.Image = Global.VellaLor.My.Resources.Resources.user_group
        Me.btn_Senden_Liste.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Senden_Liste.Location = New System.Drawing.Point(933, 14)
        Me.btn_Senden_Liste.Name = "btn_Senden_Liste"
        Me.btn_Senden_Liste.Size = New System.Drawing.Size(150, 36)
        Me.btn_Senden_Liste.TabIndex = 24
        Me.btn_Senden_Liste.Text = "Bericht an Liste versenden"
        Me.btn_Senden_Liste.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_Senden_Liste.UseVisualStyleBackColor = True
        '
        'RapportBesucher
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1095, 485)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "RapportBesucher"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rapport"
        CType(Me.DgvBesucher, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btn_Senden As Button
    Friend WithEvents DgvBesucher As DataGridView
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents btn_Senden_Liste As Button
End Class
