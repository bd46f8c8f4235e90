Imports 死活题打印

Public Class Part002Tests
    ''' <summary>
    ''' The start state that Sub Main sets, on a copy of the sample library in a fresh program folder.
    ''' </summary>
    Private Shared Function 开库() As SH.死活库
        Amain.MyQj.MePath = 新目录()
        Dim F As String = IO.Path.Combine(Amain.MyQj.MePath, "死活题.sh")
        IO.File.Copy(IO.Path.Combine(仓库目录(), "001_part", "data", "死活题.sh"), F)
        Amain.MyQj.当前死活库 = New SH.死活库(F)
        Amain.MyQj.类型串集 = New SH.题型
        Amain.MyQj.类型串集.初始化()
        Amain.MyQj.当前库检索 = New SH.库检索
        Amain.MyQj.当前库检索.初始化(Amain.MyQj.当前死活库)
        Amain.MyQjF.打印机Size = New Point(827, 1169)
        Amain.MyQjC = New 传递信息 With {.允许N页 = 5}
        围棋题目.Yu.YuClass.全局变量Screen = New Point(1600, 900)
        Return Amain.MyQj.当前死活库
    End Function

    ''' <summary>
    ''' Runs A and answers the dialogs it opens, in order: the text typed into an input box, the
    ''' entry picked in a list (by Enter), anything for a message box. Returns how many were answered.
    ''' </summary>
    Private Shared Function 答(ByVal A As Action, ByVal ParamArray 回答() As String) As Integer
        Dim N As Integer = 0
        Dim T As New Timer With {.Interval = 100}
        AddHandler T.Tick, Sub()
                               For Each Fm As Form In Application.OpenForms
                                   If Not Fm.Modal OrElse N >= 回答.Length Then Continue For
                                   Dim Enter As Boolean = False
                                   For Each C As Control In Fm.Controls
                                       If TypeOf C Is TextBox Then C.Text = 回答(N)
                                       If TypeOf C Is ListBox Then
                                           CType(C, ListBox).SelectedIndex = CType(C, ListBox).Items.IndexOf(回答(N))
                                           Enter = True
                                       End If
                                   Next
                                   N += 1
                                   If Enter Then
                                       Dim M As Message = Message.Create(Fm.Handle, &H100, New IntPtr(Keys.Enter), IntPtr.Zero)
                                       Fm.WindowTarget.OnMessage(M)
                                   Else
                                       Fm.DialogResult = DialogResult.OK
                                   End If
                                   Exit For
                               Next
                           End Sub
        T.Start()
        A()
        T.Stop()
        Return N
    End Function

    ''' <summary>
    ''' A left click on a label (a mouse-up message, as the window system sends it).
    ''' </summary>
    Private Shared Sub 点(ByVal C As Control)
        Dim M As Message = Message.Create(C.Handle, &H202, IntPtr.Zero, IntPtr.Zero)
        C.WindowTarget.OnMessage(M)
    End Sub

    Private Shared Function 读库(ByVal F As String) As SH.死活库
        Return New SH.死活库(F)
    End Function

    Private Shared Function 题型表(ByVal Ku As SH.死活库) As Integer()
        Return Enumerable.Range(1, Ku.Z总数).Select(Function(i) CInt(Ku.题J(i).JD70)).ToArray()
    End Function

    ''' <summary>
    ''' The sample library holds four near copies (9 of 1, 13 of 2, 5 of 4, 11 of 10); only 11 also
    ''' starts with the same answer. The later copy goes, the first stays.
    ''' </summary>
    <Fact>
    Public Sub 删除库中重复题()
        Dim Ku = 开库()
        Dim Te As New TextBox
        Assert.Equal(4, Ku.删除库中所有重复题(Te))
        Assert.Equal("完成！共因重复删除4题", Te.Text)
        Assert.Equal({47, 69, 1, 8, 12, 13, 15, 23, 26, 25}, 题型表(Ku))
        Ku = 开库()
        Assert.Equal(1, Ku.删除库中所有重复题_相似版死活(Te))
        Assert.Equal({47, 69, 1, 8, 9, 12, 13, 15, 47, 23, 26, 69, 25}, 题型表(Ku))
        Assert.Equal(0, Ku.删除库中所有重复题_相似版死活(Te))
    End Sub

    ''' <summary>
    ''' 难度拆分库 files each problem under the difficulty it holds (级位tN.sh in the program folder);
    ''' 自动难度死活 gives every problem the difficulty typed in.
    ''' </summary>
    <Fact>
    Public Sub 按难度拆分与统一难度()
        Dim Ku = 开库()
        Dim Te As New TextBox
        Ku.难度拆分库(Te)
        Assert.Equal("完成！", Te.Text)
        Dim Zs = Enumerable.Range(1, 15).Select(Function(i) 读库(IO.Path.Combine(Amain.MyQj.MePath, "级位t" & i & ".sh")).Z总数)
        Assert.Equal({2, 3, 3, 3, 2, 1, 0, 0, 0, 0, 0, 0, 0, 0, 0}, Zs)
        Assert.Equal({47, 1}, 题型表(读库(IO.Path.Combine(Amain.MyQj.MePath, "级位t1.sh"))))
        Assert.Equal(1, 答(Sub() Ku.自动难度死活(Te), "7"))
        Assert.All(Enumerable.Range(1, 14), Sub(i) Assert.Equal(7, Ku.Get难度(i)))
        Assert.Equal(7, New SH.死活题(Ku.题J(14)).难度)
    End Sub

    ''' <summary>
    ''' The one-off type change gives type 89 to the problems of difficulty 12 from number 10000 on
    ''' and saves; the one-off check before it changes nothing.
    ''' </summary>
    <Fact>
    Public Sub 一次性修改题型()
        Dim Ku = 开库()
        Ku.题J(1).JD70 = 66
        Ku.题J(2).JD70 = 67
        Ku.一次性集体修改题型()
        For i = 15 To 10002
            Ku.添加(Ku.题J(i - 14))
            Ku.题J(i).JD69 = 12
        Next
        Ku.一次性集体修改题型_zong()
        Ku = 读库(Ku.文件名)
        Assert.Equal(10002, Ku.Z总数)
        Assert.Equal({66, 67, 1}, 题型表(Ku).Take(3))
        Assert.Equal(1, CInt(Ku.题J(9999).JD70))
        Assert.Equal({89, 89, 89}, 题型表(Ku).Skip(9999))
    End Sub

    ''' <summary>
    ''' meTO辅助 writes difficulty, hint and type of each problem into the side file (the library's
    ''' name and "f").
    ''' </summary>
    <Fact>
    Public Sub 辅助文件()
        Dim Ku = 开库()
        Ku.meTO辅助()
        Dim L = IO.File.ReadAllLines(Ku.文件名 & "f")
        Assert.Equal(14, L.Length)
        Assert.Equal("1,1,47,weldelix", L(0))
        Assert.Equal("5,5,26,weldelix", L(11))
    End Sub

    ''' <summary>
    ''' 题随机排列 writes the library in a random order (the library's name and "n"), each problem
    ''' once; 题传递 hands one problem on to another library.
    ''' </summary>
    <Fact>
    Public Sub 随机排列与传递()
        Dim Ku = 开库()
        Dim Te As New TextBox
        Ku.题随机排列(Te)
        Dim Neu = 读库(Ku.文件名 & "n")
        Dim Alt = Enumerable.Range(1, 14).Select(Function(i) Ku.题J(i).难度提示 * 256 + Ku.题J(i).JD70)
        Dim Reihe = Enumerable.Range(1, Neu.Z总数).Select(Function(i) Neu.题J(i).难度提示 * 256 + Neu.题J(i).JD70)
        Assert.Equal(Alt.OrderBy(Function(x) x), Reihe.OrderBy(Function(x) x))
        Dim Ziel As New SH.死活库
        Ku.题传递(Ziel, 12)
        Assert.Equal(1, Ziel.Z总数)
        Assert.Equal(26, CInt(Ziel.题J(1).JD70))
    End Sub

    ''' <summary>
    ''' 一个参考图: 换HB全部 swaps the ko entries with the board; 读文件 keeps only the file's ko
    ''' entries, and a file too short to read leaves file number 1 free for the next load.
    ''' </summary>
    <Fact>
    Public Sub 参考图换色与读文件()
        Dim G(19, 19) As Integer
        G(2, 2) = 5
        Dim T As New OBRONO.一个参考图(G, {0, 3, 4, 6}, {0, 7, 7, 1008}, 3, New Point(1, 1), New Point(9, 9))
        T.换HB全部()
        Assert.Equal({1005, 1003, 1004, 1006, 1007, 8}, {T.Kgg(2, 2), T.劫X(1), T.劫X(2), T.劫X(3), T.劫Y(1), T.劫Y(3)})
        Dim F As String = IO.Path.Combine(新目录(), "图.txt")
        Dim U As New OBRONO.一个参考图(G, {0, 3}, {0, 7}, 1, New Point(1, 1), New Point(9, 9))
        U.存盘(F)
        IO.File.WriteAllText(F & "2", "1,1,9,9" & vbCrLf & " 0 , 0 , ")
        Assert.ThrowsAny(Of Exception)(Sub() T.读文件(F & "2"))
        T.读文件(F)
        Assert.Equal({1, 3, 7}, {T.劫zs, T.劫X(1), T.劫Y(1)})
    End Sub

    ''' <summary>
    ''' 一局棋的数据: stepping back to move 0 gives back the colour it was made with; a setup stone
    ''' moves on the starting position; a stone on the first line spreads its influence.
    ''' </summary>
    <Fact>
    Public Sub 对局数据与影响力()
        Dim G(19, 19) As Integer
        G(5, 1) = 1
        Dim Q As New OBRONO.一局棋的数据(G, 1)
        Q.x1(1) = 10 : Q.y1(1) = 10 : Q.Zs = 1
        Q.重新生成所有gg()
        Q.跳到手(1)
        Q.后退One()
        Assert.Equal(1, Q.HB)
        Q.处理移动一格后数据(5, 1, 5, 2)
        Assert.Equal({0, 1, 1}, {Q.Gg.g(5, 1), Q.Gg.g(5, 2), Q.Gg.g(10, 10)})
        Dim S As New OBRONO.思考者棋盘G
        S.Gg.g(5, 1) = 1
        Dim XG(19, 19) As Integer
        S.带回影响力(XG)
        Assert.Equal({500, 9}, {XG(5, 1), XG(5, 2)})
    End Sub

    ''' <summary>
    ''' SGF import puts a problem's stones on 题g; a file it cannot read throws and leaves file
    ''' number 1 free for the next import. 上移 moves the stones of row 19 to row 18.
    ''' </summary>
    <Fact>
    Public Sub SGF导入与上移()
        Dim D As String = 新目录()
        IO.File.WriteAllText(IO.Path.Combine(D, "坏.sgf"), "(;AB[zz])")
        IO.File.WriteAllText(IO.Path.Combine(D, "好.sgf"), "(;AB[aa]AW[ba](;B[ab]))")
        Dim T As New SH.死活题
        Assert.ThrowsAny(Of Exception)(Sub() T.SGF格式导入题目(IO.Path.Combine(D, "坏.sgf")))
        T = New SH.死活题
        T.SGF格式导入题目(IO.Path.Combine(D, "好.sgf"))
        Assert.Equal({-99, -100}, {T.题g(1, 1), T.题g(2, 1)})
        T.题g(5, 19) = -99
        T.上移()
        Assert.Equal(-99, T.题g(5, 18))
    End Sub

    ''' <summary>
    ''' Under code page 936 (zh-CN) a first-level character takes its initial from the ranges, a
    ''' second-level one from the table: 亍 (D8A1) is the table's first entry, c.
    ''' </summary>
    <Fact>
    Public Sub 汉字转拼音首字母()
        Dim Alt = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("zh-CN")
        Try
            Assert.Equal("ZW", 死活题打印.Yu.Str.汉字串转拼音("中文"))
            Assert.Equal("c", 死活题打印.Yu.Str.单个汉字转拼音("亍"))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Alt
        End Try
    End Sub

    ''' <summary>
    ''' BD19 keeps the last point (19,19) when packed and unpacked, also through its Long form.
    ''' </summary>
    <Fact>
    Public Sub BD19往返保留右下角()
        Dim G(19, 19) As Integer, G2(19, 19) As Integer, G3(19, 19) As Integer, L(9) As Long
        G(19, 19) = -1 : G2(19, 19) = 1 : G3(19, 19) = 1
        Dim B As New 死活题打印.Zx.BD19(G)
        B.带回棋盘_19(G2)
        B.带回Long数组(L)
        Call New 死活题打印.Zx.BD19(L(1), L(2), L(3), L(4), L(5), L(6), L(7), L(8), L(9), L(0)).带回棋盘_19(G3)
        Assert.Equal({-1, -1}, {G2(19, 19), G3(19, 19)})
    End Sub

    ''' <summary>
    ''' Dark points (every second pixel) of the preview page in the given rectangle.
    ''' </summary>
    Private Shared Function 黑点(ByVal F As Form打印模拟, ByVal X As Integer, ByVal Y As Integer, ByVal W As Integer, ByVal H As Integer) As Integer
        Dim B As Bitmap = F.PictureBox1.Image
        Dim N As Integer = 0
        For i = X To Math.Min(X + W, B.Width) - 1 Step 2
            For j = Y To Math.Min(Y + H, B.Height) - 1 Step 2
                Dim C As Color = B.GetPixel(i, j)
                If C.A > 0 AndAlso C.GetBrightness() < 0.5 Then N += 1
            Next
        Next
        Return N
    End Function

    ''' <summary>
    ''' Runs A and returns the PDF files the printer wrote meanwhile.
    ''' </summary>
    Private Shared Function 取打印(ByVal A As Action) As String()
        Dim PdfDir As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        IO.Directory.CreateDirectory(PdfDir)
        Dim Before As New HashSet(Of String)(IO.Directory.GetFiles(PdfDir))
        A()
        For i = 1 To 60
            Dim Neu = IO.Directory.GetFiles(PdfDir).Where(Function(F) Not Before.Contains(F)).ToArray()
            If Neu.Length > 0 Then
                Threading.Thread.Sleep(1000)
                Return Neu
            End If
            Threading.Thread.Sleep(500)
        Next
        Return {}
    End Function

    ''' <summary>
    ''' Typed numbers fill the preview, six to a page in the checked 2*3 layout; >>, << and the page
    ''' box turn the pages; each layout sets its margins; Panel高级 takes margins, gaps, size and the
    ''' pages to print, capped by what is left of the day's allowance.
    ''' </summary>
    <Fact>
    Public Sub 预览版式与高级设置()
        开库()
        Using F As New Form打印模拟
            F.Show()
            F.TextBox1.Text = "1,2,3,4,5,6,7"
            Assert.Equal("7", F.Label1.Text)
            Assert.Equal("共2页", F.Label总页数.Text)
            Assert.True(黑点(F, 430, 820, 350, 300) > 0)
            F.Button7.PerformClick()
            Assert.Equal("2", F.TextBox页.Text)
            Assert.True(黑点(F, 80, 80, 350, 370) > 0)
            Assert.Equal(0, 黑点(F, 430, 0, 370, 1150))
            F.Button8.PerformClick()
            F.TextBox页.Text = "2"
            Assert.Equal(0, 黑点(F, 430, 0, 370, 1150))
            For Each L In {Tuple.Create(F.RadioButton1, "60", "共1页"), Tuple.Create(F.RadioButton3, "200", "共4页"),
                           Tuple.Create(F.RadioButton4, "100", "共7页"), Tuple.Create(F.RadioButton5, "100", "共1页"),
                           Tuple.Create(F.RadioButton6, "50", "共1页"), Tuple.Create(F.RadioButton2, "80", "共2页")}
                L.Item1.PerformClick()
                Assert.Equal(L.Item2, F.Label左边距.Text)
                Assert.Equal(L.Item3, F.Label总页数.Text)
            Next
            Assert.Equal("48", F.Label大小.Text)
            F.ToolStripButton5.PerformClick()
            Assert.Equal(1, 答(Sub() 点(F.Label横间距), "100"))
            Assert.Equal("41", F.Label大小.Text)
            Assert.True(黑点(F, 40, 0, 150, 1150) > 0)
            答(Sub() 点(F.Label左边距), "300")
            Assert.Equal(0, 黑点(F, 0, 0, 250, 1150))
            答(Sub() 点(F.Label大小), "9")
            Assert.Equal("41", F.Label大小.Text)
            Amain.MyQjC.已经打印页 = 4
            答(Sub() 点(F.Label页数), "2")
            Assert.Equal("1", F.Label页数.Text)
            Amain.MyQjC.已经打印页 = 3
            答(Sub() 点(F.Label页数), "2")
            Assert.Equal("2", F.Label页数.Text)
        End Using
    End Sub

    ''' <summary>
    ''' The search panel steps through the difficulties and picks a type in FormGet棋手名; the list
    ''' holds the problems whose record has that difficulty and type.
    ''' </summary>
    <Fact>
    Public Sub 按难度与题型检索()
        开库()
        Using F As New Form打印模拟
            F.Show()
            F.ToolStripButton16.PerformClick()
            F.Button5.PerformClick()
            Assert.Equal("1,3", F.TextBox1.Text)
            F.Button5.PerformClick()
            Assert.Equal("2", F.TextBox难.Text)
            Assert.Equal("2,5,10", F.TextBox1.Text)
            F.Button6.PerformClick()
            Assert.Equal(1, 答(Sub() 点(F.LabelTx), "一气提"))
            Assert.Equal("一气提", F.LabelTx.Text)
            Assert.Equal("3", F.TextBox1.Text)
            Assert.Equal("1", F.Label1.Text)
            Amain.MyQj.当前库检索.退1()
            Assert.Equal(3, Amain.MyQj.当前库检索.Get指针当前题())
        End Using
    End Sub

    ''' <summary>
    ''' In the type picker each Up on the focused list moves the selection one item.
    ''' </summary>
    <Fact>
    Public Sub 题型选择框上键()
        开库()
        Using F As New FormGet棋手名
            F.Show()
            F.ListBox1.Focus()
            F.ListBox1.SelectedIndex = 2
            列表按键(F.ListBox1, Keys.Up)
            Assert.Equal(1, F.ListBox1.SelectedIndex)
        End Using
    End Sub

    ''' <summary>
    ''' With 2 pages allowed on the command line (-1 2), 打印 prints page 1 and, after >>, page 2
    ''' and counts them; the presses after that would pass the allowance and are refused, and the
    ''' pass file takes back the 2 pages printed.
    ''' </summary>
    <Fact>
    Public Sub 打印计入每日限额()
        开库()
        Dim Pass As String = IO.Path.Combine(Amain.MyQj.MePath, "传递.txt")
        IO.File.WriteAllText(Pass, "5")
        读出传递数据(Pass)
        处理({"", "-1", "2"}, 2)
        Using F As New Form打印模拟
            F.Show()
            F.TextBox1.Text = "1,3,5,7,9,11,13"
            F.RadioButton2.PerformClick()
            F.ToolStripButton5.PerformClick()
            For Page = 1 To 2
                答(Sub() 点(F.Label大小), "20")
                Dim Pdf = 取打印(Sub() 答(Sub() F.ToolStripButton11.PerformClick(), ""))
                Assert.Single(Pdf)
                Assert.Equal(1, PDF页数(Pdf(0)))
                Assert.Equal(Page, Amain.MyQjC.已经打印页)
                Assert.Equal("20", F.Label大小.Text)
                F.Button7.PerformClick()
            Next
            Assert.Equal(2, 答(Sub()
                                  F.ToolStripButton11.PerformClick()
                                  F.ToolStripButton11.PerformClick()
                              End Sub, "", ""))
            Assert.Equal(2, Amain.MyQjC.已经打印页)
        End Using
        写入传递数据(Pass)
        Assert.Equal("2", IO.File.ReadAllText(Pass).Trim())
    End Sub

    ''' <summary>
    ''' 清空 empties the list and the preview.
    ''' </summary>
    <Fact>
    Public Sub 清空()
        开库()
        Using F As New Form打印模拟
            F.Show()
            F.TextBox1.Text = "4,5"
            Assert.True(黑点(F, 0, 0, 800, 1150) > 0)
            F.ToolStripButton15.PerformClick()
            Assert.Equal("", F.TextBox1.Text)
            Assert.Equal("0", F.Label1.Text)
            Assert.Equal(0, 黑点(F, 0, 0, 800, 1150))
        End Using
    End Sub

    ''' <summary>
    ''' Problem numbers on the command line print one page without a window, and the pages printed
    ''' go into the pass file at the end.
    ''' </summary>
    <Fact>
    Public Sub 命令行直接打印()
        Dim Exe As String = IO.Path.Combine(仓库目录(), "002_part", "src", "bin", "Debug", "net48", "死活题打印.exe")
        Dim Pass As String = IO.Path.Combine(IO.Path.GetDirectoryName(Exe), "传递.txt")
        IO.File.WriteAllText(Pass, "5")
        Dim Pdf = 运行并取打印(Exe, "3 5 7")
        Assert.Single(Pdf)
        Assert.Equal(1, PDF页数(Pdf(0)))
        Assert.Equal("1", IO.File.ReadAllText(Pass).Trim())
    End Sub
End Class
