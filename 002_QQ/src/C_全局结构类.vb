''' <summary>
''' Records shared by the login, the city screens and the army screen.
''' </summary>
Public Class C_全局结构类

    ''' <summary>The login: game address and the cookie every request sends. URL Nothing means not logged in.</summary>
    Public Structure 结构_登陆信息
        Public URL As String
        Public Cookie As String
    End Structure

    ''' <summary>One city of the login. cid 0 means no login has filled it.</summary>
    Public Structure 结构_城市信息
        Public cid As Long
        Public 名称 As String
        Public URL As String
        Public Cookie As String
    End Structure

    ''' <summary>The fields of the player and of the current city shown in the basic list.</summary>
    Public Structure 结构_帐号基本数据
        Public 城主名称, 声望, 排名, 官职, 关系, 联盟, 职位, 当前城市名称, 当前城市坐标, 当前城市地形 As String
    End Structure

    Public Enum 枚举_代码判断
        无代码
        未登陆
        服务器爆满
        正常
    End Enum

    ''' <summary>A fetched page as 获取代码并验证 returns it, with its classification.</summary>
    Public Structure 结构_网站代码
        Public CookieHeader As String
        Public DateByte As Byte()
        Public 编码名称 As String
        Public 返回格式 As String
        Public 解析值 As Object
        Public 字符串 As String
        Public 代码判断 As 枚举_代码判断
    End Structure

End Class
