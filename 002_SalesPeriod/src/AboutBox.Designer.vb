<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutBox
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
        Me.uxTitle = New System.Windows.Forms.Label
        Me.uxVersion = New System.Windows.Forms.Label
        Me.uxCopyright = New System.Windows.Forms.Label
        Me.uxDescription = New System.Windows.Forms.Label
        Me.uxOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'uxTitle
        '
        Me.uxTitle.AutoSize = True
        Me.uxTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.uxTitle.Location = New System.Drawing.Point(12, 12)
        '
        'uxVersion
        '
        Me.uxVersion.AutoSize = True
        Me.uxVersion.Location = New System.Drawing.Point(12, 42)
        '
        'uxCopyright
        '
        Me.uxCopyright.AutoSize = True
        Me.uxCopyright.Location = New System.Drawing.Point(12, 64)
        '
        'uxDescription
        '
        Me.uxDescription.Location = New System.Drawing.Point(12, 90)
        Me.uxDescription.Size = New System.Drawing.Size(316, 40)
        '
        'uxOK
        '
        Me.uxOK.Location = New System.Drawing.Point(253, 137)
        Me.uxOK.Size = New System.Drawing.Size(75, 23)
        Me.uxOK.TabIndex = 0
        Me.uxOK.Text = "OK"
        '
        'AboutBox
        '
        Me.AcceptButton = Me.uxOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.uxOK
        Me.ClientSize = New System.Drawing.Size(340, 172)
        Me.Controls.Add(Me.uxTitle)
        Me.Controls.Add(Me.uxVersion)
        Me.Controls.Add(Me.uxCopyright)
        Me.Controls.Add(Me.uxDescription)
        Me.Controls.Add(Me.uxOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutBox"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxTitle As System.Windows.Forms.Label
    Friend WithEvents uxVersion As System.Windows.Forms.Label
    Friend WithEvents uxCopyright As System.Windows.Forms.Label
    Friend WithEvents uxDescription As System.Windows.Forms.Label
    Friend WithEvents uxOK As System.Windows.Forms.Button
End Class
