Imports System.Net.Mail

Namespace WELVOTIA.网络
''' <summary>
''' Wraps SmtpClient so that mail is sent without exceptions reaching the caller.
''' </summary>
Public Class 电子邮件

#Region "传递信息"


    ''' <summary>
    ''' 发送E_Mail
    ''' </summary>
    ''' <param name="邮件信息"></param>
    ''' <param name="服务器信息"></param>
    ''' <returns>成功返回“发送成功”，失败返回错误信息</returns>
    ''' <remarks></remarks>
    Public Function 发送E_Mail(ByVal 邮件信息 As MailMessage, ByVal 服务器信息 As SmtpClient) As String
        ' Any exception from Send is returned as its message text and never thrown. Callers must
        ' compare the result with "发送成功" to detect success.
        Try
            服务器信息.Send(邮件信息)
            Return "发送成功"
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

#End Region

#Region "Mail变量"
    ''' <summary>
    ''' 定义邮件内容
    ''' </summary>
    ''' <param name="发件人地址"></param>
    ''' <param name="收件人地址"></param>
    ''' <param name="主题"></param>
    ''' <param name="正文"></param>
    ''' <param name="正文是否为Html格式"></param>
    ''' <returns>邮件内容</returns>
    ''' <remarks></remarks>
    Public Function 定义邮件内容(ByVal 发件人地址 As String, ByVal 收件人地址() As String, Optional ByVal 主题 As String = "", Optional ByVal 正文 As String = "", Optional ByVal 正文是否为Html格式 As Boolean = True) As MailMessage
        Dim message As New MailMessage()
        ' A malformed address throws its FormatException to the caller, so no partly filled
        ' message is returned.
        message.From = New MailAddress(发件人地址)
        Dim i As Integer
        ' Recipients are added in array order. An empty array gives a message with no
        ' recipients.
        For i = 0 To 收件人地址.Length - 1
            message.To.Add(收件人地址(i))
        Next
        message.Subject = 主题
        message.Body = 正文
        message.BodyEncoding = System.Text.Encoding.UTF8 ' 正文编码
        message.IsBodyHtml = 正文是否为Html格式       '是否为HTML格式
        message.Priority = MailPriority.Normal ' 优先级

        Return message
    End Function

    ''' <summary>
    ''' 定义服务器信息
    ''' </summary>
    ''' <param name="服务器地址"></param>
    ''' <param name="用户名"></param>
    ''' <param name="密码"></param>
    ''' <param name="端口"></param>
    ''' <returns>服务器信息</returns>
    ''' <remarks></remarks>
    Public Function 定义服务器信息(ByVal 服务器地址 As String, ByVal 用户名 As String, ByVal 密码 As String, Optional ByVal 端口 As Integer = 25) As SmtpClient
        Dim client As New SmtpClient()
        Try
            client.Host = 服务器地址              '设置smtp发件服务器主机名
            client.Port = 端口 'smtp发件服务器端口
            client.DeliveryMethod = SmtpDeliveryMethod.Network             ' 指定电子邮件的传递方法
            ' Credentials are always attached, even when the user name is empty.
            client.Credentials = New System.Net.NetworkCredential(用户名, 密码)
        Catch ex As Exception

        End Try
        Return client
    End Function
#End Region

End Class
End Namespace
