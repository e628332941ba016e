Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SignOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AccountInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SalesPeriodToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReleaseNotesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SendFeedbackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SalesPeriodBETATermsOfUseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutSalesPeriodBETAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuContextOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.MenucontextHide = New System.Windows.Forms.ToolStripMenuItem
        Me.menuContextSignIn = New System.Windows.Forms.ToolStripMenuItem
        Me.menuContextExit = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.uxCaptionVersion = New System.Windows.Forms.Label
        Me.uxUserInfo = New System.Windows.Forms.Label
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.uxTree = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.uxGridSources = New System.Windows.Forms.DataGridView
        Me.SourceId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SalesPeriodId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SourceName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SourceCreator = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SourceCreationTimeStamp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lnk_SourceStatusId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lnk_SourceTypeId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SourceStatusName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.uxLoadingAlerts = New System.Windows.Forms.Label
        Me.TabControl3 = New System.Windows.Forms.TabControl
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.uxGridTriggers = New System.Windows.Forms.DataGridView
        Me.TriggerId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lnk_SourceId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TriggerName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TriggerCreator = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TriggerCreationTimeStamp = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lnk_TriggerStatusId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lnk_TriggerTypeId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TriggerStatusName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.uxExportToCsvActiveAlerts = New System.Windows.Forms.Button
        Me.uxMarkUnread = New System.Windows.Forms.Button
        Me.uxMarkRead = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.uxCaptionActiveAlerts = New System.Windows.Forms.Label
        Me.uxSelectAllAlerts = New System.Windows.Forms.CheckBox
        Me.uxDeleteAlerts = New System.Windows.Forms.Button
        Me.uxAddToArchive = New System.Windows.Forms.Button
        Me.uxGridAlerts = New System.Windows.Forms.DataGridView
        Me.AlertId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SelectAlerts = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.lnk_TriggerId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lnk_Trigger_SourceId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.IsNew = New System.Windows.Forms.DataGridViewImageColumn
        Me.IsNewValue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CompanyName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LastName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FirstName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Alert_Ani = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Address1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Address2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.City = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.State = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PostalCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Email = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Country = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.IPAddress = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AlertCreated = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UniqueId1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UniqueId2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UniqueId3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lnk_AlertStateId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lnk_AlertStatusId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lnk_AlertTypeId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.uxExportToCsvArchiveAlerts = New System.Windows.Forms.Button
        Me.uxUnArchive = New System.Windows.Forms.Button
        Me.uxSelectAllArchiveAlerts = New System.Windows.Forms.CheckBox
        Me.uxDeleteArchiveAlerts = New System.Windows.Forms.Button
        Me.uxGridArchiveAlerts = New System.Windows.Forms.DataGridView
        Me.ArchiveAlertId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.SelectAlertsArchive = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.ArchiveTriggerId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ArchiveReg_Image = New System.Windows.Forms.DataGridViewImageColumn
        Me.ArcCompanyName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ArcLastName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ArcFirstName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ArcAlert_Ani = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ArcAddress1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ArcAddress2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ArcCity = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ArcState = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ArcPostalCode = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ArcEmail = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ArcCountry = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ArcIPAddress = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ArcAlertCreated = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ArcUniqueId1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ArcUniqueId2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ArcUniqueId3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.AcrhiveAlerts_Status = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ArchiveAlerts_SourceId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uxSourceTriggerCreationDateTime = New System.Windows.Forms.Label
        Me.uxSourceTriggerCreator = New System.Windows.Forms.Label
        Me.uxSourceTriggerName = New System.Windows.Forms.Label
        Me.uxInformation = New System.Windows.Forms.TextBox
        Me.timerAlerts = New System.Windows.Forms.Timer(Me.components)
        Me.TimerChechTCPConnection = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ProxySettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.uxGridSources, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.uxGridTriggers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxGridAlerts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        CType(Me.uxGridArchiveAlerts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackgroundImage = CType(resources.GetObject("MenuStrip1.BackgroundImage"), System.Drawing.Image)
        Me.MenuStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MenuStrip1.Size = New System.Drawing.Size(912, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SignOutToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'SignOutToolStripMenuItem
        '
        Me.SignOutToolStripMenuItem.Name = "SignOutToolStripMenuItem"
        Me.SignOutToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.SignOutToolStripMenuItem.Text = "&Sign Out"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.ExitToolStripMenuItem.Text = "Sign Out and &Exit"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsToolStripMenuItem, Me.ProxySettingsToolStripMenuItem, Me.AccountInfoToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ToolsToolStripMenuItem.Text = "&Tools"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.SettingsToolStripMenuItem.Text = "&Settings..."
        '
        'AccountInfoToolStripMenuItem
        '
        Me.AccountInfoToolStripMenuItem.Name = "AccountInfoToolStripMenuItem"
        Me.AccountInfoToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.AccountInfoToolStripMenuItem.Text = "&Account Info..."
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalesPeriodToolStripMenuItem, Me.ReleaseNotesToolStripMenuItem, Me.CheckForUpdatesToolStripMenuItem, Me.SendFeedbackToolStripMenuItem, Me.SalesPeriodBETATermsOfUseToolStripMenuItem, Me.ToolStripSeparator1, Me.AboutSalesPeriodBETAToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'SalesPeriodToolStripMenuItem
        '
        Me.SalesPeriodToolStripMenuItem.Name = "SalesPeriodToolStripMenuItem"
        Me.SalesPeriodToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.SalesPeriodToolStripMenuItem.Text = "SalesPeriod BETA Help Center"
        '
        'ReleaseNotesToolStripMenuItem
        '
        Me.ReleaseNotesToolStripMenuItem.Name = "ReleaseNotesToolStripMenuItem"
        Me.ReleaseNotesToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.ReleaseNotesToolStripMenuItem.Text = "Release Notes"
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.CheckForUpdatesToolStripMenuItem.Text = "Check for Updates"
        '
        'SendFeedbackToolStripMenuItem
        '
        Me.SendFeedbackToolStripMenuItem.Name = "SendFeedbackToolStripMenuItem"
        Me.SendFeedbackToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.SendFeedbackToolStripMenuItem.Text = "Send Feedback"
        '
        'SalesPeriodBETATermsOfUseToolStripMenuItem
        '
        Me.SalesPeriodBETATermsOfUseToolStripMenuItem.Name = "SalesPeriodBETATermsOfUseToolStripMenuItem"
        Me.SalesPeriodBETATermsOfUseToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.SalesPeriodBETATermsOfUseToolStripMenuItem.Text = "Sales Period BETA Terms of Use"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(234, 6)
        '
        'AboutSalesPeriodBETAToolStripMenuItem
        '
        Me.AboutSalesPeriodBETAToolStripMenuItem.Name = "AboutSalesPeriodBETAToolStripMenuItem"
        Me.AboutSalesPeriodBETAToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
        Me.AboutSalesPeriodBETAToolStripMenuItem.Text = "About SalesPeriod BETA"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Text = "NotifyIcon1"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuContextOpen, Me.MenucontextHide, Me.menuContextSignIn, Me.menuContextExit})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(170, 92)
        '
        'menuContextOpen
        '
        Me.menuContextOpen.Enabled = False
        Me.menuContextOpen.Name = "menuContextOpen"
        Me.menuContextOpen.Size = New System.Drawing.Size(169, 22)
        Me.menuContextOpen.Text = "Open SalesPeriod"
        '
        'MenucontextHide
        '
        Me.MenucontextHide.Name = "MenucontextHide"
        Me.MenucontextHide.Size = New System.Drawing.Size(169, 22)
        Me.MenucontextHide.Text = "Hide SalesPeriod"
        '
        'menuContextSignIn
        '
        Me.menuContextSignIn.Name = "menuContextSignIn"
        Me.menuContextSignIn.Size = New System.Drawing.Size(169, 22)
        Me.menuContextSignIn.Text = "Sign in..."
        '
        'menuContextExit
        '
        Me.menuContextExit.Name = "menuContextExit"
        Me.menuContextExit.Size = New System.Drawing.Size(169, 22)
        Me.menuContextExit.Text = "Exit"
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.uxCaptionVersion)
        Me.Panel1.Controls.Add(Me.uxUserInfo)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(912, 25)
        Me.Panel1.TabIndex = 1
        '
        'uxCaptionVersion
        '
        Me.uxCaptionVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxCaptionVersion.AutoSize = True
        Me.uxCaptionVersion.BackColor = System.Drawing.Color.Transparent
        Me.uxCaptionVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxCaptionVersion.Location = New System.Drawing.Point(827, 6)
        Me.uxCaptionVersion.Name = "uxCaptionVersion"
        Me.uxCaptionVersion.Size = New System.Drawing.Size(81, 13)
        Me.uxCaptionVersion.TabIndex = 0
        Me.uxCaptionVersion.Text = "BETA v.0.0.108"
        '
        'uxUserInfo
        '
        Me.uxUserInfo.AutoSize = True
        Me.uxUserInfo.BackColor = System.Drawing.Color.Transparent
        Me.uxUserInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxUserInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.uxUserInfo.Location = New System.Drawing.Point(2, 6)
        Me.uxUserInfo.Name = "uxUserInfo"
        Me.uxUserInfo.Size = New System.Drawing.Size(120, 13)
        Me.uxUserInfo.TabIndex = 2
        Me.uxUserInfo.Text = "User signed in: ABC"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 49)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.PictureBox2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PictureBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.uxTree)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(912, 461)
        Me.SplitContainer1.SplitterDistance = 218
        Me.SplitContainer1.SplitterWidth = 2
        Me.SplitContainer1.TabIndex = 2
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox2.Location = New System.Drawing.Point(2, 2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(3, 21)
        Me.PictureBox2.TabIndex = 3
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.PictureBox1.Location = New System.Drawing.Point(211, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(6, 20)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(5, 2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(206, 19)
        Me.Panel2.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoEllipsis = True
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(155, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Sources/Triggers Explorer"
        '
        'uxTree
        '
        Me.uxTree.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxTree.Cursor = System.Windows.Forms.Cursors.Default
        Me.uxTree.ImageIndex = 0
        Me.uxTree.ImageList = Me.ImageList1
        Me.uxTree.LineColor = System.Drawing.Color.DimGray
        Me.uxTree.Location = New System.Drawing.Point(2, 23)
        Me.uxTree.Name = "uxTree"
        Me.uxTree.SelectedImageIndex = 0
        Me.uxTree.ShowLines = False
        Me.uxTree.Size = New System.Drawing.Size(213, 434)
        Me.uxTree.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "Folder.png")
        Me.ImageList1.Images.SetKeyName(3, "Round Next.png")
        Me.ImageList1.Images.SetKeyName(4, "Round.png")
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.TabControl1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.uxSourceTriggerCreationDateTime)
        Me.SplitContainer2.Panel2.Controls.Add(Me.uxSourceTriggerCreator)
        Me.SplitContainer2.Panel2.Controls.Add(Me.uxSourceTriggerName)
        Me.SplitContainer2.Panel2.Controls.Add(Me.uxInformation)
        Me.SplitContainer2.Size = New System.Drawing.Size(692, 461)
        Me.SplitContainer2.SplitterDistance = 362
        Me.SplitContainer2.SplitterWidth = 2
        Me.SplitContainer2.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(4, 6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(685, 354)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TabControl2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(677, 328)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Sources"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Location = New System.Drawing.Point(-3, 6)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(683, 325)
        Me.TabControl2.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControl2.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.uxGridSources)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(675, 299)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Source Detail"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'uxGridSources
        '
        Me.uxGridSources.AllowUserToAddRows = False
        Me.uxGridSources.AllowUserToDeleteRows = False
        Me.uxGridSources.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.uxGridSources.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.uxGridSources.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxGridSources.BackgroundColor = System.Drawing.Color.White
        Me.uxGridSources.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.uxGridSources.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxGridSources.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.uxGridSources.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxGridSources.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SourceId, Me.SalesPeriodId, Me.SourceName, Me.SourceCreator, Me.SourceCreationTimeStamp, Me.lnk_SourceStatusId, Me.lnk_SourceTypeId, Me.SourceStatusName})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.uxGridSources.DefaultCellStyle = DataGridViewCellStyle3
        Me.uxGridSources.GridColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.uxGridSources.Location = New System.Drawing.Point(6, 6)
        Me.uxGridSources.MultiSelect = False
        Me.uxGridSources.Name = "uxGridSources"
        Me.uxGridSources.ReadOnly = True
        Me.uxGridSources.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxGridSources.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.uxGridSources.RowHeadersVisible = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.uxGridSources.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.uxGridSources.RowTemplate.ReadOnly = True
        Me.uxGridSources.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.uxGridSources.ShowEditingIcon = False
        Me.uxGridSources.Size = New System.Drawing.Size(663, 287)
        Me.uxGridSources.TabIndex = 3
        '
        'SourceId
        '
        Me.SourceId.DataPropertyName = "OrderDetails_SalesPeriod_SourceId"
        Me.SourceId.HeaderText = "SourceId"
        Me.SourceId.Name = "SourceId"
        Me.SourceId.ReadOnly = True
        Me.SourceId.Visible = False
        '
        'SalesPeriodId
        '
        Me.SalesPeriodId.DataPropertyName = "lnk_OrderDetails_SalesPeriodId"
        Me.SalesPeriodId.HeaderText = "SalesPeriodId"
        Me.SalesPeriodId.Name = "SalesPeriodId"
        Me.SalesPeriodId.ReadOnly = True
        Me.SalesPeriodId.Visible = False
        '
        'SourceName
        '
        Me.SourceName.DataPropertyName = "Source_Name"
        Me.SourceName.HeaderText = "Source Name"
        Me.SourceName.Name = "SourceName"
        Me.SourceName.ReadOnly = True
        Me.SourceName.Width = 200
        '
        'SourceCreator
        '
        Me.SourceCreator.DataPropertyName = "Source_Creator"
        Me.SourceCreator.HeaderText = "Source Creator"
        Me.SourceCreator.Name = "SourceCreator"
        Me.SourceCreator.ReadOnly = True
        Me.SourceCreator.Width = 130
        '
        'SourceCreationTimeStamp
        '
        Me.SourceCreationTimeStamp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.SourceCreationTimeStamp.DataPropertyName = "Source_CreationDateTime"
        DataGridViewCellStyle6.Format = "dd MMM yyyy HH:mm:ss"
        DataGridViewCellStyle6.NullValue = Nothing
        Me.SourceCreationTimeStamp.DefaultCellStyle = DataGridViewCellStyle6
        Me.SourceCreationTimeStamp.HeaderText = "Source Created"
        Me.SourceCreationTimeStamp.Name = "SourceCreationTimeStamp"
        Me.SourceCreationTimeStamp.ReadOnly = True
        '
        'lnk_SourceStatusId
        '
        Me.lnk_SourceStatusId.DataPropertyName = "lnk_SourceStatusId"
        Me.lnk_SourceStatusId.HeaderText = "lnk_SourceStatusId"
        Me.lnk_SourceStatusId.Name = "lnk_SourceStatusId"
        Me.lnk_SourceStatusId.ReadOnly = True
        Me.lnk_SourceStatusId.Visible = False
        '
        'lnk_SourceTypeId
        '
        Me.lnk_SourceTypeId.DataPropertyName = "lnk_SourceTypeId"
        Me.lnk_SourceTypeId.HeaderText = "lnk_SourceTypeId"
        Me.lnk_SourceTypeId.Name = "lnk_SourceTypeId"
        Me.lnk_SourceTypeId.ReadOnly = True
        Me.lnk_SourceTypeId.Visible = False
        '
        'SourceStatusName
        '
        Me.SourceStatusName.DataPropertyName = "SourceStatusName"
        Me.SourceStatusName.HeaderText = "Source Status Name"
        Me.SourceStatusName.Name = "SourceStatusName"
        Me.SourceStatusName.ReadOnly = True
        Me.SourceStatusName.Visible = False
        Me.SourceStatusName.Width = 5
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.uxLoadingAlerts)
        Me.TabPage2.Controls.Add(Me.TabControl3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(677, 328)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Triggers"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'uxLoadingAlerts
        '
        Me.uxLoadingAlerts.AutoSize = True
        Me.uxLoadingAlerts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.uxLoadingAlerts.Location = New System.Drawing.Point(398, 8)
        Me.uxLoadingAlerts.Name = "uxLoadingAlerts"
        Me.uxLoadingAlerts.Size = New System.Drawing.Size(141, 13)
        Me.uxLoadingAlerts.TabIndex = 1
        Me.uxLoadingAlerts.Text = "Loading alerts... please wait."
        Me.uxLoadingAlerts.Visible = False
        '
        'TabControl3
        '
        Me.TabControl3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl3.Controls.Add(Me.TabPage4)
        Me.TabControl3.Controls.Add(Me.TabPage6)
        Me.TabControl3.Controls.Add(Me.TabPage7)
        Me.TabControl3.Location = New System.Drawing.Point(-2, 6)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(682, 325)
        Me.TabControl3.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl3.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.uxGridTriggers)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(674, 299)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Trigger Detail"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'uxGridTriggers
        '
        Me.uxGridTriggers.AllowUserToAddRows = False
        Me.uxGridTriggers.AllowUserToResizeRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.White
        Me.uxGridTriggers.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.uxGridTriggers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxGridTriggers.BackgroundColor = System.Drawing.Color.White
        Me.uxGridTriggers.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.uxGridTriggers.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxGridTriggers.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.uxGridTriggers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxGridTriggers.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TriggerId, Me.lnk_SourceId, Me.TriggerName, Me.TriggerCreator, Me.TriggerCreationTimeStamp, Me.lnk_TriggerStatusId, Me.lnk_TriggerTypeId, Me.TriggerStatusName})
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.uxGridTriggers.DefaultCellStyle = DataGridViewCellStyle9
        Me.uxGridTriggers.GridColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.uxGridTriggers.Location = New System.Drawing.Point(5, 6)
        Me.uxGridTriggers.MultiSelect = False
        Me.uxGridTriggers.Name = "uxGridTriggers"
        Me.uxGridTriggers.ReadOnly = True
        Me.uxGridTriggers.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxGridTriggers.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.uxGridTriggers.RowHeadersVisible = False
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.uxGridTriggers.RowsDefaultCellStyle = DataGridViewCellStyle11
        Me.uxGridTriggers.RowTemplate.ReadOnly = True
        Me.uxGridTriggers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.uxGridTriggers.Size = New System.Drawing.Size(663, 287)
        Me.uxGridTriggers.TabIndex = 3
        '
        'TriggerId
        '
        Me.TriggerId.DataPropertyName = "OrderDetails_SalesPeriod_Sources_TriggerId"
        Me.TriggerId.HeaderText = "TriggerId"
        Me.TriggerId.Name = "TriggerId"
        Me.TriggerId.ReadOnly = True
        Me.TriggerId.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TriggerId.Visible = False
        '
        'lnk_SourceId
        '
        Me.lnk_SourceId.DataPropertyName = "lnk_OrderDetails_SalesPeriod_SourceId"
        Me.lnk_SourceId.HeaderText = "SourceId"
        Me.lnk_SourceId.Name = "lnk_SourceId"
        Me.lnk_SourceId.ReadOnly = True
        Me.lnk_SourceId.Visible = False
        '
        'TriggerName
        '
        Me.TriggerName.DataPropertyName = "Trigger_Name"
        Me.TriggerName.HeaderText = "Trigger Name"
        Me.TriggerName.Name = "TriggerName"
        Me.TriggerName.ReadOnly = True
        Me.TriggerName.Width = 200
        '
        'TriggerCreator
        '
        Me.TriggerCreator.DataPropertyName = "Trigger_Creator"
        Me.TriggerCreator.HeaderText = "Trigger Creator"
        Me.TriggerCreator.Name = "TriggerCreator"
        Me.TriggerCreator.ReadOnly = True
        Me.TriggerCreator.Width = 130
        '
        'TriggerCreationTimeStamp
        '
        Me.TriggerCreationTimeStamp.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.TriggerCreationTimeStamp.DataPropertyName = "Trigger_CreationDateTime"
        DataGridViewCellStyle12.Format = "dd MMM yyyy HH:mm:ss"
        DataGridViewCellStyle12.NullValue = Nothing
        Me.TriggerCreationTimeStamp.DefaultCellStyle = DataGridViewCellStyle12
        Me.TriggerCreationTimeStamp.HeaderText = "Trigger Created"
        Me.TriggerCreationTimeStamp.Name = "TriggerCreationTimeStamp"
        Me.TriggerCreationTimeStamp.ReadOnly = True
        '
        'lnk_TriggerStatusId
        '
        Me.lnk_TriggerStatusId.DataPropertyName = "lnk_TriggerStatusId"
        Me.lnk_TriggerStatusId.HeaderText = "lnk_TriggerStatusId"
        Me.lnk_TriggerStatusId.Name = "lnk_TriggerStatusId"
        Me.lnk_TriggerStatusId.ReadOnly = True
        Me.lnk_TriggerStatusId.Visible = False
        '
        'lnk_TriggerTypeId
        '
        Me.lnk_TriggerTypeId.DataPropertyName = "lnk_TriggerTypeId"
        Me.lnk_TriggerTypeId.HeaderText = "lnk_TriggerTypeId"
        Me.lnk_TriggerTypeId.Name = "lnk_TriggerTypeId"
        Me.lnk_TriggerTypeId.ReadOnly = True
        Me.lnk_TriggerTypeId.Visible = False
        '
        'TriggerStatusName
        '
        Me.TriggerStatusName.DataPropertyName = "TriggerStatusName"
        Me.TriggerStatusName.HeaderText = "Trigger Status Name"
        Me.TriggerStatusName.Name = "TriggerStatusName"
        Me.TriggerStatusName.ReadOnly = True
        Me.TriggerStatusName.Visible = False
        Me.TriggerStatusName.Width = 5
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.uxExportToCsvActiveAlerts)
        Me.TabPage6.Controls.Add(Me.uxMarkUnread)
        Me.TabPage6.Controls.Add(Me.uxMarkRead)
        Me.TabPage6.Controls.Add(Me.Label2)
        Me.TabPage6.Controls.Add(Me.PictureBox4)
        Me.TabPage6.Controls.Add(Me.PictureBox3)
        Me.TabPage6.Controls.Add(Me.uxCaptionActiveAlerts)
        Me.TabPage6.Controls.Add(Me.uxSelectAllAlerts)
        Me.TabPage6.Controls.Add(Me.uxDeleteAlerts)
        Me.TabPage6.Controls.Add(Me.uxAddToArchive)
        Me.TabPage6.Controls.Add(Me.uxGridAlerts)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(674, 299)
        Me.TabPage6.TabIndex = 2
        Me.TabPage6.Text = "Alerts"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'uxExportToCsvActiveAlerts
        '
        Me.uxExportToCsvActiveAlerts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxExportToCsvActiveAlerts.Enabled = False
        Me.uxExportToCsvActiveAlerts.Location = New System.Drawing.Point(450, 275)
        Me.uxExportToCsvActiveAlerts.Name = "uxExportToCsvActiveAlerts"
        Me.uxExportToCsvActiveAlerts.Size = New System.Drawing.Size(92, 23)
        Me.uxExportToCsvActiveAlerts.TabIndex = 15
        Me.uxExportToCsvActiveAlerts.Text = "Export to CSV"
        Me.uxExportToCsvActiveAlerts.UseVisualStyleBackColor = True
        '
        'uxMarkUnread
        '
        Me.uxMarkUnread.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxMarkUnread.Enabled = False
        Me.uxMarkUnread.Location = New System.Drawing.Point(264, 275)
        Me.uxMarkUnread.Name = "uxMarkUnread"
        Me.uxMarkUnread.Size = New System.Drawing.Size(92, 23)
        Me.uxMarkUnread.TabIndex = 14
        Me.uxMarkUnread.Text = "Mark as Unread"
        Me.uxMarkUnread.UseVisualStyleBackColor = True
        '
        'uxMarkRead
        '
        Me.uxMarkRead.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxMarkRead.Enabled = False
        Me.uxMarkRead.Location = New System.Drawing.Point(357, 275)
        Me.uxMarkRead.Name = "uxMarkRead"
        Me.uxMarkRead.Size = New System.Drawing.Size(92, 23)
        Me.uxMarkRead.TabIndex = 13
        Me.uxMarkRead.Text = "Mark as Read"
        Me.uxMarkRead.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(576, 279)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "New/Unread Alerts"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(308, 277)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(10, 13)
        Me.PictureBox4.TabIndex = 11
        Me.PictureBox4.TabStop = False
        Me.PictureBox4.Visible = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(565, 278)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(13, 13)
        Me.PictureBox3.TabIndex = 10
        Me.PictureBox3.TabStop = False
        '
        'uxCaptionActiveAlerts
        '
        Me.uxCaptionActiveAlerts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxCaptionActiveAlerts.AutoSize = True
        Me.uxCaptionActiveAlerts.Location = New System.Drawing.Point(289, 279)
        Me.uxCaptionActiveAlerts.Name = "uxCaptionActiveAlerts"
        Me.uxCaptionActiveAlerts.Size = New System.Drawing.Size(88, 13)
        Me.uxCaptionActiveAlerts.TabIndex = 9
        Me.uxCaptionActiveAlerts.Text = "                           "
        Me.uxCaptionActiveAlerts.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.uxCaptionActiveAlerts.Visible = False
        '
        'uxSelectAllAlerts
        '
        Me.uxSelectAllAlerts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxSelectAllAlerts.AutoSize = True
        Me.uxSelectAllAlerts.Enabled = False
        Me.uxSelectAllAlerts.Location = New System.Drawing.Point(5, 279)
        Me.uxSelectAllAlerts.Name = "uxSelectAllAlerts"
        Me.uxSelectAllAlerts.Size = New System.Drawing.Size(70, 17)
        Me.uxSelectAllAlerts.TabIndex = 8
        Me.uxSelectAllAlerts.Text = "&Select All"
        Me.uxSelectAllAlerts.UseVisualStyleBackColor = True
        '
        'uxDeleteAlerts
        '
        Me.uxDeleteAlerts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxDeleteAlerts.Enabled = False
        Me.uxDeleteAlerts.Location = New System.Drawing.Point(171, 275)
        Me.uxDeleteAlerts.Name = "uxDeleteAlerts"
        Me.uxDeleteAlerts.Size = New System.Drawing.Size(92, 23)
        Me.uxDeleteAlerts.TabIndex = 7
        Me.uxDeleteAlerts.Text = "Delete"
        Me.uxDeleteAlerts.UseVisualStyleBackColor = True
        '
        'uxAddToArchive
        '
        Me.uxAddToArchive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxAddToArchive.Enabled = False
        Me.uxAddToArchive.Location = New System.Drawing.Point(78, 275)
        Me.uxAddToArchive.Name = "uxAddToArchive"
        Me.uxAddToArchive.Size = New System.Drawing.Size(92, 23)
        Me.uxAddToArchive.TabIndex = 6
        Me.uxAddToArchive.Text = "Add to Archive"
        Me.uxAddToArchive.UseVisualStyleBackColor = True
        '
        'uxGridAlerts
        '
        Me.uxGridAlerts.AllowUserToAddRows = False
        Me.uxGridAlerts.AllowUserToDeleteRows = False
        Me.uxGridAlerts.AllowUserToResizeRows = False
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.White
        Me.uxGridAlerts.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle13
        Me.uxGridAlerts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxGridAlerts.BackgroundColor = System.Drawing.Color.White
        Me.uxGridAlerts.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.uxGridAlerts.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxGridAlerts.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.uxGridAlerts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxGridAlerts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.AlertId, Me.SelectAlerts, Me.lnk_TriggerId, Me.lnk_Trigger_SourceId, Me.IsNew, Me.IsNewValue, Me.CompanyName, Me.LastName, Me.FirstName, Me.Alert_Ani, Me.Address1, Me.Address2, Me.City, Me.State, Me.PostalCode, Me.Email, Me.Country, Me.IPAddress, Me.AlertCreated, Me.UniqueId1, Me.UniqueId2, Me.UniqueId3, Me.lnk_AlertStateId, Me.lnk_AlertStatusId, Me.lnk_AlertTypeId})
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.uxGridAlerts.DefaultCellStyle = DataGridViewCellStyle15
        Me.uxGridAlerts.GridColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.uxGridAlerts.Location = New System.Drawing.Point(5, 6)
        Me.uxGridAlerts.MultiSelect = False
        Me.uxGridAlerts.Name = "uxGridAlerts"
        Me.uxGridAlerts.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxGridAlerts.RowHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.uxGridAlerts.RowHeadersVisible = False
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.uxGridAlerts.RowsDefaultCellStyle = DataGridViewCellStyle17
        Me.uxGridAlerts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.uxGridAlerts.ShowEditingIcon = False
        Me.uxGridAlerts.Size = New System.Drawing.Size(663, 266)
        Me.uxGridAlerts.TabIndex = 5
        '
        'AlertId
        '
        Me.AlertId.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.AlertId.DataPropertyName = "OrderDetails_SalesPeriod_Sources_Triggers_AlertId"
        Me.AlertId.HeaderText = "AlertId"
        Me.AlertId.Name = "AlertId"
        Me.AlertId.ReadOnly = True
        Me.AlertId.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.AlertId.Visible = False
        Me.AlertId.Width = 70
        '
        'SelectAlerts
        '
        Me.SelectAlerts.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.SelectAlerts.HeaderText = "Select"
        Me.SelectAlerts.Name = "SelectAlerts"
        Me.SelectAlerts.Resizable = System.Windows.Forms.DataGridViewTriState.False
        Me.SelectAlerts.Width = 40
        '
        'lnk_TriggerId
        '
        Me.lnk_TriggerId.DataPropertyName = "lnk_OrderDetails_SalesPeriod_Sources_TriggerId"
        Me.lnk_TriggerId.HeaderText = "TriggerId"
        Me.lnk_TriggerId.Name = "lnk_TriggerId"
        Me.lnk_TriggerId.ReadOnly = True
        Me.lnk_TriggerId.Visible = False
        '
        'lnk_Trigger_SourceId
        '
        Me.lnk_Trigger_SourceId.DataPropertyName = "SourceId"
        Me.lnk_Trigger_SourceId.HeaderText = "SourceId"
        Me.lnk_Trigger_SourceId.Name = "lnk_Trigger_SourceId"
        Me.lnk_Trigger_SourceId.ReadOnly = True
        Me.lnk_Trigger_SourceId.Visible = False
        '
        'IsNew
        '
        Me.IsNew.HeaderText = ""
        Me.IsNew.Image = CType(resources.GetObject("IsNew.Image"), System.Drawing.Image)
        Me.IsNew.Name = "IsNew"
        Me.IsNew.ReadOnly = True
        Me.IsNew.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.IsNew.Width = 15
        '
        'IsNewValue
        '
        Me.IsNewValue.DataPropertyName = "Status"
        Me.IsNewValue.HeaderText = "Is New"
        Me.IsNewValue.Name = "IsNewValue"
        Me.IsNewValue.ReadOnly = True
        Me.IsNewValue.Visible = False
        '
        'CompanyName
        '
        Me.CompanyName.DataPropertyName = "Alert_CompanyName"
        Me.CompanyName.HeaderText = "Company Name"
        Me.CompanyName.Name = "CompanyName"
        Me.CompanyName.ReadOnly = True
        Me.CompanyName.Width = 150
        '
        'LastName
        '
        Me.LastName.DataPropertyName = "Alert_LastName"
        Me.LastName.HeaderText = "Last Name"
        Me.LastName.Name = "LastName"
        Me.LastName.ReadOnly = True
        '
        'FirstName
        '
        Me.FirstName.DataPropertyName = "Alert_FirstName"
        Me.FirstName.HeaderText = "First Name"
        Me.FirstName.Name = "FirstName"
        Me.FirstName.ReadOnly = True
        '
        'Alert_Ani
        '
        Me.Alert_Ani.DataPropertyName = "Alert_Ani"
        Me.Alert_Ani.HeaderText = "Telephone"
        Me.Alert_Ani.Name = "Alert_Ani"
        Me.Alert_Ani.ReadOnly = True
        '
        'Address1
        '
        Me.Address1.DataPropertyName = "Alert_Address"
        Me.Address1.HeaderText = "Address 1"
        Me.Address1.Name = "Address1"
        Me.Address1.ReadOnly = True
        Me.Address1.Width = 150
        '
        'Address2
        '
        Me.Address2.DataPropertyName = "Alert_Address2"
        Me.Address2.HeaderText = "Address 2"
        Me.Address2.Name = "Address2"
        Me.Address2.ReadOnly = True
        Me.Address2.Width = 150
        '
        'City
        '
        Me.City.DataPropertyName = "Alert_City"
        Me.City.HeaderText = "City"
        Me.City.Name = "City"
        Me.City.ReadOnly = True
        '
        'State
        '
        Me.State.DataPropertyName = "Alert_State"
        Me.State.HeaderText = "State"
        Me.State.Name = "State"
        Me.State.ReadOnly = True
        '
        'PostalCode
        '
        Me.PostalCode.DataPropertyName = "Alert_PostalCode"
        Me.PostalCode.HeaderText = "Postal Code"
        Me.PostalCode.Name = "PostalCode"
        Me.PostalCode.ReadOnly = True
        '
        'Email
        '
        Me.Email.DataPropertyName = "Alert_Email"
        Me.Email.HeaderText = "Email"
        Me.Email.Name = "Email"
        Me.Email.ReadOnly = True
        '
        'Country
        '
        Me.Country.DataPropertyName = "Alert_Country"
        Me.Country.HeaderText = "Country"
        Me.Country.Name = "Country"
        Me.Country.ReadOnly = True
        '
        'IPAddress
        '
        Me.IPAddress.DataPropertyName = "Alert_IPAddress"
        Me.IPAddress.HeaderText = "IP Address"
        Me.IPAddress.Name = "IPAddress"
        Me.IPAddress.ReadOnly = True
        '
        'AlertCreated
        '
        Me.AlertCreated.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.AlertCreated.DataPropertyName = "Alert_DateTimeStamp"
        DataGridViewCellStyle18.Format = "dd MMM yyyy HH:mm:ss"
        Me.AlertCreated.DefaultCellStyle = DataGridViewCellStyle18
        Me.AlertCreated.HeaderText = "Alert Created"
        Me.AlertCreated.Name = "AlertCreated"
        Me.AlertCreated.ReadOnly = True
        Me.AlertCreated.Width = 150
        '
        'UniqueId1
        '
        Me.UniqueId1.DataPropertyName = "UniqueId1"
        Me.UniqueId1.HeaderText = "UniqueId 1"
        Me.UniqueId1.Name = "UniqueId1"
        Me.UniqueId1.ReadOnly = True
        '
        'UniqueId2
        '
        Me.UniqueId2.DataPropertyName = "UniqueId2"
        Me.UniqueId2.HeaderText = "UniqueId 2"
        Me.UniqueId2.Name = "UniqueId2"
        Me.UniqueId2.ReadOnly = True
        '
        'UniqueId3
        '
        Me.UniqueId3.DataPropertyName = "UniqueId3"
        Me.UniqueId3.HeaderText = "UniqueId 3"
        Me.UniqueId3.Name = "UniqueId3"
        Me.UniqueId3.ReadOnly = True
        '
        'lnk_AlertStateId
        '
        Me.lnk_AlertStateId.DataPropertyName = "lnk_AlertStateId"
        Me.lnk_AlertStateId.HeaderText = "lnk_AlertStateId"
        Me.lnk_AlertStateId.Name = "lnk_AlertStateId"
        Me.lnk_AlertStateId.ReadOnly = True
        Me.lnk_AlertStateId.Visible = False
        '
        'lnk_AlertStatusId
        '
        Me.lnk_AlertStatusId.DataPropertyName = "lnk_AlertStatusId"
        Me.lnk_AlertStatusId.HeaderText = "lnk_AlertStatusId"
        Me.lnk_AlertStatusId.Name = "lnk_AlertStatusId"
        Me.lnk_AlertStatusId.ReadOnly = True
        Me.lnk_AlertStatusId.Visible = False
        '
        'lnk_AlertTypeId
        '
        Me.lnk_AlertTypeId.DataPropertyName = "lnk_AlertTypeId"
        Me.lnk_AlertTypeId.HeaderText = "lnk_AlertTypeId"
        Me.lnk_AlertTypeId.Name = "lnk_AlertTypeId"
        Me.lnk_AlertTypeId.ReadOnly = True
        Me.lnk_AlertTypeId.Visible = False
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.uxExportToCsvArchiveAlerts)
        Me.TabPage7.Controls.Add(Me.uxUnArchive)
        Me.TabPage7.Controls.Add(Me.uxSelectAllArchiveAlerts)
        Me.TabPage7.Controls.Add(Me.uxDeleteArchiveAlerts)
        Me.TabPage7.Controls.Add(Me.uxGridArchiveAlerts)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(674, 299)
        Me.TabPage7.TabIndex = 3
        Me.TabPage7.Text = "Alerts Archive"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'uxExportToCsvArchiveAlerts
        '
        Me.uxExportToCsvArchiveAlerts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxExportToCsvArchiveAlerts.Enabled = False
        Me.uxExportToCsvArchiveAlerts.Location = New System.Drawing.Point(264, 275)
        Me.uxExportToCsvArchiveAlerts.Name = "uxExportToCsvArchiveAlerts"
        Me.uxExportToCsvArchiveAlerts.Size = New System.Drawing.Size(92, 23)
        Me.uxExportToCsvArchiveAlerts.TabIndex = 16
        Me.uxExportToCsvArchiveAlerts.Text = "Export to CSV"
        Me.uxExportToCsvArchiveAlerts.UseVisualStyleBackColor = True
        '
        'uxUnArchive
        '
        Me.uxUnArchive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxUnArchive.Enabled = False
        Me.uxUnArchive.Location = New System.Drawing.Point(78, 275)
        Me.uxUnArchive.Name = "uxUnArchive"
        Me.uxUnArchive.Size = New System.Drawing.Size(92, 23)
        Me.uxUnArchive.TabIndex = 12
        Me.uxUnArchive.Text = "Unarchive"
        Me.uxUnArchive.UseVisualStyleBackColor = True
        '
        'uxSelectAllArchiveAlerts
        '
        Me.uxSelectAllArchiveAlerts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxSelectAllArchiveAlerts.AutoSize = True
        Me.uxSelectAllArchiveAlerts.Location = New System.Drawing.Point(5, 279)
        Me.uxSelectAllArchiveAlerts.Name = "uxSelectAllArchiveAlerts"
        Me.uxSelectAllArchiveAlerts.Size = New System.Drawing.Size(70, 17)
        Me.uxSelectAllArchiveAlerts.TabIndex = 11
        Me.uxSelectAllArchiveAlerts.Text = "&Select All"
        Me.uxSelectAllArchiveAlerts.UseVisualStyleBackColor = True
        '
        'uxDeleteArchiveAlerts
        '
        Me.uxDeleteArchiveAlerts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uxDeleteArchiveAlerts.Enabled = False
        Me.uxDeleteArchiveAlerts.Location = New System.Drawing.Point(171, 275)
        Me.uxDeleteArchiveAlerts.Name = "uxDeleteArchiveAlerts"
        Me.uxDeleteArchiveAlerts.Size = New System.Drawing.Size(92, 23)
        Me.uxDeleteArchiveAlerts.TabIndex = 10
        Me.uxDeleteArchiveAlerts.Text = "Delete"
        Me.uxDeleteArchiveAlerts.UseVisualStyleBackColor = True
        '
        'uxGridArchiveAlerts
        '
        Me.uxGridArchiveAlerts.AllowUserToAddRows = False
        Me.uxGridArchiveAlerts.AllowUserToDeleteRows = False
        Me.uxGridArchiveAlerts.AllowUserToResizeRows = False
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.White
        Me.uxGridArchiveAlerts.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle19
        Me.uxGridArchiveAlerts.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxGridArchiveAlerts.BackgroundColor = System.Drawing.Color.White
        Me.uxGridArchiveAlerts.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleVertical
        Me.uxGridArchiveAlerts.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxGridArchiveAlerts.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.uxGridArchiveAlerts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uxGridArchiveAlerts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ArchiveAlertId, Me.SelectAlertsArchive, Me.ArchiveTriggerId, Me.ArchiveReg_Image, Me.ArcCompanyName, Me.ArcLastName, Me.ArcFirstName, Me.ArcAlert_Ani, Me.ArcAddress1, Me.ArcAddress2, Me.ArcCity, Me.ArcState, Me.ArcPostalCode, Me.ArcEmail, Me.ArcCountry, Me.ArcIPAddress, Me.ArcAlertCreated, Me.ArcUniqueId1, Me.ArcUniqueId2, Me.ArcUniqueId3, Me.DataGridViewTextBoxColumn18, Me.DataGridViewTextBoxColumn19, Me.DataGridViewTextBoxColumn20, Me.AcrhiveAlerts_Status, Me.ArchiveAlerts_SourceId})
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.uxGridArchiveAlerts.DefaultCellStyle = DataGridViewCellStyle21
        Me.uxGridArchiveAlerts.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.uxGridArchiveAlerts.GridColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.uxGridArchiveAlerts.Location = New System.Drawing.Point(5, 6)
        Me.uxGridArchiveAlerts.Name = "uxGridArchiveAlerts"
        Me.uxGridArchiveAlerts.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uxGridArchiveAlerts.RowHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.uxGridArchiveAlerts.RowHeadersVisible = False
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.uxGridArchiveAlerts.RowsDefaultCellStyle = DataGridViewCellStyle23
        Me.uxGridArchiveAlerts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.uxGridArchiveAlerts.Size = New System.Drawing.Size(663, 266)
        Me.uxGridArchiveAlerts.TabIndex = 6
        '
        'ArchiveAlertId
        '
        Me.ArchiveAlertId.DataPropertyName = "OrderDetails_SalesPeriod_Sources_Triggers_AlertId"
        Me.ArchiveAlertId.HeaderText = "AlertId"
        Me.ArchiveAlertId.Name = "ArchiveAlertId"
        Me.ArchiveAlertId.ReadOnly = True
        Me.ArchiveAlertId.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ArchiveAlertId.Visible = False
        Me.ArchiveAlertId.Width = 5
        '
        'SelectAlertsArchive
        '
        Me.SelectAlertsArchive.HeaderText = "Select"
        Me.SelectAlertsArchive.Name = "SelectAlertsArchive"
        Me.SelectAlertsArchive.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.SelectAlertsArchive.Width = 40
        '
        'ArchiveTriggerId
        '
        Me.ArchiveTriggerId.DataPropertyName = "lnk_OrderDetails_SalesPeriod_Sources_TriggerId"
        Me.ArchiveTriggerId.HeaderText = "TriggerId"
        Me.ArchiveTriggerId.Name = "ArchiveTriggerId"
        Me.ArchiveTriggerId.ReadOnly = True
        Me.ArchiveTriggerId.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ArchiveTriggerId.Visible = False
        '
        'ArchiveReg_Image
        '
        Me.ArchiveReg_Image.HeaderText = ""
        Me.ArchiveReg_Image.Image = CType(resources.GetObject("ArchiveReg_Image.Image"), System.Drawing.Image)
        Me.ArchiveReg_Image.Name = "ArchiveReg_Image"
        Me.ArchiveReg_Image.ReadOnly = True
        Me.ArchiveReg_Image.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ArchiveReg_Image.Width = 15
        '
        'ArcCompanyName
        '
        Me.ArcCompanyName.DataPropertyName = "Alert_CompanyName"
        Me.ArcCompanyName.HeaderText = "Company Name"
        Me.ArcCompanyName.Name = "ArcCompanyName"
        Me.ArcCompanyName.ReadOnly = True
        Me.ArcCompanyName.Width = 150
        '
        'ArcLastName
        '
        Me.ArcLastName.DataPropertyName = "Alert_LastName"
        Me.ArcLastName.HeaderText = "Last Name"
        Me.ArcLastName.Name = "ArcLastName"
        Me.ArcLastName.ReadOnly = True
        '
        'ArcFirstName
        '
        Me.ArcFirstName.DataPropertyName = "Alert_FirstName"
        Me.ArcFirstName.HeaderText = "First Name"
        Me.ArcFirstName.Name = "ArcFirstName"
        Me.ArcFirstName.ReadOnly = True
        '
        'ArcAlert_Ani
        '
        Me.ArcAlert_Ani.DataPropertyName = "Alert_Ani"
        Me.ArcAlert_Ani.HeaderText = "Telephone"
        Me.ArcAlert_Ani.Name = "ArcAlert_Ani"
        Me.ArcAlert_Ani.ReadOnly = True
        '
        'ArcAddress1
        '
        Me.ArcAddress1.DataPropertyName = "Alert_Address"
        Me.ArcAddress1.HeaderText = "Address 1"
        Me.ArcAddress1.Name = "ArcAddress1"
        Me.ArcAddress1.ReadOnly = True
        Me.ArcAddress1.Width = 150
        '
        'ArcAddress2
        '
        Me.ArcAddress2.DataPropertyName = "Alert_Address2"
        Me.ArcAddress2.HeaderText = "Address 2"
        Me.ArcAddress2.Name = "ArcAddress2"
        Me.ArcAddress2.ReadOnly = True
        Me.ArcAddress2.Width = 150
        '
        'ArcCity
        '
        Me.ArcCity.DataPropertyName = "Alert_City"
        Me.ArcCity.HeaderText = "City"
        Me.ArcCity.Name = "ArcCity"
        Me.ArcCity.ReadOnly = True
        '
        'ArcState
        '
        Me.ArcState.DataPropertyName = "Alert_State"
        Me.ArcState.HeaderText = "State"
        Me.ArcState.Name = "ArcState"
        Me.ArcState.ReadOnly = True
        '
        'ArcPostalCode
        '
        Me.ArcPostalCode.DataPropertyName = "Alert_PostalCode"
        Me.ArcPostalCode.HeaderText = "Postal Code"
        Me.ArcPostalCode.Name = "ArcPostalCode"
        Me.ArcPostalCode.ReadOnly = True
        '
        'ArcEmail
        '
        Me.ArcEmail.DataPropertyName = "Alert_Email"
        Me.ArcEmail.HeaderText = "Email"
        Me.ArcEmail.Name = "ArcEmail"
        Me.ArcEmail.ReadOnly = True
        '
        'ArcCountry
        '
        Me.ArcCountry.DataPropertyName = "Alert_Country"
        Me.ArcCountry.HeaderText = "Country"
        Me.ArcCountry.Name = "ArcCountry"
        Me.ArcCountry.ReadOnly = True
        '
        'ArcIPAddress
        '
        Me.ArcIPAddress.DataPropertyName = "Alert_IPAddress"
        Me.ArcIPAddress.HeaderText = "IP Address"
        Me.ArcIPAddress.Name = "ArcIPAddress"
        Me.ArcIPAddress.ReadOnly = True
        '
        'ArcAlertCreated
        '
        Me.ArcAlertCreated.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ArcAlertCreated.DataPropertyName = "Alert_DateTimeStamp"
        DataGridViewCellStyle24.Format = "dd MMM yyyy HH:mm:ss"
        Me.ArcAlertCreated.DefaultCellStyle = DataGridViewCellStyle24
        Me.ArcAlertCreated.HeaderText = "Alert Created"
        Me.ArcAlertCreated.Name = "ArcAlertCreated"
        Me.ArcAlertCreated.ReadOnly = True
        Me.ArcAlertCreated.Width = 150
        '
        'ArcUniqueId1
        '
        Me.ArcUniqueId1.DataPropertyName = "UniqueId1"
        Me.ArcUniqueId1.HeaderText = "UniqueId 1"
        Me.ArcUniqueId1.Name = "ArcUniqueId1"
        Me.ArcUniqueId1.ReadOnly = True
        '
        'ArcUniqueId2
        '
        Me.ArcUniqueId2.DataPropertyName = "UniqueId2"
        Me.ArcUniqueId2.HeaderText = "UniqueId 2"
        Me.ArcUniqueId2.Name = "ArcUniqueId2"
        Me.ArcUniqueId2.ReadOnly = True
        '
        'ArcUniqueId3
        '
        Me.ArcUniqueId3.DataPropertyName = "UniqueId3"
        Me.ArcUniqueId3.HeaderText = "UniqueId 3"
        Me.ArcUniqueId3.Name = "ArcUniqueId3"
        Me.ArcUniqueId3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "lnk_AlertStateId"
        Me.DataGridViewTextBoxColumn18.HeaderText = "lnk_AlertStateId"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        Me.DataGridViewTextBoxColumn18.Visible = False
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "lnk_AlertStatusId"
        Me.DataGridViewTextBoxColumn19.HeaderText = "lnk_AlertStatusId"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.ReadOnly = True
        Me.DataGridViewTextBoxColumn19.Visible = False
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.DataPropertyName = "lnk_AlertTypeId"
        Me.DataGridViewTextBoxColumn20.HeaderText = "lnk_AlertTypeId"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.ReadOnly = True
        Me.DataGridViewTextBoxColumn20.Visible = False
        '
        'AcrhiveAlerts_Status
        '
        Me.AcrhiveAlerts_Status.DataPropertyName = "Status"
        Me.AcrhiveAlerts_Status.HeaderText = "Status"
        Me.AcrhiveAlerts_Status.Name = "AcrhiveAlerts_Status"
        Me.AcrhiveAlerts_Status.ReadOnly = True
        Me.AcrhiveAlerts_Status.Visible = False
        '
        'ArchiveAlerts_SourceId
        '
        Me.ArchiveAlerts_SourceId.DataPropertyName = "SourceId"
        Me.ArchiveAlerts_SourceId.HeaderText = "SourceId"
        Me.ArchiveAlerts_SourceId.Name = "ArchiveAlerts_SourceId"
        Me.ArchiveAlerts_SourceId.ReadOnly = True
        Me.ArchiveAlerts_SourceId.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ArchiveAlerts_SourceId.Visible = False
        '
        'uxSourceTriggerCreationDateTime
        '
        Me.uxSourceTriggerCreationDateTime.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxSourceTriggerCreationDateTime.Location = New System.Drawing.Point(21, 60)
        Me.uxSourceTriggerCreationDateTime.Name = "uxSourceTriggerCreationDateTime"
        Me.uxSourceTriggerCreationDateTime.Size = New System.Drawing.Size(636, 14)
        Me.uxSourceTriggerCreationDateTime.TabIndex = 3
        Me.uxSourceTriggerCreationDateTime.Visible = False
        '
        'uxSourceTriggerCreator
        '
        Me.uxSourceTriggerCreator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxSourceTriggerCreator.Location = New System.Drawing.Point(21, 38)
        Me.uxSourceTriggerCreator.Name = "uxSourceTriggerCreator"
        Me.uxSourceTriggerCreator.Size = New System.Drawing.Size(636, 14)
        Me.uxSourceTriggerCreator.TabIndex = 2
        Me.uxSourceTriggerCreator.Visible = False
        '
        'uxSourceTriggerName
        '
        Me.uxSourceTriggerName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxSourceTriggerName.Location = New System.Drawing.Point(21, 16)
        Me.uxSourceTriggerName.Name = "uxSourceTriggerName"
        Me.uxSourceTriggerName.Size = New System.Drawing.Size(659, 17)
        Me.uxSourceTriggerName.TabIndex = 1
        Me.uxSourceTriggerName.Visible = False
        '
        'uxInformation
        '
        Me.uxInformation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uxInformation.BackColor = System.Drawing.SystemColors.Control
        Me.uxInformation.Location = New System.Drawing.Point(4, 4)
        Me.uxInformation.Multiline = True
        Me.uxInformation.Name = "uxInformation"
        Me.uxInformation.ReadOnly = True
        Me.uxInformation.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.uxInformation.Size = New System.Drawing.Size(684, 89)
        Me.uxInformation.TabIndex = 0
        '
        'timerAlerts
        '
        Me.timerAlerts.Interval = 3000
        '
        'TimerChechTCPConnection
        '
        Me.TimerChechTCPConnection.Interval = 600000
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.OpenToolStripMenuItem1})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(112, 48)
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(111, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'OpenToolStripMenuItem1
        '
        Me.OpenToolStripMenuItem1.Name = "OpenToolStripMenuItem1"
        Me.OpenToolStripMenuItem1.Size = New System.Drawing.Size(111, 22)
        Me.OpenToolStripMenuItem1.Text = "Open"
        '
        'ProxySettingsToolStripMenuItem
        '
        Me.ProxySettingsToolStripMenuItem.Name = "ProxySettingsToolStripMenuItem"
        Me.ProxySettingsToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.ProxySettingsToolStripMenuItem.Text = "Proxy Settings..."
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(912, 510)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.DoubleBuffered = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SalesPeriod"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        Me.SplitContainer2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.uxGridSources, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        CType(Me.uxGridTriggers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxGridAlerts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        CType(Me.uxGridArchiveAlerts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
