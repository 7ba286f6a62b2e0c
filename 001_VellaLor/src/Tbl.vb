''' <summary>
''' Tbl is a plain mutable record. The constructor stores seven values in private fields, and each
''' property reads or overwrites exactly one of them. No value is checked or converted anywhere in
''' the class.
''' </summary>
Public Class Tbl
    Private _betreff As String
    Private _von As String
    Private _text As String
    Private _datum As String
    Private _kundenNr As String
    Private _alarmNr As Integer
    Private _kundenName As String

    ''' <summary>
    ''' Parameters map one-to-one onto fields. The assignment order below differs from the parameter
    ''' order but not the result. Nothing or empty strings are stored as given.
    ''' </summary>
    Public Sub New(betreff As String, von As String, text As String, datum As String, kundenNr As String, alarmNr As Integer, kundenName As String)

        Me._von = von
        Me._betreff = betreff
        Me._text = text
        ' Datum is held as text, so any string is accepted and no date parsing or format check
        ' happens here.
        Me._datum = datum
        Me._kundenNr = kundenNr
        ' Alarmnummer is the only numeric member, so callers must convert to Integer before
        ' constructing.
        Me._alarmNr = alarmNr
        Me._kundenName = kundenName

    End Sub

#Region "Properties"

    Public Property Betreff() As String
        Get
            Return Me._betreff
        End Get
        Set(value As String)
            Me._betreff = value
        End Set
    End Property

    Public Property Von() As String
        Get
            Return Me._von
        End Get
        Set(value As String)
            Me._von = value
        End Set
    End Property

    Public Property Text() As String
        Get
            Return Me._text
        End Get
        Set(value As String)
            Me._text = value
        End Set
    End Property

    Public Property Datum() As String
        Get
            Return Me._datum
        End Get
        Set(value As String)
            Me._datum = value
        End Set
    End Property

    ''' <summary>
    ''' Because the customer number is stored as a string, leading zeros survive unchanged.
    ''' </summary>
    Public Property Kundennummer() As String
        Get
            Return Me._kundenNr
        End Get
        Set(value As String)
            Me._kundenNr = value
        End Set
    End Property

    Public Property Alarmnummer() As Integer
        Get
            Return Me._alarmNr
        End Get
        Set(value As Integer)
            Me._alarmNr = value
        End Set
    End Property

    Public Property KundenName() As String
        Get
            Return Me._kundenName
        End Get
        Set(value As String)
            Me._kundenName = value
        End Set
    End Property

#End Region


End Class
