Imports System.ComponentModel
Imports QQ丝路英雄辅助工具.WELVOTIA.SLYX

Public Class U_军情信息

    ''' <summary>
    ''' Interval of Timer_ShuaXin, which rescans the list for hostile rows; 1000 ms means the check
    ''' runs about once a second.
    ''' </summary>
    Const 刷新时间 As Integer = 1000 '单位为毫秒
    ''' <summary>
    ''' How long Timer_JingBao waits before it switches the alarm off: 5000 ms, so five seconds.
    ''' </summary>
    Const 警报响铃时间 As Integer = 5000 '单位为毫秒
    ''' <summary>
    ''' Period of Timer_ZDSX between automatic fetches: 300000 ms is five minutes.
    ''' </summary>
    Const 更新数据间隔 As Integer = 300000 '单位为毫秒

    Private Sub 军队信息_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub


    ''' <summary>
    ''' 自动调用线程方式
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub 整体初始化()
        Timer_ShuaXin.Enabled = True
        '自动刷新
        CheckBox1.Checked = True
        ' Setting CheckBox1.Checked raises CheckedChanged only when the value changes, and that
        ' handler starts a fetch and arms this timer; this line also arms the timer when the box
        ' was already checked and no event fired.
        Timer_ZDSX.Enabled = True
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Call 启动线程()

    End Sub


    ''' <summary>
    ''' Switches the list to Details view with six fixed columns and clears every item; it runs on
    ''' each completion before rows are copied in, so rows from an earlier fetch never remain.
    ''' </summary>
    Private Sub 界面初始化()
        '增加表头
        With Me.ListView_JunQing
            .View = View.Details
            .HideSelection = True
            .GridLines = True
            .FullRowSelect = True

            .Columns.Clear()
            .Columns.Add("势力", 50, HorizontalAlignment.Center)
            .Columns.Add("出发城市", 150, HorizontalAlignment.Center)
            .Columns.Add("目标城市", 150, HorizontalAlignment.Center)
            .Columns.Add("任务", 100, HorizontalAlignment.Center)
            .Columns.Add("到达时间", 75, HorizontalAlignment.Center)
            .Columns.Add("备注", 400, HorizontalAlignment.Left)
            .Items.Clear()
        End With
    End Sub

    ''' <summary>
    ''' Returns True both when the fetch is started and when no login exists; it returns False only
    ''' when an exception is caught.
    ''' </summary>
    Public Function 启动线程()
        Try
            Dim 子线程 As C_后台线程_军情
            Dim 城市信息 As C_全局结构类.结构_登陆信息

            城市信息 = 全局变量函数.已登陆合集
            ' A null URL in the shared login record is taken to mean the player is not logged in.
            If 城市信息.URL Is Nothing Then
                Label_ZhuangTai.Text = "当前状态：尚未登陆，无法使用本功能！"
                Return True
            End If

            'accept the ProgressChanged events  
            'from our backgroundworker  
            BackgroundWorker1.WorkerReportsProgress = True
            BackgroundWorker1.WorkerSupportsCancellation = True

            Me.Timer_ShuaXin.Enabled = True

            子线程 = New C_后台线程_军情
            子线程.城市信息 = 城市信息

            ' A request made while a fetch is still running is dropped without notice, so clicks
            ' and timer ticks never start overlapping fetches.
            If BackgroundWorker1.IsBusy <> True Then
                BackgroundWorker1.RunWorkerAsync(子线程)
            End If
            Return (True)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs on the worker thread; an exception is passed on, so RunWorkerCompleted sees it in
    ''' e.Error and shows the failure instead of taking the run as a success.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim worker As BackgroundWorker
        worker = CType(sender, BackgroundWorker)

        Dim 子线程 As C_后台线程_军情
        子线程 = CType(e.Argument, C_后台线程_军情)
        子线程.获取数据(worker, e)
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        Try
            Dim 返回值 As C_后台线程_军情.返回值_进度
            返回值 = CType(e.UserState, C_后台线程_军情.返回值_进度)
            ' Runs on the UI thread, so the label can be set directly; the same text is also
            ' stored in the shared 当前状态 value.
            Me.Label_ZhuangTai.Text = "当前状态：" & 返回值.B_当前状态

            全局变量函数.当前状态 = "当前状态：" & 返回值.B_当前状态
        Catch ex As Exception

        End Try
    End Sub


    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Try
            界面初始化()

            Dim 返回值 As C_后台线程_军情.返回值_结束
            ' The list is already cleared at this point; on error or cancel, the label changes
            ' only when 线程警报 is set.
            If e.Error IsNot Nothing Then
                If 全局变量函数.线程警报 Then Me.Label_ZhuangTai.Text = "当前状态：获取失败"
            ElseIf e.Cancelled Then
                If 全局变量函数.线程警报 Then Me.Label_ZhuangTai.Text = "当前状态：获取失败"
            Else
                返回值 = CType(e.Result, C_后台线程_军情.返回值_结束)
                显示返回数据(返回值)
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Copies the fetched rows into the visible list and sets 敌对军队警报 again, so the next
    ''' Timer_ShuaXin tick may sound the alarm for this fetch.
    ''' </summary>
    Private Function 显示返回数据(返回值 As C_后台线程_军情.返回值_结束)
        Try

            全局变量函数.复制ListView(返回值.ListView_军情, Me.ListView_JunQing)

            Me.Timer_ShuaXin.Enabled = True
            全局变量函数.敌对军队警报 = True
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Sub Timer_ShuaXin_Tick(sender As Object, e As EventArgs) Handles Timer_ShuaXin.Tick
        Try
            Dim 敌对军队数 As Int64
            敌对军队数 = 0
            Timer_ShuaXin.Interval = 刷新时间
            ' Counts rows whose first column reads 敌对; for example, three such rows give
            ' "有3个敌对军队入侵！！！".
            For X = 0 To Me.ListView_JunQing.Items.Count - 1
                If Me.ListView_JunQing.Items.Item(X).Text = "敌对" Then
                    敌对军队数 = 敌对军队数 + 1
                End If
            Next
            ' The alarm call repeats on each tick while the flag stays True, until Timer_JingBao
            ' clears it.
            If 敌对军队数 > 0 And 全局变量函数.敌对军队警报 Then
                全局变量函数.开启警报(全局变量函数.警报类型枚举.开启警报_敌对军队入侵, String.Format("有{0}个敌对军队入侵！！！", 敌对军队数))
                Timer_JingBao.Interval = 警报响铃时间
                Timer_JingBao.Enabled = True
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        Try
            If Me.CheckBox1.Checked Then
                启动线程()

                Timer_ZDSX.Interval = 更新数据间隔
                Timer_ZDSX.Enabled = True
            Else
                ' Unchecking only stops later ticks; a fetch that is already running still
                ' finishes and fills the list.
                Timer_ZDSX.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Timer_ZDSX_Tick(sender As Object, e As EventArgs) Handles Timer_ZDSX.Tick
        Try
            If Me.CheckBox1.Checked Then
                Timer_ZDSX.Interval = 更新数据间隔
                启动线程()
            Else

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Timer_JingBao_Tick(sender As Object, e As EventArgs) Handles Timer_JingBao.Tick
        Try
            ' Clearing 敌对军队警报 keeps hostile rows that are already listed from sounding the alarm
            ' again until the next successful fetch sets the flag.
            Timer_JingBao.Enabled = False
            全局变量函数.敌对军队警报 = False
            全局变量函数.开启警报(全局变量函数.警报类型枚举.关闭警报, "")
        Catch ex As Exception

        End Try
    End Sub
End Class
