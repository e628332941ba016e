<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Settings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.uxTabs = New System.Windows.Forms.TabControl
        Me.uxGeneralPage = New System.Windows.Forms.TabPage
        Me.uxAskOnExit = New System.Windows.Forms.CheckBox
        Me.uxAutoStart = New System.Windows.Forms.CheckBox
        Me.uxProxyPage = New System.Windows.Forms.TabPage
        Me.uxEnableHTTPProxy = New System.Windows.Forms.CheckBox
        Me.uxEnableSOCKSProxy = New System.Windows.Forms.CheckBox
        Me.uxSocks4 = New System.Windows.Forms.RadioButton
        Me.uxSocks5 = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.uxServerName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.uxPortNumber = New System.Windows.Forms.NumericUpDown
        Me.uxProxyAuthentication = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.uxUserName = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.uxPassword = New System.Windows.Forms.TextBox
        Me.uxOK = New System.Windows.Forms.Button
        Me.uxCancel = New System.Windows.Forms.Button
        Me.uxTabs.SuspendLayout()
        Me.uxGeneralPage.SuspendLayout()
        Me.uxProxyPage.SuspendLayout()
        CType(Me.uxPortNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxTabs
        '
        Me.uxTabs.Controls.Add(Me.uxGeneralPage)
        Me.uxTabs.Controls.Add(Me.uxProxyPage)
        Me.uxTabs.Location = New System.Drawing.Point(12, 12)
        Me.uxTabs.Size = New System.Drawing.Size(336, 226)
        Me.uxTabs.TabIndex = 0
        '
        'uxGeneralPage
        '
        Me.uxGeneralPage.Controls.Add(Me.uxAskOnExit)
        Me.uxGeneralPage.Controls.Add(Me.uxAutoStart)
        Me.uxGeneralPage.Text = "General"
        Me.uxGeneralPage.UseVisualStyleBackColor = True
        '
        'uxAskOnExit
        '
        Me.uxAskOnExit.AutoSize = True
        Me.uxAskOnExit.Location = New System.Drawing.Point(16, 16)
        Me.uxAskOnExit.TabIndex = 0
        Me.uxAskOnExit.Text = "&Ask before exiting"
        '
        'uxAutoStart
        '
        Me.uxAutoStart.AutoSize = True
        Me.uxAutoStart.Location = New System.Drawing.Point(16, 42)
        Me.uxAutoStart.TabIndex = 1
        Me.uxAutoStart.Text = "&Start automatically when Windows starts"
        '
        'uxProxyPage
        '
        Me.uxProxyPage.Controls.Add(Me.uxEnableHTTPProxy)
        Me.uxProxyPage.Controls.Add(Me.uxEnableSOCKSProxy)
        Me.uxProxyPage.Controls.Add(Me.uxSocks4)
        Me.uxProxyPage.Controls.Add(Me.uxSocks5)
        Me.uxProxyPage.Controls.Add(Me.Label1)
        Me.uxProxyPage.Controls.Add(Me.uxServerName)
        Me.uxProxyPage.Controls.Add(Me.Label2)
        Me.uxProxyPage.Controls.Add(Me.uxPortNumber)
        Me.uxProxyPage.Controls.Add(Me.uxProxyAuthentication)
        Me.uxProxyPage.Controls.Add(Me.Label3)
        Me.uxProxyPage.Controls.Add(Me.uxUserName)
        Me.uxProxyPage.Controls.Add(Me.Label4)
        Me.uxProxyPage.Controls.Add(Me.uxPassword)
        Me.uxProxyPage.Text = "Proxy"
        Me.uxProxyPage.UseVisualStyleBackColor = True
        '
        'uxEnableHTTPProxy
        '
        Me.uxEnableHTTPProxy.AutoSize = True
        Me.uxEnableHTTPProxy.Location = New System.Drawing.Point(16, 12)
        Me.uxEnableHTTPProxy.TabIndex = 0
        Me.uxEnableHTTPProxy.Text = "Use an &HTTP proxy"
        '
        'uxEnableSOCKSProxy
        '
        Me.uxEnableSOCKSProxy.AutoSize = True
        Me.uxEnableSOCKSProxy.Location = New System.Drawing.Point(16, 38)
        Me.uxEnableSOCKSProxy.TabIndex = 1
        Me.uxEnableSOCKSProxy.Text = "Use a &SOCKS proxy"
        '
        'uxSocks4
        '
        Me.uxSocks4.Location = New System.Drawing.Point(150, 37)
        Me.uxSocks4.Size = New System.Drawing.Size(75, 17)
        Me.uxSocks4.TabIndex = 2
        Me.uxSocks4.Text = "Version &4"
        '
        'uxSocks5
        '
        Me.uxSocks5.Location = New System.Drawing.Point(230, 37)
        Me.uxSocks5.Size = New System.Drawing.Size(75, 17)
        Me.uxSocks5.TabIndex = 3
        Me.uxSocks5.Text = "Version &5"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 71)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Se&rver:"
        '
        'uxServerName
        '
        Me.uxServerName.Location = New System.Drawing.Point(100, 68)
        Me.uxServerName.Size = New System.Drawing.Size(210, 20)
        Me.uxServerName.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 97)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "&Port:"
        '
        'uxPortNumber
        '
        Me.uxPortNumber.Location = New System.Drawing.Point(100, 94)
        Me.uxPortNumber.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.uxPortNumber.Size = New System.Drawing.Size(70, 20)
        Me.uxPortNumber.TabIndex = 7
        '
        'uxProxyAuthentication
        '
        Me.uxProxyAuthentication.AutoSize = True
        Me.uxProxyAuthentication.Location = New System.Drawing.Point(16, 124)
        Me.uxProxyAuthentication.TabIndex = 8
        Me.uxProxyAuthentication.Text = "Proxy requires a&uthentication"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 153)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "User &name:"
        '
        'uxUserName
        '
        Me.uxUserName.Location = New System.Drawing.Point(100, 150)
        Me.uxUserName.Size = New System.Drawing.Size(210, 20)
        Me.uxUserName.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 179)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Pass&word:"
        '
        'uxPassword
        '
        Me.uxPassword.Location = New System.Drawing.Point(100, 176)
        Me.uxPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.uxPassword.Size = New System.Drawing.Size(210, 20)
        Me.uxPassword.TabIndex = 12
        '
        'uxOK
        '
        Me.uxOK.Location = New System.Drawing.Point(192, 247)
        Me.uxOK.Size = New System.Drawing.Size(75, 23)
        Me.uxOK.TabIndex = 1
        Me.uxOK.Text = "OK"
        '
        'uxCancel
        '
        Me.uxCancel.Location = New System.Drawing.Point(273, 247)
        Me.uxCancel.Size = New System.Drawing.Size(75, 23)
        Me.uxCancel.TabIndex = 2
        Me.uxCancel.Text = "Cancel"
        '
        'Settings
        '
        Me.AcceptButton = Me.uxOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.uxCancel
        Me.ClientSize = New System.Drawing.Size(360, 282)
        Me.Controls.Add(Me.uxTabs)
        Me.Controls.Add(Me.uxOK)
        Me.Controls.Add(Me.uxCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Settings"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings"
        Me.uxTabs.ResumeLayout(False)
        Me.uxGeneralPage.ResumeLayout(False)
        Me.uxGeneralPage.PerformLayout()
        Me.uxProxyPage.ResumeLayout(False)
        Me.uxProxyPage.PerformLayout()
        CType(Me.uxPortNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uxTabs As System.Windows.Forms.TabControl
    Friend WithEvents uxGeneralPage As System.Windows.Forms.TabPage
    Friend WithEvents uxAskOnExit As System.Windows.Forms.CheckBox
    Friend WithEvents uxAutoStart As System.Windows.Forms.CheckBox
    Friend WithEvents uxProxyPage As System.Windows.Forms.TabPage
    Friend WithEvents uxEnableHTTPProxy As System.Windows.Forms.CheckBox
    Friend WithEvents uxEnableSOCKSProxy As System.Windows.Forms.CheckBox
    Friend WithEvents uxSocks4 As System.Windows.Forms.RadioButton
    Friend WithEvents uxSocks5 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents uxServerName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents uxPortNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents uxProxyAuthentication As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents uxUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents uxPassword As System.Windows.Forms.TextBox
    Friend WithEvents uxOK As System.Windows.Forms.Button
    Friend WithEvents uxCancel As System.Windows.Forms.Button
End Class
