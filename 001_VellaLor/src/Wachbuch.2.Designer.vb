Partial Class Wachbuch
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents SplitContainerEbene1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents TbxTime As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnStatus As System.Windows.Forms.Button
    Friend WithEvents BtnTextbaustein As System.Windows.Forms.Button
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents DgvKundenBezug As System.Windows.Forms.DataGridView
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents TSMIQuit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LbxStatus As System.Windows.Forms.ListBox
    Friend WithEvents LbxTextbausteine As System.Windows.Forms.ListBox
    Friend WithEvents BtnZeitAktualisieren As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents BtnZeitÄndern As System.Windows.Forms.Button
    Friend WithEvents TmrLauschen As System.Windows.Forms.Timer
    Friend WithEvents SplitterUnterToolstripTop As System.Windows.Forms.Splitter
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSBwww As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSBNeuerEintrag As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBDienstbeginn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SplitContainerEbene2 As System.Windows.Forms.SplitContainer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents SplitContainerEbene3 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainerEbene4 As System.Windows.Forms.SplitContainer
    Friend WithEvents DgvGuardBook As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSBtnKundenListe As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSLNetzwerk As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DgvKdÜbersicht As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TmrAuftragsüberwachung As System.Windows.Forms.Timer
    Friend WithEvents TSLZeit As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TSBAuftragsliste As System.Windows.Forms.ToolStripButton
    Friend WithEvents TmrTageswechsel As System.Windows.Forms.Timer
    Friend WithEvents TmrUhr As System.Windows.Forms.Timer
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TmrStart1 As System.Windows.Forms.Timer
End Class
