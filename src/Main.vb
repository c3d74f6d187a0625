''' <summary>
''' Start form of the program. ARO is opened from here, and closing ARO shows this form again.
''' </summary>
Public Class Main

    Private Sub btnaro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnaro.Click
        ARO.Show()
        Me.Hide()
    End Sub

End Class
