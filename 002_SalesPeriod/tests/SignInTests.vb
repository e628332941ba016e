Public Class SignInTests

    <Fact>
    Sub SignInFillsTheMainWindow()
        Dim login As LoginForm = SignIn()
        Try
            Dim main As MainForm = login.mainForm
            Assert.True(main.Visible)
            Assert.False(login.Visible)
            Assert.Equal("Harborview Outfitters Inc.", main.uxTree.Nodes("HeadNode").Text)
            Assert.Equal(3, main.uxTree.Nodes("HeadNode").Nodes.Count)
            Assert.True(main.uxGridSources.Rows.Count > 0)
            Assert.StartsWith("Source Name: ", main.uxInformation.Text)
            Assert.True(main.uxTree.Nodes("HeadNode").Nodes("12").NodeFont.Bold)
        Finally
            SignOut(login)
        End Try
    End Sub

    <Theory>
    <InlineData("demo", "wrong")>
    <InlineData("demo", "")>
    Sub AWrongOrEmptyPasswordIsToldAndKeepsTheSignInWindow(ByVal user As String, ByVal password As String)
        Answer(DialogResult.OK)
        Dim login As LoginForm = SignIn(user, password)
        Assert.Single(Answered)
        Assert.True(login.Visible)
        Assert.False(login.mainForm.Visible)
        Assert.Null(login.client)
        login.Close()
    End Sub

End Class
