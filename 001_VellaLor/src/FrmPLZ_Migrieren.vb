''' <summary>
''' Fortschrittsfenster, solange PLZ_migrieren die Postleitzahlen in die Datenbank überträgt.
''' </summary>
Public Class FrmPLZ_Migrieren

End Class
