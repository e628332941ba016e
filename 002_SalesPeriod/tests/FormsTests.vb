Imports Microsoft.Win32

''' <summary>
''' Exercises forms outside the alert flow: the exit question, the Settings dialog, the notifier's
''' timing and the account info dialog. The Settings tests check the stored files, the Run value
''' and, in an application domain of their own, a fresh start. SettingsOkSavesAndCancelDrops
''' finishes by saving AskOnExit on and start-with-Windows and SOCKS off, the state its first
''' assertion expects.
''' </summary>
Public Class FormsTests

    <Fact>
    Sub NoToTheExitQuestionKeepsTheProgramOpen()
        Dim login As LoginForm = SignIn()
        Answer(DialogResult.No)
        Dim closing As New FormClosingEventArgs(CloseReason.UserClosing, False)
        CallPrivate(login.mainForm, "MainForm_FormClosing", login.mainForm, closing)
        Assert.Equal("SalesPeriod", Answered.Single())
        ' A No to the question titled with the program's name cancels a close the user asked for.
        Assert.True(closing.Cancel)
        SignOut(login)
    End Sub

    <Fact>
    Sub SettingsOkSavesAndCancelDrops()
        Dim settings As SalesPeriod.My.MySettings = SalesPeriod.My.MySettings.Default
        Dim dialog As New Settings
        dialog.Show()
        dialog.uxAskOnExit.Checked = False
        dialog.uxCancel.PerformClick()
        ' Cancel leaves the stored value at true, the value the Finally below saves back.
        Assert.True(settings.AskOnExit)

        dialog = New Settings
        dialog.Show()
        dialog.uxAskOnExit.Checked = False
        dialog.uxAutoStart.Checked = True
        dialog.uxEnableSOCKSProxy.Checked = True
        dialog.uxSocks5.Checked = True
        dialog.uxServerName.Text = "127.0.0.1"
        dialog.uxOK.PerformClick()
        Try
            ' Reload reads the stored files again, so the asserts check what Save wrote, not
            ' values in memory.
            settings.Reload()
            Assert.False(settings.AskOnExit)
            Assert.True(settings.EnableSOCKSProxy)
            Assert.Equal(5, settings.ProxySocksVersion)
            Assert.Equal("127.0.0.1", settings.ProxyServerName)
            ' The Run value's name comes from ApplicationTitle, here "SalesPeriod".
            Assert.NotNull(Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run").GetValue("SalesPeriod"))
        Finally
            dialog = New Settings
            dialog.Show()
            dialog.uxAskOnExit.Checked = True
            dialog.uxAutoStart.Checked = False
            dialog.uxEnableSOCKSProxy.Checked = False
            dialog.uxOK.PerformClick()
        End Try
        ' The last OK, with auto start off, deletes the Run value.
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run").GetValue("SalesPeriod"))
    End Sub

    ''' <summary>
    ''' Mono reads and writes the user settings against the .config of the process's entry
    ''' assembly, so the program is started in an application domain of its own, as mono starts
    ''' it; once it waits for input, the Settings dialog is changed and saved there, and the
    ''' settings are loaded again from the files.
    ''' </summary>
    <Fact>
    Sub SettingsSavedWithOkAreThereAtTheNextStart()
        Dim program As String = GetType(LoginForm).Assembly.Location
        Dim setup As New AppDomainSetup
        setup.ApplicationBase = IO.Path.GetDirectoryName(program)
        setup.ConfigurationFile = program & ".config"
        Dim started As AppDomain = AppDomain.CreateDomain("SalesPeriod", Nothing, setup)
        ' OnceStarted runs in the new domain before the program starts, so its Idle handler is in
        ' place when the program's message loop first idles. ExecuteAssembly returns after
        ' Application.Exit ends that loop.
        started.DoCallBack(AddressOf OnceStarted)
        started.ExecuteAssembly(program)
        ' A non-empty title in the string shows that ApplicationTitle survived the save.
        Assert.Equal("False 127.0.0.1 SalesPeriod", started.GetData("settings"))
    End Sub

    Private Shared Sub OnceStarted()
        AddHandler Application.Idle, AddressOf SaveAndLoadSettings
    End Sub

    Private Shared Sub SaveAndLoadSettings(ByVal sender As Object, ByVal e As EventArgs)
        ' Idle fires again and again, and showing the dialog raises it too, so the handler removes
        ' itself first or it would open a dialog on each idle.
        RemoveHandler Application.Idle, AddressOf SaveAndLoadSettings
        Dim dialog As New Settings
        dialog.Show()
        dialog.uxAskOnExit.Checked = False
        dialog.uxServerName.Text = "127.0.0.1"
        dialog.uxOK.PerformClick()
        With SalesPeriod.My.MySettings.Default
            .Reload()
            ' Concatenating the Boolean gives "False", the first word the test expects.
            AppDomain.CurrentDomain.SetData("settings", .AskOnExit & " " & .ProxyServerName & " " & .ApplicationTitle)
        End With
        Application.Exit()
    End Sub

    <Fact>
    Sub TheNotifierSlidesInStaysAndSlidesOutOverTheGivenTimes()
        Dim notifier As New TaskBarNotifier
        notifier.SetBackgroundBitmap(SalesPeriod.My.Resources.Skin1, Color.FromArgb(255, 0, 255))
        notifier.SetCloseBitmap(SalesPeriod.My.Resources.close, Color.FromArgb(255, 0, 255), New Point(244, 4))
        Dim started As Date = Date.Now
        notifier.Show("title", "text", 300, 600, 300)
        ' It rises to the background's full height, stays, and sinks until it is hidden.
        Dim full As Integer = SalesPeriod.My.Resources.Skin1.Height
        Assert.True(notifier.Visible)
        Assert.True(Pump(Function() notifier.Height = full))
        Dim shown As Double = (Date.Now - started).TotalMilliseconds
        Assert.Equal(notifier.Size, SalesPeriod.My.Resources.Skin1.Size)
        Assert.True(Pump(Function() notifier.Height < full))
        Dim stayed As Double = (Date.Now - started).TotalMilliseconds
        Assert.True(Pump(Function() Not notifier.Visible))
        Dim hidden As Double = (Date.Now - started).TotalMilliseconds
        ' At 300 ms in, 600 ms stay and 300 ms out, full height comes at about 300 ms, the sinking
        ' after 900 ms and hiding after 1200 ms. Each lower bound is 50 ms under those times for
        ' clock granularity, and the upper bounds allow slow ticks.
        Assert.InRange(shown, 250, 800)
        Assert.InRange(stayed, 850, 1700)
        Assert.InRange(hidden, 1150, 2500)
    End Sub

    <Fact>
    Sub EscapeClosesAccountInfoAndTheMainWindowTakesInputAgain()
        Dim login As LoginForm = SignIn()
        Dim main As MainForm = login.mainForm
        Try
            ' The key comes while the dialog runs, as the user presses it.
            main.BeginInvoke(New MethodInvoker(Sub() CallPrivate(Application.OpenForms.OfType(Of AccountsInfo)().Single(), "OnKeyDown", New KeyEventArgs(Keys.Escape))))
            main.AccountInfoToolStripMenuItem.PerformClick()
            Assert.Empty(Application.OpenForms.OfType(Of AccountsInfo)())
            ' After the dialog closes, the main window must accept input again.
            Assert.True(main.Enabled)
        Finally
            SignOut(login)
        End Try
    End Sub

    <Fact>
    Sub AccountInfoShowsTheSignedInCustomer()
        Dim login As LoginForm = SignIn()
        Dim info As New AccountsInfo
        info.Show(login.mainForm)
        ' The two labels show the customer and the contact name of the signed-in account.
        Assert.Equal("Harborview Outfitters Inc.", info.uxCustomerName.Text)
        Assert.Equal("Dana R Whitfield", info.uxName.Text)
        info.Close()
        SignOut(login)
    End Sub

End Class
