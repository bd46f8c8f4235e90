' Holds one Go problem on a 19x19 grid (题g: -99 black, -100 white, 0 empty) together with answer
' move sequences, a hint text, a difficulty and a type. Problems come in three ways: from an SGF
' file (SGF格式导入题目 reads it through dcsgf on file number 1, then turns the board so the stones sit
' in the low-index corner), from a packed record (字节ToMe), or from a plain integer grid. They go
' out as a record (MeTo字节, 存盘加密版) or as a text file. Both record paths pack each point, and the
' hint/difficulty pair, as A + B*15 through Get压缩2 and the 解压 pair, and they keep only the 13x13
' corner. The answer replay methods rebuild a 棋盘GG_N路 board from 题g with black as 1 and white as
' -1, and black moves first. The comparison methods match two problems while allowing small
' offsets, X/Y swapping and a few differing points.
Imports 佳弈作业打印.ZT.Amain
Namespace SH
Public Class 死活题

    ''' <summary>
    ''' Board indexed 1 to 19 on both axes; row and column 0 are never used. -99 is a black stone
    ''' and -100 a white stone, as set by the SGF AB and AW properties, and 0 is empty. Positive
    ''' values are not stone codes, and 清扫乱数据 clears them.
    ''' </summary>
    Public 题g(19, 19) As Integer
    Private Gg As 佳弈作业打印.OBRONO.棋盘GG_N路
    '*******************************************
    Public 解答(20) As 佳弈作业打印.OBRONO.纯棋串
    ''' <summary>
    ''' Number of answers in use; every answer loop runs from 1 to this value, so 0 means the
    ''' problem has no answer.
    ''' </summary>
    Public 解答zs As Integer
    Public 难度 As Integer '绘图后，需：3-12,死活题绘图后，需要直接切片成：[8-13]
    ''' <summary>
    ''' Hint text, one of the nine strings in 提示由汉字转数字. Any other text converts to code 0, which
    ''' is死活题 still counts as a life-and-death problem.
    ''' </summary>
    Public 提示 As String
    ''' <summary>
    ''' Problem type, carried unchanged to and from the record field JD70; 自我检查 treats 0 as unset.
    ''' </summary>
    Public 题型 As Byte
    ''' <summary>
    ''' Fills this object from a record. The constructor runs Init first, so the board outside the
    ''' 13x13 area read from the record is empty.
    ''' </summary>
    Private Sub 初始化(J As 字节死活_112)
        '*****************************************
        Call 字节ToMe(J)
    End Sub
    ''' <summary>
    ''' Builds the board from a grid that uses 1 for black and -1 for white, read over 1..S on both
    ''' axes; S must not exceed 19, and every other value becomes empty.
    ''' </summary>
    Public Sub New(Lsg(,) As Integer, S As Integer) '老版，备用 
        Call Init()
        For i = 1 To S
            For j = 1 To S
                If Lsg(i, j) = 1 Then
                    题g(i, j) = -99
                ElseIf Lsg(i, j) = -1 Then
                    题g(i, j) = -100
                Else
                    题g(i, j) = 0
                End If
            Next
        Next
    End Sub
    Public Sub New()
        Call Init()
    End Sub
    ''' <summary>
    ''' Resets to an empty problem: creates fresh objects for all 21 answer slots (0 to 20), clears
    ''' the board and sets 解答zs to 0. Hint, difficulty and type keep their values.
    ''' </summary>
    Public Sub Init()
        Dim i, j As Integer
        For i = 0 To 20
            解答(i) = New 佳弈作业打印.OBRONO.纯棋串
        Next
        For i = 1 To 19
            For j = 1 To 19
                题g(i, j) = 0
            Next
        Next
        解答zs = 0
    End Sub
    Public Sub New(J As 字节死活_112)
        Call Init()
        Call 初始化(J)
    End Sub
    ''' <summary>
    ''' Reads an SGF file. AB and AW values become black and white stones, and B/W moves are
    ''' appended to answer 1 until the first ')' ends the main line, so later variations are
    ''' ignored. Coordinates map each letter with Asc - 96, so 'a' is 1 and 's' is 19. The board is
    ''' not cleared first, so stones from an earlier load remain unless Init has run.
    ''' </summary>
    Public Sub SGF格式导入题目(ByVal Fi$)
        '文件涂鸦增强算法
        Dim U$ = ""
        Dim V$ = ""
        ' dcsgf reads through this same file number 1 and uses LOF(1) as its end; the Finally
        ' closes the file even when parsing throws.
        FileOpen(1, Fi, OpenMode.Binary)
        Try
        ' m is the byte position that dcsgf advances. T records whether the first move was black,
        ' ok0 marks that the first move has been seen, and ok1 marks that the main line has ended.
        Dim m As Integer, T As Boolean
        Dim ok0 As Boolean = False, ok1 As Boolean = False
        解答(1).Zs = 0
        Dim Xi As Integer, Yi As Integer, Zh1 As String, De As Integer
        Do
            ' dcsgf returns an empty name for a value that has no letters before it, such as the
            ' second value of AB[aa][bb]. Restoring the previous name lets every value of a
            ' multi-value property be handled.
            Zh1 = U
            U = dcsgf(m, V)
            If U = "" Then U = Zh1
            '----------------------------------------
            Select Case U
                Case "AB"
                    Xi = Asc(Mid(V, 1, 1)) - 96
                    Yi = Asc(Mid(V, 2, 1)) - 96
                    题g(Xi, Yi) = -99
                Case "AW"
                    Xi = Asc(Mid(V, 1, 1)) - 96
                    Yi = Asc(Mid(V, 2, 1)) - 96
                    题g(Xi, Yi) = -100
                ' The colour of the first move decides T. After the loop, a white first move leads
                ' to 换题g黑白, so a problem with white to play is stored with the colours swapped and
                ' black to play.
                Case "W"
                    If ok0 = False Then
                        T = False
                        ok0 = True
                    End If
                    If ok1 = False Then
                        解答zs = 1
                        Xi = Asc(Mid(V, 1, 1)) - 96
                        Yi = Asc(Mid(V, 2, 1)) - 96
                        解答(1).Zs += 1
                        De = 解答(1).Zs
                        解答(1).X(De) = Xi
                        解答(1).Y(De) = Yi
                    End If
                Case "B"
                    If ok0 = False Then
                        T = True : ok0 = True
                    End If
                    If ok1 = False Then
                        解答zs = 1
                        Xi = Asc(Mid(V, 1, 1)) - 96
                        Yi = Asc(Mid(V, 2, 1)) - 96
                        解答(1).Zs += 1
                        De = 解答(1).Zs
                        解答(1).X(De) = Xi
                        解答(1).Y(De) = Yi
                    End If
                ' OVER is what dcsgf returns at the end of the file.
                Case "OVER" : Exit Do
                Case ")" : ok1 = True
            End Select
        Loop Until m >= LOF(1)
        If T = False Then Call 换题g黑白()
        Finally
            FileClose(1)
        End Try
        ' Rotation runs after the file is closed, and it turns answer 1 along with the stones.
        Call 调整题g角度()
        Amain.MyQj.is修改过 = True
    End Sub
    ''' <summary>
    ''' Swaps colours by offset from -100. Black (-99) gives 1 and becomes white, white gives 0 and
    ''' becomes black, and empty gives 100 and is kept. Answer moves are not touched; their colour
    ''' comes only from their order.
    ''' </summary>
    Private Sub 换题g黑白()
        Dim Xi As Integer, Yi As Integer, De As Integer
        For Xi = 1 To 19
            For Yi = 1 To 19
                De = 题g(Xi, Yi) - (-100)
                Select Case De
                    Case 1 : 题g(Xi, Yi) = -100
                    Case 0 : 题g(Xi, Yi) = -99
                End Select
            Next
        Next
    End Sub
    ''' <summary>
    ''' Tries up to three 90-degree turns and checks before each one; with the starting position
    ''' this covers all four orientations. If none passes, the board ends three turns from where it
    ''' began.
    ''' </summary>
    Private Sub 调整题g角度()
        If 题g角度是否正确() = False Then Call 题g旋转90度()
        If 题g角度是否正确() = False Then Call 题g旋转90度()
        If 题g角度是否正确() = False Then Call 题g旋转90度()
    End Sub
    ''' <summary>
    ''' True for hint codes 1 to 4, and also for 0, the code of an empty or unknown hint.
    ''' </summary>
    Public Function is死活题() As Boolean
        If 提示由汉字转数字(提示) < 5 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' True for hint codes 5 and 6.
    ''' </summary>
    Public Function is对杀题() As Boolean
        If 提示由汉字转数字(提示) = 5 Then
            Return True
        ElseIf 提示由汉字转数字(提示) = 6 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' True only for hint code 7.
    ''' </summary>
    Public Function is手筋题() As Boolean
        If 提示由汉字转数字(提示) = 7 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Reads file 1 one byte at a time, starting after position fzz. On '(' or ')' it returns that
    ''' character with fzz moved onto it, and it returns OVER once the next position reaches the
    ''' file length. On '[' the uppercase letters read before it become the returned property name,
    ''' the bracket text goes to Sj, and fzz is left on the closing ']'. Example: at AB[cd] the
    ''' result is AB with Sj = cd.
    ''' </summary>
    Private Function dcsgf(ByRef fzz As Integer, ByRef Sj$) As String
        'SGF文件特制分析软件
        'Sj格式：bb,ee 的格式
        Dim Zh1 As String = ""
        Dim M As Integer = 0
        Dim N As String = " "
        Do
            M += 1
            If fzz + M >= LOF(1) Then Return "OVER"
            '----------------------------------------
            FileGet(1, N, fzz + M)
            If N = "[" Then
                Exit Do
            ElseIf N = "(" Then
                fzz += M : Return N
            ElseIf N = ")" Then
                fzz += M : Return N
            End If
        Loop
        '----------------------------------------
        For i As Integer = 1 To M - 1
            FileGet(1, N, fzz + i)
            If Asc(N) >= Asc("A") And Asc(N) <= Asc("Z") Then Zh1 += N
        Next
        fzz += M '从[开始 bb,ee] 的[读到这里
        Dim Q1 As Integer
        Dim B As Integer
        Q1 = fzz
        ' Walks to the closing ']' to find the value's length. Sj is replaced below, so the
        ' characters appended here are not kept.
        Do
            fzz += 1
            FileGet(1, N, fzz)
            If N = "]" Then Exit Do
            Sj = Sj + N
        Loop
        B = fzz - 1
        '----------------------------------------
        N = ""
        ' FileGet with a string reads as many bytes as the string is long, so N is padded to the
        ' value length B - Q1 before one read of the whole value.
        For i As Integer = 1 To B - Q1 : N &= " " : Next
        FileGet(1, N, Q1 + 1)
        If InStr(N, "]", CompareMethod.Binary) = 0 Then '因为InStr(Mid,)=1，在SGF表里 [] 被"[]xx[] xx delete"包含的矛盾;
            Sj = N
        Else '绕X,Y=19.14的题型。本质是：在Mid[]中 有varN "xx]xx] xx" 忽略xx][xx] 即：把第一个]看成末尾
            Sj = Mid(N, 1, InStr(N, "]", CompareMethod.Binary) - 1)
        End If
        Return Zh1
    End Function
    ''' <summary>
    ''' True when the 9x9 block at X and Y 1 to 9 holds at least as many occupied points, of either
    ''' colour, as each of the other three corner blocks; a tie counts as correct.
    ''' </summary>
    Private Function 题g角度是否正确() As Boolean '默认开始的解答必是a角（即便老%版是b角上的题1,是应该判断是小细节？故取消）
        '检查题目g，通过白子数判断，True=这个角是a角，本子程序返回c,d角的布尔是否正确，比a少的
        If B角子数() > A角子数() Then
            Return False
        ElseIf C角子数() > A角子数() Then
            Return False
        ElseIf D角子数() > A角子数() Then
            Return False
        Else
            Return True
        End If
    End Function
    Private Function A角子数() As Integer
        Dim Zs As Integer = 0
        For X As Integer = 1 To 9
            For Y As Integer = 1 To 9
                If 题g(X, Y) <> 0 Then Zs += 1
            Next
        Next
        Return Zs
    End Function
    ''' <summary>
    ''' Covers X 1 to 10 with Y 11 to 19, one column more than the other blocks.
    ''' </summary>
    Private Function B角子数() As Integer
        Dim Zs As Integer = 0
        For X As Integer = 1 To 10
            For Y As Integer = 11 To 19
                If 题g(X, Y) <> 0 Then Zs += 1
            Next
        Next
        Return Zs
    End Function
    Private Function C角子数() As Integer
        Dim Zs As Integer = 0
        For X As Integer = 11 To 19
            For Y As Integer = 11 To 19
                If 题g(X, Y) <> 0 Then Zs += 1
            Next
        Next
        Return Zs
    End Function
    Private Function D角子数() As Integer
        Dim Zs As Integer = 0
        For X As Integer = 11 To 19
            For Y As Integer = 1 To 9
                If 题g(X, Y) <> 0 Then Zs += 1
            Next
        Next
        Return Zs
    End Function
    ''' <summary>
    ''' Turns the board with (X,Y) going to (Y, 20-X): (1,1) goes to (1,19), (1,19) to (19,19),
    ''' (19,19) to (19,1), and (19,1) back to (1,1). A group in the X 11-19, Y 1-9 block therefore
    ''' reaches the 1-9 block in one turn. The copy is needed because writing in place would
    ''' overwrite points not yet moved.
    ''' </summary>
    Private Sub 题g旋转90度()
        Dim g(19, 19) As Integer
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 19
                g(Y, 20 - X) = 题g(X, Y)

            Next
        Next
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 19
                题g(X, Y) = g(X, Y)
            Next
        Next
        ' Answer 1 is turned with the same mapping. Other answers keep their coordinates; an SGF
        ' load fills only answer 1.
        Dim Xi As Integer
        For M1 As Integer = 1 To 解答(1).Zs
            Xi = 解答(1).X(M1)
            解答(1).X(M1) = 解答(1).Y(M1)
            解答(1).Y(M1) = 20 - Xi
        Next
    End Sub
    ''' <summary>
    ''' Keeps the negative stone codes and 0, and clears every positive cell, which is the form
    ''' 返回题加解答 and Back控件用解答 use for numbered moves.
    ''' </summary>
    Public Sub 清扫乱数据()
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 19
                If 题g(X, Y) > 0 Then 题g(X, Y) = 0
            Next
        Next
    End Sub
    ''' <summary>
    ''' Moves every point one step toward X 1: column 1 is dropped and column 19 becomes empty.
    ''' Answer moves are not shifted.
    ''' </summary>
    Public Sub 左移()
        Dim g(19, 19) As Integer
        For X As Integer = 2 To 19
            For Y As Integer = 1 To 19
                g(X - 1, Y) = 题g(X, Y)
            Next
        Next
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 19
                题g(X, Y) = g(X, Y)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Moves every point one step toward X 19: column 19 is dropped and column 1 becomes empty.
    ''' Answer moves are not shifted.
    ''' </summary>
    Public Sub 右移()
        Dim g(19, 19) As Integer
        For X As Integer = 1 To 18
            For Y As Integer = 1 To 19
                g(X + 1, Y) = 题g(X, Y)
            Next
        Next
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 19
                题g(X, Y) = g(X, Y)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Moves every point one step toward Y 1: row 1 is dropped and row 19 becomes empty. Answer
    ''' moves are not shifted.
    ''' </summary>
    Public Sub 上移()
        Dim g(19, 19) As Integer
        For X As Integer = 1 To 19
            For Y As Integer = 2 To 19
                g(X, Y - 1) = 题g(X, Y)
            Next
        Next
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 19
                题g(X, Y) = g(X, Y)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Moves every point one step toward Y 19: row 19 is dropped and row 1 becomes empty. Answer
    ''' moves are not shifted.
    ''' </summary>
    Public Sub 下移()
        Dim g(19, 19) As Integer
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 18
                g(X, Y + 1) = 题g(X, Y)
            Next
        Next
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 19
                题g(X, Y) = g(X, Y)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Swaps black and white. Any value other than the three stone codes becomes 0, because the
    ''' copy starts zeroed. Answer moves keep their coordinates.
    ''' </summary>
    Public Sub 换HB()
        Dim g(19, 19) As Integer
        Dim N As Integer
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 19
                N = 题g(X, Y)
                If N = -99 Then
                    g(X, Y) = -100
                ElseIf N = -100 Then
                    g(X, Y) = -99
                ElseIf N = 0 Then
                    g(X, Y) = 0
                End If
            Next
        Next
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 19
                题g(X, Y) = g(X, Y)
            Next
        Next
    End Sub
    '----------------------------PS:内部工具---------------------------
    Public Sub Back控件用解答(h As Integer, Ga As Integer, ByRef Newgg(,) As Integer)
        '用于: h号解答 第 1 ---n 最后一步，填充到 Newgg(,) 里,
        'm0: 把题目赋值到随机g里面
        Dim Gg As New 佳弈作业打印.OBRONO.棋盘GG_N路, Q1 As Integer
        ' Replays the first Ga moves of answer h on a 棋盘GG_N路 board, so captures take effect, then
        ' writes each surviving point into Newgg. A stone placed by one of those moves gets its
        ' move number (plus 1000 if white), and any other stone keeps -99 or -100. Example: with
        ' Ga = 3, a white second move still on the board at (3,4) gives 1002, and a captured stone
        ' leaves 0.
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 19
                If 题g(X, Y) = -99 Then Gg.g(X, Y) = 1
                If 题g(X, Y) = -100 Then Gg.g(X, Y) = -1
            Next
        Next
        'm1: 解答 先手落子后
        Q1 = -1
        For M1 As Integer = 1 To Ga
            Q1 = Q1 * -1
            Gg = Gg.返回下一子后的GG(解答(h).X(M1), 解答(h).Y(M1), Q1, 19)
        Next
        '把第1---n最后一步，填充到 Newgg(,) 里
        '颠倒问题：if 是a,b步，就不能退色。。。  
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 19
                If Gg.g(X, Y) = 0 Then
                    Newgg(X, Y) = 0
                Else
                    ' BackSZ searches from move Ga downward, so when a point is played again after
                    ' a capture, the latest move number is shown.
                    Dim 颠倒 As Integer = BackSZ(X, Y, h, Ga)
                    If 颠倒 = -1 Then
                        If Gg.g(X, Y) = 1 Then Newgg(X, Y) = -99
                        If Gg.g(X, Y) = -1 Then Newgg(X, Y) = -100
                    Else
                        If Gg.g(X, Y) = 1 Then Newgg(X, Y) = 颠倒
                        If Gg.g(X, Y) = -1 Then Newgg(X, Y) = 1000 + 颠倒 '再次判断：是黑先先手落子还是白先
                    End If
                End If
            Next
        Next
    End Sub
    '------------------------判断题型和答案是否一致------------
    Public Function Is解答Ok() As Boolean
        ' Every answer from 1 to 解答zs must replay legally; with no answers the result is True.
        For i As Integer = 1 To 解答zs
            If Is某解答OK(i) = False Then Return False
        Next
        Return True
    End Function
    ''' <summary>
    ''' Replays answer H from the problem, black first. It returns False at the first move that is
    ''' outside the 13x13 area, lands on an occupied point, or is reported forbidden by is禁入点 for
    ''' the side to move. Each legal move replaces the board with the position after it, so captures
    ''' affect later checks. An empty answer returns True.
    ''' </summary>
    Public Function Is某解答OK(H As Integer) As Boolean
        Dim Zs As Integer, Sk As Integer
        Dim Gg As New 佳弈作业打印.OBRONO.棋盘GG_N路, X, Y As Integer
        '把问题h放到GG里面
        For X1 As Integer = 1 To 19
            For Y1 As Integer = 1 To 19
                If 题g(X1, Y1) = -99 Then Gg.g(X1, Y1) = 1
                If 题g(X1, Y1) = -100 Then Gg.g(X1, Y1) = -1
            Next
        Next
        Zs = 解答(H).Zs '解答串数[h]
        Sk = -1
        For Cs As Integer = 1 To Zs
            Sk = Sk * -1 '换边
            X = 解答(H).X(Cs)
            Y = 解答(H).Y(Cs)
            If Is出界(X, Y) = True Then Return False
            If Gg.g(X, Y) <> 0 Then Return False
            If Gg.is禁入点(X, Y, Sk, 19) = True Then Return False
            '----------------------PS:落子，构造x里面--------------
            Gg = Gg.返回下一子后的GG(X, Y, Sk, 19)
        Next
        Return True
    End Function
    ''' <summary>
    ''' Limits moves to the 13x13 area, which is all the record format keeps.
    ''' </summary>
    Private Function Is出界(Xi As Integer, Yi As Integer) As Boolean
        If Xi < 1 Then Return True
        If Xi > 13 Then Return True
        If Yi < 1 Then Return True
        If Yi > 13 Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Returns the highest move index, from Ga down to 1, at which answer h played (xi,yi), or -1
    ''' when none of those moves did.
    ''' </summary>
    Private Function BackSZ(xi As Integer, yi As Integer, h As Integer, Ga As Integer) As Integer
        For i As Integer = Ga To 1 Step -1
            If 解答(h).X(i) = xi And 解答(h).Y(i) = yi Then Return i
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Unpacks a record. The hint code is 难度提示 \ 15, the board comes from the four 棋盘状态 fields
    ''' through BD13 into the 13x13 corner, and the answers come from the packed move bytes.
    ''' Example: 难度提示 = 52 gives hint code 3, 死活题：黑先净活. The difficulty ends up as JD69 and the type
    ''' as JD70.
    ''' </summary>
    Private Sub 字节ToMe(ByVal J As 字节死活_112)
        '*******************************************************
        Dim 难度提示 As Integer = 解压Y(J.难度提示, 15)
        难度 = 解压Y(J.难度提示, 10) + 1
        提示 = 提示由数字转汉字(CStr(难度提示))

        难度 = J.JD69
        Me.题型 = J.JD70
        '把解压形式赋值到: Me.题g(,) 里面
        Dim Bd As New 佳弈作业打印.Zx.BD13(J.棋盘状态1_40, J.棋盘状态2_40, J.棋盘状态3_40, J.棋盘状态4_40)
        Dim g(13, 13) As Integer
        Bd.带回棋盘_13(g)
        For X As Integer = 1 To 13
            For Y As Integer = 1 To 13
                ' The grid uses 1 for black and -1 for white, matching what MeTo字节 writes; adding
                ' 1 maps black to 2 and white to 0.
                Select Case (g(X, Y) - (-1))
                    Case 2 : 题g(X, Y) = -99
                    Case 0 : 题g(X, Y) = -100
                    Case Else : 题g(X, Y) = 0
                End Select
            Next
        Next
        '清空所有解答
        Dim bcdd As Byte, Xi As Integer = 0, Yi As Integer = 0
        解答(1).Zs = 0 : 解答(2).Zs = 0 : 解答(3).Zs = 0 : 解答(4).Zs = 0 : 解答(5).Zs = 0
        解答zs = 1
        ' Reading starts in answer 1, so even a record with no moves leaves 解答zs at 1 with an
        ' empty answer.
        Dim S As Integer = 0
        Dim BB() As Byte = New Byte(68) {}
        死活字节.由J解答返回BB(J, BB)
        ' Each byte packs X + Y*15; for example, byte 47 is X 2, Y 3. A byte with X or Y of 0,
        ' such as the 0 terminator, ends the list, and X = 14 (the separator 224 from MeTo字节)
        ' starts the next answer. At most 68 bytes are read.
        Do
            S += 1
            If S > 68 Then Exit Do

            bcdd = BB(S - 1)
            Xi = 解压X(bcdd, 15)
            Yi = 解压Y(bcdd, 15)
            '空解答
            If Xi = 0 Or Yi = 0 Then Exit Do
            '-----------------------------------
            If Xi = 14 Then
                解答zs += 1
            Else
                解答(解答zs).Zs += 1
                Dim De As Integer = 解答(解答zs).Zs
                解答(解答zs).X(De) = Xi
                解答(解答zs).Y(De) = Yi
            End If
        Loop
    End Sub
    ''' <summary>
    ''' Inverse of Get压缩2 for the first value: 78 Mod 15 = 3.
    ''' </summary>
    Public Function 解压X(ByVal Su As ULong, ByVal M As ULong) As ULong
        '将一个byte压缩位置解压缩到：(X,Y)上！
        Return Su Mod M
    End Function
    ''' <summary>
    ''' Inverse of Get压缩2 for the second value, by integer division: 78 \ 15 = 5.
    ''' </summary>
    Public Function 解压Y(ByVal Su As ULong, ByVal M As ULong) As ULong
        '将一个byte压缩位置解压缩到：(X,Y)上！
        Return Su \ M
    End Function
    ''' <summary>
    ''' Only stores the record at index H through 存盘加密版; no size is computed here.
    ''' </summary>
    Public Sub 自动判别大小并存盘(H As Integer, Ku As 死活库)
        存盘加密版(Ku, H)
    End Sub
    ''' <summary>
    ''' Returns the largest X or Y used by any stone or answer move, kept within 6..13. Example:
    ''' stones reaching (8,5) and an answer move at (9,2) give 9, and an empty problem gives 6.
    ''' </summary>
    Public Function 自动判别大小() As Integer
        Dim S As Integer = 0
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 19
                If 题g(X, Y) = -99 Or 题g(X, Y) = -100 Then
                    If X > S Then S = X
                    If Y > S Then S = Y
                End If
            Next
        Next
        For h As Integer = 1 To 解答zs
            For c As Integer = 1 To 解答(h).Zs
                If 解答(h).X(c) > S Then S = 解答(h).X(c)
                If 解答(h).Y(c) > S Then S = 解答(h).Y(c)
            Next
        Next
        If S < 6 Then S = 6
        If S > 13 Then S = 13
        Return S
    End Function
    '-----------------------------------------------
    Private Function 提示由汉字转数字(ByVal S As String) As Integer
        '用于：存盘时解提示汉字用！！！否则，不必！
        Select Case S
            ' Codes 1 to 9 must match 提示由数字转汉字, because records store the code, not the text;
            ' unknown text gives 0.
            Case "死活题：黑先净杀"
                Return 1
            Case "死活题：黑先劫杀"
                Return 2
            Case "死活题：黑先净活"
                Return 3
            Case "死活题：黑先劫活"
                Return 4
            Case "对杀题：黑先胜"
                Return 5
            Case "对杀题：黑先劫"
                Return 6

            Case "官子题：黑先最佳着手"
                Return 7
            Case "手筋题：黑先最佳着手"
                Return 8
            Case "基础题：黑先最佳着手"
                Return 9
            Case Else
                Return 0
        End Select
    End Function
    ''' <summary>
    ''' Largest X over stones and answer moves, capped at 13 with no lower bound, so an empty
    ''' problem gives 0.
    ''' </summary>
    Public Function 自动判别大小_横() As Integer
        Dim S As Integer = 0
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 19
                If 题g(X, Y) = -99 Or 题g(X, Y) = -100 Then
                    If X > S Then S = X
                End If
            Next
        Next
        For h As Integer = 1 To 解答zs
            For c As Integer = 1 To 解答(h).Zs
                If 解答(h).X(c) > S Then S = 解答(h).X(c)
            Next
        Next
        If S > 13 Then S = 13
        Return S
    End Function
    ''' <summary>
    ''' Largest Y over stones and answer moves, capped at 13 with no lower bound, so an empty
    ''' problem gives 0.
    ''' </summary>
    Public Function 自动判别大小_竖() As Integer
        Dim N As Integer = 0
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 19
                If 题g(X, Y) = -99 Or 题g(X, Y) = -100 Then
                    If Y > N Then N = Y
                End If
            Next
        Next
        For H As Integer = 1 To 解答zs
            For C As Integer = 1 To 解答(H).Zs
                If 解答(H).Y(C) > N Then N = 解答(H).Y(C)
            Next
        Next
        If N > 13 Then N = 13
        Return N
    End Function
    ''' <summary>
    ''' Writes file number 2 as text: a 题目 line, then 13 lines, one per X, each listing Y 1 to 13
    ''' separated by commas as 1 for black, 2 for white and 0 for empty. Then comes a 解答 line and
    ''' one X,Y line per move of answer 1 only. Points beyond 13 are not written.
    ''' </summary>
    Public Sub 存盘TxT格式_带解答(Fil As String)
        Dim F = ""
        FileOpen(2, Fil, OpenMode.Output)
        Print(2, "题目" & vbCrLf)
        For bx As Integer = 1 To 13
            Dim V$ = ""
            For by As Integer = 1 To 13
                If 题g(bx, by) = -99 Then F = "1"
                If 题g(bx, by) = -100 Then F = "2"
                If 题g(bx, by) = 0 Then F = "0"
                If by = 13 Then V &= F Else V &= F & ","
            Next
            Print(2, V & vbCrLf)
        Next
        Print(2, "解答" & vbCrLf)
        For c As Integer = 1 To 解答(1).Zs
            Print(2, 解答(1).X(c).ToString & "," & 解答(1).Y(c).ToString & vbCrLf)
        Next
        FileClose(2)

    End Sub
    '----------------------------------------------------------------------------
    Private Function 提示由数字转汉字(ByVal H As String) As String
        ' H comes from CStr of an integer, and each Case compares it numerically; any code outside
        ' 1 to 9 gives an empty hint.
        Select Case H
            Case 1
                Return "死活题：黑先净杀"
            Case 2
                Return "死活题：黑先劫杀"
            Case 3
                Return "死活题：黑先净活"
            Case 4
                Return "死活题：黑先劫活"
            Case 5
                Return "对杀题：黑先胜"
            Case 6
                Return "对杀题：黑先劫"
            Case 7
                Return "官子题：黑先最佳着手"
            Case 8
                Return "手筋题：黑先最佳着手"
            Case 9
                Return "基础题：黑先最佳着手"
            Case Else
                Return ""
        End Select

    End Function
    '-------------------------------------------------------------
    Public Sub 存盘加密版(LxK As 死活库, H As Integer)
        ' Packs this problem with MeTo字节 and passes the record to the library at index H.
        LxK.Put死活字节(H, MeTo字节())
    End Sub
    ''' <summary>
    ''' Packs this problem into a record. Difficulty and hint code go into one value, the 13x13
    ''' corner of the board into four longs through BD13, and answers 1 to 5 into a byte list. JD69
    ''' keeps the full difficulty and JD70 the type. Stones and moves beyond the 13x13 area, and
    ''' answers past the fifth, are not stored.
    ''' </summary>
    Public Function MeTo字节() As 字节死活_112
        '*******************************************************
        Dim J As New 字节死活_112
        Dim 提示 As Integer = 提示由汉字转数字(Me.提示)
        Dim 实难度 As Integer, X As Integer, Y As Integer
        ' Difficulties above 12 are reduced by 8 so the packed low part stays under 15. Difficulty
        ' 7 with hint code 3 gives 7 + 3*15 = 52, and difficulty 20 packs as 12. The exact value
        ' travels separately in JD69.
        If 难度 > 12 Then
            实难度 = 难度 - 8
        Else
            实难度 = 难度
        End If
        J.难度提示 = Get压缩2(实难度, 提示, 15)
        '-----------------------------------------
        Dim gg(13, 13) As Integer, M As Integer, Bd As 佳弈作业打印.Zx.BD13
        For X = 1 To 13
            For Y = 1 To 13
                If 题g(X, Y) = -99 Then gg(X, Y) = 1
                If 题g(X, Y) = -100 Then gg(X, Y) = -1
            Next
        Next
        Bd = New 佳弈作业打印.Zx.BD13(gg)
        Dim long1(4) As Long
        Bd.带回Long数组(long1)
        J.棋盘状态1_40 = long1(1)
        J.棋盘状态2_40 = long1(2)
        J.棋盘状态3_40 = long1(3)
        J.棋盘状态4_40 = long1(4)
        Dim Nsz As Integer = 0, byt As Byte
        Dim BB() As Byte = New Byte(69) {}
        Nsz = 0
        ' Byte layout: the moves of answer 1, then, for each further non-empty answer, the
        ' separator 14 + 14*15 = 224 followed by its moves. The first empty answer writes a 0 and
        ' stops. Unused bytes stay 0, so the reader stops there as well, and Stop breaks into the
        ' debugger when the count passes its check.
        For i As Integer = 1 To 5
            If 解答(i).Zs = 0 Then
                Nsz += 1 : If Nsz > 99 Then Stop
                BB(Nsz - 1) = 0 : Exit For
            End If
            If i > 1 Then
                Nsz += 1 : If Nsz > 99 Then Stop
                BB(Nsz - 1) = Get压缩2(14, 14, 15)
            End If
            For k As Integer = 1 To 解答(i).Zs
                Nsz += 1 : If Nsz > 69 Then Stop
                BB(Nsz - 1) = Get压缩2(解答(i).X(k), 解答(i).Y(k), 15)
            Next
        Next
        死活字节.由BB赋值J解答(J, BB)
        '-----------------------------------------
        J.JD69 = 难度
        J.JD70 = Me.题型
        Return J
    End Function
    '------------------------判断是否为空的
    Public Function is空题() As Boolean
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 19
                If 题g(X, Y) <> 0 Then Return False
            Next
        Next
        Return True
    End Function
    ''' <summary>
    ''' Returns the first problem found, in this order, or ok: no answers; answer 1 with an even
    ''' move count, zero included, so black does not play both the first and the last move; fewer
    ''' than three stones; a hint shorter than three characters; type 0; difficulty 0; an answer
    ''' that fails replay.
    ''' </summary>
    Public Function 自我检查() As String
        If 解答zs = 0 Then Return "没有解答"
        If 解答(1).Zs Mod 2 = 0 Then Return "第1解答双数"
        Dim S As Integer = 0
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 19
                If 题g(X, Y) <> 0 Then S += 1
            Next
        Next
        If S < 3 Then Return "题目的子很少"
        If Len(提示) < 3 Then Return "请输入提示"
        If Me.题型 = 0 Then Return "请输入题型"
        If 难度 = 0 Then Return "请输入难度"
        If Is解答Ok() = False Then Return "解答有错误"
        Return "ok"
    End Function
    ''' <summary>
    ''' The problem as a 19-line diagram from (1,1) to the extent of its stones and answers; with
    ''' 含解答 the moves of answer 1 are numbered on it.
    ''' </summary>
    Public Function Get参考图(ByVal 含解答 As Boolean) As 佳弈作业打印.OBRONO.一个参考图
        Dim Tu As New 佳弈作业打印.OBRONO.一个参考图
        ' An answer number past the last one gives the bare problem.
        返回题加解答(If(含解答, 1, 解答zs + 1), Tu.Kgg)
        Tu.起步P = New Point(1, 1)
        ' Both extents are 0 for an empty problem.
        Tu.结束P = New Point(自动判别大小_横(), 自动判别大小_竖())
        Return Tu
    End Function
    Public Sub 返回题加解答(ByRef h As Integer, ByRef Backg(,) As Integer)
        '把 : h的解答复制到：Backg(,)
        For X As Integer = 1 To 19
            ' Copies the problem into Backg, then overlays answer h. Move M writes M, and even
            ' moves, which are white's, add 1000, so the fourth move shows as 1004. Captures are
            ' not played out, and a later move on the same point overwrites an earlier number.
            For Y As Integer = 1 To 19
                Backg(X, Y) = 题g(X, Y)
            Next
        Next
        ' An h past the last answer is set to 解答zs + 1 through ByRef and leaves only the bare
        ' problem; Get参考图 relies on this.
        If h > 解答zs Then
            h = 解答zs + 1
            Exit Sub
        End If
        '------------------------------------
        Dim Xi As Integer, Yi As Integer
        For M As Integer = 1 To 解答(h).Zs
            Xi = 解答(h).X(M) : Yi = 解答(h).Y(M)
            Backg(Xi, Yi) = M
            If M Mod 2 = 0 Then Backg(Xi, Yi) += 1000
        Next
    End Sub
    '-----------gg函数-------Public伟大的函数-------判重--------换位镜像---------------
    Public Function isSame题智能版(T As 死活题) As Boolean
        ' Problems whose stone counts differ by more than one are never the same. Otherwise the
        ' check covers this board matching T moved 0 to 3 points toward 19 on each axis, then T
        ' matching this board moved the same way. Each placement goes through isSameGG含镜像, which
        ' also swaps X and Y and allows up to two differing points; colours are never swapped.
        Dim Ksz As Integer = QiziS(题g)
        Dim Tsz As Integer = QiziS(T.题g)
        If Ksz > Tsz + 1 Then Return False
        If Ksz < Tsz - 1 Then Return False
        '-----------------------------------
        Dim GtikuM(,) As Integer = New Integer(19, 19) {}
        For sifang As Integer = 0 To 3
            For fx As Integer = 0 To 3
                For X As Integer = 1 To 19
                    For Y As Integer = 1 To 19
                        GtikuM(X, Y) = 0
                    Next
                Next
                For X As Integer = 1 To 19
                    For Y As Integer = 1 To 19
                        If X + sifang < 20 And Y + fx < 20 Then
                            GtikuM(X + sifang, Y + fx) = T.题g(Y, X)
                        End If
                    Next
                Next
                If isSameGG含镜像(题g, GtikuM) = True Then Return True
            Next
        Next
        For sifang As Integer = 0 To 3
            For fx As Integer = 0 To 3
                For X As Integer = 1 To 19
                    For Y As Integer = 1 To 19
                        GtikuM(X, Y) = 0
                    Next
                Next
                For X As Integer = 1 To 19
                    For Y As Integer = 1 To 19
                        If X + sifang < 20 And Y + fx < 20 Then
                            GtikuM(X + sifang, Y + fx) = 题g(X, Y)
                        End If
                    Next
                Next
                If isSameGG含镜像(T.题g, GtikuM) = True Then Return True
            Next
        Next
        Return False
    End Function
    ''' <summary>
    ''' Counts differing points between this problem and T over the same placements as isSame题智能版,
    ''' with a limit of 30% of this problem's stone count. An exact match returns 0. Otherwise the
    ''' first placement within the limit returns its count at once, and 100 means no placement came
    ''' within it.
    ''' </summary>
    Public Function 返回GG盘面不同子数入口(T As 死活题) As Integer
        Dim Ksz As Integer = QiziS(题g)
        Dim Tsz As Integer = QiziS(T.题g)
        Dim ChaZ As Integer
        Dim ChaZ1 As Integer
        ' Assigning the product to an Integer rounds it to the nearest even whole number: 20
        ' stones give 6, and 15 stones give 4.5, which becomes 4.
        ChaZ = Ksz * 0.3
        ChaZ1 = 100
        Dim L(,) As Integer = New Integer(19, 19) {}
        Dim cha As Integer
        For sifang As Integer = 0 To 3
            For fx As Integer = 0 To 3
                For X As Integer = 1 To 19
                    For Y As Integer = 1 To 19
                        L(X, Y) = 0
                    Next
                Next
                For X As Integer = 1 To 19
                    For Y As Integer = 1 To 19
                        If X + sifang < 20 And Y + fx < 20 Then
                            L(X + sifang, Y + fx) = T.题g(Y, X)
                        End If
                    Next
                Next
                cha = 返回GG不同子数含镜像(题g, L, ChaZ)
                If cha = 0 Then Return 0
                If cha < ChaZ1 Then ChaZ1 = cha : Return cha
            Next
        Next
        For z1 As Integer = 0 To 3
            For z2 As Integer = 0 To 3
                For x1 As Integer = 1 To 19
                    For y1 As Integer = 1 To 19
                        L(x1, y1) = 0
                    Next
                Next
                For x1 As Integer = 1 To 19
                    For y1 As Integer = 1 To 19
                        If x1 + z1 < 20 And y1 + z2 < 20 Then
                            L(x1 + z1, y1 + z2) = 题g(x1, y1)
                        End If
                    Next
                Next
                cha = 返回GG不同子数含镜像(T.题g, L, ChaZ)
                If cha = 0 Then Return 0
                If cha < ChaZ1 Then ChaZ1 = cha : Return cha
            Next
        Next
        Return ChaZ1
    End Function
    ''' <summary>
    ''' Requires a fuzzy board match and identical coordinates for moves 1 to 3 of answer 1.
    ''' </summary>
    Public Function isSame_含解答(T As 死活题) As Boolean
        If IsSameGG_模糊版(题g, T.题g) = False Then
            Return False
        Else
            Dim M As Integer
            For M = 1 To 3
                If 解答(1).X(M) <> T.解答(1).X(M) Then Return False
                If 解答(1).Y(M) <> T.解答(1).Y(M) Then Return False
            Next
            Return True
        End If
    End Function
    ''' <summary>
    ''' Returns the smaller of the direct and transposed difference counts; each counter gives up
    ''' with 100 once it passes Czs.
    ''' </summary>
    Public Function 返回GG不同子数含镜像(g1(,) As Integer, g2(,) As Integer, Czs As Integer) As Integer
        Dim cha1 As Integer = 返回比较GG不同子数(g1, g2, Czs)
        Dim cha2 As Integer = 返回GG镜像不同子数(g1, g2, Czs)
        If cha2 < cha1 Then Return cha2
        Return cha1
    End Function
    ''' <summary>
    ''' Boards match when at most two points differ, either directly or with the second board's X
    ''' and Y swapped.
    ''' </summary>
    Public Function isSameGG含镜像(ByVal g1(,) As Integer, g2(,) As Integer) As Boolean
        If isSameGG(g1, g2) = True Then Return True
        If isSameGG镜像(g1, g2) = True Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Compares g1(X,Y) with g2(Y,X), and returns 100 as soon as the count passes Czs.
    ''' </summary>
    Private Function 返回GG镜像不同子数(g1(,) As Integer, g2(,) As Integer, Czs As Integer) As Integer
        Dim Zs As Integer = 0
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 19
                If g1(X, Y) <> g2(Y, X) Then Zs += 1
                If Zs > Czs Then Return 100
            Next
        Next
        Return Zs
    End Function
    ''' <summary>
    ''' Same test as isSameGG, but against the transposed second board.
    ''' </summary>
    Private Function isSameGG镜像(g1(,) As Integer, g2(,) As Integer) As Boolean
        Dim Zs As Integer = 0
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 19
                If g1(X, Y) <> g2(Y, X) Then Zs += 1
                If Zs > 2 Then Return False
            Next
        Next
        Return True
    End Function
    ''' <summary>
    ''' Counts differing points and fails on the third, so up to two differences still count as the
    ''' same.
    ''' </summary>
    Private Function isSameGG(g1(,) As Integer, g2(,) As Integer) As Boolean
        Dim Zs As Integer = 0
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 19
                If g1(X, Y) <> g2(X, Y) Then Zs += 1
                If Zs > 2 Then Return False
            Next
        Next
        Return True
    End Function
    ''' <summary>
    ''' Direct counterpart of 返回GG镜像不同子数, with the same early return of 100.
    ''' </summary>
    Private Function 返回比较GG不同子数(g1(,) As Integer, g2(,) As Integer, Czs As Integer) As Integer
        Dim Zs As Integer = 0
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 19
                If g1(X, Y) <> g2(X, Y) Then Zs += 1
                If Zs > Czs Then Return 100
            Next
        Next
        Return Zs
    End Function
    ''' <summary>
    ''' Compares only the 13x13 area. The boards match when five times the differing points is less
    ''' than the number of occupied points that agree. With 20 shared stones, 3 differences pass (15
    ''' &lt; 20), and 4 do not (20 is not below 20).
    ''' </summary>
    Private Function IsSameGG_模糊版(g1(,) As Integer, g2(,) As Integer) As Boolean
        Dim cha As Integer = 0, cha2 As Integer = 0
        For X As Integer = 1 To 13
            For Y As Integer = 1 To 13
                If g1(X, Y) <> g2(X, Y) Then
                    cha += 1
                Else
                    If g1(X, Y) <> 0 Then cha2 += 1
                End If
            Next
        Next
        If cha * 5 < cha2 Then Return True
        Return False
    End Function
    Private Function QiziS(gg(,) As Integer) As Integer
        Dim S As Integer
        For X As Integer = 1 To 19
            For Y As Integer = 1 To 19
                If gg(X, Y) <> 0 Then S += 1
            Next
        Next
        Return S
    End Function


    ''' <summary>
    ''' Packs two small values into one as A + B*M. With M = 15 and values up to 14, the result is
    ''' at most 224 and fits a byte. Example: (3,5) gives 78.
    ''' </summary>
    Public Function Get压缩2(A As Integer, B As Integer, M As Integer) As ULong
        Return A + B * M
    End Function

End Class
End Namespace
