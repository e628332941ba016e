' Declares the designer-managed half of the main window. It holds the grid text columns, two CSV
' export buttons, a timer, the context and tool-strip menu items, and the state the form's methods
' share: a DataSet, a DataView, the login form and customer, a web service reference, a notifier,
' the opened alert windows and a background thread. Dispose frees the designer's component
' container before the base form releases its own resources.
Imports SalesPeriod.com.zalvovan.secure
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports System.Threading
Imports Microsoft.Win32

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so that handlers elsewhere in the partial class can attach to these
    ''' objects through Handles clauses.
    ''' </summary>
    Friend WithEvents ArcLastName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArcFirstName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArcAlert_Ani As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArcAddress1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArcAddress2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArcCity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArcState As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArcPostalCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArcEmail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArcCountry As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArcIPAddress As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArcAlertCreated As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArcUniqueId1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArcUniqueId2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArcUniqueId3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AcrhiveAlerts_Status As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArchiveAlerts_SourceId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerChechTCPConnection As System.Windows.Forms.Timer
    Friend WithEvents uxExportToCsvActiveAlerts As System.Windows.Forms.Button
    Friend WithEvents uxExportToCsvArchiveAlerts As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProxySettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private _mainDataSet As DataSet
    Friend loginForm As LoginForm
    Friend customer As Customer

    Friend WithEvents _taskbarNotifier1 As TaskBarNotifier
    ''' <summary>
    ''' Private constants are fixed at compile time and inlined where used. Archived is 4 while
    ''' deleted is 2, so compare against these names rather than assuming the numbers rise in
    ''' declaration order.
    ''' </summary>
    Private Const alertsActive As Integer = 1
    Private Const alertsArchived As Integer = 4
    Private Const alertsDeleted As Integer = 2
    ''' <summary>
    ''' A DataView only filters and sorts the rows of its underlying table. Changing its RowFilter
    ''' or Sort leaves the table's data untouched.
    ''' </summary>
    Private alertsView As DataView
    Private currentAlert As Integer
    'creating a webserice reference 
    Friend salesPeriodService As SalesPeriodWebService
    ''' <summary>
    ''' A Microsoft.VisualBasic Collection, so its items are indexed from 1, not 0. Because it is
    ''' Public, code outside this form can add or remove entries.
    ''' </summary>
    Public openedAlertWindows As Collection
    ''' <summary>
    ''' Keeping the Thread in a field leaves the reference reachable from every method of the form
    ''' once it is started.
    ''' </summary>
    Private proxyVerifier As Thread

    ''' <summary>
    ''' The grid whose row UpdateBottomPaneInformation shows.
    ''' </summary>
    Friend Enum Type
        Sources
        Triggers
        Alerts
        ArchiveAlerts
    End Enum

    ''' <summary>
    ''' Values of lnk_AlertStateId: a new alert is unread until the user marks, archives or deletes
    ''' it.
    ''' </summary>
    Friend Enum AlertState
        ''' <summary>
        ''' The explicit numbers matter because they must match stored lnk_AlertStateId values.
        ''' Renumbering would make existing rows read as the wrong state.
        ''' </summary>
        [New] = 1
        Read = 2
    End Enum

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer added no components, and this guard avoids a
        ' NullReferenceException in that case.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whether disposing is True or False, so the base form always releases its window
        ' handle and child controls.
        MyBase.Dispose(disposing)
    End Sub

End Class
