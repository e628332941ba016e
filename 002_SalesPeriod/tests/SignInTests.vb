Imports System.IO

Public Class SignInTests

    <Fact>
    Sub SignInFillsTheMainWindow()
        ' SignIn types "demo" / "demo123" by default and clicks the sign-in button.
        Dim login As LoginForm = SignIn()
        Try
            Dim main As MainForm = login.mainForm
            Assert.True(main.Visible)
            Assert.False(login.Visible)
            Assert.Equal("Harborview Outfitters Inc.", main.uxTree.Nodes("HeadNode").Text)
            ' Three child nodes under the head node match the three rows in the sources grid.
            Assert.Equal(3, main.uxTree.Nodes("HeadNode").Nodes.Count)
            Assert.Equal(3, main.uxGridSources.Rows.Count)
            Assert.StartsWith("Source Name: ", main.uxInformation.Text)
            ' Source 12 has new alerts: its node is bold and the tray shows the alert icon.
            Assert.True(main.uxTree.Nodes("HeadNode").Nodes("12").NodeFont.Bold)
            ' The two icons are compared by their centre pixel, because Icon objects do not
            ' compare equal by content.
            Assert.Equal(SalesPeriod.My.Resources.RunningALERT_16x16.ToBitmap().GetPixel(8, 8), main.NotifyIcon1.Icon.ToBitmap().GetPixel(8, 8))
            Assert.Equal("SalesPeriod", main.NotifyIcon1.Text)
        Finally
            SignOut(login)
        End Try
    End Sub

    <Theory>
    <InlineData("demo", "wrong", "The user name or password is incorrect.")>
    <InlineData("demo", "", "Please enter your user name and password.")>
    <InlineData("suspended", "suspended123", "This account is suspended. Please contact your SalesPeriod administrator.")>
    Sub AWrongOrEmptyPasswordOrAnInactiveAccountIsToldAndKeepsTheSignInWindow(ByVal user As String, ByVal password As String, ByVal message As String)
        ' The error box is modal and opens during the sign-in click, so the answer timer must be
        ' set beforehand to close it.
        Answer(DialogResult.OK)
        Dim login As LoginForm = SignIn(user, password)
        Assert.Equal(message, Answered.Single())
        Assert.True(login.Visible)
        Assert.False(login.mainForm.Visible)
        ' A failed sign-in leaves client as Nothing, so no alert channel was opened.
        Assert.Null(login.client)
        login.Close()
    End Sub

    <Fact>
    Sub SignOutGoesBackToTheSignInWindowAndSignsInAgain()
        Dim login As LoginForm = SignIn()
        Dim main As MainForm = login.mainForm
        ' signOut is called directly so the state that follows can be checked before the harness
        ' signs in again.
        main.signOut()
        Assert.False(main.Visible)
        Assert.True(login.Visible)
        Assert.Null(login.client)
        Assert.Equal(0, main.uxTree.Nodes.Count)
        Assert.Equal("SalesPeriod (not signed in)", main.NotifyIcon1.Text)
        ' Only the password is typed again; the user name is left as the form kept it.
        login.uxPassword.Text = "demo123"
        login.uxSignIn.PerformClick()
        Assert.True(main.Visible)
        Assert.Equal(3, main.uxTree.Nodes("HeadNode").Nodes.Count)
        SignOut(login)
    End Sub

    <Fact>
    Sub TheAlertChannelGoesThroughTheSocksProxyThatTheSettingsName()
        ' build.sh runs microsocks on 127.0.0.1:11081 with this user and password.
        Dim settings As SalesPeriod.My.MySettings = SalesPeriod.My.MySettings.Default
        ' These are the shared Default settings, so the Finally block turns both proxy flags off
        ' and saves them for the tests that follow.
        settings.EnableSOCKSProxy = True
        settings.ProxySocksVersion = 5
        settings.ProxyServerName = "127.0.0.1"
        settings.ProxyPortNumber = 11081
        settings.ProxyAuthentication = True
        settings.ProxyUserName = "proxyuser"
        settings.ProxyPassword = "wrong"
        Try
            Answer(DialogResult.OK)
            Dim refused As LoginForm = SignIn()
            Assert.False(refused.mainForm.isSignedIn)
            ' A proxy login that is refused shows the general connection message, not the
            ' wrong-password message.
            Assert.Equal("Unable to sign in. Please check your connection and try again.", Answered.Single())
            refused.Close()
            settings.ProxyPassword = "proxypass"
            Dim login As LoginForm = SignIn()
            Assert.True(login.mainForm.isSignedIn)
            ' The client's remote port is the proxy's, which shows that the channel was opened
            ' through the proxy and not directly.
            Assert.Equal(11081, CType(login.client.Client.RemoteEndPoint, Net.IPEndPoint).Port)
            SignOut(login)
        Finally
            settings.EnableSOCKSProxy = False
            settings.ProxyAuthentication = False
            settings.Save()
        End Try
    End Sub

End Class
