' Stand-in for the game's web server, which is not rebuilt: it serves the HTML files of one folder
' on 127.0.0.1, in GB2312 like the game.
'   Usage: GameServer.exe PORT FOLDER COOKIE      (for example: 8080 sample sid=demo)
' Rule: a request's path and query name a file of the folder: the path without its leading "/",
' then "_" and the query when there is one, with every "/", "?", "&" and "=" made "_", then
' ".html". So /city.php?cid=1 is city.php_cid_1.html and /cities.php is cities.php.html.
' A request whose Cookie header lacks COOKIE gets the game's login-redirect script; a missing
' file gets 404.
Imports System.IO
Imports System.Net
Imports System.Text

Public Module 游戏服务器

    Sub Main(ByVal args As String())
        启动(CInt(args(0)), args(1), args(2))
        Console.WriteLine("Serving {0} on http://127.0.0.1:{1}/ for cookie {2}", args(1), args(0), args(2))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>Starts serving at once on a thread of its own; Stop the listener to end it.</summary>
    Public Function 启动(ByVal 端口 As Integer, ByVal 目录 As String, ByVal Cookie As String) As HttpListener
        Dim 监听 As New HttpListener
        监听.Prefixes.Add("http://127.0.0.1:" & 端口 & "/")
        监听.Start()
        Dim 线程 As New Threading.Thread(Sub()
                                           While 监听.IsListening
                                               Try
                                                   应答(监听.GetContext(), 目录, Cookie)
                                               Catch ex As Exception
                                               End Try
                                           End While
                                       End Sub)
        线程.IsBackground = True
        线程.Start()
        Return 监听
    End Function

    Private Sub 应答(ByVal 请求 As HttpListenerContext, ByVal 目录 As String, ByVal Cookie As String)
        Dim 文件 As String = Path.Combine(目录, 请求.Request.Url.PathAndQuery.TrimStart("/"c).Replace("?", "_").Replace("/", "_").Replace("&", "_").Replace("=", "_") & ".html")
        Dim 页面 As String
        If If(请求.Request.Headers("Cookie"), "").Contains(Cookie) = False Then
            页面 = "<script>self.location.href='http://sl.qq.com/web/login.html';</script>"
        ElseIf File.Exists(文件) Then
            页面 = File.ReadAllText(文件, Encoding.UTF8)
        Else
            请求.Response.StatusCode = 404
            页面 = ""
        End If
        Dim 数据() As Byte = Encoding.GetEncoding("GB2312").GetBytes(页面)
        请求.Response.ContentType = "text/html; charset=gb2312"
        请求.Response.OutputStream.Write(数据, 0, 数据.Length)
        请求.Response.Close()
    End Sub

End Module
