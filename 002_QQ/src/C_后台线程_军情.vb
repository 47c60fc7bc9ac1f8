Imports System.ComponentModel
Imports QQ丝路英雄辅助工具.WELVOTIA.SLYX.全局变量函数

''' <summary>
''' One refresh of the army movements, run on U_军情信息's BackgroundWorker: it reads march.php with
''' the login's cookie and lists one row per army (势力, 出发城市, 目标城市, 任务, 到达时间, 备注).
''' </summary>
Public Class C_后台线程_军情

    Public 城市信息 As C_全局结构类.结构_登陆信息

    Public Structure 返回值_进度
        Public B_当前状态 As String
    End Structure

    Public Structure 返回值_结束
        Public ListView_军情 As ListView
    End Structure

    Public Sub 获取数据(ByVal worker As BackgroundWorker, ByVal e As DoWorkEventArgs)
        Dim 结果 As New 返回值_结束 With {.ListView_军情 = New ListView}
        报告(worker, "正在读取军情")
        Dim 代码 As C_全局结构类.结构_网站代码 = 获取代码并验证(城市信息.URL & "march.php", 城市信息.Cookie)
        If 代码.代码判断 = C_全局结构类.枚举_代码判断.正常 Then
            For Each 行 As String() In C_后台线程_建筑.读取表格(代码.字符串, "march")
                ListView_赋值(结果.ListView_军情, 行)
            Next
            报告(worker, "读取完成")
        Else
            报告(worker, "获取失败：" & 代码.代码判断.ToString)
        End If
        e.Result = 结果
    End Sub

    Private Shared Sub 报告(ByVal worker As BackgroundWorker, ByVal 状态 As String)
        worker.ReportProgress(0, New 返回值_进度 With {.B_当前状态 = 状态})
    End Sub

End Class
