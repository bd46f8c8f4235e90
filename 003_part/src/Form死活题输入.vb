' A Windows Forms editor for a library of go life-and-death problems. It loads the library over
' the network on start-up and shows one problem at a time on a picture-box board limited to points
' 1..13. The user can place or erase stones, shift the position, edit the hint, difficulty and
' answers, and step through, insert, delete or jump between problems. Shared state lives in MyQj:
' the library, the current problem, its storage number and an is修改过 flag. Navigation saves the
' current problem when the flag is set, loads the target through 题J and calls 由全局死活题初始. Closing
' goes through a click zone that saves, checks the library for errors and uploads it.
Partial Public Class Form死活题输入
    Private MySize As UInteger  '为了屏幕适应，实行棋子大小动态化，棋子大小
    Private My棋盘大小 As UInteger
    Private My起点 As Point
    Private My终点 As Point
    ''' <summary>
    ''' Board renderer built from MySize and the visible range; it also converts click pixels into
    ''' board points.
    ''' </summary>
    Private MyQP As OBRONO.F棋盘
    ''' <summary>
    ''' Copy of the 题g values last drawn, sized 0..19; the incremental 重画(lsg) compares against it
    ''' so it only repaints points that changed.
    ''' </summary>
    Private My备份G(,) As Integer
    ''' <summary>
    ''' Input tool: -99 and -100 come from the stone buttons, 0 (the initial value) makes left
    ''' clicks erase, and 10000 blocks placing.
    ''' </summary>
    Private My棋子状态 As Integer
    ''' <summary>
    ''' Corners of the exit zone in a virtual 1600x900 space, so the zone scales with the form.
    ''' </summary>
    Private My退出location As Point
    Private My退出终点 As Point
    ''' <summary>
    ''' Call after replacing MyQj.当前死活题; clearing is修改过 means the next navigation saves only if the
    ''' user edits again.
    ''' </summary>
    Public Sub 由全局死活题初始()
        ToolStripLabel难度.Text = "难度 " & MyQj.当前死活题.难度.ToString
        ToolStripLabel编号.Text = (MyQj.当前题存储号).ToString
        文本初始()
        重画()
        MyQj.is修改过 = False
    End Sub
    Private Sub 文本初始()
        Me.Label提示.Text = MyQj.当前死活题.提示
        If MyQjF.Is小字体 Then
            Me.Label提示.Font = New Font("宋体", 21)
        Else
            Me.Label提示.Font = New Font("宋体", 17.5)
        End If
        ' Centres the hint in the space left of the board, 5% of form height below ToolStrip2, so
        ' PictureBox1 and ToolStrip2 must already be placed; e.g. board left 768 and label width
        ' 300 give x = 234.
        Me.Label提示.Location = New Point((Me.PictureBox1.Left - Me.Label提示.Width) \ 2, CInt((ToolStrip2.Top + ToolStrip2.Height) + Me.Height * 0.05))
    End Sub
    Private Sub Form死活题输入_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)

    End Sub

    Private Sub Form死活题输入_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' S stores the current problem at position i: any stored copy at the current number is
        ' removed first, then the problem is inserted at i; Val on non-numeric input yields 0 and
        ' exits.
        If e.KeyChar = "s" Or e.KeyChar = "S" Then
            Dim aSH死活 As New 围棋题目.SH.字节死活_103
            aSH死活 = MyQj.当前死活题.MeTo字节
            Dim Words As String = InputBox("请输入插入号：")
            Dim i As Integer
            i = Val(Words)
            If i < 1 Then Exit Sub
            If i > MyQj.当前死活库.Z总数 Then Exit Sub
            ' A number beyond Z总数 marks a new, never-stored problem, so nothing is deleted.
            If MyQj.当前题存储号 <= MyQj.当前死活库.Z总数 Then MyQj.当前死活库.删除一题(MyQj.当前题存储号)
            MyQj.当前死活库.插入一题(aSH死活, i)
            MyQj.is修改过 = False
            Yu.GetMsg("已成功存盘插入+", 0)
            ' Reloads whatever now sits at the unchanged 当前题存储号 after the delete and insert.
            MyQj.当前死活题 = New 围棋题目.SH.死活题(MyQj.当前死活库.题J(MyQj.当前题存储号))
            由全局死活题初始()
            ' Setting the library flag makes the exit handler upload the library.
            MyQj.当前死活库.is修改过 = True
        End If
        If e.KeyChar = "D" Or e.KeyChar = "d" Then
            If Not Yu.GetMsg("将导入数据，误操作请返回", 1) Then Exit Sub
        End If
    End Sub

    Private Sub Form死活题输入_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim S As String = MyQjF.文件目录 & "MySH.sh"
        ' Fits a 16:9 window inside the screen: 1280x1024 (ratio 1.25) gives 1280x720, while
        ' 2560x1080 gives 1920x1080.
        If (Yu.全局变量Screen.X / Yu.全局变量Screen.Y) < 16 / 9 Then
            Me.Size = New Point(Yu.全局变量Screen.X, CInt(Yu.全局变量Screen.X * 9 / 16))
        Else
            Me.Size = New Point(CInt(Yu.全局变量Screen.Y * 16 / 9), Yu.全局变量Screen.Y)
        End If
        Me.Location = New Point((Yu.全局变量Screen.X - Me.Width) / 2, (Yu.全局变量Screen.Y - Me.Height) / 2)
        界面准备()
        开始(S)
    End Sub

    Private Function 自动确定棋子像素() As Integer
        '计算屏幕合适棋子
        Dim 长边点数 As Integer
        ' Uses the longer side of the visible range; for 1..13 that is 13 points, and a 1080-pixel
        ' screen gives 1080*0.85/13 = 70.6, rounded to 71.
        If My终点.Y - My起点.Y > My终点.X - My起点.X Then
            长边点数 = My终点.Y - My起点.Y + 1
        Else
            长边点数 = My终点.X - My起点.X + 1
        End If
        Return Yu.全局变量Screen.Y * 0.85 / 长边点数
    End Function
    ''' <summary>
    ''' Shows 1..13 (BD13 stores 13x13). The board sits right of centre, the tools in the column left
    ''' of it; 文本初始 puts the hint below the tool strip, and the move buttons go under the hint.
    ''' The exit zone is the top-right corner.
    ''' </summary>
    Private Sub 界面准备()
        My起点 = New Point(1, 1)
        My终点 = New Point(13, 13)
        ' The stone size must be known before the renderer is built, because F棋盘 takes it in its
        ' constructor.
        MySize = 自动确定棋子像素()
        MyQP = New OBRONO.F棋盘(MySize, 19, My起点, My终点)
        ' ReDim resets the backup to all zeros; the first full 重画 fills it in.
        ReDim My备份G(19, 19)
        ' About 13.2 stone widths of board height, used to centre the board vertically; a size of
        ' 71 gives 937.
        Dim K As Integer = MySize * 13.2
        PictureBox1.Location = New Point(Me.Width * 0.4, (Me.Height - K) \ 2)
        ToolStrip2.Location = New Point((PictureBox1.Left - ToolStrip2.Width) \ 2, Me.Height * 0.08)
        GroupBox棋子移动.Location = New Point((PictureBox1.Left - GroupBox棋子移动.Width) \ 2, ToolStrip2.Bottom + Me.Height * 0.15)
        My退出location = New Point(1500, 0)
        My退出终点 = New Point(1600, 100)
    End Sub
    '##############低层处理


    Private Sub 开始(ByVal S As String)
        ' Starts from a fresh library filled from the network.
        MyQj.当前死活库 = New 围棋题目.SH.死活库
        MyQj.当前死活库.网络初始化()
        If MyQj.当前死活库.Z总数 > 0 Then
            ' Resumes at the stored problem number when one is recorded, otherwise at 1.
            If MyQjS.题H > 0 Then
                MyQj.当前题存储号 = MyQjS.题H
            Else
                MyQj.当前题存储号 = 1
            End If
            MyQj.当前死活题 = New 围棋题目.SH.死活题(MyQj.当前死活库.题J(MyQj.当前题存储号))
            由全局死活题初始()
        Else
            ' With an empty library, a blank problem is opened as number 1.
            MyQj.当前题存储号 = 1
            MyQj.当前死活题 = New 围棋题目.SH.死活题
            由全局死活题初始()
            MessageBox.Show("数据OK，请输入新题！", "围棋题输入程序")
        End If
    End Sub

    ''' <summary>
    ''' Inclusive bounds check against the visible range.
    ''' </summary>
    Private Function Is界内(ByVal xi As Integer, ByVal yi As Integer) As Boolean
        If xi < My起点.X Then Return False
        If xi > My终点.X Then Return False
        If yi < My起点.Y Then Return False
        If yi > My终点.Y Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Incremental redraw of lsg (passed 题g, indexed late-bound). A changed point that held a stone
    ''' is first painted empty, then the new value is drawn. From 0 to -100 it skips the erase; from
    ''' -99 to 0 it paints empty. The backup is updated for every point, including points outside
    ''' the visible range.
    ''' </summary>
    Private Sub 重画(ByVal lsg As Object)
        Dim Ggg As Graphics = Graphics.FromImage(Me.PictureBox1.Image)
        For I = 1 To 19
            For JJ = 1 To 19
                If Is界内(I, JJ) And My备份G(I, JJ) <> lsg(I, JJ) Then
                    If My备份G(I, JJ) <> 0 Then
                        MyQP.画一子(New Point(I, JJ), Ggg, 0)
                    End If
                    MyQP.画一子(New Point(I, JJ), Ggg, lsg(I, JJ))
                End If
                My备份G(I, JJ) = lsg(I, JJ)
            Next
        Next
        Ggg.Dispose()
        Me.PictureBox1.Refresh()
    End Sub
    ''' <summary>
    ''' Full redraw: a fresh board is rendered, then every visible point is drawn, including empty
    ''' ones, and the backup is resynced. Used after shifts and other bulk changes.
    ''' </summary>
    Private Sub 重画()
        MyQP.HQPNew_(Me.PictureBox1)
        Dim Ggg As Graphics = Graphics.FromImage(Me.PictureBox1.Image)
        For I = 1 To 19
            For JJ = 1 To 19
                If Is界内(I, JJ) Then
                    MyQP.画一子(New Point(I, JJ), Ggg, MyQj.当前死活题.题g(I, JJ))
                End If
                My备份G(I, JJ) = MyQj.当前死活题.题g(I, JJ)
            Next
        Next
        Ggg.Dispose()
        Me.PictureBox1.Refresh()
    End Sub


    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        If MyQj.is修改过 Then MyQj.当前死活库.保存一题(MyQj.当前题存储号, MyQj.当前死活题.MeTo字节)
        ' Numbering the new problem past the end keeps it out of the library until it is saved.
        MyQj.当前题存储号 = MyQj.当前死活库.Z总数 + 1
        MyQj.当前死活题 = New 围棋题目.SH.死活题()
        由全局死活题初始()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        Dim Mypoint As New Point
        ' Converts the click from picture pixels to full pixels, then to a board point.
        Mypoint = MyQP.像素PointTo棋盘Point(MyQP.切割像素Point全像素Point(New Point(e.X, e.Y)))
        ' The right button always erases, and so does the left button in mode 0; clicking an empty
        ' point changes nothing and leaves the flag alone.
        If e.Button = Windows.Forms.MouseButtons.Right Or My棋子状态 = 0 Then
            If MyQj.当前死活题.题g(Mypoint.X, Mypoint.Y) = 0 Then Exit Sub
            MyQj.当前死活题.删除一子(Mypoint.X, Mypoint.Y)
            重画(MyQj.当前死活题.题g)
            MyQj.is修改过 = True
            Exit Sub
        End If
        ' Occupied points refuse a new stone, so changing a stone's colour needs an erase first.
        If My棋子状态 = 10000 Or MyQj.当前死活题.题g(Mypoint.X, Mypoint.Y) <> 0 Then Exit Sub
        ' Only the stone modes -99 and -100 place anything, and the mode value itself is what gets
        ' stored.
        If My棋子状态 < -98 Then
            ' Rejects X and Y both in 11..13, the 3x3 corner named in the message.
            If Mypoint.X > 10 And Mypoint.Y > 10 Then
                Yu.GetMsg("3*3共9格是禁止输入区！", 0)
            Else
                MyQj.当前死活题.题g(Mypoint.X, Mypoint.Y) = My棋子状态
                MyQj.is修改过 = True
                重画(MyQj.当前死活题.题g)
            End If
        Else

        End If
    End Sub

    Private Sub ToolStripButton黑子_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton黑子.Click
        My棋子状态 = -99
        按钮颜色处理()
    End Sub
    ''' <summary>
    ''' Resets both stone buttons to neutral, highlights the one matching the current mode, and
    ''' always refreshes the cursor.
    ''' </summary>
    Private Sub 按钮颜色处理()
        Me.ToolStripButton黑子.BackColor = Color.Gainsboro
        Me.ToolStripButton白子.BackColor = Color.Gainsboro
        ToolStripButton白子.ForeColor = Color.Black
        ToolStripButton黑子.ForeColor = Color.Black
        Dim laN As Color = Color.Snow
        Dim laY As Color = Color.SlateBlue
        Select Case My棋子状态
            Case -99
                Me.ToolStripButton黑子.BackColor = (laN)
                ToolStripButton黑子.ForeColor = laY
                改变鼠标()
            Case -100
                Me.ToolStripButton白子.BackColor = laN
                ToolStripButton白子.ForeColor = laY
                改变鼠标()
            Case Else
                改变鼠标()
        End Select
    End Sub
    ''' <summary>
    ''' Mode 0 shows the No cursor. Otherwise a stone with the mode's value is drawn at point (1,1)
    ''' on a 32x32 bitmap by a separate renderer. The stone is 24 pixels when MySize exceeds 32,
    ''' else 22, and the cursor is built from the bitmap's icon handle.
    ''' </summary>
    Private Sub 改变鼠标()
        Dim 光标图 As New Bitmap(32, 32)
        Dim GG As Graphics = Graphics.FromImage(光标图)
        Dim ii As IntPtr
        Dim ss As Integer
        ss = My棋子状态
        Select Case ss
            Case 0
                Me.PictureBox1.Cursor = Cursors.No
            Case Else
                Dim 光标子大小 As Integer
                If MySize > (32) Then
                    光标子大小 = 24
                Else
                    光标子大小 = 22
                End If
                Dim MyQPxx As New OBRONO.F棋盘(光标子大小, 19)
                MyQPxx.画一子(New Point(1, 1), GG, ss)
                ii = 光标图.GetHicon
                Dim selectedCursor As New System.Windows.Forms.Cursor(ii)
                Me.PictureBox1.Cursor = selectedCursor
        End Select
        GG.Dispose() : 光标图.Dispose()
    End Sub
    Private Sub ToolStripButton白子_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton白子.Click
        My棋子状态 = -100
        按钮颜色处理()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MyQj.当前死活题.左移()
        MyQj.is修改过 = True
        重画()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MyQj.当前死活题.右移()
        MyQj.is修改过 = True
        重画()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MyQj.当前死活题.上移()
        MyQj.is修改过 = True
        重画()
    End Sub

    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        Dim myform As New Form死活解答输入
        ' Only a True result from the answer form marks the problem modified and recalculates its
        ' answer count.
        If myform.输入解答 = True Then
            MyQj.is修改过 = True
            MyQj.当前死活题.重算解答Zs()
        End If
    End Sub
    Private Sub 加难度()
        ' Difficulty stops rising at 16.
        If MyQj.当前死活题.难度 = 16 Then Exit Sub
        MyQj.当前死活题.难度 += 1
        ToolStripLabel难度.Text = "难度 " & MyQj.当前死活题.难度.ToString
        MyQj.is修改过 = True

    End Sub
    Private Sub 减难度()
        ' Difficulty stops falling only once it is below 1, so it can reach 0; the range is 0..16.
        If MyQj.当前死活题.难度 < 1 Then Exit Sub
        MyQj.当前死活题.难度 -= 1
        ToolStripLabel难度.Text = "难度 " & MyQj.当前死活题.难度.ToString
        MyQj.is修改过 = True
    End Sub
    Private Sub ToolStripButton14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton14.Click
        Dim i As Integer = MyQj.当前题存储号
        ' Refuses 0 and any number beyond Z总数, such as a new unsaved problem.
        If i = 0 Or i > MyQj.当前死活库.Z总数 Then
            Yu.GetMsg("删除本题失败", 0)
            Exit Sub
        End If
        MyQj.当前死活库.删除一题(i)
        ' After deleting, steps back one problem unless already at the first.
        If MyQj.当前题存储号 > 1 Then MyQj.当前题存储号 -= 1
        MyQj.当前死活题 = New 围棋题目.SH.死活题(MyQj.当前死活库.题J(MyQj.当前题存储号))
        由全局死活题初始()
    End Sub
    Private Sub ToolStripLabel编号_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripLabel编号.Click
        ' Saves before prompting, so the save happens even if the jump is cancelled; empty or
        ' non-numeric input gives 0 and cancels.
        If MyQj.is修改过 Then MyQj.当前死活库.保存一题(MyQj.当前题存储号, MyQj.当前死活题.MeTo字节)
        Dim Words As String = InputBox("请选择跳转到？题（1-" & MyQj.当前死活库.Z总数.ToString & ")")
        Dim i As Integer
        i = Val(Words)
        If i = 0 Then Exit Sub
        MyQj.当前题存储号 = i
        MyQj.当前死活题 = New 围棋题目.SH.死活题(MyQj.当前死活库.题J(MyQj.当前题存储号))
        由全局死活题初始()
    End Sub
    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        If MyQj.is修改过 Then MyQj.当前死活库.保存一题(MyQj.当前题存储号, MyQj.当前死活题.MeTo字节)
        If MyQj.当前题存储号 = 1 Then
            Yu.GetMsg("已经是第一题", 0)
        Else
            MyQj.当前题存储号 -= 1
            MyQj.当前死活题 = New 围棋题目.SH.死活题(MyQj.当前死活库.题J(MyQj.当前题存储号))
            由全局死活题初始()
        End If
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        If MyQj.is修改过 Then MyQj.当前死活库.保存一题(MyQj.当前题存储号, MyQj.当前死活题.MeTo字节)
        ' Also stops on a new problem whose number lies past Z总数.
        If MyQj.当前题存储号 >= MyQj.当前死活库.Z总数 Then
            Yu.GetMsg("最后一题！", 0)
        Else
            MyQj.当前题存储号 += 1
            MyQj.当前死活题 = New 围棋题目.SH.死活题(MyQj.当前死活库.题J(MyQj.当前题存储号))
            由全局死活题初始()
        End If
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Dim myform As New Form演示
        myform.演示()
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ToolStripLabel难度_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripLabel难度.Click

    End Sub

    Private Sub ToolStripLabel难度_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripLabel难度.MouseDown
        ' The left half of the label lowers the difficulty and the right half raises it.
        If e.X < ToolStripLabel难度.Width / 2 Then
            减难度()
        Else
            加难度()
        End If
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TextBox难度_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub Form死活题输入_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Dim laLocation As New Point
        ' Maps the click into the 1600x900 space; on a 1920x1080 form, (1850,40) becomes
        ' (1541,33), inside the zone. The bounds are strict, so an edge such as Y = 0 does not
        ' count.
        laLocation.X = e.X * 1600 \ Me.Width
        laLocation.Y = e.Y * 900 \ Me.Height
        If laLocation.X > My退出location.X And laLocation.X < My退出终点.X Then
            If laLocation.Y > My退出location.Y And laLocation.Y < My退出终点.Y Then
                If MyQj.is修改过 Then
                    MyQj.当前死活库.保存一题(MyQj.当前题存储号, MyQj.当前死活题.MeTo字节)
                End If
                ' Scans from problem 1 and returns the number of the first faulty problem, or a
                ' value of 0 or less when none is found.
                Dim i As Integer = MyQj.当前死活库.找第一错题(1)
                If i > 0 Then
                    Yu.GetMsg("检测到第" & i.ToString & "题有错误,请修订！", 0)
                    ' Opens the faulty problem, reports its error type and keeps the form open.
                    MyQj.当前题存储号 = i
                    MyQj.当前死活题 = New 围棋题目.SH.死活题(MyQj.当前死活库.题J(MyQj.当前题存储号))
                    Yu.GetMsg("错误类型：" & MyQj.当前死活题.自我检查(), 0)
                    由全局死活题初始()
                    Exit Sub
                End If
                If MyQj.当前死活库.is修改过 Then
                    MyQj.当前死活库.网络上传()
                End If
                Me.Close()
            End If
        End If
    End Sub
    Private Sub Form死活题输入_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseHover

    End Sub

    Private Sub Form死活题输入_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel

    End Sub

    Private Sub Form死活题输入_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move

    End Sub

    Private Sub Label提示_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label提示.Click
        ' The hint can change length, so 文本初始 re-centres the label.
        MyQj.当前死活题.提示 = 围棋题目.Form提示输入.Get提示()
        文本初始()
        MyQj.is修改过 = True
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' Any number of points may change, so a full redraw follows.
        MyQj.当前死活题.换HB()
        MyQj.is修改过 = True
        重画()
    End Sub

    ''' <summary>
    ''' Shifts the whole position, so a full redraw follows; the other three direction buttons work
    ''' the same way.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        MyQj.当前死活题.左移()
        MyQj.is修改过 = True
        重画()
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        MyQj.当前死活题.右移()
        MyQj.is修改过 = True
        重画()
    End Sub

    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        MyQj.当前死活题.上移()
        MyQj.is修改过 = True
        重画()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        MyQj.当前死活题.下移()
        MyQj.is修改过 = True
        重画()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' 13 is the board extent passed to the corner check and the adjustment; a position already
        ' in place only gets a message.
        If MyQj.当前死活题.题g角度是否正确(13) = True Then
            Yu.GetMsg("已经是在左上角！", 0)
        Else
            MyQj.当前死活题.调整题g角度(13)
            MyQj.is修改过 = True
            重画()
            Yu.GetMsg("完成调整至左上角！", 0)
        End If

    End Sub
End Class
