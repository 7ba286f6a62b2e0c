Public Class KomfortButtonEinrichten
End Class
