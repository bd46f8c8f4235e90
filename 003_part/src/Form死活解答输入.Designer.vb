<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form死活解答输入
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ListBox解答 = New System.Windows.Forms.ListBox()
        Me.Button退一手 = New System.Windows.Forms.Button()
        Me.Button存解答 = New System.Windows.Forms.Button()
        Me.Button删解答 = New System.Windows.Forms.Button()
        Me.Button完成 = New System.Windows.Forms.Button()
        Me.Label检查 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Info
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(600, 600)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'ListBox解答
        '
        Me.ListBox解答.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ListBox解答.Location = New System.Drawing.Point(630, 12)
        Me.ListBox解答.Name = "ListBox解答"
        Me.ListBox解答.Size = New System.Drawing.Size(200, 150)
        Me.ListBox解答.TabIndex = 1
        '
        'Button退一手
        '
        Me.Button退一手.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button退一手.Location = New System.Drawing.Point(630, 180)
        Me.Button退一手.Name = "Button退一手"
        Me.Button退一手.Size = New System.Drawing.Size(200, 36)
        Me.Button退一手.TabIndex = 2
        Me.Button退一手.Text = "退一手"
        '
        'Button存解答
        '
        Me.Button存解答.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button存解答.Location = New System.Drawing.Point(630, 226)
        Me.Button存解答.Name = "Button存解答"
        Me.Button存解答.Size = New System.Drawing.Size(200, 36)
        Me.Button存解答.TabIndex = 3
        Me.Button存解答.Text = "存为解答"
        '
        'Button删解答
        '
        Me.Button删解答.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button删解答.Location = New System.Drawing.Point(630, 272)
        Me.Button删解答.Name = "Button删解答"
        Me.Button删解答.Size = New System.Drawing.Size(200, 36)
        Me.Button删解答.TabIndex = 4
        Me.Button删解答.Text = "删除解答"
        '
        'Button完成
        '
        Me.Button完成.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button完成.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button完成.Location = New System.Drawing.Point(630, 318)
        Me.Button完成.Name = "Button完成"
        Me.Button完成.Size = New System.Drawing.Size(200, 36)
        Me.Button完成.TabIndex = 5
        Me.Button完成.Text = "完成"
        '
        'Label检查
        '
        Me.Label检查.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label检查.Location = New System.Drawing.Point(630, 370)
        Me.Label检查.Name = "Label检查"
        Me.Label检查.Size = New System.Drawing.Size(200, 60)
        Me.Label检查.TabIndex = 6
        '
        'Form死活解答输入
        '
        Me.AcceptButton = Me.Button完成
        Me.ClientSize = New System.Drawing.Size(846, 624)
        Me.Controls.Add(Me.Label检查)
        Me.Controls.Add(Me.Button完成)
        Me.Controls.Add(Me.Button删解答)
        Me.Controls.Add(Me.Button存解答)
        Me.Controls.Add(Me.Button退一手)
        Me.Controls.Add(Me.ListBox解答)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form死活解答输入"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "解答"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ListBox解答 As System.Windows.Forms.ListBox
    Friend WithEvents Button退一手 As System.Windows.Forms.Button
    Friend WithEvents Button存解答 As System.Windows.Forms.Button
    Friend WithEvents Button删解答 As System.Windows.Forms.Button
    Friend WithEvents Button完成 As System.Windows.Forms.Button
    Friend WithEvents Label检查 As System.Windows.Forms.Label
End Class
