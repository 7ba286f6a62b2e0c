' Prints a DataGridView as a landscape report, with a preview first. Print_DataGridView collects
' the visible column headers and lets the DruckOptionen dialog choose the title, columns, row
' scope and width mode. It then shows a PrintPreviewDialog on the shared PrintDoc and prints only
' when the preview closes with OK. Every preview render and every print raises BeginPrint, which
' resets the layout and paging state, and then PrintPage once per page: page 1 lays out the
' columns and draws a header block of images and report fields, each page draws the column header
' row and as many grid rows as fit, and DrawFooter writes the page counter. The print state lives
' in Shared fields, so all instances and the handlers share it, and Option Compare Text makes the
' string comparisons with = and <> case-insensitive, while List.Contains on SelectedColumns stays
' case-sensitive.
Option Compare Text

Imports System.Drawing.Printing

Public Class clsDruck
    ''' <summary>
    ''' Two text layouts: StrFormat centres text vertically and ends overlong text with an ellipsis,
    ''' for headers and text cells; StrFormatComboBox also forbids wrapping, for text drawn over a
    ''' combo box image. Both are rebuilt in BeginPrint.
    ''' </summary>
    Shared StrFormat As StringFormat
    Shared StrFormatComboBox As StringFormat
    ''' <summary>
    ''' Off-screen controls reused for every button, check box and combo box cell: each is resized,
    ''' drawn into a bitmap, and that bitmap is drawn onto the page.
    ''' </summary>
    Shared CellButton As Button
    Shared CellCheckBox As CheckBox
    Shared CellComboBox As ComboBox
    ''' <summary>
    ''' Printable width between the margins, refreshed on each page; column 3 takes what is left of
    ''' it.
    ''' </summary>
    Shared TotalWidth As Short
    ''' <summary>
    ''' Index of the next grid row to print; it carries over between PrintPage calls, so each page
    ''' resumes where the previous one stopped.
    ''' </summary>
    Shared RowPos As Short
    ''' <summary>
    ''' True when the next printed row must first get the column header row (and, on page 1, the
    ''' report header block); set by BeginPrint and on each page break.
    ''' </summary>
    Shared NewPage As Boolean
    ''' <summary>
    ''' Page being printed, starting at 1; only page 1 builds the column layout and draws the header
    ''' block.
    ''' </summary>
    Shared PageNo As Short
    ''' <summary>
    ''' Parallel lists with one entry per laid-out column (visible and selected), in column index
    ''' order: left edge, width and exact column type. They are filled on page 1 and read by
    ''' position while drawing headers and cells.
    ''' </summary>
    Shared ColumnLefts As New ArrayList()
    Shared ColumnWidths As New ArrayList()
    Shared ColumnTypes As New ArrayList()
    ''' <summary>
    ''' CellHeight is the height of the row being printed; RowsPerPage counts the rows placed on
    ''' page 1 and feeds the page total in DrawFooter.
    ''' </summary>
    Shared CellHeight, RowsPerPage As Short
    ''' <summary>
    ''' One document for all instances; its BeginPrint, EndPrint and PrintPage events go to the
    ''' Shared handlers below.
    ''' </summary>
    Shared WithEvents PrintDoc As New PrintDocument
    Shared PrintTitle As String = String.Empty
    ''' <summary>
    ''' Grid being printed, set by the constructor and read by every handler.
    ''' </summary>
    Shared dgv As DataGridView
    Private dgvDruck As DataGridView
    Shared EinsatzNr As Integer
    Shared _quelle As String
    ''' <summary>
    ''' Header texts chosen in the dialog; a column prints only when its HeaderText is in this list,
    ''' so columns with equal header texts are printed or left out together.
    ''' </summary>
    Shared SelectedColumns As New List(Of String)()
    Shared AvailableColumns As New List(Of String)()
    ''' <summary>
    ''' Options from the dialog: print all rows or only the selected ones, and fit columns to the
    ''' page or use the grid's widths.
    ''' </summary>
    Shared PrintAllRows As Boolean = True
    Shared FitToPageWidth As Boolean = True
    ''' <summary>
    ''' Height of the column header row, taken from the last laid-out column's wrapped header text.
    ''' </summary>
    Shared HeaderHeight As Short = 0
    Shared _txt As String
    ''' <summary>
    ''' Stores its arguments in Shared fields, so a later instance replaces the grid, number and
    ''' text that any earlier instance prints with.
    ''' </summary>
    Public Sub New(ByVal _dgv As DataGridView, ByVal _EinsatzNr As Integer, ByVal Quelle As String, ByVal txt As String)
        dgv = _dgv
        EinsatzNr = _EinsatzNr
        _quelle = Quelle
        _txt = txt
    End Sub
    ''' <summary>
    ''' Runs the whole print: options dialog, title, preview, then printing. Any exception in these
    ''' steps is shown in an error message box and ends the method.
    ''' </summary>
    Public Sub Print_DataGridView()


        PrintTitle = String.Empty ' Ensure PrintTitle is initialized

        Try
            ' Add DataGridView column headers to the AvailableColumns list
            AvailableColumns.Clear()
            ' Only visible columns are offered, in column index order.
            For Each column As DataGridViewColumn In dgv.Columns
                If Not column.Visible Then
                    ' Ignore hidden columns
                Else
                    AvailableColumns.Add(column.HeaderText)
                End If
            Next

            ' Show DruckOptionen dialog
            Dim druckOptionen As New DruckOptionen(AvailableColumns)


            ' A cancelled dialog ends here, before any option or layout state is changed.
            If druckOptionen.ShowDialog() <> DialogResult.OK Then
                druckOptionen.Dispose()
                Return ' Cancel printing if the DruckOptionen dialog is canceled
            End If

            ' The default title gets a suffix only for a non-empty _txt: exactly "laufender
            ' Einsatz" (case-insensitive under Option Compare Text) selects one suffix, and any
            ' other text selects the other.
            Dim Aktion As String = "Einsatzprotokoll"
            If _txt.ToString.Length > 0 Then
                If _txt.ToString = "laufender Einsatz" Then
                    Aktion = Aktion & " aus laufendem Einsatz"
                Else
                    Aktion = Aktion & " aus Einsatzbetrachter"
                End If

            End If


            ' Use the entered PrintTitle or default to "Einsatzprotokoll" and append EinsatzNr
            If druckOptionen.PrintTitle = String.Empty Then
                ' For example, EinsatzNr 17, an empty dialog title and _txt "laufender Einsatz"
                ' give "Einsatzprotokoll aus laufendem Einsatz (ENr: 17) - (" followed by the
                ' application version and ")".
                PrintTitle = Aktion & " (ENr: " & EinsatzNr & ") - (" & My.Application.Info.Version.ToString() & ")"
            Else
                PrintTitle = druckOptionen.PrintTitle & " (ENr: " & EinsatzNr & ") - (" & My.Application.Info.Version.ToString() & ")"
            End If

            ' These options reach PrintPage and DrawFooter through the Shared fields.
            PrintAllRows = druckOptionen.PrintAllRows
            FitToPageWidth = druckOptionen.FitToPageWidth
            SelectedColumns = druckOptionen.GetSelectedColumns()
            druckOptionen.Dispose()

            RowsPerPage = 0

            ' Open print preview dialog
            Dim printPreviewDialog As Object = New PrintPreviewDialog()
            ' Declared As Object, so Location, Document and ShowDialog bind at run time; the
            ' preview builds its pages by running PrintDoc's events.
            printPreviewDialog.Location = New Point(0, 0)
            printPreviewDialog.Document = PrintDoc
            ' Mono's preview prints nothing from its print button (its ToolBar's first button); there
            ' the button closes the preview with OK, so the print below runs. .NET's has no ToolBar.
            For Each tb As ToolBar In CType(printPreviewDialog, Form).Controls.OfType(Of ToolBar)()
                AddHandler tb.ButtonClick, Sub(s, ev) If ev.Button Is tb.Buttons(0) Then printPreviewDialog.DialogResult = DialogResult.OK
            Next

            ' Mono's preview keeps a PrintControllerWithStatusDialog it finds on the document, such as
            ' the one of the last print, and would print with it; without a controller it sets its
            ' own (.NET then uses its default).
            PrintDoc.PrintController = Nothing

            ' The pages shown come from a full run of BeginPrint and PrintPage on the preview's
            ' controller.
            Dim previewResult As DialogResult = printPreviewDialog.ShowDialog
            printPreviewDialog.Dispose()
            ' Only OK goes on to the real print; any other result ends the method.
            If previewResult <> DialogResult.OK Then Return

            ' Print document. Mono's preview leaves its preview controller on the document, so the
            ' printer's controller is set again here.
            PrintDoc.PrintController = New PrintControllerWithStatusDialog(New StandardPrintController())
            ' Print raises BeginPrint again, so layout and paging start fresh instead of from
            ' where the preview run stopped.
            PrintDoc.Print()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Runs before every preview render and every print. It resets all per-run state; without it a
    ''' second run would start with RowPos past the last row and append to the layout lists of the
    ''' previous run.
    ''' </summary>
    Private Shared Sub PrintDoc_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDoc.BeginPrint
        ' Set on every run because EndPrint may clear it on non-Windows platforms.
        PrintDoc.DefaultPageSettings.Landscape = True
        Try
            StrFormat = New StringFormat()
            StrFormat.Alignment = StringAlignment.Near
            StrFormat.LineAlignment = StringAlignment.Center
            StrFormat.Trimming = StringTrimming.EllipsisCharacter

            StrFormatComboBox = New StringFormat()
            StrFormatComboBox.LineAlignment = StringAlignment.Center
            StrFormatComboBox.FormatFlags = StringFormatFlags.NoWrap
            StrFormatComboBox.Trimming = StringTrimming.EllipsisCharacter

            ColumnLefts.Clear()
            ColumnWidths.Clear()
            ColumnTypes.Clear()
            CellHeight = 0
            RowsPerPage = 0

            CellButton = New Button()
            CellCheckBox = New CheckBox()
            CellComboBox = New ComboBox()

            TotalWidth = 0
            PageNo = 1
            NewPage = True
            RowPos = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Mono's printer page is landscape already, and Mono also asks CUPS for landscape when the
    ''' print ends, which CUPS turns every page after the first for. So Mono's print ends with
    ''' Landscape off; BeginPrint sets it again for the next print.
    ''' </summary>
    Private Shared Sub PrintDoc_EndPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles PrintDoc.EndPrint
        If Environment.OSVersion.Platform <> PlatformID.Win32NT AndAlso Not PrintDoc.PrintController.IsPreview Then PrintDoc.DefaultPageSettings.Landscape = False
    End Sub

    ''' <summary>
    ''' Mono's printer Graphics maps lines and rectangles from 1/100 inch to points but draws text as
    ''' if its units were points, 1/0.72 times too large. Drawing in points scaled to 1/100 inch
    ''' makes both agree. Windows and the preview draw right as they are. Mono hands every page the
    ''' same Graphics, so the scale of the page before is taken back first.
    ''' </summary>
    Friend Shared Sub Druckeinheiten_angleichen(e As PrintPageEventArgs, doc As PrintDocument)
        If Environment.OSVersion.Platform = PlatformID.Win32NT OrElse doc.PrintController.IsPreview Then Exit Sub
        e.Graphics.ResetTransform()
        e.Graphics.PageUnit = GraphicsUnit.Point
        e.Graphics.ScaleTransform(0.72F, 0.72F)
    End Sub

    ''' <summary>
    ''' Called once per page. Page 1 also builds the column layout. Each page then draws rows from
    ''' RowPos onward until one does not fit, ends the page with HasMorePages set, and the next call
    ''' resumes at that same row.
    ''' </summary>
    Private Shared Sub PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDoc.PrintPage
        ' Left advances by each column width while the layout is built; Top is the y position of
        ' the next thing drawn on the page.
        Dim Left As Short = e.MarginBounds.Left
        Dim Top As Short = e.MarginBounds.Top
        Dim Width As Short
        Dim LeftDT As Int32 = -1
        Dim LeftBM As Int32 = -1
        TotalWidth = e.MarginBounds.Width
        ' Comes before any measuring or drawing, so both use the page's adjusted units.
        Druckeinheiten_angleichen(e, PrintDoc)
        'Header
        'Set the column width
        Try
            ' The layout is built only on page 1; BeginPrint has just cleared the lists, and later
            ' pages reuse them.
            If PageNo = 1 Then
                Dim sumWidth As Short = 0
                Dim j As Short
                ' sumWidth is the total header width (plus 11 each) of the columns sized by their
                ' header, and column 3 receives what remains. An empty _txt sums columns 4 to 8,
                ' any other text sums 2 to 6.
                If _txt.ToString.Length = 0 Then
                    Try

                        ' With fewer than nine columns the indexing throws, and the catch sums
                        ' every column instead, hidden ones included.
                        For j = 4 To 8
                            sumWidth += e.Graphics.MeasureString(dgv.Columns(j).HeaderText, dgv.Columns(j).InheritedStyle.Font).Width + 11
                        Next
                    Catch ex As Exception
                        ' Calculate total width for all columns if the index is invalid
                        sumWidth = 0

                        For j = 0 To dgv.Columns.Count - 1
                            sumWidth += e.Graphics.MeasureString(dgv.Columns(j).HeaderText, dgv.Columns(j).InheritedStyle.Font).Width + 11
                        Next

                    End Try
                Else
                    For j = 2 To 6
                        sumWidth += e.Graphics.MeasureString(dgv.Columns(j).HeaderText, dgv.Columns(j).InheritedStyle.Font).Width + 11
                    Next
                End If


                ' Same filter and order as the drawing loops below, which keeps ColumnLefts,
                ' ColumnWidths and ColumnTypes aligned with them by position.
                For Each GridCol As DataGridViewColumn In dgv.Columns
                    If Not GridCol.Visible Then
                        Continue For
                    End If

                    If Not SelectedColumns.Contains(GridCol.HeaderText) Then Continue For

                    Dim MaxSizeStammFirma As String = ""
                    ' In fit mode each column's width depends on its index; otherwise the grid's
                    ' on-screen width less 9 is used.
                    If FitToPageWidth = True Then
                        Select Case GridCol.Index
                            ' Columns 0 and 1 are sized to the text in the grid's first row,
                            ' measured in the grid font on a separate Graphics.
                            Case 0, 1
                                MaxSizeStammFirma = dgv.Rows(0).Cells(GridCol.Index).Value.ToString
                                Dim strLength As SizeF = MeasureString(MaxSizeStammFirma, dgv.Font.Name, dgv.Font.Size)
                                Width = CShort(strLength.Width)
                            Case 2 '3: Einsatzzeit
                                ' Uses the first two space-separated words of row 0's value joined
                                ' with "xx": "first second third" is measured as "firstxxsecond".
                                ' The value needs at least two words.
                                MaxSizeStammFirma = dgv.Rows(0).Cells(2).Value.ToString

                                Dim words() As String = Nothing
                                words = MaxSizeStammFirma.ToString.Trim.Split({" "}, StringSplitOptions.RemoveEmptyEntries)
                                Dim strLength As SizeF = MeasureString(words(0).ToString & "xx" & words(1).ToString, dgv.Font.Name, dgv.Font.Size)
                                Width = CShort(strLength.Width)
                            Case 3 '4: Einsatztext
                                ' Column 3 gets the width that is left over, for example
                                ' TotalWidth 1000, sumWidth 400 and a first laid-out width of 120
                                ' give 480. ColumnWidths(0) is the first laid-out column; when
                                ' this one is the first, nothing is taken off.
                                Width = CShort(TotalWidth - sumWidth) - If(ColumnWidths.Count > 0, ColumnWidths(0), 0)
                            ' Columns 4 and up are sized to their header text plus 11, the same
                            ' measure that sumWidth adds up.
                            Case 4
                                Width = e.Graphics.MeasureString(dgv.Columns(GridCol.Index).HeaderText, dgv.Columns(GridCol.Index).InheritedStyle.Font).Width + 11
                            Case 5
                                Width = e.Graphics.MeasureString(dgv.Columns(GridCol.Index).HeaderText, dgv.Columns(GridCol.Index).InheritedStyle.Font).Width + 11
                            Case 6
                                Width = e.Graphics.MeasureString(dgv.Columns(GridCol.Index).HeaderText, dgv.Columns(GridCol.Index).InheritedStyle.Font).Width + 11
                            Case 7
                                Width = e.Graphics.MeasureString(dgv.Columns(GridCol.Index).HeaderText, dgv.Columns(GridCol.Index).InheritedStyle.Font).Width + 11
                            Case 8
                                Width = e.Graphics.MeasureString(dgv.Columns(GridCol.Index).HeaderText, dgv.Columns(GridCol.Index).InheritedStyle.Font).Width + 11
                            Case Else
                                Width = e.Graphics.MeasureString(dgv.Columns(GridCol.Index).HeaderText, dgv.Columns(GridCol.Index).InheritedStyle.Font).Width + 11
                        End Select
                    Else
                        'Full Width of Dgv
                        Width = GridCol.Width - 9
                    End If


                    ' The header text is wrapped to the column width; two lines of 15 units give
                    ' 41. Each laid-out column overwrites HeaderHeight, so the last one sets the
                    ' height for all headers.
                    HeaderHeight = e.Graphics.MeasureString(GridCol.HeaderText, GridCol.InheritedStyle.Font, Width).Height + 11

                    ' Save width and height of headers
                    ColumnLefts.Add(Left)
                    ColumnWidths.Add(Width)
                    ColumnTypes.Add(GridCol.[GetType]())
                    ' Columns are placed left to right with no gap.
                    Left += Width
                Next

            End If
            'Rows
            Do While RowPos <= dgv.Rows.Count - 1

                Dim GridRow As DataGridViewRow = dgv.Rows(RowPos)

                ' Skips the grid's new-row placeholder and, when only selected rows print, the
                ' unselected rows. AndAlso binds tighter than OrElse, so the second part is tested
                ' as one condition.
                If GridRow.IsNewRow OrElse Not PrintAllRows AndAlso Not GridRow.Selected Then RowPos += 1 : Continue Do
                Dim maxSize As Short
                Dim colmWidth As Short


                ' Width of this row's column 3 text on a single line, used with the column width
                ' to estimate how many lines it wraps into.
                maxSize = e.Graphics.MeasureString(dgv.Rows(RowPos).Cells(3).Value.ToString, dgv.Columns(3).InheritedStyle.Font).Width 'get width of longest string in column

                Try
                    ' ColumnWidths holds the laid-out columns only, so column 3's width stands at its
                    ' place among them. If it is not laid out, the grid column's own width is used.
                    colmWidth = ColumnWidths(dgv.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible AndAlso SelectedColumns.Contains(c.HeaderText)).ToList.IndexOf(dgv.Columns(3))) 'get width of dgv column
                Catch ex As Exception
                    ' Reached when column 3 is not laid out: IndexOf gives -1 and the list access
                    ' throws.
                    colmWidth = dgv.Columns(3).Width - 10 'get width of dgv column
                End Try


                If _txt.ToString.Length > 0 Then
                    ' The row height is scaled by how many lines the measured text needs in the
                    ' column width, rounded up. For example, cell height 22, maxSize 600 and
                    ' colmWidth 300 give 44. With an empty _txt, 20 is subtracted.
                    CellHeight = CShort(dgv.Rows(RowPos).Cells(3).Size.Height * Math.Ceiling(maxSize / colmWidth))
                Else
                    ' Here the height grows in proportion to the text width, without rounding up:
                    ' cell height 22, maxSize 450 and colmWidth 300 give 33, and minus 20 that is
                    ' 13.
                    CellHeight = CShort((dgv.Rows(RowPos).Cells(3).Size.Height * maxSize) / colmWidth) - 20
                End If






                ' When the row does not fit, the page ends before RowPos is advanced, so the same
                ' row is retried at the top of the next page. A row taller than a fresh page is cut
                ' to it there, so it is not retried on every page.
                If NewPage AndAlso PageNo > 1 Then CellHeight = Math.Min(CellHeight, e.MarginBounds.Bottom - Top - HeaderHeight - 1)
                ' A row fits while its bottom stays above the margin's bottom; Top 700 and
                ' CellHeight 44 against a bottom of 740 end the page.
                If Top + CellHeight >= e.MarginBounds.Height + e.MarginBounds.Top Then
                    ' The footer is drawn before returning, since PrintPage is not called again
                    ' for this page.
                    DrawFooter(e, RowsPerPage)

                    NewPage = True
                    PageNo += 1
                    e.HasMorePages = True
                    Return
                End If


                ' First row on this page: draw page 1's header block or reset Top, then the column
                ' header row.
                If NewPage Then


                    'Headers
                    If PageNo = 1 Then


                        ' Three images are drawn side by side, 110 units apart, each stretched
                        ' into at most 100 by 100. An image that fails to load or draw is skipped
                        ' without a message.
                        Dim img As Bitmap = Nothing
                        Dim maxHeight As Double = 100.0
                        Dim maxWidth As Double = 100.0
                        Dim x As New RectangleF
                        Try
                            img = CType(System.Drawing.Image.FromFile(strStammverzeichnis & "Bild 000.gif"), Bitmap)
                            ' maxHeight ends as the height of the last image that loaded (capped
                            ' at 100), or 100 when none loaded; the text and box below are placed
                            ' from it.
                            If img.Height <= 100 Then maxHeight = img.Height
                            If img.Width <= 100 Then maxWidth = img.Width
                            Try
                                x = New RectangleF(e.MarginBounds.Left, e.MarginBounds.Top - 15, maxWidth, maxHeight)
                                e.Graphics.DrawImage(img, x)
                            Catch ex As Exception
                            End Try
                            img.Dispose()
                        Catch ex As Exception
                        End Try
                        Try
                            img = CType(System.Drawing.Image.FromFile(strStammverzeichnis & "Bild 001.gif"), Bitmap)
                            ' Unlike the first image, this one resets the size to 100 when it is
                            ' larger, so a smaller earlier image does not carry over.
                            If img.Height <= 100 Then maxHeight = img.Height Else maxHeight = 100.0
                            If img.Width <= 100 Then maxWidth = img.Width Else maxWidth = 100.0
                            Try
                                x = New RectangleF(e.MarginBounds.Left + 110, e.MarginBounds.Top - 15, maxWidth, maxHeight)
                                e.Graphics.DrawImage(img, x)
                            Catch ex As Exception
                            End Try
                            img.Dispose()
                        Catch ex As Exception
                        End Try
                        Try
                            img = CType(System.Drawing.Image.FromFile(strStammverzeichnis & "Bild 002.gif"), Bitmap)
                            If img.Height <= 100 Then maxHeight = img.Height Else maxHeight = 100.0
                            If img.Width <= 100 Then maxWidth = img.Width Else maxWidth = 100.0
                            Try
                                x = New RectangleF(e.MarginBounds.Left + 220, e.MarginBounds.Top - 15, maxWidth, maxHeight)
                                e.Graphics.DrawImage(img, x)
                            Catch ex As Exception
                            End Try
                            img.Dispose()
                        Catch ex As Exception
                        End Try

                        ' Bold text at Left + 350, raised by its own wrapped height, so its bottom
                        ' sits maxHeight - 20 below the margin top.
                        e.Graphics.DrawString(strEinsatzdaten, New Font(dgv.Font, FontStyle.Bold), System.Drawing.Brushes.Black, e.MarginBounds.Left + 350, e.MarginBounds.Top - 30 + maxHeight + 10 - e.Graphics.MeasureString(strEinsatzdaten,
                    New Font(dgv.Font, FontStyle.Bold),
                    e.MarginBounds.Width).Height)

                        Dim ReportTitle As String
                        ' Creation time in italics. Its x is Left + 30 plus the width left over
                        ' after the text, so its right edge lands at MarginBounds.Right + 30, the
                        ' same as the box below.
                        ReportTitle = "Erstellt: " + Now.ToLongDateString + " " + Now.ToShortTimeString

                        e.Graphics.DrawString(ReportTitle, New Font(dgv.Font, FontStyle.Italic), System.Drawing.Brushes.Black, e.MarginBounds.Left + 30 + (e.MarginBounds.Width - e.Graphics.MeasureString(ReportTitle,
                        New Font(dgv.Font, FontStyle.Italic),
                        e.MarginBounds.Width).Width),
                        e.MarginBounds.Top + maxHeight - (e.Graphics.MeasureString(PrintTitle,
                        New Font(New Font(dgv.Font, FontStyle.Italic), FontStyle.Italic),
                        e.MarginBounds.Width).Height))

                        Dim linePen As New System.Drawing.Pen(Brushes.Black, 3)
                        ' Frame 120 high with a 3-unit pen, 12 below the images and 30 wider than
                        ' the margins.
                        Dim recPortRect As New Rectangle(e.MarginBounds.Left, e.MarginBounds.Top + maxHeight + 12, e.MarginBounds.Width + 30, 120)
                        e.Graphics.DrawRectangle(linePen, recPortRect)

                        ' Top moves to the box's bottom edge: margin top + maxHeight + 12 + 120.
                        Top = e.MarginBounds.Top + maxHeight + 132
                        Dim Spurbreite As Integer = 0
                        ReportTitle = "Alarmzeit:"
                        Spurbreite = e.MarginBounds.Left + 6
                        e.Graphics.DrawString(ReportTitle, New Font(dgv.Font, FontStyle.Bold), System.Drawing.Brushes.Black, Spurbreite, e.MarginBounds.Top + maxHeight + 35 - e.Graphics.MeasureString(ReportTitle,
                        New Font(dgv.Font, FontStyle.Bold),
                        e.MarginBounds.Width).Height)

                        ReportTitle = strTxtAlarmzeit
                        Spurbreite = e.MarginBounds.Left + 105
                        e.Graphics.DrawString(ReportTitle, New Font(dgv.Font, FontStyle.Bold), System.Drawing.Brushes.Black, Spurbreite, e.MarginBounds.Top + maxHeight + 35 - e.Graphics.MeasureString(ReportTitle,
                        New Font(dgv.Font, FontStyle.Bold),
                        e.MarginBounds.Width).Height)

                        ReportTitle = "Protokollbeginn:"
                        Spurbreite = e.MarginBounds.Left + 6
                        e.Graphics.DrawString(ReportTitle, New Font(dgv.Font, FontStyle.Bold), System.Drawing.Brushes.Black, Spurbreite, e.MarginBounds.Top + maxHeight + 65 - e.Graphics.MeasureString(ReportTitle,
                        New Font(dgv.Font, FontStyle.Bold),
                        e.MarginBounds.Width).Height)

                        ReportTitle = strEinsatzbeginn
                        Spurbreite = e.MarginBounds.Left + 105
                        e.Graphics.DrawString(ReportTitle, New Font(dgv.Font, FontStyle.Bold), System.Drawing.Brushes.Black, Spurbreite, e.MarginBounds.Top + maxHeight + 65 - e.Graphics.MeasureString(ReportTitle,
                        New Font(dgv.Font, FontStyle.Bold),
                        e.MarginBounds.Width).Height)

                        ReportTitle = "Einsatzende:"
                        Spurbreite = e.MarginBounds.Left + 6
                        e.Graphics.DrawString(ReportTitle, New Font(dgv.Font, FontStyle.Bold), System.Drawing.Brushes.Black, Spurbreite, e.MarginBounds.Top + maxHeight + 95 - e.Graphics.MeasureString(ReportTitle,
                        New Font(dgv.Font, FontStyle.Bold),
                        e.MarginBounds.Width).Height)

                        ReportTitle = strEinsatzende
                        Spurbreite = e.MarginBounds.Left + 105
                        e.Graphics.DrawString(ReportTitle, New Font(dgv.Font, FontStyle.Bold), System.Drawing.Brushes.Black, Spurbreite, e.MarginBounds.Top + maxHeight + 95 - e.Graphics.MeasureString(ReportTitle,
                        New Font(dgv.Font, FontStyle.Bold),
                        e.MarginBounds.Width).Height)

                        ReportTitle = "Einsatzleiter:"
                        Spurbreite = e.MarginBounds.Left + 6
                        e.Graphics.DrawString(ReportTitle, New Font(dgv.Font, FontStyle.Bold), System.Drawing.Brushes.Black, Spurbreite, e.MarginBounds.Top + maxHeight + 125 - e.Graphics.MeasureString(ReportTitle,
                        New Font(dgv.Font, FontStyle.Bold),
                        e.MarginBounds.Width).Height)

                        ReportTitle = strEinsatzleiter
                        Spurbreite = e.MarginBounds.Left + 105
                        e.Graphics.DrawString(ReportTitle, New Font(dgv.Font, FontStyle.Bold), System.Drawing.Brushes.Black, Spurbreite, e.MarginBounds.Top + maxHeight + 125 - e.Graphics.MeasureString(ReportTitle,
                        New Font(dgv.Font, FontStyle.Bold),
                        e.MarginBounds.Width).Height)

                        ReportTitle = "Stichwort:"
                        ' The second column of pairs is placed from the middle of the margins,
                        ' with labels 40 before it and values 20 after; Left 50 and Right 1050
                        ' give 510 and 570.
                        Spurbreite = e.MarginBounds.Left + ((e.MarginBounds.Right - e.MarginBounds.Left) / 2) - 40
                        e.Graphics.DrawString(ReportTitle, New Font(dgv.Font, FontStyle.Bold), System.Drawing.Brushes.Black, Spurbreite, e.MarginBounds.Top + maxHeight + 35 - e.Graphics.MeasureString(ReportTitle,
                        New Font(dgv.Font, FontStyle.Bold),
                        e.MarginBounds.Width).Height)

                        ReportTitle = strStichwort
                        Spurbreite = e.MarginBounds.Left + ((e.MarginBounds.Right - e.MarginBounds.Left) / 2) + 20
                        e.Graphics.DrawString(ReportTitle, New Font(dgv.Font, FontStyle.Bold), System.Drawing.Brushes.Black, Spurbreite, e.MarginBounds.Top + maxHeight + 35 - e.Graphics.MeasureString(ReportTitle,
                        New Font(dgv.Font, FontStyle.Bold),
                        e.MarginBounds.Width).Height)

                        ReportTitle = "Objekt:"
                        Spurbreite = e.MarginBounds.Left + ((e.MarginBounds.Right - e.MarginBounds.Left) / 2) - 40
                        e.Graphics.DrawString(ReportTitle, New Font(dgv.Font, FontStyle.Bold), System.Drawing.Brushes.Black, Spurbreite, e.MarginBounds.Top + maxHeight + 65 - e.Graphics.MeasureString(ReportTitle,
                        New Font(dgv.Font, FontStyle.Bold),
                        e.MarginBounds.Width).Height)

                        ReportTitle = strObjekt
                        Spurbreite = e.MarginBounds.Left + ((e.MarginBounds.Right - e.MarginBounds.Left) / 2) + 20
                        e.Graphics.DrawString(ReportTitle, New Font(dgv.Font, FontStyle.Bold), System.Drawing.Brushes.Black, Spurbreite, e.MarginBounds.Top + maxHeight + 65 - e.Graphics.MeasureString(ReportTitle,
                        New Font(dgv.Font, FontStyle.Bold),
                        e.MarginBounds.Width).Height)

                        ReportTitle = "Strasse:"
                        Spurbreite = e.MarginBounds.Left + ((e.MarginBounds.Right - e.MarginBounds.Left) / 2) - 40
                        e.Graphics.DrawString(ReportTitle, New Font(dgv.Font, FontStyle.Bold), System.Drawing.Brushes.Black, Spurbreite, e.MarginBounds.Top + maxHeight + 95 - e.Graphics.MeasureString(ReportTitle,
                        New Font(dgv.Font, FontStyle.Bold),
                        e.MarginBounds.Width).Height)

                        ReportTitle = strStrasse
                        Spurbreite = e.MarginBounds.Left + ((e.MarginBounds.Right - e.MarginBounds.Left) / 2) + 20
                        e.Graphics.DrawString(ReportTitle, New Font(dgv.Font, FontStyle.Bold), System.Drawing.Brushes.Black, Spurbreite, e.MarginBounds.Top + maxHeight + 95 - e.Graphics.MeasureString(ReportTitle,
                        New Font(dgv.Font, FontStyle.Bold),
                        e.MarginBounds.Width).Height)

                        ReportTitle = "Ort:"
                        Spurbreite = e.MarginBounds.Left + ((e.MarginBounds.Right - e.MarginBounds.Left) / 2) - 40
                        e.Graphics.DrawString(ReportTitle, New Font(dgv.Font, FontStyle.Bold), System.Drawing.Brushes.Black, Spurbreite, e.MarginBounds.Top + maxHeight + 125 - e.Graphics.MeasureString(ReportTitle,
                        New Font(dgv.Font, FontStyle.Bold),
                        e.MarginBounds.Width).Height)

                        ReportTitle = strOrt
                        Spurbreite = e.MarginBounds.Left + ((e.MarginBounds.Right - e.MarginBounds.Left) / 2) + 20
                        e.Graphics.DrawString(ReportTitle, New Font(dgv.Font, FontStyle.Bold), System.Drawing.Brushes.Black, Spurbreite, e.MarginBounds.Top + maxHeight + 125 - e.Graphics.MeasureString(ReportTitle,
                        New Font(dgv.Font, FontStyle.Bold),
                        e.MarginBounds.Width).Height)

                        ' Leerzeile
                        Top += 15

                    Else

                        ' Later pages start the header row at the margin top.
                        Top = e.MarginBounds.Top


                    End If
                    ' i walks the layout lists in step with the filtered columns.
                    Dim i As Short = 0

                    For Each GridCol As DataGridViewColumn In dgv.Columns

                        If Not GridCol.Visible Then
                            Continue For
                        End If

                        If Not SelectedColumns.Contains(GridCol.HeaderText) Then Continue For

                        'Headers
                        e.Graphics.FillRectangle(
                       New SolidBrush(Drawing.Color.LightGray),
                       New Rectangle(
                       ColumnLefts(i), Top, ColumnWidths(i), HeaderHeight))
                        e.Graphics.DrawRectangle(
                        Pens.Black,
                            New Rectangle(
                            ColumnLefts(i), Top, ColumnWidths(i), HeaderHeight))
                        e.Graphics.DrawString(
                        GridCol.HeaderText, GridCol.InheritedStyle.Font,
                            New SolidBrush(GridCol.InheritedStyle.ForeColor),
                            New RectangleF(
                            ColumnLefts(i), Top, ColumnWidths(i), HeaderHeight), StrFormat)
                        i += 1

                    Next
                    ' Cleared so that later rows on this page skip the header row; Top then moves
                    ' below it.
                    NewPage = False
                    Top += HeaderHeight
                End If


                ' j indexes the layout lists; GridRow.Cells is walked in column order with the
                ' same filter as the layout loop.
                Dim j As Short = 0
                For Each DBCell As DataGridViewCell In GridRow.Cells
                    If Not DBCell.OwningColumn.Visible Then
                        Continue For
                    End If

                    If Not SelectedColumns.Contains(DBCell.OwningColumn.HeaderText) Then Continue For

                    ' Column types are compared exactly, so a column of a derived type matches no
                    ' branch and gets only the cell border.
                    If ColumnTypes(j) Is GetType(DataGridViewTextBoxColumn) OrElse ColumnTypes(j) Is GetType(DataGridViewLinkColumn) Then
                        Using cellBrush As New SolidBrush(DBCell.InheritedStyle.ForeColor)
                            e.Graphics.DrawString(DBCell.Value.ToString,
                            DBCell.InheritedStyle.Font,
                            cellBrush,
                            New RectangleF(ColumnLefts(j), Top, ColumnWidths(j), CellHeight), StrFormat)
                        End Using

                    ElseIf ColumnTypes(j) Is GetType(DataGridViewButtonColumn) Then
                        ' The shared Button is sized to the cell and rendered to a bitmap, which
                        ' is drawn at the cell's top-left corner.
                        CellButton.Text = DBCell.Value.ToString
                        CellButton.Size = New Size(ColumnWidths(j), CellHeight)
                        Dim btnBmp As New Bitmap(CellButton.Width, CellButton.Height)
                        CellButton.DrawToBitmap(btnBmp, New Rectangle(0, 0, btnBmp.Width, btnBmp.Height))
                        e.Graphics.DrawImage(btnBmp, New Point(ColumnLefts(j), Top))
                        btnBmp.Dispose()

                    ElseIf ColumnTypes(j) Is GetType(DataGridViewCheckBoxColumn) Then
                        ' The 14 by 14 check box is centred on a white bitmap of cell size; in a
                        ' 60 by 24 cell it is drawn at 23, 5.
                        CellCheckBox.Size = New Size(14, 14)
                        CellCheckBox.Checked = DBCell.Value
                        Dim chkBmp As New Bitmap(ColumnWidths(j), CellHeight)
                        Dim tmpGraphics As Graphics = Graphics.FromImage(chkBmp)
                        tmpGraphics.FillRectangle(Brushes.White, New Rectangle(0, 0, chkBmp.Width, chkBmp.Height))
                        CellCheckBox.DrawToBitmap(chkBmp,
                        New Rectangle(CInt((chkBmp.Width - CellCheckBox.Width) / 2),
                        CInt((chkBmp.Height - CellCheckBox.Height) / 2),
                        CellCheckBox.Width, CellCheckBox.Height))
                        e.Graphics.DrawImage(chkBmp, New Point(ColumnLefts(j), Top))
                        tmpGraphics.Dispose()
                        chkBmp.Dispose()

                    ElseIf ColumnTypes(j) Is GetType(DataGridViewComboBoxColumn) Then
                        ' An empty combo box image is drawn first, then the value over it, inset 1
                        ' unit from the left, 16 units narrower and without wrapping.
                        CellComboBox.Size = New Size(ColumnWidths(j), CellHeight)
                        Dim cmbBmp As New Bitmap(CellComboBox.Width, CellComboBox.Height)
                        CellComboBox.DrawToBitmap(cmbBmp, New Rectangle(0, 0, cmbBmp.Width, cmbBmp.Height))
                        e.Graphics.DrawImage(cmbBmp, New Point(ColumnLefts(j), Top))
                        cmbBmp.Dispose()
                        e.Graphics.DrawString(DBCell.Value.ToString,
                        DBCell.InheritedStyle.Font,
                        New SolidBrush(DBCell.InheritedStyle.ForeColor),
                        New RectangleF(ColumnLefts(j) + 1, Top, ColumnWidths(j) - 16, CellHeight), StrFormatComboBox)

                    ElseIf ColumnTypes(j) Is GetType(DataGridViewImageColumn) Then
                        ' The image keeps its own size and is centred in the cell: 16 by 16 in an
                        ' 80 by 30 cell is placed 32 right and 7 down. A larger image gets
                        ' negative offsets and extends past the cell.
                        Dim cellSize As Rectangle = New Rectangle(ColumnLefts(j), Top, ColumnWidths(j), CellHeight)
                        Dim imageSize As Size = CType(DBCell.FormattedValue, Image).Size
                        e.Graphics.DrawImage(
                                DBCell.FormattedValue,
                                New Rectangle(ColumnLefts(j) + CType(((cellSize.Width - imageSize.Width) / 2), Int32),
                                Top + CType(((cellSize.Height - imageSize.Height) / 2), Int32),
                                CType(DBCell.FormattedValue, Image).Width,
                                CType(DBCell.FormattedValue, Image).Height))
                    End If


                    ' Each printed cell gets a border, whatever its type.
                    e.Graphics.DrawRectangle(Pens.Black, New Rectangle(ColumnLefts(j), Top, ColumnWidths(j), CellHeight))
                    j += 1
                Next

                Top += CellHeight
                ' Advanced only after the row is drawn, so a row that ended the page above is
                ' printed on the next one.
                RowPos += 1

                ' Counted only on page 1; DrawFooter uses this as the rows per page for the page
                ' total.
                If PageNo = 1 Then
                    RowsPerPage += 1
                End If
            Loop

            ' No row printed on page 1 means no footer and no further pages.
            If RowsPerPage = 0 Then Exit Sub
            DrawFooter(e, RowsPerPage)

            ' The last row has been printed, so the run ends with this page.
            e.HasMorePages = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Prints "page von total" centred under the bottom margin. The total assumes each page holds
    ''' as many rows as page 1.
    ''' </summary>
    Private Shared Sub DrawFooter(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal RowsPerPage As Int32)
        Dim Anzahl As Integer
        ' Anzahl is the number of rows to print: all grid rows without the new-row placeholder, or
        ' only the selected rows.
        If PrintAllRows Then
            If dgv.Rows(dgv.Rows.Count - 1).IsNewRow Then
                Anzahl = dgv.Rows.Count - 1
            Else
                Anzahl = dgv.Rows.Count
            End If
        Else
            Anzahl = dgv.SelectedRows.Count
        End If
        ' For example, 45 rows with 20 on page 1 give a total of 3, so page 2 reads "2 von 3".
        Dim PageCount As String = PageNo.ToString + " von " + Math.Ceiling(Anzahl / RowsPerPage).ToString()
        ' Centred horizontally within the margins, 31 units below the bottom margin.
        e.Graphics.DrawString(PageCount, dgv.Font,
        System.Drawing.Brushes.Black, e.MarginBounds.Left + (e.MarginBounds.Width - e.Graphics.MeasureString(PageCount, dgv.Font, e.MarginBounds.Width).Width) / 2,
        e.MarginBounds.Top + e.MarginBounds.Height + 31)
    End Sub

    ''' <summary>
    ''' Measures text in a font built from name and size on a 1 by 1 bitmap's Graphics, so the
    ''' result does not follow the printer page's units or scale. Font, bitmap and Graphics are
    ''' disposed before returning.
    ''' </summary>
    Private Shared Function MeasureString(ByVal Text As String, ByVal FontName As String, ByVal FontSize As Single) As SizeF
        Dim f As New Font(FontName, FontSize)
        Dim bmp As New Bitmap(1, 1)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim Result As SizeF = g.MeasureString(Text, f)
        g.Dispose()
        bmp.Dispose()
        f.Dispose()
        Return Result
    End Function
End Class
