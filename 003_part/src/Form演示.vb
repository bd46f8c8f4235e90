' Shows a Go life-and-death problem in a modal 16:9 window and lets the player solve it by
' clicking the board. 界面准备 sizes the window and builds the board drawer, and 重画 repaints only the
' points that differ from the kept grid My备份G. The board click handler adds the player's move,
' matches the moves against the problem's solutions and plays the solution's reply. MyMode gates
' clicks: 1 accepts moves, 4 blocks them while Timer1 or Timer2 overlays victory or failure
' frames, and 2 or 3 make the next click restore the board and restart.
Imports 围棋题目.Yu.YuClass
Imports 围棋题目.OBRONO

Public Class Form演示

    Private MySize As UInteger
    Private My棋盘大小 As UInteger
    Private My起点 As Point
    Private My终点 As Point
    Private MyQP As F棋盘

    Private My备份G(,) As Integer
    Private Is演示 As Boolean
    Private MyZz As Integer

    Private MyPic备份 As Bitmap

    '播放动画的模式
    Private MyMode As Integer

    Private MyJd As 纯棋串

    Private My退出location As Point
    Private My退出终点 As Point

    ''' <summary>
    ''' The long side counts points inclusively, so a 1..9 area gives 9. On a 1080-pixel-high screen
    ''' that is 1080*0.85/9 = 102 pixels per point, and the Double is rounded on return to Integer.
    ''' </summary>
    Private Function 自动确定棋子像素() As Integer
        Dim 长边点数 As Integer

        If My终点.Y - My起点.Y > My终点.X - My起点.X Then
            长边点数 = My终点.Y - My起点.Y + 1
        Else
            长边点数 = My终点.X - My起点.X + 1
        End If

        Return 全局变量Screen.Y * 0.85 / 长边点数
    End Function
    ''' <summary>
    ''' Fills the screen like the editor and shows the problem's own area, from 1 to its 自动判别大小.
    ''' The exit zone is the top-right corner.
    ''' </summary>
    Private Sub 界面准备()
        ' Keeps a 16:9 window inside the screen. For example, a 1920x1200 screen (ratio 1.6) gives
        ' a 1920x1080 window, which is then centred at (0, 60).
        If (全局变量Screen.X / 全局变量Screen.Y) < 16 / 9 Then
            Me.Size = New Point(全局变量Screen.X, CInt(全局变量Screen.X * 9 / 16))
        Else
            Me.Size = New Point(CInt(全局变量Screen.Y * 16 / 9), 全局变量Screen.Y)
        End If
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = New Point((全局变量Screen.X - Me.Width) / 2, (全局变量Screen.Y - Me.Height) / 2)
        My起点 = New Point(1, 1)
        Dim N As Integer = AMain.MyQj.当前死活题.自动判别大小()
        My终点 = New Point(N, N)
        MySize = 自动确定棋子像素()
        MyQP = New F棋盘(MySize, 19, My起点, My终点)
        MyQP.HQPNew_(PictureBox1)
        ' My备份G starts all zero, so the first 重画 draws every nonzero point in the area.
        ReDim My备份G(19, 19)
        PictureBox1.Location = New Point(Me.Width * 0.35, (Me.Height - PictureBox1.Height) \ 2)
        MyJd = New 纯棋串
        MyMode = 1
        Label提示.Text = AMain.MyQj.当前死活题.提示
        Label提示.Location = New Point(Me.Width * 0.03, Me.Height * 0.1)
        Label1.Location = New Point(Me.Width * 0.03, Me.Height * 0.2)
        ' These corners are in the 1600x900 grid that Form演示_MouseDown scales clicks to, not in
        ' pixels.
        My退出location = New Point(1500, 0)
        My退出终点 = New Point(1600, 100)
    End Sub
    Private Sub 重来()
        ' Resets the move count so the next click starts a fresh sequence in MyJd.
        MyJd.Zs = 0
        重画(AMain.MyQj.当前死活题.题g)
    End Sub
    Public Sub 演示()
        界面准备()
        重来()
        Is演示 = True
        Me.ShowDialog()
    End Sub
    Public Sub 看题(ByVal T As 围棋题目.SH.死活题)
        界面准备()

        Dim a(0 To 19, 0 To 19) As Integer
        ' Argument 1 is passed to 返回题加解答, which fills a before it is drawn. ShowDialog then blocks
        ' until the window closes.
        T.返回题加解答(1, a)
        重画(a)
        Is演示 = False
        Me.ShowDialog()
    End Sub


    Public Sub 播放胜利()
        MyZz = -1
        ' Both timers draw their frames onto this snapshot, and a later click in mode 2 or 3
        ' restores it.
        MyPic备份 = PictureBox1.Image.Clone

        MyMode = 4

        Timer1.Start()
    End Sub

    Public Sub 播放失败()
        MyZz = -1
        MyPic备份 = PictureBox1.Image.Clone

        MyMode = 4

        Timer2.Start()
    End Sub

    Private Sub Form演示_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Draws only the in-area points whose value differs from My备份G, erasing a previous stone with
    ''' value 0 before drawing the new value. It then copies every value, inside the area or not,
    ''' into My备份G so the next call diffs against what is now shown.
    ''' </summary>
    Private Sub 重画(ByVal Lsg(,) As Integer)
        Dim i As Integer
        Dim j As Integer

        Dim g As Graphics = Graphics.FromImage(PictureBox1.Image)
        For i = 1 To 19
            For j = 1 To 19
                If (Is界内(i, j)) And (My备份G(i, j) <> Lsg(i, j)) Then
                    If My备份G(i, j) <> 0 Then
                        MyQP.画一子(New Point(i, j), g, 0)
                    End If

                    MyQP.画一子(New Point(i, j), g, Lsg(i, j))

                End If
                My备份G(i, j) = Lsg(i, j)


            Next

        Next
        g.Dispose()
        PictureBox1.Refresh()

    End Sub

    Private Function Is界内(ByVal xi As Integer, ByVal yi As Integer) As Boolean

        If xi < My起点.X Then Return False
        If xi > My终点.X Then Return False
        If yi < My起点.Y Then Return False
        If yi > My终点.Y Then Return False
        Return True
    End Function

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub
    Private Sub 列表_死活()
        Dim Ltz(0 To 19, 0 To 19) As Integer
        AMain.MyQj.当前死活题.Back控件用_传入(MyJd, Ltz)
        重画(Ltz)
    End Sub

    Private Sub 失败()
        重画(My备份G)
        MyJd.Zs = 0
        ' The unqualified 播放失败 on the next line resolves to this form's own method, which
        ' snapshots the picture and starts Timer2.
        Yu.YuClass.播放失败()
        播放失败()
    End Sub
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        Dim i As Integer

        ' Clicks are ignored while a frame animation runs. In mode 2 or 3, the first click puts
        ' back the pre-animation snapshot and restarts the problem.
        If MyMode = 4 Then '在播放动画
            Exit Sub
        End If

        If MyMode <> 1 Then '整体式
            PictureBox1.Image = MyPic备份
            重来()
            MyMode = 1
            Exit Sub

        End If

        Dim P0 = MyQP.像素PointTo棋盘Point(MyQP.切割像素Point全像素Point(New Point(e.X, e.Y)))


        ' Occupied points are refused before anything is added to MyJd.
        If My备份G(P0.X, P0.Y) <> 0 Then
            Exit Sub
        End If
        MyJd.添加(P0.X, P0.Y)
        列表_死活()
        ' 0 means no solution matches the moves so far; otherwise i indexes the matching solution.
        i = AMain.MyQj.当前死活题.匹配解答(MyJd)
        If i = 0 Then
            '失败
            失败()
            Exit Sub
        End If
        ' When the player's move reaches the matched solution's step count, the problem is solved.
        If AMain.MyQj.当前死活题.解答(i).Zs = MyJd.Zs Then

            重画(My备份G)
            MyJd.Zs = 0
            Yu.YuClass.播放胜利()
            播放胜利()

            Exit Sub
        End If
        Dim MyDD As Integer

        ' MyDD is the step right after the current count, and the reply at that step is taken from
        ' solution i.
        MyDD = MyJd.Zs + 1

        Dim MyX As Integer
        Dim MyY As Integer


        MyX = AMain.MyQj.当前死活题.解答(i).X(MyDD)
        MyY = AMain.MyQj.当前死活题.解答(i).Y(MyDD)

        MyJd.添加(MyX, MyY)

        Dim Ltz(0 To 19, 0 To 19) As Integer
        AMain.MyQj.当前死活题.Back控件用解答(i, MyDD, Ltz)
        重画(Ltz)

        ' If the reply was the solution's last step, the attempt counts as failed.
        If AMain.MyQj.当前死活题.解答(i).Zs = MyDD Then
            失败()
        End If



    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim PIC As Bitmap
        Dim g As Graphics
        ' MyZz starts at -1, so frames 0 through 9 show one per tick. The tick that makes it 10
        ' stops the timer with MyMode 2.
        MyZz = MyZz + 1
        If MyZz > 9 Then '播放完了
            Timer1.Stop()
            MyMode = 2

        Else
            Dim 旧图 As Image = PictureBox1.Image
            ' Each frame is drawn on a fresh clone of the snapshot so frames don't pile up. The
            ' replaced image is disposed after the new one is set.
            PictureBox1.Image = MyPic备份.Clone
            g = Graphics.FromImage(PictureBox1.Image)
            PIC = New Bitmap(AMain.MyQjF.胜利动画目录文件名 & MyZz.ToString & ".png")
            ' The frame is centred: a 200-pixel-wide image on a 600-pixel-wide box starts at x
            ' 200.
            g.DrawImage(PIC, New Rectangle(CInt((PictureBox1.Width - PIC.Width) * 0.5), CInt((PictureBox1.Height - PIC.Height) * 0.5), PIC.Width, PIC.Height), New Rectangle(0, 0, PIC.Width, PIC.Height), GraphicsUnit.Pixel)
            g.Dispose() : PIC.Dispose() : 旧图.Dispose()
            PictureBox1.Refresh()

        End If
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Dim PIC As Bitmap
        Dim g As Graphics
        MyZz = MyZz + 1
        ' Same scheme as Timer1, but with frames 0 through 5 and a final MyMode of 3.
        If MyZz > 5 Then '播放完了
            Timer2.Stop()
            MyMode = 3

        Else
            Dim 旧图 As Image = PictureBox1.Image
            PictureBox1.Image = MyPic备份.Clone
            g = Graphics.FromImage(PictureBox1.Image)
            PIC = New Bitmap(AMain.MyQjF.失败动画目录文件名 & MyZz.ToString & ".png")

            g.DrawImage(PIC, New Rectangle(CInt((PictureBox1.Width - PIC.Width) * 0.5), CInt((PictureBox1.Height - PIC.Height) * 0.5), PIC.Width, PIC.Height), New Rectangle(0, 0, PIC.Width, PIC.Height), GraphicsUnit.Pixel)
            g.Dispose() : PIC.Dispose() : 旧图.Dispose()

            PictureBox1.Refresh()
        End If
    End Sub

    Private Sub Form演示_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Dim P0 As Point
        ' On a 1920x1080 form, a click at (1850, 50) becomes (1541, 41). That point lies inside
        ' the exclusive bounds of the exit corner, so the form closes.
        P0 = New Point(e.X * 1600 \ Me.Width, e.Y * 900 \ Me.Height)
        If (P0.X > My退出location.X) And (P0.X < My退出终点.X) Then
            If (P0.Y > My退出location.Y) And (P0.Y < My退出终点.Y) Then
                Me.Close()
            End If
        End If

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub
End Class
