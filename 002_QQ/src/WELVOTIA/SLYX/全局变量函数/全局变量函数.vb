Imports System.Text.RegularExpressions
Imports Winista.Text.HtmlParser
Imports Winista.Text.HtmlParser.Filters
Imports Winista.Text.HtmlParser.Util
Imports Winista.Text.HtmlParser.Visitors


Namespace WELVOTIA.SLYX.全局变量函数
Module 全局变量函数
    Public BL_Cookie As String
    Public BL_URL As String

    Public 时间同步误差 As Long = 0

    Public 已登陆合集 As C_全局结构类.结构_登陆信息 = New C_全局结构类.结构_登陆信息
    Public 已登陆_城市信息() As C_全局结构类.结构_城市信息
    Public 更新警告 As Boolean = True '保存版本是否需要警告更新
    Public 线程警报 As Boolean = True '保存是否需要警报
    Public 获取城堡信息 As Boolean = True '保存是否获取城堡信息
    Public 资源爆仓警报 As Boolean = True '保存是否否和开始警告
    Public 敌对军队警报 As Boolean = True '保存是否否和开始警告
    Public 资源爆仓颜色 As Color = System.Drawing.Color.Red


    Public ReadOnly 程序名称 As String = My.Application.Info.ProductName & " V" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
    Public 窗口_最低宽度 As Integer = 1000
    Public 窗口_最低高度 As Integer = 700
    Public 当前状态 As String = ""

    '控制器的基础数据
    ''' <summary>无操作时间</summary>
    Public 窗口_无操作秒数 As Integer = 0
    ''' <summary>当前登陆的QQ号</summary>
    Public 帐号_QQ As String = ""
    ''' <summary>当前登陆的昵称</summary>
    Public 帐号_昵称 As String = ""

    Public Enum 警报类型枚举
        开启警报_敌对军队入侵
        开启警报_资源爆仓
        关闭警报
    End Enum

    ''' <summary>
    ''' Finds every run of decimal digits in the text and returns them as numbers, in order of
    ''' appearance. For example, "a12b3" gives {12, 3}. The array is never empty.
    ''' </summary>
    Public Function 提取数字(ByVal 字符串 As String) As Long()
        Dim 返回变量 As New List(Of Long)
        Try
            ' Only unsigned digit runs match, so a minus sign or decimal point splits or drops
            ' part of a number. For example, "-4.5" yields 4 and 5.
            Dim r As Regex = New Regex("\d+")
            For Each i As Match In r.Matches(字符串)
                ' A run too large for Long makes Parse throw. The empty Catch then ends the
                ' loop, keeping only the numbers found before it.
                Dim s As Long = Long.Parse(i.Groups(0).Value)
                返回变量.Add(s)
            Next
        Catch ex As Exception

        End Try
        ' Text with no digits, Nothing, or a first run that fails to parse returns {0}. So callers
        ' cannot tell a real zero from no number.
        If 返回变量.Count = 0 Then
            返回变量.Add(0)
        End If
        Return 返回变量.ToArray
    End Function
    
    ''' <summary>
    ''' Picks a looping sound by alarm type, or stops playback for 关闭警报. Every exception is
    ''' swallowed, so a failed alarm never reaches the caller.
    ''' </summary>
    Public Sub 开启警报(ByVal 类型 As 警报类型枚举, ByVal 说明 As String)
        Try
            Dim 音频流 As IO.Stream = Nothing
            Select Case 类型
                Case 警报类型枚举.开启警报_敌对军队入侵
                    音频流 = My.Resources.itemwarning
                Case 警报类型枚举.开启警报_资源爆仓
                    音频流 = My.Resources.Petexplore
                Case 警报类型枚举.关闭警报
                    My.Computer.Audio.Stop()
            End Select

            ' Only the two 开启 types assign a stream. 关闭警报 leaves it Nothing, so nothing new starts
            ' after Stop.
            If 音频流 IsNot Nothing Then
                ' BackgroundLoop repeats the sound without blocking the caller. It keeps playing
                ' until this method is called with 关闭警报.
                My.Computer.Audio.Play(音频流, AudioPlayMode.BackgroundLoop)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' 匹配HTML代码内某一标签
    ''' </summary>
    ''' <param name="代码"></param>
    ''' <param name="标签"></param>
    ''' <returns></returns>
    Public Function 匹配代码中指定标签(ByVal 代码 As String, ByVal 标签 As String) As String()
        ' The result stays an empty array, not Nothing, when nothing matches or the regex throws.
        Dim 返回变量 As String() = {}
        Try
            Dim 返回数组 As String()
            Dim RE As Regex
            Dim mc As MatchCollection
            Dim patt As String

            ' Matches an opening tag with any attributes, then characters, then the closing tag. A
            ' "<" is allowed unless followed by an optional "/", the tag name and ">". So with 标签
            ' "td", "<tr><td>a</td><td><b>b</b></td></tr>" yields "<td>a</td>" and
            ' "<td><b>b</b></td>". Matching is case-sensitive, and the tag name goes into the
            ' pattern unescaped.
            patt = "<" & 标签 & "[^>]*>([^<]|<(?!/?" & 标签 & ">))*</" & 标签 & ">"
            RE = New Regex(patt, RegexOptions.Compiled)
            mc = RE.Matches(代码)
            If mc.Count > 0 Then
                ReDim 返回数组(mc.Count - 1)
                For i As Int32 = 0 To mc.Count - 1
                    返回数组(i) = mc(i).Value
                Next
                返回变量 = 返回数组
            End If
        Catch ex As Exception

        End Try
        Return 返回变量
    End Function

    ''' <summary>
    ''' Adds a copy of each source item's cells to the target, so neither list shares item objects.
    ''' Mono's Clone leaves the cells with the source item, and the target then draws only the
    ''' first column, so the copy is built from the cells' text. An exception stops copying
    ''' partway. The target is returned without a declared type, so it comes
    ''' back as Object.
    ''' </summary>
    Public Function 复制ListView(ByVal ListView_源 As ListView, ByVal ListView_目标 As ListView)
        Try
            For Each i As ListViewItem In ListView_源.Items
                ListView_目标.Items.Add(New ListViewItem(i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(格) 格.Text).ToArray))
            Next
        Catch ex As Exception

        End Try
        Return ListView_目标
    End Function

    ''' <summary>
    ''' Builds one row from the string array, optionally in a group, and appends it to the target
    ''' list. If the array or list is Nothing, an empty ListViewItem is returned and nothing is
    ''' added.
    ''' </summary>
    Public Function ListView_赋值(ByRef ListView_目标 As ListView, ByVal 值 As String(), Optional ByVal 组 As ListViewGroup = Nothing) As ListViewItem
        Dim 新行 As New ListViewItem
        Try
            If 值 IsNot Nothing And ListView_目标 IsNot Nothing Then
                For i As Integer = 0 To 值.Length - 1
                    ' This writes "" into the caller's own array, which changes it.
                    If 值(i) Is Nothing Then 值(i) = ""
                Next
                If 组 Is Nothing Then
                    新行 = New ListViewItem(值)
                    ' The row itself goes into the list and is returned, so the caller's changes
                    ' show in the list.
                    ListView_目标.Items.Add(新行)
                Else
                    新行 = New ListViewItem(值, 组)
                    ListView_目标.Items.Add(新行)
                End If
            End If
        Catch ex As Exception

        End Try
        Return 新行
    End Function

    ''' <summary>
    ''' Joins the fragments and wraps them in html/body/div so the parser sees a complete page. It
    ''' then returns the body's node list. A Nothing array parses an empty div.
    ''' </summary>
    Public Function GetHtmlNodeList(ByVal 节点代码() As String, Optional ByVal 错误警报 As Boolean = False) As NodeList
        Dim 代码 As String = ""
        Dim 返回变量 As New NodeList
        If 节点代码 Is Nothing Then
            代码 = ""
        Else
            ' Each fragment is followed by a space. For example, {"<a>", "<b>"} becomes "<a> <b>
            ' ".
            For i As Integer = 0 To 节点代码.Length - 1
                代码 &= (节点代码(i)) & " "
            Next
        End If
        Try
            Dim 分析代码 As String = "<html><body><div>" & 代码 & "</div></body></html>"
            分析代码 = IIf(分析代码 Is Nothing, "", 分析代码)
            ' The text is parsed with gb2312 as its encoding name. The same name is used in every
            ' parsing helper here.
            Dim p As Parser = Parser.CreateParser(分析代码, "gb2312")
            Dim html As HtmlPage = New HtmlPage(p)
            ' A parse error shows a message box only when 错误警报 is True. Either way, the body built
            ' so far is still returned.
            Try
                p.VisitAllNodesWith(html)
            Catch ex As Exception
                If 错误警报 Then MessageBox.Show(ex.Message)
                ex = Nothing
            End Try
            返回变量 = html.Body
        Catch ex As Exception

        End Try
        Return 返回变量
    End Function

    ''' <summary>
    ''' Like the first overload, except the fragments are joined with no separator. The result is
    ''' then filtered down to the nodes whose tag name equals Tagname.
    ''' </summary>
    Public Function GetHtmlNodeList(ByVal 节点代码() As String, ByVal Tagname As String, Optional ByVal 错误警报 As Boolean = False) As NodeList
        Dim 返回变量 As New NodeList
        Dim node As NodeFilter
        Try
            Dim 代码 As String = ""
            If 节点代码 Is Nothing Then
            Else
                For i As Integer = 0 To 节点代码.Length - 1
                    代码 &= 节点代码(i)
                Next
            End If
            Dim 分析代码 As String = "<html><body><div>" & 代码 & "</div></body></html>"
            分析代码 = IIf(分析代码 Is Nothing, "", 分析代码)
            Dim p As Parser = Parser.CreateParser(分析代码, "gb2312")
            Dim html As HtmlPage = New HtmlPage(p)
            Try
                p.VisitAllNodesWith(html)
            Catch ex As Exception
                If 错误警报 Then MessageBox.Show(ex.Message)
                ex = Nothing
            End Try
            返回变量 = html.Body
            '获得所有连接
            '获得这个文档node类型所对应的节点
            node = New TagNameFilter(Tagname)
            返回变量 = 返回变量.ExtractAllNodesThatMatch(node, True)
        Catch ex As Exception

        End Try
        Return 返回变量
    End Function

    ''' <summary>
    ''' Parses a full page given as one string, without the html/body/div wrapper. It returns all
    ''' nodes in the body with the given tag name.
    ''' </summary>
    Public Function GetHtmlNodeList(ByVal htmlcode As String, ByVal Tagname As String, Optional ByVal 错误警报 As Boolean = False) As NodeList
        Dim 返回变量 As New NodeList
        Try
            htmlcode = IIf(htmlcode Is Nothing, "", htmlcode)
            Dim p As Parser = Parser.CreateParser(htmlcode, "gb2312")
            Dim html As HtmlPage = New HtmlPage(p)
            Try
                p.VisitAllNodesWith(html)
            Catch ex As Exception
                If 错误警报 Then MessageBox.Show(ex.Message)
                ex = Nothing
            End Try
            返回变量 = html.Body
            '获得所有连接
            '获得这个文档node类型所对应的节点
            Dim node As NodeFilter = New TagNameFilter(Tagname)
            返回变量 = 返回变量.ExtractAllNodesThatMatch(node, True)
        Catch ex As Exception

        End Try
        Return 返回变量
    End Function

    ''' <summary>
    ''' Returns the visited HtmlPage even after a parse error. It returns Nothing only when creating
    ''' the parser or page throws.
    ''' </summary>
    Public Function GetHtmlParser(ByVal htmlcode As String, Optional ByVal 错误警报 As Boolean = False) As HtmlPage
        Try
            htmlcode = IIf(htmlcode Is Nothing, "", htmlcode)
            Dim p As Parser = Parser.CreateParser(htmlcode, "gb2312")
            Dim html As HtmlPage = New HtmlPage(p)
            Try
                p.VisitAllNodesWith(html)
            Catch ex As Exception
                If 错误警报 Then MessageBox.Show(ex.Message)
                ex = Nothing
            End Try
            Return html
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The array must not be Nothing, because it is read before any error handling. Its fragments
    ''' are joined without separators, wrapped like the other overloads, and passed to the string
    ''' overload.
    ''' </summary>
    Public Function GetHtmlParser(ByVal 节点代码() As String, Optional ByVal 错误警报 As Boolean = False) As HtmlPage
        Dim 代码 As String = ""
        For i As Integer = 0 To 节点代码.Length - 1
            代码 &= 节点代码(i)
        Next
        Dim 分析代码 As String = "<html><body><div>" & 代码 & "</div></body></html>"
        Return GetHtmlParser(分析代码, 错误警报:=错误警报)
    End Function

    ''' <summary>
    ''' Fetches the page with the given cookie and optional POST body and copies the raw response
    ''' fields. It then classifies the page text into one 代码判断 value. Any exception during the fetch
    ''' or the copying yields 无代码.
    ''' </summary>
    Public Function 获取代码并验证(ByVal 网站 As String, Optional ByVal Cookie As String = "", Optional ByVal POST As String = "") As C_全局结构类.结构_网站代码
        Dim 返回变量 As C_全局结构类.结构_网站代码 = New C_全局结构类.结构_网站代码
        Try
            Dim result As Global.WELVOTIA.network.WELVOTIA.网络.网页相关.通用返回类型 = New Global.WELVOTIA.network.WELVOTIA.网络.网页相关().获取网页代码(网站, Cookie, POST)
            返回变量.CookieHeader = result.CookieHeader
            返回变量.DateByte = result.DateByte
            返回变量.编码名称 = result.编码名称
            返回变量.返回格式 = result.返回格式
            返回变量.解析值 = result.解析值
            返回变量.字符串 = result.字符串
            ' A missing page body is stored as "" so callers can search the text without checking
            ' for Nothing.
            If result.字符串 Is Nothing Then
                返回变量.字符串 = ""
                返回变量.代码判断 = C_全局结构类.枚举_代码判断.无代码
            Else
                ' The login redirect is checked first. A page containing both redirect scripts is
                ' therefore classed as 未登陆, not 服务器爆满.
                If result.字符串.IndexOf("self.location.href='http://sl.qq.com/web") >= 0 Then
                    返回变量.代码判断 = C_全局结构类.枚举_代码判断.未登陆
                Else
                    ' A page that sends the top frame to game_queue.html is classed as 服务器爆满. Any
                    ' other non-empty text counts as 正常.
                    If result.字符串.IndexOf("parent.location.href=""game_queue.html"";") >= 0 Then
                        返回变量.代码判断 = C_全局结构类.枚举_代码判断.服务器爆满
                    Else
                        返回变量.代码判断 = C_全局结构类.枚举_代码判断.正常
                    End If
                End If
            End If
        Catch ex As Exception
            返回变量.代码判断 = C_全局结构类.枚举_代码判断.无代码
        End Try
        Return 返回变量
    End Function

End Module
End Namespace
