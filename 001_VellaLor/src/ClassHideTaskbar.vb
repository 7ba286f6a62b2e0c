''' <summary>
''' Blendet die Windows-Taskleiste aus und ein. Das Wachbuch hält eine Instanz (Feld cls), ruft
''' aber keines ihrer Mitglieder auf; daher trägt die Klasse keine.
''' </summary>
Public Class ClassHideTaskbar
End Class
