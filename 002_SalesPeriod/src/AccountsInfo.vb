''' <summary>
''' Displays the owning main form's current customer as read-only text, filling every field once at
''' load time; pressing Escape or clicking the close button dismisses the form.
''' </summary>
Public Class AccountsInfo

    Private Sub AccountsInfo_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub AccountsInfo_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Requires the form to be shown with a MainForm as its Owner, or the cast fails before any
        ' field is filled.
        Dim customer As Customer = CType(Me.Owner, MainForm).customer
        Me.uxCustomerName.Text = customer.CustomerName
        ' With an empty middle initial, "Ann" and "Lee" become "Ann  Lee" with two spaces.
        Me.uxName.Text = customer.FirstName & " " & customer.MiddleInitial & " " & customer.LastName
        Me.uxAddressLine1.Text = customer.Address
        Me.uxAddressLine2.Text = customer.Address2
        Me.uxCity.Text = customer.City
        Me.uxState.Text = customer.State
        Me.uxPostalCode.Text = customer.PostalCode
        Me.uxCountry.Text = customer.Country
        Me.uxTelephone.Text = customer.Telephone
        Me.uxFax.Text = customer.FaxNumber
        Me.uxEmail.Text = customer.Email
        customer = Nothing
    End Sub

    Private Sub uxClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxClose.Click
        Me.Close()
    End Sub
End Class
