<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class zhuceForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(zhuceForm))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Labcop1 = New System.Windows.Forms.Label()
        Me.Labcop = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Texjq = New System.Windows.Forms.TextBox()
        Me.Texzc = New System.Windows.Forms.TextBox()
        Me.Butex = New System.Windows.Forms.Button()
        Me.Butzc = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(346, 68)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "说明"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(257, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "注册联系：QQ 100000001  邮箱 reg@studio-site.example"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(269, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "亲爱的朋友，为使用软件的全部功能，请您注册！"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Labcop1)
        Me.GroupBox1.Controls.Add(Me.Labcop)
        Me.GroupBox1.Controls.Add(Me.LinkLabel1)
        Me.GroupBox1.Controls.Add(Me.Texjq)
        Me.GroupBox1.Controls.Add(Me.Texzc)
        Me.GroupBox1.Controls.Add(Me.Butex)
        Me.GroupBox1.Controls.Add(Me.Butzc)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 80)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(346, 149)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "注册"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(220, 134)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 12)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "成志软件工作室"
        '
        'Labcop1
        '
        Me.Labcop1.AutoSize = True
        Me.Labcop1.Location = New System.Drawing.Point(276, 58)
        Me.Labcop1.Name = "Labcop1"
        Me.Labcop1.Size = New System.Drawing.Size(41, 12)
        Me.Labcop1.TabIndex = 10
        Me.Labcop1.Text = "字符数"
        '
        'Labcop
        '
        Me.Labcop.AutoSize = True
        Me.Labcop.Location = New System.Drawing.Point(277, 22)
        Me.Labcop.Name = "Labcop"
        Me.Labcop.Size = New System.Drawing.Size(41, 12)
        Me.Labcop.TabIndex = 10
        Me.Labcop.Text = "可复制"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(6, 134)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(185, 12)
        Me.LinkLabel1.TabIndex = 9
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "网站：http://www.studio-site.example"
        '
        'Texjq
        '
        Me.Texjq.Location = New System.Drawing.Point(53, 19)
        Me.Texjq.Name = "Texjq"
        Me.Texjq.ReadOnly = True
        Me.Texjq.Size = New System.Drawing.Size(220, 21)
        Me.Texjq.TabIndex = 8
        '
        'Texzc
        '
        Me.Texzc.Location = New System.Drawing.Point(53, 53)
        Me.Texzc.Name = "Texzc"
        Me.Texzc.Size = New System.Drawing.Size(220, 21)
        Me.Texzc.TabIndex = 6
        '
        'Butex
        '
        Me.Butex.Location = New System.Drawing.Point(94, 99)
        Me.Butex.Name = "Butex"
        Me.Butex.Size = New System.Drawing.Size(75, 23)
        Me.Butex.TabIndex = 4
        Me.Butex.Text = "取消"
        Me.Butex.UseVisualStyleBackColor = True
        '
        'Butzc
        '
        Me.Butzc.Location = New System.Drawing.Point(198, 99)
        Me.Butzc.Name = "Butzc"
        Me.Butzc.Size = New System.Drawing.Size(75, 23)
        Me.Butzc.TabIndex = 3
        Me.Butzc.Text = "注册"
        Me.Butzc.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "机器码："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "注册码："
        '
        'zhuceForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(357, 237)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "zhuceForm"
        Me.Text = "注册"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents Labcop1 As System.Windows.Forms.Label
    Public WithEvents Labcop As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Texjq As System.Windows.Forms.TextBox
    Friend WithEvents Texzc As System.Windows.Forms.TextBox
    Friend WithEvents Butex As System.Windows.Forms.Button
    Friend WithEvents Butzc As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
