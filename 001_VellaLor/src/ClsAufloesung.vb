''' <summary>
''' Scales a form's controls in proportion to how far its client area has moved away from a recorded
''' size. AddHashTable must run first. It stores the form's client size and, keyed by Name, the
''' location and size of each control it reaches. Anpassen later reads those rectangles back and
''' scales them by the ratio of current to recorded client size. Both methods walk the same fixed
''' nesting patterns (GroupBoxes, Panels, TabControls, and GroupBoxes, PictureBoxes or TabControls
''' on tab pages), so a control nested deeper keeps its bounds. Each call starts from the recorded
''' rectangles rather than current bounds, so repeated resizes never accumulate rounding.
''' </summary>
Public Class ClsAufloesung
    ''' <summary>
    ''' Client size at the time AddHashTable ran, used for both the width and the height ratio in
    ''' Anpassen. It stays 0x0 until AddHashTable is called. Then FaktorX is zero, the first
    ''' division gives a non-finite value, and its conversion to Integer throws, which the outer
    ''' Catch swallows, so the form is left unchanged.
    ''' </summary>
    Dim meClientSize As New Size
    ''' <summary>
    ''' The design bounds of each recorded control, by Name.
    ''' </summary>
    Private htControls As New Hashtable

    ''' <summary>
    ''' Each reached control gets its recorded rectangle scaled. The Double results are assigned to
    ''' Integer properties, which rounds to the nearest whole number (halves to even). A container
    ''' gets its own bounds before its children are handled, and it is refreshed after them.
    ''' </summary>
    Public Sub Anpassen(ByVal frm As Form)
        ' Any exception ends the whole pass silently. Controls handled so far keep their new
        ' bounds and the rest keep their old ones.
        Try
            Dim ctrl, wrkCtrl, tmpCtrl, ctrlGbx2, ctrlPnl2, ctrlPnl As Control, FaktorX, FaktorY As Double
            Dim ctrlGbx As Control, ctrlPnl1 As Panel, r As Rectangle


            ctrlGbx = Nothing
            'Calculate how much the Controls should grow/shrink.
            FaktorX = meClientSize.Width / frm.ClientSize.Width
            FaktorY = meClientSize.Height / frm.ClientSize.Height


            'Set Control location
            For Each ctrl In frm.Controls
                ' A name missing from the table gives Nothing, which converts to an empty
                ' Rectangle, so an unrecorded control is moved to 0,0 with zero size. Controls
                ' sharing a name all receive the one rectangle that was recorded first.
                r = htControls.Item(ctrl.Name)

                ctrl.Left = r.Left / FaktorX
                ctrl.Top = r.Top / FaktorY

                ctrl.Width = r.Width / FaktorX
                ctrl.Height = r.Height / FaktorY

                ' Scales a GroupBox's children and, for GroupBoxes among them, their children: the
                ' same two levels AddHashTable records.
                If TypeOf ctrl Is GroupBox Then
                    For Each ctrlGbx In ctrl.Controls
                        r = htControls.Item(ctrlGbx.Name)

                        ctrlGbx.Left = r.Left / FaktorX
                        ctrlGbx.Top = r.Top / FaktorY

                        ctrlGbx.Width = r.Width / FaktorX
                        ctrlGbx.Height = r.Height / FaktorY

                        If TypeOf ctrlGbx Is GroupBox Then

                            For Each tmpCtrl In ctrlGbx.Controls

                                r = htControls.Item(tmpCtrl.Name)

                                tmpCtrl.Left = r.Left / FaktorX
                                tmpCtrl.Top = r.Top / FaktorY

                                tmpCtrl.Width = r.Width / FaktorX
                                tmpCtrl.Height = r.Height / FaktorY
                                tmpCtrl.Refresh()
                            Next
                        End If
                        ctrlGbx.Refresh()
                    Next
                End If

                'Resize subcontrols for Panels
                If TypeOf ctrl Is Panel Then

                    ' Scales a Panel's children. For an inner Panel it also scales that Panel's
                    ' children and every child of those, matching AddHashTable's Panel branch
                    ' level for level.
                    For Each wrkCtrl In ctrl.Controls
                        r = htControls.Item(wrkCtrl.Name)

                        wrkCtrl.Left = r.Left / FaktorX
                        wrkCtrl.Top = r.Top / FaktorY

                        wrkCtrl.Width = r.Width / FaktorX
                        wrkCtrl.Height = r.Height / FaktorY

                        If TypeOf wrkCtrl Is Panel Then
                            For Each ctrlGbx2 In wrkCtrl.Controls
                                r = htControls.Item(ctrlGbx2.Name)

                                ctrlGbx2.Left = r.Left / FaktorX
                                ctrlGbx2.Top = r.Top / FaktorY

                                ctrlGbx2.Width = r.Width / FaktorX
                                ctrlGbx2.Height = r.Height / FaktorY
                                ctrlGbx2.Refresh()

                                For Each ctrlPnl In ctrlGbx2.Controls
                                    r = htControls.Item(ctrlPnl.Name)

                                    ctrlPnl.Left = r.Left / FaktorX
                                    ctrlPnl.Top = r.Top / FaktorY

                                    ctrlPnl.Width = r.Width / FaktorX
                                    ctrlPnl.Height = r.Height / FaktorY
                                    ctrlPnl.Refresh()

                                Next
                            Next

                        End If
                        wrkCtrl.Refresh()
                    Next
                End If

                'Resize subcontrols for TabControls
                If TypeOf ctrl Is TabControl Then
                    ' The items here are the tab pages. Their bounds are never set, which leaves
                    ' page layout to the TabControl; only the controls placed on each page are
                    ' scaled.
                    For Each wrkCtrl In ctrl.Controls

                        For Each tmpCtrl In wrkCtrl.Controls
                            r = htControls.Item(tmpCtrl.Name)

                            tmpCtrl.Left = r.Left / FaktorX
                            tmpCtrl.Top = r.Top / FaktorY

                            tmpCtrl.Width = r.Width / FaktorX
                            tmpCtrl.Height = r.Height / FaktorY
                            tmpCtrl.Refresh()

                            ' A GroupBox on a tab page gets two more levels scaled, mirroring what
                            ' AddHashTable records for it.
                            If TypeOf tmpCtrl Is GroupBox Then

                                For Each ctrlGbx2 In tmpCtrl.Controls
                                    r = htControls.Item(ctrlGbx2.Name)

                                    ctrlGbx2.Left = r.Left / FaktorX
                                    ctrlGbx2.Top = r.Top / FaktorY

                                    ctrlGbx2.Width = r.Width / FaktorX
                                    ctrlGbx2.Height = r.Height / FaktorY
                                    ctrlGbx2.Refresh()
                                    If TypeOf ctrlGbx2 Is GroupBox Then

                                        For Each ctrlGbx In ctrlGbx2.Controls
                                            r = htControls.Item(ctrlGbx.Name)

                                            ctrlGbx.Left = r.Left / FaktorX
                                            ctrlGbx.Top = r.Top / FaktorY

                                            ctrlGbx.Width = r.Width / FaktorX
                                            ctrlGbx.Height = r.Height / FaktorY
                                            ctrlGbx.Refresh()


                                        Next

                                    End If

                                Next

                            End If
                            ' A PictureBox on a tab page is treated like a GroupBox: its children
                            ' are scaled, and so are the children of any GroupBox among them.
                            If TypeOf tmpCtrl Is PictureBox Then

                                For Each ctrlGbx2 In tmpCtrl.Controls
                                    r = htControls.Item(ctrlGbx2.Name)

                                    ctrlGbx2.Left = r.Left / FaktorX
                                    ctrlGbx2.Top = r.Top / FaktorY

                                    ctrlGbx2.Width = r.Width / FaktorX
                                    ctrlGbx2.Height = r.Height / FaktorY
                                    ctrlGbx2.Refresh()
                                    If TypeOf ctrlGbx2 Is GroupBox Then

                                        For Each ctrlGbx In ctrlGbx2.Controls
                                            r = htControls.Item(ctrlGbx.Name)

                                            ctrlGbx.Left = r.Left / FaktorX
                                            ctrlGbx.Top = r.Top / FaktorY

                                            ctrlGbx.Width = r.Width / FaktorX
                                            ctrlGbx.Height = r.Height / FaktorY
                                            ctrlGbx.Refresh()


                                        Next

                                    End If

                                Next

                            End If
                            ' Handles a TabControl placed on a tab page. Its pages and the
                            ' controls on them are scaled one more level down.
                            If TypeOf tmpCtrl Is TabControl Then

                                For Each ctrlGbx2 In tmpCtrl.Controls
                                    r = htControls.Item(ctrlGbx2.Name)

                                    ctrlGbx2.Left = r.Left / FaktorX
                                    ctrlGbx2.Top = r.Top / FaktorY

                                    ctrlGbx2.Width = r.Width / FaktorX
                                    ctrlGbx2.Height = r.Height / FaktorY
                                    ctrlGbx2.Refresh()
                                    If TypeOf ctrlGbx2 Is TabPage Then

                                        For Each ctrlGbx In ctrlGbx2.Controls
                                            r = htControls.Item(ctrlGbx.Name)

                                            ctrlGbx.Left = r.Left / FaktorX
                                            ctrlGbx.Top = r.Top / FaktorY

                                            ctrlGbx.Width = r.Width / FaktorX
                                            ctrlGbx.Height = r.Height / FaktorY
                                            ctrlGbx.Refresh()


                                        Next

                                    End If

                                Next

                            End If
                            ' Applies the same recorded rectangle to a DataGridView on a tab page
                            ' and refreshes it again.
                            If TypeOf tmpCtrl Is DataGridView Then

                                r = htControls.Item(tmpCtrl.Name)

                                tmpCtrl.Left = r.Left / FaktorX
                                tmpCtrl.Top = r.Top / FaktorY

                                tmpCtrl.Width = r.Width / FaktorX
                                tmpCtrl.Height = r.Height / FaktorY

                                tmpCtrl.Refresh()
                            End If

                        Next
                        ' The page is refreshed only after every control on it has new bounds.
                        wrkCtrl.Refresh()
                    Next
                End If
                ' Each top-level control is refreshed last, after all of its nested levels have
                ' been rescaled.
                ctrl.Refresh()
            Next
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Iterates through every control on the given form and stores their locations inside a new Hashtable.
    ''' Also saves the original client size of the form.
    ''' </summary>
    ''' <param name="frm">WinForm that will be saved inside the hash table.</param>
    ''' <remarks>
    ''' This procedure runs never again when the form gets shrunk or enlarged.
    ''' </remarks>
    Public Sub AddHashTable(ByVal frm As Form)
        ' The table is replaced before anything else, so a second call discards all earlier
        ' rectangles even if the walk later fails.
        htControls = New Hashtable
        Try
            ' meClientSize is taken before any control is recorded, so the stored size and the
            ' rectangles describe the same moment.
            Dim ctrl As Control, wrkCtrl As Control, ctrlPnl As Control, ctrlTbc As Control, ctrlGbx As Control, ctrlGbx2 As Control, ctrlPnl2 As Control, ctrlPnl3 As Control, ctrlPnl4 As Control
            'Save the actual clientsize inside the private field
            'This will be used as width factor when the form gets resized


            meClientSize = frm.ClientSize

            'Save the original position of every control on the given WinForm
            For Each ctrl In frm.Controls
                ' Hashtable.Add throws when the key is already present, and the empty Catch skips
                ' it. With duplicate names, the first control in walk order keeps its rectangle.
                ' Each Add has its own Try, so one duplicate does not stop the walk.
                Try
                    ' Location and Size are relative to the parent's client area, so each
                    ' rectangle is in its parent's coordinates, which is exactly what Anpassen
                    ' writes back.
                    htControls.Add(ctrl.Name, New Rectangle(ctrl.Location, ctrl.Size))
                Catch ex As Exception

                End Try
                'Add the subcontrols for GroupBoxes
                If TypeOf ctrl Is GroupBox Then

                    ' Records a GroupBox's children, plus one more level for any GroupBox among
                    ' them.
                    For Each ctrlGbx In ctrl.Controls
                        Try
                            htControls.Add(ctrlGbx.Name, New Rectangle(ctrlGbx.Location, ctrlGbx.Size))
                        Catch ex As Exception

                        End Try

                        If TypeOf ctrlGbx Is GroupBox Then

                            For Each ctrlGbx2 In ctrlGbx.Controls
                                Try
                                    htControls.Add(ctrlGbx2.Name, New Rectangle(ctrlGbx2.Location, ctrlGbx2.Size))
                                Catch ex As Exception

                                End Try
                            Next

                        End If
                    Next

                End If
                'Add the subcontrols for Panels
                If TypeOf ctrl Is Panel Then


                    For Each ctrlPnl In ctrl.Controls
                        Try
                            htControls.Add(ctrlPnl.Name, New Rectangle(ctrlPnl.Location, ctrlPnl.Size))
                        Catch ex As Exception

                        End Try
                        ' For a Panel inside a Panel, its children and all of their children are
                        ' recorded, whatever their type.
                        If TypeOf ctrlPnl Is Panel Then

                            For Each ctrlPnl2 In ctrlPnl.Controls
                                Try
                                    htControls.Add(ctrlPnl2.Name, New Rectangle(ctrlPnl2.Location, ctrlPnl2.Size))
                                Catch ex As Exception

                                End Try
                                For Each wrkCtrl In ctrlPnl2.Controls
                                    Try
                                        htControls.Add(wrkCtrl.Name, New Rectangle(wrkCtrl.Location, wrkCtrl.Size))
                                    Catch ex As Exception

                                    End Try
                                Next
                            Next

                        End If

                    Next

                End If
                'Add the subcontrols for TabControls
                If TypeOf ctrl Is TabControl Then

                    ' The items here are tab pages. Their rectangles are stored, but Anpassen
                    ' never applies them.
                    For Each ctrlTbc In ctrl.Controls
                        Try
                            htControls.Add(ctrlTbc.Name, New Rectangle(ctrlTbc.Location, ctrlTbc.Size))
                        Catch ex As Exception

                        End Try
                        ' Records every control on a page, then goes deeper only for GroupBox,
                        ' PictureBox and TabControl controls.
                        For Each wrkCtrl In ctrlTbc.Controls
                            Try
                                htControls.Add(wrkCtrl.Name, New Rectangle(wrkCtrl.Location, wrkCtrl.Size))
                            Catch ex As Exception

                            End Try
                            If TypeOf wrkCtrl Is GroupBox Then
                                For Each ctrlGbx In wrkCtrl.Controls
                                    Try
                                        htControls.Add(ctrlGbx.Name, New Rectangle(ctrlGbx.Location, ctrlGbx.Size))
                                    Catch ex As Exception

                                    End Try
                                    If TypeOf ctrlGbx Is GroupBox Then
                                        For Each ctrlGbx2 In ctrlGbx.Controls

                                            Try
                                                htControls.Add(ctrlGbx2.Name, New Rectangle(ctrlGbx2.Location, ctrlGbx2.Size))
                                            Catch ex As Exception

                                            End Try
                                        Next
                                    End If
                                Next
                            End If

                            ' A PictureBox on a page is followed two levels down, like a GroupBox.
                            If TypeOf wrkCtrl Is PictureBox Then
                                For Each ctrlGbx In wrkCtrl.Controls
                                    Try
                                        htControls.Add(ctrlGbx.Name, New Rectangle(ctrlGbx.Location, ctrlGbx.Size))
                                    Catch ex As Exception

                                    End Try
                                    If TypeOf ctrlGbx Is GroupBox Then
                                        For Each ctrlGbx2 In ctrlGbx.Controls
                                            Try
                                                htControls.Add(ctrlGbx2.Name, New Rectangle(ctrlGbx2.Location, ctrlGbx2.Size))
                                            Catch ex As Exception

                                            End Try

                                        Next
                                    End If
                                Next
                            End If

                            ' A TabControl on a page has its pages and the controls on those pages
                            ' recorded.
                            If TypeOf wrkCtrl Is TabControl Then
                                For Each ctrlGbx In wrkCtrl.Controls
                                    Try
                                        htControls.Add(ctrlGbx.Name, New Rectangle(ctrlGbx.Location, ctrlGbx.Size))
                                    Catch ex As Exception

                                    End Try
                                    For Each ctrlGbx2 In ctrlGbx.Controls
                                        Try
                                            htControls.Add(ctrlGbx2.Name, New Rectangle(ctrlGbx2.Location, ctrlGbx2.Size))
                                        Catch ex As Exception

                                        End Try

                                    Next
                                Next
                            End If


                        Next
                        ' This Add uses the key stored for the same control at the top of this
                        ' loop, so the Catch discards it and the first rectangle stays.
                        If TypeOf ctrlTbc Is TabControl Then

                            Try
                                htControls.Add(ctrlTbc.Name, New Rectangle(ctrlTbc.Location, ctrlTbc.Size))
                            Catch ex As Exception

                            End Try
                            ' Records the pages of ctrlTbc and every control on each page.
                            For Each ctrlPnl4 In ctrlTbc.Controls

                                Try
                                    htControls.Add(ctrlPnl4.Name, New Rectangle(ctrlPnl4.Location, ctrlPnl4.Size))
                                Catch ex As Exception

                                End Try
                                For Each wrkCtrl In ctrlPnl4.Controls

                                    Try
                                        htControls.Add(wrkCtrl.Name, New Rectangle(wrkCtrl.Location, wrkCtrl.Size))
                                    Catch ex As Exception

                                    End Try

                                Next


                            Next

                        End If
                    Next
                End If

            Next
        Catch ex As Exception

        End Try

    End Sub


End Class
