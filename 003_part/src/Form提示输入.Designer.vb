<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form提示输入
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
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Button确定 = New System.Windows.Forms.Button()
        Me.Button取消 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ListBox1.Items.AddRange(New Object() {"死活题：黑先净杀", "死活题：黑先劫杀", "死活题：黑先净活", "死活题：黑先劫活", "对杀题：黑先胜", "对杀题：黑先劫", "官子题：黑先最佳着手", "手筋题：黑先最佳着手", "启蒙题：黑先最佳着手"})
        Me.ListBox1.Location = New System.Drawing.Point(12, 12)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(300, 280)
        Me.ListBox1.TabIndex = 0
        '
        'Button确定
        '
        Me.Button确定.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button确定.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button确定.Location = New System.Drawing.Point(62, 305)
        Me.Button确定.Name = "Button确定"
        Me.Button确定.Size = New System.Drawing.Size(90, 32)
        Me.Button确定.TabIndex = 1
        Me.Button确定.Text = "确定"
        '
        'Button取消
        '
        Me.Button取消.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button取消.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button取消.Location = New System.Drawing.Point(172, 305)
        Me.Button取消.Name = "Button取消"
        Me.Button取消.Size = New System.Drawing.Size(90, 32)
        Me.Button取消.TabIndex = 2
        Me.Button取消.Text = "取消"
        '
        'Form提示输入
        '
        Me.AcceptButton = Me.Button确定
        Me.CancelButton = Me.Button取消
        Me.ClientSize = New System.Drawing.Size(324, 350)
        Me.Controls.Add(Me.Button取消)
        Me.Controls.Add(Me.Button确定)
        Me.Controls.Add(Me.ListBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form提示输入"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "提示"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Button确定 As System.Windows.Forms.Button
    Friend WithEvents Button取消 As System.Windows.Forms.Button
End Class
