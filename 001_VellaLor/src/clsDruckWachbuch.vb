Option Compare Text

Imports System.Drawing.Printing

''' <summary>
''' Druckt das Raster der Wachbuch-Auswertung (frmWachbuchAuswertung): die sichtbaren Spalten in
''' Seitenbreite, jede Zeile mit der vorab gemessenen Höhe aus cellHeights und der Schrift tmpFont.
''' Geschwister von clsDruck (Einsatzprotokoll).
''' </summary>
Public Class clsDruckWachbuch
    ''' <summary>
    ''' Declared WithEvents so that the BeginPrint and PrintPage handlers below drive each print
    ''' run. A preview and the printout that follows it are separate runs.
    ''' </summary>
    Private WithEvents PrintDoc As New PrintDocument
    Private ReadOnly dgv As DataGridView
    Private ReadOnly _quelle As String
    Private ReadOnly _txt As String
    Private ReadOnly _nurMarkierteZeilen As Boolean
    Private ReadOnly _mitVorschau As Boolean
    ''' <summary>
    ''' Index into dgv.Rows of the next row to print. It carries over between PrintPage calls so
    ''' that each page resumes where the last one stopped. BeginPrint resets it, so printing after
    ''' the preview starts again at row 0.
    ''' </summary>
    Private RowPos As Integer
    Private PageNo As Integer

    Public Sub New(ByVal _dgv As DataGridView, ByVal Quelle As String, ByVal txt As String, ByVal nurMarkierteZeilen As Boolean, ByVal mitVorschau As Boolean)
        dgv = _dgv
        _quelle = Quelle
        _txt = txt
        _nurMarkierteZeilen = nurMarkierteZeilen
        _mitVorschau = mitVorschau
    End Sub

    ''' <summary>Mit Vorschau erst die Vorschau, sonst gleich auf den Standarddrucker.</summary>
    Public Sub Print_DataGridView()
        Try
            PrintDoc.DocumentName = _quelle
            If _mitVorschau Then
                Using printPreviewDialog As New PrintPreviewDialog With {.Document = PrintDoc, .Location = New Point(0, 0)}
                    ' Monos Vorschau druckt mit ihrem Druckknopf nichts (wie in clsDruck): er schließt
                    ' sie mit OK, dann wird mit dem Controller des Druckers gedruckt.
                    For Each tb As ToolBar In printPreviewDialog.Controls.OfType(Of ToolBar)()
                        AddHandler tb.ButtonClick, Sub(s, ev) If ev.Button Is tb.Buttons(0) Then printPreviewDialog.DialogResult = DialogResult.OK
                    Next
                    If printPreviewDialog.ShowDialog() = DialogResult.OK Then
                        ' This wraps the standard controller so that a status dialog shows
                        ' progress during the real printout.
                        PrintDoc.PrintController = New PrintControllerWithStatusDialog(New StandardPrintController())
                        PrintDoc.Print()
                    End If
                End Using
            Else
                PrintDoc.Print()
            End If
        Catch ex As Exception
            ' Any exception from the preview or the printout ends up here as a message box and is
            ' not rethrown.
            MessageBox.Show(ex.Message, "Fehler beim Drucken", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PrintDoc_BeginPrint(sender As Object, e As PrintEventArgs) Handles PrintDoc.BeginPrint
        RowPos = 0
        PageNo = 1
    End Sub

    Private Sub PrintDoc_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDoc.PrintPage
        clsDruck.Druckeinheiten_angleichen(e, PrintDoc)
        ' When tmpFont is Nothing, the grid's own font is used.
        Dim schrift As Font = If(tmpFont, dgv.Font)
        Dim fett As New Font(schrift, FontStyle.Bold)
        Dim format As New StringFormat With {.Trimming = StringTrimming.Word, .FormatFlags = StringFormatFlags.NoClip}
        Dim spalten As New List(Of DataGridViewColumn)
        Dim gesamt As Integer = 0
        For Each col As DataGridViewColumn In dgv.Columns
            ' gesamt sums the widths of the visible columns only and is the divisor for the
            ' proportional widths below.
            If col.Visible Then spalten.Add(col) : gesamt += col.Width
        Next
        ' Without a visible column the page ends with no footer and HasMorePages keeps its default
        ' False. This also keeps the width division from dividing by zero.
        If spalten.Count = 0 Then Exit Sub

        ' Die Spalten teilen sich die Seitenbreite im Verhältnis ihrer Breite im Raster.
        Dim linksPos As New List(Of Single), breiten As New List(Of Single)
        Dim x As Single = e.MarginBounds.Left
        For Each col In spalten
            linksPos.Add(x)
            ' Example: a margin width of 700 and column widths of 100, 250 and 50 give gesamt 400,
            ' so the columns get 175, 437.5 and 87.5, which add up to 700.
            breiten.Add(CSng(e.MarginBounds.Width * col.Width / gesamt))
            x += breiten(breiten.Count - 1)
        Next

        Dim top As Single = e.MarginBounds.Top
        Dim titel As String = _quelle & If(_txt.Length > 0, " - " & _txt, "")
        e.Graphics.DrawString(titel, New Font(schrift.FontFamily, schrift.Size + 4, FontStyle.Bold), Brushes.Black, e.MarginBounds.Left, top)
        Dim erstellt As String = "Erstellt: " & Now.ToString("dd.MM.yyyy HH:mm")
        ' The timestamp is right-aligned by subtracting its measured width from the right margin.
        e.Graphics.DrawString(erstellt, schrift, Brushes.Black, e.MarginBounds.Right - e.Graphics.MeasureString(erstellt, schrift).Width, top)
        top += e.Graphics.MeasureString(titel, New Font(schrift.FontFamily, schrift.Size + 4)).Height + 10

        ' "Xg" covers both ascender and descender, so this is one line of bold text plus 6 of
        ' padding. The header is drawn again on every page.
        Dim kopfHöhe As Single = e.Graphics.MeasureString("Xg", fett).Height + 6
        For i = 0 To spalten.Count - 1
            e.Graphics.FillRectangle(Brushes.LightGray, linksPos(i), top, breiten(i), kopfHöhe)
            e.Graphics.DrawRectangle(Pens.Black, linksPos(i), top, breiten(i), kopfHöhe)
            e.Graphics.DrawString(spalten(i).HeaderText, fett, Brushes.Black, New RectangleF(linksPos(i) + 2, top + 3, breiten(i) - 4, kopfHöhe), format)
        Next
        top += kopfHöhe

        Do While RowPos < dgv.Rows.Count
            Dim row As DataGridViewRow = dgv.Rows(RowPos)
            ' Skipped rows still advance RowPos, so RowPos stays a grid index and not a count of
            ' printed rows.
            If row.IsNewRow OrElse (_nurMarkierteZeilen AndAlso Not row.Selected) Then RowPos += 1 : Continue Do

            ' Höhe: die vorab gemessene, sonst der längste Zelltext, gemessen in Breite und Format,
            ' in denen er gezeichnet wird.
            Dim höhe As Single = 0
            For i = 0 To spalten.Count - 1
                ' A SizeF height of 0 leaves the height unlimited, so this measures the wrapped
                ' text at the drawing width (column width minus 4) with the same format.
                höhe = Math.Max(höhe, e.Graphics.MeasureString(Zelltext(row, spalten(i)), schrift, New SizeF(breiten(i) - 4, 0), format).Height + 6)
            Next
            ' cellHeights is indexed by grid row, not by printed row. It can only raise the
            ' measured height.
            If cellHeights IsNot Nothing AndAlso RowPos < cellHeights.Count Then höhe = Math.Max(höhe, cellHeights(RowPos))

            ' A break happens only once more than three header heights below the top margin are
            ' used. Otherwise the row is drawn even if it overflows, so a row taller than a page
            ' cannot cause endless empty pages. Example: with Top 100 and kopfHöhe 20, a break
            ' needs top > 160.
            If top + höhe > e.MarginBounds.Bottom AndAlso top > e.MarginBounds.Top + kopfHöhe * 3 Then
                Seitenfuss(e, schrift)
                PageNo += 1
                ' RowPos is not advanced here, so the row that did not fit opens the next page.
                e.HasMorePages = True
                Return
            End If

            For i = 0 To spalten.Count - 1
                e.Graphics.DrawRectangle(Pens.Black, linksPos(i), top, breiten(i), höhe)
                e.Graphics.DrawString(Zelltext(row, spalten(i)), schrift, Brushes.Black, New RectangleF(linksPos(i) + 2, top + 3, breiten(i) - 4, höhe - 3), format)
            Next
            top += höhe
            RowPos += 1
        Loop

        ' The loop only ends once every row has been handled, which makes this the last page.
        Seitenfuss(e, schrift)
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' The same trimmed text feeds both the measuring and the drawing, so the row heights match
    ''' what is printed. Nothing and DBNull give an empty string.
    ''' </summary>
    Private Shared Function Zelltext(row As DataGridViewRow, col As DataGridViewColumn) As String
        Dim wert As Object = row.Cells(col.Index).Value
        If wert Is Nothing OrElse IsDBNull(wert) Then Return ""
        Return wert.ToString.Trim
    End Function

    Private Sub Seitenfuss(e As PrintPageEventArgs, schrift As Font)
        Dim text As String = "Seite " & PageNo
        ' The page number is centred horizontally and placed 10 units below the bottom margin,
        ' inside the margin area.
        e.Graphics.DrawString(text, schrift, Brushes.Black, e.MarginBounds.Left + (e.MarginBounds.Width - e.Graphics.MeasureString(text, schrift).Width) / 2, e.MarginBounds.Bottom + 10)
    End Sub
End Class
