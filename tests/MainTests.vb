''' <summary>
''' Checks the round trip between the start form and ARO: the button shows ARO and hides the start
''' form, and closing ARO brings the start form back.
''' </summary>
<Collection("Forms")>
Public Class MainTests

    <Fact>
    Public Sub ButtonOpensAroAndClosingAroShowsMainAgain()
        Dim main As Main = Application_ARO.My.Forms.Main
        main.Show()
        main.btnaro.PerformClick()
        ' My.Forms gives the default instance, which is the same ARO that the button showed.
        Dim aro As ARO = Application_ARO.My.Forms.ARO
        Assert.True(aro.Visible)
        Assert.False(main.Visible)
        aro.Close()
        Assert.True(main.Visible)
        main.Close()
    End Sub

End Class
