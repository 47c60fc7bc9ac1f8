Namespace WELVOTIA.网络
Public Class 软件升级
    ''' <summary>查询软件网站上的最新版本(失败则返回空列表)</summary>
    ''' <param name="查询方法">1=网站查询 2=官网查询 3=第三方平台查询</param>
    ''' <param name="查询地点">第三方平台上的软件编号</param>
    ''' <param name="项目名">查询网站上的项目名称，如“天气预报显示助手-PC版”，注意全半角</param>
    ''' <remarks></remarks>
    Public Function 查询版本(ByVal 查询方法 As String, ByVal 查询地点 As String, ByVal 项目名 As String) As List(Of String)
        ' Methods "1", "2" and unknown values return an empty list. Method "3" returns a status
        ' followed by a version.
        Dim 查询信息 As New List(Of String)
        Try
            Select Case 查询方法
                Case "1"

                Case "2"

                Case "3"
                    Dim 网页 As New 网页相关
                    Dim 地址 As New Uri("http://www.skycn.com/soft_intro.php?id=" & 查询地点)
                    ' If the request fails, .字符串 is Nothing and ToString throws. The exception is
                    ' caught, so an empty list is returned.
                    Dim 网页数据 As String = 网页.获取网页代码(地址.AbsoluteUri, , , System.Text.Encoding.Default.BodyName).字符串.ToString

                    ' InStrRev finds the last match, and 0 means not found. 项目名 must match the
                    ' title text exactly, including full-width and half-width forms.
                    Dim 位置 As Integer = InStrRev(网页数据, "<title>" & 项目名)
                    If 位置 = 0 Then
                        查询信息.Add("无内容")
                        查询信息.Add("")
                    Else
                        ' The version starts after the name and one separator. Mid returns fewer
                        ' than four characters near the end of the text. Trim removes spaces.
                        Dim 版本号 As String = Trim(Mid(网页数据, 位置 + Len("<title>" & 项目名) + 1, 4))
                        查询信息.Add("成功")
                        查询信息.Add(版本号)
                    End If
                Case Else

            End Select

        Catch ex As Exception

        End Try

        Return 查询信息
    End Function

End Class
End Namespace
