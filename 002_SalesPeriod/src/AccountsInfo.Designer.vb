<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccountsInfo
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
        Me.uxClose = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.uxAddressLine1 = New System.Windows.Forms.Label
        Me.uxAddressLine2 = New System.Windows.Forms.Label
        Me.uxCity = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.uxState = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.uxPostalCode = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.uxCountry = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.uxTelephone = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.uxFax = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.uxEmail = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.uxName = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.uxCustomerName = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'uxClose
        '
        Me.uxClose.Location = New System.Drawing.Point(400, 286)
        Me.uxClose.Name = "uxClose"
        Me.uxClose.Size = New System.Drawing.Size(75, 23)
        Me.uxClose.TabIndex = 0
        Me.uxClose.Text = "&Close"
        Me.uxClose.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Address:"
        '
        'uxAddressLine1
        '
        Me.uxAddressLine1.AutoSize = True
        Me.uxAddressLine1.Location = New System.Drawing.Point(117, 70)
        Me.uxAddressLine1.Name = "uxAddressLine1"
        Me.uxAddressLine1.Size = New System.Drawing.Size(39, 13)
        Me.uxAddressLine1.TabIndex = 6
        Me.uxAddressLine1.Text = "Label4"
        '
        'uxAddressLine2
        '
        Me.uxAddressLine2.AutoSize = True
        Me.uxAddressLine2.Location = New System.Drawing.Point(117, 93)
        Me.uxAddressLine2.Name = "uxAddressLine2"
        Me.uxAddressLine2.Size = New System.Drawing.Size(39, 13)
        Me.uxAddressLine2.TabIndex = 7
        Me.uxAddressLine2.Text = "Label4"
        '
        'uxCity
        '
        Me.uxCity.AutoSize = True
        Me.uxCity.Location = New System.Drawing.Point(118, 117)
        Me.uxCity.Name = "uxCity"
        Me.uxCity.Size = New System.Drawing.Size(39, 13)
        Me.uxCity.TabIndex = 8
        Me.uxCity.Text = "Label4"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 117)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "City:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 167)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "State:"
        '
        'uxState
        '
        Me.uxState.AutoSize = True
        Me.uxState.Location = New System.Drawing.Point(118, 167)
        Me.uxState.Name = "uxState"
        Me.uxState.Size = New System.Drawing.Size(39, 13)
        Me.uxState.TabIndex = 10
        Me.uxState.Text = "Label4"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 142)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Postal Code:"
        '
        'uxPostalCode
        '
        Me.uxPostalCode.AutoSize = True
        Me.uxPostalCode.Location = New System.Drawing.Point(118, 142)
        Me.uxPostalCode.Name = "uxPostalCode"
        Me.uxPostalCode.Size = New System.Drawing.Size(39, 13)
        Me.uxPostalCode.TabIndex = 12
        Me.uxPostalCode.Text = "Label4"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 193)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Country:"
        '
        'uxCountry
        '
        Me.uxCountry.AutoSize = True
        Me.uxCountry.Location = New System.Drawing.Point(118, 193)
        Me.uxCountry.Name = "uxCountry"
        Me.uxCountry.Size = New System.Drawing.Size(39, 13)
        Me.uxCountry.TabIndex = 14
        Me.uxCountry.Text = "Label4"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 217)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(61, 13)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Telephone:"
        '
        'uxTelephone
        '
        Me.uxTelephone.AutoSize = True
        Me.uxTelephone.Location = New System.Drawing.Point(118, 217)
        Me.uxTelephone.Name = "uxTelephone"
        Me.uxTelephone.Size = New System.Drawing.Size(39, 13)
        Me.uxTelephone.TabIndex = 16
        Me.uxTelephone.Text = "Label4"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 242)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(27, 13)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Fax:"
        '
        'uxFax
        '
        Me.uxFax.AutoSize = True
        Me.uxFax.Location = New System.Drawing.Point(118, 242)
        Me.uxFax.Name = "uxFax"
        Me.uxFax.Size = New System.Drawing.Size(39, 13)
        Me.uxFax.TabIndex = 18
        Me.uxFax.Text = "Label4"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 266)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(35, 13)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Email:"
        '
        'uxEmail
        '
        Me.uxEmail.AutoSize = True
        Me.uxEmail.Location = New System.Drawing.Point(118, 266)
        Me.uxEmail.Name = "uxEmail"
        Me.uxEmail.Size = New System.Drawing.Size(39, 13)
        Me.uxEmail.TabIndex = 20
        Me.uxEmail.Text = "Label4"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.uxName)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.uxCustomerName)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(10, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(465, 46)
        Me.Panel1.TabIndex = 22
        '
        'uxName
        '
        Me.uxName.AutoSize = True
        Me.uxName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxName.Location = New System.Drawing.Point(106, 27)
        Me.uxName.Name = "uxName"
        Me.uxName.Size = New System.Drawing.Size(45, 13)
        Me.uxName.TabIndex = 8
        Me.uxName.Text = "Label3"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Name:"
        '
        'uxCustomerName
        '
        Me.uxCustomerName.AutoSize = True
        Me.uxCustomerName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uxCustomerName.Location = New System.Drawing.Point(106, 4)
        Me.uxCustomerName.Name = "uxCustomerName"
        Me.uxCustomerName.Size = New System.Drawing.Size(45, 13)
        Me.uxCustomerName.TabIndex = 6
        Me.uxCustomerName.Text = "Label2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(1, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Customer Name:"
        '
        'AccountsInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(485, 318)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.uxEmail)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.uxFax)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.uxTelephone)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.uxCountry)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.uxPostalCode)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.uxState)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.uxCity)
        Me.Controls.Add(Me.uxAddressLine2)
        Me.Controls.Add(Me.uxAddressLine1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.uxClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AccountsInfo"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Accounts Info"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uxClose As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents uxAddressLine1 As System.Windows.Forms.Label
    Friend WithEvents uxAddressLine2 As System.Windows.Forms.Label
    Friend WithEvents uxCity As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents uxState As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents uxPostalCode As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents uxCountry As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents uxTelephone As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents uxFax As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents uxEmail As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents uxName As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents uxCustomerName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
