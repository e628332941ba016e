' Handles the main window's lifecycle and its first data load from the web service. Closing asks
' for confirmation unless that is turned off or a forced restart is pending. Minimizing hides the
' window into the tray icon, and resize events save the window size and state to settings.
' Initialization builds a service client through InitiateWebService, reads the server and user
' stamps and alert ids, loads the full data set, links Sources, Triggers and Alerts, binds the
' grids and flags new alerts. The client is disposed and cleared in Finally, so any later call
' must create it again through InitiateWebService.
Imports System.Net
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' On Windows shutdown the login connection is closed and the process stops at once through
        ' End, so no exit prompt is shown.
        If e.CloseReason = CloseReason.WindowsShutDown Then
            If loginForm.client IsNot Nothing Then
                loginForm.client.Client.Close()
                loginForm.client = Nothing
            End If
            NotifyIcon1.Visible = False
            Me.Dispose()
            End
        End If
        ' The prompt is skipped during a forced restart, and answering No cancels the close so the
        ' form stays open.
        If My.Settings.AskOnExit And Not My.Settings.ForcedRestart Then
            Dim frm As New CustomMessage
            With frm
                .Text = My.Settings.ApplicationTitle
                .ShowDialog(Me)
            End With
            If frm.DialogResult = System.Windows.Forms.DialogResult.No Then
                e.Cancel = True
                frm.Dispose()
            Else
                NotifyIcon1.Visible = False
                Me.Dispose()
                End
            End If
        Else
            ' During a forced restart the form is disposed but End is not reached, so the process
            ' keeps running and the tray icon stays visible.
            If Not My.Settings.ForcedRestart Then
                NotifyIcon1.Visible = False
            End If
            Me.Dispose()
            If Not My.Settings.ForcedRestart Then
                End
            End If
        End If
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Control.CheckForIllegalCrossThreadCalls = False
    End Sub

    Private Sub MainForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' A visible, non-minimized window only records its state and returns before Save. The
        ' Maximized and Normal branches below therefore run only while the form is hidden, for
        ' example when it is restored from the tray.
        If Me.Visible And Not (WindowState = FormWindowState.Minimized) Then
            My.Settings.LastWindowPosition = WindowState
            Return
        End If
        If WindowState = FormWindowState.Minimized Then
            Me.Hide()
            MenucontextHide.Enabled = False
            menuContextOpen.Enabled = True
            ' The balloon appears only on the first minimize, because the flag is set afterwards
            ' and is not cleared in this method.
            If Not minimizedFirstTime Then
                NotifyIcon1.ShowBalloonTip(4000, "SalesPeriod is running here.", "SalesPeriod is minimized here and will continue to run so that you can receive instant alerts and other updates." & vbCrLf & vbCrLf & "Click this icon anytime to open SalesPeriod.", ToolTipIcon.Info)
                minimizedFirstTime = True
            End If
        ElseIf WindowState = FormWindowState.Maximized Then
            ' Restoring shows the form only after sign-in has succeeded, so a restore before
            ' Initialization finishes leaves it hidden.
            If _isSignInSucceeded Then
                Show()
                Me.Focus()
            End If
            My.Settings.LastWindowPosition = FormWindowState.Maximized
            menuContextOpen.Enabled = False
            MenucontextHide.Enabled = True
            My.Settings.ApplicationHeight = Me.Height
            My.Settings.ApplicationWidth = Me.Width
        ElseIf WindowState = FormWindowState.Normal Then
            If _isSignInSucceeded Then
                Show()
                Me.Focus()
            End If
            My.Settings.ApplicationHeight = Me.Height
            My.Settings.ApplicationWidth = Me.Width
            My.Settings.LastWindowPosition = FormWindowState.Normal
        End If
        ' Save writes the new size and state to storage, and Reload then reads the stored values
        ' back.
        My.Settings.Save()
        My.Settings.Reload()
    End Sub

    Friend Sub InitiateWebService()
        Try
            salesPeriodService = New com.zalvovan.secure.SalesPeriodWebService()
            ' A proxy is attached only when the HTTP or SOCKS proxy is enabled. Without proxy
            ' authentication, the current user's default credentials are sent. The certificate
            ' callback is also set only in this case, and it applies to the whole process through
            ' ServicePointManager.
            If RegistryProxyValues.enableHTTPProxy Or RegistryProxyValues.enableSocksProxy Then
                Dim proxy As New WebProxy(RegistryProxyValues.proxyServerName, RegistryProxyValues.proxyPortNumber)
                Dim credentials As NetworkCredential = Nothing
                If RegistryProxyValues.proxyAuthentication Then
                    credentials = New NetworkCredential(RegistryProxyValues.proxyUserName, RegistryProxyValues.proxyPassword)
                    proxy.Credentials = credentials
                Else
                    proxy.Credentials = CredentialCache.DefaultCredentials
                End If
                salesPeriodService.Proxy = proxy
                ServicePointManager.ServerCertificateValidationCallback = New RemoteCertificateValidationCallback(AddressOf CertificateValidation)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function CertificateValidation(ByVal sender As Object, ByVal cert As X509Certificate, ByVal chain As X509Chain, ByVal errors As SslPolicyErrors) As Boolean
        ' A server certificate is accepted only when the TLS handshake reported no policy errors.
        Return errors = SslPolicyErrors.None
    End Function

    Public Sub Initialization()
        Dim ds As DataSet
        Try
            uxCaptionVersion.Text = "Beta v " & Application.ProductVersion
            InitiateWebService()
            ds = salesPeriodService.GetServerIds(customer.SalesPeriodId)
            ' Stamps and ids are read only when exactly one table with at least one row comes
            ' back. Otherwise the fields keep their earlier values.
            If ds.Tables.Count = 1 AndAlso ds.Tables(0).Rows.Count > 0 Then
                With ds.Tables(0)
                    _ServerAlertTimeStamp = CInt(.Rows(0)("ServerAlertTimeStamp"))
                    _UserAlertTimeStamp = CInt(.Rows(0)("UserAlertTimeStamp"))
                    _ServerSourceTimeStamp = CInt(.Rows(0)("ServerSourceTimeStamp"))
                    _UserSourceTimeStamp = CInt(.Rows(0)("UserSourceTimeStamp"))
                    _ServerTriggerTimeStamp = CInt(.Rows(0)("ServerTriggerTimeStamp"))
                    _UserTriggerTimeStamp = CInt(.Rows(0)("UserTriggerTimeStamp"))
                    _serverAlertId = CInt(.Rows(0)("ServerAlertId"))
                    _userAlertId = CInt(.Rows(0)("UserAlertId"))
                End With
            End If
            _mainDataSet = salesPeriodService.GetData(com.zalvovan.secure.DataType.All, customer.SalesPeriodId, 2, 0, 0, True, 0, 0, True, 0, 0, True)
            Dim keys(1) As DataColumn
            With _mainDataSet
                keys(0) = .Tables("Sources").Columns(0)
                .Tables("Sources").PrimaryKey = keys
                keys(0) = .Tables("Triggers").Columns(0)
                .Tables("Triggers").PrimaryKey = keys
                keys(0) = .Tables("Alerts").Columns(0)
                .Tables("Alerts").PrimaryKey = keys
                ' Each relation links a parent's first column to the child's second column:
                ' Sources to Triggers, then Triggers to Alerts. An orphaned child row makes Add
                ' throw, which leads to the Catch block.
                .Relations.Add("SourcesTriggers", .Tables("Sources").Columns(0), .Tables("Triggers").Columns(1))
                .Relations.Add("TriggersAlerts", .Tables("Triggers").Columns(0), .Tables("Alerts").Columns(1))
            End With
            ' For example, with server id 120 and user id 115, the view holds alerts whose id is
            ' above 115, and the popup reports that count. The view is cleared afterwards, so a
            ' later run starts without it.
            If _serverAlertId > _userAlertId Then
                alertsView = New DataView(_mainDataSet.Tables("Alerts"), String.Format(" orderDetails_SalesPeriod_Sources_Triggers_AlertId > {0}", _userAlertId), "Alert_DateTimeStamp Desc", DataViewRowState.CurrentRows)
            End If
            If alertsView IsNot Nothing Then
                If alertsView.Count > 0 Then
                    _taskbarNotifier1.TextRectangle = New Rectangle(20, 50, 200, 68)
                    _taskbarNotifier1.Show("", "You have " & alertsView.Count & " new alert(s).", 200, 2700, 200)
                End If
                alertsView = Nothing
            End If
            ' If any of the three server stamps is newer, the server is updated and the local user
            ' stamps are raised to match, so the same change is not seen as new next time.
            If _ServerAlertTimeStamp > _UserAlertTimeStamp Or _ServerTriggerTimeStamp > _UserTriggerTimeStamp Or _ServerSourceTimeStamp > _UserSourceTimeStamp Then
                salesPeriodService.UpdateUserIds(customer.SalesPeriodId, _ServerAlertTimeStamp, _ServerTriggerTimeStamp, _ServerSourceTimeStamp)
                _UserAlertTimeStamp = _ServerAlertTimeStamp
                _UserTriggerTimeStamp = _ServerTriggerTimeStamp
                _UserSourceTimeStamp = _ServerSourceTimeStamp
            End If
            ' Grid binding and the first bottom-pane update run under a lock on the form itself.
            SyncLock Me
                With uxGridSources
                    .DataSource = _mainDataSet.Tables("Sources")
                End With
                With uxGridTriggers
                    .DataSource = _mainDataSet.Tables("Triggers")
                End With
                AddUpdateSourcesTriggers(_mainDataSet)
                If uxGridSources.Rows.Count > 0 Then
                    UpdateBottomPaneInformation(MainForm.Type.Sources, 0)
                End If
            End SyncLock
            ' Alerts with state id '1' count as new. They bold the related sources and triggers
            ' and switch the tray icon to the alert image.
            Dim newAlertsView As New DataView(_mainDataSet.Tables("Alerts"), "lnk_AlertStateId='1'", "Alert_DateTimeStamp Desc", DataViewRowState.CurrentRows)
            If newAlertsView.Count > 0 Then
                BoldSourcesTriggersFont(newAlertsView)
                NotifyIcon1.Icon = My.Resources.RunningALERT_16x16
                _hasNewAlerts = True
            Else
                NotifyIcon1.Icon = My.Resources.RunningNOAlert_16x16
            End If
            newAlertsView.Dispose()
            ' These flags and the initialized message are reached only when every step above
            ' succeeded. Any exception skips to the message box and leaves them unset.
            _isSignInSucceeded = True
            _hasInitiated = True
            loginForm.SendMessage("[Initialized]|" & customer.SalesPeriodId.ToString() & "|")
        Catch ex As Exception
            MsgBox("Unable to initialize. Please restart SalesPeriod.", MsgBoxStyle.OkOnly, My.Settings.ApplicationTitle)
        Finally
            ' The client is disposed even when initialization fails, because this runs in Finally.
            If salesPeriodService IsNot Nothing Then
                salesPeriodService.Dispose()
            End If
            ds = Nothing
            salesPeriodService = Nothing
        End Try
    End Sub
End Class
