Imports System.Data.SqlClient
Imports System.Threading
Imports Microsoft.Win32
Imports System.Net.Sockets
Imports System.Text

Imports SalesPeriod.com.zalvovan.secure

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


#Region "MainForm : Methods"


#Region "MainForm : Methods : Private"

    ''' <summary>
    ''' Fills the details pane with the row at rowIndex of the grid chosen by type, and stores that
    ''' row's id in uxInformation.Tag; UpdateAlertStatus compares the Tag to decide whether to clear
    ''' the pane.
    ''' </summary>
    Private Sub UpdateBottomPaneInformation(ByVal type As Type, ByVal rowIndex As Integer)

        ' -1 means no data row, such as a header click; returning before Clear keeps the current
        ' text and Tag.
        If rowIndex = -1 Then Return

        ' If type matches none of the branches, the pane stays empty while Tag keeps the previous
        ' id.
        uxInformation.Clear()

        With Me.uxInformation

            If type = Type.Triggers Then

                .Text = "Trigger Name : " & uxGridTriggers.Rows(rowIndex).Cells("TriggerName").Value.ToString & vbNewLine
                .Text &= "Trigger Creator : " & uxGridTriggers.Rows(rowIndex).Cells("TriggerCreator").Value.ToString & vbNewLine
                ' Date.Parse reads the cell text with the current culture and throws on empty or
                ' unparsable text; the output is day, short month name, four-digit year and
                ' 24-hour time.
                .Text &= "Trigger Created: " & Date.Parse(uxGridTriggers.Rows(rowIndex).Cells("TriggerCreationTimeStamp").Value.ToString()).ToString("dd MMM yyyy HH:mm:ss") & vbNewLine

                ' The status text is converted to a number here; the status line is shown only for
                ' status 4 or higher, and non-numeric text throws.
                If uxGridTriggers.Rows(rowIndex).Cells("lnk_TriggerStatusId").Value.ToString() >= 4 Then
                    .Text &= "Trigger Status: " & uxGridTriggers.Rows(rowIndex).Cells("TriggerStatusName").Value.ToString() & vbNewLine
                End If


                uxInformation.Tag = uxGridTriggers.Rows(rowIndex).Cells("TriggerId").Value.ToString()

            ElseIf type = Type.Sources Then
                .Text = "Source Name: " & uxGridSources.Rows(rowIndex).Cells("SourceName").Value.ToString & vbNewLine
                .Text &= "Source Creator: " & uxGridSources.Rows(rowIndex).Cells("SourceCreator").Value.ToString & vbNewLine
                .Text &= "Source Created: " & Date.Parse(uxGridSources.Rows(rowIndex).Cells("SourceCreationTimeStamp").Value.ToString()).ToString("dd MMM yyyy HH:mm:ss") & vbNewLine

                If uxGridSources.Rows(rowIndex).Cells("lnk_SourceStatusId").Value.ToString() >= 4 Then
                    .Text &= "Source Status: " & uxGridSources.Rows(rowIndex).Cells("SourceStatusName").Value.ToString() & vbNewLine
                End If

                uxInformation.Tag = uxGridSources.Rows(rowIndex).Cells("SourceId").Value.ToString()

            ElseIf type = Type.Alerts Then

                uxInformation.Tag = uxGridAlerts.Rows(rowIndex).Cells("AlertId").Value.ToString()
                .Text = "Company Name: " & uxGridAlerts.Rows(rowIndex).Cells("CompanyName").Value.ToString & vbNewLine
                .Text &= "Last Name: " & uxGridAlerts.Rows(rowIndex).Cells("LastName").Value.ToString & vbNewLine
                .Text &= "First Name: " & uxGridAlerts.Rows(rowIndex).Cells("FirstName").Value.ToString & vbNewLine
                .Text &= "Telephone: " & uxGridAlerts.Rows(rowIndex).Cells("Alert_Ani").Value.ToString & vbNewLine
                .Text &= "Address 1: " & uxGridAlerts.Rows(rowIndex).Cells("Address1").Value.ToString & vbNewLine
                .Text &= "Address 2: " & uxGridAlerts.Rows(rowIndex).Cells("Address2").Value.ToString & vbNewLine
                .Text &= "City: " & uxGridAlerts.Rows(rowIndex).Cells("City").Value.ToString & vbNewLine
                .Text &= "State: " & uxGridAlerts.Rows(rowIndex).Cells("State").Value.ToString & vbNewLine
                .Text &= "Postal Code: " & uxGridAlerts.Rows(rowIndex).Cells("PostalCode").Value.ToString & vbNewLine
                .Text &= "Email: " & uxGridAlerts.Rows(rowIndex).Cells("Email").Value.ToString & vbNewLine
                .Text &= "Country: " & uxGridAlerts.Rows(rowIndex).Cells("Country").Value.ToString & vbNewLine
                .Text &= "IP Address: " & uxGridAlerts.Rows(rowIndex).Cells("IPAddress").Value.ToString & vbNewLine
                .Text &= "Alert Created: " & Date.Parse(uxGridAlerts.Rows(rowIndex).Cells("AlertCreated").Value.ToString()).ToString("dd MMM yyyy HH:mm:ss") & vbNewLine
                .Text &= "UniqueId 1: " & uxGridAlerts.Rows(rowIndex).Cells("UniqueId1").Value.ToString & vbNewLine
                .Text &= "UniqueId 2: " & uxGridAlerts.Rows(rowIndex).Cells("UniqueId2").Value.ToString & vbNewLine
                .Text &= "UniqueId 3: " & uxGridAlerts.Rows(rowIndex).Cells("UniqueId3").Value.ToString & vbNewLine


            ElseIf type = Type.ArchiveAlerts Then

                ' The archive grid has the same columns as the alerts grid, with an "Arc" prefix.
                uxInformation.Tag = uxGridArchiveAlerts.Rows(rowIndex).Cells("ArchiveAlertId").Value.ToString()
                .Text = "Company Name: " & uxGridArchiveAlerts.Rows(rowIndex).Cells("ArcCompanyName").Value.ToString & vbNewLine
                .Text &= "Last Name: " & uxGridArchiveAlerts.Rows(rowIndex).Cells("ArcLastName").Value.ToString & vbNewLine
                .Text &= "First Name: " & uxGridArchiveAlerts.Rows(rowIndex).Cells("ArcFirstName").Value.ToString & vbNewLine
                .Text &= "Telephone: " & uxGridArchiveAlerts.Rows(rowIndex).Cells("ArcAlert_Ani").Value.ToString & vbNewLine
                .Text &= "Address 1: " & uxGridArchiveAlerts.Rows(rowIndex).Cells("ArcAddress1").Value.ToString & vbNewLine
                .Text &= "Address 2: " & uxGridArchiveAlerts.Rows(rowIndex).Cells("ArcAddress2").Value.ToString & vbNewLine
                .Text &= "City: " & uxGridArchiveAlerts.Rows(rowIndex).Cells("ArcCity").Value.ToString & vbNewLine
                .Text &= "State: " & uxGridArchiveAlerts.Rows(rowIndex).Cells("ArcState").Value.ToString & vbNewLine
                .Text &= "Postal Code: " & uxGridArchiveAlerts.Rows(rowIndex).Cells("ArcPostalCode").Value.ToString & vbNewLine
                .Text &= "Email: " & uxGridArchiveAlerts.Rows(rowIndex).Cells("ArcEmail").Value.ToString & vbNewLine
                .Text &= "Country: " & uxGridArchiveAlerts.Rows(rowIndex).Cells("ArcCountry").Value.ToString & vbNewLine
                .Text &= "IP Address: " & uxGridArchiveAlerts.Rows(rowIndex).Cells("ArcIPAddress").Value.ToString & vbNewLine
                .Text &= "Alert Created: " & Date.Parse(uxGridArchiveAlerts.Rows(rowIndex).Cells("ArcAlertCreated").Value.ToString()).ToString("dd MMM yyyy HH:mm:ss") & vbNewLine
                .Text &= "UniqueId 1: " & uxGridArchiveAlerts.Rows(rowIndex).Cells("ArcUniqueId1").Value.ToString & vbNewLine
                .Text &= "UniqueId 2: " & uxGridArchiveAlerts.Rows(rowIndex).Cells("ArcUniqueId2").Value.ToString & vbNewLine
                .Text &= "UniqueId 3: " & uxGridArchiveAlerts.Rows(rowIndex).Cells("ArcUniqueId3").Value.ToString & vbNewLine

            End If

        End With

    End Sub

    ''' <summary>
    ''' Binds the alerts grid to the trigger's active alerts when active is True, and the archive
    ''' grid to its archived alerts when archived is True, newest first. Trigger 0 matches no alert,
    ''' so it empties the grids; alerts of removed triggers and sources stay out.
    ''' </summary>
    Private Sub DisplayAlertsByTrigger(ByVal triggerId As Integer, ByVal active As Boolean, ByVal archived As Boolean)

        Dim filter As String = "lnk_OrderDetails_SalesPeriod_Sources_TriggerId = " & triggerId & _
                               " And lnk_OrderDetails_SalesPeriod_Sources_TriggerId not in (" & _triggerIdsToSkip & _
                               ") And SourceId not in (" & _sourceIdsToSkip & ") And lnk_AlertStatusId = "

        If active Then

            uxGridAlerts.DataSource = New DataView(_mainDataSet.Tables("Alerts"), filter & alertsActive, "Alert_DateTimeStamp Desc", DataViewRowState.CurrentRows)

            ' The buttons and caption follow the row count, as GetNewUpdates sets them.
            Dim hasAlerts As Boolean = uxGridAlerts.Rows.Count > 0
            uxSelectAllAlerts.Enabled = hasAlerts
            uxAddToArchive.Enabled = hasAlerts
            uxDeleteAlerts.Enabled = hasAlerts
            uxMarkRead.Enabled = hasAlerts
            uxMarkUnread.Enabled = hasAlerts
            uxExportToCsvActiveAlerts.Enabled = hasAlerts
            If hasAlerts Then
                uxCaptionActiveAlerts.Text = uxGridAlerts.Rows.Count.ToString & " active alert(s)."
            Else
                uxCaptionActiveAlerts.Text = "No active alerts."
            End If

        End If

        If archived Then

            uxGridArchiveAlerts.DataSource = New DataView(_mainDataSet.Tables("Alerts"), filter & alertsArchived, "Alert_DateTimeStamp Desc", DataViewRowState.CurrentRows)

            Dim hasArchived As Boolean = uxGridArchiveAlerts.Rows.Count > 0
            uxSelectAllArchiveAlerts.Enabled = hasArchived
            uxDeleteArchiveAlerts.Enabled = hasArchived
            uxUnArchive.Enabled = hasArchived
            uxExportToCsvArchiveAlerts.Enabled = hasArchived

        End If

    End Sub

    ''' <summary>
    ''' Draws the tree nodes of each alert's source and trigger in bold. Source nodes are keyed by
    ''' the source id, and trigger nodes by the source id followed by the trigger id, as
    ''' AddUpdateSourcesTriggers adds them; alerts whose nodes are gone are passed over.
    ''' </summary>
    Private Sub BoldSourcesTriggersFont(ByVal alerts As DataView)

        Dim sourceNode, triggerNode As TreeNode

        For Each alert As DataRowView In alerts

            sourceNode = uxTree.Nodes("HeadNode").Nodes(alert("SourceId").ToString())

            If sourceNode IsNot Nothing Then

                sourceNode.NodeFont = New Font(Me.Font, FontStyle.Bold)
                triggerNode = sourceNode.Nodes(alert("SourceId").ToString() & alert("lnk_OrderDetails_SalesPeriod_Sources_TriggerId").ToString())

                If triggerNode IsNot Nothing Then
                    triggerNode.NodeFont = New Font(Me.Font, FontStyle.Bold)
                End If

            End If

        Next

    End Sub

#End Region


#Region "MainForm : Methods : Public"

    ''' <summary>
    ''' Handles a pushed message of the form "[New Alerts]|alerts|triggers|sources", each field an
    ''' integer timestamp, e.g. "[New Alerts]|120|45|30". A missing or non-numeric field throws and
    ''' ends in the catch message box. Any other message fetches nothing, but the Finally block
    ''' still runs.
    ''' </summary>
    Public Sub GetNewUpdates(ByVal message As String)
        Dim newData As DataSet = Nothing

        Dim isAlertAdded As Boolean = False


        Dim isTriggerAdded As Boolean = False

        Dim isSourceAdded As Boolean = False
        Dim isNewAlert As Boolean = False

        Dim alerts As DataTable
        Dim currentRow, incomingRow As DataRow

        Try
            If Not String.IsNullOrEmpty(message) AndAlso message.StartsWith("[New Alerts]") Then

                'Compare after parsing server timestamps

                If Integer.Parse(message.Split("|")(1)) > _UserAlertTimeStamp Then
                    'new alerts. Can retrieve alerts now. May have to enhance in future
                    isAlertAdded = True
                End If

                If Integer.Parse(message.Split("|")(2)) > _UserTriggerTimeStamp Then
                    'new triggers. Can add new triggers.
                    isTriggerAdded = True

                End If

                If Integer.Parse(message.Split("|")(3)) > _UserSourceTimeStamp Then
                    isSourceAdded = True
                End If

                ' salesPeriodService is disposed and cleared in Finally, so it is created again on
                ' each call.
                Me.InitiateWebService()

                ' The arguments go source, trigger, alert, the reverse of the message fields,
                ' where field 1 is alerts, 2 triggers and 3 sources. Each category passes its
                ' last-seen timestamp, the new one and whether it changed.
                newData = Me.salesPeriodService.GetData(DataType.Order, Me.customer.SalesPeriodId, 2, _
                                                        _UserSourceTimeStamp, Integer.Parse(message.Split("|")(3)), isSourceAdded, _
                                                        _UserTriggerTimeStamp, Integer.Parse(message.Split("|")(2)), isTriggerAdded, _
                                                        _UserAlertTimeStamp, Integer.Parse(message.Split("|")(1)), isAlertAdded)

                'while filling resources control, treads other than the  main thread should not access the resources.
                'lock the form to make other treads wait

                SyncLock Me


                    'set the socket availability false while filling resources 
                    TimerChechTCPConnection.Enabled = False

                    If isSourceAdded Then

                        ' Timestamps advance only after the merge succeeds, so if it throws the
                        ' same range is requested again on the next message. With preserveChanges
                        ' False, incoming values replace those of rows with the same key.
                        _mainDataSet.Tables("Sources").Merge(newData.Tables("Sources"), False)
                        _ServerSourceTimeStamp = Integer.Parse(message.Split("|")(3))
                        _UserSourceTimeStamp = _ServerSourceTimeStamp


                    End If

                    If isTriggerAdded Then

                        _mainDataSet.Tables("Triggers").Merge(newData.Tables("Triggers"), False)
                        _ServerTriggerTimeStamp = Integer.Parse(message.Split("|")(2))
                        _UserTriggerTimeStamp = _ServerTriggerTimeStamp

                    End If

                    If isAlertAdded Then

                        ' alertsView is the pop-up queue. It is created here and dropped by
                        ' timerAlerts_Tick once every entry has been shown, or after the summary
                        ' pop-up below, so alerts arriving while the queue exists are appended to it.
                        If alertsView Is Nothing Then

                            alerts = New DataTable

                            With alerts

                                ' timerAlerts_Tick and the loop below read these three columns by
                                ' position 0, 1 and 2, so their order must not change.
                                .Columns.Add("Alert_CompanyName")
                                .Columns.Add("Alert_LastName")
                                .Columns.Add("Alert_FirstName")

                            End With

                            alertsView = New DataView(alerts)
                            alertsView.AllowNew = True

                        End If

                        For Each incomingRow In newData.Tables("Alerts").Rows

                            ' Find needs a primary key on the Alerts table; the first column of
                            ' the incoming row is looked up in it. A known alert is updated in
                            ' place and gets no pop-up; only unknown ones are imported and queued.
                            currentRow = _mainDataSet.Tables("Alerts").Rows.Find(incomingRow.Item(0).ToString())

                            If Not currentRow Is Nothing Then

                                Me.UpdateAlertDetails(incomingRow, currentRow)
                            Else

                                isNewAlert = True


                                _mainDataSet.Tables("Alerts").ImportRow(incomingRow)
                                alertsView.AddNew()
                                alertsView.Item(alertsView.Count - 1)(0) = incomingRow.Item(2).ToString()
                                alertsView.Item(alertsView.Count - 1)(1) = incomingRow.Item(3).ToString()
                                alertsView.Item(alertsView.Count - 1)(2) = incomingRow.Item(4).ToString()

                            End If
                        Next

                        ' Like the other timestamps, this advances only once every incoming alert
                        ' has been handled.
                        _ServerAlertTimeStamp = Integer.Parse(message.Split("|")(1))
                        _UserAlertTimeStamp = _ServerAlertTimeStamp

                    End If

                    'Update user Ids on server
                    Me.salesPeriodService.UpdateUserIds(Me.customer.SalesPeriodId, _ServerAlertTimeStamp, _
                                                       _ServerTriggerTimeStamp, _ServerSourceTimeStamp)


                    ' newData is disposed in Finally, so every use of it has to stay inside this
                    ' block.
                    If isSourceAdded Or isTriggerAdded Then
                        Me.AddUpdateSourcesTriggers(newData)
                    End If

                    If isNewAlert Then
                        ' Runs only when at least one alert was new, and gets every incoming alert
                        ' row, updated ones included.
                        BoldSourcesTriggersFont(New DataView(newData.Tables("Alerts")))
                    End If


                End SyncLock

                If isNewAlert Then

                    'show the icon to indicate the availability of new alerts
                    Me.NotifyIcon1.Icon = My.Resources.RunningALERT_16x16

                    _hasNewAlerts = True

                    If TabControl1.SelectedIndex = 1 And TabControl3.SelectedIndex = 1 Then

                        If uxGridAlerts.Rows.Count > 0 Then

                            uxSelectAllAlerts.Enabled = True
                            uxAddToArchive.Enabled = True
                            uxDeleteAlerts.Enabled = True
                            uxCaptionActiveAlerts.Text = uxGridAlerts.Rows.Count.ToString & " active alert(s)."
                            uxMarkRead.Enabled = True
                            uxMarkUnread.Enabled = True
                            uxExportToCsvActiveAlerts.Enabled = True

                        Else

                            uxSelectAllAlerts.Enabled = False
                            uxAddToArchive.Enabled = False
                            uxDeleteAlerts.Enabled = False
                            uxCaptionActiveAlerts.Text = "No active alerts."
                            uxMarkRead.Enabled = False
                            uxExportToCsvActiveAlerts.Enabled = False
                            uxMarkUnread.Enabled = False

                        End If

                    End If


                    ' A running timer will also show the newly appended alerts. Otherwise up to 5
                    ' queued alerts are shown one by one, and more give a single summary pop-up.
                    If Not timerAlerts.Enabled Then


                        If alertsView.Count <= 5 Then

                            timerAlerts.Interval = 100
                            timerAlerts.Enabled = True

                        Else
                            'show taskbar notifier
                            _taskbarNotifier1.TextRectangle = New Drawing.Rectangle(20, 50, 200, 68)
                            ' The summary stands for the whole queue, which is then dropped so
                            ' that the next batch starts a queue of its own.
                            _taskbarNotifier1.Show("", "You have " & alertsView.Count & " new alert(s).", 200, 2700, 200)
                            alertsView = Nothing

                        End If
                    End If

                End If

            End If

        Catch ex As Exception
            MsgBox("Unable to retrive recent information. Please restart SalesPeriod.", MsgBoxStyle.OkOnly, My.Settings.ApplicationTitle)

        Finally

            'dispose the existing dataset first
            If Not newData Is Nothing Then newData.Dispose()
            newData = Nothing

            If Not salesPeriodService Is Nothing Then salesPeriodService.Dispose()
            salesPeriodService = Nothing

            ' Runs on every path, including failures and messages that did not match, so loginForm
            ' always gets this reply.
            Me.loginForm.SendMessage("[New Data Received]")

            ' The connection timer is always enabled on return, even when the message did not
            ' match and it was never turned off.
            TimerChechTCPConnection.Enabled = True

        End Try

    End Sub

    ''' <summary>
    ''' Closes the alert channel, forgets the signed-in customer and all data, and goes back to the
    ''' sign-in window with the not-signed-in tray icon.
    ''' </summary>
    Public Sub signOut()

        TimerChechTCPConnection.Enabled = False
        timerAlerts.Enabled = False

        If loginForm.client IsNot Nothing Then
            loginForm.client.Client.Close()
            loginForm.client = Nothing
        End If

        uxGridSources.DataSource = Nothing
        uxGridTriggers.DataSource = Nothing
        uxGridAlerts.DataSource = Nothing
        uxGridArchiveAlerts.DataSource = Nothing
        uxTree.Nodes.Clear()
        uxInformation.Text = String.Empty
        uxInformation.Tag = Nothing
        uxCaptionActiveAlerts.Text = String.Empty
        _mainDataSet = Nothing
        alertsView = Nothing
        currentAlert = 0

        customer = New Customer
        isSignedIn = False
        _isSignInSucceeded = False
        _hasInitiated = False
        _hasNewAlerts = False
        _UserAlertTimeStamp = 0
        _ServerAlertTimeStamp = 0
        _UserTriggerTimeStamp = 0
        _ServerTriggerTimeStamp = 0
        _UserSourceTimeStamp = 0
        _ServerSourceTimeStamp = 0
        _serverAlertId = 0
        _userAlertId = 0
        _triggerIdsToSkip = "0"
        _sourceIdsToSkip = "0"
        _SourcesExpanded = String.Empty

        With NotifyIcon1
            .Icon = My.Resources.NotLoggedin_16x16
            .Text = "SalesPeriod (not signed in)"
        End With

        Me.Hide()
        loginForm.Show()

    End Sub

#End Region

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click, menuContextExit.Click
        ' Until a sign-in the window was never shown, and Close would only dispose it; the program
        ' ends as MainForm_FormClosing ends it.
        If Not isSignedIn Then
            NotifyIcon1.Visible = False
            End
        End If
        Me.Close()
    End Sub

    Private Sub SignOutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SignOutToolStripMenuItem.Click
        Try
            Me.signOut()
        Catch ex As Exception
            'Ignore
        End Try
    End Sub

    Private Sub AboutSalesPeriodBETAToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutSalesPeriodBETAToolStripMenuItem.Click
        Dim about As New AboutBox
        about.ShowDialog()
    End Sub

    Private Sub SalesPeriodToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesPeriodToolStripMenuItem.Click
        System.Diagnostics.Process.Start("www.vendor.example/support/app/help/helpcenter/")
    End Sub

    Private Sub ReleaseNotesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReleaseNotesToolStripMenuItem.Click
        System.Diagnostics.Process.Start("www.vendor.example/support/app/help/docs/releasenotes.aspx")
    End Sub

    Private Sub SendFeedbackToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendFeedbackToolStripMenuItem.Click
        System.Diagnostics.Process.Start("www.vendor.example/support/app/help/feedback/")
    End Sub

    Private Sub SalesPeriodBETATermsOfUseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesPeriodBETATermsOfUseToolStripMenuItem.Click
        System.Diagnostics.Process.Start("www.vendor.example/support/app/help/docs/termsofuse.aspx")
    End Sub

    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        System.Diagnostics.Process.Start("www.vendor.example/support/app/help/updates/")
    End Sub

    Private Sub ProxySettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProxySettingsToolStripMenuItem.Click
        Dim settingsForm As Settings = New Settings
        settingsForm.uxTabs.SelectedTab = settingsForm.uxProxyPage
        settingsForm.ShowDialog(Me)
        settingsForm.Dispose()
    End Sub

    ''' <summary>
    ''' Brings the window back from the tray as a click on the pop-up does, and sets the tray menu
    ''' as MainForm_Resize does for a shown window. As in MainForm_Resize, nothing is shown before a
    ''' sign-in succeeded.
    ''' </summary>
    Private Sub menuContextOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuContextOpen.Click, OpenToolStripMenuItem.Click, OpenToolStripMenuItem1.Click
        If Not _isSignInSucceeded Then Return
        taskbarNotifier1_TextClick(sender, e)
        menuContextOpen.Enabled = False
        MenucontextHide.Enabled = True
    End Sub

    ''' <summary>
    ''' The balloon tells the user to click the tray icon to open the window. Only the left button
    ''' opens it, as the right one shows the tray menu.
    ''' </summary>
    Private Sub NotifyIcon1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseClick
        If e.Button = MouseButtons.Left Then menuContextOpen_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Hides the window to the tray, as minimizing does in MainForm_Resize.
    ''' </summary>
    Private Sub MenucontextHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenucontextHide.Click
        Me.Hide()
        MenucontextHide.Enabled = False
        menuContextOpen.Enabled = True
    End Sub

    Private Sub menuContextSignIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuContextSignIn.Click
        ' While signed in the sign-in window has nothing to do.
        If isSignedIn Then Return
        loginForm.WindowState = FormWindowState.Normal
        loginForm.Show()
        loginForm.Activate()
    End Sub

    ''' <summary>
    ''' A socket that polls readable with nothing to read was closed by the server. Connecting
    ''' blocks, and Tick runs on the UI thread, so the channel is opened again on a pool thread.
    ''' </summary>
    Private Sub TimerChechTCPConnection_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerChechTCPConnection.Tick
        ' A channel that ReconnectChannel closed and could not open again is no longer connected.
        If Not loginForm.client.Connected OrElse loginForm.client.Client.Poll(0, SelectMode.SelectRead) AndAlso loginForm.client.Client.Available = 0 Then
            ThreadPool.QueueUserWorkItem(AddressOf ReconnectChannel)
        End If
    End Sub

    ''' <summary>
    ''' Closes the dropped alert channel, connects it again and tells the server whose it is, so
    ''' that its pushes resume. A server still away is tried again on the next tick.
    ''' </summary>
    Private Sub ReconnectChannel(ByVal state As Object)
        Try
            loginForm.client.Close()
            loginForm.OpenChannel()
            loginForm.SendMessage("[Initialized]|" & customer.SalesPeriodId.ToString() & "|")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' AddUpdateSourcesTriggers narrows and widens the tree by one to refresh its display; the
    ''' resize redraws it.
    ''' </summary>
    Private Sub uxTree_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxTree.Resize
        uxTree.Refresh()
    End Sub

    ''' <summary>
    ''' Shows one queued alert per tick. The first tick comes 100 ms after start, later ones every
    ''' 3000 ms. With 3 queued alerts they appear at about 0.1 s, 3.1 s and 6.1 s, and the tick at
    ''' 9.1 s resets the index, drops the queue and stops the timer. The total is read on each tick,
    ''' so it grows if alerts are appended meanwhile.
    ''' </summary>
    Private Sub timerAlerts_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerAlerts.Tick

        If currentAlert < alertsView.Count Then

            Dim company As String = alertsView.Item(currentAlert)(0).ToString()

            Dim lastName As String = alertsView.Item(currentAlert)(1).ToString()

            Dim firstName As String = alertsView.Item(currentAlert)(2).ToString()
            currentAlert = currentAlert + 1

            _taskbarNotifier1.Show("You have " & alertsView.Count.ToString() & " new alert(s). (showing " & currentAlert.ToString() & " of " & alertsView.Count.ToString() & ")", company & vbNewLine & firstName & " " & lastName, 200, 2700, 200)



            If timerAlerts.Interval = 100 Then

                timerAlerts.Interval = 3000
            End If

        Else
            currentAlert = 0
            alertsView = Nothing
            timerAlerts.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Ticking checks every row; unticking clears every row unless _AlertUnselected is True. The
    ''' flag is shared with the archive grid handler and reset by ticking either box.
    ''' </summary>
    Private Sub uxSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxSelectAllAlerts.CheckedChanged

        If Me.uxSelectAllAlerts.Checked Then

            For Each row As DataGridViewRow In Me.uxGridAlerts.Rows
                row.Cells("SelectAlerts").Value = True
            Next

            _AlertUnselected = False

        Else

            If Not _AlertUnselected Then
                For Each row As DataGridViewRow In Me.uxGridAlerts.Rows
                    row.Cells("SelectAlerts").Value = False
                Next


            End If

        End If

    End Sub

    Private Sub uxArchive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxAddToArchive.Click
        UpdateAlertStatus(alertsArchived, uxGridAlerts)
    End Sub

    Private Sub uxDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxDeleteAlerts.Click
        UpdateAlertStatus(alertsDeleted, uxGridAlerts)
    End Sub

    Private Sub uxDeleteArchiveAlerts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxDeleteArchiveAlerts.Click
        UpdateAlertStatus(alertsDeleted, uxGridArchiveAlerts)
    End Sub

    Private Sub uxUnArchive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxUnArchive.Click
        UpdateAlertStatus(alertsActive, uxGridArchiveAlerts)
    End Sub

    Private Sub uxMarkRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxMarkRead.Click
        UpdateAlertState(AlertState.Read)
    End Sub

    Private Sub uxMarkUnread_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxMarkUnread.Click
        UpdateAlertState(AlertState.New)
    End Sub

    ''' <summary>
    ''' As uxGridTriggers_CellClick does for triggers, a click on a row shows its alert in the bottom
    ''' pane. A click on a tick box changes the tick only after CellClick, and only when it lands on
    ''' the box, so the tick is read once the click is done.
    ''' </summary>
    Private Sub uxGridAlerts_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles uxGridAlerts.CellClick, uxGridArchiveAlerts.CellClick
        If e.RowIndex = -1 Then Exit Sub
        Dim grid As DataGridView = CType(sender, DataGridView)
        Dim gridType As Type = Type.Alerts
        If grid Is uxGridArchiveAlerts Then
            gridType = Type.ArchiveAlerts
        End If
        UpdateBottomPaneInformation(gridType, e.RowIndex)
        If TypeOf grid.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then
            Me.BeginInvoke(New Action(Of DataGridViewCell)(AddressOf AlertTickClicked), grid.Rows(e.RowIndex).Cells(e.ColumnIndex))
        End If
    End Sub

    ''' <summary>
    ''' A tick cleared while Select All is ticked clears Select All too, and _AlertUnselected keeps
    ''' the Select All handlers from clearing the other rows.
    ''' </summary>
    Private Sub AlertTickClicked(ByVal tick As DataGridViewCell)
        Dim selectAll As CheckBox = uxSelectAllAlerts
        If tick.DataGridView Is uxGridArchiveAlerts Then
            selectAll = uxSelectAllArchiveAlerts
        End If
        If selectAll.Checked AndAlso Not CBool(tick.EditedFormattedValue) Then
            _AlertUnselected = True
            selectAll.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' KeyDown comes before the grid moves, so the row that the Up or Down key makes current is
    ''' worked out here and shown in the bottom pane, as a click shows it.
    ''' </summary>
    Private Sub uxGridAlerts_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uxGridAlerts.KeyDown, uxGridArchiveAlerts.KeyDown
        Dim grid As DataGridView = CType(sender, DataGridView)
        If grid.CurrentRow Is Nothing Or (e.KeyCode <> Keys.Up And e.KeyCode <> Keys.Down) Then Exit Sub
        Dim rowIndex As Integer = grid.CurrentRow.Index - 1
        If e.KeyCode = Keys.Down Then
            rowIndex = grid.CurrentRow.Index + 1
        End If
        Dim gridType As Type = Type.Alerts
        If grid Is uxGridArchiveAlerts Then
            gridType = Type.ArchiveAlerts
        End If
        If rowIndex >= 0 AndAlso rowIndex < grid.Rows.Count Then
            UpdateBottomPaneInformation(gridType, rowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Marks the ticked alerts of the alerts grid new or read on the server and in _mainDataSet.
    ''' As UpdateAlertStatus does, the nodes of their trigger and source are then bold only while
    ''' new active alerts are left under them, and the tray icon tells whether any is left at all.
    ''' </summary>
    Private Sub UpdateAlertState(ByVal state As AlertState)

        Dim alertIds As New StringBuilder
        Dim triggerId As String = ""
        Dim sourceId As String = ""
        Dim newAlerts As String
        Dim sourceNode As TreeNode
        Dim displayedAlertsView As DataView

        ' The grid shows the alerts of one trigger, so all ticked rows share a trigger and source.
        For Each row As DataGridViewRow In uxGridAlerts.Rows
            If CBool(row.Cells("SelectAlerts").Value) Then
                If alertIds.Length > 0 Then alertIds.Append(",")
                alertIds.Append(row.Cells("AlertId").Value.ToString())
                triggerId = row.Cells("lnk_TriggerId").Value.ToString()
                sourceId = row.Cells("lnk_Trigger_SourceId").Value.ToString()
            End If
        Next

        If alertIds.Length = 0 Then
            MsgBox("No alerts are selected.", MsgBoxStyle.OkOnly, My.Settings.ApplicationTitle)
            Return
        End If

        Try
            Me.InitiateWebService()
            ' The service takes either one alert id or a list of them; the list is sent here.
            Me.salesPeriodService.UpdateAlertState(0, alertIds.ToString(), state)

            For Each strAlertId As String In alertIds.ToString().Split(",")
                _mainDataSet.Tables("Alerts").Rows.Find(strAlertId).Item("lnk_AlertStateId") = state
            Next

            newAlerts = "lnk_AlertStateId='1' and lnk_AlertStatusId='1' and lnk_OrderDetails_SalesPeriod_Sources_TriggerId not in (" & _triggerIdsToSkip & ") and SourceId not in (" & _sourceIdsToSkip & ")"
            sourceNode = uxTree.Nodes("HeadNode").Nodes(sourceId)

            displayedAlertsView = New DataView(_mainDataSet.Tables("Alerts"), newAlerts & " and lnk_OrderDetails_SalesPeriod_Sources_TriggerId = " & triggerId, vbNullString, DataViewRowState.CurrentRows)
            If displayedAlertsView.Count > 0 Then
                sourceNode.Nodes(sourceId & triggerId).NodeFont = New Font(Me.Font, FontStyle.Bold)
            Else
                sourceNode.Nodes(sourceId & triggerId).NodeFont = New Font(Me.Font, FontStyle.Regular)
            End If

            displayedAlertsView = New DataView(_mainDataSet.Tables("Alerts"), newAlerts & " and SourceId = " & sourceId, vbNullString, DataViewRowState.CurrentRows)
            If displayedAlertsView.Count > 0 Then
                sourceNode.NodeFont = New Font(Me.Font, FontStyle.Bold)
            Else
                sourceNode.NodeFont = New Font(Me.Font, FontStyle.Regular)
            End If

            displayedAlertsView = New DataView(_mainDataSet.Tables("Alerts"), newAlerts, vbNullString, DataViewRowState.CurrentRows)
            _hasNewAlerts = displayedAlertsView.Count > 0
            If _hasNewAlerts Then
                Me.NotifyIcon1.Icon = My.Resources.RunningALERT_16x16
            Else
                Me.NotifyIcon1.Icon = My.Resources.RunningNOAlert_16x16
            End If

        Catch ex As Exception
            MsgBox("Unable to update alerts. Please try again.", MsgBoxStyle.OkCancel, My.Settings.ApplicationTitle)
        Finally
            If Not Me.salesPeriodService Is Nothing Then Me.salesPeriodService.Dispose()
            salesPeriodService = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Asks for a file name and exports the grid of the clicked button to it.
    ''' </summary>
    Private Sub uxExportToCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxExportToCsvActiveAlerts.Click, uxExportToCsvArchiveAlerts.Click
        Using dialog As New SaveFileDialog
            dialog.Filter = "CSV files (*.csv)|*.csv"
            dialog.DefaultExt = "csv"
            If dialog.ShowDialog(Me) = DialogResult.OK Then
                If sender Is uxExportToCsvActiveAlerts Then
                    ExportToCsv(uxGridAlerts, dialog.FileName)
                Else
                    ExportToCsv(uxGridArchiveAlerts, dialog.FileName)
                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Writes the grid's visible columns to fileName as the grid shows them, header row first and
    ''' one line a row. A field holding a comma or a quote is quoted, its quotes doubled; the image
    ''' column that marks new alerts gives an empty field.
    ''' </summary>
    Private Sub ExportToCsv(ByVal grid As DataGridView, ByVal fileName As String)
        Dim csv As New StringBuilder
        Dim field As String
        ' Row -1 stands for the header row.
        For rowIndex As Integer = -1 To grid.Rows.Count - 1
            Dim fields As New Generic.List(Of String)
            For Each column As DataGridViewColumn In grid.Columns
                If column.Visible Then
                    If rowIndex = -1 Then
                        field = column.HeaderText
                    ElseIf TypeOf column Is DataGridViewImageColumn Then
                        field = String.Empty
                    Else
                        field = Convert.ToString(grid.Rows(rowIndex).Cells(column.Index).FormattedValue)
                    End If
                    If field.Contains(",") Or field.Contains("""") Then field = """" & field.Replace("""", """""") & """"
                    fields.Add(field)
                End If
            Next
            csv.AppendLine(String.Join(",", fields))
        Next
        IO.File.WriteAllText(fileName, csv.ToString())
    End Sub

    ''' <summary>
    ''' Sends the ids of all checked rows in alertsGrid, joined as e.g. "12,15,31", to the service
    ''' with the new status (alertsDeleted, alertsArchived, or alertsActive to unarchive), then mirrors
    ''' the change in the Alerts table and refreshes the grids, tree fonts and tray icon.
    ''' </summary>
    Private Sub UpdateAlertStatus(ByVal alertStatus As Integer, ByVal alertsGrid As DataGridView)


        Dim alertIdColumnName As String
        Dim alertIdsBuilder As New System.Text.StringBuilder

        Dim hasAlertsSelected As Boolean = False
        Dim alert As DataRow

        Dim alertId As Integer = 0
        Dim selectColumnName As String = ""
        Dim displayedAlertsView As DataView

        ' The grid is told apart by its Name; any grid not named "uxGridAlerts" is handled as the
        ' archive grid.
        If alertsGrid.Name = "uxGridAlerts" Then

            selectColumnName = "SelectAlerts"
            alertIdColumnName = "AlertId"

        Else

            selectColumnName = "SelectAlertsArchive"
            alertIdColumnName = "ArchiveAlertId"

        End If

        Try

            For Each row As DataGridViewRow In alertsGrid.Rows

                ' CBool of an empty cell (Nothing) is False, so rows never ticked are skipped.
                If CBool(row.Cells(selectColumnName).Value) Then

                    hasAlertsSelected = True

                    If alertIdsBuilder.Length > 0 Then
                        alertIdsBuilder.Append(",")
                    End If

                    alertIdsBuilder.Append(row.Cells(alertIdColumnName).Value.ToString())

                    ' alertId comes from a row that is both checked and selected; with several
                    ' such rows the last one wins, with none it stays 0. It only decides whether
                    ' the details pane is cleared.
                    If row.Selected Then

                        alertId = CInt(row.Cells(alertIdColumnName).Value.ToString())

                    End If

                End If

            Next

            If Not hasAlertsSelected Then

                MsgBox("No alerts are selected.", MsgBoxStyle.OkOnly, My.Settings.ApplicationTitle)
                Return

            End If

            ' Only deletion asks for confirmation; archiving proceeds at once.
            If hasAlertsSelected And alertStatus = alertsDeleted Then

                If MsgBox("Are you sure you want to delete selected alerts?", MsgBoxStyle.YesNo, My.Settings.ApplicationTitle) = MsgBoxResult.No Then
                    Return
                End If

            End If

            'If the selected alert is changed,
            'Remove the alert information from the information window.

            If Not uxInformation.Tag Is Nothing AndAlso uxInformation.Tag.ToString().Equals(alertId.ToString()) Then

                uxInformation.Text = String.Empty

            End If

            Me.InitiateWebService()

            ' The server is updated before the local rows, so if this call throws the local
            ' statuses and states stay as they were.
            Me.salesPeriodService.UpdateAlertStatus(alertStatus, alertIdsBuilder.ToString())

            For Each strAlertId As String In alertIdsBuilder.ToString().Split(",")

                alert = _mainDataSet.Tables("Alerts").Rows.Find(strAlertId)

                If Not alert Is Nothing Then

                    alert.Item("lnk_AlertStatusId") = alertStatus
                    ' Archived and deleted alerts are also marked read, whichever grid they came
                    ' from.
                    alert.Item("lnk_AlertStateId") = MainForm.AlertState.Read

                End If

            Next

            If alertStatus = alertsArchived Then

                ' Every refresh below uses the trigger whose alerts the grids show, the selected row
                ' of uxGridTriggers; with no trigger selected this throws and ends in the catch block.
                Me.DisplayAlertsByTrigger(uxGridTriggers.SelectedRows(0).Cells("TriggerId").Value().ToString(), True, True)

            ElseIf alertStatus = alertsDeleted And alertsGrid.Name = "uxGridAlerts" Then

                Me.DisplayAlertsByTrigger(uxGridTriggers.SelectedRows(0).Cells("TriggerId").Value().ToString(), True, False)

            End If

            If alertsGrid.Name = "uxGridAlerts" Then

                ' When the shown trigger has no remaining alerts with state 1 and status 1, its
                ' tree node gets a regular font; the same check is then made for its source node.
                ' The trigger node key is the text of cell 1 followed by cell 0, under the source
                ' node keyed by cell 1.
                displayedAlertsView = New DataView(Me._mainDataSet.Tables("Alerts"), "lnk_AlertStateId='1' and lnk_AlertStatusId='1' and lnk_orderDetails_SalesPeriod_Sources_TriggerId = " & uxGridTriggers.SelectedRows(0).Cells("TriggerId").Value().ToString() & " And lnk_OrderDetails_SalesPeriod_Sources_TriggerId not in(" & _triggerIdsToSkip & ")", vbNullString, DataViewRowState.CurrentRows)
                If displayedAlertsView.Count = 0 Then
                    Me.uxTree.Nodes("HeadNode").Nodes(uxGridTriggers.SelectedRows(0).Cells(1).Value().ToString).Nodes(uxGridTriggers.SelectedRows(0).Cells(1).Value().ToString & uxGridTriggers.SelectedRows(0).Cells(0).Value().ToString).NodeFont = New System.Drawing.Font(Me.Font, FontStyle.Regular)

                    displayedAlertsView = New DataView(Me._mainDataSet.Tables("Alerts"), "lnk_AlertStateId='1' and lnk_AlertStatusId='1' and sourceId = " & uxGridTriggers.SelectedRows(0).Cells("lnk_SourceId").Value().ToString() & " And SourceId not in(" & _sourceIdsToSkip & ")", vbNullString, DataViewRowState.CurrentRows)

                    If displayedAlertsView.Count = 0 Then
                        Me.uxTree.Nodes("HeadNode").Nodes(uxGridTriggers.SelectedRows(0).Cells(1).Value().ToString).NodeFont = New System.Drawing.Font(Me.Font, FontStyle.Regular)
                    End If

                End If

                ' Counts matching alerts over all triggers and sources not skipped; with none left
                ' the tray icon goes back to the no-alert icon.
                displayedAlertsView = New DataView(Me._mainDataSet.Tables("Alerts"), "lnk_AlertStateId='1' and lnk_AlertStatusId='1' and  lnk_OrderDetails_SalesPeriod_Sources_TriggerId not in(" & _triggerIdsToSkip & ") and SourceId not in (" & _sourceIdsToSkip & ")", vbNullString, DataViewRowState.CurrentRows)
                If displayedAlertsView.Count = 0 Then
                    Me.NotifyIcon1.Icon = My.Resources.RunningNOAlert_16x16
                End If
            End If

            If alertsGrid.Name = "uxGridAlerts" Then

                If alertStatus = alertsArchived Then

                    Me.DisplayAlertsByTrigger(uxGridTriggers.SelectedRows(0).Cells("TriggerId").Value().ToString(), True, True)

                Else

                    Me.DisplayAlertsByTrigger(uxGridTriggers.SelectedRows(0).Cells("TriggerId").Value().ToString(), True, False)

                End If

                If Me.uxGridAlerts.Rows.Count > 0 Then

                    ' With rows left, the pane shows the first one; with none, it keeps whatever
                    ' text remains.
                    UpdateBottomPaneInformation(Type.Alerts, 0)

                End If

            ElseIf alertsGrid.Name = "uxGridArchiveAlerts" Then

                If alertStatus = alertsActive Then

                    Me.DisplayAlertsByTrigger(uxGridTriggers.SelectedRows(0).Cells("TriggerId").Value().ToString(), True, True)

                Else

                    Me.DisplayAlertsByTrigger(uxGridTriggers.SelectedRows(0).Cells("TriggerId").Value().ToString(), False, True)

                End If

                If Me.uxGridArchiveAlerts.Rows.Count > 0 Then

                    UpdateBottomPaneInformation(Type.ArchiveAlerts, 0)

                End If

            End If

            displayedAlertsView = Nothing

        Catch ex As Exception

            ' Only these three statuses have a message; a failure with any other status shows
            ' nothing.
            If alertStatus = alertsDeleted Then

                MsgBox("Unable to delete alerts. Please try again.", MsgBoxStyle.OkCancel, My.Settings.ApplicationTitle)

            End If

            If alertStatus = alertsArchived Then

                MsgBox("Unable to move alerts to archive. Please try again.", MsgBoxStyle.OkCancel, My.Settings.ApplicationTitle)

            End If

            If alertStatus = alertsActive Then

                MsgBox("Unable to unarchive alerts. Please try again.", MsgBoxStyle.OkCancel, My.Settings.ApplicationTitle)

            End If

        Finally

            ' This also runs after the early Returns above, which happen before the service is
            ' initiated in this call.
            If Not Me.salesPeriodService Is Nothing Then Me.salesPeriodService.Dispose()

            salesPeriodService = Nothing
            alertIdsBuilder = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' Same behaviour as uxSelectAll_CheckedChanged for the archive grid, using the same
    ''' _AlertUnselected flag.
    ''' </summary>
    Private Sub uxSelectAllArchiveAlerts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uxSelectAllArchiveAlerts.CheckedChanged

        If Me.uxSelectAllArchiveAlerts.Checked Then

            For Each row As DataGridViewRow In Me.uxGridArchiveAlerts.Rows
                row.Cells("SelectAlertsArchive").Value = True
            Next

            _AlertUnselected = False

        Else

            If Not _AlertUnselected Then
                For Each row As DataGridViewRow In Me.uxGridArchiveAlerts.Rows
                    row.Cells("SelectAlertsArchive").Value = False
                Next

            End If

        End If

    End Sub

#End Region

End Class
