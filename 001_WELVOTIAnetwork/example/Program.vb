' Fetches a page with the library and prints what came back.
'   Usage: Example.exe ADDRESS [COOKIE] [POST-DATA]
Module Program
    Sub Main(ByVal args As String())
        Dim 网页 As New WELVOTIA.network.WELVOTIA.网络.网页相关
        Dim 结果 = 网页.获取网页代码(args(0), If(args.Length > 1, args(1), ""), If(args.Length > 2, args(2), ""))
        Console.WriteLine("返回格式: " & 结果.返回格式)
        Console.WriteLine("Cookie: " & 结果.CookieHeader)
        Console.WriteLine(结果.字符串)
    End Sub
End Module
