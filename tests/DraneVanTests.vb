''' <summary>
''' Builds the DraneVan Alarmwächter window, shows it, and checks that it is visible and has the
''' expected caption.
''' </summary>
Public Class DraneVanTests

    <Fact>
    Public Sub Das_Fenster_wird_gebaut_und_gezeigt()
        Using frm As New DraneVan.Alarmwächter
            frm.Show()
            Assert.True(frm.Visible)
            Assert.Equal("Alarm-Wächter", frm.Text)
        End Using
    End Sub
End Class
