<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_主窗口
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_URL = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox_Cookie = New System.Windows.Forms.TextBox()
        Me.Button_DengLu = New System.Windows.Forms.Button()
        Me.Label_ZhuangTai = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.TextBox_URL)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.TextBox_Cookie)
        Me.Panel1.Controls.Add(Me.Button_DengLu)
        Me.Panel1.Controls.Add(Me.Label_ZhuangTai)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1000, 32)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "游戏地址"
        '
        'TextBox_URL
        '
        Me.TextBox_URL.Location = New System.Drawing.Point(62, 5)
        Me.TextBox_URL.Name = "TextBox_URL"
        Me.TextBox_URL.Size = New System.Drawing.Size(250, 21)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(320, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Cookie"
        '
        'TextBox_Cookie
        '
        Me.TextBox_Cookie.Location = New System.Drawing.Point(368, 5)
        Me.TextBox_Cookie.Name = "TextBox_Cookie"
        Me.TextBox_Cookie.Size = New System.Drawing.Size(300, 21)
        '
        'Button_DengLu
        '
        Me.Button_DengLu.Location = New System.Drawing.Point(676, 4)
        Me.Button_DengLu.Name = "Button_DengLu"
        Me.Button_DengLu.Size = New System.Drawing.Size(75, 23)
        Me.Button_DengLu.Text = "登陆"
        '
        'Label_ZhuangTai
        '
        Me.Label_ZhuangTai.AutoSize = True
        Me.Label_ZhuangTai.Location = New System.Drawing.Point(760, 9)
        Me.Label_ZhuangTai.Name = "Label_ZhuangTai"
        Me.Label_ZhuangTai.Text = "尚未登陆"
        '
        'TabControl1
        '
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        '
        'F_主窗口
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "F_主窗口"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox_URL As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Cookie As System.Windows.Forms.TextBox
    Friend WithEvents Button_DengLu As System.Windows.Forms.Button
    Friend WithEvents Label_ZhuangTai As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl

End Class
