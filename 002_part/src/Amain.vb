''' <summary>
''' Startup loads the sample library, reads a page allowance from the pass file, then parses the
''' command line into either a preview window with an allowance or a list of problem numbers to
''' print directly, and finally writes the printed-page count back to the same file. All of these
''' values travel in the shared MyQjC. The order matters: 读出传递数据 clears the mode and problem count,
''' so it must run before 分解命令参数.
''' </summary>
Class 传递信息
    Public 允许N页 As Integer
    Public 已经打印页 As Integer
    Public Is无界面 As Boolean
    Public 图号H(100) As Integer
    Public 图zs As Integer
End Class

Module Amain
    Public MyQj As 全局
    Public MyQjF As 全局辅助
    Public MyQjC As New 传递信息

    ''' <summary>
    ''' Opens the sample library beside the program. A first value below 1 on the command line
    ''' (or none) shows the preview window; problem numbers print one page at once. The pass file
    ''' brings the pages allowed and takes back the pages printed.
    ''' </summary>
    Sub Main()
        MyQj.MePath = My.Application.Info.DirectoryPath
        MyQj.当前死活库 = New SH.死活库(MyQj.MePath + "\死活题.sh")
        MyQj.类型串集 = New SH.题型
        MyQj.类型串集.初始化()
        MyQj.当前库检索 = New SH.库检索
        MyQj.当前库检索.初始化(MyQj.当前死活库)
        Dim Ps As Drawing.Printing.PaperSize = New Drawing.Printing.PrintDocument().DefaultPageSettings.PaperSize
        MyQjF.打印机Size = New Point(Ps.Width, Ps.Height)
        MyQjF.广告标注 = "佳弈死活题打印程序"
        MyQjF.Is小字体 = False
        围棋题目.Yu.YuClass.全局变量Screen = New Point(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height)

        Dim F As String = MyQj.MePath + "\传递.txt"
        读出传递数据(F)
        分解命令参数()
        If MyQjC.Is无界面 Then
            Dim Fm As New Form打印模拟
            Fm.直接打印()
        Else
            Application.Run(New Form打印模拟)
        End If
        写入传递数据(F)
    End Sub

    Sub 处理(D() As String, Dzs As Integer)
        ' A first value below 1 picks the window, and the second value becomes the allowance, with
        ' 0 raised to 1. Otherwise every positive value, the first one included, is stored from
        ' index 1. For example "12 0 45" stores 12 and 45 and sets 图zs to 2.
        If Val(D(1)) < 1 Then
            MyQjC.Is无界面 = False
            MyQjC.允许N页 = Val(D(2))
            If MyQjC.允许N页 = 0 Then MyQjC.允许N页 = 1
        Else
            MyQjC.Is无界面 = True
            For i = 1 To Dzs
                If Val(D(i)) > 0 Then
                    MyQjC.图zs += 1
                    MyQjC.图号H(MyQjC.图zs) = Val(D(i))
                End If
            Next
        End If
    End Sub

    Function 分解命令参数() As Boolean
        Dim D(10) As String, Dzs As Integer
        D(1) = "-1"
        Dzs = 0
        Yu.Str.分解空格割字符串(Command(), D, Dzs)

        ' One token is not enough to act on. Spaces are tried first, then commas. Returning False
        ' keeps the window mode set earlier.
        If Dzs > 1 Then
            处理(D, Dzs)
            Return True
        End If
        Dzs = 0
        Yu.Str.分解逗号分割字符串(Command(), D, Dzs)
        If Dzs > 1 Then
            处理(D, Dzs)
            Return True
        End If

        Return False
    End Function


    Sub 读出传递数据(F As String)
        MyQjC.已经打印页 = 0
        MyQjC.Is无界面 = False
        MyQjC.图zs = 0
        If 佳弈作业打印.YFile.FClass.IsFileOk(F) = False Then
            MyQjC.允许N页 = 5
            Exit Sub
        End If
        ' A missing file, a read error, or a value of zero each falls back to 5 pages.
        On Error Resume Next
        FileOpen(1, F, OpenMode.Input)
        Dim L As String = ""
        Input(1, L)
        MyQjC.允许N页 = Val(L)
        If MyQjC.允许N页 = 0 Then MyQjC.允许N页 = 5
        FileClose(1)
        If Err.Number Then MyQjC.允许N页 = 5
        On Error GoTo 0
    End Sub

    Sub 写入传递数据(F As String)

        ' Output mode replaces the file with only the printed-page count. The next run reads that
        ' number back as its allowance.
        FileOpen(1, F, OpenMode.Output)
        Print(1, MyQjC.已经打印页.ToString)
        FileClose(1)
    End Sub

End Module
