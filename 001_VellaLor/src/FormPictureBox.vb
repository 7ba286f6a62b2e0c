Public Class FormPictureBox
    Private ReadOnly _p1 As Object
    Public Sub New(p1 As Object)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _p1 = p1


    End Sub

    Private Sub FormPictureBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PictureBox1.BackgroundImage = _p1
    End Sub

    Private Sub FormPictureBox_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        HintergrundFarbe_anpassen(Me)
    End Sub
End Class
