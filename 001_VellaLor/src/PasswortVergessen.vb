Option Compare Text
Imports System.Text
Imports FirebirdSql.Data.FirebirdClient
Public Class PasswortVergessen

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub BtnSenden_Click(sender As Object, e As EventArgs) Handles BtnSenden.Click
        ' The late-bound call focuses the clicked button and needs Option Strict Off, because
        ' sender is typed as Object.
        sender.focus
        Dim strWeiter As String = "weiter"

        ' Under Option Compare Text this test ignores case, so "Weiter" also counts as the
        ' finished state and closes the form.
        If BtnSenden.Text = strWeiter Then
            ' Close alone, as Abbrechen does: a Dispose inside ShowDialog leaves FormStart disabled
            ' under Mono.
            Me.Close()
        Else

            ' The exact test above has already failed, so this trimmed test only differs for
            ' padded text: " weiter " skips the input check and goes straight to the lookup.
            If Not BtnSenden.Text.ToString().Trim() = strWeiter Then

                ' Or evaluates both lengths, so a cleared combo box or an empty answer box stops
                ' here with a message and nothing is read.
                If CbxKw.Text.Length = 0 Or TbxKw.Text.Length = 0 Then

                    MsgBox("Eingaben unvollständig")
                    Exit Sub

                End If

            End If

            Dim Table_New As String = "PW_FORGOTTEN"

            sb = New StringBuilder
            sb.Append("CREATE TABLE " & Table_New & " (")
            sb.Append("ID BIGINT NOT NULL , ")
            sb.Append("QUESTION BLOB SUB_TYPE TEXT,  ")
            sb.Append("ANSWER BLOB SUB_TYPE TEXT,  ")
            sb.Append("MAIL_ADDRESS BLOB SUB_TYPE TEXT,  ")
            sb.Append("PRIMARY KEY (ID))")


            ' Only the row with the highest ID holds the active question and answer; older rows
            ' are ignored.
            sql = "SELECT QUESTION, ANSWER FROM PW_FORGOTTEN WHERE ID = (SELECT MAX(ID) FROM PW_FORGOTTEN)"


            Dim Tbl As New DataTable
            FbDa = New FbDataAdapter(sql, FbCn)

            Try
                FbDa.Fill(Tbl)
            Catch ex As Exception
                MsgBox("Die Daten konnten nicht gelesen werden: " & ex.Message)
                Exit Sub
            End Try
            ' String.Equals compares ordinally and ignores Option Compare Text, so case matters
            ' after trimming: "Hund" entered against a stored "hund" is rejected. An empty table
            ' is also rejected.
            If Tbl.Rows.Count = 0 OrElse
               Not CbxKw.Text.Trim.Equals(Tbl.Rows(0).Item(0).ToString.Trim) OrElse
               Not TbxKw.Text.Trim.Equals(Tbl.Rows(0).Item(1).ToString.Trim) Then
                MsgBox("Die Eingaben sind ungültig")
            Else

                ' LIKE with no wildcard matches the literal name, and ExecuteScalar returns the
                ' first column of the first matching row, or Nothing when there is none.
                sql = "SELECT PW FROM USER_RIGHTS WHERE NEW_USER LIKE 'Administrator'"

                Dim strAdminPasswort As String = ""

                Fbcmd = New FbCommand(sql, FbCn)

                ' Any exception, including a failed conversion of the returned Object, leaves the
                ' empty default, and the check below turns that into an abort.
                Try
                    strAdminPasswort = Fbcmd.ExecuteScalar
                Catch ex As Exception

                End Try

                If String.IsNullOrEmpty(strAdminPasswort) Then
                    MsgBox("Das Passwort konnte nicht ermittelt werden. Der Vorgang wird abgebrochen")
                    Exit Sub
                End If

                strAdminPasswort = Decrypt(strAdminPasswort)

                Dim passwort_senden = "Die Administrator-Login-Daten sind: " & vbCrLf & vbCrLf &
                              "Nutzer: Administrator" & vbCrLf & vbCrLf &
                              "Passwort: " & strAdminPasswort & vbCrLf & vbCrLf & vbCrLf &
                              "Dieses E-Mail wurde maschinell generiert und kann daher nicht beantwortet werden !"

                ' This reads the same highest-ID row as the question check, so the mail goes to
                ' the address stored with that question.
                sql = "SELECT MAIL_ADDRESS FROM PW_FORGOTTEN WHERE ID = (SELECT MAX (ID) FROM PW_FORGOTTEN)"

                Dim strMailAdresse As String = ""

                Fbcmd = New FbCommand(sql, FbCn)

                Try
                    strMailAdresse = Fbcmd.ExecuteScalar
                Catch ex As Exception

                End Try

                ' Without an address the handler returns silently and the form stays open with its
                ' inputs unchanged.
                If String.IsNullOrEmpty(strMailAdresse) Then
                    Exit Sub
                End If

                Dim Antw As Integer = MessageBox.Show("Soll die E_Mail jetzt an " & strMailAdresse & " versendet werden", "",
                                           MessageBoxButtons.YesNo,
                                           MessageBoxIcon.Question,
                                           MessageBoxDefaultButton.Button1)

                ' Answering No closes the form without sending anything.
                If Antw = DialogResult.No Then
                    Me.Close()
                Else

                    Try
                        ' Php_sendmail reports success as a Boolean. On False the inputs are
                        ' cleared and the form closes, so the user must reopen it to retry.
                        If Php_sendmail(strMailAdresse, "Anforderung des Passworts", passwort_senden, "noreply@mail.example") Then
                            MsgBox("Das E-Mail wurde erfolgreich versendet")
                        Else
                            MsgBox("Ein Fehler ist beim Versenden aufgetreten. Der Vorgang wird abgebrochen")
                            CbxKw.SelectedIndex = -1
                            TbxKw.Text = ""
                            Me.Close()
                            Exit Sub

                        End If

                        ' After a successful send, the inputs and their labels are swapped for the
                        ' LblAntwort message at a fixed position.
                        LblAntwort.Location = New Point(10, 156)
                        LblAntwort.Show()
                        TbxKw.Hide()
                        CbxKw.Hide()
                        Label2.Hide()
                        Label1.Hide()
                    Catch ex As Exception

                    End Try

                    ' This is reached after a successful send or after an exception in the block
                    ' above. Relabelling the button makes the next click take the close branch at
                    ' the top of this handler.
                    BtnSenden.Text = strWeiter
                    Button1.Hide()
                    CbxKw.SelectedIndex = -1
                    TbxKw.Text = ""
                End If
            End If

        End If

    End Sub


    Private Function Customer_mail_address() As String

        Dim returning As String

        Dim TmpMAil_Adress As String = ""

        Try
            returning = TmpMAil_Adress
        Catch ex As Exception
            returning = Nothing
        End Try

        Return returning

    End Function

    ''' <summary>
    ''' Shows the hand cursor over the whole form while this handler is attached to a control's
    ''' MouseEnter event.
    ''' </summary>
    Private Sub Btn_MouseEnter_Event(sender As Object, e As EventArgs)

        Me.Cursor = Cursors.Hand

    End Sub


    Private Sub Btn_MouseLeave_Event(sender As Object, e As EventArgs)

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' The handlers are attached at load, so both inputs change their background colour on focus
    ''' and change it back when focus leaves.
    ''' </summary>
    Private Sub PasswortVergessen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AddHandler CbxKw.GotFocus, AddressOf Sender_Special_BackgroundColor
        AddHandler CbxKw.LostFocus, AddressOf Sender_Usual_BackgroundColor
        AddHandler TbxKw.GotFocus, AddressOf Sender_Special_BackgroundColor
        AddHandler TbxKw.LostFocus, AddressOf Sender_Usual_BackgroundColor
    End Sub

    ''' <summary>
    ''' The colour adjustment runs on Shown, after the form is first displayed, rather than at Load.
    ''' </summary>
    Private Sub PasswortVergessen_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        HintergrundFarbe_anpassen(Me)
    End Sub
End Class
