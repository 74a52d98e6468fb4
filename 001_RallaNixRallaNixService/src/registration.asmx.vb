' A SOAP client proxy for a registration web service, with its operations for serials, products,
' resellers, snap-in tools and license counts. Each operation can be called three ways:
' synchronously, as a Begin/End pair, or as an XxxAsync call that ends in an XxxCompleted event.
' Every route packs the arguments, in signature order, into an Object array handed to
' SoapHttpClientProtocol under the operation's name. Replies come back as an Object array whose
' first element is cast to the return type. On the event route, a cached SendOrPostCallback hands
' the outcome to OnXxxOperationCompleted, which wraps it in a typed args object for the event. The
' shadowed Url and UseDefaultCredentials keep a shared flag so that default credentials turned on
' for a localhost endpoint are turned off again when Url moves elsewhere.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


''' <summary>
''' The proxy type callers instantiate; the binding attribute names the SOAP binding and namespace
''' that every operation below is sent under, so renaming it changes the messages on the wire.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="registrationSoap", [Namespace]:="http://www.registration-service.example/registration/registration.asmx")>  _
Public Class registration
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Cached completion delegates, one per operation, stay Nothing until that operation's first
    ''' XxxAsync call creates them, then are reused for every later call on this instance.
    ''' </summary>
    Private RegisterSerialOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetSerialOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetProductListOperationCompleted As System.Threading.SendOrPostCallback
    
    Private AddSerialOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetResellersOperationCompleted As System.Threading.SendOrPostCallback
    
    Private RegisterSnapInToolOperationCompleted As System.Threading.SendOrPostCallback
    
    Private AddLicensesToSerialOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' True once a caller (or the Else branch of the constructor) has decided the credential
    ''' setting; while False, the Url setter may turn default credentials back off.
    ''' </summary>
    Private useDefaultCredentialsSetExplicitly As Boolean
    
    ''' <summary>
    ''' The constructor fixes the starting endpoint and decides whether default credentials start
    ''' on, based only on whether that endpoint is a local high-port host.
    ''' </summary>
    Public Sub New()
        MyBase.New
        ' This assignment goes through the shadowed Url setter below, not straight to the base
        ' property.
        Me.Url = "http://webservices.registration-service.example/registration/registration.asmx"
        ' The default endpoint is http with no explicit port, so Uri.Port is 80, which is below
        ' 1024; the check is False and the Else branch runs.
        If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
            ' This assignment runs the shadowed setter, which sets the explicit flag to True as a
            ' side effect, so the next line must come after it to clear the flag again.
            Me.UseDefaultCredentials = true
            Me.useDefaultCredentialsSetExplicitly = false
        Else
            ' For a non-local endpoint the credential choice counts as made, so later Url changes
            ' never touch UseDefaultCredentials.
            Me.useDefaultCredentialsSetExplicitly = true
        End If
    End Sub
    
    ''' <summary>
    ''' Shadows, not Overrides: code holding this object through a base-class reference sets the
    ''' base Url directly and skips the credential reset below.
    ''' </summary>
    Public Shadows Property Url() As String
        Get
            Return MyBase.Url
        End Get
        Set
            ' The reset fires only when all three hold: the current URL is local, credentials were
            ' never set explicitly, and the new URL is not local. Example: current host localhost
            ' on port 8080, new host elsewhere, so UseDefaultCredentials becomes False.
            If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                        AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                        AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                ' Writes the base property directly so the explicit flag stays False and a later
                ' move back to a local URL still follows the same rule.
                MyBase.UseDefaultCredentials = false
            End If
            ' The check above reads MyBase.Url before this line replaces it, so the order matters.
            MyBase.Url = value
        End Set
    End Property
    
    ''' <summary>
    ''' Shadows the base property only to record that the caller chose a value; any assignment, even
    ''' of the current value, marks it explicit.
    ''' </summary>
    Public Shadows Property UseDefaultCredentials() As Boolean
        Get
            Return MyBase.UseDefaultCredentials
        End Get
        Set
            MyBase.UseDefaultCredentials = value
            ' After this, the Url setter never changes the credential setting again for this
            ' instance.
            Me.useDefaultCredentialsSetExplicitly = true
        End Set
    End Property
    
    ''' <summary>
    ''' The completion events are raised only from the XxxAsync route; synchronous calls and
    ''' Begin/End pairs never raise them.
    ''' </summary>
    Public Event RegisterSerialCompleted As RegisterSerialCompletedEventHandler
    
    Public Event GetSerialCompleted As GetSerialCompletedEventHandler
    
    Public Event GetProductListCompleted As GetProductListCompletedEventHandler
    
    Public Event AddSerialCompleted As AddSerialCompletedEventHandler
    
    Public Event GetResellersCompleted As GetResellersCompletedEventHandler
    
    Public Event RegisterSnapInToolCompleted As RegisterSnapInToolCompletedEventHandler
    
    Public Event AddLicensesToSerialCompleted As AddLicensesToSerialCompletedEventHandler
    
    ''' <summary>
    ''' The string passed to Invoke must equal this method's name, because the SOAP attributes are
    ''' found through the method of that name, and the argument array must follow the parameter
    ''' order of the signature.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.registration-service.example/registration/registration.asmx/RegisterSerial", RequestNamespace:="http://www.registration-service.example/registration/registration.asmx", ResponseNamespace:="http://www.registration-service.example/registration/registration.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function RegisterSerial(ByVal SerialNumber As String, ByVal MachineCode As String, ByVal AuthCode As String, ByVal RegInfo As String) As String
        ' Blocks until the reply arrives; a SOAP fault or transport failure surfaces here as an
        ' exception rather than as a return value.
        Dim results() As Object = Me.Invoke("RegisterSerial", New Object() {SerialNumber, MachineCode, AuthCode, RegInfo})
        ' The reply's only output is element 0, deserialized from the wrapped response as a
        ' String.
        Return CType(results(0),String)
    End Function
    
    ''' <summary>
    ''' Starts the call and returns at once; the caller must pass the returned IAsyncResult to
    ''' EndRegisterSerial to get the String or the failure.
    ''' </summary>
    Public Function BeginRegisterSerial(ByVal SerialNumber As String, ByVal MachineCode As String, ByVal AuthCode As String, ByVal RegInfo As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("RegisterSerial", New Object() {SerialNumber, MachineCode, AuthCode, RegInfo}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Waits if the call is still running, then rethrows any failure recorded for it before reading
    ''' element 0.
    ''' </summary>
    Public Function EndRegisterSerial(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    ''' <summary>
    ''' Convenience overload that passes Nothing as the userState, so such calls cannot be told
    ''' apart from each other in the event or targeted by CancelAsync.
    ''' </summary>
    Public Overloads Sub RegisterSerialAsync(ByVal SerialNumber As String, ByVal MachineCode As String, ByVal AuthCode As String, ByVal RegInfo As String)
        Me.RegisterSerialAsync(SerialNumber, MachineCode, AuthCode, RegInfo, Nothing)
    End Sub
    
    ''' <summary>
    ''' userState is handed back in the completed event and is the key CancelAsync uses, so
    ''' concurrent calls need distinct values to be told apart.
    ''' </summary>
    Public Overloads Sub RegisterSerialAsync(ByVal SerialNumber As String, ByVal MachineCode As String, ByVal AuthCode As String, ByVal RegInfo As String, ByVal userState As Object)
        ' Creating the delegate once per instance keeps a single callback object for all calls of
        ' this operation.
        If (Me.RegisterSerialOperationCompleted Is Nothing) Then
            Me.RegisterSerialOperationCompleted = AddressOf Me.OnRegisterSerialOperationCompleted
        End If
        Me.InvokeAsync("RegisterSerial", New Object() {SerialNumber, MachineCode, AuthCode, RegInfo}, Me.RegisterSerialOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Receives the InvokeCompletedEventArgs built by the base class once the call finishes,
    ''' success or failure.
    ''' </summary>
    Private Sub OnRegisterSerialOperationCompleted(ByVal arg As Object)
        ' RegisterSerialCompletedEvent is the hidden backing field Visual Basic creates for the
        ' event; when nobody subscribed, the outcome, including any error, is dropped.
        If (Not (Me.RegisterSerialCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The raw results array is passed along unread, so an error reaches the handler only
            ' when it reads Result or checks Error.
            RaiseEvent RegisterSerialCompleted(Me, New RegisterSerialCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' GetSerial takes five inputs; [Class] is bracketed because Class is a Visual Basic keyword,
    ''' and it is sent under that plain name.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.registration-service.example/registration/registration.asmx/GetSerial", RequestNamespace:="http://www.registration-service.example/registration/registration.asmx", ResponseNamespace:="http://www.registration-service.example/registration/registration.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetSerial(ByVal Product As Integer, ByVal Licenses As Integer, ByVal Version As Double, ByVal [Class] As Integer, ByVal PassCode As String) As String
        ' The Integer and Double arguments are boxed into the Object array and serialized in this
        ' order: Product, Licenses, Version, Class, PassCode.
        Dim results() As Object = Me.Invoke("GetSerial", New Object() {Product, Licenses, Version, [Class], PassCode})
        Return CType(results(0),String)
    End Function
    
    Public Function BeginGetSerial(ByVal Product As Integer, ByVal Licenses As Integer, ByVal Version As Double, ByVal [Class] As Integer, ByVal PassCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetSerial", New Object() {Product, Licenses, Version, [Class], PassCode}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Same shape as EndRegisterSerial: any recorded failure is rethrown before element 0 is cast
    ''' to String.
    ''' </summary>
    Public Function EndGetSerial(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub GetSerialAsync(ByVal Product As Integer, ByVal Licenses As Integer, ByVal Version As Double, ByVal [Class] As Integer, ByVal PassCode As String)
        Me.GetSerialAsync(Product, Licenses, Version, [Class], PassCode, Nothing)
    End Sub
    
    ''' <summary>
    ''' Shares the lazy delegate pattern of the other operations; only GetSerialOperationCompleted
    ''' is touched here.
    ''' </summary>
    Public Overloads Sub GetSerialAsync(ByVal Product As Integer, ByVal Licenses As Integer, ByVal Version As Double, ByVal [Class] As Integer, ByVal PassCode As String, ByVal userState As Object)
        If (Me.GetSerialOperationCompleted Is Nothing) Then
            Me.GetSerialOperationCompleted = AddressOf Me.OnGetSerialOperationCompleted
        End If
        Me.InvokeAsync("GetSerial", New Object() {Product, Licenses, Version, [Class], PassCode}, Me.GetSerialOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetSerialOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetSerialCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetSerialCompleted(Me, New GetSerialCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' GetProductList sends just the PassCode and returns the reply as one String, with no parsing
    ''' on this side.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.registration-service.example/registration/registration.asmx/GetProductList", RequestNamespace:="http://www.registration-service.example/registration/registration.asmx", ResponseNamespace:="http://www.registration-service.example/registration/registration.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetProductList(ByVal PassCode As String) As String
        Dim results() As Object = Me.Invoke("GetProductList", New Object() {PassCode})
        Return CType(results(0),String)
    End Function
    
    Public Function BeginGetProductList(ByVal PassCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetProductList", New Object() {PassCode}, callback, asyncState)
    End Function
    
    Public Function EndGetProductList(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub GetProductListAsync(ByVal PassCode As String)
        Me.GetProductListAsync(PassCode, Nothing)
    End Sub
    
    ''' <summary>
    ''' Passes the same single-element array as the synchronous call, so both routes send identical
    ''' messages.
    ''' </summary>
    Public Overloads Sub GetProductListAsync(ByVal PassCode As String, ByVal userState As Object)
        If (Me.GetProductListOperationCompleted Is Nothing) Then
            Me.GetProductListOperationCompleted = AddressOf Me.OnGetProductListOperationCompleted
        End If
        Me.InvokeAsync("GetProductList", New Object() {PassCode}, Me.GetProductListOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetProductListOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetProductListCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetProductListCompleted(Me, New GetProductListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' AddSerial is one-way from the caller's view: it returns nothing, and all fifteen values,
    ''' including the String-typed IsNFR and IsThirdParty, must stay in this exact order to match
    ''' the service.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.registration-service.example/registration/registration.asmx/AddSerial", RequestNamespace:="http://www.registration-service.example/registration/registration.asmx", ResponseNamespace:="http://www.registration-service.example/registration/registration.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Sub AddSerial(ByVal Serial As String, ByVal ProductName As String, ByVal ProductID As String, ByVal ActivationsUsed As Integer, ByVal ActivationsTotal As Integer, ByVal Tier As Integer, ByVal Version As Double, ByVal CustomerID As String, ByVal PurchaseID As String, ByVal TransactionID As String, ByVal Comment As String, ByVal IsNFR As String, ByVal IsThirdParty As String, ByVal LinkedKey As String, ByVal Passcode As String)
        ' The results array from Invoke is ignored because the operation has no output, yet a
        ' fault is still thrown here.
        Me.Invoke("AddSerial", New Object() {Serial, ProductName, ProductID, ActivationsUsed, ActivationsTotal, Tier, Version, CustomerID, PurchaseID, TransactionID, Comment, IsNFR, IsThirdParty, LinkedKey, Passcode})
    End Sub
    
    Public Function BeginAddSerial(ByVal Serial As String, ByVal ProductName As String, ByVal ProductID As String, ByVal ActivationsUsed As Integer, ByVal ActivationsTotal As Integer, ByVal Tier As Integer, ByVal Version As Double, ByVal CustomerID As String, ByVal PurchaseID As String, ByVal TransactionID As String, ByVal Comment As String, ByVal IsNFR As String, ByVal IsThirdParty As String, ByVal LinkedKey As String, ByVal Passcode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("AddSerial", New Object() {Serial, ProductName, ProductID, ActivationsUsed, ActivationsTotal, Tier, Version, CustomerID, PurchaseID, TransactionID, Comment, IsNFR, IsThirdParty, LinkedKey, Passcode}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Calling EndAddSerial is still required, since it is the only point where a failure of a
    ''' Begin call surfaces.
    ''' </summary>
    Public Sub EndAddSerial(ByVal asyncResult As System.IAsyncResult)
        Me.EndInvoke(asyncResult)
    End Sub
    
    Public Overloads Sub AddSerialAsync(ByVal Serial As String, ByVal ProductName As String, ByVal ProductID As String, ByVal ActivationsUsed As Integer, ByVal ActivationsTotal As Integer, ByVal Tier As Integer, ByVal Version As Double, ByVal CustomerID As String, ByVal PurchaseID As String, ByVal TransactionID As String, ByVal Comment As String, ByVal IsNFR As String, ByVal IsThirdParty As String, ByVal LinkedKey As String, ByVal Passcode As String)
        Me.AddSerialAsync(Serial, ProductName, ProductID, ActivationsUsed, ActivationsTotal, Tier, Version, CustomerID, PurchaseID, TransactionID, Comment, IsNFR, IsThirdParty, LinkedKey, Passcode, Nothing)
    End Sub
    
    ''' <summary>
    ''' Same argument order as the synchronous AddSerial, with userState last.
    ''' </summary>
    Public Overloads Sub AddSerialAsync(ByVal Serial As String, ByVal ProductName As String, ByVal ProductID As String, ByVal ActivationsUsed As Integer, ByVal ActivationsTotal As Integer, ByVal Tier As Integer, ByVal Version As Double, ByVal CustomerID As String, ByVal PurchaseID As String, ByVal TransactionID As String, ByVal Comment As String, ByVal IsNFR As String, ByVal IsThirdParty As String, ByVal LinkedKey As String, ByVal Passcode As String, ByVal userState As Object)
        If (Me.AddSerialOperationCompleted Is Nothing) Then
            Me.AddSerialOperationCompleted = AddressOf Me.OnAddSerialOperationCompleted
        End If
        Me.InvokeAsync("AddSerial", New Object() {Serial, ProductName, ProductID, ActivationsUsed, ActivationsTotal, Tier, Version, CustomerID, PurchaseID, TransactionID, Comment, IsNFR, IsThirdParty, LinkedKey, Passcode}, Me.AddSerialOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' With no return value to carry, the event uses the plain AsyncCompletedEventArgs rather than
    ''' a typed args class.
    ''' </summary>
    Private Sub OnAddSerialOperationCompleted(ByVal arg As Object)
        If (Not (Me.AddSerialCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' invokeArgs.Results is not passed on, since AddSerial has no output.
            RaiseEvent AddSerialCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' GetResellers mirrors GetProductList: one PassCode in, one String out.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.registration-service.example/registration/registration.asmx/GetResellers", RequestNamespace:="http://www.registration-service.example/registration/registration.asmx", ResponseNamespace:="http://www.registration-service.example/registration/registration.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetResellers(ByVal PassCode As String) As String
        Dim results() As Object = Me.Invoke("GetResellers", New Object() {PassCode})
        Return CType(results(0),String)
    End Function
    
    Public Function BeginGetResellers(ByVal PassCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetResellers", New Object() {PassCode}, callback, asyncState)
    End Function
    
    Public Function EndGetResellers(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub GetResellersAsync(ByVal PassCode As String)
        Me.GetResellersAsync(PassCode, Nothing)
    End Sub
    
    ''' <summary>
    ''' Same lazy delegate pattern, keyed to GetResellersOperationCompleted.
    ''' </summary>
    Public Overloads Sub GetResellersAsync(ByVal PassCode As String, ByVal userState As Object)
        If (Me.GetResellersOperationCompleted Is Nothing) Then
            Me.GetResellersOperationCompleted = AddressOf Me.OnGetResellersOperationCompleted
        End If
        Me.InvokeAsync("GetResellers", New Object() {PassCode}, Me.GetResellersOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetResellersOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetResellersCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetResellersCompleted(Me, New GetResellersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' RegisterSnapInTool sends only RegInfo and returns nothing; failures surface from Invoke,
    ''' from EndRegisterSnapInTool or as Error on the event args.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.registration-service.example/registration/registration.asmx/RegisterSnapInTool", RequestNamespace:="http://www.registration-service.example/registration/registration.asmx", ResponseNamespace:="http://www.registration-service.example/registration/registration.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Sub RegisterSnapInTool(ByVal RegInfo As String)
        Me.Invoke("RegisterSnapInTool", New Object() {RegInfo})
    End Sub
    
    Public Function BeginRegisterSnapInTool(ByVal RegInfo As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("RegisterSnapInTool", New Object() {RegInfo}, callback, asyncState)
    End Function
    
    Public Sub EndRegisterSnapInTool(ByVal asyncResult As System.IAsyncResult)
        Me.EndInvoke(asyncResult)
    End Sub
    
    Public Overloads Sub RegisterSnapInToolAsync(ByVal RegInfo As String)
        Me.RegisterSnapInToolAsync(RegInfo, Nothing)
    End Sub
    
    Public Overloads Sub RegisterSnapInToolAsync(ByVal RegInfo As String, ByVal userState As Object)
        If (Me.RegisterSnapInToolOperationCompleted Is Nothing) Then
            Me.RegisterSnapInToolOperationCompleted = AddressOf Me.OnRegisterSnapInToolOperationCompleted
        End If
        Me.InvokeAsync("RegisterSnapInTool", New Object() {RegInfo}, Me.RegisterSnapInToolOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Like AddSerial, completion carries only the error, cancellation and userState.
    ''' </summary>
    Private Sub OnRegisterSnapInToolOperationCompleted(ByVal arg As Object)
        If (Not (Me.RegisterSnapInToolCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent RegisterSnapInToolCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' AddLicensesToSerial is the only operation here that returns a Boolean; the cast below needs
    ''' element 0 to be a boxed Boolean, which the proxy's deserialization provides.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.registration-service.example/registration/registration.asmx/AddLicensesToSerial", RequestNamespace:="http://www.registration-service.example/registration/registration.asmx", ResponseNamespace:="http://www.registration-service.example/registration/registration.asmx", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function AddLicensesToSerial(ByVal Serial As String, ByVal LicensesToAdd As Integer, ByVal PassCode As String) As Boolean
        Dim results() As Object = Me.Invoke("AddLicensesToSerial", New Object() {Serial, LicensesToAdd, PassCode})
        Return CType(results(0),Boolean)
    End Function
    
    Public Function BeginAddLicensesToSerial(ByVal Serial As String, ByVal LicensesToAdd As Integer, ByVal PassCode As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("AddLicensesToSerial", New Object() {Serial, LicensesToAdd, PassCode}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' A failed or faulted call throws here instead of yielding False, so False means the service
    ''' itself answered False.
    ''' </summary>
    Public Function EndAddLicensesToSerial(ByVal asyncResult As System.IAsyncResult) As Boolean
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub AddLicensesToSerialAsync(ByVal Serial As String, ByVal LicensesToAdd As Integer, ByVal PassCode As String)
        Me.AddLicensesToSerialAsync(Serial, LicensesToAdd, PassCode, Nothing)
    End Sub
    
    ''' <summary>
    ''' Serial, LicensesToAdd and PassCode are sent in this order, with LicensesToAdd boxed as an
    ''' Integer.
    ''' </summary>
    Public Overloads Sub AddLicensesToSerialAsync(ByVal Serial As String, ByVal LicensesToAdd As Integer, ByVal PassCode As String, ByVal userState As Object)
        If (Me.AddLicensesToSerialOperationCompleted Is Nothing) Then
            Me.AddLicensesToSerialOperationCompleted = AddressOf Me.OnAddLicensesToSerialOperationCompleted
        End If
        Me.InvokeAsync("AddLicensesToSerial", New Object() {Serial, LicensesToAdd, PassCode}, Me.AddLicensesToSerialOperationCompleted, userState)
    End Sub
    
    Private Sub OnAddLicensesToSerialOperationCompleted(ByVal arg As Object)
        If (Not (Me.AddLicensesToSerialCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent AddLicensesToSerialCompleted(Me, New AddLicensesToSerialCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Cancels the pending XxxAsync call started with the same userState; the completed event then
    ''' reports Cancelled, and reading Result throws.
    ''' </summary>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        MyBase.CancelAsync(userState)
    End Sub
    
    Private Function IsLocalFileSystemWebService(ByVal serviceUrl As String) As Boolean
        ' Nothing or empty input returns False before any parsing.
        If ((serviceUrl Is Nothing)  _
                    OrElse (serviceUrl Is String.Empty)) Then
            Return false
        End If
        ' A relative or malformed URL makes the Uri constructor throw UriFormatException, so such
        ' a value assigned to Url fails in the setter.
        Dim wsUri As System.Uri = New System.Uri(serviceUrl)
        ' A URL with no explicit port takes the scheme's default, 80 for http or 443 for https,
        ' which is below 1024, so plain localhost URLs without a port return False.
        If ((wsUri.Port >= 1024)  _
                    AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
            Return true
        End If
        Return false
    End Function
End Class

''' <summary>
''' Typed payload of RegisterSerialCompleted: keeps the raw results array and exposes element 0 as a
''' String only after checking for failure or cancellation.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class RegisterSerialCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The raw reply array; element 0 is the operation's String result.
    ''' </summary>
    Private results() As Object
    
    ''' <summary>
    ''' Friend, so only code in this assembly, namely the proxy's completion method, builds these
    ''' args.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when the
            ' call failed, or an InvalidOperationException when it was cancelled, so element 0 is
            ' read only after a successful call.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Typed payload of GetSerialCompleted, built and read the same way as the RegisterSerial args.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetSerialCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            ' Throws on failure or cancellation before the array is touched.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Typed payload of GetProductListCompleted; Result gives the String reply after the same failure
''' check.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetProductListCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Typed payload of GetResellersCompleted; Result gives the String reply after the same failure
''' check.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class GetResellersCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Carries the Boolean result of an asynchronous AddLicensesToSerial call. Reading Result throws
''' if the call failed or was cancelled.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class AddLicensesToSerialCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Element 0 holds the boxed Boolean reply.
    ''' </summary>
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    Public ReadOnly Property Result() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            ' Unboxes element 0; only reached when the call neither failed nor was cancelled.
            Return CType(Me.results(0),Boolean)
        End Get
    End Property
End Class

''' <summary>
''' Handlers of the Completed events of class registration: the proxy as sender, and the args
''' that its On...OperationCompleted method raises.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0")>  _
Public Delegate Sub RegisterSerialCompletedEventHandler(ByVal sender As Object, ByVal e As RegisterSerialCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0")>  _
Public Delegate Sub GetSerialCompletedEventHandler(ByVal sender As Object, ByVal e As GetSerialCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0")>  _
Public Delegate Sub GetProductListCompletedEventHandler(ByVal sender As Object, ByVal e As GetProductListCompletedEventArgs)

''' <summary>
''' AddSerial has no typed args class; handlers get the base AsyncCompletedEventArgs and should
''' check Error.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0")>  _
Public Delegate Sub AddSerialCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0")>  _
Public Delegate Sub GetResellersCompletedEventHandler(ByVal sender As Object, ByVal e As GetResellersCompletedEventArgs)

''' <summary>
''' As with AddSerial, handlers get only Error, Cancelled and UserState, since RegisterSnapInTool
''' returns nothing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0")>  _
Public Delegate Sub RegisterSnapInToolCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

''' <summary>
''' Handlers get the typed args above, whose Result gives the Boolean reply or rethrows the failure.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2046.0")>  _
Public Delegate Sub AddLicensesToSerialCompletedEventHandler(ByVal sender As Object, ByVal e As AddLicensesToSerialCompletedEventArgs)
