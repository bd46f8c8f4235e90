' Prints Go problem diagrams onto paper pages. The module holds the drawing helpers: it renders
' one diagram through 棋盘图像数据_19 (board, stones, then grouped ko marks) and draws centred footer
' text. 试卷打印 drives a PrintDocument. 打印全部 resets the page counter DyYe and starts printing. Each
' PrintPage event first fills My一页参数 with that page's problem handles through 画_Auto, then draws a
' header, a frame of eight cells (two columns by four rows), each cell's diagram and "第 n 题"
' label, and the footer, and finally advances DyYe.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Namespace OBRONO
Module 围棋打印


    '打印主类
    Public Sub 打印一个参考图(ByRef g As Graphics, ByVal Tu As 一个参考图, ByVal MeSize As Integer, ByVal MLeft As Integer, ByVal MTop As Integer)
        Dim Mp As New Point(Amain.MyQjF.打印机Size)
        Dim Bj(100, 100) As Integer
        Dim BjZs As Integer
        ' Ko entries are regrouped into rows of Bj keyed by their J2 value; Bj is freshly zeroed
        ' here, which 打劫压缩 relies on.
        BjZs = 打劫压缩(Tu.劫X, Tu.劫Y, Tu.劫zs, Bj)
        Dim Pr As New 棋盘图像数据_19(MeSize, Tu.起步P.X, Tu.起步P.Y, Tu.结束P.X, Tu.结束P.Y, MLeft, MTop, Tu.棋盘大小)
        ' The board goes down first so that the stones and ko marks are painted over the grid.
        Pr.HQP_1(g)
        Pr.Is数字加粗 = Pr.智能判断是否用粗体(Tu.Kgg)
        Pr.打印棋盘上棋子(Tu.Kgg, g)
        Pr.打印打劫(Bj, BjZs, g)
    End Sub

    ''' <summary>
    ''' Identical to 打印一个参考图 except that the window is fixed to 1..13 on both axes, ignoring the
    ''' diagram's own 起步P and 结束P.
    ''' </summary>
    Public Sub 打印一个参考图_棋盘13(ByRef g As Graphics, ByVal Tu As 一个参考图, ByVal MeSize As Integer, ByVal MLeft As Integer, ByVal MTop As Integer)
        Dim Mp As New Point(Amain.MyQjF.打印机Size)
        Dim Bj(100, 100) As Integer
        Dim BjZs As Integer
        BjZs = 打劫压缩(Tu.劫X, Tu.劫Y, Tu.劫zs, Bj)
        Dim Pr As New 棋盘图像数据_19(MeSize, 1, 1, 13, 13, MLeft, MTop, Tu.棋盘大小)
        Pr.HQP_1(g)
        Pr.Is数字加粗 = Pr.智能判断是否用粗体(Tu.Kgg)
        Pr.打印棋盘上棋子(Tu.Kgg, g)
        Pr.打印打劫(Bj, BjZs, g)
    End Sub


    ''' <summary>
    ''' Centres the notice text horizontally, shifted 10 units left, with its top 80 units above the
    ''' page bottom; for example, an 800-wide page and 200-wide text give x = (800-200)/2-10 = 290.
    ''' </summary>
    Public Sub 打印广告(ByVal g As Graphics)
        Dim D1 As Integer = Amain.MyQjF.打印机Size.Y - 95
        Dim LL As Integer
        LL = TextRenderer.MeasureText(Amain.MyQjF.广告标注, New Font("宋体", 10)).Width
        g.DrawString(Amain.MyQjF.广告标注, New Font("宋体", 10), Brushes.Black, (Amain.MyQjF.打印机Size.X - LL) / 2 - 10, D1 + 15)
    End Sub
    ''' <summary>
    ''' Centres "第n页" 60 units above the bottom of the printer area.
    ''' </summary>
    Public Sub 打印页码(ByVal g As Graphics, ByVal Ye As Integer)
        Dim Tou As String = "第" + Ye.ToString + "页"
        Dim D1 As Integer = Amain.MyQjF.打印机Size.Y - 60
        Dim Lw As Integer
        Lw = TextRenderer.MeasureText(Tou, New Font("宋体", 10)).Width
        g.DrawString(Tou, New Font("宋体", 10), Brushes.Black, (Amain.MyQjF.打印机Size.X - Lw) / 2, D1)
    End Sub

    ''' <summary>
    ''' Flags entries 1..Szs whose parity does not match Atas by adding 1000: with Atas False odd
    ''' values are flagged, with Atas True even ones, so 3 becomes 1003. Zero and negative entries
    ''' and element 0 are left alone; the array is a reference, so the caller sees the change.
    ''' </summary>
    Public Sub 劫黑白数字转换(ByVal S() As Integer, ByVal Szs As Integer, ByVal Atas As Boolean)
        For i = 1 To Szs
            If S(i) > 0 Then
                If S(i) Mod 2 = 1 And Atas = False Then S(i) = S(i) + 1000
                If S(i) Mod 2 = 0 And Atas = True Then S(i) = S(i) + 1000
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same parity flagging over a 19x19 grid indexed from 1, so G must be at least 20x20.
    ''' </summary>
    Public Sub 盘面黑白数字转换(ByVal G(,) As Integer, ByVal Atas As Boolean)
        For i = 1 To 19
            For j = 1 To 19
                If G(i, j) > 0 Then
                    If G(i, j) Mod 2 = 1 And Atas = False Then G(i, j) = G(i, j) + 1000
                    If G(i, j) Mod 2 = 0 And Atas = True Then G(i, j) = G(i, j) + 1000
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Groups ko entries by equal J2. Each first occurrence opens row Bs with BJ(Bs,0)=J2 and
    ''' BJ(Bs,1)=J1, and later matches append their J1 at columns 2, 3 and so on; Bz keeps each
    ''' entry in exactly one row. Example: J2=(5,7,5), J1=(10,11,12) gives row 1 = 5,10,12 and row 2
    ''' = 7,11, and the function returns 2.
    ''' </summary>
    Public Function 打劫压缩(ByVal J1() As Integer, ByVal J2() As Integer, ByVal Jzs As Integer, ByVal BJ(,) As Integer) As Integer
        Dim Bs As Integer = 0
        Dim Bz(Jzs) As Boolean
        For i = 1 To Jzs
            If Bz(i) = False Then
                Bs = Bs + 1
                BJ(Bs, 0) = J2(i)
                BJ(Bs, 1) = J1(i)
                Bz(i) = True
                Dim j As Integer = 1
                Dim PD As Boolean = False
                For k = i + 1 To Jzs
                    If J2(k) = J2(i) And Bz(k) = False Then
                        j = j + 1
                        BJ(Bs, j) = J1(k)
                        Bz(k) = True
                    End If
                Next
            End If
        Next
        Return Bs
    End Function

    ''' <summary>
    ''' Simulates the ko list laid out Kuan cells wide. Each nonzero column 1..100 of a group takes
    ''' one cell, the group takes one more cell, and then a gap is inserted by 计算换劫位置. The row count
    ''' is the final Y, less one when the cursor sits at column 1 of an empty row. Example: Kuan=10,
    ''' one group of two entries: (1,1)→(3,1)→(4,1)→(6,1), giving 1 row.
    ''' </summary>
    Public Function 计算劫行数(ByVal Bj(,) As Integer, ByVal NewZs As Integer, ByVal Kuan As Integer) As Integer
        Dim HS As Integer
        Dim Jp As New Point(1, 1)
        For i = 1 To NewZs
            For j = 1 To 100
                ' Unused slots must be zero, otherwise they are counted as entries.
                If Bj(i, j) <> 0 Then Jp = 计算劫位置(Jp, Kuan)
            Next
            Jp = 计算劫位置(Jp, Kuan)
            Jp = 计算换劫位置(Jp, Kuan)
        Next
        HS = Jp.Y
        If Jp.X = 1 Then HS = HS - 1
        Return HS
    End Function

    ''' <summary>
    ''' Moves one cell right, wrapping to column 1 of the next row after column Kuan.
    ''' </summary>
    Public Function 计算劫位置(ByVal Jp As Point, ByVal Kuan As Integer) As Point
        Jp.X = Jp.X + 1
        If Jp.X > Kuan Then
            Jp.X = 1
            Jp.Y = Jp.Y + 1
        End If
        Return Jp
    End Function

    ''' <summary>
    ''' Within the last four columns (X &gt; Kuan-4) the next group starts on a new row; otherwise
    ''' two cells are skipped. With Kuan=10, X=7 wraps, while X=6 becomes 8.
    ''' </summary>
    Public Function 计算换劫位置(ByVal Jp As Point, ByVal Kuan As Integer) As Point
        If Jp.X > Kuan - 4 Then
            Jp.X = 1
            Jp.Y = Jp.Y + 1
            Return Jp
        Else
            Jp.X = Jp.X + 2
            Return Jp
        End If
    End Function
End Module

Partial Public Class 试卷打印
    ''' <summary>
    ''' Handles of the problems on the page being drawn, rebuilt by 画_Auto; a negative handle
    ''' selects the fixed diagram offset in 实际干活画.
    ''' </summary>
    Dim My一页参数 As Yu.Int集
    ''' <summary>
    ''' Every selected problem handle, read from index 1 up to Zs.
    ''' </summary>
    Public My题 As Yu.Int集
    ''' <summary>
    ''' Parallel to My题; "A" or "B" picks the library that 返回题型 reads.
    ''' </summary>
    Public My题类型 As Yu.串集
    ''' <summary>
    ''' Current page, 1-based; set to 1 by 打印全部 and incremented after each printed page.
    ''' </summary>
    Dim DyYe As Integer
    Dim My路 As Integer
    Dim MyIs封边 As Boolean
    Dim Z起步P As Point
    Dim Z宽高P As Point
    Dim My打印几页 As Integer
    Dim My第n页 As Integer
    Dim My第n试卷 As Integer
    Public 机构 As String
    Dim My试卷总数 As Integer
    Dim My一张试卷N页 As Integer
    ''' <summary>
    ''' Problems per page; 计算起步 has distinct positions only for cells 1..8, and a value of zero
    ''' would make 打印全部 divide by zero.
    ''' </summary>
    Dim MY一页N题 As Integer
    Private WithEvents My打印机 As Drawing.Printing.PrintDocument
    ''' <summary>
    ''' The page count is the ceiling of Zs / MY一页N题: 17 problems at 8 per page gives 2, plus 1 for
    ''' the remainder, so 3 pages.
    ''' </summary>
    Public Sub 打印全部()
        My第n页 = 1
        Dim Z1 As Integer = My题.Zs \ MY一页N题
        If My题.Zs Mod MY一页N题 > 0 Then Z1 = Z1 + 1
        My打印几页 = Z1
        DyYe = 1
        Me.My打印机.Print()
    End Sub

    ''' <summary>
    ''' Because 打印全部 sets My第n页 to 1, Id equals DyYe, and QB is the page's first problem index (page
    ''' 2 at 8 per page gives 9). If that index is past the end, the event stops without drawing.
    ''' </summary>
    Private Sub document_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles My打印机.PrintPage
        Dim pt As Point = e.MarginBounds.Location
        Dim Id As Integer = DyYe + My第n页 - 1
        Dim QB As Integer
        QB = (Id - 1) * MY一页N题 + 1
        If QB > My题.Zs Then
            e.HasMorePages = False
            Exit Sub
        End If
        画_Auto(QB)
        Dim 页 As New Yu.打印页(e)
        打印一页(页.Pe, DyYe)
        打印广告(页.Pe.Graphics)
        页.输出(e)


        ' HasMorePages stays True while the incremented DyYe is still within My打印几页, so the next
        ' event prints the following page.
        DyYe += 1
        If DyYe <= My打印几页 Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If


    End Sub
    ''' <summary>
    ''' Collects up to MY一页N题 handles from QB onward and stops at Zs, so the last page can hold
    ''' fewer; with 17 problems, page 3 gets only handle 17.
    ''' </summary>
    Private Sub 画_Auto(ByVal QB As Integer)
        My一页参数 = New Yu.Int集
        For i = 1 To MY一页N题
            If i - 1 + QB > My题.Zs Then Exit For
            My一页参数.添加(My题.GetH(i - 1 + QB))
        Next
    End Sub
    ''' <summary>
    ''' QB counts the problems on earlier pages and serves as the numbering offset, so cell i is
    ''' labelled QB+i.
    ''' </summary>
    Private Sub 打印一页(e As System.Drawing.Printing.PrintPageEventArgs, ByVal Ye As Integer)
        Dim QB As Integer = (Ye - 1) * MY一页N题
        实际干活画(e.Graphics, QB)
    End Sub
    ''' <summary>
    ''' The name label gets an underline out to X+120 and the date label sits at 80% of the width
    ''' with its line starting 50 units before it; both rest at 53 plus the text height, under text
    ''' drawn at y=50. The type summary goes just above the frame.
    ''' </summary>
    Public Sub 打印抬头(g As Graphics)
        Dim Strg As String = "姓名："
        Dim P1 As Point
        P1 = TextRenderer.MeasureText(Strg, New Font("宋体", 12))
        g.DrawString(Strg, New Font("宋体", 12), Brushes.Black, Z起步P.X, 50)
        g.DrawLine(Pens.Black, Z起步P.X + P1.X, 53 + P1.Y, Z起步P.X + 120, P1.Y + 53)
        Strg = "年    月    日"
        P1 = TextRenderer.MeasureText(Strg, New Font("宋体", 12))
        Dim LL As Integer = 0.8 * Z宽高P.X
        g.DrawString(Strg, New Font("宋体", 12), Brushes.Black, Z起步P.X + LL, 50)
        g.DrawLine(Pens.Black, Z起步P.X + LL - 50, 53 + P1.Y, Z起步P.X + LL + P1.X, P1.Y + 53)

        Dim TxKey As String = 报告最多题型排序()
        Strg = "题型:" + TxKey
        P1 = TextRenderer.MeasureText(Strg, New Font("宋体", 12))
        g.DrawString(Strg, New Font("宋体", 12), Brushes.Black, Z起步P.X, Z起步P.Y - P1.Y - 10)

    End Sub


    ''' <summary>
    ''' Vertical lines at 7%, 50% and 57% of the width and horizontal lines at the quarters split
    ''' the frame into eight cells, each with a 7% label strip on its left, matching 计算起步.
    ''' </summary>
    Private Sub 实际干活画(ByVal G As Graphics, ByVal QB As Integer)
        打印抬头(G)
        G.DrawRectangle(Pens.Black, Z起步P.X, Z起步P.Y, Z宽高P.X, Z宽高P.Y)
        Dim 试卷边 As Single = 0.07

        Dim x1, x2, x3 As Integer
        x1 = Z起步P.X + Z宽高P.X * 试卷边
        x2 = Z起步P.X + Z宽高P.X * 0.5
        x3 = Z起步P.X + Z宽高P.X * (0.5 + 试卷边)
        G.DrawLine(Pens.Black, x1, Z起步P.Y, x1, Z宽高P.Y + Z起步P.Y)
        G.DrawLine(Pens.Black, x2, Z起步P.Y, x2, Z宽高P.Y + Z起步P.Y)
        G.DrawLine(Pens.Black, x3, Z起步P.Y, x3, Z宽高P.Y + Z起步P.Y)
        Dim y1, y2, y3 As Integer
        y1 = Z起步P.Y + Z宽高P.Y * 0.25
        y2 = Z起步P.Y + Z宽高P.Y * 0.5
        y3 = Z起步P.Y + Z宽高P.Y * 0.75
        G.DrawLine(Pens.Black, Z起步P.X, y1, Z宽高P.X + Z起步P.X, y1)
        G.DrawLine(Pens.Black, Z起步P.X, y2, Z宽高P.X + Z起步P.X, y2)
        G.DrawLine(Pens.Black, Z起步P.X, y3, Z宽高P.X + Z起步P.X, y3)

        Dim sJs As Integer = QB
        For i = 1 To My一页参数.Zs
            Dim CBrush As New System.Drawing.SolidBrush(Color.Black)
            ' Left edge of cell i's label strip, i.e. the diagram area's start minus the 7% strip.
            Dim 标题框 As Point = New Point(计算起步(i).X - Z宽高P.X * 试卷边, 计算起步(i).Y)
            Dim MyTu As 一个参考图 = Get参考图_((DyYe - 1) * MY一页N题 + i)
            Dim N1, N2 As Integer
            ' The cell size N1 follows the diagram's right edge: 7→34, 8→30, 9→28, 10→26, 11→25,
            ' 12→23, and any other value→39.
            Select Case MyTu.结束P.X
                Case 7 + 0
                    N1 = 34
                Case 7 + 1
                    N1 = 30
                Case 7 + 2
                    N1 = 28
                Case 7 + 3

                    N1 = 26
                Case 7 + 4

                    N1 = 25
                Case 7 + 5
                    N1 = 23

                Case Else
                    N1 = 39

            End Select
            Dim BL As Integer
            BL = My路
            ' Without 封边 every cell is one unit smaller.
            If MyIs封边 = False Then N1 = N1 - 1
            Dim NN As Point = 计算起步(i)
            ' Negative handles use a fixed 4.5%/5% inset. Otherwise the inset depends on My路-9: 3
            ' or 2 gives 3%/3%, 1 or 0 gives 3.5%/3%, and anything else gives 3.5%/3.5%.
            If My一页参数.GetH(i) < 0 Then
                NN.X = NN.X + Z宽高P.X * 0.045
                NN.Y = NN.Y + Z宽高P.Y * 0.05

                围棋打印.打印一个参考图(G, MyTu, N1, NN.X, NN.Y)

            Else
                Select Case My路 - 9

                    Case 3
                        NN.X = NN.X + Z宽高P.X * 0.03
                        NN.Y = NN.Y + Z宽高P.Y * 0.03
                    Case 2

                        NN.X = NN.X + Z宽高P.X * 0.03
                        NN.Y = NN.Y + Z宽高P.Y * 0.03
                    Case 1
                        NN.X = NN.X + Z宽高P.X * 0.035
                        NN.Y = NN.Y + Z宽高P.Y * 0.03
                    Case 0
                        NN.X = NN.X + Z宽高P.X * 0.035

                        NN.Y = NN.Y + Z宽高P.Y * 0.03

                    Case Else
                        NN.X = NN.X + Z宽高P.X * 0.035

                        NN.Y = NN.Y + Z宽高P.Y * 0.035

                End Select

                围棋打印.打印一个参考图(G, MyTu, N1, NN.X, NN.Y)

            End If


            ' "第", the number and "题" are stacked at 30%, 46% and 63% of the row height, which is
            ' a quarter of the frame.
            Dim tttF As Font = New Font("宋体", 16)

            Dim ZifuLayout As RectangleF = New RectangleF(标题框.X + Z宽高P.X * 试卷边 * 0.2, 标题框.Y + Z宽高P.Y * 0.25 * 0.3, Z宽高P.X * 试卷边, 50)
            G.DrawString("第", tttF, CBrush, ZifuLayout)
            Dim 右 As Integer
            ' Two-digit numbers start further left (20% of the strip instead of 35%) so that they
            ' stay centred; problem 10 uses 20%.
            If sJs + i > 9 Then
                右 = 标题框.X + Z宽高P.X * 试卷边 * 0.2
            Else
                右 = 标题框.X + Z宽高P.X * 试卷边 * 0.35
            End If

            ZifuLayout = New RectangleF(右, 标题框.Y + Z宽高P.Y * 0.25 * 0.46, Z宽高P.X * 试卷边, 50)
            G.DrawString((sJs + i).ToString, tttF, CBrush, ZifuLayout)

            ZifuLayout = New RectangleF(标题框.X + Z宽高P.X * 试卷边 * 0.2, 标题框.Y + Z宽高P.Y * 0.25 * 0.63, Z宽高P.X * 试卷边, 50)
            G.DrawString("题", tttF, CBrush, ZifuLayout)
            tttF.Dispose()
            CBrush.Dispose()


        Next
        打印页码_(G, DyYe, My打印几页)

    End Sub

    ''' <summary>
    ''' Odd M gives the left column and even M the right column, with row (M-1)\2 at quarter
    ''' heights; any M outside 1..7 maps to the bottom-right cell.
    ''' </summary>
    Private Function 计算起步(ByVal M As Integer) As Point
        Dim 试卷边 As Single = 0.07


        Select Case M
            Case 1
                Return New Point(Z起步P.X + Z宽高P.X * 试卷边, Z起步P.Y)
            Case 2
                Return New Point(Z起步P.X + Z宽高P.X * (0.5 + 试卷边), Z起步P.Y)
            Case 3
                Return New Point(Z起步P.X + Z宽高P.X * 试卷边, Z起步P.Y + Z宽高P.Y * 0.25)
            Case 4
                Return New Point(Z起步P.X + Z宽高P.X * (0.5 + 试卷边), Z起步P.Y + Z宽高P.Y * 0.25)
            Case 5
                Return New Point(Z起步P.X + Z宽高P.X * 试卷边, Z起步P.Y + Z宽高P.Y * 0.5)
            Case 6
                Return New Point(Z起步P.X + Z宽高P.X * (0.5 + 试卷边), Z起步P.Y + Z宽高P.Y * 0.5)
            Case 7
                Return New Point(Z起步P.X + Z宽高P.X * 试卷边, Z起步P.Y + Z宽高P.Y * 0.75)
            Case Else
                Return New Point(Z起步P.X + Z宽高P.X * (0.5 + 试卷边), Z起步P.Y + Z宽高P.Y * 0.75)

        End Select
    End Function


    ''' <summary>
    ''' H indexes the main library when is大库 is True, otherwise the custom one. A problem (is题目
    ''' True) asks Get参考图 for False, and then the diagram's edges are fitted to the problem's
    ''' horizontal and vertical extent.
    ''' </summary>
    Private Function Get参考图_死活(ByVal H As Integer, ByVal is大库 As Boolean, ByVal is题目 As Boolean) As 一个参考图
        Dim Tx As 一个参考图 = New 一个参考图
        Dim 当前死活 As SH.死活题
        If is大库 = True Then
            当前死活 = New SH.死活题(Amain.MyQj.当前死活库.题J(H))

        Else
            当前死活 = New SH.死活题(Amain.MyQj.自定义死活库.题J(H))
        End If

        If is题目 Then
            Tx = 当前死活.Get参考图(False)
        Else
            Tx = 当前死活.Get参考图(True)
        End If

        自动调边(当前死活.自动判别大小_横(), 当前死活.自动判别大小_竖(), Tx)

        Return Tx


    End Function
    ''' <summary>
    ''' Any other library code returns 0, which becomes "0"; the caller then counts it in HXZS(0),
    ''' which the ranking skips.
    ''' </summary>
    Private Function 返回题型(ByVal H As Integer, ByVal S As String) As String
        If S = "A" Then
            Return CStr(Amain.MyQj.当前死活库.Get题型(H))
        ElseIf S = "B" Then
            Return CStr(Amain.MyQj.自定义死活库.Get题型(H))
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Tallies the type numbers of the current page's problems into HXZS(1..200), then repeatedly
    ''' takes the largest count, appends that type's name and zeroes it, stopping at a zero count.
    ''' For example, five of type 4 and three of type 2 give "name4 name2". More than three types
    ''' add " ....", and a type number above 200 overruns HXZS.
    ''' </summary>
    Public Function 报告最多题型排序() As String
        Dim 排序 As Yu.串集
        Dim HXZS(200) As Integer
        Dim QB As Integer
        QB = (DyYe - 1) * MY一页N题 + 1
        Dim ZM As Integer
        If QB + MY一页N题 - 1 > My题.Zs Then
            ZM = My题.Zs
        Else
            ZM = QB + MY一页N题 - 1
        End If

        For i = QB To ZM
            Dim 类型 As Integer = 返回题型(My题.GetH(i), My题类型.GetStr(i))
            HXZS(类型) = HXZS(类型) + 1
        Next
        Dim LL As New Yu.Int集
        For i = 1 To 200
            LL.添加(HXZS(i))
        Next
        排序 = New Yu.串集
        Dim j As Integer
        Do
            ' Positions in LL must match type numbers, since j indexes 类型串集 directly.
            j = LL.查找最大
            If LL.GetH(j) = 0 Then Exit Do
            排序.添加(Amain.MyQj.类型串集.Get串(j))
            LL.PutH(j, 0)
        Loop
        If 排序.串zs = 0 Then
            Return ""
        ElseIf 排序.串zs = 1 Then
            Return 排序.GetStr(1)
        ElseIf 排序.串zs = 2 Then
            Return 排序.GetStr(1) + " " + 排序.GetStr(2)
        ElseIf 排序.串zs = 3 Then
            Return 排序.GetStr(1) + " " + 排序.GetStr(2) + " " + 排序.GetStr(3)
        Else
            Return 排序.GetStr(1) + " " + 排序.GetStr(2) + " " + 排序.GetStr(3) + " ...."
        End If


    End Function
    ''' <summary>
    ''' The text is the organisation name followed by total-page, so with 3 pages, page 2 reads "X
    ''' 3-2"; it is centred 50 units above the bottom.
    ''' </summary>
    Public Sub 打印页码_(ByVal g As Graphics, ByVal Ye As Integer, ByVal Zye As Integer)

        Dim Tou As String = 机构 + "  " + Zye.ToString + "-" + Ye.ToString
        Dim D1 As Integer = Amain.MyQjF.打印机Size.Y - 50
        Dim Lw As Integer
        Lw = TextRenderer.MeasureText(Tou, New Font("宋体", 12)).Width
        g.DrawString(Tou, New Font("宋体", 12), Brushes.Black, (Amain.MyQjF.打印机Size.X - Lw) / 2, D1)
    End Sub

End Class
End Namespace
