Imports QQ丝路英雄辅助工具.WELVOTIA.SLYX.全局变量函数

''' <summary>
''' Main window. The QQ sign-in is not part of the program: the user copies the game's address
''' (ending in "/") and the cookie from the browser where they logged in, then presses 登陆.
''' </summary>
Public Class F_主窗口

    Private Sub F_主窗口_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Text = 程序名称
        Me.MinimumSize = New Size(窗口_最低宽度, 窗口_最低高度)
    End Sub

    ''' <summary>
    ''' Reads the city list (table "cities": cid, name) and opens a tab per city and the army tab;
    ''' a page that is not 正常 is only reported.
    ''' </summary>
    Private Sub Button_DengLu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_DengLu.Click
        BL_URL = TextBox_URL.Text.Trim
        BL_Cookie = TextBox_Cookie.Text.Trim
        Dim 代码 As C_全局结构类.结构_网站代码 = 获取代码并验证(BL_URL & "cities.php", BL_Cookie)
        If 代码.代码判断 <> C_全局结构类.枚举_代码判断.正常 Then
            Label_ZhuangTai.Text = "登陆失败：" & 代码.代码判断.ToString
            Return
        End If

        已登陆合集 = New C_全局结构类.结构_登陆信息 With {.URL = BL_URL, .Cookie = BL_Cookie}
        已登陆_城市信息 = C_后台线程_建筑.读取表格(代码.字符串, "cities").Where(Function(行) 行.Length > 1).Select(
            Function(行) New C_全局结构类.结构_城市信息 With {.cid = 提取数字(行(0))(0), .名称 = 行(1), .URL = BL_URL, .Cookie = BL_Cookie}).ToArray
        For Each 城市 As C_全局结构类.结构_城市信息 In 已登陆_城市信息
            Dim 城市页 As New TabPage(城市.名称)
            城市页.Controls.Add(New U_建筑信息(城市))
            TabControl1.TabPages.Add(城市页)
        Next
        Dim 军情 As New U_军情信息 With {.Dock = DockStyle.Fill}
        Dim 军情页 As New TabPage("军情")
        军情页.Controls.Add(军情)
        TabControl1.TabPages.Add(军情页)
        军情.整体初始化()
        ' One login a run: the tabs' timers keep refreshing with this login.
        Button_DengLu.Enabled = False
        Label_ZhuangTai.Text = "已登陆：" & 已登陆_城市信息.Length & "座城市"
    End Sub

End Class
