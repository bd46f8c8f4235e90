Namespace ZT
Module Amain
    Public MyQj As 全局
    Public MyQjF As 全局辅助

    ''' <summary>
    ''' Prints one exam sheet: the problem numbers on the command line (spaces or commas between
    ''' them) from 当前死活库, or else every problem of the type picked in FormGet棋手名.
    ''' </summary>
    Sub Main()
        MyQj.MePath = My.Application.Info.DirectoryPath
        MyQj.类型串集 = New SH.题型
        MyQj.类型串集.初始化()
        MyQj.当前死活库 = New SH.死活库(MyQj.MePath + "\死活题.sh")
        MyQj.自定义死活库 = New SH.死活库(MyQj.MePath + "\自定义死活题.sh")
        Dim Ps As Drawing.Printing.PaperSize = New Drawing.Printing.PrintDocument().DefaultPageSettings.PaperSize
        MyQjF.打印机Size = New Point(Ps.Width, Ps.Height)
        MyQjF.广告标注 = "围棋死活题练习  请在图上写出解答"
        MyQjF.Is小字体 = False

        MyQj.打印试卷类 = New OBRONO.试卷打印
        MyQj.打印试卷类.机构 = My.Application.Info.Title
        Dim D(1000) As String, Dzs As Integer
        Yu.Str.分解空格割字符串(Command(), D, Dzs)
        ' A single space-separated token is split again on commas; a lone number gives one token
        ' either way, so it still counts.
        If Dzs = 1 Then Yu.Str.分解逗号分割字符串(Command(), D, Dzs)
        If Dzs > 0 Then
            For i = 1 To Dzs
                ' Tokens that are not numbers from 1 to Z总数 are skipped without notice, so the
                ' sheet can end up empty.
                If Val(D(i)) > 0 And Val(D(i)) <= MyQj.当前死活库.Z总数 Then 加题(Val(D(i)), "A")
            Next
        Else
            Dim 类型名 As String = New FormGet棋手名().返回类型名()
            ' An empty type name ends the program before any search or printing.
            If 类型名 = "" Then Exit Sub
            MyQj.当前库检索 = New SH.库检索
            MyQj.当前库检索.初始化(MyQj.当前死活库)
            MyQj.当前库检索.重新生成(0, MyQj.类型串集.GetH(类型名), 0)
            For i = 1 To MyQj.当前库检索.Z检索总数
                加题(MyQj.当前库检索.Get题号(i), "A")
            Next
        End If
        ' Nothing is printed when no problem was added.
        If MyQj.打印试卷类.My题.Zs > 0 Then MyQj.打印试卷类.打印全部()
    End Sub

    Private Sub 加题(ByVal H As Integer, ByVal 库 As String)
        ' The two lists grow together, so the nth problem number pairs with the nth library tag.
        MyQj.打印试卷类.My题.添加(H)
        MyQj.打印试卷类.My题类型.添加(库)
    End Sub
End Module
End Namespace
