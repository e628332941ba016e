Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports ComponentSpace.Proxy
Imports SalesPeriod.com.zalvovan.secure

''' <summary>
''' The startup window. It creates the main window (which puts the tray icon up), signs the user
''' in, and owns the alert channel: a TCP connection to the alert server, made directly or through
''' the proxy that the settings name, over which the server pushes one message a line.
''' </summary>
Public Class LoginForm

    ''' <summary>
    ''' The alert channel. MainForm closes it on exit and sign out and sets it to Nothing.
    ''' </summary>
    Friend client As TcpClient
    Friend mainForm As MainForm

    Private Sub LoginForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If mainForm Is Nothing Then
            mainForm = New MainForm(Me)
        End If
    End Sub

    Private Sub uxSignIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxSignIn.Click
        Dim userId As Guid
        Dim message As String = Nothing
        If uxUserName.Text.Trim().Length = 0 OrElse uxPassword.Text.Length = 0 Then
            MsgBox("Please enter your user name and password.", MsgBoxStyle.OkOnly, My.Settings.ApplicationTitle)
            Return
        End If
        Try
            ' The service goes through the proxy that the settings name, as every later call does.
            mainForm.InitiateWebService()
            Using service As SalesPeriodWebService = mainForm.salesPeriodService
                If Not service.ValidateUser(uxUserName.Text.Trim(), uxPassword.Text, userId) Then
                    MsgBox("The user name or password is incorrect.", MsgBoxStyle.OkOnly, My.Settings.ApplicationTitle)
                    Return
                End If
                ' Status 1 is an active account; the service tells the user why any other is not.
                If service.GetCustomerAccountStatus(userId, message) <> 1 Then
                    MsgBox(message, MsgBoxStyle.OkOnly, My.Settings.ApplicationTitle)
                    Return
                End If
                With service.GetCustomerInformation(userId).Tables(0).Rows(0)
                    mainForm.customer.SalesPeriodId = CInt(.Item("SalesPeriodId"))
                    mainForm.customer.CustomerName = .Item("CustomerName").ToString()
                    mainForm.customer.FirstName = .Item("FirstName").ToString()
                    mainForm.customer.MiddleInitial = .Item("MiddleInitial").ToString()
                    mainForm.customer.LastName = .Item("LastName").ToString()
                    mainForm.customer.Address = .Item("Address").ToString()
                    mainForm.customer.Address2 = .Item("Address2").ToString()
                    mainForm.customer.City = .Item("City").ToString()
                    mainForm.customer.State = .Item("State").ToString()
                    mainForm.customer.PostalCode = .Item("PostalCode").ToString()
                    mainForm.customer.Country = .Item("Country").ToString()
                    mainForm.customer.Telephone = .Item("Telephone").ToString()
                    mainForm.customer.FaxNumber = .Item("FaxNumber").ToString()
                    mainForm.customer.Email = .Item("Email").ToString()
                End With
            End Using
            OpenChannel()
        Catch ex As Exception
            MsgBox("Unable to sign in. Please check your connection and try again.", MsgBoxStyle.OkOnly, My.Settings.ApplicationTitle)
            Return
        End Try
        ' Initialization tells its own failure to the user; the sign-in window then stays open.
        mainForm.Initialization()
        If Not mainForm._hasInitiated Then
            client.Close()
            client = Nothing
            Return
        End If
        mainForm.uxUserInfo.Text = "User signed in: " & uxUserName.Text.Trim()
        uxPassword.Text = String.Empty
        mainForm.isSignedIn = True
        mainForm.NotifyIcon1.Text = My.Settings.ApplicationTitle
        ' The connection check keeps the channel open from now on, not only after the first push.
        mainForm.TimerChechTCPConnection.Enabled = True
        ' LastWindowPosition holds 0 for a normal window and 2 for a maximized one, as
        ' MainForm_Resize saves it.
        mainForm.Size = New Size(My.Settings.ApplicationWidth, My.Settings.ApplicationHeight)
        mainForm.WindowState = CType(My.Settings.LastWindowPosition, FormWindowState)
        mainForm.Show()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Connects the alert channel to the alert server, through the HTTP or SOCKS proxy when the
    ''' settings enable one, and starts the thread that reads what the server pushes.
    ''' </summary>
    Friend Sub OpenChannel()
        Dim channelProxy As ProxyType = ProxyType.None
        Dim userName As String = Nothing
        Dim password As String = Nothing
        If RegistryProxyValues.enableHTTPProxy Then
            channelProxy = ProxyType.Http
        ElseIf RegistryProxyValues.enableSocksProxy Then
            If My.Settings.ProxySocksVersion = 5 Then
                channelProxy = ProxyType.Socks5
            Else
                channelProxy = ProxyType.Socks4
            End If
        End If
        If channelProxy <> ProxyType.None AndAlso RegistryProxyValues.proxyAuthentication Then
            userName = RegistryProxyValues.proxyUserName
            password = RegistryProxyValues.proxyPassword
        End If
        client = ProxyClientFactory.CreateProxyClient(channelProxy, RegistryProxyValues.proxyServerName, RegistryProxyValues.proxyPortNumber).Connect(My.Settings.AlertServerName, My.Settings.AlertServerPort, userName, password)
        ' The handshake keeps the library's timeouts; then the channel waits for pushes as long
        ' as it takes (0 is no time limit).
        client.ReceiveTimeout = 0
        Dim reader As New Thread(AddressOf ReadMessages)
        reader.IsBackground = True
        reader.Start(client)
    End Sub

    ''' <summary>
    ''' Writes one message a line on the alert channel.
    ''' </summary>
    Friend Sub SendMessage(ByVal message As String)
        Try
            Dim bytes() As Byte = Encoding.ASCII.GetBytes(message & vbCrLf)
            client.GetStream().Write(bytes, 0, bytes.Length)
        Catch ex As Exception
            ' A closed or dropped channel loses the message; the main window's connection check
            ' connects again and sends [Initialized] anew.
        End Try
    End Sub

    ''' <summary>
    ''' Runs on its own thread for one connection and hands each "[New Alerts]|…" line to
    ''' MainForm.GetNewUpdates on the window's thread, one at a time.
    ''' </summary>
    Private Sub ReadMessages(ByVal channel As Object)
        Try
            Dim reader As New StreamReader(CType(channel, TcpClient).GetStream(), Encoding.ASCII)
            Dim message As String = reader.ReadLine()
            Do While message IsNot Nothing
                If message.StartsWith("[New Alerts]") Then
                    mainForm.Invoke(New Action(Of String)(AddressOf mainForm.GetNewUpdates), message)
                End If
                message = reader.ReadLine()
            Loop
        Catch ex As Exception
            ' The channel was closed by sign out or exit, or dropped by the server.
        End Try
    End Sub

End Class
