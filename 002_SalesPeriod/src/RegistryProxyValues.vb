''' <summary>
''' The proxy that the web service and the alert channel go through, as the Settings dialog keeps
''' it in the user settings.
''' </summary>
Friend Module RegistryProxyValues

    Friend ReadOnly Property enableHTTPProxy() As Boolean
        Get
            Return My.Settings.EnableHTTPProxy
        End Get
    End Property

    Friend ReadOnly Property enableSocksProxy() As Boolean
        Get
            Return My.Settings.EnableSOCKSProxy
        End Get
    End Property

    Friend ReadOnly Property proxyServerName() As String
        Get
            Return My.Settings.ProxyServerName
        End Get
    End Property

    Friend ReadOnly Property proxyPortNumber() As Integer
        Get
            Return My.Settings.ProxyPortNumber
        End Get
    End Property

    Friend ReadOnly Property proxyAuthentication() As Boolean
        Get
            Return My.Settings.ProxyAuthentication
        End Get
    End Property

    Friend ReadOnly Property proxyUserName() As String
        Get
            Return My.Settings.ProxyUserName
        End Get
    End Property

    Friend ReadOnly Property proxyPassword() As String
        Get
            Return My.Settings.ProxyPassword
        End Get
    End Property

End Module
