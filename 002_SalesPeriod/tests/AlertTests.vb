Imports System.IO
Imports SalesPeriod.com.zalvovan.secure

''' <summary>
''' Drives the signed-in main window and checks its grids, captions, tree fonts and the service's
''' data. Each test signs in, calls private handlers by name or clicks buttons, then asserts.
''' SignOut sits in Finally so that a failing assertion still ends the session. Tests that push
''' alerts or change sources through Standin wait with Pump until the window shows the change.
''' </summary>
Public Class AlertTests

    <Fact>
    Sub DisplayAlertsByTriggerShowsItsActiveAndArchivedAlertsNewestFirst()
        Dim login As LoginForm = SignIn()
        Dim main As MainForm = login.mainForm
        Try
            ' Trigger 22 with both flags on fills both grids: every active row must have status 1
            ' and trigger 22, and the archive grid only status 4.
            CallPrivate(main, "DisplayAlertsByTrigger", 22, True, True)
            Assert.NotEmpty(Bound(main.uxGridAlerts, "lnk_AlertStatusId"))
            Assert.All(Bound(main.uxGridAlerts, "lnk_AlertStatusId"), Sub(status) Assert.Equal("1", status))
            Assert.All(Bound(main.uxGridAlerts, "lnk_OrderDetails_SalesPeriod_Sources_TriggerId"), Sub(id) Assert.Equal("22", id))
            Dim dates As List(Of Date) = main.uxGridAlerts.Rows.Cast(Of DataGridViewRow)().Select(Function(row) CDate(CType(row.DataBoundItem, DataRowView)("Alert_DateTimeStamp"))).ToList()
            ' Comparing the dates with their own descending sort checks newest-first order; since
            ' the sort is stable, equal stamps pass in either order.
            Assert.Equal(dates.OrderByDescending(Function(d) d), dates)
            ' The caption counts the rows shown; for example, 3 rows give "3 active alert(s).".
            Assert.Equal(main.uxGridAlerts.Rows.Count & " active alert(s).", main.uxCaptionActiveAlerts.Text)
            Assert.True(main.uxAddToArchive.Enabled)
            Assert.Equal(New List(Of String) From {"4"}, Bound(main.uxGridArchiveAlerts, "lnk_AlertStatusId").Distinct().ToList())
            Assert.True(main.uxUnArchive.Enabled)

            ' Only the grid asked for is bound again.
            CallPrivate(main, "DisplayAlertsByTrigger", 0, False, True)
            ' Trigger 0 still fills the active grid, while the archive grid, not asked for, ends
            ' with no rows and uxUnArchive turns off.
            Assert.NotEqual(0, main.uxGridAlerts.Rows.Count)
            Assert.Equal(0, main.uxGridArchiveAlerts.Rows.Count)
            Assert.False(main.uxUnArchive.Enabled)

            ' A removed trigger's alerts stay out.
            main.GetType().GetField("_triggerIdsToSkip", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(main, "0,22")
            CallPrivate(main, "DisplayAlertsByTrigger", 22, True, True)
            Assert.Equal(0, main.uxGridAlerts.Rows.Count)
            Assert.Equal("No active alerts.", main.uxCaptionActiveAlerts.Text)
            Assert.False(main.uxAddToArchive.Enabled)
        Finally
            SignOut(login)
        End Try
    End Sub

    <Fact>
    Sub ClickingASourceShowsItsTriggersAndTheFirstTriggersAlerts()
        Dim login As LoginForm = SignIn()
        Dim main As MainForm = login.mainForm
        Try
            ' Source 11 lists triggers 21 and 22 in that order, and the alert grid shows the first
            ' trigger's alerts.
            ClickSource(main, "11")
            Assert.Equal(New List(Of String) From {"21", "22"}, Bound(main.uxGridTriggers, "OrderDetails_SalesPeriod_Sources_TriggerId"))
            Assert.All(Bound(main.uxGridAlerts, "lnk_OrderDetails_SalesPeriod_Sources_TriggerId"), Sub(id) Assert.Equal("21", id))
            ' Row index 1 is trigger 22: the information text starts with "Trigger Name" and only
            ' 22's alerts remain.
            CallPrivate(main, "uxGridTriggers_CellClick", main.uxGridTriggers, New DataGridViewCellEventArgs(0, 1))
            Assert.StartsWith("Trigger Name", main.uxInformation.Text)
            Assert.Equal(New List(Of String) From {"22"}, Bound(main.uxGridAlerts, "lnk_OrderDetails_SalesPeriod_Sources_TriggerId").Distinct().ToList())

            ' On the Sources tab, with the tree focused and no source row selected, as when a push
            ' removed a source, the inner tab's change picks no row.
            main.TabControl1.SelectedIndex = 0
            main.uxTree.Focus()
            ' Focus is awaited before the tab change, so the handler sees the tree focused.
            Assert.True(Pump(Function() main.uxTree.Focused))
            main.uxGridSources.ClearSelection()
            CallPrivate(main, "TabControl1_SelectedIndexChanged", main.TabControl3, EventArgs.Empty)
            Assert.Empty(main.uxGridSources.SelectedRows)
        Finally
            SignOut(login)
        End Try
    End Sub

    <Fact>
    Sub ArchiveAndDeleteActOnTheTickedAlertsHereAndAtTheService()
        Dim login As LoginForm = SignIn()
        Dim main As MainForm = login.mainForm
        Try
            ' The first column of the pushed row is used as the alert id.
            Dim archived As Integer = PushAlert(main, "ArchiveCo")(0)
            Dim deleted As Integer = PushAlert(main, "DeleteCo")(0)
            ClickSource(main, "11")
            main.TabControl1.SelectedIndex = 1
            main.TabControl3.SelectedIndex = 1
            ' The SelectAlerts box of that alert's row is ticked, so the archive button acts on it
            ' alone.
            Tick(main.uxGridAlerts, "SelectAlerts", archived)
            main.uxAddToArchive.PerformClick()
            Assert.DoesNotContain(archived.ToString(), Bound(main.uxGridAlerts, "OrderDetails_SalesPeriod_Sources_Triggers_AlertId"))
            Assert.Contains(archived.ToString(), Bound(main.uxGridArchiveAlerts, "OrderDetails_SalesPeriod_Sources_Triggers_AlertId"))

            ' The Yes answer is queued before the click so that the delete question is answered;
            ' Answered keeps the question's text.
            Answer(DialogResult.Yes)
            Tick(main.uxGridAlerts, "SelectAlerts", deleted)
            main.uxDeleteAlerts.PerformClick()
            Assert.Equal("Are you sure you want to delete selected alerts?", Answered.Single())
            Assert.DoesNotContain(deleted.ToString(), Bound(main.uxGridAlerts, "OrderDetails_SalesPeriod_Sources_Triggers_AlertId"))
            ' The deleted alert leaves the grid but stays in the local table with status 2, while
            ' the service keeps the archived one at status 4 and has no row for the deleted one.
            Assert.Equal(2, Alerts(main).Rows.Find(deleted)("lnk_AlertStatusId"))

            Assert.Equal(4, AtService(archived)("lnk_AlertStatusId"))
            Assert.Null(AtService(deleted))
        Finally
            SignOut(login)
        End Try
    End Sub

    <Fact>
    Sub ArchivingAnAlertOfTheSecondTriggerKeepsThatTriggerShown()
        Dim login As LoginForm = SignIn()
        Dim main As MainForm = login.mainForm
        Try
            ' Source 12's second trigger, 24, has one alert, 105, which is new.
            ClickSource(main, "12")
            main.TabControl1.SelectedIndex = 1
            main.TabControl3.SelectedIndex = 1
            ' A click on the second trigger's row makes it the one selected, and shows its alerts.
            main.uxGridTriggers.ClearSelection()
            main.uxGridTriggers.Rows(1).Selected = True
            CallPrivate(main, "uxGridTriggers_CellClick", main.uxGridTriggers, New DataGridViewCellEventArgs(0, 1))
            Tick(main.uxGridAlerts, "SelectAlerts", 105)
            main.uxAddToArchive.PerformClick()
            ' Alert 105 is then the only archived alert and the active grid is empty.
            Assert.Equal(New List(Of String) From {"105"}, Bound(main.uxGridArchiveAlerts, "OrderDetails_SalesPeriod_Sources_Triggers_AlertId"))
            Assert.Equal(0, main.uxGridAlerts.Rows.Count)
            ' Node key 1224 is source 12 followed by trigger 24; reading its font requires the
            ' node to still exist, and with no new alert left it is no longer bold.
            Assert.False(main.uxTree.Nodes("HeadNode").Nodes("12").Nodes("1224").NodeFont.Bold)
        Finally
            SignOut(login)
        End Try
    End Sub

    <Fact>
    Sub SelectAllTicksAndClearsEveryAlert()
        Dim login As LoginForm = SignIn()
        Dim main As MainForm = login.mainForm
        Try
            CallPrivate(main, "DisplayAlertsByTrigger", 22, True, True)
            ' Both directions are checked: ticking the box sets every row's SelectAlerts cell, and
            ' clearing it clears every one.
            main.uxSelectAllAlerts.Checked = True
            Assert.All(main.uxGridAlerts.Rows.Cast(Of DataGridViewRow)(), Sub(row) Assert.True(CBool(row.Cells("SelectAlerts").Value)))
            main.uxSelectAllAlerts.Checked = False
            Assert.All(main.uxGridAlerts.Rows.Cast(Of DataGridViewRow)(), Sub(row) Assert.False(CBool(row.Cells("SelectAlerts").Value)))
        Finally
            SignOut(login)
        End Try
    End Sub

    <Fact>
    Sub APushedAlertIsMergedAndAnswered()
        Dim login As LoginForm = SignIn()
        Dim main As MainForm = login.mainForm
        Try
            Dim log As String = Environment.GetEnvironmentVariable("SALESPERIOD_STANDIN_LOG")
            ' Replies are counted before the push, so the wait below looks for exactly one more.
            Dim replies As Integer = Answers(log)
            Dim alert As DataRow = PushAlert(main, "PushCo")
            ' A freshly merged alert has state 1, and its trigger's node 1121 turns bold.
            Assert.Equal(1, alert("lnk_AlertStateId"))
            Assert.True(main.uxTree.Nodes("HeadNode").Nodes("11").Nodes("1121").NodeFont.Bold)
            Assert.True(Pump(Function() Answers(log) = replies + 1))
        Finally
            SignOut(login)
        End Try
    End Sub

    <Fact>
    Sub APushLongAfterTheChannelOpenedIsStillTaken()
        Dim login As LoginForm = SignIn()
        Try
            ' Longer than the library's 60 s receive timeout.
            Threading.Thread.Sleep(62000)
            ' The test passes when this push arrives and is taken after the long wait.
            PushAlert(login.mainForm, "LateCo")
        Finally
            SignOut(login)
        End Try
    End Sub

    <Fact>
    Sub AfterASummaryOfManyNewAlertsTheNextAlertIsShownByItself()
        Dim login As LoginForm = SignIn()
        Dim main As MainForm = login.mainForm
        Try
            ' Six alerts come in one batch, as after missed pushes. The stand-in's own pushes wait
            ' unpumped until then, and bring nothing new afterwards.
            Using service As New SalesPeriodWebService
                ' The expected stamp is the current one plus 6, one per alert sent; SpinUntil
                ' gives the service up to 10 s to reach it.
                Dim stamp As Integer = service.GetServerIds(1001).Tables(0).Rows(0)("ServerAlertTimeStamp") + 6
                For i As Integer = 1 To 6
                    Standin("alert 22 BatchCo" & i & " Doe Jane")
                Next
                Assert.True(Threading.SpinWait.SpinUntil(Function() service.GetServerIds(1001).Tables(0).Rows(0)("ServerAlertTimeStamp") = stamp, 10000))
                ' The update message carries the stamp between bars, in the form "[New
                ' Alerts]|stamp|0|0".
                main.GetNewUpdates("[New Alerts]|" & stamp & "|0|0")
            End Using
            ' Six alerts at once give one summary text rather than six pop-ups.
            Assert.Equal("You have 6 new alert(s).", Field(main._taskbarNotifier1, "_text"))
            PushAlert(main, "LoneCo", 22)
            ' The next single alert shows its own text, starting with its company name.
            Assert.True(Pump(Function() CStr(Field(main._taskbarNotifier1, "_text")).StartsWith("LoneCo")))
        Finally
            SignOut(login)
        End Try
    End Sub

    Private Shared Function Answers(ByVal log As String) As Integer
        ' FileShare.ReadWrite lets the log be read while its writer still holds it open.
        Using reader As New StreamReader(New FileStream(log, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            ' Only lines ending in "says [New Data Received]" count as replies.
            Return reader.ReadToEnd().Split(vbLf).Count(Function(line) line.EndsWith("says [New Data Received]"))
        End Using
    End Function

    <Fact>
    Sub ARemovedSourceLeavesTheTreeAndTheGrids()
        Dim login As LoginForm = SignIn()
        Dim main As MainForm = login.mainForm
        Try
            Standin("source 13 2")
            Assert.True(Pump(Function() main.uxTree.Nodes("HeadNode").Nodes("13") Is Nothing))
            ' The source leaves both the tree and the sources grid.
            Assert.DoesNotContain("13", Bound(main.uxGridSources, "OrderDetails_SalesPeriod_SourceId"))
        Finally
            SignOut(login)
            ' This sits in Finally, after SignOut, so it is sent even when an assertion fails.
            Standin("source 13 1")
        End Try
    End Sub

End Class
