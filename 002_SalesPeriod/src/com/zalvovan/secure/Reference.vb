' Wraps a SOAP web service in a client class whose nine operations each come in three forms: a
' blocking method that sends the call through the base Invoke and unpacks the returned object
' array, a pair of Async overloads that start the same call through InvokeAsync, and a private
' callback that turns the finished call into a typed completion event. The endpoint address is
' read from application settings at construction. The shadowed Url and UseDefaultCredentials
' properties share one flag, so credentials switched on automatically for a local endpoint are
' switched off again when the address moves elsewhere. The completion argument classes hold the
' raw result array and hand out values only after checking for failure or cancellation.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace com.zalvovan.secure
    
    ''' <summary>
    ''' The binding attribute supplies the binding name and XML namespace the base protocol uses
    ''' when it builds request envelopes, while each operation's own attribute adds its SOAPAction
    ''' and the literal, wrapped parameter style, so request element names come from the method and
    ''' parameter names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SalesPeriodWebServiceSoap", [Namespace]:="http://salesperiod.com/")>  _
    Public Class SalesPeriodWebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for the async ValidateUser path, created on the first async call and
        ''' then reused for every later one; the eight fields that follow work the same way for
        ''' their own operations.
        ''' </summary>
        Private ValidateUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCustomerAccountStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCustomerInformationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateUserIdsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateAlertStateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateAlertStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetServerIdsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetNewestDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDataOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once credentials have been chosen on purpose, either through the public
        ''' UseDefaultCredentials setter or because the initial endpoint was not local; while false,
        ''' the Url setter may turn default credentials off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' This assignment goes through the shadowed Url setter below, not straight to the base
            ' property.
            Me.Url = Global.SalesPeriod.My.MySettings.Default.SalesPeriod_com_zalvovan_secure_SalesPeriodWebService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must come after the previous line, because the public UseDefaultCredentials
                ' setter has just marked the choice as explicit; clearing it here records the
                ' choice as automatic, so a later move to a remote Url can undo it.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the current credential setting is treated as deliberate
                ' and is never reset by Url changes.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the old address is local, credentials were never
                ' set on purpose, and the new address is not local. Moving from localhost:8080 to
                ' a remote host clears default credentials, but moving between two local addresses
                ' leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the explicit flag stays false and this
                    ' automatic reset is not counted as a user choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The address is changed only after the credential decision, because the check
                ' above reads the old value from MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' After any explicit assignment, even one that repeats the current value, later
                ' Url changes no longer touch credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised once per ValidateUserAsync call; the event-based pattern posts the callback to
        ''' the synchronization context captured when the call started, so in a UI application
        ''' handlers run on that thread.
        ''' </summary>
        Public Event ValidateUserCompleted As ValidateUserCompletedEventHandler
        
        Public Event GetCustomerAccountStatusCompleted As GetCustomerAccountStatusCompletedEventHandler
        
        Public Event GetCustomerInformationCompleted As GetCustomerInformationCompletedEventHandler
        
        Public Event UpdateUserIdsCompleted As UpdateUserIdsCompletedEventHandler
        
        Public Event UpdateAlertStateCompleted As UpdateAlertStateCompletedEventHandler
        
        Public Event UpdateAlertStatusCompleted As UpdateAlertStatusCompletedEventHandler
        
        Public Event GetServerIdsCompleted As GetServerIdsCompletedEventHandler
        
        Public Event GetNewestDataCompleted As GetNewestDataCompletedEventHandler
        
        Public Event GetDataCompleted As GetDataCompletedEventHandler
        
        ''' <summary>
        ''' The SOAPAction and namespaces in this attribute must match the service description,
        ''' because the base Invoke looks up this method's metadata by the name passed to it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://salesperiod.com/ValidateUser", RequestNamespace:="http://salesperiod.com/", ResponseNamespace:="http://salesperiod.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ValidateUser(ByVal username As String, ByVal password As String, ByRef userId As System.Guid) As Boolean
            ' userId is sent as an input value as well, because a ByRef parameter travels in both
            ' directions in a wrapped literal call.
            Dim results() As Object = Me.Invoke("ValidateUser", New Object() {username, password, userId})
            ' The response array holds the return value at index 0 and the ByRef outputs after it
            ' in declaration order, so the server's userId is at index 1.
            userId = CType(results(1),System.Guid)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The async form takes userId by value; the value returned by the server is read from the
        ''' userId property of ValidateUserCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub ValidateUserAsync(ByVal username As String, ByVal password As String, ByVal userId As System.Guid)
            Me.ValidateUserAsync(username, password, userId, Nothing)
        End Sub
        
        Public Overloads Sub ValidateUserAsync(ByVal username As String, ByVal password As String, ByVal userId As System.Guid, ByVal userState As Object)
            ' The delegate is built lazily and kept in the field, so repeated calls share one
            ' callback instance.
            If (Me.ValidateUserOperationCompleted Is Nothing) Then
                Me.ValidateUserOperationCompleted = AddressOf Me.OnValidateUserOperationCompleted
            End If
            ' The argument array must list values in the same order as the synchronous method's
            ' parameters, because both forms share the operation name and therefore its metadata.
            Me.InvokeAsync("ValidateUser", New Object() {username, password, userId}, Me.ValidateUserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the InvokeCompletedEventArgs produced by the base class once the request ends,
        ''' whether it succeeded, failed or was cancelled.
        ''' </summary>
        Private Sub OnValidateUserOperationCompleted(ByVal arg As Object)
            ' ValidateUserCompletedEvent is the hidden delegate field Visual Basic declares for
            ' the event; when no handler is attached the outcome, including any error, is dropped
            ' without being raised.
            If (Not (Me.ValidateUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw result array is handed over unopened, so a failed call does not throw
                ' here; it throws only when a handler reads Result or userId.
                RaiseEvent ValidateUserCompleted(Me, New ValidateUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://salesperiod.com/GetCustomerAccountStatus", RequestNamespace:="http://salesperiod.com/", ResponseNamespace:="http://salesperiod.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCustomerAccountStatus(ByVal userId As System.Guid, ByRef message As String) As Integer
            ' message goes to the server as input and comes back in the response.
            Dim results() As Object = Me.Invoke("GetCustomerAccountStatus", New Object() {userId, message})
            ' Index 1 is the returned message and index 0 the integer status, following the same
            ' layout as ValidateUser.
            message = CType(results(1),String)
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' The message passed here is only the input value; the server's reply appears in the
        ''' message property of the completion arguments.
        ''' </summary>
        Public Overloads Sub GetCustomerAccountStatusAsync(ByVal userId As System.Guid, ByVal message As String)
            Me.GetCustomerAccountStatusAsync(userId, message, Nothing)
        End Sub
        
        Public Overloads Sub GetCustomerAccountStatusAsync(ByVal userId As System.Guid, ByVal message As String, ByVal userState As Object)
            If (Me.GetCustomerAccountStatusOperationCompleted Is Nothing) Then
                Me.GetCustomerAccountStatusOperationCompleted = AddressOf Me.OnGetCustomerAccountStatusOperationCompleted
            End If
            Me.InvokeAsync("GetCustomerAccountStatus", New Object() {userId, message}, Me.GetCustomerAccountStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCustomerAccountStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCustomerAccountStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCustomerAccountStatusCompleted(Me, New GetCustomerAccountStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://salesperiod.com/GetCustomerInformation", RequestNamespace:="http://salesperiod.com/", ResponseNamespace:="http://salesperiod.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCustomerInformation(ByVal userId As System.Guid) As System.Data.DataSet
            ' Index 0 holds the DataSet that the response's XML was deserialized into; no other
            ' values are returned.
            Dim results() As Object = Me.Invoke("GetCustomerInformation", New Object() {userId})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetCustomerInformationAsync(ByVal userId As System.Guid)
            Me.GetCustomerInformationAsync(userId, Nothing)
        End Sub
        
        Public Overloads Sub GetCustomerInformationAsync(ByVal userId As System.Guid, ByVal userState As Object)
            If (Me.GetCustomerInformationOperationCompleted Is Nothing) Then
                Me.GetCustomerInformationOperationCompleted = AddressOf Me.OnGetCustomerInformationOperationCompleted
            End If
            Me.InvokeAsync("GetCustomerInformation", New Object() {userId}, Me.GetCustomerInformationOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCustomerInformationOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCustomerInformationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCustomerInformationCompleted(Me, New GetCustomerInformationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No result is returned, so a server fault reaches the caller only as an exception from
        ''' Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://salesperiod.com/UpdateUserIds", RequestNamespace:="http://salesperiod.com/", ResponseNamespace:="http://salesperiod.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UpdateUserIds(ByVal salesPeriodId As Integer, ByVal alertId As Integer, ByVal triggerId As Integer, ByVal sourceId As Integer)
            ' The returned array is discarded because the operation has no return value or ByRef
            ' outputs.
            Me.Invoke("UpdateUserIds", New Object() {salesPeriodId, alertId, triggerId, sourceId})
        End Sub
        
        Public Overloads Sub UpdateUserIdsAsync(ByVal salesPeriodId As Integer, ByVal alertId As Integer, ByVal triggerId As Integer, ByVal sourceId As Integer)
            Me.UpdateUserIdsAsync(salesPeriodId, alertId, triggerId, sourceId, Nothing)
        End Sub
        
        Public Overloads Sub UpdateUserIdsAsync(ByVal salesPeriodId As Integer, ByVal alertId As Integer, ByVal triggerId As Integer, ByVal sourceId As Integer, ByVal userState As Object)
            If (Me.UpdateUserIdsOperationCompleted Is Nothing) Then
                Me.UpdateUserIdsOperationCompleted = AddressOf Me.OnUpdateUserIdsOperationCompleted
            End If
            Me.InvokeAsync("UpdateUserIds", New Object() {salesPeriodId, alertId, triggerId, sourceId}, Me.UpdateUserIdsOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateUserIdsOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateUserIdsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' With no return values, the event uses the plain AsyncCompletedEventArgs, which
                ' carries only the error, the cancelled flag and the user state.
                RaiseEvent UpdateUserIdsCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://salesperiod.com/UpdateAlertState", RequestNamespace:="http://salesperiod.com/", ResponseNamespace:="http://salesperiod.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UpdateAlertState(ByVal alertId As Integer, ByVal alertIdString As String, ByVal alertState As Integer)
            ' The numeric alertId and the string alertIdString are both sent; this client does not
            ' check that they agree with each other.
            Me.Invoke("UpdateAlertState", New Object() {alertId, alertIdString, alertState})
        End Sub
        
        Public Overloads Sub UpdateAlertStateAsync(ByVal alertId As Integer, ByVal alertIdString As String, ByVal alertState As Integer)
            Me.UpdateAlertStateAsync(alertId, alertIdString, alertState, Nothing)
        End Sub
        
        Public Overloads Sub UpdateAlertStateAsync(ByVal alertId As Integer, ByVal alertIdString As String, ByVal alertState As Integer, ByVal userState As Object)
            If (Me.UpdateAlertStateOperationCompleted Is Nothing) Then
                Me.UpdateAlertStateOperationCompleted = AddressOf Me.OnUpdateAlertStateOperationCompleted
            End If
            Me.InvokeAsync("UpdateAlertState", New Object() {alertId, alertIdString, alertState}, Me.UpdateAlertStateOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateAlertStateOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateAlertStateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateAlertStateCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://salesperiod.com/UpdateAlertStatus", RequestNamespace:="http://salesperiod.com/", ResponseNamespace:="http://salesperiod.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub UpdateAlertStatus(ByVal alertStatus As Integer, ByVal alertIdString As String)
            ' Order matters here: status comes first and the identifier string second, the reverse
            ' of UpdateAlertState's layout.
            Me.Invoke("UpdateAlertStatus", New Object() {alertStatus, alertIdString})
        End Sub
        
        Public Overloads Sub UpdateAlertStatusAsync(ByVal alertStatus As Integer, ByVal alertIdString As String)
            Me.UpdateAlertStatusAsync(alertStatus, alertIdString, Nothing)
        End Sub
        
        Public Overloads Sub UpdateAlertStatusAsync(ByVal alertStatus As Integer, ByVal alertIdString As String, ByVal userState As Object)
            If (Me.UpdateAlertStatusOperationCompleted Is Nothing) Then
                Me.UpdateAlertStatusOperationCompleted = AddressOf Me.OnUpdateAlertStatusOperationCompleted
            End If
            Me.InvokeAsync("UpdateAlertStatus", New Object() {alertStatus, alertIdString}, Me.UpdateAlertStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateAlertStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateAlertStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateAlertStatusCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://salesperiod.com/GetServerIds", RequestNamespace:="http://salesperiod.com/", ResponseNamespace:="http://salesperiod.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetServerIds(ByVal salesPeriodId As Integer) As System.Data.DataSet
            ' The integer salesPeriodId is sent as-is and the single DataSet result sits at index
            ' 0.
            Dim results() As Object = Me.Invoke("GetServerIds", New Object() {salesPeriodId})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetServerIdsAsync(ByVal salesPeriodId As Integer)
            Me.GetServerIdsAsync(salesPeriodId, Nothing)
        End Sub
        
        Public Overloads Sub GetServerIdsAsync(ByVal salesPeriodId As Integer, ByVal userState As Object)
            If (Me.GetServerIdsOperationCompleted Is Nothing) Then
                Me.GetServerIdsOperationCompleted = AddressOf Me.OnGetServerIdsOperationCompleted
            End If
            Me.InvokeAsync("GetServerIds", New Object() {salesPeriodId}, Me.GetServerIdsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetServerIdsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetServerIdsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetServerIdsCompleted(Me, New GetServerIdsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://salesperiod.com/GetNewestData", RequestNamespace:="http://salesperiod.com/", ResponseNamespace:="http://salesperiod.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetNewestData(ByVal salesPeriodIdString As String) As System.Data.DataSet
            ' Unlike GetServerIds, the period identifier travels as a string, so no numeric
            ' conversion happens on the client.
            Dim results() As Object = Me.Invoke("GetNewestData", New Object() {salesPeriodIdString})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub GetNewestDataAsync(ByVal salesPeriodIdString As String)
            Me.GetNewestDataAsync(salesPeriodIdString, Nothing)
        End Sub
        
        Public Overloads Sub GetNewestDataAsync(ByVal salesPeriodIdString As String, ByVal userState As Object)
            If (Me.GetNewestDataOperationCompleted Is Nothing) Then
                Me.GetNewestDataOperationCompleted = AddressOf Me.OnGetNewestDataOperationCompleted
            End If
            Me.InvokeAsync("GetNewestData", New Object() {salesPeriodIdString}, Me.GetNewestDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetNewestDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNewestDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetNewestDataCompleted(Me, New GetNewestDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The twelve parameters form from/upto identifier ranges for sources, triggers and alerts,
        ''' each followed by its own hasNew flag; the client sends them unchanged and leaves their
        ''' meaning to the server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://salesperiod.com/GetData", RequestNamespace:="http://salesperiod.com/", ResponseNamespace:="http://salesperiod.com/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetData(ByVal dataType As DataType, ByVal salesPeriodId As Integer, ByVal statusId As Integer, ByVal fromSourceId As Integer, ByVal uptoSourceId As Integer, ByVal hasNewSources As Boolean, ByVal fromTriggerId As Integer, ByVal uptoTriggerId As Integer, ByVal hasNewTriggers As Boolean, ByVal fromAlertId As Integer, ByVal uptoAlertId As Integer, ByVal hasNewAlerts As Boolean) As System.Data.DataSet
            ' All twelve values must stay in exactly this order, matching the parameter list,
            ' since wrapped style maps array positions to request elements by position.
            Dim results() As Object = Me.Invoke("GetData", New Object() {dataType, salesPeriodId, statusId, fromSourceId, uptoSourceId, hasNewSources, fromTriggerId, uptoTriggerId, hasNewTriggers, fromAlertId, uptoAlertId, hasNewAlerts})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' The overload without userState passes Nothing, so only one such call can be outstanding
        ''' at a time if it is to be told apart or cancelled.
        ''' </summary>
        Public Overloads Sub GetDataAsync(ByVal dataType As DataType, ByVal salesPeriodId As Integer, ByVal statusId As Integer, ByVal fromSourceId As Integer, ByVal uptoSourceId As Integer, ByVal hasNewSources As Boolean, ByVal fromTriggerId As Integer, ByVal uptoTriggerId As Integer, ByVal hasNewTriggers As Boolean, ByVal fromAlertId As Integer, ByVal uptoAlertId As Integer, ByVal hasNewAlerts As Boolean)
            Me.GetDataAsync(dataType, salesPeriodId, statusId, fromSourceId, uptoSourceId, hasNewSources, fromTriggerId, uptoTriggerId, hasNewTriggers, fromAlertId, uptoAlertId, hasNewAlerts, Nothing)
        End Sub
        
        Public Overloads Sub GetDataAsync(ByVal dataType As DataType, ByVal salesPeriodId As Integer, ByVal statusId As Integer, ByVal fromSourceId As Integer, ByVal uptoSourceId As Integer, ByVal hasNewSources As Boolean, ByVal fromTriggerId As Integer, ByVal uptoTriggerId As Integer, ByVal hasNewTriggers As Boolean, ByVal fromAlertId As Integer, ByVal uptoAlertId As Integer, ByVal hasNewAlerts As Boolean, ByVal userState As Object)
            If (Me.GetDataOperationCompleted Is Nothing) Then
                Me.GetDataOperationCompleted = AddressOf Me.OnGetDataOperationCompleted
            End If
            ' This array repeats the synchronous call's order; adding or reordering a parameter
            ' means changing both arrays together.
            Me.InvokeAsync("GetData", New Object() {dataType, salesPeriodId, statusId, fromSourceId, uptoSourceId, hasNewSources, fromTriggerId, uptoTriggerId, hasNewTriggers, fromAlertId, uptoAlertId, hasNewAlerts}, Me.GetDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDataOperationCompleted(ByVal arg As Object)
            ' No handler means a completed GetData result, DataSet or error, is discarded.
            If (Not (Me.GetDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDataCompleted(Me, New GetDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending async call that was started with this same userState object; the
        ''' state object is the only handle for a call, so concurrent calls need distinct state
        ''' objects to be cancelled one by one.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address points at a development server on this machine: an
        ''' unprivileged port of 1024 or higher on the host named localhost, compared without regard
        ''' to case.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and the empty-string reference both count as not local, with no Uri being
            ' built.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A string that is not an absolute URI makes the Uri constructor throw here.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Completion arguments for ValidateUserAsync, carrying both the Boolean result and the
    ''' server's userId from a single result array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ValidateUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw response array, with the return value at index 0 and ByRef outputs after it; it
        ''' may be unusable when the call failed or was cancelled.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws if the call failed or was cancelled, so a handler gets an exception
                ' rather than a default False from an unusable array.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        ''' <summary>
        ''' Lower-case name matches the ByRef parameter it mirrors; index 1 is the second response
        ''' value.
        ''' </summary>
        Public ReadOnly Property userId() As System.Guid
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),System.Guid)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for GetCustomerAccountStatusAsync, exposing the integer status and the
    ''' returned message.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCustomerAccountStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Integer
            Get
                ' Same failure check as the other result properties, done before the cast so that
                ' an errored call never indexes the array.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        Public ReadOnly Property message() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 is the message the server sent back, not the one passed to
                ' GetCustomerAccountStatusAsync.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Passed to GetData and serialized by member name in the given XML namespace, so renaming a
    ''' member changes what the server receives.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://salesperiod.com/")>  _
    Public Enum DataType
        
        ''' <summary>
        ''' First member, so its numeric value is zero and it is what a DataType variable holds
        ''' before assignment.
        ''' </summary>
        All
        
        Order
    End Enum
    
    ''' <summary>
    ''' Handler signature for ValidateUserCompleted; sender is the client instance that ran the
    ''' call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub ValidateUserCompletedEventHandler(ByVal sender As Object, ByVal e As ValidateUserCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetCustomerAccountStatusCompletedEventHandler(ByVal sender As Object, ByVal e As GetCustomerAccountStatusCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetCustomerInformationCompletedEventHandler(ByVal sender As Object, ByVal e As GetCustomerInformationCompletedEventArgs)
    
    ''' <summary>
    ''' The three update operations use the plain AsyncCompletedEventArgs because they return
    ''' nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub UpdateUserIdsCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub UpdateAlertStateCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub UpdateAlertStatusCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetServerIdsCompletedEventHandler(ByVal sender As Object, ByVal e As GetServerIdsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetNewestDataCompletedEventHandler(ByVal sender As Object, ByVal e As GetNewestDataCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub GetDataCompletedEventHandler(ByVal sender As Object, ByVal e As GetDataCompletedEventArgs)
    
    ''' <summary>
    ''' Completion arguments for GetCustomerInformationAsync; Result throws on error or cancellation
    ''' and otherwise returns the DataSet at index 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCustomerInformationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for GetServerIdsAsync, built the same way: one DataSet at index 0
    ''' behind the failure check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetServerIdsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for GetNewestDataAsync, holding the single DataSet result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetNewestDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for GetDataAsync; the DataSet is released only after
    ''' RaiseExceptionIfNecessary confirms the call neither failed nor was cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
End Namespace
