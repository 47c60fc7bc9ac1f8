Imports System.ComponentModel
Imports QQ丝路英雄辅助工具.WELVOTIA.SLYX.全局变量函数

''' <summary>
''' One refresh of a city, run on U_建筑信息's BackgroundWorker: it reads the city's three game
''' pages (city.php, building.php and military.php, each with ?cid=) with the login's cookie and
''' hands every list and value to 显示返回数据. A page that is not 正常 ends the run; what was not
''' read stays "" or empty.
''' </summary>
Public Class C_后台线程_建筑

    Public 城市信息 As C_全局结构类.结构_城市信息

    Public Structure 返回值_进度
        Public B_当前状态 As String
    End Structure

    Public Structure 返回值_结束
        Public 服务器 As C_全局结构类.结构_城市信息
        Public 帐号基本数据 As C_全局结构类.结构_帐号基本数据
        Public 资源数据 As C_建筑信息类.结构_资源数据
        Public 建筑科技升级数据 As C_建筑信息类.结构_建筑科技升级数据
        Public 内城建筑数据, 外城建筑数据 As C_建筑信息类.结构_内外城建筑数据()
        Public 科技数据 As C_建筑信息类.结构_科技数据()
        Public 兵力数据 As C_建筑信息类.结构_兵力数据
        Public 英雄详细数据 As C_英雄信息类.结构_英雄详细数据()
    End Structure

    Public Sub 获取数据(ByVal worker As BackgroundWorker, ByVal e As DoWorkEventArgs)
        Dim 结果 As New 返回值_结束
        结果.服务器 = 城市信息
        Dim 城市页 As String = 获取页面(worker, "city.php", "正在读取城市资料")
        Dim 建筑页 As String = If(城市页 Is Nothing, Nothing, 获取页面(worker, "building.php", "正在读取建筑和科技"))
        Dim 军事页 As String = If(建筑页 Is Nothing, Nothing, 获取页面(worker, "military.php", "正在读取兵力和英雄"))

        结果.帐号基本数据 = 按名填充(Of C_全局结构类.结构_帐号基本数据)(读取表格(城市页, "info"))
        Dim 资源 As List(Of String()) = 读取表格(城市页, "resource")
        With 结果.资源数据
            .运行状态 = 资源.Count > 0
            .仓库容量 = 取值(资源, "仓库容量")
            .隐藏容量 = 取值(资源, "隐藏容量")
            .服务器时间 = 取值(资源, "服务器时间")
            .石头_拥有量 = 取值(资源, "石头") : .石头_产量 = 取值(资源, "石头", 2)
            .木头_拥有量 = 取值(资源, "木头") : .木头_产量 = 取值(资源, "木头", 2)
            .金属_拥有量 = 取值(资源, "金属") : .金属_产量 = 取值(资源, "金属", 2)
            .粮草_拥有量 = 取值(资源, "粮草") : .粮草_产量 = 取值(资源, "粮草", 2)
            .金币_拥有量 = 取值(资源, "金币") : .金币_产量 = 取值(资源, "金币", 2)
        End With
        Dim 升级 As List(Of String()) = 读取表格(城市页, "upgrade")
        With 结果.建筑科技升级数据
            .内城_名称 = 取值(升级, "内城") : .内城_时间 = 取值(升级, "内城", 2)
            .外城_名称 = 取值(升级, "外城") : .外城_时间 = 取值(升级, "外城", 2)
            .研究所_名称 = 取值(升级, "研究所") : .研究所_时间 = 取值(升级, "研究所", 2)
        End With

        结果.内城建筑数据 = 按列填充(Of C_建筑信息类.结构_内外城建筑数据)(读取表格(建筑页, "inner"))
        结果.外城建筑数据 = 按列填充(Of C_建筑信息类.结构_内外城建筑数据)(读取表格(建筑页, "outer"))
        结果.科技数据 = 按列填充(Of C_建筑信息类.结构_科技数据)(读取表格(建筑页, "research"))

        ' Each troop field takes the count of the row bearing its name; rows that no field names
        ' add up in 未知兵种.
        Dim 兵种行 As List(Of String()) = 读取表格(军事页, "troop")
        Dim 字段() As Reflection.FieldInfo = GetType(C_建筑信息类.结构_兵力数据).GetFields()
        Dim 兵种名() As String = 字段.Select(Function(f) f.Name.Substring(f.Name.IndexOf("_") + 1)).ToArray
        ' A ValueType variable keeps one boxed copy, so SetValue fills the record itself.
        Dim 兵力 As ValueType = New C_建筑信息类.结构_兵力数据
        For i As Integer = 0 To 字段.Length - 1
            Dim 兵种 As New C_建筑信息类.结构_兵种 With {.兵种名称 = 兵种名(i)}
            For Each 行 As String() In 兵种行
                If 行(0) = 兵种名(i) OrElse (兵种名(i) = "未知兵种" AndAlso Not 兵种名.Contains(行(0))) Then
                    兵种.兵种数量 += 提取数字(If(行.Length > 1, 行(1), ""))(0)
                End If
            Next
            字段(i).SetValue(兵力, 兵种)
        Next
        结果.兵力数据 = DirectCast(CObj(兵力), C_建筑信息类.结构_兵力数据)
        结果.英雄详细数据 = 按列填充(Of C_英雄信息类.结构_英雄详细数据)(读取表格(军事页, "hero"))

        If 军事页 IsNot Nothing Then 报告(worker, "读取完成")
        e.Result = 结果
    End Sub

    ''' <summary>Reports the step, then returns the page's text, or Nothing after reporting why it is not 正常.</summary>
    Private Function 获取页面(ByVal worker As BackgroundWorker, ByVal 页面 As String, ByVal 步骤 As String) As String
        报告(worker, 步骤)
        Dim 代码 As C_全局结构类.结构_网站代码 = 获取代码并验证(城市信息.URL & 页面 & "?cid=" & 城市信息.cid, 城市信息.Cookie)
        If 代码.代码判断 = C_全局结构类.枚举_代码判断.正常 Then Return 代码.字符串
        报告(worker, "获取失败：" & 代码.代码判断.ToString)
        Return Nothing
    End Function

    Private Shared Sub 报告(ByVal worker As BackgroundWorker, ByVal 状态 As String)
        worker.ReportProgress(0, New 返回值_进度 With {.B_当前状态 = 状态})
    End Sub

    ''' <summary>The cell texts of each row of the table with the given id; empty when the page or table is missing.</summary>
    Friend Shared Function 读取表格(ByVal 代码 As String, ByVal 表名 As String) As List(Of String())
        Dim 结果 As New List(Of String())
        For Each 表 As HtmlNode In GetHtmlNodeList(代码, "table")
            If 表.Id = 表名 Then
                For Each 行 As HtmlNode In 表.Descendants("tr")
                    Dim 格() As String = 行.Elements("td").Select(Function(格子) HtmlEntity.DeEntitize(格子.InnerText).Trim).ToArray
                    If 格.Length > 0 Then 结果.Add(格)
                Next
            End If
        Next
        Return 结果
    End Function

    ''' <summary>The given cell of the row whose first cell is 名称, or "".</summary>
    Private Shared Function 取值(ByVal 行集 As List(Of String()), ByVal 名称 As String, Optional ByVal 列 As Integer = 1) As String
        Dim 行 As String() = 行集.Find(Function(x) x(0) = 名称)
        Return If(行 IsNot Nothing AndAlso 行.Length > 列, 行(列), "")
    End Function

    ''' <summary>Sets each field of T to the value of the row named like the field.</summary>
    Private Shared Function 按名填充(Of T)(ByVal 行集 As List(Of String())) As T
        Dim 值 As ValueType = DirectCast(Activator.CreateInstance(GetType(T)), ValueType)
        For Each 字段 As Reflection.FieldInfo In GetType(T).GetFields()
            字段.SetValue(值, 取值(行集, 字段.Name))
        Next
        Return DirectCast(CObj(值), T)
    End Function

    ''' <summary>One T a row, its fields taking the row's cells in order ("" for a missing cell).</summary>
    Private Shared Function 按列填充(Of T)(ByVal 行集 As List(Of String())) As T()
        Dim 字段() As Reflection.FieldInfo = GetType(T).GetFields()
        Return 行集.Select(Function(行)
                             Dim 值 As ValueType = DirectCast(Activator.CreateInstance(GetType(T)), ValueType)
                             For i As Integer = 0 To 字段.Length - 1
                                 字段(i).SetValue(值, If(i < 行.Length, 行(i), ""))
                             Next
                             Return DirectCast(CObj(值), T)
                         End Function).ToArray
    End Function

End Class
