' Keeps the main window's source and trigger tree, its grids and the bottom information pane in
' step with incoming data sets and with user clicks and tab changes. AddUpdateSourcesTriggers
' merges Sources and Triggers rows into uxTree: it adds unknown ids as nodes, removes nodes whose
' status is 2, 3 or above 10, and renames the rest. On removal it also drops the matching grid row
' and appends the id to _sourceIdsToSkip or _triggerIdsToSkip. It then recounts the active alerts
' to decide whether the tray icon should switch to the no-alert image. Every active-alert filter
' built here reads those two skip lists. The grid click handlers rebind the trigger grid and pass
' the chosen trigger id to DisplayAlertsByTrigger, while the tree expand and collapse handlers
' keep a comma-separated record of expanded node tags in _SourcesExpanded.
Partial Public Class MainForm
   Inherits System.Windows.Forms.Form

   Private _isSignInSucceeded As Boolean = False
   Private _AlertUnselected As Boolean = False
   ''' <summary>
   ''' Comma-separated Tag values of the tree nodes that are currently expanded, kept by
   ''' uxTree_AfterExpand and uxTree_AfterCollapse; an empty string means none are recorded.
   ''' </summary>
   Private _SourcesExpanded As String = String.Empty
   Public isSignedIn As Boolean = False
   Public _hasInitiated As Boolean = False
   Private _hasNewAlerts As Boolean = False
   Friend minimizedFirstTime As Boolean = False
   Private _UserAlertTimeStamp As Integer = 0
   Private _ServerAlertTimeStamp As Integer = 0
   Private _UserTriggerTimeStamp As Integer = 0
   Private _ServerTriggerTimeStamp As Integer = 0
   Private _UserSourceTimeStamp As Integer = 0
   Private _ServerSourceTimeStamp As Integer = 0
   Private _serverAlertId As Integer = 0
   Private _userAlertId As Integer = 0
   Private _triggersUpdatedDeleted As Integer = 0
   Private _sourcesUpdatedDeleted As Integer = 0
   Private _alertsUpdatedDeleted As Integer = 0
   ''' <summary>
   ''' Both skip lists start as "0" so the "not in (...)" clauses in the alert filters always have
   ''' at least one value. Removed ids are appended after a comma, so removing trigger 12 turns "0"
   ''' into "0,12".
   ''' </summary>
   Private _triggerIdsToSkip As String = "0"
   Private _sourceIdsToSkip As String = "0"

   ''' <summary>
   ''' Sets up the popup notifier and the tray icon before any sign-in, and keeps the LoginForm it
   ''' was given in loginForm.
   ''' </summary>
   Public Sub New(ByVal form As LoginForm)
      InitializeComponent()
      _taskbarNotifier1 = New TaskBarNotifier
      With _taskbarNotifier1
         .Text = "SalesPeriod Alert"
         ' The same magenta colour, 255,0,255, is passed with both the background and the close
         ' bitmaps; the close button sits at 244,4 on the skin.
         .SetBackgroundBitmap(My.Resources.Skin1, Color.FromArgb(255, 0, 255))
         .SetCloseBitmap(My.Resources.close, Color.FromArgb(255, 0, 255), New Point(244, 4))
         .TitleRectangle = New Rectangle(12, 0, 250, 68)
         .TextRectangle = New Rectangle(12, 43, 200, 68)
         .NormalContentFont = New Font(Me.Font.FontFamily, 9, FontStyle.Bold)
         .HoverContentFont = New Font(Me.Font.FontFamily, 9, FontStyle.Bold)
         .CloseButtonClickEnabled = True
         .TitleClickEnabled = False
         .TextClickEnabled = False
         .DrawTextFocusRect = False
         .KeepVisibleOnMouseOver = True
         .ReShowOnMouseOver = True
         .Opacity = 50
      End With
      customer = New Customer
      ' Until sign-in the tray shows the not-logged-in icon and tooltip.
      With NotifyIcon1
         .Icon = My.Resources.NotLoggedin_16x16
         .Text = "SalesPeriod (not signed in)"
         .Visible = True
      End With
      loginForm = form
   End Sub

   ''' <summary>
   ''' Called with a data set that may hold a "Sources" table, a "Triggers" table, both or neither.
   ''' Each row either adds a node, removes one, or refreshes an existing node's text. Sources are
   ''' handled first so that triggers in the same call can find their parent node.
   ''' </summary>
   Private Sub AddUpdateSourcesTriggers(ByVal dbDataSet As DataSet)

      Dim boolIsCompanyNodeAdded As Boolean = False
      With uxTree
         ' The company head node is created only on the first call, with both key and Tag
         ' "HeadNode". boolIsCompanyNodeAdded remembers this so the head node is selected at the
         ' end of that first call only.
         If uxTree.Nodes.Count = 0 Then
            .Nodes.Add("HeadNode", customer.CustomerName, 2, 2)
            .Nodes.Item("HeadNode").Tag = "HeadNode"
            .Nodes.Item("HeadNode").NodeFont = New Font(Font, FontStyle.Bold)
            boolIsCompanyNodeAdded = True
         End If
         If dbDataSet.Tables.Contains("Sources") Then
            Dim headNode As TreeNode = uxTree.Nodes("HeadNode")
            Dim row As DataRow

            For Each row In dbDataSet.Tables("Sources").Rows
               ' Source nodes are keyed and tagged by column 0, and this lookup treats that value
               ' as the OrderDetails_SalesPeriod_SourceId column. Trigger lookups below rely on
               ' the same Tag.
               If Not headNode.Nodes.ContainsKey(row.Item("OrderDetails_SalesPeriod_SourceId").ToString) Then
                  headNode.Nodes.Add(row.Item(0).ToString, row.Item("Source_Name").ToString, 3, 3)
                  headNode.Nodes(row.Item(0).ToString).Tag = row.Item(0).ToString 'salesitem id
               ElseIf row.Item("lnk_SourceStatusId").ToString = 2 Or row.Item("lnk_SourceStatusId").ToString = 3 Or row.Item("lnk_SourceStatusId").ToString > 10 Then

                  ' A known source whose status is 2, 3 or above 10 is taken out of the tree, the
                  ' sources grid and the alert counts. When the tree has no sources left, the
                  ' information pane is cleared.
                  headNode.Nodes.RemoveByKey(row.Item(0).ToString)

                  If headNode.Nodes.Count = 0 Then
                     uxInformation.Text = String.Empty
                  End If
                  ' Looks for the grid row with the same source id. A selected row resets the
                  ' whole view; an unselected row is simply removed.
                  For Each sourcesRow As DataGridViewRow In uxGridSources.Rows
                     If sourcesRow.Cells.Item("sourceId").Value.ToString.Equals(row.Item("OrderDetails_SalesPeriod_SourceId").ToString) Then
                        If sourcesRow.Selected Then
                           'When the source is deleted then display all alerts

                           DisplayAlertsByTrigger(0, True, True)


                           ' Filtering triggers on id 0 leaves the triggers grid showing no real
                           ' trigger once its source is gone.
                           Dim noTriggersView As New DataView(_mainDataSet.Tables("Triggers"), "OrderDetails_SalesPeriod_Sources_TriggerId = 0", Nothing, DataViewRowState.CurrentRows)
                           uxGridTriggers.DataSource = noTriggersView
                           noTriggersView = Nothing
                           uxGridSources.Rows.Remove(sourcesRow)
                           'If A source is currently selected in the grid source and the tab is Tree
                           If TabControl1.SelectedIndex = 0 AndAlso uxGridSources.Rows.Count > 0 Then
                              uxGridSources.Rows(0).Selected = True
                              UpdateBottomPaneInformation(MainForm.Type.Sources, 0)
                           ElseIf TabControl1.SelectedIndex = 1 Then
                              If TabControl3.SelectedIndex = 0 Then
                                 uxInformation.Text = String.Empty 'Sources grid and sources tree
                              End If
                           End If
                           uxTree.SelectedNode = uxTree.Nodes.Item("HeadNode")

                           ' Both grids are rebound with the same status rule used for removal
                           ' (exclude 2, 3 and anything above 10). The id columns are hidden again
                           ' after each rebind.
                           uxGridSources.DataSource = New DataView(_mainDataSet.Tables("Sources"), " lnk_SourceStatusId Not in (2,3) and lnk_SourceStatusId <=10", Nothing, DataViewRowState.CurrentRows)
                           uxGridSources.Columns("SourceId").Visible = False
                           uxGridTriggers.DataSource = New DataView(_mainDataSet.Tables("Triggers"), " lnk_TriggerStatusId Not in (2,3) and lnk_TriggerStatusId <=10", Nothing, DataViewRowState.CurrentRows)
                           uxGridTriggers.Columns("TriggerId").Visible = False
                           DisplayAlertsByTrigger(0, True, True)
                           ' Returns the user to the first tab of each tab control so the
                           ' refreshed sources grid and tree are in view.
                           TabControl1.SelectedIndex = 0
                           TabControl3.SelectedIndex = 0
                           If uxGridSources.Rows.Count > 0 Then
                              UpdateBottomPaneInformation(MainForm.Type.Sources, 0)
                           Else
                              uxInformation.Text = String.Empty
                           End If
                           uxCaptionActiveAlerts.Text = String.Empty
                        Else
                           uxGridSources.Rows.Remove(sourcesRow)
                        End If
                        ' Leaving the loop right after a row is removed avoids continuing to
                        ' enumerate a collection that has just been changed.
                        Exit For
                     End If
                  Next
                  ' Because the list starts as "0", a comma is always added here. Removing source
                  ' 7 turns "0" into "0,7".
                  If Not String.IsNullOrEmpty(_sourceIdsToSkip) Then
                     _sourceIdsToSkip += ","
                  End If
                  _sourceIdsToSkip += row.Item(0).ToString
                  ' An active alert has status 1 and state 1 and belongs to neither a skipped
                  ' trigger nor a skipped source. When none remain, the tray icon changes to the
                  ' no-alert image; this code never switches it back to an alert icon.
                  Dim activeAlertsView As New DataView(_mainDataSet.Tables("Alerts"), " lnk_AlertStatusId=1 and lnk_AlertStateId=1 " + _
                           " And lnk_OrderDetails_SalesPeriod_Sources_TriggerId not in (" + _
                           _triggerIdsToSkip + ") And SourceId not in (" + _
                           _sourceIdsToSkip + ")", Nothing, DataViewRowState.CurrentRows)

                  If activeAlertsView.Count = 0 Then
                     NotifyIcon1.Icon = My.Resources.RunningNOAlert_16x16
                  End If
                  activeAlertsView.Dispose()
               Else
                  ' A known source with a keeping status only gets its node text renamed. The
                  ' information pane is rewritten only when its Tag says it is showing this
                  ' source.
                  headNode.Nodes(row.Item(0).ToString).Text = row.Item("Source_Name").ToString

                  If uxInformation.Tag IsNot Nothing AndAlso _
                     uxInformation.Tag.ToString.Equals(row.Item("OrderDetails_SalesPeriod_SourceId").ToString) Then
                     With uxInformation
                        .Text = String.Empty
                        .Text = "Source Name: " + row.Item("Source_Name").ToString() + vbNewLine
                        .Text += "Source Creator: " + row.Item("Source_Creator").ToString() + vbNewLine
                        ' The creation time is parsed from its string form and re-rendered as "dd
                        ' MMM yyyy HH:mm:ss", so it must be parseable under the current culture.
                        .Text += "Source Created: " + Date.Parse(CStr(row.Item("Source_CreationDateTime"))).ToString("dd MMM yyyy HH:mm:ss") + vbNewLine
                        ' The status line is added only for status 4 or higher.
                        If CInt(row.Item("lnk_SourceStatusId").ToString) >= 4 Then
                           .Text += "Source Status: " + row.Item("SourceStatusName").ToString() + vbNewLine
                        End If
                     End With
                  End If
               End If
            Next
            headNode = Nothing

         End If

         If dbDataSet.Tables.Contains("Triggers") Then
            Dim sourceNode As TreeNode
            Dim row As DataRow
            ' In trigger rows, column 1 is the parent source id and column 0 the trigger id. The
            ' trigger node key is the two strings joined, so source 5 with trigger 12 gives key
            ' "512", and the node Tag is "12".
            For Each row In dbDataSet.Tables("Triggers").Rows
               sourceNode = uxTree.Nodes("HeadNode").Nodes(row.Item(1).ToString)
               ' Trigger rows whose source has no node in the tree are ignored.
               If Not sourceNode Is Nothing Then
                  If Not sourceNode.Nodes.ContainsKey(row.Item(1).ToString + row.Item(0).ToString) Then
                     sourceNode.Nodes.Add(sourceNode.Tag.ToString + row.Item(0).ToString, row.Item("Trigger_Name"), 4, 4)
                     sourceNode.Nodes.Item(sourceNode.Tag.ToString + row.Item(0).ToString).Tag = row.Item(0).ToString ' salesItem ID
                  ElseIf row.Item("lnk_TriggerStatusId").ToString = 2 Or row.Item("lnk_TriggerStatusId").ToString = 3 Or row.Item("lnk_TriggerStatusId").ToString > 10 Then
                     ' Removing a trigger mirrors source removal: take out the tree node, handle
                     ' the grid row, add the id to the skip list and recount alerts.
                     sourceNode.Nodes.RemoveByKey(row.Item(1).ToString + row.Item(0).ToString)

                     For Each triggerRow As DataGridViewRow In uxGridTriggers.Rows                       ' grid triggers is called for two reasons if the selected triggers is to be deleted ,
                        If triggerRow.Cells.Item("TriggerId").Value.ToString.Equals(row.Item("OrderDetails_SalesPeriod_Sources_TriggerId").ToString) Then
                           If triggerRow.Selected Then                                     ' the child windows too.this point is reached either due to deleted trigger or deleted source
                              uxGridTriggers.Rows.Remove(triggerRow)
                              DisplayAlertsByTrigger(0, True, True)
                              ' What happens next depends on the visible tab. On the triggers
                              ' sub-tab with triggers left, the first trigger is selected and its
                              ' alerts are shown. On that sub-tab with none left, the view falls
                              ' back to the source node and the first tabs. On the alerts or
                              ' archive sub-tab, the pane is cleared and the view also returns to
                              ' the source.
                              If TabControl1.SelectedIndex = 1 And TabControl3.SelectedIndex = 0 And uxGridTriggers.Rows.Count > 0 Then
                                 uxGridTriggers.Rows(0).Selected = True
                                 UpdateBottomPaneInformation(MainForm.Type.Triggers, 0)
                                 DisplayAlertsByTrigger(CInt(uxGridTriggers.Rows.Item(0).Cells.Item("TriggerId").Value.ToString), True, True)
                                 uxTree.SelectedNode = sourceNode.Nodes(0)
                              ElseIf TabControl1.SelectedIndex = 1 And TabControl3.SelectedIndex = 0 And uxGridTriggers.Rows.Count = 0 Then
                                 DisplayAlertsByTrigger(0, True, True)
                                 uxTree.SelectedNode = sourceNode
                                 TabControl3.SelectedIndex = 0
                                 TabControl1.SelectedIndex = 0
                                 ' Rebinds the triggers grid to every trigger row of the affected
                                 ' source. The source id is taken from the node Tag.
                                 Dim trigView As New DataView(_mainDataSet.Tables("Triggers"), "lnk_OrderDetails_SalesPeriod_SourceId = " + sourceNode.Tag.ToString, Nothing, DataViewRowState.CurrentRows)
                                 uxGridTriggers.DataSource = trigView
                                 trigView = Nothing
                              ElseIf TabControl1.SelectedIndex = 1 And (TabControl3.SelectedIndex = 1 Or TabControl3.SelectedIndex = 2) Then
                                 uxInformation.Text = String.Empty
                                 uxTree.SelectedNode = sourceNode
                                 TabControl3.SelectedIndex = 0
                                 TabControl1.SelectedIndex = 0
                                 Dim trigView As New DataView(_mainDataSet.Tables("Triggers"), "lnk_OrderDetails_SalesPeriod_SourceId = " + sourceNode.Tag.ToString, Nothing, DataViewRowState.CurrentRows)
                                 uxGridTriggers.DataSource = trigView
                                 trigView = Nothing
                              End If
                           End If
                           Exit For
                        End If
                     Next
                     ' As with sources, the trigger id joins the skip list after a comma, for
                     ' example "0,12" becomes "0,12,15".
                     If Not String.IsNullOrEmpty(_triggerIdsToSkip) Then
                        _triggerIdsToSkip += ","
                     End If
                     _triggerIdsToSkip += row.Item(0).ToString

                     ' Counts the active alerts still left for this trigger's source, with skipped
                     ' triggers and sources excluded. At zero, the source node's font goes back to
                     ' regular.
                     Dim sourceAlertsView As New DataView(_mainDataSet.Tables("Alerts"), " lnk_AlertStatusId=1 and lnk_AlertStateId=1 " + _
                              " And SourceId = " + row.Item("lnk_OrderDetails_SalesPeriod_SourceId").ToString + _
                              " And lnk_OrderDetails_SalesPeriod_Sources_TriggerId not in (" + _
                              _triggerIdsToSkip + ") And SourceId not in (" + _
                              _sourceIdsToSkip + ")", Nothing, DataViewRowState.CurrentRows)
                     If sourceAlertsView.Count = 0 Then
                        uxTree.Nodes("HeadNode").Nodes(row.Item("lnk_OrderDetails_SalesPeriod_SourceId").ToString).NodeFont = New Font(Font, FontStyle.Regular)
                     End If
                     sourceAlertsView.Dispose()

                     ' The same overall active-alert count as in the source branch decides whether
                     ' the tray shows the no-alert icon.
                     Dim activeAlertsView As New DataView(_mainDataSet.Tables("Alerts"), " lnk_AlertStatusId=1 and lnk_AlertStateId=1 " + _
                                                  " And lnk_OrderDetails_SalesPeriod_Sources_TriggerId not in (" + _
                                                  _triggerIdsToSkip + ") And SourceId not in (" + _
                                                  _sourceIdsToSkip + ")", Nothing, DataViewRowState.CurrentRows)

                     If activeAlertsView.Count = 0 Then
                        NotifyIcon1.Icon = My.Resources.RunningNOAlert_16x16
                     End If

                     activeAlertsView.Dispose()

                  Else
                     ' A known trigger with a keeping status only has its node renamed. The pane
                     ' is rewritten only when its Tag matches this trigger id.
                     sourceNode.Nodes(row.Item(1).ToString + row.Item(0).ToString).Text = row.Item("Trigger_Name")
                     If uxInformation.Tag IsNot Nothing AndAlso _
                     uxInformation.Tag.ToString.Equals(row.Item("OrderDetails_SalesPeriod_Sources_TriggerId").ToString) Then
                        With uxInformation
                           .Text = ""
                           .Text = "Trigger Name: " + row.Item("Trigger_Name").ToString() + vbNewLine
                           .Text += "Trigger Creator: " + row.Item("Trigger_Creator").ToString() + vbNewLine
                           .Text += "Trigger Created: " + Date.Parse(CStr(row.Item("Trigger_CreationDateTime"))).ToString("dd MMM yyyy HH:mm:ss") + vbNewLine
                           ' The trigger status line is shown only for status 4 or higher, as for
                           ' sources.
                           If CInt(row.Item("lnk_TriggerStatusId").ToString) >= 4 Then
                              .Text += "Trigger Status: " + row.Item("TriggerStatusName").ToString() + vbNewLine
                           End If
                        End With
                     End If
                  End If
               End If
            Next
         End If
         .Nodes("HeadNode").Expand()

         If boolIsCompanyNodeAdded Then
            ' For initialization on beginning select the company node
            .SelectedNode = .Nodes("HeadNode")
         End If

         'this clause is added in order to refresh the display
         .Width = .Width - 1
         ' Shrinking the width by one and restoring it forces the tree to redraw after the node
         ' changes.
         .Width = .Width + 1

      End With
   End Sub

   ''' <summary>
   ''' Copies every value of the updated row into the existing row through ItemArray. It then
   ''' refreshes the information pane only when the visible alerts or archive grid shows the same
   ''' trigger and has this alert selected. Column 1 of the row is compared with the first grid
   ''' row's trigger id, and column 0 with the selected row's alert id.
   ''' </summary>
   Private Sub UpdateAlertDetails(ByVal alertUpdatedRow As DataRow, ByVal alertExistingRow As DataRow)
      Try
         With alertExistingRow
            .ItemArray = alertUpdatedRow.ItemArray
            ' Active alerts are on sub-tab 1 and archived alerts on sub-tab 2, both under main tab
            ' 1. Each grid uses its own id column names.
            If TabControl1.SelectedIndex = 1 AndAlso _
               TabControl3.SelectedIndex = 1 AndAlso _
               uxGridAlerts.Rows.Count > 0 AndAlso _
               uxGridAlerts.Rows(0).Cells.Item("lnk_TriggerId").Value.ToString.Equals(alertExistingRow(1).ToString) AndAlso _
               uxGridAlerts.SelectedRows.Count > 0 AndAlso _
               uxGridAlerts.SelectedRows(0).Cells.Item("AlertId").Value.ToString.Equals(alertExistingRow(0).ToString) Then
               uxInformation.Text = String.Empty
               UpdateBottomPaneInformation(MainForm.Type.Alerts, uxGridAlerts.SelectedRows(0).Index)
            ElseIf TabControl1.SelectedIndex = 1 AndAlso _
               TabControl3.SelectedIndex = 2 AndAlso _
               uxGridArchiveAlerts.Rows.Count > 0 AndAlso _
               uxGridArchiveAlerts.Rows(0).Cells.Item("ArchiveTriggerId").Value.ToString.Equals(alertExistingRow(1).ToString) AndAlso _
               uxGridArchiveAlerts.SelectedRows.Count > 0 AndAlso _
               uxGridArchiveAlerts.SelectedRows(0).Cells.Item("ArchiveAlertId").Value.ToString.Equals(alertExistingRow(0).ToString) Then
               uxInformation.Text = String.Empty
               UpdateBottomPaneInformation(MainForm.Type.ArchiveAlerts, uxGridArchiveAlerts.SelectedRows(0).Index)
            End If
         End With
      Catch ex As Exception

      End Try
   End Sub

   ''' <summary>
   ''' A double-click on the popup is handled exactly like a click on its text.
   ''' </summary>
   Private Sub _taskbarNotifier1_FormDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _taskbarNotifier1.FormDoubleClick
      taskbarNotifier1_TextClick(Me, e)
   End Sub

   Private Sub taskbarNotifier1_TextClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _taskbarNotifier1.TextClick
      ' Setting TopMost to true and then back to false brings the window to the front without
      ' keeping it above other windows.
      Me.TopMost = True
      Me.Show()
      If Me.WindowState = FormWindowState.Minimized Then
         Me.WindowState = FormWindowState.Normal
      End If
      Me.TopMost = False
   End Sub

   Private Sub SettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripMenuItem.Click
      ' The settings dialog is modal and is disposed explicitly, because a form shown with
      ' ShowDialog is not disposed when it closes.
      Dim settingsForm As Settings = New Settings
      settingsForm.ShowDialog(Me)
      settingsForm.Dispose()
   End Sub

   Private Sub AccountInfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccountInfoToolStripMenuItem.Click
      ' Same modal-then-dispose pattern as the settings dialog.
      Dim accountsInfoForm As AccountsInfo = New AccountsInfo
      accountsInfoForm.ShowDialog(Me)
      accountsInfoForm.Dispose()
   End Sub

   Private Sub uxGridSources_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles uxGridSources.CellClick
      ' only happens when selection changes from tree = > sources (with the tree getting focus)
      ' this is done so that a click on the headers or the vertical scroll does not cause a change in the grid trigger display
      ' note "ToString" is avoiding the "Value" = DBNull 
      ' The following code could actually go in the SelectionChanged method, but it failed for the headers and on clicking the scroll bar 
      If e.RowIndex = -1 Then Exit Sub
      ' Row index -1 is a header click and was rejected above. For a real row, the pane shows that
      ' source's details.
      UpdateBottomPaneInformation(MainForm.Type.Sources, e.RowIndex)


      ' Cell 0 of the clicked row holds the source id. Only that source's triggers with a status
      ' outside 2, 3 and above 10 are listed.
      Dim trigView As New DataView(_mainDataSet.Tables("Triggers"), "lnk_TriggerStatusId not in (2,3) and lnk_TriggerStatusId <=10 and lnk_OrderDetails_SalesPeriod_SourceId = " + uxGridSources.Rows(e.RowIndex).Cells(0).Value.ToString, Nothing, DataViewRowState.CurrentRows)

      uxGridTriggers.DataSource = trigView
      uxGridTriggers.Columns("TriggerId").Visible = False
      'If there exists at least a Trigger for that Sources Display the first one 
      If uxGridTriggers.Rows.Count > 0 Then
         ' Selects the first trigger and shows its alerts. Id 0 is passed when the source has no
         ' listed triggers.
         uxGridTriggers.Rows(0).Selected = True
         DisplayAlertsByTrigger(CInt(uxGridTriggers.Rows.Item(0).Cells.Item("TriggerId").Value.ToString), True, True)
      Else
         DisplayAlertsByTrigger(0, True, True)
      End If


   End Sub
   ''' <summary>
   ''' Shows the clicked trigger's details and alerts, then moves the tree selection to the matching
   ''' trigger node. Any exception in this work is caught and nothing further happens.
   ''' </summary>
   Private Sub uxGridTriggers_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles uxGridTriggers.CellClick
      'only happens when selection changes from tree = > sources (with the tree getting focus)
      'this is done so that a click on the headers or the vertical scroll does not cause a change in the grid trigger display
      'note "ToString" is avoiding the "Value" = DBNull 
      If e.RowIndex = -1 Then Exit Sub
      Try

         UpdateBottomPaneInformation(MainForm.Type.Triggers, e.RowIndex)
         DisplayAlertsByTrigger(CInt(uxGridTriggers.Rows.Item(e.RowIndex).Cells.Item("TriggerId").Value.ToString), True, True)
         ' The tree is synced only when the selected node is this trigger's source, or is some
         ' trigger node (level 2). A trigger node that belongs to a different source ends the
         ' handler.
         If Not uxTree.SelectedNode Is Nothing AndAlso (uxTree.SelectedNode.Tag.ToString.Equals(uxGridTriggers.Rows.Item(e.RowIndex).Cells.Item("lnk_SourceId").Value.ToString) Or uxTree.SelectedNode.Level = 2) Then
            If uxTree.SelectedNode.Level = 2 AndAlso Not uxTree.SelectedNode.Parent.Tag.ToString.Equals(uxGridTriggers.Rows.Item(e.RowIndex).Cells.Item("lnk_SourceId").Value.ToString) Then
               Exit Sub
            End If
            ' The old node's colours are reset and the new node is painted with highlight colours
            ' by hand. This keeps the selection visible while the grid, not the tree, has focus.
            uxTree.SelectedNode.BackColor = Color.FromKnownColor(KnownColor.Window)
            uxTree.SelectedNode.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
            ' Builds the trigger node key from the source id followed by the trigger id, the same
            ' way AddUpdateSourcesTriggers does. A missing node leaves SelectedNode empty, and the
            ' highlight step is skipped.
            uxTree.SelectedNode = uxTree.Nodes("HeadNode").Nodes(uxGridTriggers.Rows.Item(e.RowIndex).Cells.Item("lnk_SourceId").Value.ToString).Nodes(uxGridTriggers.Rows.Item(e.RowIndex).Cells.Item("lnk_SourceId").Value.ToString + uxGridTriggers.Rows.Item(e.RowIndex).Cells.Item("TriggerId").Value.ToString)
            If Not uxTree.SelectedNode Is Nothing Then
               uxTree.SelectedNode.Parent.Expand()
               uxTree.SelectedNode.BackColor = Color.FromKnownColor(KnownColor.Highlight)
               uxTree.SelectedNode.ForeColor = Color.FromKnownColor(KnownColor.HighlightText)
            End If
         End If
      Catch ex As Exception

      End Try
   End Sub


   Private Sub uxTree_AfterCollapse(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles uxTree.AfterCollapse
      ' Wrapping the list in commas lets the first and last entries match ",tag," too. Collapsing
      ' tag 7 in "3,7,9" goes ",3,7,9," to ",3,9," and trims to "3,9".
      If _SourcesExpanded.Contains(",") Then
         _SourcesExpanded = ("," + _SourcesExpanded + ",").Replace("," + e.Node.Tag.ToString + ",", ",").Trim(","c)
      ElseIf _SourcesExpanded = e.Node.Tag.ToString Then
         _SourcesExpanded = String.Empty
      End If
   End Sub


   ''' <summary>
   ''' Records an expanded node's Tag once. The head node's Tag "HeadNode" is recorded like any
   ''' source id.
   ''' </summary>
   Private Sub uxTree_AfterExpand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles uxTree.AfterExpand
      If _SourcesExpanded.Contains(",") Then
         ' In a multi-entry list, an already present tag is left alone. Otherwise it is appended,
         ' so "3,9" with tag 7 becomes "3,9,7".
         If ("," + _SourcesExpanded + ",").Contains("," + e.Node.Tag.ToString + ",") Then
            Exit Sub
         Else
            If Not String.IsNullOrEmpty(_SourcesExpanded) Then
               _SourcesExpanded += ","
            End If
            _SourcesExpanded += e.Node.Tag.ToString
         End If
      Else
         ' In an empty or single-entry list, an exact match means the tag is already recorded.
         If _SourcesExpanded = e.Node.Tag.ToString Then
            Exit Sub
         Else
            If Not String.IsNullOrEmpty(_SourcesExpanded) Then
               _SourcesExpanded += ","
            End If
            _SourcesExpanded += e.Node.Tag.ToString
         End If
      End If
   End Sub

   ''' <summary>
   ''' Handles both tab controls. Main tab 0 shows sources; main tab 1 shows the triggers, alerts
   ''' and archive sub-tabs of TabControl3. The pane is refilled for whichever grid is now visible.
   ''' </summary>
   Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged, TabControl3.SelectedIndexChanged

      ' The tabcontrol default displays nothing at the bottom when there are no rows
      If TabControl1.SelectedIndex = 0 And uxGridSources.Rows.Count > 0 Then
         'refresh the bottom detail for the selected source
         uxGridSources.Columns("SourceId").Visible = False
         ' With no selected source and the tree not focused, the first row is selected and focus
         ' moves to the grid. When the tree has focus, its current selection is left alone.
         If uxGridSources.SelectedRows.Count = 0 And uxTree.Focused = False Then
            uxGridSources.Rows(0).Selected = True
            UpdateBottomPaneInformation(MainForm.Type.Sources, 0)
            uxGridSources.Focus()

         ElseIf uxGridSources.SelectedRows.Count > 0 Then
            'When the focus is on the grid

            UpdateBottomPaneInformation(MainForm.Type.Sources, uxGridSources.SelectedRows(0).Index)
         End If
      ElseIf TabControl1.SelectedIndex = 0 And uxGridSources.Rows.Count = 0 Then
         uxInformation.Text = String.Empty
      ElseIf TabControl1.SelectedIndex = 1 And uxGridTriggers.Rows.Count > 0 Then
         'display the information of the trigger in the bottom pane and hide the TriggerId column
         uxGridTriggers.Columns("TriggerId").Visible = False
         ' Sub-tab 0 lists triggers, 1 lists alerts and 2 lists archived alerts. The alerts and
         ' archive branches are reached only when the triggers grid has rows; otherwise the pane
         ' is cleared at the end.
         If TabControl3.SelectedIndex = 0 Then
            'the information should be selected too in this case the top of the grid.

            If uxGridTriggers.SelectedRows.Count = 0 Then
               uxGridTriggers.Rows(0).Selected = True
               uxGridTriggers.Focus()
               UpdateBottomPaneInformation(MainForm.Type.Triggers, 0)
            ElseIf uxGridTriggers.Rows.Count > 0 Then
               UpdateBottomPaneInformation(MainForm.Type.Triggers, uxGridTriggers.SelectedRows(0).Index)
            End If


         ElseIf TabControl3.SelectedIndex = 1 Then
            'the information should be selected too in this case the top of the grid.
            If uxGridAlerts.SelectedRows.Count = 0 And uxGridAlerts.Rows.Count > 0 Then
               uxGridAlerts.Rows(0).Selected = True
               uxGridAlerts.Focus()
               UpdateBottomPaneInformation(MainForm.Type.Alerts, 0)
            ElseIf uxGridAlerts.Rows.Count > 0 Then
               UpdateBottomPaneInformation(MainForm.Type.Alerts, uxGridAlerts.SelectedRows(0).Index)
            Else
               uxInformation.Text = String.Empty
            End If

         ElseIf TabControl3.SelectedIndex = 2 Then

            ' Follows the same three cases as the alerts grid, using the archive grid and its
            ' detail type.
            If uxGridArchiveAlerts.SelectedRows.Count = 0 And uxGridArchiveAlerts.Rows.Count > 0 Then
               uxGridArchiveAlerts.Rows(0).Selected = True
               uxGridArchiveAlerts.Focus()
               UpdateBottomPaneInformation(MainForm.Type.ArchiveAlerts, 0)
            ElseIf uxGridArchiveAlerts.Rows.Count > 0 Then
               UpdateBottomPaneInformation(MainForm.Type.ArchiveAlerts, uxGridArchiveAlerts.SelectedRows(0).Index)
            Else
               uxInformation.Text = String.Empty
            End If
         End If
      ElseIf TabControl1.SelectedIndex = 1 And uxGridTriggers.Rows.Count = 0 Then
         uxInformation.Text = String.Empty
      End If
   End Sub

End Class
