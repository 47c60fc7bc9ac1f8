' Helpers for web work: checking URLs, HTML entity and GB2312 URL encoding, copying an image out
' of a WebBrowser, and fetching pages over HTTP. 获取网页代码 builds a GET or form POST request and
' fills its cookie container from a header string through 分解Cookie. It reads the whole body into
' bytes with GetByteContent, decodes them with the given encoding, and hands the same bytes to
' 解析响应, which turns them into a string, a Bitmap or a message based on the content type. Results
' come back in 通用返回类型, whose cookie header string can be passed into a later call. Most methods
' catch exceptions and return Nothing instead of throwing.
Imports System
Imports System.Runtime.InteropServices
Imports System.Net
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Drawing
Imports System.Web

Namespace WELVOTIA.网络
''' <summary>
''' The class has no fields, so every method works only on its arguments and calls do not affect
''' each other.
''' </summary>
Public Class 网页相关

    ''' <summary>判断url是否正确(正确返回Uri、错误返回Nothing)</summary>
    ''' <param name="Url">url地址</param>
    ''' <remarks></remarks>
    Public Function 判断Url是否正确(ByVal Url As String) As Uri
        ' Both an empty string and Nothing make the Uri constructor throw, so either way the catch
        ' returns Nothing.
        If Url Is Nothing Then
            Url = ""
        End If
        Try
            Return New Uri(Url)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' 将Html转义字符集解码
    ''' </summary>
    ''' <param name="字符串"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function 转义字符_解码(ByVal 字符串 As String) As String
        ' Turning Nothing into an empty string means callers get "" back instead of Nothing.
        If 字符串 Is Nothing Then
            字符串 = ""
        End If
        ' For example, "&lt;b&gt;" becomes "<b>".
        Return HttpUtility.HtmlDecode(字符串)
    End Function

    ''' <summary>
    ''' 将Html转义字符集编码
    ''' </summary>
    ''' <param name="字符串"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function 转义字符_编码(ByVal 字符串 As String) As String
        If 字符串 Is Nothing Then
            字符串 = ""
        End If
        ' For example, "<b>" becomes "&lt;b&gt;", so the text is shown literally inside HTML.
        Return HttpUtility.HtmlEncode(字符串)
    End Function

    ''' <summary>
    ''' 将url解码(GB2312格式)
    ''' </summary>
    ''' <param name="URL">要解码的URL</param>
    ''' <returns>被解码的URL</returns>
    ''' <remarks></remarks>
    Public Function URL解码(ByVal URL As String) As String
        If URL Is Nothing Then
            URL = ""
        End If
        ' Percent escapes are read as GB2312 bytes, so the input must have been encoded as GB2312;
        ' escapes of UTF-8 bytes decode to the wrong characters.
        Return HttpUtility.UrlDecode(URL, Encoding.GetEncoding("GB2312"))
    End Function

    ''' <summary>
    ''' 将url编码(GB2312格式)
    ''' </summary>
    ''' <param name="URL">要编码的URL</param>
    ''' <returns>被编码的URL</returns>
    ''' <remarks></remarks>
    Public Function URL编码(ByVal URL As String) As String
        If URL Is Nothing Then
            URL = ""
        End If
        ' Characters are turned into GB2312 bytes and then percent-escaped; spaces become "+".
        Return HttpUtility.UrlEncode(URL, Encoding.GetEncoding("GB2312"))
    End Function



    ''' <summary>获取WebBrowser指定图片</summary>
    ''' <param name="ImgElement">图片元素</param>
    ''' <remarks></remarks>
    Public Function 获取WebBrowser指定图片(ByVal wbMail As System.Windows.Forms.WebBrowser, ByVal ImgElement As System.Windows.Forms.HtmlElement) As Image
        Try
            Dim Tag As Boolean
            Dim i As Integer
            ' Scans every element of the browser's current document to confirm the element belongs
            ' to it; if no element matches, Tag stays False and Nothing is returned.
            For i = 0 To wbMail.Document.All.Count - 1
                If wbMail.Document.All(i).Equals(ImgElement) Then
                    Tag = True
                    Exit For
                Else
                    Tag = False
                End If
            Next
            If Tag Then
                ' Drops down to the MSHTML COM interfaces, because the copy is done through a
                ' control range created from the body.
                Dim HTMLDocument As mshtml.HTMLDocument = wbMail.Document.DomDocument
                Dim HTMLBody As mshtml.HTMLBody
                HTMLBody = CType(HTMLDocument, mshtml.DispHTMLDocument).body
                '建立图片区域
                Dim imageRange As mshtml.IHTMLControlRange = CType(HTMLBody, mshtml.DispHTMLBody).createControlRange()
                '添加要复制的图片
                Dim element As mshtml.IHTMLControlElement = ImgElement.DomElement
                ' The range holds only this img element, so the Copy command puts just its
                ' rendered image on the clipboard; the clipboard needs an STA thread.
                imageRange.add(element)
                '执行复制命令
                imageRange.execCommand("Copy", False, Nothing)
                '获得结果
                Dim res As Image = System.Windows.Forms.Clipboard.GetImage()
                ' Whatever the user had on the clipboard is overwritten by the copy and then
                ' cleared here.
                System.Windows.Forms.Clipboard.Clear()
                Return res
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>以指定编码读取流 </summary>

    ''' <param name="resStream"></param>

    ''' <param name="编码"></param>

    ''' <returns></returns>

    ''' <remarks></remarks>

    Public Function 以指定编码读取流(ByVal resStream As System.IO.Stream, ByVal 编码 As Encoding) As String
        Try
            ' Reads from the stream's current position to its end; any read or decoding error
            ' returns Nothing.
            Return New System.IO.StreamReader(resStream, 编码).ReadToEnd
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>请求网络的通用结构</summary>
    ''' <remarks></remarks>
    Public Structure 通用返回类型
        ''' <summary>接收的Cookie字符串</summary>
        Public CookieHeader As String
        ''' <summary>发送的Cookie</summary>
        Public CookieContainer_发送 As CookieContainer
        ''' <summary>接收的Cookie</summary>
        Public CookieCollection_接收 As CookieCollection

        ''' <summary>数据比特流</summary>
        Public DateByte As Byte()
        ''' <summary>
        ''' Holds the response Content-Type header as set by 获取网页代码, for example "text/html;
        ''' charset=utf-8".
        ''' </summary>
        Public 返回格式 As String
        ''' <summary>以字符串的方式发送或接收的网络数据</summary>
        Public 字符串 As String
        ''' <summary> 以本软件设定的编码规范</summary>
        Public 编码名称 As String
        ''' <summary>发送或接收的网络数据,根据返回格式自动判断还原成原对象</summary>
        Public 解析值 As Object
    End Structure

    ''' <summary>获取网页代码(PostPara非空时以POST方式提交)</summary>
    ''' <param name="编码">读取网页时使用的编码</param>
    ''' <param name="CookieHeader">要发送的Cookie</param>
    ''' <returns>网页代码等信息,出错返回空结构</returns>
    ''' <remarks></remarks>
    Public Function 获取网页代码(ByVal 网页地址 As String, Optional ByVal CookieHeader As String = "", Optional ByVal PostPara As String = "", Optional ByRef 编码 As String = "gb2312", Optional ByRef refer As String = "", Optional ByVal 开启警报 As Boolean = False) As 通用返回类型
        ' These are declared outside Try so that Finally can close them whichever step fails.
        Dim myHttpWebRequest As HttpWebRequest = Nothing
        Dim myHttpWebResponse As HttpWebResponse = Nothing
        Dim requestStream As Stream = Nothing
        Dim myCookieContainer As New CookieContainer
        Dim myhtml As New 通用返回类型
        Dim myCookieHeader As String = CookieHeader
        Try
            网页地址 = Trim(网页地址)
            If 网页地址.StartsWith("http://") = False AndAlso 网页地址.StartsWith("https://") = False Then
                网页地址 = "http://" & 网页地址
            End If
            ' A malformed address throws here, and the catch returns Nothing.
            Dim myUri As Uri = New Uri(网页地址)

            '创建请求
            myHttpWebRequest = CType(WebRequest.Create(myUri), HttpWebRequest)

            '处理Cookie
            If CookieHeader Is Nothing Then
                ' An empty or missing header gives an empty container; otherwise the header is
                ' parsed against this Uri.
                myCookieContainer = New CookieContainer()
            ElseIf CookieHeader = "" Then
                myCookieContainer = New CookieContainer()
            Else
                myCookieContainer = 分解Cookie(myUri, myCookieHeader)
            End If
            myHttpWebRequest.CookieContainer = myCookieContainer

            '如果没有Post变量执行GET方式
            If PostPara = "" Then
                ' UserAgent, Referer, Timeout and KeepAlive are set only on the POST path, so GET
                ' requests use the defaults.
                myHttpWebRequest.Method = "GET"

                '如果有Post变量执行Post方式
            Else
                ' The body is always GB2312 bytes, whatever 编码 is. PostPara should already be
                ' form-encoded, such as "a=1&b=2".
                Dim postData As Byte() = System.Text.Encoding.GetEncoding("GB2312").GetBytes(PostPara)
                myHttpWebRequest.Method = "POST"
                myHttpWebRequest.AllowWriteStreamBuffering = True
                myHttpWebRequest.UserAgent = "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.0)"
                myHttpWebRequest.KeepAlive = False
                myHttpWebRequest.Referer = refer
                ' 20000 ms, a 20-second limit.
                myHttpWebRequest.Timeout = 20000
                myHttpWebRequest.ContentType = "application/x-www-form-urlencoded"
                ' The length must be the byte count, not the character count: "a=中" is 3
                ' characters but 4 bytes in GB2312.
                myHttpWebRequest.ContentLength = postData.Length
                requestStream = myHttpWebRequest.GetRequestStream()
                requestStream.Write(postData, 0, postData.Length)
                ' The body must be fully written and closed before GetResponse is called.
                requestStream.Close()
            End If

            '应答
            myHttpWebResponse = CType(myHttpWebRequest.GetResponse(), HttpWebResponse)

            Dim myStream As Stream = myHttpWebResponse.GetResponseStream()

            Dim DateByte() As Byte
            ' If reading fails this returns Nothing, and the .Length on the next line then throws
            ' into the catch.
            DateByte = GetByteContent(myStream)

            myStream.Close()
            Dim myMemoryStream As MemoryStream = New MemoryStream(DateByte.Length)
            myMemoryStream.Write(DateByte, 0, DateByte.Length)
            myMemoryStream.Seek(0, SeekOrigin.Begin)
            myhtml.编码名称 = 编码
            myhtml.返回格式 = myHttpWebResponse.ContentType

            myhtml.DateByte = DateByte
            myMemoryStream.Seek(0, SeekOrigin.Begin)
            ' 编码 is an encoding name such as "gb2312"; an unknown name throws, and the whole call
            ' returns Nothing.
            myhtml.字符串 = New StreamReader(myMemoryStream, System.Text.Encoding.GetEncoding(编码)).ReadToEnd()

            '将Cookie字符串保存在myhtml.CookieHeader中
            myhtml.CookieHeader = ""
            ' Builds "a=1; b=2" from name and value only (path and expiry are dropped); this form
            ' can be passed back as CookieHeader.
            For Each myCookie As Cookie In myHttpWebResponse.Cookies
                Dim cookieToStr As String = String.Format("{0}={1}", myCookie.Name, myCookie.Value)
                If myhtml.CookieHeader = "" Then
                    myhtml.CookieHeader = cookieToStr
                Else
                    myhtml.CookieHeader = myhtml.CookieHeader & "; " & cookieToStr
                End If
            Next
            '将Cookie保存到集合中
            myhtml.CookieContainer_发送 = myCookieContainer
            myhtml.CookieCollection_接收 = myHttpWebResponse.Cookies
            ' The same bytes are parsed again by content type; the decoded text above always uses
            ' 编码 regardless of the header's charset.
            myhtml.解析值 = 解析响应(DateByte, myhtml.返回格式, 编码)
            myMemoryStream.Close()
            myHttpWebResponse.Close()
            ' On success, Finally repeats these closes on objects that are already closed.
            myHttpWebRequest.Abort()

            Return myhtml
        Catch ex As Exception
            ' MsgBox blocks the calling thread until it is dismissed, so 开启警报 suits only
            ' interactive use.
            If 开启警报 Then MsgBox(ex.ToString)
            ' For a structure, Nothing gives the default value, so every field comes back Nothing.
            Return Nothing
        Finally
            If requestStream IsNot Nothing Then requestStream.Close()
            '关闭响应流
            If myHttpWebResponse IsNot Nothing Then myHttpWebResponse.Close()
            '关闭请求流
            If myHttpWebRequest IsNot Nothing Then myHttpWebRequest.Abort()
        End Try
    End Function

    ''' <summary>获取比特流</summary>
    ''' <param name="stream">要转化的流</param>
    ''' <remarks></remarks>
    Private Function GetByteContent(ByVal stream As Stream) As Byte()
        Try
            Dim DateByteArray As New ArrayList()
            ' The array bound 1024 gives 1025 elements, but each read asks for at most 1024 bytes.
            Dim inData As Byte() = New [Byte](1024) {}
            Dim inChanne As Integer = 1024
            ' 从输入流往缓冲区读取数据
            ' inChanne为读入缓冲区的字节总数
            Dim bytesIn As Integer = stream.Read(inData, 0, inChanne)
            ' For example, a 2500-byte body might come as 1024, 1024 and 452 bytes; a read of 0
            ' ends the loop. Each byte is boxed into the ArrayList.
            While bytesIn > 0
                Dim i As Integer
                For i = 0 To bytesIn - 1
                    DateByteArray.Add(inData(i))
                Next
                bytesIn = stream.Read(inData, 0, inChanne)
            End While
            Return CType(DateByteArray.ToArray(GetType(Byte)), Byte())
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>解析响应的流，文本返回字符串，图片返回图片</summary>
    ''' <param name="DateByte">比特流</param>
    ''' <param name="格式">响应的内容类型</param>
    ''' <param name="编码">编码</param>
    ''' <remarks></remarks>
    Public Function 解析响应(ByVal DateByte As Byte(), ByVal 格式 As String, Optional ByVal 编码 As String = "gb2312") As Object
        Dim myhtml As Object = Nothing
        Try
            If DateByte Is Nothing Then Return Nothing
            Dim 格式名 As String = ""
            '建立内存流
            Dim myMemoryStream As MemoryStream = New MemoryStream(DateByte.Length)
            myMemoryStream.Write(DateByte, 0, DateByte.Length)
            myMemoryStream.Seek(0, SeekOrigin.Begin)
            '分格式选择存储方式
            Dim 格式数组() As String = 格式.ToLower.Split(";"c)
            Select Case 格式数组(0)

                Case "image/jpeg"
                    格式名 = "图片"
                Case "image/gif"
                    格式名 = "图片"

                Case "image/png"
                    格式名 = "图片"
                Case "image/bmp"
                    格式名 = "图片"
                Case "text/plain"
                    格式名 = "字符串"
                Case "text/html"
                    格式名 = "字符串"
                Case "application/x-shockwave-flash"
                    格式名 = "flash数据"
                Case "application/vnd.google.safebrowsing-chunk"
                    格式名 = "字符串"
                Case "text/javascript"
                    格式名 = "字符串"
                Case "application/x-javascript"
                    格式名 = "字符串"
                Case "text/css"
                    格式名 = "字符串"
                Case Else
                    格式名 = "未定义的数据类型，本软件没解析。"

            End Select

            ' Only an empty 编码 triggers the search; "charset=utf-8" yields "utf-8", and with no
            ' charset the system default encoding's web name is used.
            If 编码 = "" Then
                Dim i As Integer
                For i = 0 To 格式数组.Length - 1
                    If 格式数组(i).Contains("charset") Then
                        编码 = 格式数组(i).Split("="c)(1)
                    End If
                Next

                If 编码 = "" Then 编码 = Encoding.Default.WebName
            End If
            Select Case 格式名
                Case "字符串"
                    If 编码 = "" Then
                        Dim i As Integer
                        For i = 0 To 格式数组.Length - 1
                            If 格式数组(i).Contains("charset") Then
                                编码 = 格式数组(i).Split("="c)(1)
                            End If
                        Next

                        If 编码 = "" Then 编码 = Encoding.Default.WebName
                    End If
                    ' A second StreamReader over the same bytes, so this text can differ from 字符串
                    ' when the encodings differ.
                    myhtml = New StreamReader(myMemoryStream, System.Text.Encoding.GetEncoding(编码)).ReadToEnd()
                Case "图片"
                    ' The memory stream is left open, which Bitmap needs for as long as the image
                    ' is used.
                    myhtml = New Bitmap(myMemoryStream)
                Case Else
                    ' Unlisted types, and Flash, return the category text itself, so callers get a
                    ' String here too.
                    myhtml = 格式名
            End Select


            Return myhtml

        Catch ex As Exception

            Return Nothing
        End Try
    End Function

    '''<summary>分离Cookie</summary>
    '''<param name="URI">URI</param>
    '''<param name="Cookie">Cookie</param>
    '''<returns>Cookie集合</returns>
    '''<remarks></remarks>
    Public Function 分解Cookie(ByVal URI As Uri, ByVal Cookie As String) As CookieContainer
        Try
            ' Runs of semicolons become commas because SetCookies reads comma-separated cookies:
            ' "a=1; b=2" becomes "a=1, b=2".
            Dim strg As String = New Regex(";+").Replace(Cookie, ",")
            strg = strg.Replace(vbCrLf, "")
            Dim mycookieContainer As CookieContainer = New CookieContainer
            ' An invalid cookie throws a CookieException and Nothing is returned; 获取网页代码 then
            ' sends the request with no cookie container.
            mycookieContainer.SetCookies(URI, strg)
            Return mycookieContainer
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class


End Namespace
