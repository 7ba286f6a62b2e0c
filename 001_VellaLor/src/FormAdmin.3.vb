Option Compare Text
Imports FirebirdSql.Data.FirebirdClient
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Text
Imports VellaLor.ModuleDefinitions
Partial Public Class FormAdmin
    Inherits Form

    ''' <summary>
    ''' Teilhandler
    ''' </summary>
    Private Sub Add_handler()

        ' Each numeric-only box gets its own ClsNumInput wrapper with zero decimals. The NumInput
        ' field is reassigned every time, so afterwards it holds only the wrapper for TbxEmail19.
        NumInput = New ClsNumInput(TbxPLZMA) With {.NumDecimales = 0}

        NumInput = New ClsNumInput(TbxTel1) With {.NumDecimales = 0}

        NumInput = New ClsNumInput(TbxTel2) With {.NumDecimales = 0}

        NumInput = New ClsNumInput(TbxTel3) With {.NumDecimales = 0}

        NumInput = New ClsNumInput(TbxTel1MA) With {.NumDecimales = 0}

        NumInput = New ClsNumInput(TbxTel2MA) With {.NumDecimales = 0}

        NumInput = New ClsNumInput(TbxTel3MA) With {.NumDecimales = 0}

        NumInput = New ClsNumInput(tbxKundenPLZ) With {.NumDecimales = 0}

        NumInput = New ClsNumInput(TbxKontaktTel) With {.NumDecimales = 0}

        NumInput = New ClsNumInput(TbxFax) With {.NumDecimales = 0}

        NumInput = New ClsNumInput(TbxEmail19) With {.NumDecimales = 0}

        ' DgvTage shares the form's general enter and leave handlers, which are defined elsewhere
        ' in the class.
        With DgvTage
            AddHandler .MouseEnter, AddressOf Obj_MouseEnter
            AddHandler .MouseLeave, AddressOf Obj_MouseLeave

        End With

        AddHandler LbxObjInfos.MouseMove, AddressOf Lbx_setTooltip

        ' Every text box directly inside Gbx3 and Gbx4 gets Tag_zuweisen on Enter. Text boxes
        ' nested in further containers are not reached, because only the direct Controls
        ' collection is walked.
        For Each ctrl As Control In Gbx3.Controls
            If TypeOf ctrl Is TextBox Then

                AddHandler ctrl.Enter, AddressOf Tag_zuweisen
            End If
        Next

        For Each ctrl As Control In Gbx4.Controls
            If TypeOf ctrl Is TextBox Then

                AddHandler ctrl.Enter, AddressOf Tag_zuweisen
            End If
        Next

    End Sub

    ''' <summary>
    ''' Das Tag der TextBox wird mit dem eingegebenen Text gefüllt.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Tag_zuweisen(sender As Object, e As EventArgs)
        ' The box's trimmed text is copied into Tag when focus arrives, so Tag keeps the value the
        ' box had before the user edits it. The late-bound access on an Object sender needs Option
        ' Strict Off.
        sender.tag = sender.text.ToString.Trim
    End Sub

    Private Sub BtnNutzerAnlegen_Click(sender As Object, e As EventArgs) Handles BtnNutzerAnlegen.Click

        'Legt fest, welche Rechte der neue Nutzer
        'erhalten soll

        Dim intRechtAdministrator As Integer
        ' Each flag stays 0 unless its checklist position is checked below; the flags map in order
        ' to columns R1 to R14.
        Dim intRechtAlarmwächter As Integer
        Dim intRechtWachbuch As Integer
        Dim intRechtSondereinsatz As Integer
        Dim intR5 As Integer
        Dim intR6 As Integer
        Dim intR7 As Integer
        Dim intR8 As Integer
        Dim intR9 As Integer
        Dim intR10 As Integer
        Dim intR11 As Integer
        Dim intR12 As Integer
        Dim intR13 As Integer
        Dim intR14 As Integer

        Dim strPW As String

        ' strNeuerNutzer, strKennwort1 and strKennwort2 are not read from the boxes here. They are
        ' the values the TextChanged handlers cached, already trimmed.
        If strNeuerNutzer = String.Empty Then

            Eintragung_unvollständig(TbxNutzer)
            TbxNutzer.Focus()
            TbxNutzer.Select()
            Exit Sub
        End If

        If strKennwort1 = String.Empty Then

            Eintragung_unvollständig(TbxNutzerKennwort1)
            TbxNutzerKennwort1.Focus()
            TbxNutzerKennwort1.Select()
            Exit Sub
        End If

        If strKennwort2 = String.Empty Then

            Eintragung_unvollständig(TbxNutzerKennwort2)
            TbxNutzerKennwort2.Focus()
            TbxNutzerKennwort2.Select()
            Exit Sub
        End If

        ' Under Option Compare Text the = operator ignores case, but Equals compares exactly.
        ' Passwords that differ only in case are therefore rejected as a mismatch.
        If Not strKennwort1.ToString.Trim.Equals(strKennwort2) Then

            MsgBox("Die Kennwörter stimmen nicht überein")
            Exit Sub
        End If

        If ChLBxNutzerrechte.CheckedItems.Count = 0 Then

            MsgBox("Welche Rechte soll der neue Nutzer erhalten?")
            Exit Sub

        Else

            Dim sbrechte As New StringBuilder

            ' The checked item texts are listed one per line so the confirmation dialog can show
            ' exactly which rights will be granted.
            For Each Eintrag As String In ChLBxNutzerrechte.CheckedItems
                sbrechte.Append(Eintrag & vbNewLine)
            Next
            If MessageBox.Show("Soll der neue Nutzer mit folgenden Rechten" _
            & vbNewLine & vbNewLine & sbrechte.ToString & vbNewLine & vbNewLine _
            & "angelegt werden?", "Neues Nutzerkonto anlegen?", _
            MessageBoxButtons.YesNo) = vbNo Then Exit Sub
            ' The checklist position decides the column: position i sets R(i+1). For example,
            ' checking the third item gives i = 2, which sets intRechtWachbuch and stores 1 in R3.
            ' Positions above 13 match no Case and are ignored.
            For i As Integer = 0 To ChLBxNutzerrechte.Items.Count - 1
                If ChLBxNutzerrechte.GetItemCheckState(i) = CheckState.Checked Then
                    Select Case i
                        Case 0
                            intRechtAdministrator = 1

                        Case 1
                            intRechtAlarmwächter = 1

                        Case 2
                            intRechtWachbuch = 1

                        Case 3
                            intRechtSondereinsatz = 1

                        Case 4
                            intR5 = 1

                        Case 5
                            intR6 = 1

                        Case 6
                            intR7 = 1

                        Case 7
                            intR8 = 1

                        Case 8
                            intR9 = 1

                        Case 9
                            intR10 = 1

                        Case 10
                            intR11 = 1

                        Case 11
                            intR12 = 1

                        Case 12
                            intR13 = 1

                        Case 13
                            intR14 = 1

                    End Select
                End If

            Next

            ' Only the output of Encrypt is stored in PW; the plain password never goes into the
            ' statement.
            strPW = Encrypt(strKennwort1)

            ' The new row starts active (ACCOUNT_ACTIV = 1). ACCOUNT_SET and LAST_CHANGE both
            ' receive the current time as text in dd.MM.yyyy HH:mm format. The user name, password
            ' and processing user go in as parameters, while the right flags are concatenated as
            ' plain 0 or 1 digits.
            sql = "INSERT INTO USER_RIGHTS " _
            & "(NEW_USER,PW,R1,R2,R3,R4,R5,R6,R7,R8,R9,R10,R11,R12,R13,R14," _
            & "ACCOUNT_ACTIV,ACCOUNT_SET,LAST_CHANGE,PROCESSED_BY) " _
            & "VALUES (@NEW_USER,@PW," _
            & intRechtAdministrator & "," _
            & intRechtAlarmwächter & "," _
            & intRechtWachbuch & "," _
            & intRechtSondereinsatz & "," _
            & intR5 & "," _
            & intR6 & "," _
            & intR7 & "," _
            & intR8 & "," _
            & intR9 & "," _
            & intR10 & "," _
            & intR11 & "," _
            & intR12 & "," _
            & intR13 & "," _
            & intR14 & "," _
            & "1,'" _
            & Now.ToString("dd.MM.yyyy HH:mm") & "','" _
            & Now.ToString("dd.MM.yyyy HH:mm") & "'," _
            & "@PROCESSED_BY)"

            Fbcmd = New FbCommand(sql, FbCn)
            Fbcmd.Parameters.AddWithValue("@NEW_USER", strNeuerNutzer)
            Fbcmd.Parameters.AddWithValue("@PW", strPW)
            Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)

            Try
                Fbcmd.ExecuteNonQuery()
                ' The list is rebound so the new account appears, and then the selection is
                ' cleared so no account stays active in the editing panels.
                Nutzerrechte_aktualisieren()
                LbxNutzer.SelectedIndex = -1

            Catch ex As Exception

                MsgBox(ex.Message)
                Exit Sub
            End Try
            MsgBox("Neues Nutzerkonto " _
            & "" _
            & "[" & strNeuerNutzer & "]" _
            & "" _
            & " wurde angelegt")

            ' Every text box in the new-user group is emptied. Setting Text raises TextChanged, so
            ' where these are TbxNutzer or the password boxes, their handlers reset the cached
            ' strings and hide the create button.
            For Each ctrl_Input As Control In GbxNeuerNutzer.Controls
                If TypeOf ctrl_Input Is TextBox Then

                    ctrl_Input.Text = ""

                End If

            Next

        End If

    End Sub

    Private Sub Eintragung_unvollständig(sender As Object)

        MsgBox("Die Eintragung ist unvollständig")
        ' Focus is moved to whatever control is passed in, using late binding. The callers repeat
        ' Focus and Select themselves after this call.
        sender.focus()
        sender.select()

    End Sub

    Private Sub BtnKwÄndern_Click(sender As Object, e As EventArgs) Handles BtnKwÄndern.Click

        If TbxNeuesKw1.Text.Length = 0 Then

            Eintragung_unvollständig(TbxNeuesKw1)
            TbxNeuesKw1.Focus()
            TbxNeuesKw1.Select()

            Exit Sub

        End If

        If TbxNeuesKw2.Text.Length = 0 Then

            Eintragung_unvollständig(TbxNeuesKw2)
            TbxNeuesKw2.Focus()
            TbxNeuesKw2.Select()

            Exit Sub

        End If

        ' Both new entries are compared trimmed and case-sensitively.
        If Not TbxNeuesKw1.Text.Trim.Equals(TbxNeuesKw2.Text.Trim) Then

            MsgBox("Die Kennwörter stimmen nicht überein")

            Exit Sub

        End If

        ' If the new password equals the one currently shown as the old password, nothing is saved
        ' and no message appears.
        If TbxAltesKw.Text.Trim.Equals(TbxNeuesKw1.Text.Trim) Then

            Exit Sub

        End If

        Dim pw_changed As String = Encrypt(TbxNeuesKw1.Text.Trim)

        sql = "UPDATE USER_RIGHTS SET " _
        & "PW = @PW," _
        & "LAST_CHANGE = '" & Now.ToString("dd.MM.yyyy HH:mm") & "', " _
        & "PROCESSED_BY = @PROCESSED_BY " _
        & "WHERE NEW_USER = @NEW_USER"

        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@PW", pw_changed)
        Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)
        ' The row to update is found by the name shown in LbxNutzer, so a user must be selected
        ' before a password change.
        Fbcmd.Parameters.AddWithValue("@NEW_USER", LbxNutzer.Text.Trim)

        Try
            Fbcmd.ExecuteNonQuery()
            Nutzerrechte_aktualisieren()
            TbxAltesKw.Text = ""
            TbxNeuesKw1.Text = ""
            TbxNeuesKw2.Text = ""

            MsgBox("Die Speicherung ist durchgeführt")

        Catch ex As Exception

            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click

        MsgBox("Hier kann eine Information hinterlegt werden, die" _
        & " es ermöglicht, sich das Administratorpasswort per Email " _
        & "zusenden zu lassen.")

    End Sub

    Private Sub BtnKwSpeichern_Click(sender As Object, e As EventArgs) Handles BtnKwSpeichern.Click

        ' Or evaluates all three lengths, so an empty field in any one of question, answer or
        ' address blocks saving.
        If CbxKw.Text.Length = 0 Or TbxKw.Text.Length = 0 _
        Or TbxMail.Text.Length = 0 Then

            MsgBox("Angaben vervollständigen!")
            Exit Sub

        End If

        sql = "INSERT INTO PW_FORGOTTEN " _
        & "(QUESTION,ANSWER,MAIL_ADDRESS,PROCESSED_BY,PROCESSED_AT) " _
        & "VALUES (@QUESTION,@ANSWER,@MAIL_ADDRESS,@PROCESSED_BY,'" _
        & Now.ToString("dd.MM.yyyy HH:mm") & "')"

        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@QUESTION", CbxKw.Text.Trim)
        Fbcmd.Parameters.AddWithValue("@ANSWER", TbxKw.Text.Trim)
        Fbcmd.Parameters.AddWithValue("@MAIL_ADDRESS", TbxMail.Text.Trim)
        Fbcmd.Parameters.AddWithValue("@PROCESSED_BY", strAngemeldeterNutzer)

        Try
            Fbcmd.ExecuteNonQuery()
            CbxKw.SelectedIndex = -1
            TbxKw.Text = ""
            TbxMail.Text = ""

            MsgBox("Die Speicherung ist durchgeführt")

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

    End Sub

    Private Sub BtnNutzerLöschen_Click(sender As Object, e As EventArgs) Handles BtnNutzerLöschen.Click

        Dim intNutzerID As Integer

        If LbxNutzer.SelectedIndex = -1 Then

            MsgBox("Es ist kein Konto ausgewählt")
            Exit Sub
        End If

        ' The built-in account is recognised only by its exact name, because Equals ignores Option
        ' Compare Text.
        If LbxNutzer.Text.Trim.Equals("Administrator") Then

            MsgBox("Das Administratorkonto kann nicht gelöscht werden")
            Exit Sub
        End If

        If MessageBox.Show("Soll das ausgewählte Konto " _
        & "[" & Me.LbxNutzer.Text.Trim & "] " _
        & "wirklich gelöscht werden?", "Sicherheitsabfrage", MessageBoxButtons.YesNo, _
        MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = vbNo Then Exit Sub

        ' Only an active account's ID is looked up. When no row matches, ExecuteScalar returns
        ' Nothing, which becomes 0 in the Integer. A query error ends the method without any
        ' message.
        sql = "SELECT ID FROM USER_RIGHTS WHERE " _
        & "(NEW_USER = @NEW_USER) AND " _
        & "(ACCOUNT_ACTIV = 1)"

        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@NEW_USER", LbxNutzer.Text.Trim)

        Try
            intNutzerID = Fbcmd.ExecuteScalar

        Catch ex As Exception

            Exit Sub
        End Try
        ' The account is not deleted. It is deactivated by setting ACCOUNT_ACTIV to 0, so the row
        ' and its history stay in USER_RIGHTS.
        sql = "UPDATE USER_RIGHTS SET " _
        & "ACCOUNT_ACTIV = 0 " _
        & "WHERE " _
        & "ID = " & intNutzerID & ""

        Fbcmd = New FbCommand(sql, FbCn)

        Try
            Fbcmd.ExecuteNonQuery()
            Nutzerrechte_aktualisieren()
        Catch ex As Exception

            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Reloads tblNutzerRechte, rebinds LbxNutzer to it with NEW_USER as the visible text, clears
    ''' the selection, and then decides whether the default-password warning is shown.
    ''' </summary>
    Private Sub Nutzerrechte_aktualisieren()

        TblNutzerrechte_laden()
        Dim bs As New BindingSource
        bs.DataSource = tblNutzerRechte
        LbxNutzer.DataSource = bs
        LbxNutzer.DisplayMember = "NEW_USER"

        LbxNutzer.SelectedIndex = -1
        BtnNutzerAktualisieren.Enabled = False

        ' LIKE without wildcards matches the name literally, so only the row named Administrator
        ' is read.
        sql = "SELECT PW FROM USER_RIGHTS " _
        & "WHERE NEW_USER LIKE 'Administrator'"

        Dim admin_kw As String = ""

        Fbcmd = New FbCommand(sql, FbCn)

        Try
            admin_kw = Fbcmd.ExecuteScalar

        Catch ex As Exception

        End Try

        ' With no Administrator row, ExecuteScalar returns Nothing and the warning is simply
        ' hidden.
        If admin_kw Is Nothing Then

            LblWarnung.Hide()

            Exit Sub
        End If

        admin_kw = Decrypt(admin_kw)

        Try
            ' The warning appears only when the decrypted administrator password is exactly the
            ' account name itself. Any failure while decrypting or comparing leaves the label as
            ' it was.
            If admin_kw.ToString.Trim.Equals("Administrator") Then

                LblWarnung.Text = "Das Kennwort des Administratorkontos sollte geändert werden !"

                LblWarnung.Show()

            Else

                LblWarnung.Hide()

            End If

        Catch ex As Exception

        End Try

    End Sub
    Private Sub LbxNutzer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LbxNutzer.SelectedIndexChanged

        ' frmgeladen blocks this handler while the form is still loading, when binding the list
        ' already raises selection changes.
        If frmgeladen = False Then

            Exit Sub

        End If

        TbxNeuesKw2.Text = ""
        TbxNeuesKw1.Text = ""
        TbxNutzerKennwort1.Text = ""
        TbxNutzerKennwort2.Text = ""
        TbxNutzer.Text = ""

        GbxRechte.Hide()
        GbxKennwortÄnderung.Hide()

        ' Comparing the Integer count with Nothing is a test for zero.
        If LbxNutzer.SelectedItems.Count = Nothing Then

            BtnNutzerAktualisieren.Hide()
            TbxAltesKw.Text = ""
            TbxNeuesKw1.Text = ""
            TbxNeuesKw2.Text = ""
            BtnNutzerLöschen.Hide()
            sbAlteListeCheckedItems = Nothing

        Else
            'Hier wird die alte Rechteliste gespeichert
            sbAlteListeCheckedItems = New StringBuilder

            For Each Eintrag As String In ChLBxNutzerrechte.CheckedItems
                sbAlteListeCheckedItems.Append(Eintrag & vbNewLine)
            Next

        End If

        If LbxNutzer.SelectedIndex = -1 Then

            Nutzerauswahl_reset()
            BtnNutzerAktualisieren.Enabled = False
        Else
            GbxRechte.Show()
            GbxKennwortÄnderung.Show()
            BtnNutzerAktualisieren.Enabled = True

            Try
                ' Only the first seven rights (R1 to R7) are cleared and reloaded for an existing
                ' user. Errors, for example from a shorter list, are swallowed.
                With ChLBxNutzerrechte
                    .SetItemCheckState(0, CheckState.Unchecked)
                    .SetItemCheckState(1, CheckState.Unchecked)
                    .SetItemCheckState(2, CheckState.Unchecked)
                    .SetItemCheckState(3, CheckState.Unchecked)
                    .SetItemCheckState(4, CheckState.Unchecked)
                    .SetItemCheckState(5, CheckState.Unchecked)
                    .SetItemCheckState(6, CheckState.Unchecked)
                End With

            Catch ex As Exception

            End Try

            ' Erhaltene Berechtigungen mit einem Häkchen markieren
            Try
                ' The selected list index is used directly as the row index into tblNutzerRechte.
                ' This works because the list is bound to that same table in the same order.
                With tblNutzerRechte.Rows(LbxNutzer.SelectedIndex)
                    If .Item("R1") = 1 Then

                        ChLBxNutzerrechte.SetItemCheckState(0, CheckState.Checked)
                    End If

                    If .Item("R2") = 1 Then

                        ChLBxNutzerrechte.SetItemCheckState(1, CheckState.Checked)
                    End If

                    If .Item("R3") = 1 Then

                        ChLBxNutzerrechte.SetItemCheckState(2, CheckState.Checked)
                    End If

                    If .Item("R4") = 1 Then

                        ChLBxNutzerrechte.SetItemCheckState(3, CheckState.Checked)
                    End If

                    If .Item("R5") = 1 Then

                        ChLBxNutzerrechte.SetItemCheckState(4, CheckState.Checked)
                    End If

                    If .Item("R6") = 1 Then

                        ChLBxNutzerrechte.SetItemCheckState(5, CheckState.Checked)
                    End If

                    If .Item("R7") = 1 Then

                        ChLBxNutzerrechte.SetItemCheckState(6, CheckState.Checked)
                    End If
                    ' The stored password is decrypted into the old-password box.
                    ' BtnKwÄndern_Click compares against that box to skip saves that change
                    ' nothing.
                    TbxAltesKw.Text = Decrypt(.Item("PW"))
                End With

            Catch ex As Exception

            End Try

        End If

    End Sub
    Private Sub TabRechte_Click(sender As Object, e As EventArgs) Handles TabRechte.Click

        Nutzerauswahl_reset()

    End Sub
    Private Sub GbxNutzerrechte_Click(sender As Object, e As EventArgs) Handles GbxNutzerrechte.Click

        Nutzerauswahl_reset()

    End Sub

    ''' <summary>
    ''' Clears the user selection and unchecks every right. Any exception is ignored, so the reset
    ''' never interrupts the caller.
    ''' </summary>
    Private Sub Nutzerauswahl_reset()

        Try
            LbxNutzer.SelectedIndex = -1

            For i As Integer = 0 To ChLBxNutzerrechte.Items.Count - 1

                ChLBxNutzerrechte.SetItemCheckState(i, CheckState.Unchecked)

            Next

        Catch ex As Exception

        End Try

    End Sub

    Private Sub TbxNutzer_Leave(sender As Object, e As EventArgs) Handles TbxNutzer.Leave

        ' An empty name skips the duplicate check.
        If sender.text.length < 1 Then

            Exit Sub
        End If

        ' Only active accounts count as duplicates, so the name of a deactivated account can be
        ' used again. A missing row converts to 0 and passes the check.
        sql = "SELECT ID FROM USER_RIGHTS " _
        & "WHERE NEW_USER = @NEW_USER " _
        & "AND ACCOUNT_ACTIV = 1"

        Fbcmd = New FbCommand(sql, FbCn)
        Fbcmd.Parameters.AddWithValue("@NEW_USER", TbxNutzer.Text.Trim)

        Try
            Dim accountid As Integer = Fbcmd.ExecuteScalar

            If accountid > 0 Then

                MsgBox("Ein Nutzer mit diesem Namen ist schon vorhanden. Bitte ändern")
                sender.focus()
                sender.select()

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub TbxNutzer_TextChanged(sender As Object, e As EventArgs) Handles TbxNutzer.TextChanged

        ' The password group is hidden on every keystroke and shown again only when a usable name
        ' is present.
        GbxKennwörter.Hide()

        If sender.text.ToString.Trim.Length > 0 Then

            ' When Item_Is_Drin reports the name, the method returns with the group still hidden
            ' and strNeuerNutzer keeping its previous value.
            If Item_Is_Drin(sender.text.ToString.Trim) = True Then

                Exit Sub
            End If

            strNeuerNutzer = sender.text.ToString.Trim
            TbxNutzerKennwort1.Enabled = True
            GbxKennwörter.Show()

        Else

            strNeuerNutzer = ""
            TbxNutzerKennwort1.Enabled = False

        End If

    End Sub

    Private Sub TbxNutzerKennwort1_TextChanged(sender As Object, e As EventArgs) Handles TbxNutzerKennwort1.TextChanged

        ' The create button is hidden first and shown again only when both password boxes contain
        ' text. Equality is not checked here; BtnNutzerAnlegen_Click catches a mismatch.
        BtnNutzerAnlegen.Hide()

        If sender.text.length > 0 Then

            If TbxNutzerKennwort2.Text.Trim.Length > 0 Then

                strKennwort1 = sender.text.ToString.Trim
                BtnNutzerAnlegen.Show()
            Else
                strKennwort1 = sender.text.ToString.Trim
            End If

        Else

            strKennwort1 = ""

        End If

    End Sub
    Private Sub TbxNutzerKennwort2_TextChanged(sender As Object, e As EventArgs) Handles TbxNutzerKennwort2.TextChanged

        BtnNutzerAnlegen.Hide()

        If sender.text.length > 0 Then

            ' And evaluates both conditions without short-circuiting. The button reappears only
            ' when both boxes are non-empty and match exactly after trimming, while strKennwort2
            ' is updated in every case.
            If TbxNutzerKennwort1.Text.Trim.Length > 0 _
            And TbxNutzerKennwort2.Text.Trim _
            .Equals(TbxNutzerKennwort1.Text.Trim) Then

                strKennwort2 = sender.text.ToString.Trim
                BtnNutzerAnlegen.Show()
            Else
                strKennwort2 = sender.text.ToString.Trim
            End If

        Else

            strKennwort2 = ""

        End If

    End Sub

End Class
