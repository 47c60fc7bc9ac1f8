''' <summary>
''' Records of a city's buildings, research, upgrades, resources and troops. Each field is a column
''' of the game page, in the page's order.
''' </summary>
Public Class C_建筑信息类

    Public Structure 结构_内外城建筑数据
        Public 序号, 名称, 等级, buildingNo As String
    End Structure

    Public Structure 结构_科技数据
        Public 技能名称, 技能等级, 需要资源, 需要时间, 前提条件 As String
    End Structure

    ''' <summary>What is upgrading in the inner city, the outer city and the research house; times are h:m:s.</summary>
    Public Structure 结构_建筑科技升级数据
        Public 内城_名称, 内城_时间, 外城_名称, 外城_时间, 研究所_名称, 研究所_时间 As String
    End Structure

    ''' <summary>运行状态 is False when the resource page could not be read; 产量 is per hour.</summary>
    Public Structure 结构_资源数据
        Public 运行状态 As Boolean
        Public 仓库容量, 隐藏容量, 服务器时间 As String
        Public 石头_拥有量, 石头_产量, 木头_拥有量, 木头_产量, 金属_拥有量, 金属_产量, 粮草_拥有量, 粮草_产量, 金币_拥有量, 金币_产量 As String
    End Structure

    Public Structure 结构_兵种
        Public 兵种名称 As String
        Public 兵种数量 As Long
    End Structure

    ''' <summary>Each troop is named by its field name after the "_"; 未知兵种 counts the troops no field names.</summary>
    Public Structure 结构_兵力数据
        Public B1_朴刀兵, B2_铁枪兵, B3_近卫军, B4_金甲武士, Q1_轻骑兵, Q2_骑射兵, Q3_重骑兵, Q4_虎贲骑士 As 结构_兵种
        Public G1_短弓兵, G2_长弓兵, G3_神弓兵, G4_神火铳兵, S1_方士, S2_通神语者, S3_神算星官, S4_兵阴阳家 As 结构_兵种
        Public J1_攻城弩, J2_冲撞车, J3_云梯车, 斥候, 辎重队, 随军大夫, 回收队, 开荒队, 未知兵种 As 结构_兵种
    End Structure

End Class
