' Stand-in for the Winista HTML parser, which no registry serves. It holds only the members that
' 全局变量函数 and the page parsers call, and hands the parsing on to HtmlAgilityPack: a node is an
' HtmlAgilityPack HtmlNode.
Imports Winista.Text.HtmlParser.Filters
Imports Winista.Text.HtmlParser.Util
Imports Winista.Text.HtmlParser.Visitors

Public Class Parser
    Private ReadOnly 代码 As String

    Private Sub New(ByVal htmlcode As String)
        代码 = htmlcode
    End Sub

    ''' <summary>The text is already decoded, so the encoding name is not needed.</summary>
    Public Shared Function CreateParser(ByVal htmlcode As String, ByVal charset As String) As Parser
        Return New Parser(htmlcode)
    End Function

    ''' <summary>Parses the text and gives the page its body's nodes.</summary>
    Public Sub VisitAllNodesWith(ByVal page As HtmlPage)
        Dim 文档 As New HtmlDocument()
        文档.LoadHtml(代码)
        Dim 主体 As HtmlNode = If(文档.DocumentNode.SelectSingleNode("//body"), 文档.DocumentNode)
        page.Body.AddRange(主体.ChildNodes)
    End Sub
End Class

Public Interface NodeFilter
    Function Accept(ByVal node As HtmlNode) As Boolean
End Interface

Namespace Filters
    ''' <summary>Accepts elements whose tag name equals the given one, ignoring case.</summary>
    Public Class TagNameFilter
        Implements NodeFilter
        Private ReadOnly 标签 As String

        Public Sub New(ByVal name As String)
            标签 = name
        End Sub

        Public Function Accept(ByVal node As HtmlNode) As Boolean Implements NodeFilter.Accept
            Return node.NodeType = HtmlNodeType.Element AndAlso String.Equals(node.Name, 标签, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class
End Namespace

Namespace Util
    Public Class NodeList
        Inherits List(Of HtmlNode)

        ''' <summary>The matching nodes, in document order; recursive also searches every descendant.</summary>
        Public Function ExtractAllNodesThatMatch(ByVal filter As NodeFilter, ByVal recursive As Boolean) As NodeList
            Dim 结果 As New NodeList
            For Each 节点 As HtmlNode In Me
                For Each 候选 As HtmlNode In If(recursive, 节点.DescendantsAndSelf(), {节点})
                    If filter.Accept(候选) Then 结果.Add(候选)
                Next
            Next
            Return 结果
        End Function
    End Class
End Namespace

Namespace Visitors
    Public Class HtmlPage
        Public ReadOnly Property Body As New NodeList

        Public Sub New(ByVal parser As Parser)
        End Sub
    End Class
End Namespace
