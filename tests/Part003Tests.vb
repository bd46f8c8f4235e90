Imports System.Reflection
Imports 围棋题目

''' <summary>
''' The library server's stand-in (stubs/题库服务器) on a free port, with an empty folder, for the
''' tests of part 003.
''' </summary>
Public Class 题库服务器夹具
    Implements IDisposable
    Public ReadOnly 目录 As String = 新目录()
    Public ReadOnly 地址 As String
    Private ReadOnly P As Diagnostics.Process

    Sub New()
        Dim L As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        L.Start()
        Dim Port As Integer = CType(L.LocalEndpoint, Net.IPEndPoint).Port
        L.Stop()
        地址 = "http://127.0.0.1:" & Port & "/"
        Dim S As New Diagnostics.ProcessStartInfo("mono", """" & IO.Path.Combine(测试目录(), "题库服务器.exe") & """ " & Port & " """ & 目录 & """")
        S.UseShellExecute = False
        S.RedirectStandardOutput = True
        P = Diagnostics.Process.Start(S)
        ' It prints its address once it listens.
        P.StandardOutput.ReadLine()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        P.Kill()
        P.WaitForExit()
    End Sub
End Class

Public Class Part003Tests
    Implements IClassFixture(Of 题库服务器夹具)
    Private Shared 机构数 As Integer
    Private ReadOnly 服务器 As 题库服务器夹具
    ''' <summary>
    ''' Each test has an institution of its own, so its library starts empty.
    ''' </summary>
    Private 机构 As Integer
    Private ReadOnly 消息 As New List(Of String)
    Private 步 As Queue(Of Action(Of Form死活题输入))
    Private 答 As Queue(Of Func(Of Form, Boolean))
    Private 忙 As Boolean
    Private 答中 As Form
    Private 错 As Exception
    Private 拍 As Integer

    Sub New(ByVal S As 题库服务器夹具)
        服务器 = S
        机构数 += 1
        机构 = 机构数
    End Sub

    ''' <summary>
    ''' Starts part 003 through its Sub Main against the test's server. A timer hands each dialog on
    ''' top of the editor (message and input boxes, the part's own dialogs) to the next answer, which
    ''' returns True when done with it, and otherwise runs the next step on the editor; once the
    ''' steps are done it closes the editor.
    ''' </summary>
    Private Sub 运行(ByVal 步骤 As Action(Of Form死活题输入)(), ByVal ParamArray 应答() As Func(Of Form, Boolean))
        围棋题目.My.MySettings.Default("地址IP") = 服务器.地址
        围棋题目.My.MySettings.Default("机构代码") = 机构
        步 = New Queue(Of Action(Of Form死活题输入))(步骤)
        答 = New Queue(Of Func(Of Form, Boolean))(应答)
        忙 = False
        答中 = Nothing
        错 = Nothing
        拍 = 0
        Using T As New Timer With {.Interval = 50}
            AddHandler T.Tick, AddressOf 驱动
            T.Start()
            AMain.Main()
        End Using
        If 错 IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(错).Throw()
        Assert.Empty(答)
    End Sub

    ''' <summary>
    ''' Steps and answers are posted to the message loop rather than run in the tick, so the timer
    ''' still ticks inside the modal loops they open.
    ''' </summary>
    Private Sub 驱动(ByVal sender As Object, ByVal A As EventArgs)
        拍 += 1
        Dim Fs = Application.OpenForms.Cast(Of Form)().ToArray()
        Dim D = Fs.LastOrDefault(Function(F) Not TypeOf F Is Form死活题输入)
        Dim E = Fs.OfType(Of Form死活题输入)().FirstOrDefault()
        If 拍 > 1200 Then
            执行(Sub() Throw New TimeoutException("程序未结束"))
        ElseIf D IsNot Nothing Then
            If D Is 答中 Then Exit Sub
            答中 = D
            D.BeginInvoke(Sub()
                              执行(Sub()
                                     If 答.Count = 0 Then Throw New InvalidOperationException("未应答的对话框")
                                     If 答.Peek()(D) Then 答.Dequeue()
                                 End Sub)
                              答中 = Nothing
                          End Sub)
        ElseIf Not 忙 AndAlso E IsNot Nothing AndAlso E.Visible Then
            If 步.Count = 0 Then
                E.Close()
                Exit Sub
            End If
            忙 = True
            Dim S = 步.Dequeue()
            E.BeginInvoke(Sub()
                              执行(Sub() S(E))
                              忙 = False
                          End Sub)
        End If
    End Sub

    ''' <summary>
    ''' On the first failure, keeps it, closes every form and ends the program's message loop.
    ''' </summary>
    Private Sub 执行(ByVal S As Action)
        Try
            S()
        Catch ex As Exception
            If 错 Is Nothing Then 错 = ex
            For Each F In Application.OpenForms.Cast(Of Form)().ToArray()
                F.Close()
            Next
            Application.ExitThread()
        End Try
    End Sub

    ''' <summary>
    ''' Answers a message box or input box: keeps its text, types S into an input box, then clicks
    ''' OK (or the button named B).
    ''' </summary>
    Private Function 确定(Optional ByVal S As String = Nothing, Optional ByVal B As String = "OK") As Func(Of Form, Boolean)
        Return Function(F)
                   Dim Fd = F.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                   If Fd IsNot Nothing Then 消息.Add(Fd.GetValue(F))
                   If S IsNot Nothing Then F.Controls.OfType(Of TextBox)().First().Text = S
                   F.Controls.OfType(Of Button)().First(Function(C) C.Text = B).PerformClick()
                   Return True
               End Function
    End Function

    Private Shared Function 私有(ByVal O As Object, ByVal Name As String) As Object
        Return O.GetType().GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(O)
    End Function

    ''' <summary>
    ''' Raises MouseDown on a control or tool strip item, as a click there does.
    ''' </summary>
    Private Shared Sub 按下(ByVal O As Object, ByVal X As Integer, ByVal Y As Integer, Optional ByVal B As MouseButtons = MouseButtons.Left)
        引发(O, "OnMouseDown", New MouseEventArgs(B, 1, X, Y, 0))
    End Sub

    Private Shared Sub 引发(ByVal O As Object, ByVal 名 As String, ByVal A As EventArgs)
        O.GetType().GetMethod(名, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {A.GetType()}, Nothing).Invoke(O, {A})
    End Sub

    ''' <summary>
    ''' Clicks board point (X, Y) of a form's PictureBox1, through the form's own F棋盘.
    ''' </summary>
    Private Shared Sub 点(ByVal F As Form, ByVal X As Integer, ByVal Y As Integer, Optional ByVal B As MouseButtons = MouseButtons.Left)
        Dim Q As OBRONO.F棋盘 = 私有(F, "MyQP")
        按下(F.Controls("PictureBox1"), (X - 1) * Q.Ge + Q.Left, (Y - 1) * Q.Ge + Q.Top, B)
    End Sub

    ''' <summary>
    ''' Clicks the exit zone, the top-right corner of the 1600x900 frame.
    ''' </summary>
    Private Shared Sub 退出(ByVal F As Form)
        按下(F, 1550 * F.Width \ 1600, 50 * F.Height \ 900)
    End Sub

    Private Shared Function 题(ByVal 黑 As Point, ByVal 白 As Point, ByVal 解 As Point) As SH.死活题
        Dim T As New SH.死活题
        T.题g(黑.X, 黑.Y) = -99
        T.题g(白.X, 白.Y) = -100
        T.解答(1).添加(解.X, 解.Y)
        T.重算解答Zs()
        Return T
    End Function

    ''' <summary>
    ''' Puts problems on the server as this institution's library, in the server's own file form.
    ''' </summary>
    Private Sub 存题库(ByVal 版本 As Integer, ByVal ParamArray T() As SH.死活题)
        Dim B As New List(Of Byte)(BitConverter.GetBytes(版本))
        For Each X In T
            B.AddRange(X.MeTo字节().MetoByte())
        Next
        IO.File.WriteAllBytes(IO.Path.Combine(服务器.目录, 机构 & ".sh"), B.ToArray())
    End Sub

    Private Shared Function 库题(ByVal H As Integer) As SH.死活题
        Return New SH.死活题(AMain.MyQj.当前死活库.题J(H))
    End Function

    <Fact>
    Public Sub 启动时下载题库空库请输入新题()
        运行({}, 确定())
        Assert.Equal({"数据OK，请输入新题！"}, 消息)
        存题库(1, 题(New Point(1, 1), New Point(1, 2), New Point(2, 2)), 题(New Point(5, 1), New Point(5, 2), New Point(6, 2)))
        运行({Sub(F)
                 Assert.Equal(2, AMain.MyQj.当前死活库.Z总数)
                 Assert.Equal("1", F.ToolStripLabel编号.Text)
                 Assert.Equal(-99, AMain.MyQj.当前死活题.题g(1, 1))
             End Sub})
    End Sub

    <Fact>
    Public Sub 黑白落子右键删除禁入区()
        运行({Sub(F) F.ToolStripButton黑子.PerformClick(),
              Sub(F) 点(F, 2, 2),
              Sub(F) F.ToolStripButton白子.PerformClick(),
              Sub(F) 点(F, 3, 2),
              Sub(F) 点(F, 4, 2, MouseButtons.Right),
              Sub(F) 点(F, 2, 2, MouseButtons.Right),
              Sub(F) 点(F, 11, 11),
              Sub(F)
                  Dim G = AMain.MyQj.当前死活题.题g
                  Assert.Equal({0, -100, 0}, {G(2, 2), G(3, 2), G(11, 11)})
                  Assert.True(AMain.MyQj.is修改过)
                  Dim Q As OBRONO.F棋盘 = 私有(F, "MyQP")
                  Dim C = CType(F.PictureBox1.Image, Bitmap).GetPixel(2 * Q.Ge + Q.Left, Q.Ge + Q.Top + Q.Ge \ 4)
                  Assert.True(C.R > 200 And C.G > 200 And C.B > 200, C.ToString())
              End Sub}, 确定(), 确定())
        Assert.Equal("3*3共9格是禁止输入区！", 消息(1))
    End Sub

    <Fact>
    Public Sub 新题删题前后题跳转()
        存题库(1, 题(New Point(1, 1), New Point(1, 2), New Point(2, 2)), 题(New Point(2, 1), New Point(2, 2), New Point(3, 2)), 题(New Point(3, 1), New Point(3, 2), New Point(4, 2)))
        运行({Sub(F) F.ToolStripButton1.PerformClick(),
              Sub(F) F.ToolStripButton1.PerformClick(),
              Sub(F) F.ToolStripButton1.PerformClick(),
              Sub(F) Assert.Equal(-99, AMain.MyQj.当前死活题.题g(3, 1)),
              Sub(F) F.ToolStripButton12.PerformClick(),
              Sub(F) Assert.Equal("2", F.ToolStripLabel编号.Text),
              Sub(F) F.ToolStripLabel编号.PerformClick(),
              Sub(F) F.ToolStripButton12.PerformClick(),
              Sub(F) F.ToolStripButton4.PerformClick(),
              Sub(F)
                  Assert.Equal(4, AMain.MyQj.当前题存储号)
                  Assert.True(AMain.MyQj.当前死活题.is空题())
              End Sub,
              Sub(F) F.ToolStripButton14.PerformClick(),
              Sub(F) F.ToolStripLabel编号.PerformClick(),
              Sub(F) F.ToolStripButton14.PerformClick(),
              Sub(F)
                  Assert.Equal(2, AMain.MyQj.当前死活库.Z总数)
                  Assert.Equal(1, AMain.MyQj.当前题存储号)
                  Assert.Equal(-99, 库题(2).题g(3, 1))
              End Sub}, 确定(), 确定("1"), 确定(), 确定(), 确定("2"))
        Assert.Equal({"最后一题！", "已经是第一题", "删除本题失败"}, 消息)
    End Sub

    <Fact>
    Public Sub 按S插入到编号()
        存题库(1, 题(New Point(1, 1), New Point(1, 2), New Point(2, 2)), 题(New Point(2, 1), New Point(2, 2), New Point(3, 2)))
        运行({Sub(F) F.ToolStripButton4.PerformClick(),
              Sub(F) F.ToolStripButton黑子.PerformClick(),
              Sub(F) 点(F, 5, 5),
              Sub(F) 引发(F, "OnKeyPress", New KeyPressEventArgs("s"c)),
              Sub(F)
                  Assert.Equal(3, AMain.MyQj.当前死活库.Z总数)
                  Assert.Equal(-99, 库题(1).题g(5, 5))
                  Assert.Equal(-99, 库题(2).题g(1, 1))
                  Assert.True(AMain.MyQj.当前死活库.is修改过)
              End Sub}, 确定("1"), 确定())
        Assert.Equal({"已成功存盘插入+"}, 消息)
    End Sub

    <Fact>
    Public Sub 难度标签左减右加()
        运行({Sub(F) 按下(F.ToolStripLabel难度, 1, 1),
              Sub(F) 按下(F.ToolStripLabel难度, 1, 1),
              Sub(F) 按下(F.ToolStripLabel难度, F.ToolStripLabel难度.Width - 1, 1),
              Sub(F) 按下(F.ToolStripLabel难度, F.ToolStripLabel难度.Width - 1, 1),
              Sub(F)
                  Assert.Equal(2, AMain.MyQj.当前死活题.难度)
                  Assert.Equal("难度 2", F.ToolStripLabel难度.Text)
              End Sub}, 确定())
    End Sub

    ''' <summary>
    ''' The turn to the top-left corner and the shifts move both solutions with the stones; a shape
    ''' on the left edge is turned as well.
    ''' </summary>
    <Fact>
    Public Sub 平移换色转到左上角()
        Dim T = 题(New Point(1, 12), New Point(2, 12), New Point(1, 13))
        T.解答(2).添加(2, 13)
        T.重算解答Zs()
        Dim 边 As New SH.死活题
        边.题g(1, 9) = -99 : 边.题g(2, 9) = -99 : 边.题g(1, 10) = -100 : 边.题g(2, 10) = -100
        存题库(1, T, 边)
        Dim 黑白 = Function() {AMain.MyQj.当前死活题.题g(2, 1), AMain.MyQj.当前死活题.题g(2, 2)}
        Dim 解 = Function(Q As SH.死活题) {Q.解答(1).X(1), Q.解答(1).Y(1), Q.解答(2).X(1), Q.解答(2).Y(1)}
        运行({Sub(F) F.Button3.PerformClick(),
              Sub(F) Assert.Equal({-99, -100}, 黑白()),
              Sub(F) Assert.Equal({1, 1, 1, 2}, 解(AMain.MyQj.当前死活题)),
              Sub(F) F.Button1.PerformClick(),
              Sub(F) F.Button6.PerformClick(),
              Sub(F)
                  Assert.Equal(-99, AMain.MyQj.当前死活题.题g(3, 2))
                  Assert.Equal({2, 2, 2, 3}, 解(AMain.MyQj.当前死活题))
              End Sub,
              Sub(F) F.Button2.PerformClick(),
              Sub(F) F.Button5.PerformClick(),
              Sub(F) F.Button11.PerformClick(),
              Sub(F) Assert.Equal({-100, -99}, 黑白()),
              Sub(F) F.Button3.PerformClick(),
              Sub(F) F.ToolStripButton1.PerformClick(),
              Sub(F) Assert.Equal({1, 1, 1, 2}, 解(库题(1))),
              Sub(F) F.Button3.PerformClick(),
              Sub(F) Assert.Equal({-100, -99, -100, -99}, {AMain.MyQj.当前死活题.题g(4, 1), AMain.MyQj.当前死活题.题g(5, 1), AMain.MyQj.当前死活题.题g(4, 2), AMain.MyQj.当前死活题.题g(5, 2)})}, 确定(), 确定(), 确定())
        Assert.Equal({"完成调整至左上角！", "已经是在左上角！", "完成调整至左上角！"}, 消息)
    End Sub

    <Fact>
    Public Sub 退出区找错题否则上传重启读回()
        运行({Sub(F) F.ToolStripButton黑子.PerformClick(),
              Sub(F) 点(F, 2, 1),
              Sub(F) 点(F, 2, 2),
              Sub(F) 退出(F),
              Sub(F)
                  AMain.MyQj.当前死活题.解答(1).添加(1, 1)
                  AMain.MyQj.当前死活题.重算解答Zs()
                  AMain.MyQj.is修改过 = True
              End Sub,
              Sub(F) 退出(F),
              Sub(F) Throw New Exception("退出区没有关闭")}, 确定(), 确定(), 确定())
        Assert.Equal({"数据OK，请输入新题！", "检测到第1题有错误,请修订！", "错误类型：第1解答双数"}, 消息)
        Dim B = IO.File.ReadAllBytes(IO.Path.Combine(服务器.目录, 机构 & ".sh"))
        Assert.Equal(4 + 103, B.Length)
        Assert.Equal(1, BitConverter.ToInt32(B, 0))
        ' Read back after a restart; left unchanged, it is not uploaded again.
        运行({Sub(F) Assert.Equal({-99, -99, 1}, {AMain.MyQj.当前死活题.题g(2, 1), AMain.MyQj.当前死活题.题g(2, 2), AMain.MyQj.当前死活题.解答(1).X(1)}),
              Sub(F) 退出(F),
              Sub(F) Throw New Exception("退出区没有关闭")})
        Assert.Equal(B, IO.File.ReadAllBytes(IO.Path.Combine(服务器.目录, 机构 & ".sh")))
    End Sub

    <Fact>
    Public Sub 提示对话框选定或取消()
        运行({Sub(F) 引发(F.Label提示, "OnClick", EventArgs.Empty),
              Sub(F) 引发(F.Label提示, "OnClick", EventArgs.Empty),
              Sub(F)
                  Assert.Equal("对杀题：黑先胜", AMain.MyQj.当前死活题.提示)
                  Assert.Equal("对杀题：黑先胜", F.Label提示.Text)
              End Sub}, 确定(),
             Function(D)
                 CType(D, Form提示输入).ListBox1.SelectedItem = "对杀题：黑先胜"
                 CType(D, Form提示输入).Button确定.PerformClick()
                 Return True
             End Function, 确定(, "取消"))
    End Sub

    ''' <summary>
    ''' A problem read back without solutions; in the dialog a move is played and taken back, two
    ''' solutions kept, a third kept and cleared.
    ''' </summary>
    <Fact>
    Public Sub 解答对话框下子退一手存解答删解答()
        Dim T As New SH.死活题
        T.题g(5, 5) = -99
        T.题g(6, 5) = -100
        存题库(1, T)
        运行({Sub(F) F.ToolStripButton11.PerformClick(),
              Sub(F)
                  Dim 题 = AMain.MyQj.当前死活题
                  Assert.Equal(2, 题.解答zs)
                  Assert.Equal({1, 2, 3, 1, 1, 1}, {题.解答(1).X(1), 题.解答(1).X(2), 题.解答(1).X(3), 题.解答(1).Y(1), 题.解答(1).Y(2), 题.解答(1).Y(3)})
                  Assert.Equal({1, 4, 4}, {题.解答(2).Zs, 题.解答(2).X(1), 题.解答(2).Y(1)})
                  Assert.True(AMain.MyQj.is修改过)
              End Sub},
             Function(D)
                 Dim J = CType(D, Form死活解答输入)
                 点(J, 1, 1)
                 点(J, 2, 1)
                 点(J, 9, 9)
                 J.Button退一手.PerformClick()
                 点(J, 3, 1)
                 J.Button存解答.PerformClick()
                 点(J, 4, 4)
                 J.Button存解答.PerformClick()
                 点(J, 7, 7)
                 J.Button存解答.PerformClick()
                 J.ListBox解答.SelectedIndex = 2
                 J.Button删解答.PerformClick()
                 J.Button完成.PerformClick()
                 Return True
             End Function)
    End Sub

    ''' <summary>
    ''' In the demo a move along solution 1 gets the program's reply and the last move the success
    ''' frames; a click starts again, a wrong move gets the failure frames; the exit zone closes it.
    ''' </summary>
    <Fact>
    Public Sub 演示应答胜利失败动画退出()
        Dim T = 题(New Point(5, 5), New Point(6, 5), New Point(1, 1))
        T.解答(1).添加(2, 1)
        T.解答(1).添加(3, 1)
        T.解答(2).添加(4, 4)
        存题库(1, T)
        Dim 步骤 = 0
        Dim 中心 = Function(D As Form) CType(CType(D.Controls("PictureBox1"), PictureBox).Image, Bitmap).GetPixel(D.Controls("PictureBox1").Width \ 2, D.Controls("PictureBox1").Height \ 2)
        ' Sub Main takes the frames from beside the entry program, here the test runner.
        运行({Sub(F)
                 AMain.MyQjF.胜利动画目录文件名 = IO.Path.Combine(测试目录(), "动画", "胜利")
                 AMain.MyQjF.失败动画目录文件名 = IO.Path.Combine(测试目录(), "动画", "失败")
             End Sub,
             Sub(F) F.ToolStripButton3.PerformClick()},
             Function(D)
                 步骤 += 1
                 Select Case 步骤
                     Case 1
                         点(D, 1, 1)
                         Assert.Equal(1002, CType(私有(D, "My备份G"), Integer(,))(2, 1))
                         点(D, 3, 1)
                     Case 2
                         If 私有(D, "MyMode") <> 2 Then 步骤 -= 1 : Return False
                         Assert.Equal(Color.FromArgb(46, 139, 87), 中心(D))
                         按下(D.Controls("PictureBox1"), 1, 1)
                         点(D, 2, 2)
                     Case 3
                         If 私有(D, "MyMode") <> 3 Then 步骤 -= 1 : Return False
                         Assert.Equal(Color.FromArgb(178, 34, 34), 中心(D))
                         退出(D)
                 End Select
                 Return 步骤 = 3
             End Function)
    End Sub

    ''' <summary>
    ''' Someone else uploaded while the editor was open: the upload merges their new problem in.
    ''' </summary>
    <Fact>
    Public Sub 上传时服务器较新则并入新题()
        Dim A = 题(New Point(1, 1), New Point(1, 2), New Point(2, 2))
        Dim B = 题(New Point(3, 1), New Point(3, 2), New Point(4, 2))
        存题库(1, A)
        运行({Sub(F) 存题库(2, A, B),
             Sub(F) F.ToolStripButton黑子.PerformClick(),
             Sub(F) 点(F, 5, 5),
             Sub(F) 退出(F)}, 确定(), 确定())
        Assert.Equal("检测到其他人修改，程序将不重复题并入(共1题）以保证数据不丢失", 消息(0))
        Dim S = IO.File.ReadAllBytes(IO.Path.Combine(服务器.目录, 机构 & ".sh"))
        Assert.Equal(4 + 2 * 103, S.Length)
        Assert.Equal(3, BitConverter.ToInt32(S, 0))
        Assert.Equal(B.MeTo字节().MetoByte(), S.Skip(4 + 103).ToArray())
    End Sub

    ''' <summary>
    ''' A pass move B[] stops the SGF import; its file is closed all the same, so the next import reads.
    ''' </summary>
    <Fact>
    Public Sub SGF导入出错后再导入()
        Dim D = 新目录()
        IO.File.WriteAllText(IO.Path.Combine(D, "坏.sgf"), "(;AB[aa]AW[ba];B[])")
        IO.File.WriteAllText(IO.Path.Combine(D, "好.sgf"), "(;AB[aa]AW[ba];B[ab])")
        Assert.ThrowsAny(Of Exception)(Sub() Call New SH.死活题().SGF格式导入题目(IO.Path.Combine(D, "坏.sgf")))
        Dim T As New SH.死活题
        T.SGF格式导入题目(IO.Path.Combine(D, "好.sgf"))
        Assert.Equal({-99, -100}, {T.题g(1, 1), T.题g(2, 1)})
    End Sub

    ''' <summary>
    ''' A 串集 item with a comma reads back as one item; BD19 keeps point (19,19), also through its
    ''' Long form; 初始化_Rand draws 1 to n once each; 清除不合格数据 keeps a move on line 19.
    ''' </summary>
    <Fact>
    Public Sub 串集存读BD19往返随机序清除不合格数据()
        Dim F = IO.Path.Combine(新目录(), "串.txt")
        Dim S As New Yu.串集
        S.添加("黑先,白后") : S.添加("劫")
        S.存盘(F)
        Dim S2 As New Yu.串集
        S2.读入文件初始化(F)
        Assert.Equal({"黑先,白后", "劫", ""}, {S2.GetStr(1), S2.GetStr(2), S2.GetStr(3)})
        Dim G(19, 19) As Integer, G2(19, 19) As Integer, G3(19, 19) As Integer, L(9) As Long
        G(19, 19) = -1 : G2(19, 19) = 1 : G3(19, 19) = 1
        Dim B As New Zx.BD19(G)
        B.带回棋盘_19(G2)
        B.带回Long数组(L)
        Call New Zx.BD19(L(1), L(2), L(3), L(4), L(5), L(6), L(7), L(8), L(9), L(0)).带回棋盘_19(G3)
        Assert.Equal({-1, -1}, {G2(19, 19), G3(19, 19)})
        Dim R As New Yu.Int集
        R.初始化_Rand(5)
        Assert.Equal({1, 2, 3, 4, 5}, Enumerable.Range(1, 5).Select(Function(I) R.GetH(I)).OrderBy(Function(V) V))
        Dim C As New OBRONO.纯棋串
        C.添加(19, 19) : C.添加(20, 3) : C.添加(3, 0)
        C.清除不合格数据()
        Assert.Equal({1, 19, 19}, {C.Zs, C.X(1), C.Y(1)})
    End Sub
End Class
