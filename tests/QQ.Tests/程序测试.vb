Imports 环境 = QQ.Tests.测试环境

Public Class 程序测试

    <Fact>
    Public Sub 登陆_对的Cookie开城市和军情页_错的只留提示()
        Using 服务器 As New 测试环境, 窗口 As New F_主窗口
            窗口.TextBox_URL.Text = 服务器.地址
            窗口.TextBox_Cookie.Text = "sid=wrong"
            环境.触发(窗口, "Button_DengLu_Click")
            ' With a wrong cookie the server answers as not logged in, and login stops at the
            ' status text without creating any tab page.
            Assert.Equal("登陆失败：未登陆", 窗口.Label_ZhuangTai.Text)
            Assert.Equal(0, 窗口.TabControl1.TabPages.Count)

            窗口.TextBox_Cookie.Text = 环境.Cookie
            环境.触发(窗口, "Button_DengLu_Click")
            ' With the right cookie there is one tab per city in the sample, followed by 军情, and
            ' each city tab hosts a U_建筑信息.
            Assert.Equal({"长安", "敦煌", "军情"}, 窗口.TabControl1.TabPages.Cast(Of TabPage).Select(Function(页) 页.Text))
            Assert.IsType(Of U_建筑信息)(窗口.TabControl1.TabPages(1).Controls(0))
            ' Login also records the server address in the shared 已登陆合集.
            Assert.Equal(服务器.地址, 已登陆合集.URL)
        End Using
    End Sub

    <Fact>
    Public Sub 城市刷新_列表填入样本()
        ' The constructor starts the first refresh itself. Disabling the one-second timer keeps
        ' the clock at the sampled 10:00:00 and the lists unchanged while the assertions read
        ' them.
        Using 服务器 As New 测试环境, 控件 As New U_建筑信息(服务器.城市(1))
            控件.Timer_ShuaXin.Enabled = False
            环境.等待(控件.BackgroundWorker1)
            Assert.Equal("当前状态：读取完成", 控件.Label_ZhuangTai.Text)
            Assert.Equal("游戏服务器时间：2026-12-15 10:00:00", 控件.Label_FWQ.Text)
            Assert.Equal("官府", 环境.格(控件.ListView_JZ_2, "1", 1))
            Assert.Equal("采石场", 环境.格(控件.ListView_JZ_1, "1", 1))
            Assert.Equal("骑术", 环境.格(控件.ListView_JZ_3, "1", 1))
            ' A troop type the page does not name still gets a row, under 未知兵种.
            Assert.Equal("40", 环境.格(控件.ListView_BingLi, "未知兵种", 1))
            Assert.Equal("300", 环境.格(控件.ListView_BingLi, "朴刀兵", 1))
            Assert.Equal("校场 4级", 环境.格(控件.ListView_ShengJi, "内城", 1))
            Assert.Equal("薛仁贵", 环境.格(控件.ListView_YingXiong, "0", 1))
            Assert.Contains("李靖", 控件.ListView_JiBen.Items.Cast(Of ListViewItem).Select(Function(x) x.Text))
            ' A building with a number and no level, and the research in progress, are red.
            Assert.Equal(Color.Red, 环境.行(控件.ListView_JZ_2, "2").BackColor)
            Assert.Equal(Color.Red, 环境.行(控件.ListView_JZ_3, "0").BackColor)
            ' A building that has a level is not coloured red.
            Assert.NotEqual(Color.Red, 环境.行(控件.ListView_JZ_2, "3").BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub 城市刷新_页面未登陆_显示状态不抛出()
        Dim 城市 As C_全局结构类.结构_城市信息
        Using 服务器 As New 测试环境
            城市 = 服务器.城市(1)
            城市.Cookie = "sid=x"
            Using 控件 As New U_建筑信息(城市)
                环境.等待(控件.BackgroundWorker1)
                ' The failure shows in the status and as a single 获取失败 resource row, and the
                ' building lists stay empty instead of throwing from the worker.
                Assert.Equal("当前状态：获取失败：未登陆", 控件.Label_ZhuangTai.Text)
                Assert.Equal("获取失败", 控件.ListView_ZiYuan.Items(0).Text)
                Assert.Equal(0, 控件.ListView_JZ_1.Items.Count)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub 秒针_时钟升级和爆仓计时()
        Using 服务器 As New 测试环境, 控件 As New U_建筑信息(服务器.城市(1))
            控件.Timer_ShuaXin.Enabled = False
            环境.等待(控件.BackgroundWorker1)
            环境.触发(控件, "Timer_ShuaXin_Tick")
            ' One tick advances the cached server time by exactly one second: 10:00:00 becomes
            ' 10:00:01.
            Assert.Equal("游戏服务器时间：2026-12-15 10:00:01", 控件.Label_FWQ.Text)
            ' Countdowns are written without zero padding (1:2:2). A row with nothing upgrading,
            ' such as 外城, has an empty cell.
            Assert.Equal("1:2:2", 环境.格(控件.ListView_ShengJi, "内城", 2))
            Assert.Equal("", 环境.格(控件.ListView_ShengJi, "外城", 2))
            Assert.Equal("2:30:00", 环境.格(控件.ListView_ZiYuan, "木头", 3))
            ' A store that is already full shows 爆仓, turns red and enables the alarm timer.
            Assert.Equal("爆仓", 环境.格(控件.ListView_ZiYuan, "粮草", 3))
            Assert.Equal(Color.Red, 环境.行(控件.ListView_ZiYuan, "粮草").BackColor)
            Assert.True(控件.Timer_JingBao.Enabled)
            环境.触发(控件, "Timer_ShuaXin_Tick")
            ' The second tick counts 木头 down from 2:30:00 to 2:29:59. The hours are not folded
            ' into days, so 金币 reads 69:59:59.
            Assert.Equal("2:29:59", 环境.格(控件.ListView_ZiYuan, "木头", 3))
            Assert.Equal("69:59:59", 环境.格(控件.ListView_ZiYuan, "金币", 3))
        End Using
    End Sub

    <Fact>
    Public Sub 军情刷新_三行_敌对军队响警报()
        Using 服务器 As New 测试环境, 控件 As New U_军情信息
            已登陆合集 = New C_全局结构类.结构_登陆信息 With {.URL = 服务器.地址, .Cookie = 环境.Cookie}
            控件.启动线程()
            环境.等待(控件.BackgroundWorker1)
            ' The sample gives two hostile rows before the one own army.
            Assert.Equal({"敌对", "敌对", "己方"}, 控件.ListView_JunQing.Items.Cast(Of ListViewItem).Select(Function(x) x.Text))
            ' The location column combines the city name with its coordinates in parentheses.
            Assert.Equal("长安(30,52)", 控件.ListView_JunQing.Items(0).SubItems(2).Text)
            ' A refresh alone never turns the alarm on; only the tick after it does.
            Assert.False(控件.Timer_JingBao.Enabled)
            环境.触发(控件, "Timer_ShuaXin_Tick")
            Assert.True(控件.Timer_JingBao.Enabled)
            Assert.NotNull(Global.QQ丝路英雄辅助工具.My.Resources.itemwarning)
        End Using
    End Sub

    <Fact>
    Public Sub 后台出错_显示失败_不当作成功()
        ' The parameterless constructors hand no job to the worker, so the run fails on the worker
        ' thread.
        Using 城市 As New U_建筑信息, 军情 As New U_军情信息
            ' With no job handed in, the run throws on the worker thread.
            城市.BackgroundWorker1.RunWorkerAsync(Nothing)
            环境.等待(城市.BackgroundWorker1)
            ' The worker's error reaches the status label with the 错误： prefix.
            Assert.StartsWith("错误：", 城市.Label_ZhuangTai.Text)
            敌对军队警报 = False
            军情.BackgroundWorker1.RunWorkerAsync(Nothing)
            环境.等待(军情.BackgroundWorker1)
            ' 敌对军队警报 was cleared beforehand, so staying False here proves that a failed run raises
            ' no alarm.
            Assert.Equal("当前状态：获取失败", 军情.Label_ZhuangTai.Text)
            Assert.False(敌对军队警报)
        End Using
    End Sub

    <Fact>
    Public Sub 获取代码并验证_分类页面()
        Dim 目录 As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString)
        IO.Directory.CreateDirectory(目录)
        IO.File.WriteAllText(IO.Path.Combine(目录, "ok.php.html"), "<p>好</p>")
        IO.File.WriteAllText(IO.Path.Combine(目录, "queue.php.html"), "<script>parent.location.href=""game_queue.html"";</script>")
        Dim 地址 As String
        Using 服务器 As New 测试环境(目录)
            地址 = 服务器.地址
            Assert.Equal(C_全局结构类.枚举_代码判断.正常, 获取代码并验证(地址 & "ok.php", 环境.Cookie).代码判断)
            Assert.Equal("<p>好</p>", 获取代码并验证(地址 & "ok.php", 环境.Cookie).字符串)
            ' A page that only redirects the parent to game_queue.html is classed as 服务器爆满.
            Assert.Equal(C_全局结构类.枚举_代码判断.服务器爆满, 获取代码并验证(地址 & "queue.php", 环境.Cookie).代码判断)
            Assert.Equal(C_全局结构类.枚举_代码判断.未登陆, 获取代码并验证(地址 & "ok.php", "sid=x").代码判断)
        End Using
        ' Once the server is disposed nothing answers, and the result is 无代码 rather than an
        ' exception.
        Assert.Equal(C_全局结构类.枚举_代码判断.无代码, 获取代码并验证(地址 & "ok.php", 环境.Cookie).代码判断)
    End Sub

    <Fact>
    Public Sub 未登陆_不发请求()
        ' A default 城市信息 has no URL or cookie, so the constructor shows the message and never
        ' starts the worker.
        Using 城市 As New U_建筑信息(New C_全局结构类.结构_城市信息), 军情 As New U_军情信息
            Assert.Equal("尚未登陆，无法使用本功能！", 城市.Label_ZhuangTai.Text)
            Assert.False(城市.BackgroundWorker1.IsBusy)
            已登陆合集 = New C_全局结构类.结构_登陆信息
            军情.启动线程()
            ' 军情 checks the shared 已登陆合集 instead, and its message carries the 当前状态： prefix.
            Assert.Equal("当前状态：尚未登陆，无法使用本功能！", 军情.Label_ZhuangTai.Text)
            Assert.False(军情.BackgroundWorker1.IsBusy)
        End Using
    End Sub
End Class
