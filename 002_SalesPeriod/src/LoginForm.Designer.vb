<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoginForm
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.uxUserName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.uxPassword = New System.Windows.Forms.TextBox
        Me.uxSignIn = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "User name:"
        '
        'uxUserName
        '
        Me.uxUserName.Location = New System.Drawing.Point(100, 20)
        Me.uxUserName.Name = "uxUserName"
        Me.uxUserName.Size = New System.Drawing.Size(170, 20)
        Me.uxUserName.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Password:"
        '
        'uxPassword
        '
        Me.uxPassword.Location = New System.Drawing.Point(100, 50)
        Me.uxPassword.Name = "uxPassword"
        Me.uxPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.uxPassword.Size = New System.Drawing.Size(170, 20)
        Me.uxPassword.TabIndex = 1
        '
        'uxSignIn
        '
        Me.uxSignIn.Location = New System.Drawing.Point(195, 85)
        Me.uxSignIn.Name = "uxSignIn"
        Me.uxSignIn.Size = New System.Drawing.Size(75, 23)
        Me.uxSignIn.TabIndex = 2
        Me.uxSignIn.Text = "Sign In"
        '
        'LoginForm
        '
        Me.AcceptButton = Me.uxSignIn
        Me.ClientSize = New System.Drawing.Size(292, 125)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.uxUserName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.uxPassword)
        Me.Controls.Add(Me.uxSignIn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "LoginForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SalesPeriod - Sign In"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents uxUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents uxPassword As System.Windows.Forms.TextBox
    Friend WithEvents uxSignIn As System.Windows.Forms.Button
End Class
