Imports 围棋题目.OBRONO

''' <summary>
''' Edits the solutions of AMain.MyQj.当前死活题 on its board: moves are played in turn (odd black,
''' even white), taken back, kept as the next solution or a solution is cleared. Only what the
''' record stores is taken: solutions 1..5 inside 13x13 and 66 move bytes (MeTo字节).
''' </summary>
Public Class Form死活解答输入
    Private MySize As Integer
    Private MyQP As F棋盘
    ''' <summary>
    ''' The moves being played; index 0 unused.
    ''' </summary>
    Private MyJd As New 纯棋串
    Private My显示G(19, 19) As Integer
    Private My改过 As Boolean

    ''' <summary>
    ''' Shows the dialog modally; True when the solutions were changed.
    ''' </summary>
    Public Function 输入解答() As Boolean
        MySize = Yu.全局变量Screen.Y * 0.75 / 13.2
        MyQP = New F棋盘(MySize, 19, New Point(1, 1), New Point(13, 13))
        ' A record read back counts one solution even when it has none.
        题.重算解答Zs()
        重画()
        列出()
        Dim X As Integer = PictureBox1.Right + 20
        For Each C As Control In {ListBox解答, Button退一手, Button存解答, Button删解答, Button完成, Label检查}
            C.Left = X
        Next
        Me.ClientSize = New Size(X + ListBox解答.Width + 16, PictureBox1.Bottom + 12)
        Me.ShowDialog()
        Return My改过
    End Function

    Private Function 题() As SH.死活题
        Return AMain.MyQj.当前死活题
    End Function

    ''' <summary>
    ''' Draws the problem with MyJd played on it, captures taken, and shows the problem's own check.
    ''' </summary>
    Private Sub 重画()
        题.Back控件用_传入(MyJd, My显示G)
        MyQP.HQPNew_(PictureBox1)
        Dim G As Graphics = Graphics.FromImage(PictureBox1.Image)
        For I = 1 To 13
            For J = 1 To 13
                If My显示G(I, J) <> 0 Then MyQP.画一子(New Point(I, J), G, My显示G(I, J))
            Next
        Next
        PictureBox1.Refresh()
        Label检查.Text = 题.自我检查()
    End Sub

    Private Sub 列出()
        ListBox解答.Items.Clear()
        For I = 1 To 题.解答zs
            ListBox解答.Items.Add("解答" & I & "：" & 题.解答(I).Zs & "手")
        Next
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox1.MouseDown
        Dim P As Point = MyQP.像素PointTo棋盘Point(MyQP.切割像素Point全像素Point(New Point(e.X, e.Y)))
        If P.X < 1 Or P.X > 13 Or P.Y < 1 Or P.Y > 13 Then Exit Sub
        If My显示G(P.X, P.Y) <> 0 Then Exit Sub
        MyJd.添加(P.X, P.Y)
        重画()
    End Sub

    Private Sub Button退一手_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button退一手.Click
        If MyJd.Zs = 0 Then Exit Sub
        MyJd = MyJd.返回减手数棋串(MyJd.Zs - 1)
        重画()
    End Sub

    ''' <summary>
    ''' Each solution takes a byte a move, and one more to separate it from the one before.
    ''' </summary>
    Private Sub Button存解答_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button存解答.Click
        If MyJd.Zs = 0 Then Exit Sub
        Dim K As Integer = 题.解答zs + 1
        If K > 5 Then
            Yu.GetMsg("最多5个解答", 0)
            Exit Sub
        End If
        Dim N As Integer = MyJd.Zs + K - 1
        For I = 1 To K - 1
            N += 题.解答(I).Zs
        Next
        If N > 66 Then
            Yu.GetMsg("解答太长，存不下", 0)
            Exit Sub
        End If
        题.解答(K) = MyJd.Copy
        If Not 题.Is某解答OK(K) Then
            题.解答(K) = New 纯棋串
            Yu.GetMsg("解答有错误", 0)
            Exit Sub
        End If
        题.重算解答Zs()
        My改过 = True
        MyJd = New 纯棋串
        重画()
        列出()
    End Sub

    ''' <summary>
    ''' Choosing a solution shows it as the moves being played.
    ''' </summary>
    Private Sub ListBox解答_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ListBox解答.SelectedIndexChanged
        If ListBox解答.SelectedIndex < 0 Then Exit Sub
        MyJd = 题.解答(ListBox解答.SelectedIndex + 1).Copy
        重画()
    End Sub

    ''' <summary>
    ''' The solutions after the chosen one move up, so they stay contiguous from 解答(1).
    ''' </summary>
    Private Sub Button删解答_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button删解答.Click
        Dim H As Integer = ListBox解答.SelectedIndex + 1
        If H < 1 Then Exit Sub
        For I = H To 19
            题.解答(I) = 题.解答(I + 1)
        Next
        题.解答(20) = New 纯棋串
        题.重算解答Zs()
        My改过 = True
        MyJd = New 纯棋串
        重画()
        列出()
    End Sub
End Class
