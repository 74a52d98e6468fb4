' Calls the registration service at the URL given as argument, once in each of the proxy's
' three forms, and prints what comes back:
'   mono RallaNixRallaNixService.Example.exe http://localhost:8731/registration.asmx
Module Program

    ''' <summary>
    ''' Indexing args(0) throws before any call is made, so the service URL argument is required.
    ''' </summary>
    Sub Main(ByVal args() As String)
        Dim service As New registration()
        service.Url = args(0)

        Try
            ' Each form sits in its own Try, so a refused or failed call prints its message and
            ' the next form still runs.
            Console.WriteLine("Blocking:  " & service.GetProductList("example-passcode"))
        Catch ex As Exception
            Console.WriteLine("Blocking:  " & ex.Message)
        End Try

        Try
            ' BeginGetSerial returns at once; EndGetSerial blocks until the reply arrives and
            ' rethrows any fault there.
            Dim pending As IAsyncResult = service.BeginGetSerial(12, 5, 2.5, 1, "example-passcode", Nothing, Nothing)
            Console.WriteLine("Begin/End: " & service.EndGetSerial(pending))
        Catch ex As Exception
            Console.WriteLine("Begin/End: " & ex.Message)
        End Try

        ' The event may be raised on another thread, so Main blocks on this event and does not end
        ' before the reply is printed.
        Dim completed As New Threading.ManualResetEvent(False)
        AddHandler service.RegisterSerialCompleted,
            Sub(sender As Object, e As RegisterSerialCompletedEventArgs)
                If e.Error Is Nothing Then
                    Console.WriteLine("Async:     " & e.Result)
                Else
                    Console.WriteLine("Async:     " & e.Error.Message)
                End If
                completed.Set()
            End Sub
        service.RegisterSerialAsync("SERIAL-0001", "MACHINE-42", "AUTH-7", "example user")
        completed.WaitOne()
    End Sub

End Module
