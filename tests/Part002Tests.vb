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
End Class
