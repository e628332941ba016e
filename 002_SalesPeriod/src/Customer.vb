''' <summary>
''' The signed-in customer, filled by LoginForm from the row that GetCustomerInformation returns.
''' SalesPeriodId is the key that every other service call and the alert channel use.
''' </summary>
Public Class Customer
    Public Property SalesPeriodId As Integer
    Public Property CustomerName As String
    Public Property FirstName As String
    Public Property MiddleInitial As String
    Public Property LastName As String
    Public Property Address As String
    Public Property Address2 As String
    Public Property City As String
    Public Property State As String
    Public Property PostalCode As String
    Public Property Country As String
    Public Property Telephone As String
    Public Property FaxNumber As String
    Public Property Email As String
End Class
