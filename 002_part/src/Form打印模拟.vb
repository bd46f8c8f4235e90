Imports System.Drawing.Printing
Partial Public Class Form打印模拟

    Private MyMaxP As Point
    Private Startp As Point
    ''' <summary>
    ''' Outline rectangle used by 清除模拟范围 and 画模拟范围; Load places it at Startp with size 18.
    ''' </summary>
    Private My当前参数 As OBRONO.模拟位置
    ''' <summary>
    ''' Slots are 1-based and index 0 is never filled; 12 slots fit the largest layout, 3*4.
    ''' </summary>
    Private My参数(12) As OBRONO.模拟位置
    ''' <summary>
    ''' Number of filled slots in My参数; 画_Auto resets it to 0 for each page it lays out.
    ''' </summary>
    Private My参数Zs As Integer
    ''' <summary>
    ''' Selected problem numbers in order; Zs is their count and GetH(i) returns the i-th number.
    ''' </summary>
    Private My题 As New 围棋题目.Yu.Int集
    Private MyList集 As 佳弈作业打印.Yu.串集
    ''' <summary>
    ''' Relative page counter during printing: set to 1 before Print and raised by one after each
    ''' printed page.
    ''' </summary>
    Private DyYe As Integer  '第几页
    Private Is修改 As Boolean
    ' Layout and margins start as those of the designer's checked RadioButton2 (2*3).
    Private My左边距 As Integer = 80
    Private My上边距 As Integer = 80
    Private My横间距 As Integer = 60
    Private My竖间距 As Integer = 60

    ''' <summary>
    ''' Pages to print starting at the current page; every preview refresh resets it to 1.
    ''' </summary>
    Private My打印几页 As Integer
    ''' <summary>
    ''' Current preview page, 1-based; 自动模拟打印 clamps it to the page count.
    ''' </summary>
    Private My第n页 As Integer
    Private MyYP As New Point(2, 3)   '横着，竖着
    ''' <summary>
    ''' WithEvents lets document_PrintPage handle PrintPage for this document.
    ''' </summary>
    Private WithEvents My打印机 As New PrintDocument
    '打印
    Private Function Get本页起步题数() As Integer
        ' Page n starts at (n-1)*X*Y+1: page 3 of a 3*4 layout starts at problem 25.
        '共几n页
        Get本页起步题数 = ((My第n页 - 1) * MyYP.X * MyYP.Y) + 1
    End Function
    ''' <summary>
    ''' The absolute page is Dye = DyYe + My第n页 - 1. With the preview on page 3 and DyYe = 2, Dye is
    ''' 4, and a 2*3 layout gives first problem N_No = 3*6+1 = 19.
    ''' </summary>
    Private Sub document_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles My打印机.PrintPage
        Dim Dye As Integer
        Dim N_No As Integer 'N起步号
        Dim P As Point
        P = e.MarginBounds.Location
        '组织数据

        Dye = DyYe + My第n页 - 1
        '超出页
        N_No = (Dye - 1) * MyYP.X * MyYP.Y + 1

        ' Stops without printing when the page would begin past the last selected problem.
        If N_No > My题.Zs Then
            e.HasMorePages = False
            Exit Sub
        End If
        画_Auto(Amain.MyQjC.Is无界面, N_No)
        Dim 页 As New 佳弈作业打印.Yu.打印页(e)
        打印一页(页.Pe, DyYe)
        ' Each printed page counts toward the daily total checked by ToolStripButton11 and
        ' Label页数.
        Amain.MyQjC.已经打印页 = Amain.MyQjC.已经打印页 + 1
        OBRONO.围棋打印.打印广告(页.Pe.Graphics)
        页.输出(e)
        DyYe = DyYe + 1
        ' DyYe has already been advanced. With My打印几页 = 2 it reaches 2 after the first page, so
        ' printing continues, and 3 after the second, so printing stops.
        If DyYe <= My打印几页 Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If
    End Sub
    ''' <summary>
    ''' Draws every filled slot onto the given page's graphics at its stored position and size.
    ''' </summary>
    Private Sub 打印一页(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Ye As Integer)
        Dim T As OBRONO.一个参考图
        Dim i As Integer
        PictureBox1.Image = New Bitmap(800, 1100)
        For i = 1 To My参数Zs
            T = GetT(My参数(i).编号)
            OBRONO.围棋打印.打印一个参考图(e.Graphics, T, My参数(i).大小, My参数(i).Left, My参数(i).Top)
        Next i
    End Sub
    '得到一个图
    Private Function GetT(ByVal H As Integer) As OBRONO.一个参考图
        ' H is a problem number in the current library; the problem's reference diagram is
        ' returned.
        Dim Ti As SH.死活题
        Ti = New SH.死活题(Amain.MyQj.当前死活库.题J(H))
        '调整范围
        GetT = Ti.Get参考图()
    End Function
    '3.12 应该用不到此函数
    Public Function Is小字体() As Boolean
        ' Forms wider than 620 pixels use the normal font.
        If Me.Width > 620 Then Return False Else Return True
    End Function
    '窗体第一次调试
    Private Sub Form打印模拟_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim M1 As Graphics
        ' The form is as wide as the printer page plus Panel2 plus a 100-pixel gap, with Panel1
        ' placed to the right of that gap.
        Me.Width = Amain.MyQjF.打印机Size.X + Panel2.Width + 100
        Me.Height = 围棋题目.Yu.YuClass.全局变量Screen.Y
        Me.Left = ((围棋题目.Yu.YuClass.全局变量Screen.X - Me.Width) / 2)
        Me.Top = 0
        With Panel1
            .Location = New Point(Panel2.Width + 100, 0)
            .Size = New Point(Amain.MyQjF.打印机Size.X, Me.Height - 30)
        End With
        With PictureBox1

            .Location = New Point(0, 0)
            .Size = New Point(Amain.MyQjF.打印机Size.X, Amain.MyQjF.打印机Size.Y)
            .BackColor = Color.WhiteSmoke
        End With
        PictureBox1.Image = New Bitmap(Amain.MyQjF.打印机Size.X, Amain.MyQjF.打印机Size.Y)
        M1 = Graphics.FromImage(PictureBox1.Image)
        With Panel2
            .Left = 50
            ' Panel2 is centred vertically; Panel高级 sits 30 pixels below Panel2's top and Panel3
            ' sits 30 pixels below Panel高级.
            .Top = (Me.Height - .Height) / 2
        End With
        With Panel高级

            .Left = 50
            .Top = Panel2.Top + 30
        End With
        With Panel3

            .Left = 50
            .Top = Panel高级.Top + Panel高级.Height + 30
        End With
        My当前参数.Left = Startp.X
        My当前参数.Top = Startp.Y
        My当前参数.大小 = 18
        边距显示()
    End Sub
    ''' <summary>
    ''' Draws onto the existing PictureBox1.Image, so callers must create that image first.
    ''' </summary>
    Private Sub 显示一个图(ByVal Cs As OBRONO.模拟位置)
        Dim T As OBRONO.一个参考图
        T = GetT(Cs.编号)
        Dim G As Graphics
        G = Graphics.FromImage(PictureBox1.Image)
        OBRONO.围棋打印.打印一个参考图(G, T, Cs.大小, Cs.Left, Cs.Top)
    End Sub
    '画模拟图
    Private Sub PictureBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub
    Private Sub PictureBox1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDoubleClick
        Dim N As Integer
        ' isHaveP returns 0 when no slot contains the clicked point.
        N = isHaveP(New Point(e.X, e.Y))
        If N = 0 Then Exit Sub
    End Sub

    ''' <summary>
    ''' True only when S1 lies within M of S2 on either side; equal values return False. With M =
    ''' 30, (100,120) is True and (100,131) is False.
    ''' </summary>
    Private Function Is接近(ByVal S1 As Integer, ByVal S2 As Integer, ByVal M As Integer) As Boolean
        If S1 < S2 And S1 + M >= S2 Then Return True
        If S1 > S2 And S1 - M <= S2 Then Return True
        Return False
    End Function
    '返回偏向值
    Private Function 自动调整左边距(ByVal S As Integer) As Integer
        Dim M As Integer = 30, i As Integer
        For i = 1 To My参数Zs
            If Is接近(S, My参数(i).Left, M) = True Then Return My参数(i).Left
        Next i
        Return (S)
    End Function
    '返回偏向值
    Private Function 自动调整上边距(ByVal S As Integer) As Integer
        Dim M As Integer = 30, i As Integer
        For i = 1 To My参数Zs
            If Is接近(S, My参数(i).Top, M) = True Then Return My参数(i).Top
        Next i
        Return (S)
    End Function
    '检测有没有重复
    Private Function isHaveP(ByVal P As Point) As Integer
        Dim i As Integer
        For i = 1 To My参数Zs
            If My参数(i).is某点Have(P) Then Return i
        Next i
        Return 0
    End Function
    '检测有没有重复
    Private Function isHaveH(ByVal H As Integer) As Integer
        Dim i As Integer
        For i = 1 To My参数Zs
            If My参数(i).编号 = H Then Return i
        Next i
        Return 0
    End Function
    Private Sub 重画()
        Dim M1 As Graphics
        Dim i As Integer
        ' A fresh white page is built each time. Diagrams are drawn in My参数 order, and
        ' OBRONO.围棋打印.打印广告 is drawn last.
        PictureBox1.Image = New Bitmap(800, 1150)
        M1 = Graphics.FromImage(PictureBox1.Image)
        M1.Clear(Color.White)
        For i = 1 To My参数Zs
            显示一个图(My参数(i))
        Next i
        OBRONO.围棋打印.打印广告(M1)
    End Sub
    ''' <summary>
    ''' is计算大小 chooses between fitting a new diagram size and reusing the size shown in Label大小.
    ''' </summary>
    Private Sub 自动模拟打印(ByVal is计算大小 As Boolean)
        Dim M As Graphics
        Dim N起点 As Integer
        Dim YZs As Integer
        Label1.Text = My题.Zs.ToString
        '1 先计算出多少页
        YZs = 计算页数()
        Label总页数.Text = "共" + YZs.ToString + "页"
        ' With no problems YZs is 0, so the page is clamped to 0 and then raised to 1.
        If My第n页 > YZs Then My第n页 = YZs
        If My第n页 = 0 Then My第n页 = 1
        TextBox页.Text = My第n页.ToString
        PictureBox1.Image = New Bitmap(800, 1150)
        ' Any refresh sets the print count back to 1, so a count chosen in Label页数 lasts only
        ' until the next change.
        My打印几页 = 1
        Label页数.Text = My打印几页.ToString
        ' With no problems the preview is left as a blank bitmap and no layout is made.
        If My题.Zs = 0 Then Exit Sub
        M = Graphics.FromImage(PictureBox1.Image)
        M.Clear(Color.White)
        N起点 = Get本页起步题数()
        画_Auto(is计算大小, N起点)
        重画()
    End Sub
    ''' <summary>
    ''' Draws a white outline over the rectangle that 画模拟范围 drew at the same spot, hiding it.
    ''' </summary>
    Private Sub 清除模拟范围()
        Dim M As Graphics
        M = Graphics.FromImage(PictureBox1.Image)
        M.DrawRectangle(Pens.White, My当前参数.Left, My当前参数.Top, My当前参数.Width, My当前参数.Height)
        PictureBox1.Refresh()
    End Sub
    Private Sub 画模拟范围(ByVal P As Point)
        Dim M As Graphics
        M = Graphics.FromImage(PictureBox1.Image)
        ' The outline uses the current size of My当前参数 at point P.
        M.DrawRectangle(Pens.YellowGreen, P.X, P.Y, My当前参数.Width, My当前参数.Height)
        PictureBox1.Refresh()

    End Sub

    Private Sub Form打印模拟_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim N As Integer
        ' Top is clamped between -(PictureBox1.Height - Panel1.Height + 50) and 0. For a
        ' 1100-pixel image in a 900-pixel panel the range is -250 to 0.
        N = PictureBox1.Top + e.Delta
        If N > 0 Then N = 0
        If N < (PictureBox1.Height - Panel1.Height + 50) * -1 Then
            N = (PictureBox1.Height - Panel1.Height + 50) * -1
        End If
        PictureBox1.Top = N
    End Sub
    ''' <summary>
    ''' Scrolls the preview by the wheel delta, using the same clamp as the form handler.
    ''' </summary>
    Private Sub Panel1_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseWheel
        Dim N As Integer
        N = PictureBox1.Top + e.Delta
        If N > 0 Then N = 0
        If N < (PictureBox1.Height - Panel1.Height + 50) * -1 Then
            N = (PictureBox1.Height - Panel1.Height + 50) * -1
        End If
        PictureBox1.Top = N
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Function Get页n图() As Integer
        Get页n图 = MyYP.X * MyYP.Y
    End Function
    '设置自动计数
    Private Sub 自动计数()
        If RadioButton1.Checked Then
            MyYP.X = 3
            MyYP.Y = 4
        ElseIf RadioButton2.Checked Then
            MyYP.X = 2
            MyYP.Y = 3
        ElseIf RadioButton3.Checked Then

            MyYP.X = 1
            MyYP.Y = 2
        ElseIf RadioButton4.Checked Then
            MyYP.Y = 1
            MyYP.X = 1
        ElseIf RadioButton5.Checked Then

            MyYP.X = 2
            MyYP.Y = 4
        ElseIf RadioButton6.Checked Then
            MyYP.Y = 3
            MyYP.X = 3
        End If
    End Sub
    ''' <summary>
    ''' Returns layout codes 1 to 6 in the same order as the radios, or 0 when MyYP matches none of
    ''' them.
    ''' </summary>
    Private Function GetMode() As Integer
        自动计数()
        If MyYP.X = 3 And MyYP.Y = 4 Then Return 1
        If MyYP.X = 2 And MyYP.Y = 3 Then Return 2
        If MyYP.X = 1 And MyYP.Y = 2 Then Return 3
        If MyYP.X = 1 And MyYP.Y = 1 Then Return 4
        If MyYP.X = 2 And MyYP.Y = 4 Then Return 5
        If MyYP.X = 3 And MyYP.Y = 3 Then Return 6
        Return 0
    End Function
    '计算最大Size
    Private Function 计算最大Size(ByVal H As Integer, ByVal S As Integer) As Integer
        Dim Hi, Vi As Integer
        Dim M图 As Point = Get最大格数()
        Hi = (H - My横间距) \ M图.X
        Vi = (S - My竖间距) \ M图.Y
        If Hi > Vi Then Return (Vi) Else Return (Hi)
    End Function
    '获得最大格数
    Private Function Get最大格数() As Point
        Dim Ti As Integer
        Dim Ti题 As SH.死活题
        Dim Ti图 As OBRONO.一个参考图
        Dim MZs As Integer '多少个
        Dim N起点 As Integer
        N起点 = Get本页起步题数()
        ' Scans this page's problems, capped at the count. On page 2 of a 2*3 layout N起点 is 7 and
        ' MZs is 12, so the size fits the largest diagram among problems 7 to 12.
        MZs = MyYP.X * MyYP.Y + N起点 - 1
        If My题.Zs < MZs Then MZs = My题.Zs
        Dim Int格X, Int格Y As Integer
        Int格X = 0 : Int格Y = 0
        Dim PP As 佳弈作业打印.Yu.PSingLe
        For Ti = N起点 To MZs
            Ti题 = New SH.死活题(Amain.MyQj.当前死活库.题J(My题.GetH(Ti)))
            Ti图 = Ti题.Get参考图()
            PP = Ti图.Get打印格数含劫()
            If PP.X > Int格X Then Int格X = PP.X
            If PP.Y > Int格Y Then Int格Y = PP.Y
        Next Ti

        Return (New Point(Int格X, Int格Y))
    End Function
    '开始画图(数据要排序），QB起步位置
    '大小要重新算
    ''' <summary>
    ''' 如果QB无效，从上次开始画
    ''' </summary>
    ''' <param name="Is重算大小">重算大小，翻页不变大小，其他经常变小</param>
    ''' <param name="QB">开始数，这一页开始数</param>
    ''' <remarks></remarks>
    Private Sub 画_Auto(ByVal Is重算大小 As Boolean, ByVal QB As Integer)

        Dim W横, H竖 As Integer
        Dim dX, dY As Integer
        Dim ModeT As Integer
        Dim js大小, jsTop As Integer
        Dim MyLeft, MyTop As Integer
        MyLeft = My左边距
        MyTop = My上边距

        ' Slot count restarts so the page is rebuilt from slot 1.
        My参数Zs = 0
        dX = MyLeft : dY = MyTop '起步位置
        jsTop = 0 : js大小 = 0
        H竖 = 0 : W横 = 0
        ModeT = GetMode()
        ' Cell pitch in pixels per layout. For mode 0 both stay 0, so every slot lands at the
        ' margins.
        Select Case ModeT
            Case 1

                W横 = 250
                H竖 = 270
            Case 2
                W横 = 350
                H竖 = 370
            Case 3
                W横 = 530
                H竖 = 550
            Case 4
                W横 = 680
                H竖 = 1000
            Case 5
                W横 = 350
                H竖 = 270
            Case 6
                W横 = 250
                H竖 = 370

        End Select
        ' Without recalculation the size is read back from Label大小, which keeps the last computed
        ' or user-entered value.
        If Is重算大小 Then
            js大小 = 计算最大Size(W横, H竖)
            Label大小.Text = js大小.ToString
        Else
            js大小 = Val(Label大小.Text)
        End If


        ' Odd sizes are raised to the next even value, so 29 becomes 30.
        If js大小 Mod 2 = 1 Then js大小 = js大小 + 1
        Dim jY, jX As Integer
        For jY = 1 To MyYP.Y '竖上下
            For jX = 1 To MyYP.X '横左右
                My参数Zs = My参数Zs + 1
                ' With 8 problems on page 2 of a 2*3 layout (QB = 7), slots 1 and 2 take problems
                ' 7 and 8. The third slot would need problem 9, so the loop ends with My参数Zs = 2.
                If My参数Zs + QB - 1 > My题.Zs Then
                    My参数Zs = My参数Zs - 1
                    Exit Sub
                End If
                ' Column jX starts at the margin plus (jX-1) cell widths; in mode 2 with a margin
                ' of 80, column 2 starts at 430.
                My参数(My参数Zs).Left = dX + ((jX - 1) * W横)
                My参数(My参数Zs).Top = dY + ((jY - 1) * H竖)
                My参数(My参数Zs).大小 = js大小
                My参数(My参数Zs).编号 = My题.GetH(My参数Zs + QB - 1)

            Next jX
        Next jY
        ' This is reached only when every slot is filled, so the count equals X*Y.
        My参数Zs = Get页n图()
    End Sub
    '左边距
    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        My左边距 = 80
        My上边距 = 80
        My横间距 = 60
        My竖间距 = 60
        边距显示()
        自动模拟打印(True)
    End Sub
    Private Sub RadioButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.Click
        My左边距 = 100
        My上边距 = 200
        My横间距 = 40
        My竖间距 = 40
        边距显示()
        自动模拟打印(True)
    End Sub

    Private Sub RadioButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.Click
        My左边距 = 200
        My上边距 = 130
        My横间距 = 40
        My竖间距 = 80
        边距显示()
        自动模拟打印(True)
    End Sub
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        My左边距 = 60
        My上边距 = 60
        My横间距 = 40
        My竖间距 = 40
        边距显示()
        自动模拟打印(True)

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub PictureBox1_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseWheel
        Dim N As Integer
        N = PictureBox1.Top + e.Delta
        If N > 0 Then N = 0
        If N < (PictureBox1.Height - Panel1.Height + 50) * -1 Then
            N = (PictureBox1.Height - Panel1.Height + 50) * -1
        End If
        PictureBox1.Top = N
    End Sub
    '
    Private Sub Label左边距_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label左边距.Click
        Dim S As String
        S = InputBox("请输入左边距（" + My左边距.ToString + "）", "俞斌围棋棋谱管理程序")
        If Val(S) = 0 Then Exit Sub
        My左边距 = Val(S)
        Label左边距.Text = My左边距.ToString
        自动模拟打印(True)
    End Sub

    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged

    End Sub

    Private Sub RadioButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.Click
        My左边距 = 100
        My上边距 = 60
        My横间距 = 60
        My竖间距 = 40
        边距显示()
        自动模拟打印(True)
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged

    End Sub

    Private Sub Label横间距_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label横间距.Click
        Dim S As String
        S = InputBox("请输入图横间距（" + My横间距.ToString + "）", "俞斌围棋棋谱管理程序")
        If Val(S) = 0 Then Exit Sub
        My横间距 = Val(S)
        Label横间距.Text = My横间距.ToString
        自动模拟打印(True)
    End Sub
    Private Sub Label上边距_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label上边距.Click
        Dim S As String
        S = InputBox("请输入上边距（" + My上边距.ToString + "）", "俞斌围棋棋谱管理程序")
        If Val(S) = 0 Then Exit Sub
        My上边距 = Val(S)
        Label上边距.Text = My上边距.ToString
        自动模拟打印(True)
    End Sub
    Private Sub 边距显示()
        Label上边距.Text = My上边距.ToString
        Label左边距.Text = My左边距.ToString
        Label横间距.Text = My横间距.ToString
        Label竖间距.Text = My竖间距.ToString
    End Sub
    Private Sub Label竖间距_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label竖间距.Click
        Dim S As String
        S = InputBox("请输入图竖间距（" + My竖间距.ToString + "）", "俞斌围棋棋谱管理程序")
        If Val(S) = 0 Then Exit Sub
        My竖间距 = Val(S)
        Label竖间距.Text = My竖间距.ToString
        自动模拟打印(True)
    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged

    End Sub

    Private Sub Form打印模拟_Move(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub RadioButton6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.CheckedChanged

    End Sub

    Private Sub RadioButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.Click
        My左边距 = 50
        My上边距 = 100
        My横间距 = 40
        My竖间距 = 40
        边距显示()
        自动模拟打印(True)
    End Sub

    ''' <summary>
    ''' Values below 10 are ignored. The text is stored as typed and read back with Val, so "25abc"
    ''' gives 25; the refresh passes False so this size is kept.
    ''' </summary>
    Private Sub Label大小_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label大小.Click
        Dim S As String
        S = InputBox("请输入图大小（" + Label大小.Text + "）", "佳弈围棋")
        If Val(S) < 10 Then Exit Sub
        Label大小.Text = S
        自动模拟打印(False)

    End Sub

    Private Sub Button添加_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    '重新
    Public Sub 重新计算()
        Dim S(2000) As String
        Dim I As Integer
        分解字符串(TextBox1.Text, S, I)
        My题.Zs = 0
        Dim J As Integer
        For J = 1 To I
            If Val(S(J)) <= Amain.MyQj.当前死活库.Z总数 And Val(S(J)) > 0 Then My题.添加_No重复(Val(S(J)))
        Next J
    End Sub
    ''' <summary>
    ''' Accepts character codes 48 through 58 inclusive; any other character ends the number being
    ''' read.
    ''' </summary>
    Private Function isok字符(ByVal S As Integer) As Boolean
        If S < 48 Then Return (False)
        If S > 58 Then Return (False)
        Return (True)
    End Function
    '分行
    Private Sub 分解字符串(ByVal S As String, ByVal d() As String, ByRef Dzs As Integer)
        Dim OS As Integer
        Dim i As Integer
        Dzs = 0
        Dim bl As Boolean
        Dim Tst As String = ""
        bl = False
        For i = 1 To Len(S)
            OS = Asc(Mid(S, i, 1))
            If Not isok字符(OS) Then
                If bl Then
                    bl = False
                    Dzs = Dzs + 1
                    d(Dzs) = Tst
                    Tst = ""
                End If
            Else
                Tst = Tst + Mid(S, i, 1)
                bl = True
            End If
            ' Scanning stops once 1999 entries are stored, which keeps the index within the
            ' 2000-entry array from 重新计算.
            If Dzs > 1998 Then Exit Sub
        Next i
        If Tst <> "" Then Dzs = Dzs + 1 : d(Dzs) = Tst
    End Sub


    ''' <summary>
    ''' Any edit reparses the list and redraws while keeping the current diagram size.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        重新计算()
        自动模拟打印(False)
    End Sub
    '计算多少页
    Private Function 计算页数() As Integer
        自动计数()
        Dim Z As Integer
        Dim YZs As Integer
        YZs = MyYP.X * MyYP.Y
        Z = My题.Zs \ YZs
        If My题.Zs Mod YZs > 0 Then
            Return (Z + 1)
        Else
            Return (Z)
        End If
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Panel高级.Visible = False
        Panel2.Enabled = True
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged

    End Sub

    Private Sub Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Moves to the next page only when one exists; the previous-page button stops at page 1.
        If My第n页 >= 计算页数() Then
            Exit Sub
        End If
        My第n页 = My第n页 + 1
        自动模拟打印(True)

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If My第n页 < 2 Then Exit Sub
        My第n页 = My第n页 - 1
        自动模拟打印(True)

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Panel3.Visible = False
        Panel2.Visible = True
    End Sub
    ''' <summary>
    ''' Regenerates the library search from the difficulty in TextBox难 and the type in LabelTx. Up
    ''' to 2000 matching problem numbers are written, comma-separated, into TextBox1, whose
    ''' TextChanged event reparses and redraws.
    ''' </summary>
    Private Sub 干活()
        Dim Nd难度 As Integer
        Dim NType As Integer
        Dim DT As String
        Dim i As Integer
        Dim M总zs As Integer
        ' Does nothing when the current library search total is 0.
        If Amain.MyQj.当前库检索.Z总数 = 0 Then Exit Sub
        Nd难度 = Val(TextBox难.Text)

        NType = Amain.MyQj.类型串集.GetH(LabelTx.Text)
        Amain.MyQj.当前库检索.重新生成(Nd难度, NType, 0)
        TextBox1.Text = ""
        M总zs = Amain.MyQj.当前库检索.Z检索总数
        If M总zs > 2000 Then M总zs = 2000
        DT = ""
        For i = 1 To M总zs
            If i <> 1 Then
                DT = DT + "," + Amain.MyQj.当前库检索.Get题号(i).ToString
            Else
                DT = Amain.MyQj.当前库检索.Get题号(i).ToString
            End If
        Next i
        ' The page is reset before TextBox1 is set, so the redraw it triggers starts at page 1.
        My第n页 = 1
        TextBox1.Text = DT

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        干活()
    End Sub

    Private Sub LabelTx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelTx.Click
        Dim NType As Integer
        Dim s As String

        s = FormGet棋手名.返回类型名()

        ' 干活 reads the type from LabelTx.Text, so an empty choice searches with the type found for
        ' 全部.
        If s = "" Then
            LabelTx.Text = "全部"
        Else
            LabelTx.Text = s
        End If
        NType = Amain.MyQj.类型串集.GetH(s)
        干活()

    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Panel3.Visible = False
        Panel2.Enabled = True
    End Sub

    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim N难 As Integer
        N难 = Val(TextBox难.Text)
        ' Difficulty rises by one but never past 16; the lowering button stops at 0.
        If N难 > 15 Then Exit Sub
        TextBox难.Text = (N难 + 1).ToString
        干活()

    End Sub

    Private Sub Button6_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim N难 As Integer
        N难 = Val(TextBox难.Text)
        If N难 < 1 Then Exit Sub
        TextBox难.Text = (N难 - 1).ToString
        干活()

    End Sub
    '直接打印
    Public Sub 直接打印()
        Dim I As Integer
        For I = 1 To Amain.MyQjC.图zs
            My题.添加_No重复(Amain.MyQjC.图号H(I))
        Next I
        My第n页 = 1
        My打印几页 = 1
        DyYe = 1
        My打印机.Print()
    End Sub
    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        If My题.Zs = 0 Then Exit Sub
        '打印
        If Amain.MyQjC.已经打印页 + My打印几页 > Amain.MyQjC.允许N页 Then
            MsgBox("已经到达每日打印限制！")

            Exit Sub
        End If
        DyYe = 1
        My打印机.Print()
        ' Printing lays out each page it prints and blanks PictureBox1, so the shown page comes back.
        画_Auto(False, Get本页起步题数())
        重画()
        MsgBox("完成打印！")

    End Sub

    Private Sub ToolStripButton16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton16.Click
        Panel3.Visible = True
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        Panel高级.Visible = True
    End Sub

    ''' <summary>
    ''' Clearing the text also fires TextChanged, which empties My题 before this refresh.
    ''' </summary>
    Private Sub ToolStripButton15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton15.Click
        TextBox1.Text = ""
        自动模拟打印(True)
    End Sub

    Private Sub TextBox页_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox页.TextChanged
        Dim Ti页 As Integer
        Ti页 = Val(TextBox页.Text)
        ' Only page numbers from 1 to the page count take effect; other text is ignored.
        If Ti页 > 0 And Ti页 <= 计算页数() Then
            My第n页 = Ti页
            自动模拟打印(True)
        End If
    End Sub

    Private Sub Label页数_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label页数.Click
        Dim S As String
        Dim N1, N2 As Integer
        N1 = 计算页数()
        '计算可以的页数
        N2 = N1 - My第n页 + 1
        '可以打印多少页
        Dim N总可以页 As Integer
        N总可以页 = Amain.MyQjC.允许N页 - Amain.MyQjC.已经打印页
        ' At least one page is offered even when the current page is past the computed count.
        If N2 < 1 Then N2 = 1
        If N总可以页 < N2 Then
            N2 = N总可以页
            If N2 = 0 Then
                MsgBox("已经到达每日打印限制！")
                Exit Sub
            End If

        End If

        S = InputBox("请输入从当前页开始打印多少页？（1 to " + N2.ToString + "）", "佳弈围棋")
        If Val(S) < 1 Or Val(S) > N2 Then Exit Sub
        My打印几页 = Val(S)
        Label页数.Text = My打印几页.ToString
    End Sub

    Private Sub Form打印模拟_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus

    End Sub

    Private Sub Label总页数_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label总页数.Click
        ' Shows the daily page allowance held in Amain.MyQjC.
        MsgBox("允许打印" + Amain.MyQjC.允许N页.ToString + "页")
    End Sub
End Class
