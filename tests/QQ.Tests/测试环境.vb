Imports System.Net

' Windows Forms controls are used from one thread at a time, so tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The stand-in game server on a free port, and helpers that drive the program's controls.</summary>
Public Class 测试环境
    Implements IDisposable

    Public Const Cookie As String = "sid=demo"
    Public ReadOnly 地址 As String
    Private ReadOnly 监听 As HttpListener

    ''' <summary>Serves 目录, by default the sample folder shipped with the stand-in.</summary>
    Public Sub New(Optional ByVal 目录 As String = Nothing)
        Dim 探测 As New Sockets.TcpListener(IPAddress.Loopback, 0)
        探测.Start()
        Dim 端口 As Integer = CType(探测.LocalEndpoint, IPEndPoint).Port
        探测.Stop()
        监听 = GameServer.游戏服务器.启动(端口, If(目录, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/GameServer/sample")), Cookie)
        地址 = "http://127.0.0.1:" & 端口 & "/"
    End Sub

    Public Function 城市(ByVal cid As Long) As C_全局结构类.结构_城市信息
        Return New C_全局结构类.结构_城市信息 With {.cid = cid, .URL = 地址, .Cookie = Cookie}
    End Function

    ''' <summary>Pumps messages until the worker's run has been shown (IsBusy turns False in that same message).</summary>
    Public Shared Sub 等待(ByVal worker As ComponentModel.BackgroundWorker)
        Dim 开始 As Date = Now
        While worker.IsBusy AndAlso (Now - 开始).TotalSeconds < 20
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Calls a control's private event handler as its event would.</summary>
    Public Shared Sub 触发(ByVal 控件 As Object, ByVal 处理程序 As String)
        控件.GetType().GetMethod(处理程序, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(控件, {Nothing, EventArgs.Empty})
    End Sub

    Public Shared Function 行(ByVal 列表 As ListView, ByVal 首格 As String) As ListViewItem
        Return 列表.Items.Cast(Of ListViewItem).First(Function(x) x.Text = 首格)
    End Function

    Public Shared Function 格(ByVal 列表 As ListView, ByVal 首格 As String, ByVal 列 As Integer) As String
        Return 行(列表, 首格).SubItems(列).Text
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        监听.Stop()
    End Sub
End Class
