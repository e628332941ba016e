Imports Microsoft.Win32

''' <summary>
''' Edits the user settings for the exit question, starting with Windows and the proxy. Load copies
''' each setting into its control, then runs Proxy_CheckedChanged itself so that the enabled state
''' of the proxy fields matches the loaded boxes. That handler runs again whenever one of the three
''' proxy boxes changes. OK writes every control back, adds or removes the current user's Run value
''' and saves. Cancel only closes, so edits in the controls are dropped.
''' </summary>
Public Class Settings

    Private Const runKey As String = "Software\Microsoft\Windows\CurrentVersion\Run"

    Private Sub Settings_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        uxAskOnExit.Checked = My.Settings.AskOnExit
        uxAutoStart.Checked = My.Settings.AutoStartWithWindows
        uxEnableHTTPProxy.Checked = My.Settings.EnableHTTPProxy
        uxEnableSOCKSProxy.Checked = My.Settings.EnableSOCKSProxy
        ' Any stored version other than 5 shows as SOCKS 4; for example, 0 ticks uxSocks4, and OK
        ' then stores 4.
        uxSocks5.Checked = My.Settings.ProxySocksVersion = 5
        uxSocks4.Checked = Not uxSocks5.Checked
        uxServerName.Text = My.Settings.ProxyServerName
        uxPortNumber.Value = My.Settings.ProxyPortNumber
        uxProxyAuthentication.Checked = My.Settings.ProxyAuthentication
        uxUserName.Text = My.Settings.ProxyUserName
        uxPassword.Text = My.Settings.ProxyPassword
        ' Setting Checked to the value it already holds raises no CheckedChanged, so without this
        ' direct call the proxy fields could keep their designer state instead of the loaded one.
        Proxy_CheckedChanged(Me, EventArgs.Empty)
    End Sub

    Private Sub Proxy_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uxEnableHTTPProxy.CheckedChanged, uxEnableSOCKSProxy.CheckedChanged, uxProxyAuthentication.CheckedChanged
        Dim proxy As Boolean = uxEnableHTTPProxy.Checked Or uxEnableSOCKSProxy.Checked
        uxSocks4.Enabled = uxEnableSOCKSProxy.Checked
        uxSocks5.Enabled = uxEnableSOCKSProxy.Checked
        uxServerName.Enabled = proxy
        uxPortNumber.Enabled = proxy
        uxProxyAuthentication.Enabled = proxy
        ' With HTTP on and authentication off, server, port and the authentication box are
        ' enabled, but user name and password are not.
        uxUserName.Enabled = proxy And uxProxyAuthentication.Checked
        uxPassword.Enabled = uxUserName.Enabled
    End Sub

    Private Sub uxOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxOK.Click
        My.Settings.AskOnExit = uxAskOnExit.Checked
        My.Settings.AutoStartWithWindows = uxAutoStart.Checked
        My.Settings.EnableHTTPProxy = uxEnableHTTPProxy.Checked
        My.Settings.EnableSOCKSProxy = uxEnableSOCKSProxy.Checked
        ' The SOCKS version and the fields below are stored even while their controls are
        ' disabled.
        If uxSocks5.Checked Then
            My.Settings.ProxySocksVersion = 5
        Else
            My.Settings.ProxySocksVersion = 4
        End If
        My.Settings.ProxyServerName = uxServerName.Text
        My.Settings.ProxyPortNumber = CInt(uxPortNumber.Value)
        My.Settings.ProxyAuthentication = uxProxyAuthentication.Checked
        My.Settings.ProxyUserName = uxUserName.Text
        My.Settings.ProxyPassword = uxPassword.Text
        ' The current user's Run value starts the program at sign-in; CreateSubKey also opens the
        ' key when it exists, and creates it where it does not (as in a fresh Mono registry).
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(runKey)
            If uxAutoStart.Checked Then
                ' The path is quoted so that a path with spaces still runs as one command.
                key.SetValue(My.Settings.ApplicationTitle, """" & Application.ExecutablePath & """")
            Else
                ' False makes a missing value no error, so unticking works when the program was
                ' never registered.
                key.DeleteValue(My.Settings.ApplicationTitle, False)
            End If
        End Using
        My.Settings.Save()
        Me.Close()
    End Sub

    Private Sub uxCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxCancel.Click
        Me.Close()
    End Sub
End Class
