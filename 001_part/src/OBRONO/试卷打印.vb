Namespace OBRONO
Partial Public Class 试卷打印
    ''' <summary>
    ''' An empty sheet of 8 problems a page (2 columns by 4 rows) for the printer's page size.
    ''' </summary>
    Public Sub New()
        My打印机 = New Drawing.Printing.PrintDocument
        My题 = New Yu.Int集
        My题类型 = New Yu.串集
        MY一页N题 = 8
        My路 = 12
        MyIs封边 = True
        ' The header sits above the frame and the footer lines below it.
        Z起步P = New Point(50, 100)
        Z宽高P = New Point(Amain.MyQjF.打印机Size.X - 100, Amain.MyQjF.打印机Size.Y - 200)
    End Sub

    ''' <summary>
    ''' Problem k of the sheet without its answer: "A" problems come from 当前死活库, the others from
    ''' 自定义死活库.
    ''' </summary>
    Private Function Get参考图_(ByVal k As Integer) As 一个参考图
        Return Get参考图_死活(My题.GetH(k), My题类型.GetStr(k) = "A", True)
    End Function

    ''' <summary>
    ''' Shows one free line past the stones, 7 to 12 lines wide (the sizes 实际干活画 knows). A cell is
    ''' wider than high, so the diagram stays at least three lines wider than high.
    ''' </summary>
    Private Sub 自动调边(ByVal 横 As Integer, ByVal 竖 As Integer, ByVal Tu As 一个参考图)
        My路 = Math.Max(横 + 1, 竖 + 4)
        If My路 < 7 Then My路 = 7
        If My路 > 12 Then My路 = 12
        Tu.起步P = New Point(1, 1)
        Tu.结束P = New Point(My路, Math.Min(竖 + 1, My路 - 3))
    End Sub
End Class
End Namespace
