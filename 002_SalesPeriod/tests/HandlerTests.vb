Imports System.IO
Imports System.Net
Imports System.Net.Sockets

Public Class HandlerTests

    <Fact>
    Sub MarkReadAndUnreadChangeTheTickedAlertsStateAndTheBoldFonts()
        Dim login As LoginForm = SignIn()
        Dim main As MainForm = login.mainForm
        Try
            Dim alert As DataRow = PushAlert(main, "MarkCo")
            ' ClickSource finds source 11's row among the bound SourceId strings and calls the
            ' grid's CellClick handler with that row index, so the grid must already list source
            ' 11.
            ClickSource(main, "11")
            main.TabControl1.SelectedIndex = 1
            main.TabControl3.SelectedIndex = 1
            ' Answer empties Answered and restarts the dialog timer, so the "no alerts" box raised
            ' by the first Mark Read click, with nothing ticked, is the single entry that the next
            ' assert reads.
            Answer(DialogResult.OK)
            main.uxMarkRead.PerformClick()
            Assert.Equal("No alerts are selected.", Answered.Single())

            ' Every alert of trigger 21 is ticked, so none of its new alerts is left after Read.
            Dim node As TreeNode = main.uxTree.Nodes("HeadNode").Nodes("11").Nodes("1121")
            main.uxSelectAllAlerts.Checked = True
            main.uxMarkRead.PerformClick()
            ' No Pump is used here, so the click must change both the program's own DataRow and
            ' the web service's copy before it returns: state 2 after Read, 1 after Unread.
            Assert.Equal(2, alert("lnk_AlertStateId"))
            Assert.Equal(2, AtService(alert(0))("lnk_AlertStateId"))
            Assert.False(node.NodeFont.Bold)

            main.uxMarkUnread.PerformClick()
            Assert.Equal(1, alert("lnk_AlertStateId"))
            Assert.Equal(1, AtService(alert(0))("lnk_AlertStateId"))
            Assert.True(node.NodeFont.Bold)
        Finally
            ' Tests run one at a time and share the settings, so signing out in Finally keeps a
            ' failed assert from leaving a live session for the next test.
            SignOut(login)
        End Try
    End Sub

    <Fact>
    Sub UnarchiveBringsTheTickedAlertsBack()
        Dim login As LoginForm = SignIn()
        Dim main As MainForm = login.mainForm
        Try
            Dim alert As DataRow = PushAlert(main, "UnarchiveCo")
            ClickSource(main, "11")
            main.TabControl1.SelectedIndex = 1
            main.TabControl3.SelectedIndex = 1
            ' Tick looks up the row by the alert's id as a string among the bound AlertId values;
            ' an id that is not listed gives index -1, and Rows(-1) throws.
            Tick(main.uxGridAlerts, "SelectAlerts", alert(0))
            main.uxAddToArchive.PerformClick()
            ' The archive grid is used only after its tab, index 2, is selected.
            main.TabControl3.SelectedIndex = 2
            Tick(main.uxGridArchiveAlerts, "SelectAlertsArchive", alert(0))
            main.uxUnArchive.PerformClick()
            ' Bound returns strings, so the DataRow id is compared through ToString.
            Assert.Contains(alert(0).ToString(), Bound(main.uxGridAlerts, "OrderDetails_SalesPeriod_Sources_Triggers_AlertId"))
            Assert.DoesNotContain(alert(0).ToString(), Bound(main.uxGridArchiveAlerts, "OrderDetails_SalesPeriod_Sources_Triggers_AlertId"))
            ' Unarchiving sets lnk_AlertStatusId at the service back to 1; this column is separate
            ' from lnk_AlertStateId, which Read and Unread change.
            Assert.Equal(1, AtService(alert(0))("lnk_AlertStatusId"))
        Finally
            SignOut(login)
        End Try
    End Sub

    <Fact>
    Sub TheCsvHasTheVisibleColumnsAndQuotesCommasAndQuotes()
        Dim login As LoginForm = SignIn()
        Dim main As MainForm = login.mainForm
        ' GetTempFileName creates an empty file, and the Finally block deletes it.
        Dim file As String = Path.GetTempFileName()
        Try
            CallPrivate(main, "DisplayAlertsByTrigger", 22, True, False)
            ' The edit goes through the grid's DataRowView. The expected field is wrapped in
            ' quotes with each inner quote doubled, so Acme, "Best" Inc. is written as "Acme,
            ' ""Best"" Inc.", with a comma on both sides because the column is neither first nor
            ' last.
            CType(main.uxGridAlerts.Rows(0).DataBoundItem, DataRowView)("Alert_CompanyName") = "Acme, ""Best"" Inc."
            CallPrivate(main, "ExportToCsv", main.uxGridAlerts, file)
            Dim lines() As String = IO.File.ReadAllLines(file)
            ' The header line must be the HeaderText of the visible columns only, in Columns
            ' order, joined with plain commas.
            Dim headers As IEnumerable(Of String) = main.uxGridAlerts.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).Select(Function(c) c.HeaderText)
            Assert.Equal(String.Join(",", headers), lines(0))
            ' The file holds one header line plus one line per grid row.
            Assert.Equal(main.uxGridAlerts.Rows.Count + 1, lines.Length)
            Assert.Contains(",""Acme, """"Best"""" Inc."",", lines(1))
        Finally
            IO.File.Delete(file)
            SignOut(login)
        End Try
    End Sub

    <Fact>
    Sub UntickingOneAlertUnderSelectAllKeepsTheOthersTicked()
        Dim login As LoginForm = SignIn()
        Dim main As MainForm = login.mainForm
        Try
            ' A second alert is added to trigger 22 so that row 1 exists and can be checked after
            ' row 0 is unticked.
            PushAlert(main, "SelectCo", 22)
            CallPrivate(main, "DisplayAlertsByTrigger", 22, True, False)
            main.uxSelectAllAlerts.Checked = True
            Dim tick As DataGridViewCell = main.uxGridAlerts.Rows(0).Cells("SelectAlerts")
            tick.Value = False
            ' The cell is cleared first, and then the click handler is invoked as a real click
            ' would call it.
            CallPrivate(main, "uxGridAlerts_CellClick", main.uxGridAlerts, New DataGridViewCellEventArgs(tick.ColumnIndex, 0))
            ' Pump keeps processing messages for up to ten seconds until the select-all box is
            ' cleared.
            Assert.True(Pump(Function() Not main.uxSelectAllAlerts.Checked))
            Assert.True(CBool(Field(main, "_AlertUnselected")))
            Assert.True(CBool(main.uxGridAlerts.Rows(1).Cells("SelectAlerts").Value))
        Finally
            SignOut(login)
        End Try
    End Sub

    <Fact>
    Sub TheConnectionCheckReconnectsADroppedChannel()
        Dim login As LoginForm = SignIn()
        Dim main As MainForm = login.mainForm
        ' Port 0 lets the system choose a free loopback port.
        Dim server As New TcpListener(IPAddress.Loopback, 0)
        server.Start()
        Try
            ' The channel is moved to a server of the test's own, which then drops it.
            SalesPeriod.My.MySettings.Default("AlertServerPort") = CType(server.LocalEndpoint, IPEndPoint).Port
            login.OpenChannel()
            Dim dropped As TcpClient = login.client
            ' Accepting the connection and closing it at once drops the channel from the server
            ' side.
            server.AcceptTcpClient().Close()
            Assert.True(main.TimerChechTCPConnection.Enabled)
            ' Poll with SelectRead turns true once the peer has closed the connection, so this
            ' waits until the client can see the drop.
            Assert.True(Pump(Function() login.client.Client.Poll(0, SelectMode.SelectRead)))
            ' The tick handler is called directly instead of waiting for the timer's interval.
            CallPrivate(main, "TimerChechTCPConnection_Tick", main.TimerChechTCPConnection, EventArgs.Empty)
            Dim again As TcpClient = server.AcceptTcpClient()
            Assert.Equal("[Initialized]|1001|", New StreamReader(again.GetStream()).ReadLine())
            Assert.False(dropped.Connected)
        Finally
            server.Stop()
            SalesPeriod.My.MySettings.Default("AlertServerPort") = 8732
            SignOut(login)
        End Try
    End Sub

End Class
