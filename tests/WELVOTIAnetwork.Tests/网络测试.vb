Imports System.Drawing
Imports System.Net.Mail

''' <summary>
''' These tests run against local listeners from 测试服务器. GB2312 builds the byte input and the
''' expected results.
''' </summary>
Public Class 网络测试
    Private ReadOnly 网页 As New 网页相关
    Private Shared ReadOnly GB2312 As Encoding = Encoding.GetEncoding("GB2312")

    <Fact>
    Public Sub 判断Url是否正确_只认绝对地址()
        Assert.Equal("http://a.cn/x", 网页.判断Url是否正确("http://a.cn/x").AbsoluteUri)
        ' Only absolute addresses yield a Uri; relative, empty and Nothing input all give Nothing.
        Assert.Null(网页.判断Url是否正确("/x"))
        Assert.Null(网页.判断Url是否正确(""))
        Assert.Null(网页.判断Url是否正确(Nothing))
    End Sub

    <Fact>
    Public Sub 转义和URL编码_往返()
        ' An encode followed by a decode returns text that already holds entities unchanged.
        Assert.Equal("&lt;a&gt; & b", 网页.转义字符_解码(网页.转义字符_编码("&lt;a&gt; & b")))
        Assert.Equal("&lt;b&gt;", 网页.转义字符_编码("<b>"))
        ' URL编码 percent-encodes GB2312 bytes in lowercase hex, two bytes for each of these
        ' characters.
        Assert.Equal("%d6%d0%ce%c4", 网页.URL编码("中文"))
        Assert.Equal("中文", 网页.URL解码("%d6%d0%ce%c4"))
    End Sub

    <Fact>
    Public Sub 以指定编码读取流_读GB2312()
        Assert.Equal("中文", 网页.以指定编码读取流(New MemoryStream(GB2312.GetBytes("中文")), GB2312))
    End Sub

    <Fact>
    Public Sub 分解Cookie_连续分号也分开()
        Dim 地址 As New Uri("http://127.0.0.1/")
        ' The empty piece between ;; is skipped, and the cookies rejoin with "; ".
        Assert.Equal("a=1; b=2", 网页.分解Cookie(地址, "a=1;;b=2").GetCookieHeader(地址))
    End Sub

    <Fact>
    Public Sub 获取网页代码_GET带Cookie_收集SetCookie_解GB2312()
        Dim 收到 As String = Nothing
        Using 服务器 As New 测试服务器(Sub(请求)
                                      收到 = 请求.Request.Headers("Cookie")
                                      请求.Response.Headers.Add("Set-Cookie", "a=1")
                                      请求.Response.Headers.Add("Set-Cookie", "b=2")
                                      测试服务器.写入(请求, "text/html", GB2312.GetBytes("<p>你好</p>"))
                                  End Sub)
            ' An address without a scheme is still fetched.
            Dim 结果 = 网页.获取网页代码("127.0.0.1:" & 服务器.端口 & "/", "sid=7")
            Assert.Equal("sid=7", 收到)
            ' The two Set-Cookie headers end up merged into one cookie header.
            Assert.Equal("a=1; b=2", 结果.CookieHeader)
            Assert.Equal("<p>你好</p>", 结果.字符串)
            ' For text/html, 解析值 holds the same decoded string as 字符串.
            Assert.Equal("<p>你好</p>", 结果.解析值)
        End Using
    End Sub

    <Fact>
    Public Sub 获取网页代码_POST送出正文_图片解析为Bitmap()
        Dim 正文 As String = Nothing
        Dim 图片 As New MemoryStream
        Call New Bitmap(2, 3).Save(图片, Imaging.ImageFormat.Png)
        Using 服务器 As New 测试服务器(Sub(请求)
                                      正文 = 请求.Request.HttpMethod & " " & New StreamReader(请求.Request.InputStream).ReadToEnd
                                      测试服务器.写入(请求, "image/png", 图片.ToArray)
                                  End Sub)
            ' Passing a body turns the request into a POST. The body goes out byte for byte, with
            ' its %-escapes untouched.
            Dim 结果 = 网页.获取网页代码("http://127.0.0.1:" & 服务器.端口 & "/", , "x=1&y=%d6%d0")
            Assert.Equal("POST x=1&y=%d6%d0", 正文)
            ' An image/png reply is parsed into a Bitmap whose 2×3 size matches the one saved.
            Assert.Equal(New Size(2, 3), CType(结果.解析值, Bitmap).Size)
        End Using
    End Sub

    <Fact>
    Public Sub 获取网页代码_无人监听_返回空结构()
        Dim 端口 As Integer
        Using 服务器 As New 测试服务器(Sub(请求)
                                  End Sub)
            端口 = 服务器.端口
        End Using
        ' The listener was disposed before the call, so the port is closed; the result comes back
        ' with Nothing in 字符串 instead of throwing.
        Assert.Null(网页.获取网页代码("http://127.0.0.1:" & 端口 & "/").字符串)
    End Sub

    <Fact>
    Public Sub 电子邮件_送达或返回错误文字()
        Dim 邮件 As New 电子邮件
        Dim 信 As MailMessage = 邮件.定义邮件内容("me@a.cn", {"x@b.cn", "y@b.cn"}, "主题", "正文")
        Dim 目录 As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString)
        Directory.CreateDirectory(目录)
        Dim 客户端 As SmtpClient = 邮件.定义服务器信息("127.0.0.1", "u", "p", 1)
        ' Nothing listens on port 1, so sending returns error text rather than 发送成功.
        Assert.NotEqual("发送成功", 邮件.发送E_Mail(信, 客户端))
        客户端.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory
        客户端.PickupDirectoryLocation = 目录
        ' In pickup-directory mode the message is written as a file, which then holds both
        ' recipients.
        Assert.Equal("发送成功", 邮件.发送E_Mail(信, 客户端))
        Dim 内容 As String = File.ReadAllText(Directory.GetFiles(目录)(0))
        Assert.Contains("x@b.cn", 内容)
        Assert.Contains("y@b.cn", 内容)
        ' One malformed recipient makes building the message throw FormatException.
        Assert.Throws(Of FormatException)(Function() 邮件.定义邮件内容("me@a.cn", {"x@b.cn", "不是地址"}, "主题", "正文"))
    End Sub

    <Fact>
    Public Sub 软件升级_查询版本_经代理读标题()
        Dim 页面 As String = "<title>天气预报显示助手-PC版 7.25 绿色版</title>"
        Dim 原代理 As IWebProxy = WebRequest.DefaultWebProxy
        ' Host "*" lets the listener accept proxied requests that name another host. Routing the
        ' default proxy here means 查询版本's request lands on this page whatever its URL.
        Using 服务器 As New 测试服务器(Sub(请求) 测试服务器.写入(请求, "text/html", Encoding.Default.GetBytes(页面)), "*")
            WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & 服务器.端口)
            Try
                Dim 升级 As New 软件升级
                ' A title containing the requested name gives 成功 and the version that follows the
                ' name; any other name gives 无内容.
                Assert.Equal({"成功", "7.25"}, 升级.查询版本("3", "9", "天气预报显示助手-PC版"))
                Assert.Equal({"无内容", ""}, 升级.查询版本("3", "9", "别的软件"))
                ' With a first argument of 1 or 2, the result is an empty array.
                Assert.Empty(升级.查询版本("1", "9", "天气预报显示助手-PC版"))
                Assert.Empty(升级.查询版本("2", "9", "天气预报显示助手-PC版"))
            Finally
                ' The original proxy is restored even if an assertion fails, so other tests still
                ' reach the network directly.
                WebRequest.DefaultWebProxy = 原代理
            End Try
        End Using
    End Sub
End Class
