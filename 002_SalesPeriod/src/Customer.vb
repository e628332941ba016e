''' <summary>
''' The signed-in customer, filled by LoginForm from the row that GetCustomerInformation returns.
''' SalesPeriodId is the key that every other service call and the alert channel use.
''' </summary>
Public Class Customer
    Public SalesPeriodId As Integer
    Public CustomerName As String
    Public FirstName As String
    Public MiddleInitial As String
    Public LastName As String
    Public Address As String
    Public Address2 As String
    Public City As String
    Public State As String
    Public PostalCode As String
    Public Country As String
    Public Telephone As String
    Public FaxNumber As String
    Public Email As String
End Class
