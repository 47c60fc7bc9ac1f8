' Compile-time stand-in for Internet Explorer's mshtml interop types, which cannot exist here.
' It declares only the six types and the members that 网页相关.获取WebBrowser指定图片 calls;
' nothing implements them, so under Mono that call finds no document and returns Nothing.
Public Interface HTMLDocument
End Interface

Public Interface DispHTMLDocument
    ReadOnly Property body As Object
End Interface

Public Interface HTMLBody
End Interface

Public Interface DispHTMLBody
    Function createControlRange() As Object
End Interface

Public Interface IHTMLControlElement
End Interface

Public Interface IHTMLControlRange
    Sub add(ByVal item As IHTMLControlElement)
    Function execCommand(ByVal cmdID As String, ByVal showUI As Boolean, ByVal value As Object) As Boolean
End Interface
