' The stand-in HomeSeer 4 server. A real server can't be had here, so this plain program answers
' what briroRo asks of one: the HS3 and HS4 objects on port 10400 through the stubs' HSCF transport,
' and HTTP on the web port that its gWebSvrPort setting names (/json requests, and files such as
' status images from the html folder; no web port when the data file names none). Devices,
' features, events, categories and settings come from the data file named on the command line
' (sample.xml is one); what the program changes changes that store, and so does editing the data
' file while the server runs. Usage: mono HsServer.exe sample.xml [ip]   (ip: 127.0.0.1 if none)
Imports System.Net
Imports System.Text
Imports HSCF.Communication.ScsServices.Service

Module Program
    Private Store As Store

    Sub Main(args As String())
        Store = New Store(IO.Path.GetFullPath(args(0)))
        Dim ip As String = If(args.Length > 1, args(1), "127.0.0.1")
        Dim hs4 As New Hs4Controller(Store)
        HscfServer.Publish(ip, 10400, New Dictionary(Of Type, MarshalByRefObject) From {
            {GetType(IHsController), hs4}, {GetType(HomeSeerAPI.IHSApplication), New Hs3Application(Store, hs4)}})
        Dim port As String = Nothing
        Dim web As New HttpListener
        If Store.Settings.TryGetValue("gWebSvrPort", port) Then
            web.Prefixes.Add("http://" & ip & ":" & port & "/")
            web.Start()
        End If
        Console.WriteLine("HomeSeer stand-in ready: " & ip & ":10400, web port " & If(port, "none"))
        If port Is Nothing Then Threading.Thread.Sleep(Threading.Timeout.Infinite)
        Do
            Dim context As HttpListenerContext = web.GetContext()
            Try
                Answer(context)
            Catch ex As Exception
                Console.WriteLine("HTTP " & context.Request.RawUrl & ": " & ex.Message)
                context.Response.StatusCode = 500
            End Try
            context.Response.Close()
        Loop
    End Sub

    Private Sub Answer(context As HttpListenerContext)
        Store.ReloadIfEdited()
        Dim request As HttpListenerRequest = context.Request
        Dim body As Byte()
        If request.Url.AbsolutePath.ToLowerInvariant() = "/json" Then
            body = Encoding.UTF8.GetBytes(Json(request.QueryString("request"), request.QueryString("devicechangeid")))
            context.Response.ContentType = "application/json"
        Else
            Dim file As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "html", request.Url.AbsolutePath.TrimStart("/"c))
            If Not IO.File.Exists(file) Then
                context.Response.StatusCode = 404
                Return
            End If
            body = IO.File.ReadAllBytes(file)
        End If
        context.Response.OutputStream.Write(body, 0, body.Length)
    End Sub

    Private Function Json(request As String, changeId As String) As String
        Select Case request
            Case "hsversion"
                Return "{""Response"":""" & Store.Settings("Version") & """}"
            Case "getdeviceinfo"
                Return "{""devices"":[],""href"":""getdeviceinfo"",""filter"":""all"",""count"":" & Store.Records.Count & "}"
            Case "getdeviceschanged"
                Return "{""DeviceChanges"":[" & String.Join(",", Store.TakeChanges(changeId)) & "]}"
            Case Else
                Return "{""Response"":""Error, unknown request""}"
        End Select
    End Function
End Module
