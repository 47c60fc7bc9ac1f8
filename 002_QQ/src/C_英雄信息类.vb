''' <summary>
''' Records of a city's heroes. Each field is a column of the game's hero page, in its order.
''' </summary>
Public Class C_英雄信息类

    Public Structure 结构_英雄详细数据
        Public 名称, 等级, 所在地, 状态, 性别, 职业, 基本属性, 天赋, 战斗属性 As String
    End Structure

End Class
