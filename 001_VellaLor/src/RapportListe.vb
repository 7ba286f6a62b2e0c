''' <summary>
''' Dialog that lists the E_MAIL value of each row of the given table and lets the user pick
''' addresses. Button2 stores the selection in lstEmails, clears the cancel flag and closes. Any
''' other close leaves Abbruch True, so the caller should check Abbruch before using lstEmails.
''' </summary>
Public Class RapportListe
    Private ReadOnly _tblCUST_Zusatz_Emails As DataTable
    ''' <summary>
    ''' Starts True, so closing the window without Button2 counts as a cancel.
    ''' </summary>
    Private blAbbruch As Boolean = True
    Public Sub New(tblCUST_Zusatz_Emails As DataTable)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _tblCUST_Zusatz_Emails = tblCUST_Zusatz_Emails
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        blAbbruch = True
        Me.Close()
    End Sub

    Private Sub RapportListe_Load(sender As Object, e As EventArgs) Handles Me.Load
        With LbxEmail
            .Items.Clear()
            .BeginUpdate()
            ' An empty table leaves the list empty, and a DBNull E_MAIL shows as an empty entry.
            For i = 0 To _tblCUST_Zusatz_Emails.Rows.Count - 1
                .Items.Add(_tblCUST_Zusatz_Emails.Rows(i)("E_MAIL").ToString)
            Next
            .EndUpdate()
        End With
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        'Sind Elemente(Kunden) ausgewählt?
        If Me.LbxEmail.SelectedItems.Count = 0 Then
            MsgBox("Es ist keine Email-Adresse ausgewählt")
            Exit Sub
        End If

        blAbbruch = False
        ' A new list each time, so only the current selection is kept.
        lstEmails = New List(Of String)

        For Each i As String In LbxEmail.SelectedItems
            lstEmails.Add(i.ToString)
        Next

        Me.Close()

    End Sub

    Private Sub RapportListe_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        HintergrundFarbe_anpassen(Me)
    End Sub

    Public ReadOnly Property Abbruch As Boolean
        Get
            Return blAbbruch
        End Get
    End Property
End Class
