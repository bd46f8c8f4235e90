<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormGet棋手名
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()>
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
        Me.RadioButton吃子 = New System.Windows.Forms.RadioButton()
        Me.RadioButton基础技巧 = New System.Windows.Forms.RadioButton()
        Me.RadioButton初级死活 = New System.Windows.Forms.RadioButton()
        Me.RadioButton手筋 = New System.Windows.Forms.RadioButton()
        Me.RadioButton收气 = New System.Windows.Forms.RadioButton()
        Me.RadioButton打劫 = New System.Windows.Forms.RadioButton()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.RadioButton中级 = New System.Windows.Forms.RadioButton()
        Me.RadioButton高级死活 = New System.Windows.Forms.RadioButton()
        Me.RadioButton实战 = New System.Windows.Forms.RadioButton()
        Me.RadioButton官子 = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'RadioButton吃子
        '
        Me.RadioButton吃子.AutoSize = True
        Me.RadioButton吃子.Checked = True
        Me.RadioButton吃子.Font = New System.Drawing.Font("宋体", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton吃子.Location = New System.Drawing.Point(55, 17)
        Me.RadioButton吃子.Name = "RadioButton吃子"
        Me.RadioButton吃子.Size = New System.Drawing.Size(76, 28)
        Me.RadioButton吃子.TabIndex = 0
        Me.RadioButton吃子.TabStop = True
        Me.RadioButton吃子.Text = "吃子"
        Me.RadioButton吃子.UseVisualStyleBackColor = True
        '
        'RadioButton基础技巧
        '
        Me.RadioButton基础技巧.AutoSize = True
        Me.RadioButton基础技巧.Font = New System.Drawing.Font("宋体", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton基础技巧.Location = New System.Drawing.Point(55, 167)
        Me.RadioButton基础技巧.Name = "RadioButton基础技巧"
        Me.RadioButton基础技巧.Size = New System.Drawing.Size(124, 28)
        Me.RadioButton基础技巧.TabIndex = 62
        Me.RadioButton基础技巧.Text = "基础技巧"
        Me.RadioButton基础技巧.UseVisualStyleBackColor = True
        '
        'RadioButton初级死活
        '
        Me.RadioButton初级死活.AutoSize = True
        Me.RadioButton初级死活.Font = New System.Drawing.Font("宋体", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton初级死活.Location = New System.Drawing.Point(55, 317)
        Me.RadioButton初级死活.Name = "RadioButton初级死活"
        Me.RadioButton初级死活.Size = New System.Drawing.Size(124, 28)
        Me.RadioButton初级死活.TabIndex = 1
        Me.RadioButton初级死活.Text = "初级死活"
        Me.RadioButton初级死活.UseVisualStyleBackColor = True
        '
        'RadioButton手筋
        '
        Me.RadioButton手筋.AutoSize = True
        Me.RadioButton手筋.Font = New System.Drawing.Font("宋体", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton手筋.Location = New System.Drawing.Point(55, 267)
        Me.RadioButton手筋.Name = "RadioButton手筋"
        Me.RadioButton手筋.Size = New System.Drawing.Size(76, 28)
        Me.RadioButton手筋.TabIndex = 2
        Me.RadioButton手筋.Text = "手筋"
        Me.RadioButton手筋.UseVisualStyleBackColor = True
        '
        'RadioButton收气
        '
        Me.RadioButton收气.AutoSize = True
        Me.RadioButton收气.Font = New System.Drawing.Font("宋体", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton收气.Location = New System.Drawing.Point(55, 67)
        Me.RadioButton收气.Name = "RadioButton收气"
        Me.RadioButton收气.Size = New System.Drawing.Size(76, 28)
        Me.RadioButton收气.TabIndex = 4
        Me.RadioButton收气.Text = "收气"
        Me.RadioButton收气.UseVisualStyleBackColor = True
        '
        'RadioButton打劫
        '
        Me.RadioButton打劫.AutoSize = True
        Me.RadioButton打劫.Font = New System.Drawing.Font("宋体", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton打劫.Location = New System.Drawing.Point(55, 117)
        Me.RadioButton打劫.Name = "RadioButton打劫"
        Me.RadioButton打劫.Size = New System.Drawing.Size(76, 28)
        Me.RadioButton打劫.TabIndex = 3
        Me.RadioButton打劫.Text = "打劫"
        Me.RadioButton打劫.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("宋体", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 24
        Me.ListBox1.Location = New System.Drawing.Point(251, 17)
        Me.ListBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(283, 484)
        Me.ListBox1.TabIndex = 63
        '
        'RadioButton中级
        '
        Me.RadioButton中级.AutoSize = True
        Me.RadioButton中级.Font = New System.Drawing.Font("宋体", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton中级.Location = New System.Drawing.Point(55, 217)
        Me.RadioButton中级.Name = "RadioButton中级"
        Me.RadioButton中级.Size = New System.Drawing.Size(124, 28)
        Me.RadioButton中级.TabIndex = 64
        Me.RadioButton中级.Text = "中级技巧"
        Me.RadioButton中级.UseVisualStyleBackColor = True
        '
        'RadioButton高级死活
        '
        Me.RadioButton高级死活.AutoSize = True
        Me.RadioButton高级死活.Font = New System.Drawing.Font("宋体", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton高级死活.Location = New System.Drawing.Point(55, 367)
        Me.RadioButton高级死活.Name = "RadioButton高级死活"
        Me.RadioButton高级死活.Size = New System.Drawing.Size(124, 28)
        Me.RadioButton高级死活.TabIndex = 65
        Me.RadioButton高级死活.Text = "高级死活"
        Me.RadioButton高级死活.UseVisualStyleBackColor = True
        '
        'RadioButton实战
        '
        Me.RadioButton实战.AutoSize = True
        Me.RadioButton实战.Font = New System.Drawing.Font("宋体", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton实战.Location = New System.Drawing.Point(55, 417)
        Me.RadioButton实战.Name = "RadioButton实战"
        Me.RadioButton实战.Size = New System.Drawing.Size(124, 28)
        Me.RadioButton实战.TabIndex = 66
        Me.RadioButton实战.Text = "实战死活"
        Me.RadioButton实战.UseVisualStyleBackColor = True
        '
        'RadioButton官子
        '
        Me.RadioButton官子.AutoSize = True
        Me.RadioButton官子.Font = New System.Drawing.Font("宋体", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton官子.Location = New System.Drawing.Point(55, 467)
        Me.RadioButton官子.Name = "RadioButton官子"
        Me.RadioButton官子.Size = New System.Drawing.Size(76, 28)
        Me.RadioButton官子.TabIndex = 67
        Me.RadioButton官子.Text = "官子"
        Me.RadioButton官子.UseVisualStyleBackColor = True
        '
        'FormGet棋手名
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Tan
        Me.ClientSize = New System.Drawing.Size(615, 523)
        Me.Controls.Add(Me.RadioButton官子)
        Me.Controls.Add(Me.RadioButton实战)
        Me.Controls.Add(Me.RadioButton高级死活)
        Me.Controls.Add(Me.RadioButton中级)
        Me.Controls.Add(Me.RadioButton打劫)
        Me.Controls.Add(Me.RadioButton手筋)
        Me.Controls.Add(Me.RadioButton初级死活)
        Me.Controls.Add(Me.RadioButton基础技巧)
        Me.Controls.Add(Me.RadioButton吃子)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.RadioButton收气)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "FormGet棋手名"
        Me.Text = "输入题型分类"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents RadioButton吃子 As RadioButton
    Friend WithEvents RadioButton基础技巧 As RadioButton
    Friend WithEvents RadioButton初级死活 As RadioButton
    Friend WithEvents RadioButton手筋 As RadioButton
    Friend WithEvents RadioButton收气 As RadioButton
    Friend WithEvents RadioButton打劫 As RadioButton
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents RadioButton中级 As RadioButton
    Friend WithEvents RadioButton高级死活 As RadioButton
    Friend WithEvents RadioButton实战 As RadioButton
    Friend WithEvents RadioButton官子 As RadioButton
End Class
