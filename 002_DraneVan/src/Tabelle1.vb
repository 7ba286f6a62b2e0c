''' <summary>
''' Holds one record of seven values, set together by the constructor and each read or replaced
''' through its matching property, with no checks or conversion, so anything passed in, including
''' Nothing, is returned unchanged.
''' </summary>
Public Class Tabelle1

    Private _betreff As String
    Private _von As String
    Private _text As String
    Private _datum As String
    Private _kundenNr As String
    ''' <summary>
    ''' The only numeric field; it is not range-checked.
    ''' </summary>
    Private _alarmNr As Integer
    Private _kundenName As String


    ''' <summary>
    ''' Since every argument except alarmNr is a String, swapping two of them in a call compiles
    ''' silently, so callers must follow the signature order.
    ''' </summary>
    Sub New(ByVal betreff As String, ByVal von As String, ByVal text As String, ByVal datum As String, ByVal kundenNr As String,
            ByVal alarmNr As Integer, ByVal kundenName As String)

        _von = von
        _betreff = betreff
        _text = text
        _datum = datum
        _kundenNr = kundenNr
        _alarmNr = alarmNr
        _kundenName = kundenName

    End Sub

    Public Property Betreff() As String
        Get
            Return Me._betreff
        End Get
        Set(ByVal Value As String)
            Me._betreff = Value
        End Set
    End Property


    Public Property Von() As String
        Get
            Return Me._von
        End Get
        Set(ByVal Value As String)
            Me._von = Value
        End Set
    End Property

    Public Property Text() As String
        Get
            Return Me._text
        End Get
        Set(ByVal Value As String)
            Me._text = Value
        End Set
    End Property

    ''' <summary>
    ''' The date stays free text; no format is enforced.
    ''' </summary>
    Public Property Datum() As String
        Get
            Return Me._datum
        End Get
        Set(ByVal Value As String)
            Me._datum = Value
        End Set
    End Property

    ''' <summary>
    ''' Backed by a String, so leading zeros survive.
    ''' </summary>
    Public Property Kundennummer() As String
        Get
            Return Me._kundenNr
        End Get
        Set(ByVal Value As String)
            Me._kundenNr = Value
        End Set
    End Property

    Public Property Alarmnummer() As Integer
        Get
            Return Me._alarmNr
        End Get
        Set(ByVal Value As Integer)
            Me._alarmNr = Value
        End Set
    End Property

    Public Property KundenName() As String
        Get
            Return Me._kundenName
        End Get
        Set(ByVal Value As String)
            Me._kundenName = Value
        End Set
    End Property
End Class
