''' <summary>
''' Scales a form's controls in proportion to the form's client area. addHashTable must run first,
''' while the form is at the size the layout was designed for: it stores the form's client size and
''' each control's location and size, keyed by control Name, walking into GroupBox, Panel,
''' TabControl and PictureBox containers to fixed depths. Anpassen then compares the current client
''' size with the stored one to get a separate ratio for width and height. It sets each control's
''' bounds from its stored rectangle, so every pass starts from the recorded bounds and rounding
''' never builds up. Both methods share the two fields below, and Anpassen can place only controls
''' whose Names addHashTable recorded.
''' </summary>
Public Class clsAufloesung

    ''' <summary>
    ''' Client size of the form when addHashTable last ran, the reference Anpassen measures the
    ''' current size against; it is 0 by 0 until addHashTable has run.
    ''' </summary>
    Private meClientSize As New Drawing.Size
    ''' <summary>
    ''' The design bounds of each recorded control, by Name.
    ''' </summary>
    Private htControls As New Hashtable

    '##############################################################################################
    '##############################################################################################
    Public Sub Anpassen(ByVal frm As Form)
        '=========================================================================================================================
        'Declare these as Public if you are going to use them elsewhere 
        '=========================================================================================================================
        Dim ctrl As Control
        ' The numbered variables are loop variables reused at different depths: ctrl3, for
        ' example, is a Panel child in one branch and a control on a tab page in another, so each
        ' loop reassigns them and none carries a value from one branch to the next.
        Dim ctrl2 As Control
        Dim ctrl3 As Control
        Dim ctrl4 As Control
        Dim ctrl5 As Control
        Dim tabctrl As Control
        '=========================================================================================================================
        'There will be some errors with some controls that do not contain the .children  method
        'This will allow the For...each loop to continue if it encounters a control without a .children method
        '=========================================================================================================================
        Try
            ' One Try covers the whole pass: the first exception ends it, leaving the controls
            ' already visited at their new bounds and all later ones as they were.
            ctrl2 = Nothing
            '=========================================================================================================================
            'Calculate the change based on the new size divided by the original size.
            '=========================================================================================================================
            Dim formCW As Double = meClientSize.Width / frm.ClientSize.Width
            ' Width and height use separate ratios, so a change in the form's aspect ratio
            ' stretches controls rather than keeping their proportions; with a recorded height
            ' above zero and a current height of zero, this ratio becomes infinite and every
            ' scaled Top and Height becomes 0 until a later call at a real size.
            Dim formCH As Double = meClientSize.Height / frm.ClientSize.Height

            '=========================================================================================================================
            'Look for the controls that are on the Form it self, if there are other containers they should be handled recursively
            '=========================================================================================================================
            Dim r As System.Drawing.Rectangle
            ' Only the form's direct children are scaled by this loop itself; deeper controls are
            ' reached by the fixed-depth loops for GroupBox, Panel and TabControl, and children of
            ' any other top-level container keep their bounds.
            For Each ctrl In frm.Controls

                ' Lookup is by Name, so each control reached here must have been recorded under
                ' its Name by addHashTable; a Name not in the table gives Nothing, which becomes
                ' an all-zero Rectangle, and controls sharing a Name all get the bounds stored for
                ' that Name.
                r = htControls(ctrl.Name)

                ' Each division gives a Double that is rounded to an Integer when assigned, so a
                ' bound can be off by a pixel, but always relative to the stored value, never to
                ' the previous pass.
                ctrl.Left = r.Left / formCW
                ctrl.Top = r.Top / formCH
                ctrl.Width = r.Width / formCW
                ctrl.Height = r.Height / formCH

                '=========================================================================================================================
                'If the control has other containers you can scan them here.
                '=========================================================================================================================

                'GroupBox
                If TypeOf ctrl Is GroupBox Then
                    ' Children of a top-level GroupBox, and of a GroupBox directly inside it, are
                    ' scaled; controls nested any deeper keep their bounds.
                    For Each ctrl2 In ctrl.Controls
                        r = htControls(ctrl2.Name)
                        ' Locations are relative to the parent, which was already scaled by the
                        ' same ratios, so the child keeps its proportional place inside it.
                        ctrl2.Left = r.Left / formCW
                        ctrl2.Top = r.Top / formCH
                        ctrl2.Width = r.Width / formCW
                        ctrl2.Height = r.Height / formCH
                        '----------- Anzeigewerte -------------------------
                        If TypeOf ctrl2 Is GroupBox Then
                            For Each ctrl3 In ctrl2.Controls
                                r = htControls(ctrl3.Name)
                                ctrl3.Left = r.Left / formCW
                                ctrl3.Top = r.Top / formCH
                                ctrl3.Width = r.Width / formCW
                                ctrl3.Height = r.Height / formCH
                                ' Inner controls are repainted right after their new bounds are
                                ' set, before their container is refreshed.
                                ctrl3.Refresh()
                            Next
                        End If
                        '------------------------------------------------
                        ctrl2.Refresh()
                    Next
                End If

                'NEW the controls in Panel
                If TypeOf ctrl Is Panel Then
                    ' Panels are walked one level deeper than GroupBoxes: inside a nested Panel,
                    ' each child and then every child of that child are scaled, whatever their
                    ' type, matching the depth addHashTable records for Panels.
                    For Each ctrl3 In ctrl.Controls
                        r = htControls(ctrl3.Name)
                        ctrl3.Left = r.Left / formCW
                        ctrl3.Top = r.Top / formCH
                        ctrl3.Width = r.Width / formCW
                        ctrl3.Height = r.Height / formCH

                        '----------- Anzeigewerte -------------------------
                        If TypeOf ctrl3 Is Panel Then
                            For Each ctrl4 In ctrl3.Controls
                                r = htControls(ctrl4.Name)
                                ctrl4.Left = r.Left / formCW
                                ctrl4.Top = r.Top / formCH
                                ctrl4.Width = r.Width / formCW
                                ctrl4.Height = r.Height / formCH
                                ctrl4.Refresh()
                                For Each ctrl5 In ctrl4.Controls
                                    r = htControls(ctrl5.Name)
                                    ctrl5.Left = r.Left / formCW
                                    ctrl5.Top = r.Top / formCH
                                    ctrl5.Width = r.Width / formCW
                                    ctrl5.Height = r.Height / formCH
                                    ctrl5.Refresh()
                                Next
                            Next
                        End If
                        '------------------------------------------------
                        ctrl3.Refresh()
                    Next
                End If
                '-------------------------------------


                'TabControls

                If TypeOf ctrl Is TabControl Then
                    ' The controls of a TabControl are its TabPages; the pages are only refreshed
                    ' here and are not given stored bounds, and the scaling applies to the
                    ' controls on each page.
                    For Each tabctrl In ctrl.Controls

                        For Each ctrl3 In tabctrl.Controls
                            r = htControls(ctrl3.Name)
                            ctrl3.Left = r.Left / formCW
                            ctrl3.Top = r.Top / formCH
                            ctrl3.Width = r.Width / formCW
                            ctrl3.Height = r.Height / formCH
                            ctrl3.Refresh()


                            ' A GroupBox on a page gets its children scaled, and so does a
                            ' GroupBox inside it, two levels as in the top-level GroupBox case.
                            If TypeOf ctrl3 Is GroupBox Then
                                For Each ctrl4 In ctrl3.Controls
                                    r = htControls(ctrl4.Name)
                                    ctrl4.Left = r.Left / formCW
                                    ctrl4.Top = r.Top / formCH
                                    ctrl4.Width = r.Width / formCW
                                    ctrl4.Height = r.Height / formCH
                                    ctrl4.Refresh()
                                    If TypeOf ctrl4 Is GroupBox Then
                                        For Each ctrl2 In ctrl4.Controls
                                            r = htControls(ctrl2.Name)
                                            ctrl2.Left = r.Left / formCW
                                            ctrl2.Top = r.Top / formCH
                                            ctrl2.Width = r.Width / formCW
                                            ctrl2.Height = r.Height / formCH
                                            ctrl2.Refresh()
                                        Next
                                    End If
                                Next
                            End If

                            '>>
                            If TypeOf ctrl3 Is PictureBox Then
                                ' PictureBox contents are handled like GroupBox contents: the
                                ' children, then the children of any GroupBox among them.
                                For Each ctrl4 In ctrl3.Controls
                                    r = htControls(ctrl4.Name)
                                    ctrl4.Left = r.Left / formCW
                                    ctrl4.Top = r.Top / formCH
                                    ctrl4.Width = r.Width / formCW
                                    ctrl4.Height = r.Height / formCH
                                    ctrl4.Refresh()
                                    If TypeOf ctrl4 Is GroupBox Then
                                        For Each ctrl2 In ctrl4.Controls
                                            r = htControls(ctrl2.Name)
                                            ctrl2.Left = r.Left / formCW
                                            ctrl2.Top = r.Top / formCH
                                            ctrl2.Width = r.Width / formCW
                                            ctrl2.Height = r.Height / formCH
                                            ctrl2.Refresh()
                                        Next
                                    End If
                                Next
                            End If
                            '<<
                            '-------------------------------------------------------------
                            '>>
                            If TypeOf ctrl3 Is TabControl Then
                                ' For a nested TabControl, its pages are scaled, then the controls
                                ' on each of those pages.
                                For Each ctrl4 In ctrl3.Controls
                                    ' Unlike the pages of the outer TabControl, the pages of this
                                    ' nested one are looked up and given scaled bounds.
                                    r = htControls(ctrl4.Name)
                                    ctrl4.Left = r.Left / formCW
                                    ctrl4.Top = r.Top / formCH
                                    ctrl4.Width = r.Width / formCW
                                    ctrl4.Height = r.Height / formCH
                                    ctrl4.Refresh()
                                    If TypeOf ctrl4 Is TabPage Then
                                        For Each ctrl2 In ctrl4.Controls
                                            r = htControls(ctrl2.Name)
                                            ctrl2.Left = r.Left / formCW
                                            ctrl2.Top = r.Top / formCH
                                            ctrl2.Width = r.Width / formCW
                                            ctrl2.Height = r.Height / formCH
                                            ctrl2.Refresh()
                                        Next
                                    End If
                                Next
                            End If
                            '<<
                            '-------------------------------------------------------------
                            '>>
                            If TypeOf ctrl3 Is DataGridView Then
                                r = htControls(ctrl3.Name)
                                ctrl3.Left = r.Left / formCW
                                ctrl3.Top = r.Top / formCH
                                ctrl3.Width = r.Width / formCW
                                ctrl3.Height = r.Height / formCH
                                ctrl3.Refresh()
                            End If
                            '<<
                        Next

                        ' The page is refreshed only after all its controls have moved, so it
                        ' repaints once with the final layout.
                        tabctrl.Refresh()
                    Next
                End If

                ' The top-level control is refreshed last, after everything inside it has been
                ' placed.
                ctrl.Refresh()
            Next

        Catch ex As Exception
            'Show or log your error here if you would like
            Exit Sub
        End Try
    End Sub

    '&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&
    '&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&& 
    Public Sub addHashTable(ByVal frm As Form)
        ' A fresh table on every call means a later call records the bounds as they are then, and
        ' those become the base for Anpassen; calling it after a resize makes the resized layout
        ' the new reference.
        htControls = New Hashtable

        Try
            ' The reference size is read in the same call as the bounds below, so the two describe
            ' the same layout.
            meClientSize = frm.ClientSize
            '=========================================================================================================================
            'Declare these as Public if you are going to loop through them later.
            '=========================================================================================================================
            Dim ctrl As Control
            Dim ctrl2 As Control
            Dim ctrl3 As Control
            Dim ctrl4 As Control
            Dim ctrl5 As Control

            ' The walk here sets which Names Anpassen can find: any control outside these loops is
            ' never recorded.
            For Each ctrl In frm.Controls
                Try
                    ' Hashtable.Add throws on a key already present and the empty Catch skips it,
                    ' so for a repeated Name the first control met in this walk keeps its bounds;
                    ' each Add has its own Try, so one failure does not stop the walk.
                    htControls.Add(ctrl.Name, New Drawing.Rectangle(ctrl.Location, ctrl.Size))

                Catch ex As Exception
                End Try

                'GroupBox
                If TypeOf ctrl Is GroupBox Then
                    ' Same two GroupBox levels that Anpassen scales.
                    For Each ctrl2 In ctrl.Controls
                        Try
                            htControls.Add(ctrl2.Name, New Drawing.Rectangle(ctrl2.Location, ctrl2.Size))

                        Catch ex As Exception
                        End Try
                        If TypeOf ctrl2 Is GroupBox Then
                            For Each ctrl3 In ctrl2.Controls
                                Try
                                    htControls.Add(ctrl3.Name, New Drawing.Rectangle(ctrl3.Location, ctrl3.Size))

                                Catch ex As Exception
                                End Try
                            Next
                        End If
                    Next
                End If

                'Panel
                If TypeOf ctrl Is Panel Then
                    ' Panel children are recorded, and for a nested Panel its children plus every
                    ' child of those, the same levels Anpassen scales.
                    For Each ctrl2 In ctrl.Controls
                        Try
                            htControls.Add(ctrl2.Name, New Drawing.Rectangle(ctrl2.Location, ctrl2.Size))

                        Catch ex As Exception
                        End Try
                        'need to be careull here if nested panels -   
                        If TypeOf ctrl2 Is Panel Then
                            For Each ctrl3 In ctrl2.Controls
                                Try
                                    htControls.Add(ctrl3.Name, New Drawing.Rectangle(ctrl3.Location, ctrl3.Size))

                                Catch ex As Exception
                                End Try
                                '-------------------------------------------
                                For Each ctrl4 In ctrl3.Controls
                                    Try
                                        htControls.Add(ctrl4.Name, New Drawing.Rectangle(ctrl4.Location, ctrl4.Size))

                                    Catch ex As Exception
                                    End Try
                                Next
                            Next
                        End If

                    Next
                End If

                'main TabControl
                If TypeOf ctrl Is TabControl Then
                    ' Tab pages are recorded here as well as the controls on them, though Anpassen
                    ' reads page entries only for a TabControl nested on a page.
                    For Each ctrl2 In ctrl.Controls
                        Try
                            htControls.Add(ctrl2.Name, New Drawing.Rectangle(ctrl2.Location, ctrl2.Size))
                        Catch ex As Exception
                        End Try
                        'In a tab there is just one control, which is groupbox or panel
                        For Each ctrl3 In ctrl2.Controls
                            Try
                                htControls.Add(ctrl3.Name, New Drawing.Rectangle(ctrl3.Location, ctrl3.Size))
                            Catch ex As Exception
                            End Try
                            'GroupBox
                            If TypeOf ctrl3 Is GroupBox Then
                                ' For a GroupBox on a page, its children and the children of any
                                ' GroupBox among them are recorded, the two levels Anpassen walks.
                                For Each ctrl4 In ctrl3.Controls
                                    Try
                                        htControls.Add(ctrl4.Name, New Drawing.Rectangle(ctrl4.Location, ctrl4.Size))

                                    Catch ex As Exception
                                    End Try
                                    '>>
                                    If TypeOf ctrl4 Is GroupBox Then
                                        For Each ctrl5 In ctrl4.Controls
                                            Try
                                                htControls.Add(ctrl5.Name, New Drawing.Rectangle(ctrl5.Location, ctrl5.Size))

                                            Catch ex As Exception
                                                ' Absichtlich leer. Controls können doppelt sein...
                                            End Try
                                        Next
                                    End If
                                    '<<
                                Next
                            End If

                            If TypeOf ctrl3 Is PictureBox Then
                                ' PictureBox contents are recorded to the same two levels as a
                                ' GroupBox on a page.
                                For Each ctrl4 In ctrl3.Controls
                                    Try
                                        htControls.Add(ctrl4.Name, New Drawing.Rectangle(ctrl4.Location, ctrl4.Size))
                                    Catch ex As Exception
                                    End Try
                                    If TypeOf ctrl4 Is GroupBox Then
                                        For Each ctrl5 In ctrl4.Controls
                                            Try
                                                htControls.Add(ctrl5.Name, New Drawing.Rectangle(ctrl5.Location, ctrl5.Size))

                                            Catch ex As Exception
                                            End Try
                                        Next
                                    End If

                                Next
                            End If

                            'new, nested TabControl
                            If TypeOf ctrl3 Is TabControl Then
                                ' A nested TabControl's pages and each page's direct controls are
                                ' recorded; controls deeper inside those are not.
                                For Each ctrl4 In ctrl3.Controls
                                    Try
                                        htControls.Add(ctrl4.Name, New Drawing.Rectangle(ctrl4.Location, ctrl4.Size))
                                    Catch ex As Exception
                                    End Try
                                    'In a tab there is just one control, which is groupbox 
                                    For Each ctrl5 In ctrl4.Controls
                                        Try
                                            htControls.Add(ctrl5.Name, New Drawing.Rectangle(ctrl5.Location, ctrl5.Size))
                                        Catch ex As Exception
                                        End Try
                                    Next
                                Next
                            End If
                        Next
                        'new: TabControl, but no subcontrol (Abstand, Forst)
                        If TypeOf ctrl2 Is TabControl Then
                            ' Adds made here for Names already recorded above are rejected and
                            ' skipped, so this branch only adds Names not yet in the table.
                            Try
                                htControls.Add(ctrl2.Name, New Drawing.Rectangle(ctrl2.Location, ctrl2.Size))
                            Catch ex As Exception
                            End Try
                            'In a tab there is just one control, which is groupbox or panel
                            For Each ctrl3 In ctrl2.Controls
                                Try
                                    htControls.Add(ctrl3.Name, New Drawing.Rectangle(ctrl3.Location, ctrl3.Size))

                                Catch ex As Exception
                                End Try
                                'GroupBox
                                For Each ctrl4 In ctrl3.Controls
                                    Try
                                        htControls.Add(ctrl4.Name, New Drawing.Rectangle(ctrl4.Location, ctrl4.Size))

                                    Catch ex As Exception
                                    End Try
                                Next
                            Next
                        End If

                    Next
                End If


            Next

        Catch ex As Exception
            ' A failure outside the per-control Try blocks ends the walk with whatever has been
            ' recorded so far, while meClientSize has already been updated.
            Exit Sub
        End Try
    End Sub
End Class

''' <summary>
''' Event data carrying one availability flag, set once by the constructor and exposed read-only.
''' </summary>
Public Class InternetCheckerEventArgs
    Inherits EventArgs
    Public ReadOnly Property IsAvailable As Boolean
        Get
            Return _IsAvailable
        End Get
    End Property
    ''' <summary>
    ''' Backing value for IsAvailable; Dim at class level makes it private, and only the constructor
    ''' writes it.
    ''' </summary>
    Dim _IsAvailable As Boolean
    Public Sub New(ByVal isavailable As Boolean)
        _IsAvailable = isavailable
    End Sub
End Class
