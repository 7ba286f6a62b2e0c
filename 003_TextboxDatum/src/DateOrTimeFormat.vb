''' <summary>
''' Was eine TextBoxDate annimmt: ein Datum oder eine Uhrzeit in den Mustern der CurrentCulture.
''' </summary>
Public Enum DateOrTimeFormat
    DateFormat
    TimeFormatLong
    TimeFormatShort
    ''' <summary>Uhrzeit mit Sekunden, wie TimeFormatLong</summary>
    Time = TimeFormatLong
End Enum
