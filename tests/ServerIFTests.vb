''' <summary>
''' The 環境チェック and the ServerIF calls against the stand-in server of stubs/, started at the port of
''' the program's App.config.
''' </summary>
Public Class ServerIFTests
    Inherits ProgramTest

    Private ReadOnly serverAddress As New Uri(Global.My.MySettings.Default.EnvironmentTest_evvavo_ServerIF)
    Private server As StandIn.ServerIF

    ''' <summary>
    ''' server is Nothing when a test never started one. Otherwise its listener is closed before the
    ''' base cleanup runs.
    ''' </summary>
    Public Overrides Sub Dispose()
        If server IsNot Nothing Then server.Dispose()
        MyBase.Dispose()
    End Sub

    ''' <summary>Starts the stand-in under host, at the port of the program's server address.</summary>
    Private Sub StartServer(ByVal host As String)
        server = New StandIn.ServerIF("http://" & host & ":" & serverAddress.Port & "/")
        server.Start()
    End Sub

    ''' <summary>Records the Completed events of a ServerIF, by operation.</summary>
    Private Class CompletedEvents
        ''' <summary>
        ''' The dictionary is keyed by operation name. It is concurrent because Completed events can
        ''' arrive on other threads.
        ''' </summary>
        Friend ReadOnly Events As New Concurrent.ConcurrentDictionary(Of String, SysaLio.evvavo.ServerIFCompletedEventArgs)
        Friend ReadOnly Done As Threading.CountdownEvent

        Friend Sub New(ByVal client As SysaLio.evvavo.ServerIF, ByVal operations() As String)
            ' The count equals the number of operations, and each Record call signals once. A
            ' second completion for the same operation would signal past zero, and
            ' CountdownEvent.Signal throws in that case.
            Done = New Threading.CountdownEvent(operations.Length)
            For Each operation In operations
                ' The event is looked up as operation & "Completed". An operation without such an
                ' event gives Nothing here and fails on AddEventHandler.
                Dim completed = client.GetType().GetEvent(operation & "Completed")
                ' Record is bound to this instance for each event's own handler type. This works
                ' because every handler's e parameter derives from ServerIFCompletedEventArgs.
                completed.AddEventHandler(client, [Delegate].CreateDelegate(completed.EventHandlerType, Me, GetType(CompletedEvents).GetMethod("Record")))
            Next
        End Sub

        ''' <summary>
        ''' Record must stay Public, because GetMethod with default binding flags finds only public
        ''' methods.
        ''' </summary>
        Public Sub Record(ByVal sender As Object, ByVal e As SysaLio.evvavo.ServerIFCompletedEventArgs)
            ' The key is taken from the type name. For example, "HelloWorldCompletedEventArgs"
            ' becomes "HelloWorld".
            Events(e.GetType().Name.Replace("CompletedEventArgs", "")) = e
            Done.Signal()
        End Sub
    End Class

    ''' <summary>Starts the calls, and waits for the Completed events of operations.</summary>
    Private Shared Function Completed(ByVal client As SysaLio.evvavo.ServerIF, ByVal operations() As String, ByVal start As Action) As Concurrent.ConcurrentDictionary(Of String, SysaLio.evvavo.ServerIFCompletedEventArgs)
        Dim recorder As New CompletedEvents(client, operations)
        ' Handlers are attached before the calls start, so no completion can be missed.
        start()
        ' The test waits at most 30 seconds. If it times out, Events may be incomplete and the
        ' test fails here.
        Assert.True(recorder.Done.Wait(TimeSpan.FromSeconds(30)), "not every Completed event came")
        Return recorder.Events
    End Function

    <Fact>
    Public Sub CheckShowsTheServersReplyAndGivesTheButtonBack()
        StartServer(serverAddress.Host)
        Dim result = SysaLioTests.RunCheck()
        ' With no proxy stored, the check writes one proxy line and one result line.
        Assert.Equal("プロキシ：使用しない", result.Item1(0))
        Assert.StartsWith("接続成功：接続OK ", result.Item1(1))
        Assert.Equal(2, result.Item1.Length)
        ' Item2 is True here: the check gives the button back after a successful run.
        Assert.True(result.Item2)
    End Sub

    <Fact>
    Public Sub CheckSwitchesToTheSecondProxyOnceWhenTheFirstFails()
        ' A proxy is passed over for this machine's own names, so the server is the remote one of the
        ' settings' default, reached only through the proxies; the second proxy is the stand-in, which
        ' takes requests in proxy form for any host.
        Global.My.MySettings.Default("EnvironmentTest_evvavo_ServerIF") = Global.My.MySettings.Default.Properties("EnvironmentTest_evvavo_ServerIF").DefaultValue
        StartServer("+")
        StoreProxy("127.0.0.1", "9", serverAddress.Host, CStr(serverAddress.Port))
        Dim result = SysaLioTests.RunCheck()
        Assert.Equal("プロキシ：http://127.0.0.1:9/", result.Item1(0))
        Assert.StartsWith("接続エラー：", result.Item1(1))
        Assert.Equal("プロキシ：" & serverAddress.GetLeftPart(UriPartial.Authority) & "/", result.Item1(2))
        Assert.StartsWith("接続成功：接続OK ", result.Item1(3))
        ' Exactly four lines come back, showing that the check switches proxies once and stops
        ' after succeeding.
        Assert.Equal(4, result.Item1.Length)
        Using key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(EvvavoLicenseAdmin.ProductInfo.TempFilePath)
            ' After switching, UseNum 2 is persisted under the same key the settings screens
            ' write.
            Assert.Equal(2, key.GetValue(SysaLio.ProxyRegistryName.UseNum))
        End Using
    End Sub

    <Fact>
    Public Sub ConnectionChkAndHelloWorldAnswerDirectAndThroughTheirEvents()
        StartServer(serverAddress.Host)
        Using client As New SysaLio.evvavo.ServerIF
            ' These are the synchronous calls. Their Async counterparts below report through
            ' events instead.
            Assert.StartsWith("接続OK ", client.ConnectionChk())
            Assert.Equal("Hello World", client.HelloWorld())
            Dim events = Completed(client, {"ConnectionChk", "HelloWorld"}, Sub()
                                                                                client.ConnectionChkAsync()
                                                                                ' "state" is passed as the user state and comes back
                                                                                ' as UserState on the HelloWorld event.
                                                                                client.HelloWorldAsync("state")
                                                                            End Sub)
            Assert.StartsWith("接続OK ", events("ConnectionChk").Result)
            Assert.Equal("Hello World", events("HelloWorld").Result)
            Assert.Equal("state", events("HelloWorld").UserState)
        End Using
    End Sub

    <Fact>
    Public Sub LicenceOperationsAreRefusedDirectAndThroughTheirEvents()
        StartServer(serverAddress.Host)
        Dim operations = {"ADLogin", "ADLicenseRequest", "ADLicenseReget", "ADLicenseReturn", "BDLogin", "BDLicenseInfo", "BDLicenseRequest", "BDLicenseReturnRequest"}
        Using client As New SysaLio.evvavo.ServerIF
            For Each operation In operations
                Dim fault = Assert.Throws(Of Web.Services.Protocols.SoapException)(Sub() CallByName(client, operation, CallType.Method, "<Request/>"))
                Assert.Contains(operation, fault.Message)
            Next
            Dim events = Completed(client, operations, Sub()
                                                           For Each operation In operations
                                                               ' The operation name is passed as each call's user
                                                               ' state, which gives every call a distinct state.
                                                               CallByName(client, operation & "Async", CallType.Method, "<Request/>", operation)
                                                           Next
                                                       End Sub)
            Assert.All(operations, Sub(operation) Assert.IsType(Of Web.Services.Protocols.SoapException)(events(operation).Error))
            Assert.Throws(Of Reflection.TargetInvocationException)(Function() events("ADLogin").Result)
        End Using
    End Sub

End Class
