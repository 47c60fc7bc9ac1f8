<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class U_建筑信息
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ListView_JZ_1 = New System.Windows.Forms.ListView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ListView_JZ_2 = New System.Windows.Forms.ListView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label_YinCang = New System.Windows.Forms.Label()
        Me.ListView_ZiYuan = New System.Windows.Forms.ListView()
        Me.Label_CangKu = New System.Windows.Forms.Label()
        Me.Label_FWQ = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ListView_JiBen = New System.Windows.Forms.ListView()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.ListView_ShengJi = New System.Windows.Forms.ListView()
        Me.Timer_ShuaXin = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.ListView_JZ_3 = New System.Windows.Forms.ListView()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Label_ZhuangTai = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Timer_ZDSX = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_JingBao = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.ListView_BingLi = New System.Windows.Forms.ListView()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.ListView_YingXiong = New System.Windows.Forms.ListView()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(3, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "刷新"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ListView_JZ_1)
        Me.GroupBox3.Location = New System.Drawing.Point(250, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(167, 322)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "外城建筑信息"
        '
        'ListView_JZ_1
        '
        Me.ListView_JZ_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView_JZ_1.Location = New System.Drawing.Point(3, 17)
        Me.ListView_JZ_1.Name = "ListView_JZ_1"
        Me.ListView_JZ_1.Size = New System.Drawing.Size(161, 302)
        Me.ListView_JZ_1.TabIndex = 1
        Me.ListView_JZ_1.UseCompatibleStateImageBehavior = False
        Me.ListView_JZ_1.View = System.Windows.Forms.View.Tile
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ListView_JZ_2)
        Me.GroupBox2.Location = New System.Drawing.Point(423, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(167, 322)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "内城建筑信息"
        '
        'ListView_JZ_2
        '
        Me.ListView_JZ_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView_JZ_2.Location = New System.Drawing.Point(3, 17)
        Me.ListView_JZ_2.Name = "ListView_JZ_2"
        Me.ListView_JZ_2.Size = New System.Drawing.Size(161, 302)
        Me.ListView_JZ_2.TabIndex = 0
        Me.ListView_JZ_2.UseCompatibleStateImageBehavior = False
        Me.ListView_JZ_2.View = System.Windows.Forms.View.Tile
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label_YinCang)
        Me.GroupBox1.Controls.Add(Me.ListView_ZiYuan)
        Me.GroupBox1.Controls.Add(Me.Label_CangKu)
        Me.GroupBox1.Location = New System.Drawing.Point(250, 332)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(340, 139)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "资源信息"
        '
        'Label_YinCang
        '
        Me.Label_YinCang.AutoSize = True
        Me.Label_YinCang.Location = New System.Drawing.Point(177, 17)
        Me.Label_YinCang.Name = "Label_YinCang"
        Me.Label_YinCang.Size = New System.Drawing.Size(41, 12)
        Me.Label_YinCang.TabIndex = 8
        Me.Label_YinCang.Text = "服务器"
        '
        'ListView_ZiYuan
        '
        Me.ListView_ZiYuan.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ListView_ZiYuan.Location = New System.Drawing.Point(3, 38)
        Me.ListView_ZiYuan.Name = "ListView_ZiYuan"
        Me.ListView_ZiYuan.Size = New System.Drawing.Size(334, 98)
        Me.ListView_ZiYuan.TabIndex = 2
        Me.ListView_ZiYuan.UseCompatibleStateImageBehavior = False
        Me.ListView_ZiYuan.View = System.Windows.Forms.View.Tile
        '
        'Label_CangKu
        '
        Me.Label_CangKu.AutoSize = True
        Me.Label_CangKu.Location = New System.Drawing.Point(6, 17)
        Me.Label_CangKu.Name = "Label_CangKu"
        Me.Label_CangKu.Size = New System.Drawing.Size(41, 12)
        Me.Label_CangKu.TabIndex = 7
        Me.Label_CangKu.Text = "服务器"
        '
        'Label_FWQ
        '
        Me.Label_FWQ.AutoSize = True
        Me.Label_FWQ.Location = New System.Drawing.Point(10, 49)
        Me.Label_FWQ.Name = "Label_FWQ"
        Me.Label_FWQ.Size = New System.Drawing.Size(41, 12)
        Me.Label_FWQ.TabIndex = 6
        Me.Label_FWQ.Text = "服务器"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ListView_JiBen)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 64)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(241, 303)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "基本信息"
        '
        'ListView_JiBen
        '
        Me.ListView_JiBen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView_JiBen.Location = New System.Drawing.Point(3, 17)
        Me.ListView_JiBen.Name = "ListView_JiBen"
        Me.ListView_JiBen.Size = New System.Drawing.Size(235, 283)
        Me.ListView_JiBen.TabIndex = 2
        Me.ListView_JiBen.UseCompatibleStateImageBehavior = False
        Me.ListView_JiBen.View = System.Windows.Forms.View.Tile
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.ListView_ShengJi)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 373)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(241, 98)
        Me.GroupBox5.TabIndex = 7
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "升级信息"
        '
        'ListView_ShengJi
        '
        Me.ListView_ShengJi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView_ShengJi.Location = New System.Drawing.Point(3, 17)
        Me.ListView_ShengJi.Name = "ListView_ShengJi"
        Me.ListView_ShengJi.Size = New System.Drawing.Size(235, 78)
        Me.ListView_ShengJi.TabIndex = 2
        Me.ListView_ShengJi.UseCompatibleStateImageBehavior = False
        Me.ListView_ShengJi.View = System.Windows.Forms.View.Tile
        '
        'Timer_ShuaXin
        '
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.ListView_JZ_3)
        Me.GroupBox6.Location = New System.Drawing.Point(596, 4)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(167, 467)
        Me.GroupBox6.TabIndex = 3
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "研究所信息"
        '
        'ListView_JZ_3
        '
        Me.ListView_JZ_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView_JZ_3.Location = New System.Drawing.Point(3, 17)
        Me.ListView_JZ_3.Name = "ListView_JZ_3"
        Me.ListView_JZ_3.Size = New System.Drawing.Size(161, 447)
        Me.ListView_JZ_3.TabIndex = 0
        Me.ListView_JZ_3.UseCompatibleStateImageBehavior = False
        Me.ListView_JZ_3.View = System.Windows.Forms.View.Tile
        '
        'BackgroundWorker1
        '
        '
        'Label_ZhuangTai
        '
        Me.Label_ZhuangTai.AutoSize = True
        Me.Label_ZhuangTai.Location = New System.Drawing.Point(10, 26)
        Me.Label_ZhuangTai.Name = "Label_ZhuangTai"
        Me.Label_ZhuangTai.Size = New System.Drawing.Size(53, 12)
        Me.Label_ZhuangTai.TabIndex = 11
        Me.Label_ZhuangTai.Text = "当前状态"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(84, 4)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(138, 16)
        Me.CheckBox1.TabIndex = 12
        Me.CheckBox1.Text = "自动刷新[间隔5分钟]"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Timer_ZDSX
        '
        '
        'Timer_JingBao
        '
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.ListView_BingLi)
        Me.GroupBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox7.Location = New System.Drawing.Point(779, 3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(182, 574)
        Me.GroupBox7.TabIndex = 13
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "兵力信息"
        '
        'ListView_BingLi
        '
        Me.ListView_BingLi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView_BingLi.Location = New System.Drawing.Point(3, 17)
        Me.ListView_BingLi.Name = "ListView_BingLi"
        Me.ListView_BingLi.Size = New System.Drawing.Size(176, 554)
        Me.ListView_BingLi.TabIndex = 0
        Me.ListView_BingLi.UseCompatibleStateImageBehavior = False
        Me.ListView_BingLi.View = System.Windows.Forms.View.Tile
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.ListView_YingXiong)
        Me.GroupBox8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox8.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox8.Margin = New System.Windows.Forms.Padding(3, 3, 3, 5)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(764, 88)
        Me.GroupBox8.TabIndex = 14
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "本城驻扎的英雄信息"
        '
        'ListView_YingXiong
        '
        Me.ListView_YingXiong.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView_YingXiong.Location = New System.Drawing.Point(3, 17)
        Me.ListView_YingXiong.Name = "ListView_YingXiong"
        Me.ListView_YingXiong.Size = New System.Drawing.Size(758, 68)
        Me.ListView_YingXiong.TabIndex = 3
        Me.ListView_YingXiong.UseCompatibleStateImageBehavior = False
        Me.ListView_YingXiong.View = System.Windows.Forms.View.Tile
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 776.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox7, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(964, 580)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.TableLayoutPanel2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(770, 574)
        Me.Panel3.TabIndex = 1
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 480.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(770, 574)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GroupBox8)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 483)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(764, 88)
        Me.Panel2.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox6)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.GroupBox5)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.Label_FWQ)
        Me.Panel1.Controls.Add(Me.Label_ZhuangTai)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.CheckBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(764, 474)
        Me.Panel1.TabIndex = 4
        '
        'U_建筑信息
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "U_建筑信息"
        Me.Size = New System.Drawing.Size(964, 580)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ListView_JZ_2 As System.Windows.Forms.ListView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ListView_JZ_1 As System.Windows.Forms.ListView
    Friend WithEvents ListView_ZiYuan As System.Windows.Forms.ListView
    Friend WithEvents Label_FWQ As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label_YinCang As System.Windows.Forms.Label
    Friend WithEvents Label_CangKu As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents ListView_ShengJi As System.Windows.Forms.ListView
    Friend WithEvents Timer_ShuaXin As System.Windows.Forms.Timer
    Friend WithEvents ListView_JiBen As System.Windows.Forms.ListView
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents ListView_JZ_3 As System.Windows.Forms.ListView
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label_ZhuangTai As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Timer_ZDSX As System.Windows.Forms.Timer
    Friend WithEvents Timer_JingBao As System.Windows.Forms.Timer
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents ListView_BingLi As System.Windows.Forms.ListView
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents ListView_YingXiong As System.Windows.Forms.ListView
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel

End Class
