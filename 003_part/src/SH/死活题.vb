' Holds one Go life-and-death problem. The board is the 19×19 grid 题g, where -99 is a black stone,
' -100 a white stone and 0 an empty point. Up to 20 answer sequences sit in 解答, and every replay
' here plays them black first. Problems come in through the constructors (a ±1 grid or an unpacked
' 字节死活_103 record) or through SGF import, which also rotates the board so the top-left quadrant
' holds the most stones. They go out as packed records, SGF or text, are replayed to check or
' number answer moves, and are compared with other problems under shifts and transposition.
Imports 围棋题目.OBRONO




Namespace SH
Public Class 死活题
    '一个死活题类,构造时,就要进行初始化,绝不允许一半初始化  (不过也确实有要半初始的要求,姑且容忍)
    Public 提示 As String '  提示同时指出了题目类型
    ''' <summary>
    ''' Indices 0..19 exist, but every loop here uses 1..19. The packed and text formats keep only
    ''' the 1..13 corner, so MeTo字节 drops stones beyond row or column 13.
    ''' </summary>
    Public 题g(19, 19) As Integer
    ''' <summary>
    ''' Init fills all 21 slots with new objects, so any answer up to 20 can be indexed without a
    ''' null check.
    ''' </summary>
    Public 解答(20) As 纯棋串 '  最多可以有20手解答 ,其中解答(0)不用
    ''' <summary>
    ''' Number of answers in use, counted from 解答(1). Loops over answers stop here rather than at
    ''' 20, so this must stay in step with the filled slots (see 重算解答Zs).
    ''' </summary>
    Public 解答zs As Integer
    Public 难度 As Integer
    ''' <summary>
    ''' Init sets 89; 自我检查 rejects 0.
    ''' </summary>
    Public 题型 As Byte
    Public ID编号 As Short


#Region "================= 几个生成函数 =============="

    ''' <summary>
    ''' Calls Init first, so the rest of 题g and all answers are reset. Only the S×S top-left block
    ''' is then copied, mapping 1 to -99, -1 to -100 and anything else to 0. Answers are not taken
    ''' from Lsg and must be filled by the caller.
    ''' </summary>
    Public Sub New(ByVal Lsg(,) As Integer, ByVal S As Integer)
        'Lsg 转成题s 外面有解答
        'S  是这个局面的大小
        Init()
        For I = 1 To S
            For J = 1 To S
                If Lsg(I, J) = 1 Then
                    题g(I, J) = -99
                ElseIf Lsg(I, J) = -1 Then
                    题g(I, J) = -100
                Else
                    题g(I, J) = 0
                End If
            Next J
        Next I


    End Sub
    Public Sub New()
        Init()


    End Sub

    ''' <summary>
    ''' Resets to an empty problem: fresh answer objects, empty board, no answers, difficulty 1,
    ''' type 89 and the default tesuji hint. Row and column 0 of 题g are not touched.
    ''' </summary>
    Public Sub Init()
        Dim I, J As Integer

        For I = 0 To 20
            解答(I) = New 纯棋串
        Next I

        For I = 1 To 19
            For J = 1 To 19
                题g(I, J) = 0
            Next J
        Next I
        解答zs = 0
        难度 = 1
        题型 = 89
        提示 = "手筋题：黑先最佳着手"

    End Sub
    ''' <summary>
    ''' Builds the problem from a packed record; 字节ToMe holds the layout.
    ''' </summary>
    Public Sub New(ByVal J As 字节死活_103)
        Init()
        初始化(J)

    End Sub

#End Region

#Region " 死活题  函数接口 3个 "
    Private Sub 初始化(ByVal j As 围棋题目.SH.字节死活_103)
        字节ToMe(j)
    End Sub


    ''' <summary>
    ''' Sets 解答zs to the index before the first answer whose Zs is 0. Answers 1 and 2 filled and 3
    ''' empty gives 2; an empty 解答(1) gives 0. If answers 1 to 20 are all non-empty the loop ends
    ''' without assigning, and 解答zs keeps its old value.
    ''' </summary>
    Public Sub 重算解答Zs()
        Dim I As Integer
        For I = 1 To 20
            If Me.解答(I).Zs = 0 Then
                解答zs = I - 1
                Exit For

            End If
        Next I


    End Sub
#End Region


#Region " SGF格式导入"
    '仅仅导入SGF格式的题目,不导入解答! 
    Public Sub SGF格式导入题目(ByVal Fi As String)
        ' Reads the SGF file through dcsgf. AB points become -99, AW points -100, and the moves
        ' before the first ')' are appended to 解答(1). 解答zs becomes 1 as soon as any move is read.
        Dim I1 As String
        Dim S1, dcSgfI2 As String
        '------ tx的读变量
        Dim dcSgfI1 As Integer   '解析sgf文件,用到的变量!   是传递到dcSgf()函数
        Dim Xi, Yi, dcSgfI4 As Integer

        Dim fg, GotF, NotBk As Boolean
        'fg 横纵  dcsgf()
        ' GotF第一个W0解答  NotBk过白着手了吗?  '是为了解答用的,
        S1 = ""
        dcSgfI2 = ""

        ' dcsgf reads through file number 1 as well, so the file must stay open for the whole
        ' loop. The Finally closes it even when parsing throws.
        FileOpen(1, Fi, OpenMode.Binary, OpenAccess.Default, OpenShare.Default)
        Try
        NotBk = False
        GotF = False
        Me.解答(1).Zs = 0            '-----解答数要初始化--可以后面调整

        Do
            '----读入一串数字,S1 是数字,S2是串,仔细看dcSgf函数
            I1 = S1

            ' dcsgf moves dcSgfI1 past the next value and returns its property name. For
            ' AB[aa][bb] the first call returns AB with aa; the second returns an empty name with
            ' bb, so the next line reuses AB and bb is placed as black too.
            S1 = dcsgf(dcSgfI1, dcSgfI2)
            If S1 = "" Then S1 = I1
            Select Case S1

                Case "AB"
                    ' SGF letters map to 1-based coordinates: 'a' (97) gives 1 and 'm' gives 13.
                    ' The first letter is the X index of 题g.
                    Xi = Asc(Mid$(dcSgfI2, 1, 1)) - 96
                    Yi = Asc(Mid$(dcSgfI2, 2, 1)) - 96
                    题g(Xi, Yi) = -99

                Case "AW"
                    Xi = Asc(Mid$(dcSgfI2, 1, 1)) - 96
                    Yi = Asc(Mid$(dcSgfI2, 2, 1)) - 96
                    题g(Xi, Yi) = -100


                Case "W"
                    ' Only the colour of the very first move sets fg; later moves never change it.
                    If NotBk = False Then ' 如果第一个是白,应当换题GG黑白
                        fg = False
                        NotBk = True
                    End If

                    ' GotF turns True at the first ')', so only moves of the first variation reach
                    ' 解答(1). They are stored in file order without checking their colour.
                    If GotF = False Then

                        Me.解答zs = 1                     '增加一手解答(在最后增加)
                        Xi = Asc(Mid$(dcSgfI2, 1, 1)) - 96
                        Yi = Asc(Mid$(dcSgfI2, 2, 1)) - 96
                        Me.解答(1).Zs += 1
                        dcSgfI4 = 解答(1).Zs
                        Me.解答(1).X(dcSgfI4) = Xi
                        Me.解答(1).Y(dcSgfI4) = Yi
                    End If


                Case "B"
                    If NotBk = False Then ' 如果第一个是黑,应当换题GG黑白
                        fg = True
                        NotBk = True
                    End If
                    If GotF = False Then
                        Me.解答zs = 1                     '增加一手解答(在最后增加)
                        Xi = Asc(Mid$(dcSgfI2, 1, 1)) - 96
                        Yi = Asc(Mid$(dcSgfI2, 2, 1)) - 96
                        Me.解答(1).Zs += 1
                        dcSgfI4 = 解答(1).Zs
                        Me.解答(1).X(dcSgfI4) = Xi
                        Me.解答(1).Y(dcSgfI4) = Yi
                    End If

                Case "OVER"    '---dcsfg()这个函数,到文件尾的时候传回OVER,
                    Exit Do
                Case ")"
                    GotF = True
                Case Else


            End Select

        Loop While (dcSgfI1 < LOF(1))


        ' fg stays False when the first move is white or when there are no moves at all. Swapping
        ' the stone colours then makes the side to move black, matching the black-first replay
        ' used elsewhere. The answer coordinates need no change.
        If fg = False Then 换题g黑白()


        Finally
        FileClose(1)     '关闭文件
        End Try
        调整题g角度(13)

        ' Reached after the file is closed and the board has been turned to the standard corner of
        ' a 13 board, with its answers turned along.
        AMain.MyQj.is修改过 = True

    End Sub
    ''' <summary>
    ''' Swaps the two stone codes in place: 题g+100 is 1 for -99 and 0 for -100, so each becomes the
    ''' other. Empty points and other values stay as they are, and answers are not touched.
    ''' </summary>
    Private Sub 换题g黑白()
        Dim I1, K1 As Integer

        For I1 = 1 To 19
            For K1 = 1 To 19
                Select Case 题g(I1, K1) - (-100)
                    Case 1
                        题g(I1, K1) = -100
                    Case 0
                        题g(I1, K1) = -99

                End Select
            Next K1
        Next I1


    End Sub

    ''' <summary>
    ''' Applies at most three quarter turns, checking before each, until the top-left quadrant has
    ''' at least as many stones as every other quadrant. If no position passes, the board ends three
    ''' turns from where it began.
    ''' </summary>
    Public Sub 调整题g角度(ByVal Size As Integer)
        If Me.题g角度是否正确(Size) = False Then Me.题g旋转90度(Size)
        If Me.题g角度是否正确(Size) = False Then Me.题g旋转90度(Size)
        If Me.题g角度是否正确(Size) = False Then Me.题g旋转90度(Size)
    End Sub


    '------------解析一关SGF文件的函数

    Private Function dcsgf(ByRef fzz As Integer, ByRef Sj As String) As String
        '------每个分枝,找串一桩开始的,到下一个分枝

        Dim ty As String
        ' fzz is the last byte position already consumed; the scan moves forward one byte at a
        ' time. A '(' or ')' met before the next '[' is returned alone, with fzz moved onto it,
        ' and the end of the file returns OVER. Otherwise the upper-case letters before the '['
        ' form the returned name and Sj gets the text up to ']', with fzz left on the ']'.
        Dim Gs, Gs1, Gs2 As Integer   '  解析sgf文件,用到的变量!

        ' A one-character string makes each FileGet in binary mode read exactly one byte.
        Dim dan As String = " "

        ty = ""

        Gs = 0

        Do
            Gs += 1
            If fzz + Gs >= LOF(1) Then Return "OVER"
            FileGet(1, dan, fzz + Gs)  '  读入一个字节,找"[" 开头
            If dan = "[" Then Exit Do
            If dan = "(" Then
                fzz += Gs
                Return dan
            End If
            If dan = ")" Then
                fzz += Gs
                Return dan
            End If
        Loop

        ' Gs-1 bytes lie between the consumed position and the '['. After ']', the bytes ';B['
        ' give Gs 3, and only the letter B is kept.
        For I1 = 1 To Gs - 1               '查询到符号开头,第一个"[",返回纯粹的串头
            FileGet(1, dan, fzz + I1)
            If Asc(dan) >= 65 And Asc(dan) <= 90 Then
                ty += dan
            End If
        Next I1

        fzz = fzz + Gs         '“【”  位置

        Gs1 = fzz      '  定位符号1是"【"
        Do
            fzz += 1
            FileGet(1, dan, fzz)
            If dan = "]" Then Exit Do
            Sj = Sj & dan

        Loop
        Gs2 = fzz - 1               '  定位符号2是“】”

        ' The value is read again in one piece. A string of Gs2-Gs1 spaces makes FileGet read that
        ' many bytes after '[', and this replaces what the byte loop appended to Sj. For [ab], Gs2
        ' is the position of 'b', so two bytes are read.
        dan = ""
        For I1 = 1 To Gs2 - Gs1
            dan += " "
        Next I1
        FileGet(1, dan, Gs1 + 1)

        If InStr(dan, "]") = 0 Then
            Sj = dan
        Else
            Sj = Mid(dan, 1, InStr(dan, "]") - 1)
        End If

        Return ty


    End Function

#End Region

#Region " --------------判断题角度是否合适--"
    ''' <summary>
    ''' Counts stones in four corner quadrants: A has low X and low Y, B low X and high Y, C high X
    ''' and high Y, D high X and low Y. A must be at least as large as each other quadrant, and ties
    ''' pass.
    ''' </summary>
    Public Function 题g角度是否正确(ByVal Size As Integer) As Boolean
        If B角子数(Size) > A角子数(Size) Then Return False

        If C角子数(Size) > A角子数(Size) Then Return False

        If D角子数(Size) > A角子数(Size) Then Return False

        Return True
    End Function

    Private Function A角子数(ByVal Size As Integer) As Integer
        Dim A角子数1 As Integer = 0
        Dim X, Y As Integer
        ' Size/2 is a Double, and the assignment to Integer rounds to even. Size 13 gives 7.5 and
        ' then 8, so the quadrants are 1..8 and 8..13 and share row and column 8; stones there
        ' count twice.
        Dim Size1 As Integer = Size / 2 + 1
        For X = 1 To Size1
            For Y = 1 To Size1
                If 题g(X, Y) <> 0 Then A角子数1 += 1
            Next Y
        Next X
        Return A角子数1

    End Function
    Private Function B角子数(ByVal Size As Integer) As Integer
        Dim B角子数1 As Integer = 0
        Dim X, Y As Integer
        Dim Size1 As Integer = Size / 2 + 1
        For X = 1 To Size1
            For Y = Size1 To Size
                If 题g(X, Y) <> 0 Then B角子数1 += 1
            Next Y
        Next X
        Return B角子数1
    End Function
    Private Function C角子数(ByVal Size As Integer) As Integer
        Dim C角子数1 As Integer = 0
        Dim X, Y As Integer
        Dim Size1 As Integer = Size / 2 + 1
        For X = Size1 To Size
            For Y = Size1 To Size
                If 题g(X, Y) <> 0 Then C角子数1 += 1
            Next Y
        Next X
        Return C角子数1
    End Function
    Private Function D角子数(ByVal Size As Integer) As Integer
        Dim D角子数1 As Integer = 0
        Dim X, Y As Integer
        Dim Size1 As Integer = Size / 2 + 1
        For X = Size1 To Size
            For Y = 1 To Size1       'D角
                If 题g(X, Y) <> 0 Then D角子数1 += 1
            Next Y
        Next X
        Return D角子数1

    End Function

    ''' <summary>
    ''' Works on the Size×Size block only; points of 题g outside it keep their values. TempGG holds
    ''' the turned copy, so no point is overwritten before it is read.
    ''' </summary>
    Private Sub 题g旋转90度(ByVal Size As Integer)
        Dim TempGG(19, 19) As Integer
        Dim X, Y, I As Integer
        For X = 1 To Size
            For Y = 1 To Size
                ' The point (X, Y) moves to (Y, Size + 1 - X). With Size 13, (1, 1) goes to (1,
                ' 13). The moves of every answer get the same mapping (mode 7 of 纯棋串.旋转), so
                ' they stay on the same stones.
                TempGG(Y, Size + 1 - X) = 题g(X, Y)
            Next Y
        Next X
        For X = 1 To Size
            For Y = 1 To Size
                题g(X, Y) = TempGG(X, Y)
            Next Y
        Next X

        ' Only the first 解答zs answers turn with the board, so 解答zs must be current before
        ' rotating.
        For I = 1 To Me.解答zs
            Me.解答(I).旋转(7, Size)
        Next I

    End Sub


#End Region

#Region "  -------辅助函数,处理题g  清扫乱数据, 像左,上,下,右-五个简产函数 " 


    ''' <summary>
    ''' Keeps only zero and negative values. Positive entries, such as move numbers or 1000-plus
    ''' codes from the display grids, are cleared to empty.
    ''' </summary>
    Public Sub 清扫乱数据()      '这个解码函数中包含了除-1 0 +1 以外的数,比如4,其结果没有一个数字就是0的,   这样屏幕一刷新,看到全部是空局面!,最好比正常局面右一点!
        Dim I, J As Integer
        For I = 1 To 19
            For J = 1 To 19
                If 题g(I, J) > 0 Then 题g(I, J) = 0
            Next J
        Next I
    End Sub
    ''' <summary>
    ''' Shifts the board one step towards X 1: row 1 falls off and row 19 becomes empty. Each of the
    ''' first 解答zs answers gets its own 左移 call.
    ''' </summary>
    Public Sub 左移()

        Dim Temp(,) As Integer
        ReDim Temp(19, 19)
        Dim I, J As Integer
        For I = 2 To 19
            For J = 1 To 19
                Temp(I - 1, J) = 题g(I, J)
            Next J
        Next I
        For I = 1 To 19
            For J = 1 To 19       'Fi格式g
                题g(I, J) = Temp(I, J)
            Next J
        Next I

        For I = 1 To 解答zs
            解答(I).左移()
        Next I
    End Sub
    ''' <summary>
    ''' Shift towards X 19: row 19 falls off and row 1 becomes empty. The answers get 右移.
    ''' </summary>
    Public Sub 右移()

        Dim Temp(,) As Integer
        ReDim Temp(19, 19)
        Dim I, J As Integer
        For I = 1 To 18
            For J = 1 To 19
                Temp(I + 1, J) = 题g(I, J)
            Next J
        Next I
        For I = 1 To 19
            For J = 1 To 19       'Fi格式g
                题g(I, J) = Temp(I, J)
            Next J
        Next I
        For I = 1 To 解答zs
            解答(I).右移()
        Next I
    End Sub
    ''' <summary>
    ''' Shift along Y towards 1: column 1 falls off and column 19 becomes empty. The answers get 上移.
    ''' </summary>
    Public Sub 上移()
        Dim Temp(,) As Integer
        ReDim Temp(19, 19)
        Dim I, J As Integer
        For I = 1 To 19
            For J = 2 To 19
                Temp(I, J - 1) = 题g(I, J)
            Next J
        Next I
        For I = 1 To 19
            For J = 1 To 19       'Fi格式g
                题g(I, J) = Temp(I, J)
            Next J
        Next I
        For I = 1 To 解答zs
            解答(I).上移()
        Next I
    End Sub
    ''' <summary>
    ''' Shift along Y towards 19: column 19 falls off and column 1 becomes empty. The answers get
    ''' 下移.
    ''' </summary>
    Public Sub 下移()
        Dim Temp(,) As Integer
        ReDim Temp(19, 19)
        Dim I, J As Integer
        For I = 1 To 19
            For J = 1 To 18
                Temp(I, J + 1) = 题g(I, J)
            Next J
        Next I
        For I = 1 To 19
            For J = 1 To 19       'Fi格式g
                题g(I, J) = Temp(I, J)
            Next J
        Next I
        For I = 1 To 解答zs
            解答(I).下移()
        Next I
    End Sub
    ''' <summary>
    ''' Swaps black and white through a fresh zeroed Temp, so any value other than -99, -100 or 0
    ''' turns into 0. Unlike the shifts, this leaves the answers as they are.
    ''' </summary>
    Public Sub 换HB()

        Dim Temp(,) As Integer  ' 换黑白
        ReDim Temp(19, 19)
        Dim I, J, P As Integer

        For I = 1 To 19
            For J = 1 To 19
                P = 题g(I, J)
                If P = -99 Then
                    Temp(I, J) = -100
                ElseIf P = -100 Then
                    Temp(I, J) = -99
                ElseIf P = 0 Then
                    Temp(I, J) = 0
                End If
            Next J
        Next I


        For I = 1 To 19
            For J = 1 To 19       'Fi格式g
                题g(I, J) = Temp(I, J)
            Next J
        Next I
    End Sub

#End Region


#Region " 由本局面手数，返回大型GG数组，5.19日加入编辑时一子显示序列"

    '-----------编辑的时候要用到,是临时外壳面的状态,当改变题目或翻看解答的时候必须更新,

    Public Sub Back控件用解答(ByVal h As Integer, ByVal Ga As Integer, ByRef Newgg(,) As Integer)  'Newgg()传进来的,
        '---本函数写了二个公式,座标返回每个子的手顺,加1000则变背景
        Dim Backg As New 棋盘GG_N路
        ' Builds a display grid for answer h after its first Ga moves. Problem stones go into a
        ' 棋盘GG_N路 as 1 for black and -1 for white, and the moves are replayed with 返回下一子后的GG. Each
        ' occupied point then shows its original code -99/-100 if none of the first Ga moves
        ' landed there. Otherwise it shows the move number for black or 1000 plus the number for
        ' white: after Ga 3, black move 3 shows 3 and white move 2 shows 1002.
        For S = 1 To 19
            For S1 = 1 To 19
                If 题g(S, S1) = -99 Then Backg.g(S, S1) = 1
                If 题g(S, S1) = -100 Then Backg.g(S, S1) = -1
            Next S1
        Next S

        ' passStone flips before each move, so move 1 is played with 1 (black), move 2 with -1,
        ' and so on.
        Dim passStone As Integer = -1
        For S = 1 To Ga
            passStone = passStone * -1
            Backg = Backg.返回下一子后的GG(解答(h).X(S), 解答(h).Y(S), passStone)
        Next S
        For S = 1 To 19
            For S1 = 1 To 19
                If Backg.g(S, S1) = 0 Then
                    Newgg(S, S1) = 0
                Else
                    ' BackSZ searches from move Ga back to 1, so a point played twice shows its
                    ' later number.
                    Dim x2 As Integer = BackSZ(S, S1, h, Ga)
                    If x2 = -1 Then
                        If Backg.g(S, S1) = 1 Then Newgg(S, S1) = -99
                        If Backg.g(S, S1) = -1 Then Newgg(S, S1) = -100
                    Else
                        If Backg.g(S, S1) = 1 Then Newgg(S, S1) = x2
                        If Backg.g(S, S1) = -1 Then Newgg(S, S1) = 1000 + x2
                    End If


                End If
            Next S1
        Next S


    End Sub

    Public Sub Back控件用_传入(ByVal C As 纯棋串, ByRef Newgg(,) As Integer)  'Newgg()传进来的,
        '---本函数写了二个公式,座标返回每个子的手顺,加1000则变背景
        Dim Backg As New 棋盘GG_N路
        ' Builds the same display grid as Back控件用解答, but replays the whole caller-supplied
        ' sequence C. The number shown comes from C.IsHave_, and a result below 1 keeps the
        ' original stone code.
        For S = 1 To 19
            For S1 = 1 To 19
                If 题g(S, S1) = -99 Then Backg.g(S, S1) = 1
                If 题g(S, S1) = -100 Then Backg.g(S, S1) = -1
            Next S1
        Next S

        Dim passStone As Integer = -1
        For S = 1 To C.Zs
            passStone = passStone * -1
            Backg = Backg.返回下一子后的GG(C.X(S), C.Y(S), passStone)
        Next S
        For S = 1 To 19
            For S1 = 1 To 19
                If Backg.g(S, S1) = 0 Then
                    Newgg(S, S1) = 0
                Else
                    Dim x2 As Integer = C.IsHave_(S, S1)
                    If x2 < 1 Then
                        If Backg.g(S, S1) = 1 Then Newgg(S, S1) = -99
                        If Backg.g(S, S1) = -1 Then Newgg(S, S1) = -100
                    Else
                        If Backg.g(S, S1) = 1 Then Newgg(S, S1) = x2
                        If Backg.g(S, S1) = -1 Then Newgg(S, S1) = 1000 + x2
                    End If


                End If
            Next S1
        Next S


    End Sub

#End Region

#Region " --------------判断解答是否正确的函数  2----"
    ''' <summary>
    ''' True only when each of the first 解答zs answers replays without a rejected move; with 解答zs 0
    ''' it returns True.
    ''' </summary>
    Public Function Is解答Ok() As Boolean
        For I = 1 To 解答zs
            If Is某解答OK(I) = False Then Return False
        Next I
        Return True
    End Function
    ''' <summary>
    ''' Replays answer H from the problem position, black first. It fails on a move that leaves the
    ''' 13×13 area, lands on an occupied point, or is reported by is禁入点 for that colour. The board
    ''' after each move is whatever 返回下一子后的GG returns.
    ''' </summary>
    Public Function Is某解答OK(ByVal H As Integer) As Boolean
        Dim S, P, K As Integer
        Dim Backg As New 棋盘GG_N路
        For S = 1 To 19
            For S1 = 1 To 19
                If 题g(S, S1) = -99 Then Backg.g(S, S1) = 1
                If 题g(S, S1) = -100 Then Backg.g(S, S1) = -1
            Next S1
        Next S

        Dim I, J As Integer


        Dim MaxStep As Integer = 解答(H).Zs
        Dim passStone As Integer = -1
        For S = 1 To MaxStep
            passStone = passStone * -1
            I = 解答(H).X(S)
            J = 解答(H).Y(S)
            If Is出界(I, J) Then Return False
            If Backg.g(I, J) <> 0 Then Return False
            If Backg.is禁入点(I, J, passStone) Then Return False                  ' 此处造成不能接受劫题
            Backg = Backg.返回下一子后的GG(I, J, passStone)

        Next S

        Return True


    End Function

    ''' <summary>
    ''' Bounds are 1..13 whatever the problem size, matching the 13×13 packed format.
    ''' </summary>
    Private Function Is出界(ByVal Xi As Integer, ByVal Yi As Integer) As Boolean
        If Xi < 1 Then Return True
        If Xi > 13 Then Return True
        If Yi < 1 Then Return True
        If Yi > 13 Then Return True
        Return False

    End Function

    ''' <summary>
    ''' Returns the highest move number up to Ga that lies at (xi, yi) in answer h, or -1 when none
    ''' of those moves is there.
    ''' </summary>
    Private Function BackSZ(ByVal xi As Integer, ByVal yi As Integer, ByVal h As Integer, ByVal Ga As Integer) As Integer
        For y = Ga To 1 Step -1
            If 解答(h).X(y) = xi And 解答(h).Y(y) = yi Then Return y
        Next y
        Return -1
    End Function
    '-------幕后链接数据=========
#End Region

#Region " ------------加密外壳函数------------ "
    ''' <summary>
    ''' Unpacks a record. BD13 rebuilds a 13×13 grid from the four board values, and 死活字节.由J解答返回BB
    ''' gives the answers as packed bytes.
    ''' </summary>
    Private Sub 字节ToMe(ByVal J As 字节死活_103)
        Dim Hi(), Hu As Byte
        Dim XXi, Yyi As Integer
        难度 = CInt(解压X(J.难度提示, 15))
        ' The hint number is the high part of 难度提示 (value \ 15), the reverse of Get压缩2 in MeTo字节.
        ' For example, 123 gives 123 \ 15 = 8, the tesuji hint. 难度 ends up as JD难度, assigned two
        ' lines below.
        Dim tsi1 As Integer = CInt(解压Y(J.难度提示, 15))
        提示 = 提示由数字转汉字(CStr(tsi1))
        难度 = J.JD难度
        题型 = J.JD题型
        ID编号 = J.ID编号

        Dim BZ As New Zx.BD13(J.棋盘状态1_40, J.棋盘状态2_40, J.棋盘状态3_40, J.棋盘状态4_40)
        Dim Temp(13, 13) As Integer
        BZ.带回棋盘_13(Temp)
        Dim I, J1 As Integer
        For I = 1 To 13
            For J1 = 1 To 13
                ' Temp+1 is 2 for a stored 1 and 0 for a stored -1, the codes MeTo字节 writes for
                ' black and white; everything else becomes empty.
                Select Case Temp(I, J1) - (-1)
                    Case 2
                        题g(I, J1) = -99
                    Case 0
                        题g(I, J1) = -100
                    Case Else
                        题g(I, J1) = 0
                End Select
            Next J1
        Next I
        '-----解答
        XXi = 0                         '变量 j=西部变化  U/3=南北变化 横混合二个维数据 计算
        Yyi = 0
        解答(1).Zs = 0
        解答(2).Zs = 0                  '------这里没有译码
        解答(3).Zs = 0
        解答(4).Zs = 0
        解答(5).Zs = 0
        解答zs = 1                      '增加一手解答(在最后增加)
        Dim n, k As Integer
        n = 0
        ReDim Hi(68)
        死活字节.由J解答返回BB(J, Hi)
        ' Each byte holds X + 15·Y. A byte of 78 decodes to X 3, Y 5 and appends (3,5) to the
        ' current answer. A byte of 224 decodes to X 14 and starts the next answer. A byte of 0,
        ' or any X or Y of 0, ends the list, and at most 68 bytes are read. Answers 1 to 5 are
        ' reset above, matching the five answers MeTo字节 writes.
        Do
            n = n + 1
            If n > 68 Then Exit Do
            Hu = Hi(n - 1)
            XXi = 解压X(Hu, 15)
            Yyi = 解压Y(Hu, 15)
            If XXi = 0 Or Yyi = 0 Then Exit Do
            If XXi = 14 Then
                解答zs = 解答zs + 1            '下一个解答
            Else
                解答(解答zs).Zs += 1
                k = 解答(解答zs).Zs
                解答(解答zs).X(k) = XXi
                解答(解答zs).Y(k) = Yyi
            End If

        Loop

    End Sub

    ''' <summary>
    ''' Low part of a value packed by Get压缩2: 78 with M 15 returns 3.
    ''' </summary>
    Public Function 解压X(ByVal Su As ULong, ByVal M As ULong) As ULong
        Return Su Mod M
    End Function
    ''' <summary>
    ''' High part of a packed value: 78 \ 15 = 5.
    ''' </summary>
    Public Function 解压Y(ByVal Su As ULong, ByVal M As ULong) As ULong
        Return Su \ M
    End Function


#End Region

#Region "  ----------------按记程序内部处理题目的 存盘函数 5个---------------------"
    ''' <summary>
    ''' Stores the packed record at index H of Ku through 存盘加密版.
    ''' </summary>
    Public Sub 自动判别大小并存盘(ByVal H As Integer, ByVal Ku As 死活库)
        Me.存盘加密版(Ku, H)

    End Sub

    ''' <summary>
    ''' Largest coordinate used by any stone or answer move, in either direction, clamped to 6..13.
    ''' Stones only up to (4,3) still give 6, and a move at 15 gives 13.
    ''' </summary>
    Public Function 自动判别大小() As Integer
        Dim i, J As Integer
        Dim Maxh As Integer = 0
        For i = 1 To 19
            For J = 1 To 19
                If 题g(i, J) = -99 Or 题g(i, J) = -100 Then
                    If i > Maxh Then Maxh = i
                    If J > Maxh Then Maxh = J
                End If
            Next
        Next
        Dim a As Integer
        For a = 1 To 解答zs
            Dim b As Integer
            For b = 1 To 解答(a).Zs
                If 解答(a).X(b) > Maxh Then Maxh = 解答(a).X(b)
                If 解答(a).Y(b) > Maxh Then Maxh = 解答(a).Y(b)

            Next
        Next
        If Maxh < 6 Then Maxh = 6
        If Maxh > 13 Then Maxh = 13
        Return Maxh

    End Function
    ''' <summary>
    ''' Inverse of 提示由数字转汉字. Text not in the list falls through, and the function returns 0.
    ''' </summary>
    Private Function 提示由汉字转数字(ByVal S As String) As Integer
        Select Case S
            Case "死活题：黑先净杀" : Return 1
            Case "死活题：黑先劫杀" : Return 2
            Case "死活题：黑先净活" : Return 3
            Case "死活题：黑先劫活" : Return 4
            Case "对杀题：黑先胜" : Return 5
            Case "对杀题：黑先劫" : Return 6
            Case "官子题：黑先最佳着手" : Return 7
            Case "手筋题：黑先最佳着手" : Return 8
            Case "启蒙题：黑先最佳着手" : Return 9
        End Select
    End Function

    ''' <summary>
    ''' Writes a line of four numbers, then all 19 rows of raw 题g codes, each code followed by ' ,
    ''' ', then a closing '0,0' line.
    ''' </summary>
    Public Sub 存盘Dat格式(ByVal Fil As String)
        '--这是格式 demo2库的CSF文件,
        Dim I, J As Integer
        FileOpen(2, Fil, OpenMode.Output)
        Print(2, "1, 1,13 ,13" & vbCrLf)
        For I = 1 To 19
            For J = 1 To 19
                Print(2, " " & 题g(I, J).ToString & " , ")
            Next J
            Print(2, vbCrLf)
        Next I
        Print(2, "0,0" & vbCrLf)
        FileClose(2)
    End Sub

    ''' <summary>
    ''' Writes the 13×13 corner as comma-separated 1 (black), 2 (white) and 0 (empty). Then each
    ''' move of 解答(1) follows as 'x,y' on its own line; other answers are not written.
    ''' </summary>
    Public Sub 存盘TxT格式_带解答(ByVal Fil As String)
        Dim S1, Str As String
        Dim I, J As Integer
        S1 = ""
        FileOpen(2, Fil, OpenMode.Output)
        Print(2, "题目" & vbCrLf)
        For I = 1 To 13
            Str = ""
            For J = 1 To 13
                If 题g(I, J) = -99 Then S1 = "1"
                If 题g(I, J) = -100 Then S1 = "2"
                If 题g(I, J) = 0 Then S1 = "0"
                If J = 13 Then
                    Str += S1
                Else
                    Str += S1 & ","
                End If
            Next
            Print(2, Str & vbCrLf)
        Next
        Print(2, "解答" & vbCrLf)
        For I = 1 To 解答(1).Zs
            Print(2, 解答(1).X(I).ToString & "," & 解答(1).Y(I).ToString & vbCrLf)
        Next
        FileClose(2)

    End Sub

    ''' <summary>
    ''' H is a string but each Case is numeric, so Select compares after conversion, and '8' matches
    ''' Case 8. Here H always comes from CStr of a number, and anything outside 1..9 gives an empty
    ''' hint.
    ''' </summary>
    Private Function 提示由数字转汉字(ByVal H As String) As String
        Select Case H
            Case 1 : Return "死活题：黑先净杀"
            Case 2 : Return "死活题：黑先劫杀"
            Case 3 : Return "死活题：黑先净活"
            Case 4 : Return "死活题：黑先劫活"
            Case 5 : Return "对杀题：黑先胜"
            Case 6 : Return "对杀题：黑先劫"
            Case 7 : Return "官子题：黑先最佳着手"
            Case 8 : Return "手筋题：黑先最佳着手"
            Case 9 : Return "启蒙题：黑先最佳着手"
            Case Else : Return ""
        End Select
    End Function

    Public Sub 存盘加密版(ByVal LxK As 死活库, ByVal H As Integer)  '因动系列，加密状态的存盘函数
        LxK.Put死活字节(H, MeTo字节())

    End Sub

    ''' <summary>
    ''' Packs the problem. 难度 and the hint number share one value, BD13 turns the 13×13 corner into
    ''' four Long values, and 死活字节.由BB赋值J解答 stores the answer bytes. 难度, 题型 and ID编号 also go into
    ''' their own fields, which 字节ToMe reads back.
    ''' </summary>
    Public Function MeTo字节() As 字节死活_103
        Dim T1, i, J, s As Integer
        Dim BZ As Zx.BD13
        Dim T1d() As Long
        Dim Hi() As Byte
        Dim MMe As New 字节死活_103
        Dim TxSH As Integer = 提示由汉字转数字(提示)

        ' Values above 12 are reduced by 8 to keep the low part below 15: 难度 14 packs as 6. With
        ' hint 8 the result is 6 + 8·15 = 126.
        If 难度 > 12 Then T1 = 难度 - 8 Else T1 = 难度
        MMe.难度提示 = Get压缩2(T1, TxSH, 15)
        Dim Temp(13, 13) As Integer
        For i = 1 To 13
            For J = 1 To 13
                Select Case 题g(i, J)
                    Case -99
                        Temp(i, J) = 1
                    Case -100
                        Temp(i, J) = -1
                End Select
            Next J
        Next i
        BZ = New Zx.BD13(Temp)
        ' T1d is sized 0..4, and entries 1 to 4 are read after 带回Long数组 fills it.
        ReDim T1d(4)
        BZ.带回Long数组(T1d)
        MMe.棋盘状态1_40 = T1d(1)
        MMe.棋盘状态2_40 = T1d(2)
        MMe.棋盘状态3_40 = T1d(3)
        MMe.棋盘状态4_40 = T1d(4)

        '=================6.3 加 解答 =======解答首先编制   实际 T1表示最后一个字具实长度------
        ReDim Hi(69)      '=============6.9信息源最多是70--------
        ' Byte layout matches the decoder in 字节ToMe: each move is X + 15·Y, 224 separates answers
        ' and 0 follows the last one. Answer 1 with (3,5),(4,5), answer 2 with (2,2) and answer 3
        ' empty give 78, 79, 224, 32, 0. Only answers 1 to 5 are written, and Hi starts zeroed, so
        ' the bytes after the end are 0 too.
        T1 = 0
        For s = 1 To 5
            If 解答(s).Zs = 0 Then
                T1 += 1
                If T1 > 99 Then Stop
                Hi(T1 - 1) = 0
                Exit For
            End If
            If s > 1 Then
                T1 += 1
                If T1 > 99 Then Stop
                Hi(T1 - 1) = Get压缩2(14, 14, 15)
            End If
            For i = 1 To 解答(s).Zs
                T1 += 1                     '字符串位置
                If T1 > 69 Then            '-------9月注意：程序中必须要控制50手以内的题目
                    Stop
                End If
                Hi(T1 - 1) = Get压缩2(解答(s).X(i), 解答(s).Y(i), 15)
            Next i
        Next s

        死活字节.由BB赋值J解答(MMe, Hi)
        MMe.JD难度 = 难度
        MMe.JD题型 = 题型
        MMe.ID编号 = ID编号
        Return MMe


    End Function

    ''' <summary>
    ''' True when every point 1..19 is 0; the answers are not looked at.
    ''' </summary>
    Public Function is空题() As Boolean
        Dim I, J As Integer
        For I = 1 To 19
            For J = 1 To 19
                If 题g(I, J) <> 0 Then Return False
            Next J
        Next I
        Return True
    End Function

    ''' <summary>
    ''' Returns the first failed check as a message, or 'ok'. Moves alternate starting with black,
    ''' so an even count in the first answer would end on a white move and is rejected.
    ''' </summary>
    Public Function 自我检查() As String
        If 解答zs = 0 Then Return "没有解答"
        If Me.解答(1).Zs Mod 2 = 0 Then Return "第1解答双数"

        Dim i, j, z As Integer
        z = 0

        For i = 1 To 19
            For j = 1 To 19
                If 题g(i, j) <> 0 Then z = z + 1
            Next
        Next
        If z < 2 Then Return "题目的子很少"
        If Len(提示) < 3 Then Return "请输入提示"
        If 题型 = 0 Then Return "请输入题型"
        If 难度 < 0 Then Return "请输入难度"

        If Is解答Ok() = False Then Return "解答有错误"
        Return "ok"

    End Function

#End Region

#Region " 库管理函数使用的 再 3 函数"
    Public Sub 带回棋盘Kgg(ByRef Backg As Integer(,))
        Dim I, J As Integer
        For I = 1 To 19
            For J = 1 To 19       'Fi格式g
                Backg(I, J) = 题g(I, J)
            Next J
        Next I
    End Sub
    Public Sub 删除一子(ByVal Xi As Integer, ByVal Yi As Integer)
        题g(Xi, Yi) = 0
    End Sub
    ''' <summary>
    ''' Copies the board and overlays answer h. Move i is written as i, and even (white) moves get
    ''' 1000 added, so move 4 shows 1004. When h is past 解答zs the board is copied bare and h is set
    ''' to 解答zs+1 for the caller.
    ''' </summary>
    Public Sub 返回题加解答(ByRef h As Integer, ByRef Backg(,) As Integer)
        Dim I, J As Integer
        For I = 1 To 19
            For J = 1 To 19       'Fi格式g
                Backg(I, J) = 题g(I, J)
            Next J
        Next I
        If h > 解答zs Then
            h = 解答zs + 1
        Else
            Dim x, y, i1 As Integer
            For i1 = 1 To 解答(h).Zs
                x = 解答(h).X(i1)
                y = 解答(h).Y(i1)
                Backg(x, y) = i1
                If i1 Mod 2 = 0 Then
                    Backg(x, y) += 1000
                End If
            Next i1
        End If


    End Sub

#End Region

    ''' <summary>
    ''' Writes a single-variation SGF: the header, then AB and AW lists built from the whole 19×19
    ''' board with letter coordinates (1 is 'a'). Then 解答(1) follows as alternating ;B and ;W nodes,
    ''' and a closing ')'.
    ''' </summary>
    Public Sub 存盘_SGF格式(ByVal F As String)
        FileOpen(1, F, OpenMode.Output, OpenAccess.Default, OpenShare.Default) '打开一个文件


        Dim sgf1 As String
        sgf1 = "(;SZ[19]"
        sgf1 = "(;GM[1]AP[StoneBase:SGFParser.3.0]SZ[19]HA[0]"

        '________________开始 存盘________________

        Print(1, sgf1 & vbCrLf)
        Dim I1, J1 As Integer
        Dim S1, S2, S3 As String
        S1 = "" : S2 = "" : S3 = ""


        '____写死活题的题
        For I1 = 1 To 19
            For J1 = 1 To 19
                If 题g(I1, J1) = -99 Then
                    sgf1 = Chr(I1 + 96) & Chr(J1 + 96)
                    S1 = S1 & "[" & sgf1 & "]"
                End If

                If 题g(I1, J1) = -100 Then
                    sgf1 = Chr(I1 + 96) & Chr(J1 + 96)
                    S2 = S2 & "[" & sgf1 & "]"
                End If
            Next J1
        Next I1
        Print(1, "AB" & S1 & vbCrLf)
        Print(1, "AW" & S2 & vbCrLf)
        If S3 <> "" Then Print(1, S3)

        '_____写解答

        For I1 = 1 To 解答(1).Zs
            sgf1 = Chr(解答(1).X(I1) + 96) & Chr(解答(1).Y(I1) + 96)
            If I1 Mod 2 = 1 Then

                S3 = S3 & ";B[" & sgf1 & "]"
            Else
                S3 = S3 & ";W[" & sgf1 & "]"
            End If

        Next I1
        If S3 <> "" Then Print(1, S3)

        Print(1, ")" & vbCrLf)
        FileClose(1)

    End Sub

    ''' <summary>
    ''' Returns the index of the first answer whose 返回减手数棋串, called with str's length, isSame str; 0
    ''' when none does. The number of answers scanned is taken from AMain.MyQj.当前死活题.解答zs.
    ''' </summary>
    Public Function 匹配解答(ByVal str As 围棋题目.OBRONO.纯棋串) As Integer
        Dim Zsi2 As Integer = str.Zs
        For i As Integer = 1 To AMain.MyQj.当前死活题.解答zs
            If 解答(i).返回减手数棋串(Zsi2).isSame(str) = True Then Return i
        Next
        Return 0
    End Function

#Region "判断两个题是否是同一个"
    ''' <summary>
    ''' Counts the two problems as the same when their stone counts differ by at most one and some
    ''' alignment matches with at most two differing points. First, T's board is transposed, shifted
    ''' by 0 to 3 in each direction and compared with this board. Then this board, shifted but not
    ''' transposed, is compared with T.
    ''' </summary>
    Public Function isSame题智能版(ByVal T As 死活题) As Boolean

        Dim z1, Z2 As Integer
        z1 = QiziS(Me.题g)
        Z2 = QiziS(T.题g)
        If z1 > Z2 + 1 Then Return False
        If z1 < Z2 - 1 Then Return False
        Dim GG2(19, 19) As Integer
        For Xi1 = 0 To 3
            For Yi1 = 0 To 3
                For x1 = 1 To 19
                    For y1 = 1 To 19
                        GG2(x1, y1) = 0
                    Next
                Next

                For x1 = 1 To 19
                    For y1 = 1 To 19
                        ' Points pushed past 19 by the shift are dropped, and GG2 was zeroed
                        ' first, so uncovered rows stay empty.
                        If x1 + Xi1 < 20 And y1 + Yi1 < 20 Then
                            GG2(x1 + Xi1, y1 + Yi1) = T.题g(y1, x1)
                        End If
                    Next
                Next
                If isSameGG含镜像(Me.题g, GG2) = True Then Return True
            Next
        Next
        For Xi1 = 0 To 3
            For Yi1 = 0 To 3
                For x1 = 1 To 19
                    For y1 = 1 To 19
                        GG2(x1, y1) = 0
                    Next
                Next

                For x1 = 1 To 19
                    For y1 = 1 To 19
                        If x1 + Xi1 < 20 And y1 + Yi1 < 20 Then
                            GG2(x1 + Xi1, y1 + Yi1) = Me.题g(x1, y1)
                        End If
                    Next
                Next
                If isSameGG含镜像(T.题g, GG2) = True Then Return True
            Next
        Next
        Return False


    End Function


    '————————通用的判断是否同一个题的小函数————————————

    Public Function 返回GG盘面不同子数入口(ByVal T As 死活题) As Integer
        ' Scans the same alignments as isSame题智能版, scoring each with 返回GG不同子数含镜像. The threshold is
        ' 30% of this board's stones, and any score above it becomes 100. Returns 0 for a perfect
        ' match, otherwise the score of the first alignment under 100 in scan order, or 100 when
        ' none qualifies.
        Dim TempNum As Integer
        Dim DiffNum As Integer
        Dim NN As Integer
        Dim z1, Z2 As Integer
        z1 = QiziS(Me.题g)
        Z2 = QiziS(T.题g)

        ' Assignment to Integer rounds: 10 stones give 3, and 12 stones give 3.6 and so 4.
        TempNum = z1 * 0.3
        NN = 100
        Dim GG2(19, 19) As Integer
        For Xi1 = 0 To 3
            For Yi1 = 0 To 3
                For x1 = 1 To 19
                    For y1 = 1 To 19
                        GG2(x1, y1) = 0
                    Next
                Next

                For x1 = 1 To 19
                    For y1 = 1 To 19
                        If x1 + Xi1 < 20 And y1 + Yi1 < 20 Then
                            GG2(x1 + Xi1, y1 + Yi1) = T.题g(y1, x1)
                        End If
                    Next
                Next
                DiffNum = 返回GG不同子数含镜像(Me.题g, GG2, TempNum)
                If DiffNum = 0 Then Return 0
                If DiffNum < NN Then
                    NN = DiffNum
                    Return DiffNum
                End If
            Next
        Next
        For Xi1 = 0 To 3
            For Yi1 = 0 To 3
                For x1 = 1 To 19
                    For y1 = 1 To 19
                        GG2(x1, y1) = 0
                    Next
                Next

                For x1 = 1 To 19
                    For y1 = 1 To 19
                        If x1 + Xi1 < 20 And y1 + Yi1 < 20 Then
                            GG2(x1 + Xi1, y1 + Yi1) = Me.题g(x1, y1)
                        End If
                    Next
                Next
                DiffNum = 返回GG不同子数含镜像(T.题g, GG2, TempNum)
                If DiffNum = 0 Then Return 0
                If DiffNum < NN Then
                    NN = DiffNum
                    Return DiffNum
                End If

            Next
        Next
        Return NN

    End Function

    ''' <summary>
    ''' Walks library entries from H to Z总数, skipping the entry at 当前题存储号. Each entry is unpacked
    ''' into a new 死活题 through the record constructor. Returns the index of the first one equal to
    ''' this problem, board and first answer included, or 0 if none.
    ''' </summary>
    Public Function 全局库从H题开始查找相似题(ByVal H As Integer) As Integer
        For TempT0 As Integer = H To AMain.MyQj.当前死活库.Z总数
            If TempT0 <> AMain.MyQj.当前题存储号 Then
                Dim TT As New 死活题(AMain.MyQj.当前死活库.题J(TempT0))
                If isSame_含解答(TT) = True Then
                    Return TempT0
                End If
            End If
        Next


        Return 0
    End Function

    ''' <summary>
    ''' Requires an exact match on the 13×13 corner and the same moves, in order, for every move of
    ''' this object's 解答(1); T's first answer may be longer.
    ''' </summary>
    Public Function isSame_含解答(ByVal T As 死活题) As Boolean
        If IsSameGG_模糊版(Me.题g, T.题g) = False Then Return False
        For I As Integer = 1 To Me.解答(1).Zs
            If Me.解答(1).X(I) <> T.解答(1).X(I) Then Return False
            If Me.解答(1).Y(I) <> T.解答(1).Y(I) Then Return False
        Next
        Return True


    End Function

    ''' <summary>
    ''' Returns the smaller of the direct and transposed difference counts; each count becomes 100
    ''' once it passes Czs.
    ''' </summary>
    Public Function 返回GG不同子数含镜像(ByVal g1(,) As Integer, ByVal g2(,) As Integer, ByVal Czs As Integer) As Integer
        Dim t1, t2 As Integer
        t1 = 返回比较GG不同子数(g1, g2, Czs)
        t2 = 返回GG镜像不同子数(g1, g2, Czs)
        If t2 < t1 Then Return t2
        Return t1
    End Function


    Public Function isSameGG含镜像(ByVal g1(,) As Integer, ByVal g2(,) As Integer) As Boolean
        If isSameGG(g1, g2) = True Then Return True
        If isSameGG镜像(g1, g2) = True Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Compares g1(x,y) with g2(y,x), reading g2 with rows and columns swapped.
    ''' </summary>
    Private Function 返回GG镜像不同子数(ByVal g1(,) As Integer, ByVal g2(,) As Integer, ByVal Czs As Integer) As Integer

        Dim ts As Integer = 0
        For x As Integer = 1 To 19
            For y As Integer = 1 To 19
                If g1(x, y) <> g2(y, x) Then ts += 1
                If ts > Czs Then Return 100
            Next
        Next
        Return ts
    End Function

    ''' <summary>
    ''' Transposed form of isSameGG, with the same allowance of two differing points.
    ''' </summary>
    Private Function isSameGG镜像(ByVal g1(,) As Integer, ByVal g2(,) As Integer) As Boolean

        Dim ts As Integer = 0
        For x As Integer = 1 To 19
            For y As Integer = 1 To 19
                If g1(x, y) <> g2(y, x) Then ts += 1
                If ts > 2 Then Return False
            Next
        Next
        Return True
    End Function
    ''' <summary>
    ''' Up to two differing points still count as equal; a third returns False at once.
    ''' </summary>
    Private Function isSameGG(ByVal g1(,) As Integer, ByVal g2(,) As Integer) As Boolean

        Dim ts As Integer = 0
        For x As Integer = 1 To 19
            For y As Integer = 1 To 19
                If g1(x, y) <> g2(x, y) Then ts += 1
                If ts > 2 Then Return False
            Next
        Next
        Return True
    End Function

    ''' <summary>
    ''' Stops at Czs+1 differences and returns 100, so callers read 100 as too different.
    ''' </summary>
    Private Function 返回比较GG不同子数(ByVal g1(,) As Integer, ByVal g2(,) As Integer, ByVal Czs As Integer) As Integer

        Dim ts As Integer = 0
        For x As Integer = 1 To 19
            For y As Integer = 1 To 19
                If g1(x, y) <> g2(x, y) Then ts += 1
                If ts > Czs Then Return 100
            Next
        Next
        Return ts
    End Function

    '使用此函数时，要保证两个数组大小相同，都是19格的，只比较子的位置和颜色
    Private Function IsSameGG_模糊版(ByVal g1(,) As Integer, ByVal g2(,) As Integer) As Boolean

        ' Exact comparison limited to the 1..13 corner, the area every packed problem uses.
        For I As Integer = 1 To 13
            For J As Integer = 1 To 13
                If g1(I, J) <> g2(I, J) Then Return False
            Next
        Next
        Return True


    End Function

    ''' <summary>
    ''' The function name is the return variable and starts at 0, so this counts every nonzero
    ''' point, including any positive display codes.
    ''' </summary>
    Private Function QiziS(ByVal gg(,) As Integer) As Integer
        For I As Integer = 1 To 19
            For J As Integer = 1 To 19
                If gg(I, J) <> 0 Then QiziS += 1
            Next
        Next
    End Function

#End Region

#Region " ------------分解函数------------ "
    ''' <summary>
    ''' Packs two values so that 解压X and 解压Y recover them when 0 ≤ A &lt; M: (3,5) with M 15 gives
    ''' 78.
    ''' </summary>
    Public Function Get压缩2(ByVal A As Integer, ByVal B As Integer, ByVal M As Integer) As ULong
        Return A + B * M
    End Function

#End Region

End Class


End Namespace
