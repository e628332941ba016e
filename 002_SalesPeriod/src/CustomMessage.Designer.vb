<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomMessage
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
        Me.uxIcon = New System.Windows.Forms.PictureBox
        Me.uxMessage = New System.Windows.Forms.Label
        Me.uxYes = New System.Windows.Forms.Button
        Me.uxNo = New System.Windows.Forms.Button
        CType(Me.uxIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uxIcon
        '
        Me.uxIcon.Image = System.Drawing.SystemIcons.Question.ToBitmap()
        Me.uxIcon.Location = New System.Drawing.Point(12, 12)
        Me.uxIcon.Size = New System.Drawing.Size(32, 32)
        '
        'uxMessage
        '
        Me.uxMessage.AutoSize = True
        Me.uxMessage.Location = New System.Drawing.Point(56, 22)
        Me.uxMessage.Text = "Are you sure you want to exit SalesPeriod?"
        '
        'uxYes
        '
        Me.uxYes.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.uxYes.Location = New System.Drawing.Point(132, 61)
        Me.uxYes.Size = New System.Drawing.Size(75, 23)
        Me.uxYes.TabIndex = 0
        Me.uxYes.Text = "&Yes"
        '
        'uxNo
        '
        Me.uxNo.DialogResult = System.Windows.Forms.DialogResult.No
        Me.uxNo.Location = New System.Drawing.Point(213, 61)
        Me.uxNo.Size = New System.Drawing.Size(75, 23)
        Me.uxNo.TabIndex = 1
        Me.uxNo.Text = "&No"
        '
        'CustomMessage
        '
        Me.AcceptButton = Me.uxYes
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.uxNo
        Me.ClientSize = New System.Drawing.Size(300, 96)
        Me.Controls.Add(Me.uxIcon)
        Me.Controls.Add(Me.uxMessage)
        Me.Controls.Add(Me.uxYes)
        Me.Controls.Add(Me.uxNo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CustomMessage"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.uxIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxIcon As System.Windows.Forms.PictureBox
    Friend WithEvents uxMessage As System.Windows.Forms.Label
    Friend WithEvents uxYes As System.Windows.Forms.Button
    Friend WithEvents uxNo As System.Windows.Forms.Button
End Class
