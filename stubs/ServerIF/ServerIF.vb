''' <summary>
''' STAND-IN for the evvavo SOAP server (ServerIF.asmx), which cannot be had here. It serves SOAP 1.1
''' document/literal as SysaLio's ServerIF client declares it (namespace http://tempuri.org/, SOAPAction
''' http://tempuri.org/&lt;operation&gt;, wrapped &lt;op&gt;Response/&lt;op&gt;Result). ConnectionChk
''' answers with the server's time and HelloWorld with its greeting. It is a licence server's stand-in,
''' so it refuses every login and licence operation with a SOAP fault, whatever is sent. It also takes
''' requests in proxy form; started at http://+:8081/ it answers them for any host, as a proxy would.
''' </summary>
Public Class ServerIF
    Implements IDisposable

    ''' <summary>The address SysaLio's App.config names.</summary>
    Public Const DefaultPrefix As String = "http://localhost:8081/"
    Private Const SoapNamespace As String = "http://tempuri.org/"
    Private Shared ReadOnly LicenceOperations As String() = {"ADLogin", "ADLicenseRequest", "ADLicenseReget", "ADLicenseReturn",
                                                             "BDLogin", "BDLicenseInfo", "BDLicenseRequest", "BDLicenseReturnRequest"}

    Private ReadOnly listener As New HttpListener

    ''' <summary>Listens at prefix (such as http://localhost:8081/) from now on.</summary>
    Public Sub New(ByVal prefix As String)
        listener.Prefixes.Add(prefix)
        listener.Start()
    End Sub

    ''' <summary>Answers requests on a background thread until the server is disposed.</summary>
    Public Sub Start()
        Dim worker As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        worker.Start()
    End Sub

    ''' <summary>Answers requests, one at a time, until the server is disposed.</summary>
    Public Sub Serve()
        While listener.IsListening
            Dim context As HttpListenerContext
            Try
                context = listener.GetContext()
            Catch ex As Exception When Not listener.IsListening
                Return
            End Try
            Answer(context)
        End While
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim operation As String = If(context.Request.Headers("SOAPAction"), "").Trim(""""c)
        If operation.StartsWith(SoapNamespace) Then operation = operation.Substring(SoapNamespace.Length)
        Dim body As XElement
        If operation = "ConnectionChk" Then
            body = Result(operation, "接続OK " & DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss"))
        ElseIf operation = "HelloWorld" Then
            body = Result(operation, "Hello World")
        ElseIf LicenceOperations.Contains(operation) Then
            body = Fault("soap:Server", "ライセンスサーバーの代役のため、" & operation & " は受け付けません。")
        Else
            body = Fault("soap:Client", "この操作はありません: " & operation)
        End If
        context.Response.StatusCode = If(body.Name.LocalName = "Fault", 500, 200)
        context.Response.ContentType = "text/xml; charset=utf-8"
        Dim envelope As XElement = <soap:Envelope xmlns:soap="http://schemas.xmlsoap.org/soap/envelope/"><soap:Body><%= body %></soap:Body></soap:Envelope>
        Dim bytes = Text.Encoding.UTF8.GetBytes(envelope.ToString(SaveOptions.DisableFormatting))
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub

    Private Shared Function Result(ByVal operation As String, ByVal value As String) As XElement
        Dim ns As XNamespace = SoapNamespace
        Return New XElement(ns + (operation & "Response"), New XElement(ns + (operation & "Result"), value))
    End Function

    Private Shared Function Fault(ByVal code As String, ByVal message As String) As XElement
        Return <soap:Fault xmlns:soap="http://schemas.xmlsoap.org/soap/envelope/"><faultcode><%= code %></faultcode><faultstring><%= message %></faultstring><detail/></soap:Fault>
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        listener.Close()
    End Sub
End Class

''' <summary>Starts the stand-in at the prefix given as the argument, or at DefaultPrefix.</summary>
Public Module Program
    Public Sub Main(ByVal args() As String)
        Dim prefix As String = If(args.Length > 0, args(0), ServerIF.DefaultPrefix)
        Using server As New ServerIF(prefix)
            Console.WriteLine("ServerIF stand-in listening at " & prefix & " (Ctrl+C stops it)")
            server.Serve()
        End Using
    End Sub
End Module
