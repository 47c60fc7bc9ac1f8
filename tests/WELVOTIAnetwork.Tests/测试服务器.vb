''' <summary>
''' An HttpListener on a free port of this machine that answers every request with 应答. A request
''' sent through it as a proxy names another host, which only 主机 "*" accepts.
''' </summary>
Public Class 测试服务器
    Implements IDisposable

    Public ReadOnly 端口 As Integer
    Private ReadOnly 监听 As New HttpListener

    Public Sub New(ByVal 应答 As Action(Of HttpListenerContext), Optional ByVal 主机 As String = "127.0.0.1")
        Dim 探测 As New Sockets.TcpListener(IPAddress.Loopback, 0)
        探测.Start()
        端口 = CType(探测.LocalEndpoint, IPEndPoint).Port
        探测.Stop()
        监听.Prefixes.Add("http://" & 主机 & ":" & 端口 & "/")
        监听.Start()
        Threading.Tasks.Task.Run(Sub()
                                     While 监听.IsListening
                                         Try
                                             Dim 请求 As HttpListenerContext = 监听.GetContext()
                                             应答(请求)
                                             请求.Response.Close()
                                         Catch ex As Exception
                                         End Try
                                     End While
                                 End Sub)
    End Sub

    Public Shared Sub 写入(ByVal 请求 As HttpListenerContext, ByVal 类型 As String, ByVal 数据 As Byte())
        请求.Response.ContentType = 类型
        请求.Response.OutputStream.Write(数据, 0, 数据.Length)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        监听.Stop()
    End Sub
End Class
