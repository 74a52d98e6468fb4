' Each operation of the proxy against the stand-in of the registration service, which refuses
' every call with a fault naming the operation and the values that it received.
Public Class RegistrationTests
    Implements IDisposable

    ''' <summary>
    ''' Every request to this listener gets a SOAP fault whose faultstring is "Registration refused:
    ''' " plus Operation(Name=value, ...), built from the request's elements, which the tests match
    ''' with Assert.Contains.
    ''' </summary>
    Private ReadOnly standIn As Net.HttpListener
    Private ReadOnly service As New registration()

    Public Sub New()
        ' Binding to port 0 makes the OS choose a free port, which is read and released so the
        ' HttpListener can take it.
        Dim port As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        port.Start()
        Dim url As String = "http://localhost:" & CType(port.LocalEndpoint, Net.IPEndPoint).Port & "/registration.asmx"
        port.Stop()
        standIn = RegistrationService.Listen(url)
        service.Url = url
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing makes the pending EndGetContext in Answer throw, which it catches and returns,
        ' ending the accept loop.
        standIn.Close()
    End Sub

    ' Starts one Async call, waits for its Completed event and returns the event's args.
    Private Shared Function Completion(Of T As ComponentModel.AsyncCompletedEventArgs)(ByVal start As Action(Of Action(Of Object, T))) As T
        ' The start action must both attach the given handler to a Completed event and begin the
        ' call, or the 30-second wait fails the test instead of hanging it.
        Dim result As T = Nothing
        Dim completed As New Threading.ManualResetEvent(False)
        start(Sub(sender, e)
                  result = e
                  completed.Set()
              End Sub)
        Assert.True(completed.WaitOne(30000), "the Completed event was not raised")
        Return result
    End Function

    <Fact>
    Public Sub RegisterSerialBlockingIsRefusedWithTheValuesSent()
        ' In the blocking form the fault comes back as a SoapException thrown from the call
        ' itself.
        Dim fault = Assert.Throws(Of SoapException)(Function() service.RegisterSerial("SN-1", "MC-2", "AC-3", "Jane"))
        Assert.Contains("RegisterSerial(SerialNumber=SN-1, MachineCode=MC-2, AuthCode=AC-3, RegInfo=Jane)", fault.Message)
    End Sub

    <Fact>
    Public Sub AddSerialBlockingIsRefusedWithTheValuesSent()
        Dim fault = Assert.Throws(Of SoapException)(Sub() service.AddSerial("SN-1", "Tool", "P-9", 1, 5, 2, 3.5, "C-4", "PU-5", "T-6", "note", "no", "yes", "LK-7", "pass"))
        ' Numbers appear as the listener reads each element's InnerText, so 3.5 shows as
        ' Version=3.5.
        Assert.Contains("AddSerial(Serial=SN-1, ProductName=Tool, ProductID=P-9, ActivationsUsed=1, ActivationsTotal=5, Tier=2, Version=3.5, " &
                        "CustomerID=C-4, PurchaseID=PU-5, TransactionID=T-6, Comment=note, IsNFR=no, IsThirdParty=yes, LinkedKey=LK-7, Passcode=pass)", fault.Message)
    End Sub

    <Fact>
    Public Sub GetSerialBeginEndIsRefusedWithTheValuesSent()
        ' Begin does not throw; the fault surfaces only when EndGetSerial is called.
        Dim pending = service.BeginGetSerial(12, 5, 2.5, 1, "pass", Nothing, Nothing)
        Dim fault = Assert.Throws(Of SoapException)(Function() service.EndGetSerial(pending))
        Assert.Contains("GetSerial(Product=12, Licenses=5, Version=2.5, Class=1, PassCode=pass)", fault.Message)
    End Sub

    <Fact>
    Public Sub GetResellersBeginEndIsRefusedWithTheValuesSent()
        Dim pending = service.BeginGetResellers("pass", Nothing, Nothing)
        Dim fault = Assert.Throws(Of SoapException)(Function() service.EndGetResellers(pending))
        Assert.Contains("GetResellers(PassCode=pass)", fault.Message)
    End Sub

    <Fact>
    Public Sub GetProductListAsyncIsRefusedWithTheValuesSent()
        Dim e = Completion(Of GetProductListCompletedEventArgs)(
            Sub(handler)
                ' This lambda adapts the proxy's event to the Action that Completion passes in.
                AddHandler service.GetProductListCompleted, Sub(sender, args) handler(sender, args)
                service.GetProductListAsync("pass")
            End Sub)
        ' In the Async form the fault is not thrown but delivered in e.Error.
        Assert.IsType(Of SoapException)(e.Error)
        Assert.Contains("GetProductList(PassCode=pass)", e.Error.Message)
    End Sub

    <Fact>
    Public Sub RegisterSnapInToolAsyncIsRefusedWithTheValuesSent()
        Dim e = Completion(Of ComponentModel.AsyncCompletedEventArgs)(
            Sub(handler)
                AddHandler service.RegisterSnapInToolCompleted, Sub(sender, args) handler(sender, args)
                service.RegisterSnapInToolAsync("Jane", "state")
            End Sub)
        ' The second argument of RegisterSnapInToolAsync comes back unchanged as UserState.
        Assert.Equal("state", e.UserState)
        Assert.Contains("RegisterSnapInTool(RegInfo=Jane)", e.Error.Message)
    End Sub

    <Fact>
    Public Sub AddLicensesToSerialAsyncResultThrowsTheRefusal()
        Dim e = Completion(Of AddLicensesToSerialCompletedEventArgs)(
            Sub(handler)
                AddHandler service.AddLicensesToSerialCompleted, Sub(sender, args) handler(sender, args)
                service.AddLicensesToSerialAsync("SN-1", 3, "pass")
            End Sub)
        ' Reading Result of args that carry an Error throws a TargetInvocationException that wraps
        ' the original SoapException.
        Dim thrown = Assert.Throws(Of Reflection.TargetInvocationException)(Function() e.Result)
        Assert.IsType(Of SoapException)(thrown.InnerException)
        Assert.Contains("AddLicensesToSerial(Serial=SN-1, LicensesToAdd=3, PassCode=pass)", thrown.InnerException.Message)
    End Sub

    <Fact>
    Public Sub CancelAsyncCancelsTheCallStartedWithThatUserState()
        ' A port that takes the request and never answers, so the call is still outstanding.
        Dim silent As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        silent.Start()
        ' Started but never accepting, this port takes the connection, and no reply ever comes, so
        ' the call stays outstanding until cancelled.
        service.Url = "http://localhost:" & CType(silent.LocalEndpoint, Net.IPEndPoint).Port & "/registration.asmx"
        Dim e = Completion(Of GetResellersCompletedEventArgs)(
            Sub(handler)
                AddHandler service.GetResellersCompleted, Sub(sender, args) handler(sender, args)
                service.GetResellersAsync("pass", "mine")
                ' CancelAsync matches the call by the same user state, "mine", so Completed is
                ' raised with Cancelled set.
                service.CancelAsync("mine")
            End Sub)
        ' The port is stopped only after completion, so the call cannot fail by connection error
        ' first.
        silent.Stop()
        Assert.True(e.Cancelled)
        Assert.Equal("mine", e.UserState)
        ' Result throws InvalidOperationException when the call was cancelled.
        Assert.Throws(Of InvalidOperationException)(Function() e.Result)
    End Sub

End Class
