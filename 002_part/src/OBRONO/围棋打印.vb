' Lays out and prints Go problem diagrams on a print Graphics. 模拟位置 is one problem's rectangle on
' the page: 自动计算 sizes it from the problem's printable grid, and the Is functions test it against
' other rectangles, the page limits and points. Printing a diagram first compresses its ko list
' with 打劫压缩, then draws the board, stones and ko in that order. Page numbers and the advertisement
' line are centred near the page bottom.
Namespace OBRONO
Structure 模拟位置
    Dim 大小 As Integer
    Dim 编号 As String
    Dim Left, Top As Integer
    Dim Width, Height As Integer
    Public Sub 复制(ByRef D As 模拟位置)
        D.大小 = 大小
        D.编号 = 编号
        D.Left = Left
        D.Top = Top
        D.Width = Width
        D.Height = Height
    End Sub
    ''' <summary>
    ''' Edges compare with &gt; rather than &gt;=, so rectangles that only touch count as
    ''' overlapping: Left 0 and Width 10 against D.Left 10 returns True.
    ''' </summary>
    Public Function Is重叠(ByVal D As 模拟位置) As Boolean
        If D.Left > Left + Width Then Return False
        If Left > D.Left + D.Width Then Return False
        If D.Top > Top + Height Then Return False
        If Top > D.Top + D.Height Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Only the right and bottom edges are checked, so a negative Left or Top still passes.
    ''' </summary>
    Public Function Is界内() As Boolean
        If Left + Width > 790 Then Return False
        If Top + Height > 1050 Then Return False
        Return True
    End Function
    ''' <summary>
    ''' 编号 and 大小 must be set first. The size is the grid count of that problem's reference diagram
    ''' (ko included) times 大小: 9 by 7 cells at 大小 20 gives 180 by 140.
    ''' </summary>
    Public Sub 自动计算()
        Dim pl As 佳弈作业打印.Yu.PSingLe
        Dim 死活图 As New 死活题打印.SH.死活题(Amain.MyQj.当前死活库.题J(编号))
        Dim Tu = 死活图.Get参考图()
        pl = Tu.Get打印格数含劫()
        Width = pl.X * 大小
        Height = pl.Y * 大小
    End Sub
    ''' <summary>
    ''' Bounds are inclusive on all four sides, so a point on the edge counts as inside.
    ''' </summary>
    Public Function is某点Have(ByVal P As Point) As Boolean
        If P.X > Left + Width Then Return False
        If P.X < Left Then Return False
        If P.Y > Top + Height Then Return False
        If P.Y < Top Then Return False
        Return True
    End Function
End Structure

Module 围棋打印
    Public Sub 打印一个参考图(ByRef g As Graphics, ByVal Tu As 一个参考图, ByVal MeSize As Integer, ByVal MLeft As Integer, ByVal MTop As Integer)
        Dim PrintSize As New Point(Amain.MyQjF.打印机Size)
        Dim BJ(, ) As Integer
        ReDim BJ(100, 100)
        Dim BJzs As Integer
        ' BJ is 0..100 in both dimensions, so no group may need more than 100 columns.
        BJzs = 打劫压缩(Tu.劫X, Tu.劫Y, Tu.劫zs, BJ)
        Dim PqpTu As New 棋盘图像数据_19(MeSize, Tu.起步P.X, Tu.起步P.Y, Tu.结束P.X, Tu.结束P.Y, MLeft, MTop, Tu.棋盘大小)
        PqpTu.HQP_1(g)
        ' This is decided before 打印棋盘上棋子, which draws the move numbers.
        PqpTu.Is数字加粗 = PqpTu.智能判断是否用粗体(Tu.Kgg)
        PqpTu.打印棋盘上棋子(Tu.Kgg, g)
        PqpTu.打印打劫(BJ, BJzs, g)
    End Sub
    Public Sub 打印广告(ByVal g As Graphics)
        Dim msg As String
        Dim Y0 As Integer
        ' The text ends up 75 above the page bottom (90 up, then 15 down) and 10 left of centre,
        ' while the page number sits 80 above.
        Y0 = Amain.MyQjF.打印机Size.Y - 90
        msg = Amain.MyQjF.广告标注
        Dim PY As Integer
        PY = TextRenderer.MeasureText(msg, New Font("宋体", 10)).Width '横向布局 暂时没放 尺寸
        g.DrawString(Amain.MyQjF.广告标注, New Font("宋体", 10), Brushes.Black, ((Amain.MyQjF.打印机Size.X - PY) / 2 - 10), Y0 + 15)

    End Sub
    Public Sub 打印页码(ByVal g As Graphics, ByVal Ye As Integer)
        Dim Msg As String
        Dim Y0 As Integer
        Msg = "第" & Ye.ToString & "页"
        Y0 = Amain.MyQjF.打印机Size.Y - 80
        Dim PY As Integer
        PY = TextRenderer.MeasureText(Msg, New Font("宋体", 10)).Width '横向布局 暂时没放 尺寸
        g.DrawString(Msg, New Font("宋体", 10), Brushes.Black, ((Amain.MyQjF.打印机Size.X - PY) / 2), Y0)

    End Sub
    ''' <summary>
    ''' Arrays are reference types, so the caller's S changes in place over indices 1 to Szs, and
    ''' values of 0 or less are skipped. With Atas False, 3 becomes 1003 and 4 stays 4; with Atas
    ''' True, the even value gets the 1000 instead.
    ''' </summary>
    Public Sub 劫黑白数字转换(ByVal S() As Integer, ByVal Szs As Integer, ByVal Atas As Boolean)
        'Atas=true  ATAS黑白相同
        '            false  正常劫 黑白相反
        Dim i As Integer
        For i = 1 To Szs
            If S(i) > 0 Then
                If S(i) Mod 2 = 1 And Atas = False Then S(i) = S(i) + 1000
                If S(i) Mod 2 = 0 And Atas = True Then S(i) = S(i) + 1000
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same parity rule applied in place to rows and columns 1 to 19; index 0 is never read.
    ''' </summary>
    Public Sub 盘面黑白数字转换(ByVal G(,) As Integer, ByVal Atas As Boolean)
        '        Atas=true  ATAS黑白相同
        '               false  正常劫 黑白相反
        Dim a, b As Integer
        a = 1
        Do While a <= 19
            b = 1
            Do While b <= 19
                If G(a, b) > 0 Then
                    If G(a, b) Mod 2 = 1 And Atas = False Then G(a, b) = G(a, b) + 1000
                    If G(a, b) Mod 2 = 0 And Atas = True Then G(a, b) = G(a, b) + 1000
                End If
                b = b + 1
            Loop
            a = a + 1
        Loop


    End Sub
    ''' <summary>
    ''' Groups the entries that share a J2 value into one BJ row, in first-seen order: column 0
    ''' holds J2 and columns 1 onward hold the J1 values. J2 = 5, 7, 5 with J1 = a, b, c gives rows
    ''' (5, a, c) and (7, b) and returns 2. Bz makes sure each entry is placed only once.
    ''' </summary>
    Public Function 打劫压缩(ByVal J1 As Integer(), ByVal J2 As Integer(), ByVal Jzs As Integer, ByVal BJ(,) As Integer) As Integer
        Dim NewZs As Integer = 0
        Dim Bz(Jzs) As Boolean
        Dim i As Integer, L As Boolean, M, n As Integer
        For i = 1 To Jzs
            If Bz(i) = False Then
                NewZs = NewZs + 1
                BJ(NewZs, 0) = J2(i)
                BJ(NewZs, 1) = J1(i)
                Bz(i) = True
                M = 1
                L = False
                For n = i + 1 To Jzs
                    If J2(n) = J2(i) And Bz(n) = False Then
                        M = M + 1
                        BJ(NewZs, M) = J1(n)
                        Bz(n) = True
                    End If
                Next
            End If
        Next
        Return NewZs
    End Function

    ''' <summary>
    ''' Counts the grid rows that the compressed ko list fills at width Kuan: one cell per nonzero
    ''' J1 entry, one more per group, then a gap. With Kuan 10 and one two-entry group, X goes 2, 3,
    ''' 4, then 6, so the result is 1.
    ''' </summary>
    Public Function 计算劫行数(ByVal Bj(,) As Integer, ByVal NewZs As Integer, ByVal Kuan As Integer) As Integer
        Dim jp As Point
        Dim rj As Integer, cj As Integer
        jp = New Point(1, 1)
        For rj = 1 To NewZs
            For cj = 1 To 100
                If Bj(rj, cj) <> 0 Then
                    jp = 计算劫位置(jp, Kuan)
                End If
            Next
            jp = 计算劫位置(jp, Kuan)
            jp = 计算换劫位置(jp, Kuan)
        Next rj
        Dim re As Integer
        re = jp.Y
        ' When X is back at 1, the last row was only just opened and is still empty, so it is not
        ' counted.
        If jp.X = 1 Then re = re - 1
        Return re
    End Function
    Public Function 计算劫位置(ByVal Jp As Point, ByVal Kuan As Integer) As Point
        Jp.X = Jp.X + 1
        If Jp.X > Kuan Then
            Jp.X = 1
            Jp.Y = Jp.Y + 1
        End If
        Return Jp
    End Function
    ''' <summary>
    ''' With fewer than 5 cells left (X &gt; Kuan - 4), the next group starts a new row; otherwise
    ''' two cells are skipped as a gap.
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


End Namespace
