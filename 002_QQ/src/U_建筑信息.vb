Imports QQ丝路英雄辅助工具.WELVOTIA.SLYX.全局变量函数

''' <summary>
''' User control bound to one logged-in city. Refreshes go through a BackgroundWorker and land in
''' B_数据库. 显示返回数据 fills the lists from that field. The one-second Timer_ShuaXin then counts down the
''' server clock, the upgrade timers and the storage-full timers in place, until the next refresh
''' rebuilds everything.
''' </summary>
Public Class U_建筑信息

    ''' <summary>
    ''' City whose data is fetched; 启动线程 hands it to every background run and refuses to start while
    ''' its cid is 0.
    ''' </summary>
    Dim B_帐号信息 As New C_全局结构类.结构_城市信息
    '带参数
    Sub New(ByVal 城市帐号 As C_全局结构类.结构_城市信息)
        InitializeComponent()
        ' Any failure during setup is swallowed, so the control can appear with timers off and no
        ' data loaded.
        Try
            B_帐号信息 = 城市帐号
            ' Fills whatever container the caller places it in.
            Me.Dock = DockStyle.Fill
            整体初始化()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Parameterless form used by the designer: no city is assigned and 整体初始化 is not called, so no
    ''' timer runs and no automatic refresh starts.
    ''' </summary>
    Sub New()
        InitializeComponent()
        Me.AccessibleDescription = "用于显示各个城堡的信息"
        Me.AccessibleName = "建筑信息"
    End Sub

    ''' <summary>
    ''' Latest successful result; replaced on each completed run and read only by 显示返回数据.
    ''' </summary>
    Dim B_数据库 As New C_后台线程_建筑.返回值_结束

    ''' <summary>
    ''' Manual refresh; ignored while a run is already in progress (see 启动线程).
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        启动线程()
    End Sub

#Region "初始化"

    ''' <summary>
    ''' Runs once from the city constructor and arms all three timers.
    ''' </summary>
    Sub 整体初始化()
        ' One-second tick: every countdown below subtracts exactly one second per tick, so this
        ' interval must stay at 1000.
        Timer_ShuaXin.Interval = 1000
        Timer_ShuaXin.Enabled = True
        ' How long the storage-full alarm stays on before Timer_JingBao_Tick switches it off.
        Timer_JingBao.Interval = 5000
        ' 300000 ms is the five-minute auto-refresh period shown on the checkbox.
        Timer_ZDSX.Interval = 300000
        ' Setting Checked raises CheckedChanged, which starts the first fetch and the auto-refresh
        ' timer.
        CheckBox1.Checked = True


    End Sub
#End Region
#Region "时间函数"
    ''' <summary>
    ''' 用于更新时间
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Timer_ShuaXin_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_ShuaXin.Tick
        ' Any exception ends the whole tick early; rows not yet reached simply wait for the next
        ' tick.
        Try
            Dim 返回数组() As Long
            Dim 临时变量字符串 As String


            ' The prefix exists only after a successful refresh has written it, so the clock does
            ' not tick before the first load.
            If Label_FWQ.Text.IndexOf("游戏服务器时间：") >= 0 Then
                临时变量字符串 = Label_FWQ.Text.Replace("游戏服务器时间：", "")
                返回数组 = 提取数字(临时变量字符串)
                ' Expects year, month, day, hour, minute and second as six numbers; any other
                ' count leaves the label untouched.
                If 返回数组.Length = 6 Then
                    Dim 时间 As DateTime = New DateTime(返回数组(0), 返回数组(1), 返回数组(2), 返回数组(3), 返回数组(4), 返回数组(5))
                    Label_FWQ.Text = "游戏服务器时间：" & 时间.AddSeconds(1).ToString("yyyy'-'MM'-'dd' 'HH':'mm':'ss")
                End If
            End If
            '内容更新 升级部分
            For i = 0 To ListView_ShengJi.Items.Count - 1
                ' Column 2 holds the remaining time written by 显示返回数据, in h:m:s form.
                Dim 返回值 As String = ListView_ShengJi.Items(i).SubItems(2).Text
                ' Empty means nothing is upgrading or the countdown already finished.
                If 返回值 = "" Then
                    Continue For
                End If
                返回数组 = 提取数字(返回值)
                ' Only a three-number h:m:s value counts down; any other text is written back
                ' unchanged.
                If 返回数组.Length = 3 Then
                    Dim 当前时间 As Date = Now
                    ' For example "1:02:03" gives 3600 + 120 + 3 = 3723 seconds, which this tick
                    ' turns into 3722.
                    Dim 剩余秒 As Long = 返回数组(0) * 60 * 60 + 返回数组(1) * 60 + 返回数组(2)
                    ' At one second or less the upgrade is treated as done, and both name and time
                    ' are blanked, so the row is skipped from then on.
                    If 剩余秒 <= 1 Then
                        '说明已经完成升级，停止显示
                        ListView_ShengJi.Items(i).SubItems(1).Text = ""
                        ListView_ShengJi.Items(i).SubItems(2).Text = ""
                    Else
                        剩余秒 = 剩余秒 - 1
                        ' Days are folded into hours so long timers keep an hour count: 90061
                        ' seconds is 1 day 1:01:01, shown as 25:1:1.
                        Dim Ts As TimeSpan = New TimeSpan(0, 0, 剩余秒)
                        Dim hours As Integer = Ts.Hours + Ts.Days * 24
                        Dim minutes As Integer = Ts.Minutes
                        Dim seconds As Integer = Ts.Seconds
                        ' Parts are not zero-padded ("1:2:2"); that is harmless because 提取数字
                        ' reparses the numbers on the next tick.
                        ListView_ShengJi.Items(i).SubItems(2).Text = hours & ":" & minutes & ":" & seconds
                    End If
                Else
                    ListView_ShengJi.Items(i).SubItems(2).Text = 返回值
                End If
            Next
            '资源更新

            For i = 0 To ListView_ZiYuan.Items.Count - 1
                ' Values below are re-read from the cell text on every tick.
                Dim 产量 As Long
                Dim 库容量 As Long
                Dim 资源数量 As Long
                Dim 剩余时间 As Double

                ' Three cells means the row was just created by 显示返回数据. This first tick computes
                ' the countdown and appends cells 3 and 4, so later ticks take the Else branch.
                If ListView_ZiYuan.Items.Item(i).SubItems.Count = 3 Then
                    库容量 = 全局变量函数.提取数字(Label_CangKu.Text)(0)
                    产量 = 全局变量函数.提取数字(ListView_ZiYuan.Items(i).SubItems(2).Text)(0)
                    资源数量 = 全局变量函数.提取数字(ListView_ZiYuan.Items(i).SubItems(1).Text)(0)

                    剩余时间 = (库容量 - 资源数量) / 产量
                    ' Remaining hours until full, from capacity minus stock divided by hourly
                    ' output. Zero or less means storage is already full. With no output and
                    ' room left, storage never fills: both cells stay empty and the row is left alone.
                    If 产量 = 0 And 剩余时间 > 0 Then
                        ListView_ZiYuan.Items(i).SubItems.Add("")
                        ListView_ZiYuan.Items(i).SubItems.Add("")
                    ElseIf 剩余时间 > 0 Then
                        ' The countdown is kept as an offset after this baseline. For example,
                        ' capacity 10000, stock 7000 and output 1500 give 2.0 hours, stored as
                        ' 02:00:00 past the baseline.
                        Dim 临时时间 As Date = New DateTime(2000, 1, 1, 0, 0, 0)
                        临时时间 = 临时时间.AddHours(剩余时间)

                        ' Cell 3 is what the 爆仓计时 column shows: whole hours, then minutes and
                        ' seconds, so 2.5 hours reads "2:30:00".
                        ListView_ZiYuan.Items(i).SubItems.Add(Fix(剩余时间) & ":" & 临时时间.ToString("mm':'ss"))
                        ' Cell 4 has no column, so its tick count is hidden state that later ticks
                        ' decrement.
                        ListView_ZiYuan.Items(i).SubItems.Add(临时时间.Ticks)
                    Else
                        ' With cell 4 empty, Val returns 0 on later ticks, so this row stops
                        ' counting.
                        ListView_ZiYuan.Items(i).SubItems.Add("爆仓")
                        ListView_ZiYuan.Items(i).SubItems.Add("")
                        ' Colour comes from the imported global module.
                        ListView_ZiYuan.Items(i).BackColor = 资源爆仓颜色
                    End If

                Else
                    ' A zero or empty tick cell marks a row that has already overflowed or failed
                    ' to load; such rows are left alone.
                    If Val(ListView_ZiYuan.Items(i).SubItems(4).Text) > 0 Then
                        ' Rebuilds the offset date from the stored tick count so one second can be
                        ' removed.
                        Dim 时间 As Date = New Date(Val(ListView_ZiYuan.Items(i).SubItems(4).Text))
                        Dim 时间变量 As Date = 时间.AddSeconds(-1)

                        ' Dropping before the year-2000 baseline means the countdown passed zero
                        ' and storage is now full.
                        If 时间变量.Year < 2000 Then
                            ListView_ZiYuan.Items(i).SubItems(3).Text = "爆仓"
                            ListView_ZiYuan.Items(i).SubItems(4).Text = ""
                            ListView_ZiYuan.Items(i).BackColor = 资源爆仓颜色
                        Else
                            Dim 分秒 As String = 时间变量.ToString("mm':'ss")
                            ' Hours are rebuilt from the days since the baseline (DayOfYear - 1)
                            ' and the year part, so countdowns longer than a day still show as hours.
                            Dim 小时 As Long = 时间变量.Hour + (时间变量.DayOfYear - 1) * 24 + (时间变量.Year - 2000) * 365 * 24

                            ListView_ZiYuan.Items(i).SubItems(3).Text = 小时 & ":" & 分秒
                            ' Writes the decremented ticks back for the next tick.
                            ListView_ZiYuan.Items(i).SubItems(4).Text = 时间变量.Ticks
                        End If
                    End If


                End If

                '触发警报
                If ListView_ZiYuan.Items(i).SubItems(3).Text = "爆仓" And 全局变量函数.资源爆仓警报 Then
                    开启警报(警报类型枚举.开启警报_资源爆仓, "")
                    ' Timer_JingBao switches the alarm off five seconds later and clears the
                    ' global flag. The alarm therefore fires once per refresh, until 显示返回数据 sets
                    ' the flag again.
                    Timer_JingBao.Enabled = True

                End If
            Next


        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "线程函数"
    ''' <summary>
    ''' Single entry point for manual, checkbox and timed refreshes.
    ''' </summary>
    Private Sub 启动线程()
        Try
            ' cid 0 means no login has filled the city record, so no request is made.
            If B_帐号信息.cid = 0 Then
                Label_ZhuangTai.Text = "尚未登陆，无法使用本功能！"
                Exit Sub
            End If

            BackgroundWorker1.WorkerReportsProgress = True
            BackgroundWorker1.WorkerSupportsCancellation = True

            ' Each run gets a new worker object carrying the current city record.
            Dim 子线程 As New C_后台线程_建筑
            子线程.城市信息 = B_帐号信息

            ' A busy worker means a run is in progress; the request is dropped, not queued.
            If BackgroundWorker1.IsBusy Then

            Else
                BackgroundWorker1.RunWorkerAsync(子线程)
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs on a pool thread, so it must not touch controls. 获取数据 gets the worker for
    ''' progress reports and e for the result that RunWorkerCompleted casts to 返回值_结束. An
    ''' exception is passed on, so RunWorkerCompleted shows it from e.Error.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim worker As System.ComponentModel.BackgroundWorker = DirectCast(sender, System.ComponentModel.BackgroundWorker)
        Dim 子线程 As C_后台线程_建筑 = e.Argument

        子线程.获取数据(worker, e)
    End Sub
    ''' <summary>
    ''' Raised on the UI thread, so labels can be set here.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        Try
            ' The progress payload must be a 返回值_进度, or the cast fails and the update is silently
            ' skipped.
            Dim 返回值 As C_后台线程_建筑.返回值_进度 = e.UserState
            Label_ZhuangTai.Text = "当前状态：" & 返回值.B_当前状态
            ' Also publishes the status to the global module for other parts of the program.
            全局变量函数.当前状态 = "当前状态：" & 返回值.B_当前状态
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Raised on the UI thread after DoWork returns.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Try
            界面初始化()
            If e.Error IsNot Nothing Then
                ' The global 线程警报 setting decides whether failure messages are shown at all.
                If 全局变量函数.线程警报 Then
                    Label_ZhuangTai.Text = "错误：" + e.Error.Message
                End If
            ElseIf e.Cancelled Then
                If 全局变量函数.线程警报 Then
                    Label_ZhuangTai.Text = "用户取消操作"
                End If
            Else
                ' The result replaces the stored data before display, because 显示返回数据 reads only
                ' B_数据库.
                B_数据库 = e.Result
                显示返回数据()
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Fills every list from B_数据库 and assumes 界面初始化 has just cleared them; otherwise rows and
    ''' groups would be added twice. Always returns True.
    ''' </summary>
    Private Function 显示返回数据()
        ' Layout is suspended so the many row additions do not relayout the control one by one.
        Me.SuspendLayout()
        Try
            Dim ZYSJ As C_后台线程_建筑.返回值_结束 = B_数据库

            If True Then
                Dim 分组 As ListViewGroup
                ' The group's key and header are the same text.
                分组 = ListView_JiBen.Groups.Add("用户信息", "用户信息")
                全局变量函数.ListView_赋值(ListView_JiBen, New String() {ZYSJ.帐号基本数据.城主名称}, 分组)
                全局变量函数.ListView_赋值(ListView_JiBen, New String() {ZYSJ.帐号基本数据.声望}, 分组)
                全局变量函数.ListView_赋值(ListView_JiBen, New String() {ZYSJ.帐号基本数据.排名}, 分组)
                全局变量函数.ListView_赋值(ListView_JiBen, New String() {ZYSJ.帐号基本数据.官职}, 分组)
                全局变量函数.ListView_赋值(ListView_JiBen, New String() {ZYSJ.帐号基本数据.关系}, 分组)
                全局变量函数.ListView_赋值(ListView_JiBen, New String() {ZYSJ.帐号基本数据.联盟}, 分组)
                全局变量函数.ListView_赋值(ListView_JiBen, New String() {ZYSJ.帐号基本数据.职位}, 分组)
                分组 = ListView_JiBen.Groups.Add("当前城市", "当前城市")
                全局变量函数.ListView_赋值(ListView_JiBen, New String() {ZYSJ.帐号基本数据.当前城市名称}, 分组)
                全局变量函数.ListView_赋值(ListView_JiBen, New String() {ZYSJ.帐号基本数据.当前城市坐标}, 分组)
                全局变量函数.ListView_赋值(ListView_JiBen, New String() {ZYSJ.帐号基本数据.当前城市地形}, 分组)

                全局变量函数.ListView_赋值(ListView_JiBen, New String() {"编号：" & ZYSJ.服务器.cid}, 分组)
            End If

            ' A failed resource fetch leaves one "获取失败" row whose single cell the tick loop cannot
            ' count down.
            If ZYSJ.资源数据.运行状态 = False Then
                全局变量函数.ListView_赋值(ListView_ZiYuan, New String() {"获取失败"}, Nothing)
            Else
                ' These label texts are parsed again by the tick. Capacity is taken as the first
                ' number here, and the server time prefix must match the one Timer_ShuaXin_Tick
                ' searches for. The flag set below re-arms the storage alarm on every refresh.
                Label_CangKu.Text = "仓库容量：" & ZYSJ.资源数据.仓库容量
                Label_YinCang.Text = "隐藏容量：" & ZYSJ.资源数据.隐藏容量
                Label_FWQ.Text = "游戏服务器时间：" & ZYSJ.资源数据.服务器时间

                资源爆仓警报 = True
                全局变量函数.ListView_赋值(ListView_ZiYuan, New String() {"石头", ZYSJ.资源数据.石头_拥有量, ZYSJ.资源数据.石头_产量}, Nothing)
                全局变量函数.ListView_赋值(ListView_ZiYuan, New String() {"木头", ZYSJ.资源数据.木头_拥有量, ZYSJ.资源数据.木头_产量}, Nothing)
                全局变量函数.ListView_赋值(ListView_ZiYuan, New String() {"金属", ZYSJ.资源数据.金属_拥有量, ZYSJ.资源数据.金属_产量}, Nothing)
                全局变量函数.ListView_赋值(ListView_ZiYuan, New String() {"粮草", ZYSJ.资源数据.粮草_拥有量, ZYSJ.资源数据.粮草_产量}, Nothing)
                全局变量函数.ListView_赋值(ListView_ZiYuan, New String() {"金币", ZYSJ.资源数据.金币_拥有量, ZYSJ.资源数据.金币_产量}, Nothing)
            End If

            ' Inner-city buildings go to ListView_JZ_2 and outer-city ones to ListView_JZ_1. The
            ' fourth cell, buildingNo, has no column and stays hidden.
            For i = 0 To ZYSJ.内城建筑数据.Length - 1
                Dim 数据 As C_建筑信息类.结构_内外城建筑数据 = ZYSJ.内城建筑数据(i)
                Dim 内容 As String() = New String() {数据.序号, 数据.名称, 数据.等级, 数据.buildingNo}
                Dim T As ListViewItem = 全局变量函数.ListView_赋值(ListView_JZ_2, 内容, Nothing)

                ' Red marks a non-empty plot that has a building number but no level.
                If 数据.名称 <> "空地" And 数据.buildingNo <> "" And 数据.等级 = "" Then
                    T.BackColor = Color.Red
                End If
            Next

            ' Same rules as the inner-city loop, writing to the outer-city list.
            For i = 0 To ZYSJ.外城建筑数据.Length - 1
                Dim 数据 As C_建筑信息类.结构_内外城建筑数据 = ZYSJ.外城建筑数据(i)
                Dim 内容 As String() = New String() {数据.序号, 数据.名称, 数据.等级, 数据.buildingNo}
                Dim T As ListViewItem = 全局变量函数.ListView_赋值(ListView_JZ_1, 内容, Nothing)

                If 数据.名称 <> "空地" And 数据.buildingNo <> "" And 数据.等级 = "" Then
                    T.BackColor = Color.Red
                End If
            Next

            ' The array index serves as ID. Cost, time and prerequisite cells go beyond the three
            ' defined columns, so they are not shown.
            For i = 0 To ZYSJ.科技数据.Length - 1
                Dim 数据 As C_建筑信息类.结构_科技数据 = ZYSJ.科技数据(i)
                Dim 内容 As String() = New String() {i, 数据.技能名称, 数据.技能等级, 数据.需要资源, 数据.需要时间, 数据.前提条件}
                Dim T As ListViewItem = 全局变量函数.ListView_赋值(ListView_JZ_3, 内容, Nothing)

                ' Red marks a skill whose name appears in the research currently in progress
                ' (substring match).
                If ZYSJ.建筑科技升级数据.研究所_名称.IndexOf(数据.技能名称) >= 0 Then
                    T.BackColor = Color.Red
                End If
            Next

            If True Then
                With ZYSJ
                    Dim 分组 As ListViewGroup

                    ' All four infantry, cavalry, archer and mystic families share this one group.
                    分组 = ListView_BingLi.Groups.Add("攻击兵种", "攻击兵种")
                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.B1_朴刀兵.兵种名称, .兵力数据.B1_朴刀兵.兵种数量}, 分组)
                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.B2_铁枪兵.兵种名称, .兵力数据.B2_铁枪兵.兵种数量}, 分组)
                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.B3_近卫军.兵种名称, .兵力数据.B3_近卫军.兵种数量}, 分组)
                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.B4_金甲武士.兵种名称, .兵力数据.B4_金甲武士.兵种数量}, 分组)


                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.Q1_轻骑兵.兵种名称, .兵力数据.Q1_轻骑兵.兵种数量}, 分组)
                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.Q2_骑射兵.兵种名称, .兵力数据.Q2_骑射兵.兵种数量}, 分组)
                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.Q3_重骑兵.兵种名称, .兵力数据.Q3_重骑兵.兵种数量}, 分组)
                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.Q4_虎贲骑士.兵种名称, .兵力数据.Q4_虎贲骑士.兵种数量}, 分组)


                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.G1_短弓兵.兵种名称, .兵力数据.G1_短弓兵.兵种数量}, 分组)
                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.G2_长弓兵.兵种名称, .兵力数据.G2_长弓兵.兵种数量}, 分组)
                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.G3_神弓兵.兵种名称, .兵力数据.G3_神弓兵.兵种数量}, 分组)
                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.G4_神火铳兵.兵种名称, .兵力数据.G4_神火铳兵.兵种数量}, 分组)


                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.S1_方士.兵种名称, .兵力数据.S1_方士.兵种数量}, 分组)
                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.S2_通神语者.兵种名称, .兵力数据.S2_通神语者.兵种数量}, 分组)
                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.S3_神算星官.兵种名称, .兵力数据.S3_神算星官.兵种数量}, 分组)
                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.S4_兵阴阳家.兵种名称, .兵力数据.S4_兵阴阳家.兵种数量}, 分组)

                    分组 = ListView_BingLi.Groups.Add("攻城器械", "攻城器械")
                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.J1_攻城弩.兵种名称, .兵力数据.J1_攻城弩.兵种数量}, 分组)
                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.J2_冲撞车.兵种名称, .兵力数据.J2_冲撞车.兵种数量}, 分组)
                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.J3_云梯车.兵种名称, .兵力数据.J3_云梯车.兵种数量}, 分组)

                    分组 = ListView_BingLi.Groups.Add("其他兵种", "其他兵种")
                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.斥候.兵种名称, .兵力数据.斥候.兵种数量}, 分组)
                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.辎重队.兵种名称, .兵力数据.辎重队.兵种数量}, 分组)
                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.随军大夫.兵种名称, .兵力数据.随军大夫.兵种数量}, 分组)
                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.回收队.兵种名称, .兵力数据.回收队.兵种数量}, 分组)
                    全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.开荒队.兵种名称, .兵力数据.开荒队.兵种数量}, 分组)

                    ' The catch-all entry is listed only when it holds troops.
                    If .兵力数据.未知兵种.兵种数量 > 0 Then
                        全局变量函数.ListView_赋值(ListView_BingLi, New String() {.兵力数据.未知兵种.兵种名称, .兵力数据.未知兵种.兵种数量}, 分组)
                    End If
                End With
            End If
            ' Rows are always inner city, outer city, then research; their column 2 times are what
            ' the tick counts down.
            If True Then
                With ZYSJ.建筑科技升级数据

                    全局变量函数.ListView_赋值(ListView_ShengJi, New String() {"内城", .内城_名称, .内城_时间}, Nothing)
                    全局变量函数.ListView_赋值(ListView_ShengJi, New String() {"外城", .外城_名称, .外城_时间}, Nothing)
                    全局变量函数.ListView_赋值(ListView_ShengJi, New String() {"研究所", .研究所_名称, .研究所_时间}, Nothing)
                End With
            End If

            ' Hero rows use the array index as ID and fill all ten columns set by 界面初始化.
            For i = 0 To ZYSJ.英雄详细数据.Length - 1
                Dim 数据 As C_英雄信息类.结构_英雄详细数据 = ZYSJ.英雄详细数据(i)
                Dim 内容 As String() = New String() {i, 数据.名称, 数据.等级, 数据.所在地, 数据.状态, 数据.性别, 数据.职业, 数据.基本属性, 数据.天赋, 数据.战斗属性}
                Dim T As ListViewItem = 全局变量函数.ListView_赋值(ListView_YingXiong, 内容, Nothing)

            Next
        Catch ex As Exception

        End Try

        ' False skips an immediate layout pass; layout happens on the next normal one.
        Me.ResumeLayout(False)
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the column sets and empties items and groups in every list. It runs before each
    ''' display so repeated refreshes do not pile up rows or duplicate group keys.
    ''' </summary>
    Private Sub 界面初始化()
        Try
            With ListView_JZ_1
                .View = View.Details
                .HideSelection = True '设置当Listview失去焦点时是否高亮显示，false为显示，true为不显示
                .GridLines = True '设置是否显示网格线
                .FullRowSelect = True '设置是否可以选中全行
                .Columns.Clear()

                ' The three columns limit which cells are visible; extra cells supplied by 显示返回数据
                ' stay hidden.
                .Columns.Add("ID", 30, HorizontalAlignment.Center)
                .Columns.Add("名称", 80, HorizontalAlignment.Left)
                .Columns.Add("等级", 40, HorizontalAlignment.Center)

                .Items.Clear()
                .Groups.Clear()
            End With
            With ListView_JZ_2
                .View = View.Details
                .HideSelection = True '设置当Listview失去焦点时是否高亮显示，false为显示，true为不显示
                .GridLines = True '设置是否显示网格线
                .FullRowSelect = True '设置是否可以选中全行
                .Columns.Clear()
                .Columns.Add("ID", 30, HorizontalAlignment.Center)
                .Columns.Add("名称", 80, HorizontalAlignment.Left)
                .Columns.Add("等级", 40, HorizontalAlignment.Center)

                .Items.Clear()
                .Groups.Clear()
            End With
            With ListView_JZ_3
                .View = View.Details
                .HideSelection = True '设置当Listview失去焦点时是否高亮显示，false为显示，true为不显示
                .GridLines = True '设置是否显示网格线
                .FullRowSelect = True '设置是否可以选中全行
                .Columns.Clear()

                .Columns.Add("ID", 30, HorizontalAlignment.Center)
                .Columns.Add("名称", 80, HorizontalAlignment.Left)
                .Columns.Add("等级", 40, HorizontalAlignment.Center)

                .Items.Clear()
                .Groups.Clear()
            End With
            With ListView_BingLi
                .View = View.Details
                .HideSelection = True '设置当Listview失去焦点时是否高亮显示，false为显示，true为不显示
                .GridLines = True '设置是否显示网格线
                .FullRowSelect = True '设置是否可以选中全行
                .Columns.Clear()

                .Columns.Add("名称", 80, HorizontalAlignment.Left)
                .Columns.Add("数量", 40, HorizontalAlignment.Center)

                .Items.Clear()
                .Groups.Clear()
            End With
            With ListView_ShengJi
                .View = View.Details
                .HideSelection = True '设置当Listview失去焦点时是否高亮显示，false为显示，true为不显示
                .GridLines = True '设置是否显示网格线
                .FullRowSelect = True '设置是否可以选中全行
                .Columns.Clear()

                .Columns.Add("对象", 50, HorizontalAlignment.Center)
                .Columns.Add("名称", 95, HorizontalAlignment.Left)
                .Columns.Add("时间", 80, HorizontalAlignment.Center)

                .Items.Clear()
                .Groups.Clear()
            End With

            With ListView_ZiYuan
                .View = View.Details
                .HideSelection = True '设置当Listview失去焦点时是否高亮显示，false为显示，true为不显示
                .GridLines = True '设置是否显示网格线
                .FullRowSelect = True '设置是否可以选中全行
                .Columns.Clear()

                .Columns.Add("资源", 40, HorizontalAlignment.Center)
                .Columns.Add("拥有", 60, HorizontalAlignment.Right)
                .Columns.Add("产量", 40, HorizontalAlignment.Right)
                ' The fourth column shows the countdown cell added by the tick; the tick-count
                ' cell after it has no column.
                .Columns.Add("爆仓计时", 80, HorizontalAlignment.Right)
                .Items.Clear()
                .Groups.Clear()
            End With


            With ListView_JiBen
                .View = View.Details
                .HideSelection = True '设置当Listview失去焦点时是否高亮显示，false为显示，true为不显示
                .GridLines = True '设置是否显示网格线
                .FullRowSelect = True '设置是否可以选中全行
                .Columns.Clear()

                ' Width is taken from the control's width at the time of each reset.
                .Columns.Add("信息", .Width - 10, HorizontalAlignment.Left)
                .Items.Clear()
                .Groups.Clear()
            End With

            With ListView_YingXiong
                .View = View.Details
                .HideSelection = True '设置当Listview失去焦点时是否高亮显示，false为显示，true为不显示
                .GridLines = True '设置是否显示网格线
                .FullRowSelect = True '设置是否可以选中全行
                .Columns.Clear()

                .Columns.Add("ID", 40, HorizontalAlignment.Center)
                .Columns.Add("名称", 80, HorizontalAlignment.Left)
                .Columns.Add("等级", 40, HorizontalAlignment.Center)
                .Columns.Add("所在地", 120, HorizontalAlignment.Left)
                .Columns.Add("状态", 50, HorizontalAlignment.Center)
                .Columns.Add("性别", 40, HorizontalAlignment.Center)
                .Columns.Add("职业", 40, HorizontalAlignment.Center)
                .Columns.Add("基本属性", 240, HorizontalAlignment.Left)
                .Columns.Add("天赋", 70, HorizontalAlignment.Center)
                .Columns.Add("战斗属性", 550, HorizontalAlignment.Left)

                .Items.Clear()
                .Groups.Clear()
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checking starts a refresh at once and then every five minutes. Unchecking stops only the
    ''' timer and leaves any running fetch to finish.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            启动线程()
            Timer_ZDSX.Enabled = True

        Else
            Timer_ZDSX.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Checks the box again so a tick already queued after unchecking does nothing.
    ''' </summary>
    Private Sub Timer_ZDSX_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_ZDSX.Tick
        If CheckBox1.Checked Then
            启动线程()

        Else
        End If
    End Sub

    Private Sub GroupBox3_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox3.Enter

    End Sub

    ''' <summary>
    ''' Ends the storage-full alarm started from the one-second tick.
    ''' </summary>
    Private Sub Timer_JingBao_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_JingBao.Tick
        Try

            ' One-shot: the alarm timer stops itself and is re-enabled only by another overflow
            ' while the alarm flag is set.
            Timer_JingBao.Enabled = False
            全局变量函数.资源爆仓警报 = False
            开启警报(警报类型枚举.关闭警报, "")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub U_建筑信息_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Label_ZhuangTai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_ZhuangTai.Click

    End Sub
End Class
