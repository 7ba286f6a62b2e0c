Partial Class KomfortButtonEinrichten
    Inherits System.Windows.Forms.Form
End Class
