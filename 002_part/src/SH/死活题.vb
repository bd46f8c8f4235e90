' Holds one life-and-death problem as a 19×19 grid in which -99 is black, -100 white and 0 empty,
' together with answer move lines in 解答 counted by 解答zs. Problems come in from an integer grid,
' from a packed 字节死活_112 record or from an SGF file. SGF input is normalised so black plays first
' and the corner with the most stones sits at (1,1). Output goes to the packed record (only the
' 13×13 corner and up to five answers), to DAT and TXT text files, and to overlay grids that
' number answer moves. Answers are checked by replaying them on a 棋盘GG, and duplicate detection
' compares boards allowing small shifts, transposition and a few differing points.
Imports 死活题打印.Zx
Imports 死活题打印.OBRONO


Namespace SH
''' <summary>
''' Both the board and the answers use 1-based coordinates, so index 0 of every array is left
''' unused.
''' </summary>
Public Class 死活题
    ''' <summary>
    ''' Kept as text; it is packed through a fixed list of nine strings, so any other text is stored
    ''' as code 0 and comes back empty.
    ''' </summary>
    Public 提示 As String
    ''' <summary>
    ''' Stone codes are -99 black, -100 white and 0 empty; any positive value counts as stray data
    ''' and is removed by 清扫乱数据.
    ''' </summary>
    Public 题g(19, 19) As Integer
    Dim Gg As 棋盘GG
    ''' <summary>
    ''' Each entry is one move sequence whose p(1..Zs) alternate black, white, black. Entries
    ''' 1..解答zs are the answers in use.
    ''' </summary>
    Public 解答(20) As 纯棋串100
    ''' <summary>
    ''' Number of answers in use. Validation and size checks loop 1..解答zs.
    ''' </summary>
    Public 解答zs As Integer
    Public 难度 As Integer
    Public 题型 As Byte

#Region "初始设置"
    ''' <summary>
    ''' Converts a caller's grid where 1 is black and -1 is white into the -99/-100 codes. Only 1..S
    ''' is copied, and Init has already zeroed everything else.
    ''' </summary>
    Public Sub New(Lsg(,) As Integer, S As Integer)
        Init()

        '题目
        Dim X, Y As Integer
        For X = 1 To S
            For Y = 1 To S
                If Lsg(X, Y) = 1 Then 题g(X, Y) = -99
                If Lsg(X, Y) = -1 Then 题g(X, Y) = -100
                ' Any value other than ±1 becomes empty, so markers in the source grid are
                ' dropped.
                If Lsg(X, Y) <> 1 And Lsg(X, Y) <> -1 Then 题g(X, Y) = 0
            Next
        Next
    End Sub

    Public Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' Every constructor calls this first, so the 21 answer objects always exist before any code
    ''' indexes 解答.
    ''' </summary>
    Public Sub Init()

        Dim N As Integer
        '初始化解答
        For N = 0 To 20
            解答(N) = New 纯棋串100
        Next
        Dim X, Y As Integer
        '初始化题
        For X = 1 To 19
            For Y = 1 To 19
                题g(X, Y) = 0
            Next
        Next

        解答zs = 0
    End Sub

    ''' <summary>
    ''' Rebuilds a problem from a packed record, the inverse of MeTo字节.
    ''' </summary>
    Public Sub New(J As 字节死活_112)
        Init()
        初始化(J)
    End Sub

    Private Sub 初始化(j As 字节死活_112)
        字节ToMe(j)
    End Sub

#End Region


    ''' <summary>
    ''' Reads setup stones and the first move line from an SGF file, makes black the side to move,
    ''' rotates the problem into the (1,1) corner, and marks the shared Amain.MyQj as modified. Any
    ''' stones already on 题g are kept; answer 1 is reset.
    ''' </summary>
    Public Sub SGF格式导入题目(Fi As String)


        '读入题解
        Dim FZZ As Integer
        Dim Hei先 As Boolean
        Dim Dec1, Dec2 As String
        Dim Dec As String
        Dim X, Y As Integer
        Dim Zs As Integer
        Dim Cod As Integer
        Dim 定先 As Boolean
        Dim Yao As Boolean
        ' Channel 1 is fixed because dcsgf reads through FileGet(1) and LOF(1); it only works
        ' while this file is open.
        FileOpen(1, Fi, OpenMode.Binary)
        Try

        Dec = ""
        Dec2 = ""
        定先 = False
        Yao = False
        解答(1).Zs = 0
        ' Each pass reads one property. FZZ is the byte offset already consumed; it starts at 0
        ' because FileGet positions are 1-based.
        Do
            Dec1 = Dec
            Dec = dcsgf(FZZ, Dec2)
            ' SGF lets a property list several values, as in AB[aa][bb]; the later values come
            ' back with no identifier, so the previous identifier is reused.
            If Dec = "" Then Dec = Dec1
            Select Case Dec
                Case "AB"   '黑子
                    ' SGF coordinates are lowercase letters, so 'a' (Asc 97) gives 1. For example
                    ' "cd" gives X=3, Y=4.
                    X = Asc(Mid(Dec2, 1, 1)) - 96
                    Y = Asc(Mid(Dec2, 2, 1)) - 96
                    题g(X, Y) = -99
                Case "AW"   '白子
                    X = Asc(Mid(Dec2, 1, 1)) - 96
                    Y = Asc(Mid(Dec2, 2, 1)) - 96
                    题g(X, Y) = -100

                ' Only the first B or W move decides who plays first. Later moves just add to the
                ' answer.
                Case "W"    '白先
                    If Not 定先 Then
                        Hei先 = False    'hei先
                        定先 = True
                    End If
                    ' Moves are recorded only until the first ")" is seen, so answer 1 is the line
                    ' from the root down to the end of the first variation.
                    If Yao = False Then
                        解答zs = 1
                        X = Asc(Mid(Dec2, 1, 1)) - 96
                        Y = Asc(Mid(Dec2, 2, 1)) - 96
                        解答(1).Zs += 1
                        Zs = 解答(1).Zs
                        解答(1).p(Zs).X = X
                        解答(1).p(Zs).Y = Y
                    End If

                Case "B"    '黑先
                    If Not 定先 Then
                        Hei先 = True    'hei先
                        定先 = True
                    End If
                    If Yao = False Then
                        解答zs = 1
                        X = Asc(Mid(Dec2, 1, 1)) - 96
                        Y = Asc(Mid(Dec2, 2, 1)) - 96
                        解答(1).Zs += 1
                        Zs = 解答(1).Zs
                        解答(1).p(Zs).X = X
                        解答(1).p(Zs).Y = Y
                    End If

                Case "OVER"
                    Exit Do
                ' Once this is set, B and W nodes in later variations no longer add moves.
                Case ")"
                    Yao = True
            End Select
            ' Stops at end of file even if dcsgf never returned "OVER".
            If FZZ >= LOF(1) Then Exit Do
        Loop

        ' Swaps the colours when white moves first, so stored problems are always black to play.
        ' This also happens when the file has no B or W move at all, because Hei先 then keeps its
        ' default False.
        If Hei先 = False Then 换题g黑白()

        Finally
            ' The file is closed even if parsing throws. The rotation below works only on memory.
            FileClose(1)
        End Try



        调整题g角度()
        ' The rotation is applied after closing, so both the stones and answer 1 are turned
        ' together.
        Amain.MyQj.is修改过 = True
    End Sub

    ''' <summary>
    ''' Exchanges black and white in place. Empty points and other values are left as they are.
    ''' </summary>
    Private Sub 换题g黑白()
        Dim X, Y As Integer
        '题
        For X = 1 To 19
            For Y = 1 To 19
                Select Case 题g(X, Y)
                    Case -99
                        题g(X, Y) = -100
                    Case -100
                        题g(X, Y) = -99
                End Select
            Next
        Next

    End Sub

    ''' <summary>
    ''' At most three quarter-turns bring the corner with the most stones to the A corner. After a
    ''' turn that already satisfies the test, the later calls do nothing.
    ''' </summary>
    Private Sub 调整题g角度()
        If 题g角度是否正确() = False Then 题g旋转90度()
        If 题g角度是否正确() = False Then 题g旋转90度()
        If 题g角度是否正确() = False Then 题g旋转90度()

    End Sub

    ''' <summary>
    ''' Reads the next SGF token from channel 1 starting after byte fzz. It returns "(" or ")" for
    ''' node brackets, "OVER" at end of file, and otherwise the uppercase letters of the property
    ''' identifier, with the bracketed value in Sj and fzz left on the closing "]". For example,
    ''' from ";AB[cd]" it returns "AB", sets Sj to "cd", and fzz points at "]".
    ''' </summary>
    Private Function dcsgf(ByRef fzz As Integer, ByRef Sj As String) As String
        Dim Dec As String   '读出字符串
        Dim 位数, N As Integer
        Dim F, E As Integer
        Dim B As String

        B = " "
        Dec = ""
        位数 = 0
        Do
            位数 += 1
            ' Reaching the file length before any bracket ends parsing.
            If fzz + 位数 >= LOF(1) Then Return "OVER"
            FileGet(1, B, fzz + 位数)
            If B = "[" Then Exit Do
            ' Brackets are consumed so the next call starts after them. The caller uses ")" to
            ' stop collecting moves.
            If B = "(" Then
                fzz += 位数
                Return B
            End If

            If B = ")" Then
                fzz += 位数
                Return B
            End If


        Loop

        ' Only A–Z count toward the identifier, so ";", spaces, line breaks and lowercase letters
        ' between properties are skipped.
        For N = 1 To 位数 - 1
            FileGet(1, B, fzz + N)
            If (Asc(B) >= 65) And (Asc(B) <= 90) Then
                Dec += B
            End If
        Next

        ' F is the position of "[". The loop then walks fzz to the matching "]".
        fzz += 位数
        F = fzz
        Do
            fzz += 1
            FileGet(1, B, fzz)
            If B = "]" Then Exit Do
            Sj += B
        Loop
        E = fzz - 1

        ' The value is read again as one block of E-F bytes, which is exactly the span between the
        ' brackets. The final Sj comes from this read, not from the characters appended in the
        ' loop.
        B = ""
        For N = 1 To E - F
            B += " "
        Next

        FileGet(1, B, F + 1)

        If InStr(B, "]") = 0 Then
            Sj = B
        Else
            Sj = Mid(B, 1, InStr(B, "]") - 1)
        End If

        Return Dec
    End Function

    Private Function 题g角度是否正确() As Boolean
        If B角子数() > A角子数() Then Return False
        If C角子数() > A角子数() Then Return False
        If D角子数() > A角子数() Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Corner A is X 1–9, Y 1–9. Corner B is X 1–9 and Y 11–19, C is both 11–19, and D is X 11–19
    ''' with Y 1–9.
    ''' </summary>
    Private Function A角子数() As Integer
        Dim X, Y As Integer
        Dim Zs As Integer
        Zs = 0
        For X = 1 To 9
            For Y = 1 To 9
                If 题g(X, Y) <> 0 Then Zs += 1
            Next
        Next
        Return Zs
    End Function

    Private Function B角子数() As Integer
        Dim X, Y As Integer
        Dim Zs As Integer
        Zs = 0
        For X = 1 To 9
            For Y = 11 To 19
                If 题g(X, Y) <> 0 Then Zs += 1
            Next
        Next
        Return Zs
    End Function

    Private Function C角子数() As Integer
        Dim X, Y As Integer
        Dim Zs As Integer
        Zs = 0
        For X = 11 To 19
            For Y = 11 To 19
                If 题g(X, Y) <> 0 Then Zs += 1
            Next
        Next
        Return Zs
    End Function

    Private Function D角子数() As Integer
        Dim X, Y As Integer
        Dim Zs As Integer
        Zs = 0
        For X = 11 To 19
            For Y = 1 To 9
                If 题g(X, Y) <> 0 Then Zs += 1
            Next
        Next
        Return Zs
    End Function

    ''' <summary>
    ''' Turns the board a quarter: (X,Y) moves to (Y,20-X), so (19,1) in corner D lands on (1,1) in
    ''' corner A. Answer 1 gets the same mapping. Other answers are not turned, which matches SGF
    ''' import filling only answer 1.
    ''' </summary>
    Private Sub 题g旋转90度()
        Dim Lsg(19, 19) As Integer
        Dim X, Y As Integer
        Dim Zs As Integer
        For X = 1 To 19
            For Y = 1 To 19
                ' A temporary grid is needed because writing into 题g directly would overwrite
                ' points still to be read.
                Lsg(Y, 20 - X) = 题g(X, Y)
            Next
        Next

        For X = 1 To 19
            For Y = 1 To 19
                题g(X, Y) = Lsg(X, Y)
            Next

        Next

        '解答
        For Zs = 1 To 解答(1).Zs
            X = 解答(1).p(Zs).X
            解答(1).p(Zs).X = 解答(1).p(Zs).Y
            解答(1).p(Zs).Y = 20 - X
        Next

    End Sub

    ''' <summary>
    ''' Zeroes positive values, which are not stone codes; -99, -100 and 0 stay.
    ''' </summary>
    Public Sub 清扫乱数据()
        Dim X, Y As Integer
        For X = 1 To 19
            For Y = 1 To 19
                If 题g(X, Y) > 0 Then 题g(X, Y) = 0
            Next
        Next
    End Sub

    ''' <summary>
    ''' Moves every point one column toward X=1. Column 1 drops off and column 19 becomes empty.
    ''' Answer coordinates are not moved, so these shifts suit problems being edited.
    ''' </summary>
    Public Sub 左移()
        Dim X, Y As Integer
        Dim BackG(19, 19) As Integer


        ' Starting at X=2 lets X-1 reach 1 without ever writing index 0.
        For X = 2 To 19
            For Y = 1 To 19
                BackG(X - 1, Y) = 题g(X, Y)
            Next
        Next
        For X = 1 To 19
            For Y = 1 To 19
                题g(X, Y) = BackG(X, Y)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Moves every point one column toward X=19. Column 19 drops off and column 1 becomes empty.
    ''' </summary>
    Public Sub 右移()
        Dim X, Y As Integer
        Dim BackG(19, 19) As Integer


        For X = 1 To 18
            For Y = 1 To 19
                BackG(X + 1, Y) = 题g(X, Y)
            Next
        Next
        For X = 1 To 19
            For Y = 1 To 19
                题g(X, Y) = BackG(X, Y)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Moves every point one row toward Y=1, dropping row 1.
    ''' </summary>
    Public Sub 上移()
        Dim X, Y As Integer
        Dim BackG(19, 19) As Integer


        For X = 1 To 19
            For Y = 2 To 19
                BackG(X, Y - 1) = 题g(X, Y)
            Next
        Next
        For X = 1 To 19
            For Y = 1 To 19
                题g(X, Y) = BackG(X, Y)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Moves every point one row toward Y=19, dropping row 19.
    ''' </summary>
    Public Sub 下移()
        Dim X, Y As Integer
        Dim BackG(19, 19) As Integer


        For X = 1 To 19
            For Y = 1 To 18
                BackG(X, Y + 1) = 题g(X, Y)
            Next
        Next
        For X = 1 To 19
            For Y = 1 To 19
                题g(X, Y) = BackG(X, Y)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Swaps black and white into a fresh grid. Positive values match no case and come back as 0.
    ''' </summary>
    Public Sub 换HB()
        Dim X, Y As Integer
        Dim BackG(19, 19) As Integer


        For X = 1 To 19
            For Y = 1 To 19

                Select Case 题g(X, Y)
                    Case -99
                        BackG(X, Y) = -100
                    Case -100
                        BackG(X, Y) = -99
                    Case 0
                        BackG(X, Y) = 0
                End Select

            Next
        Next
        For X = 1 To 19
            For Y = 1 To 19
                题g(X, Y) = BackG(X, Y)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Fills Newgg with the position after the first Ga moves of answer h, for display. Stones
    ''' placed by the answer carry their move number (black n, white 1000+n), and setup stones keep
    ''' -99/-100. For example, with Ga=3, black's move 3 shows as 3 and white's move 2 as 1002.
    ''' Points the move function leaves empty, such as captures, become 0.
    ''' </summary>
    Public Sub Back控件用解答(h As Integer, Ga As Integer, ByRef Newgg(,) As Integer)
        Dim HB, X, Y, Col As Integer
        Dim Gg As 棋盘GG
        Gg = New 棋盘GG
        '题g-》Gg
        For X = 1 To 19
            For Y = 1 To 19
                If 题g(X, Y) = -99 Then Gg.g(X, Y) = 1
                If 题g(X, Y) = -100 Then Gg.g(X, Y) = -1
            Next
        Next
        ' The sign flips before each move, so move 1 is black (1), move 2 white (-1), and so on.
        HB = -1
        For Y = 1 To Ga
            HB *= -1
            Gg = Gg.返回下一子后的GG(解答(h).p(Y).X, 解答(h).p(Y).Y, HB)
        Next

        For X = 1 To 19
            For Y = 1 To 19
                If Gg.g(X, Y) = 0 Then
                    Newgg(X, Y) = 0
                Else
                    ' Stones created by a move are found by their coordinates. If no move up to Ga
                    ' matches, the stone was part of the setup.
                    Col = BackSZ(X, Y, h, Ga)
                    If Col = -1 Then
                        If Gg.g(X, Y) = 1 Then Newgg(X, Y) = -99
                        If Gg.g(X, Y) = -1 Then Newgg(X, Y) = -100
                    Else
                        If Gg.g(X, Y) = 1 Then Newgg(X, Y) = Col
                        If Gg.g(X, Y) = -1 Then Newgg(X, Y) = 1000 + Col
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' True only if every answer 1..解答zs replays legally. With 解答zs = 0 the loop does not run and
    ''' the result is True.
    ''' </summary>
    Public Function Is解答Ok() As Boolean
        Dim N As Integer
        For N = 1 To 解答zs
            If Not Is某解答OK(N) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Replays answer H from the setup, black first. It fails on a point outside 1..13, on an
    ''' occupied point, or where GG.is禁入点 forbids the move. Each legal move is applied before the
    ''' next check, so captures free points for later moves. An answer with no moves passes.
    ''' </summary>
    Public Function Is某解答OK(ByVal H As Integer) As Boolean
        Dim Sum As Integer
        Dim N, Lxx, lYy As Integer
        Dim GG As New 棋盘GG
        Dim HB As Integer
        Dim X, Y As Integer
        '题g-》GG
        For X = 1 To 19
            For Y = 1 To 19
                If 题g(X, Y) = -99 Then GG.g(X, Y) = 1
                If 题g(X, Y) = -100 Then GG.g(X, Y) = -1
            Next
        Next

        Sum = 解答(H).Zs
        HB = -1
        For N = 1 To Sum
            HB = -HB
            Lxx = 解答(H).p(N).X
            lYy = 解答(H).p(N).Y
            '有没有出界
            If Is出界(Lxx, lYy) Then Return False
            '有没有子
            If GG.g(Lxx, lYy) <> 0 Then Return False
            '有没有被禁入
            If GG.is禁入点(Lxx, lYy, HB) Then Return False
            GG = GG.返回下一子后的GG(Lxx, lYy, HB)
        Next
        ' Reaching here means every move was legal; the result says nothing about whether the line
        ' solves the problem.
        Return True
    End Function

    ''' <summary>
    ''' The limit is 13 because the packed record keeps only a 13×13 corner.
    ''' </summary>
    Private Function Is出界(ByVal Xi As Integer, ByVal Yi As Integer) As Boolean
        If Xi < 1 Then Return True
        If Xi > 13 Then Return True
        If Yi < 1 Then Return True
        If Yi > 13 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Searches backward from move Ga, so a point played twice (after a capture) reports its latest
    ''' move number. Returns -1 when no move up to Ga is at that point.
    ''' </summary>
    Private Function BackSZ(ByVal xi As Integer, ByVal yi As Integer, ByVal h As Integer, Ga As Integer) As Integer
        Dim n As Integer
        For n = Ga To 1 Step -1
            If 解答(h).p(n).X = xi And 解答(h).p(n).Y = yi Then Return n
        Next
        Return -1
    End Function


#Region "BD压缩"

    ''' <summary>
    ''' Unpacks a record. The hint code is the quotient of 难度提示 by 15, the board comes from four
    ''' 64-bit fields via BD13, and the answers come from a byte list. 难度 is first taken from 难度提示
    ''' but then replaced by JD69.
    ''' </summary>
    Private Sub 字节ToMe(J As 字节死活_112)
        难度 = 解压X(J.难度提示, 15)
        '提示
        Dim Lshu As Integer
        Dim BD13 As BD13
        Dim BUi(,) As Integer
        Dim X, Y As Integer
        Dim U As Byte
        ' 难度提示 packs two values as U + 15 × hint code, so the quotient is the hint number 1–9.
        Lshu = 解压Y(J.难度提示, 15)
        提示 = 提示由数字转汉字(Lshu)
        难度 = J.JD69
        题型 = J.JD70

        '4个64放10个13
        BD13 = New BD13(J.棋盘状态1_40, J.棋盘状态2_40, J.棋盘状态3_40, J.棋盘状态4_40)
        ' Only the 13×13 corner is stored; points beyond 13 stay as Init left them.
        ReDim BUi(13, 13)
        BD13.带回棋盘_13(BUi)
        '还原

        For X = 1 To 13
            For Y = 1 To 13
                Select Case BUi(X, Y)
                    Case 1
                        题g(X, Y) = -99
                    Case -1
                        题g(X, Y) = -100
                    Case Else
                        题g(X, Y) = 0
                End Select

            Next
        Next

        Dim Mx, My As Integer
        Dim NowH, N As Integer
        Dim SS As Byte
        Dim Lx() As Byte
        Dim Zs As Integer

        Mx = 0
        My = 0
        解答(1).Zs = 0
        解答(2).Zs = 0
        解答(3).Zs = 0
        解答(4).Zs = 0
        解答(5).Zs = 0
        解答zs = 1
        N = 0
        ' Each answer byte packs a move as X + 15×Y. Byte 224 (X=Y=14) separates answers, and a
        ' byte with X or Y equal to 0 ends the list.
        ReDim Lx(68)

        死活字节.由J解答返回BB(J, Lx)

        ' At most 68 bytes are read, matching the list returned by 由J解答返回BB.
        Do
            N += 1
            If N > 68 Then Exit Sub
            SS = Lx(N - 1)


            ' For example, byte 47 gives X = 47 mod 15 = 2 and Y = 47 \ 15 = 3.
            Mx = 解压X(SS, 15)
            My = 解压Y(SS, 15)

            ' A zero byte gives Mx = 0, so unused trailing bytes end decoding.
            If Mx = 0 Or My = 0 Then Exit Sub

            ' 224 mod 15 = 14 and 224 \ 15 = 14. The separator starts the next answer, and 解答zs
            ' counts how many were opened.
            If Mx = 14 Then
                解答zs += 1
                GoTo BB
            End If
            解答(解答zs).Zs += 1
            Zs = 解答(解答zs).Zs
            解答(解答zs).p(Zs).X = Mx
            解答(解答zs).p(Zs).Y = My

BB:
        Loop

    End Sub

    ''' <summary>
    ''' Low part of a Get压缩2 value. It recovers A only when A &lt; M.
    ''' </summary>
    Public Function 解压X(Su As UInt64, M As UInt64) As UInt64
        Return Su Mod M        '返回X
    End Function

    ''' <summary>
    ''' High part of a Get压缩2 value. For example, 47 \ 15 = 3.
    ''' </summary>
    Public Function 解压Y(Su As UInt64, M As UInt64) As UInt64
        Return Su \ M
    End Function


#End Region

#Region "存盘"

    ''' <summary>
    ''' Ignores size and always saves the packed form at slot H of Ku.
    ''' </summary>
    Public Sub 自动判别大小并存盘(H As Integer, Ku As 死活库)

        存盘加密版(Ku, H)




    End Sub

    ''' <summary>
    ''' Largest coordinate used by any stone or answer move on either axis, clamped to 6..13. For
    ''' example, stones reaching (4,9) plus an answer move at (10,3) give 10, while a problem
    ''' reaching only 4 gives 6.
    ''' </summary>
    Public Function 自动判别大小() As Integer
        Dim X, Y, Lxy As Integer
        Dim N, N2 As Integer
        Lxy = 0
        For X = 1 To 19
            For Y = 1 To 19
                If 题g(X, Y) = -99 Or 题g(X, Y) = -100 Then
                    If X > Lxy Then Lxy = X
                    If Y > Lxy Then Lxy = Y
                End If
            Next
        Next

        For N = 1 To 解答zs
            For N2 = 1 To 解答(N).Zs
                If 解答(N).p(N2).X > Lxy Then Lxy = 解答(N).p(N2).X
                If 解答(N).p(N2).Y > Lxy Then Lxy = 解答(N).p(N2).Y
            Next
        Next

        ' The lower bound keeps a minimum diagram of 6 lines. The upper bound matches the 13×13
        ' area the packed format stores.
        If Lxy < 6 Then Lxy = 6
        If Lxy > 13 Then Lxy = 13

        Return Lxy
    End Function

    ''' <summary>
    ''' Inverse of 提示由数字转汉字. Hint text outside the nine known strings maps to 0.
    ''' </summary>
    Private Function 提示由汉字转数字(S As String) As Integer

        Select Case S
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
    ''' Same measure as 自动判别大小 but for X only, so the width and height of a diagram can differ.
    ''' </summary>
    Public Function 自动判别大小_横() As Integer
        Dim X, Y, Lxy As Integer
        Dim N, N2 As Integer
        Lxy = 0
        For X = 1 To 19
            For Y = 1 To 19
                If 题g(X, Y) = -99 Or 题g(X, Y) = -100 Then
                    If X > Lxy Then Lxy = X
                End If
            Next
        Next

        For N = 1 To 解答zs
            For N2 = 1 To 解答(N).Zs
                If 解答(N).p(N2).X > Lxy Then Lxy = 解答(N).p(N2).X
            Next
        Next

        If Lxy < 6 Then Lxy = 6
        If Lxy > 13 Then Lxy = 13

        Return Lxy
    End Function

    ''' <summary>
    ''' Y-only counterpart of 自动判别大小_横, also clamped to 6..13.
    ''' </summary>
    Public Function 自动判别大小_竖() As Integer
        Dim X, Y, Lxy As Integer
        Dim N, N2 As Integer
        Lxy = 0
        For X = 1 To 19
            For Y = 1 To 19
                If 题g(X, Y) = -99 Or 题g(X, Y) = -100 Then
                    If Y > Lxy Then Lxy = Y
                End If
            Next
        Next

        For N = 1 To 解答zs
            For N2 = 1 To 解答(N).Zs
                If 解答(N).p(N2).Y > Lxy Then Lxy = 解答(N).p(N2).Y
            Next
        Next

        If Lxy < 6 Then Lxy = 6
        If Lxy > 13 Then Lxy = 13

        Return Lxy
    End Function

    ''' <summary>
    ''' The problem without its answers as a 19-line diagram from (1,1) to the extent of its stones
    ''' and answers; it has no ko.
    ''' </summary>
    Public Function Get参考图() As 一个参考图
        ' The far corner uses the per-axis sizes, so the region is at least 6×6 and at most 13×13
        ' even when stones lie outside it.
        Dim Tu As New 一个参考图(题g, Nothing, Nothing, 0, New Point(1, 1), New Point(自动判别大小_横(), 自动判别大小_竖()))
        Tu.棋盘大小 = 19
        Return Tu
    End Function

    ''' <summary>
    ''' Writes a text grid: a header "1, 1,&lt;Y size&gt;,&lt;X size&gt;", then 19 lines of raw 题g
    ''' codes (one line per X), then "0,0". It uses fixed channel 2.
    ''' </summary>
    Public Sub 存盘Dat格式(Fil As String)
        FileOpen(2, Fil, OpenMode.Output)

        Dim X, Y, LenhH, LenhSH As Integer
        LenhH = 自动判别大小_横()
        LenhSH = 自动判别大小_竖()
        ' The vertical size comes before the horizontal one in the header.
        Print(2, "1, 1," & LenhSH.ToString & "," & LenhH.ToString & vbCrLf)
        '题
        For X = 1 To 19
            For Y = 1 To 19

                Print(2, " " & 题g(X, Y).ToString & " , ")
            Next
            Print(2, vbCrLf)
        Next
        Print(2, "0,0" & vbCrLf)
        FileClose(2)
    End Sub

    ''' <summary>
    ''' Same layout as 存盘Dat格式, but answer 1 is overlaid as plain move numbers.
    ''' </summary>
    Public Sub 存盘Dat格式_含解答(Fil As String)
        FileOpen(2, Fil, OpenMode.Output)

        Dim X, Y, LenhH, LenhSH As Integer
        Dim Backg(19, 19) As Integer
        LenhH = 自动判别大小_横()
        LenhSH = 自动判别大小_竖()
        '题
        返回题加解答_DAT用(1, Backg)
        Print(2, "1, 1," & LenhSH.ToString & "," & LenhH.ToString & vbCrLf)
        For X = 1 To 19
            For Y = 1 To 19

                Print(2, " " & Backg(X, Y).ToString & " , ")
            Next
            Print(2, vbCrLf)
        Next
        Print(2, "0,0" & vbCrLf)
        FileClose(2)
    End Sub

    ''' <summary>
    ''' Copies 题g into Backg and writes answer h's move numbers 1, 2, 3… on their points, with no
    ''' colour offset. If h exceeds 解答zs, h is set to 解答zs+1 and no moves are drawn, so callers can
    ''' see the index was out of range.
    ''' </summary>
    Public Sub 返回题加解答_DAT用(ByRef h As Integer, ByRef Backg(,) As Integer)
        Dim N, X, Y As Integer
        For X = 1 To 19
            For Y = 1 To 19
                Backg(X, Y) = 题g(X, Y)
            Next
        Next
        ' A later move on the same point overwrites an earlier number.
        If h > 解答zs Then
            h = 解答zs + 1
        Else
            For N = 1 To 解答(h).Zs
                X = 解答(h).p(N).X
                Y = 解答(h).p(N).Y
                Backg(X, Y) = N
            Next
        End If
    End Sub

    ''' <summary>
    ''' Writes the 13×13 corner as comma-separated 1 (black), 2 (white) or 0 (empty), one line per
    ''' X, then answer 1 as "X,Y" lines.
    ''' </summary>
    Public Sub 存盘TxT格式_带解答(Fil As String)
        Dim TT, 一行, 一个 As String
        Dim X, Y, N As Integer
        TT = ""
        FileOpen(2, Fil, OpenMode.Output)
        Print(2, "题目" & vbCrLf)
        '题
        For X = 1 To 13
            一行 = ""
            For Y = 1 To 13
                If 题g(X, Y) = -99 Then TT = "1"
                If 题g(X, Y) = -100 Then TT = "2"
                If 题g(X, Y) = 0 Then TT = "0"
                If Y = 13 Then 一行 &= TT Else 一行 = 一行 & TT & ","
            Next
            Print(2, 一行 & vbCrLf)
        Next

        Print(2, "解答" & vbCrLf)
        For N = 1 To 解答(1).Zs
            Print(2, 解答(1).p(N).X.ToString & "," & 解答(1).p(N).Y.ToString & vbCrLf)
        Next


        FileClose(2)
    End Sub

    ''' <summary>
    ''' Maps hint codes 1–9 to their texts and anything else to an empty string. It is called with
    ''' an integer, which is converted to the parameter's String type.
    ''' </summary>
    Private Function 提示由数字转汉字(H As String) As String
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

    ''' <summary>
    ''' Packs the problem with MeTo字节 and hands the record to the library at index H.
    ''' </summary>
    Public Sub 存盘加密版(LxK As 死活库, H As Integer)
        LxK.Put死活字节(H, Me.MeTo字节())

    End Sub

    ''' <summary>
    ''' Builds the packed record. The board is limited to 13×13 and the answers to 1–5. The record
    ''' is read back by 字节ToMe.
    ''' </summary>
    Public Function MeTo字节() As 字节死活_112
        Dim LSu(4) As Long
        Dim BD13 As BD13
        Dim BB() As Byte
        Dim M As 字节死活_112
        Dim N As Integer
        Dim x13 As Integer
        Dim x13g(,) As Integer
        Dim X As Integer
        Dim Y, U As Integer
        Y = 提示由汉字转数字(提示)
        ' Difficulties above 12 are lowered by 8 before packing; for example, 14 becomes 6. The
        ' full value is still kept separately in JD69.
        If 难度 > 12 Then
            U = 难度 - 8
        Else
            U = 难度
        End If

        ' Packs difficulty and hint as U + 15×Y; U must stay below 15 for 解压X to recover it.
        M.难度提示 = Get压缩2(U, Y, 15)
        ReDim x13g(13, 13)
        For X = 1 To 13
            For Y = 1 To 13
                If 题g(X, Y) = -99 Then x13g(X, Y) = 1
                If 题g(X, Y) = -100 Then x13g(X, Y) = -1
            Next
        Next

        ' BD13 turns the 13×13 grid of 1/-1/0 into the four Long values at indices 1–4.
        BD13 = New BD13(x13g)
        BD13.带回Long数组(LSu)
        M.棋盘状态1_40 = LSu(1)
        M.棋盘状态2_40 = LSu(2)
        M.棋盘状态3_40 = LSu(3)
        M.棋盘状态4_40 = LSu(4)

        ' Answer bytes go here. Elements default to 0, so the unused tail reads as the end marker.
        ReDim BB(69)
        N = 0
        ' For example, answer 1 = (3,2),(4,2) and answer 2 = (5,5) give bytes 33, 34, 224, 80,
        ' then a 0 if answer 3 is empty.
        For X = 1 To 5
            If 解答(X).Zs = 0 Then
                N += 1
                If N > 99 Then Stop
                BB(N - 1) = 0

                Exit For
            End If
            ' The separator is written only between answers, never before the first.
            If X > 1 Then
                N += 1
                If N > 99 Then Stop
                BB(N - 1) = Get压缩2(14, 14, 15)
            End If
            For Y = 1 To 解答(X).Zs
                N += 1
                If N > 69 Then Stop
                BB(N - 1) = Get压缩2(解答(X).p(Y).X, 解答(X).p(Y).Y, 15)

            Next

        Next
        死活字节.由BB赋值J解答(M, BB)
        ' Stored unreduced, and 字节ToMe takes 难度 from here.
        M.JD69 = 难度
        M.JD70 = 题型

        Return M

    End Function

#End Region

#Region "查重"

#Region "检查题目相同"


    ''' <summary>
    ''' True when no point holds any value, stray positives included.
    ''' </summary>
    Public Function is空题() As Boolean
        Dim X, Y As Integer

        For X = 1 To 19
            For Y = 1 To 19
                If 题g(X, Y) <> 0 Then Return False
            Next
        Next

        Return True
    End Function

    ''' <summary>
    ''' Returns the first problem found, in this fixed order, or "ok". Cheap checks run before the
    ''' answer replay.
    ''' </summary>
    Public Function 自我检查() As String
        Dim XZS As Integer
        Dim X, Y As Integer
        If 解答zs = 0 Then Return "没有解答"
        ' Black moves first and must also make the last move of answer 1, so its length has to be
        ' odd.
        If 解答(1).Zs Mod 2 = 0 Then Return "第1解答双数"
        XZS = 0

        For X = 1 To 19
            For Y = 1 To 19
                If 题g(X, Y) <> 0 Then XZS += 1
            Next
        Next
        If XZS < 3 Then Return "题目的子很少"
        If Len(提示) < 3 Then Return "请输入提示"
        If 题型 = 0 Then Return "请输入题型"
        If 难度 = 0 Then Return "请输入难度"
        If Is解答Ok() = False Then Return "解答有错误"
        Return "ok"

    End Function

#End Region

    ''' <summary>
    ''' Like 返回题加解答_DAT用, but even-numbered (white) moves get 1000 added, so move 4 shows as 1004
    ''' while move 3 stays 3.
    ''' </summary>
    Public Sub 返回题加解答(ByRef h As Integer, ByRef Backg(,) As Integer)
        Dim N, X, Y As Integer
        For X = 1 To 19
            For Y = 1 To 19
                Backg(X, Y) = 题g(X, Y)
            Next
        Next
        If h > 解答zs Then
            h = 解答zs + 1
        Else
            For N = 1 To 解答(h).Zs
                X = 解答(h).p(N).X
                Y = 解答(h).p(N).Y
                Backg(X, Y) = N
                If N Mod 2 = 0 Then
                    Backg(X, Y) += 1000
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Treats two problems as the same when their stone counts differ by at most 1 and one board,
    ''' after a transposition and a shift of 0–3 points on each axis, differs from the other in at
    ''' most two points, directly or transposed. Shifts only go toward higher indices, so the second
    ''' sweep shifts this board instead of T to cover the opposite direction.
    ''' </summary>
    Public Function isSame题智能版(T As 死活题) As Boolean
        Dim 我的题GS, 他的题Gs As Integer
        Dim NewG(19, 19) As Integer
        Dim U, Y, X, Y2, X2 As Integer

        '求子数
        我的题GS = QiziS(题g)
        他的题Gs = QiziS(T.题g)
        '我多2子
        If 我的题GS > (他的题Gs + 1) Then Return False
        ' Stone counts that differ by 2 or more rule out a match before the 32 placements are
        ' tried.
        If 我的题GS < (他的题Gs - 1) Then Return False


        '*************************************************************
        '我的题up左
        '把T放进NewG
        For U = 0 To 3
            For Y = 0 To 3
                '清空NewG
                For X = 1 To 19
                    For Y2 = 1 To 19
                        NewG(X, Y2) = 0
                    Next
                Next
                '把T放进NewG
                For X = 1 To 19
                    For X2 = 1 To 19
                        ' Points pushed past 19 are dropped, so stones near the far edge do not
                        ' take part in the comparison.
                        If (X + U < 20) And (X2 + Y < 20) Then
                            NewG(X + U, X2 + Y) = T.题g(X2, X)
                        End If
                    Next
                Next

                ' NewG(a,b) holds T.题g(b-Y, a-U), which is T transposed and then shifted.
                If isSameGG含镜像(题g, NewG) Then Return True
            Next
        Next

        ' Here this problem's own board is shifted without transposing and compared against T.
        For U = 0 To 3
            For Y = 0 To 3
                '清空NewG
                For X = 1 To 19
                    For Y2 = 1 To 19
                        NewG(X, Y2) = 0
                    Next
                Next
                '把题g放进NewG
                For X = 1 To 19
                    For X2 = 1 To 19
                        If (X + U < 20) And (X2 + Y < 20) Then
                            NewG(X + U, X2 + Y) = 题g(X, X2)
                        End If
                    Next
                Next
                If isSameGG含镜像(T.题g, NewG) Then Return True
            Next
        Next

        Return False

    End Function

    ''' <summary>
    ''' Runs the same 32 placements as isSame题智能版 but returns how many points differ. It gives 0 for
    ''' an exact match, the count for the first placement within 30% of this board's stone count, or
    ''' 100 when no placement comes that close.
    ''' </summary>
    Public Function 返回GG盘面不同子数入口(T As 死活题) As Integer

        Dim 我的题GS, 他的题Gs, ZS1, CJ As Integer
        Dim NewG(,) As Integer
        Dim U, Y, X, Y2, X2 As Integer

        '求子数
        我的题GS = QiziS(题g)
        他的题Gs = QiziS(T.题g)
        ' The Double is converted to Integer by rounding. For example, 17 stones give 5.1, so up
        ' to 5 differing points are accepted.
        ZS1 = (我的题GS * 0.3)
        CJ = 100

        '*************************************************************
        '我的题up左
        '把T放进NewG
        NewG = New Integer(19, 19) {}
        For U = 0 To 3
            For Y = 0 To 3
                '清空NewG
                For X = 1 To 19
                    For Y2 = 1 To 19
                        NewG(X, Y2) = 0
                    Next
                Next
                '把T放进NewG
                For X = 1 To 19
                    For X2 = 1 To 19
                        If (X + U < 20) And (X2 + Y < 20) Then
                            NewG(X + U, X2 + Y) = T.题g(X2, X)
                        End If
                    Next
                Next

                CJ = 返回GG不同子数含镜像(题g, NewG, ZS1)

                ' The first placement under the threshold is returned, not necessarily the one
                ' with the fewest differences.
                If CJ = 0 Then Return 0
                If CJ < 100 Then Return CJ

            Next
        Next

        For U = 0 To 3
            For Y = 0 To 3
                '清空NewG
                For X = 1 To 19
                    For Y2 = 1 To 19
                        NewG(X, Y2) = 0
                    Next
                Next
                '把题g放进NewG
                For X = 1 To 19
                    For X2 = 1 To 19
                        If (X + U < 20) And (X2 + Y < 20) Then
                            NewG(X + U, X2 + Y) = 题g(X, X2)
                        End If
                    Next
                Next
                CJ = 返回GG不同子数含镜像(T.题g, NewG, ZS1)
                If CJ = 0 Then Return 0
                If CJ < 100 Then Return CJ
            Next
        Next
        Return 100

    End Function

    ''' <summary>
    ''' Requires the boards to match loosely on the 13×13 corner and the first three moves of answer
    ''' 1 to be identical.
    ''' </summary>
    Public Function isSame_含解答(T As 死活题) As Boolean
        Dim N1 As Integer


        If IsSameGG_模糊版(题g, T.题g) = False Then Return False

        ' Exactly moves 1–3 are compared, whatever the answer lengths.
        For N1 = 1 To 3
            If 解答(1).p(N1).X <> T.解答(1).p(N1).X Then Return False
            If 解答(1).p(N1).Y <> T.解答(1).p(N1).Y Then Return False
        Next
        Return True

    End Function

    ''' <summary>
    ''' Returns the smaller of the direct and transposed difference counts. Either count is 100 once
    ''' it passes Czs.
    ''' </summary>
    Public Function 返回GG不同子数含镜像(g1(,) As Integer, g2(,) As Integer, Czs As Integer) As Integer
        Dim 不同子数, 镜像不同子数 As Integer

        不同子数 = 返回比较GG不同子数(g1, g2, Czs)

        '镜像
        镜像不同子数 = 返回GG镜像不同子数(g1, g2, Czs)

        If 镜像不同子数 < 不同子数 Then Return 镜像不同子数

        Return 不同子数
    End Function


    ''' <summary>
    ''' Up to two differing points still count as the same, either directly or after transposing g2.
    ''' </summary>
    Public Function isSameGG含镜像(g1(,) As Integer, g2(,) As Integer) As Boolean


        If isSameGG(g1, g2) Then Return True


        '镜像
        If isSameGG镜像(g1, g2) Then Return True



        Return False
    End Function

    ''' <summary>
    ''' Compares g1(X,Y) with g2(Y,X), a reflection across the main diagonal. It stops with 100 as
    ''' soon as more than Czs points differ.
    ''' </summary>
    Private Function 返回GG镜像不同子数(g1 As Integer(,), g2 As Integer(,), Czs As Integer) As Integer
        Dim X, Y, Yy As Integer
        Dim Bxy As Integer
        Bxy = 0
        For X = 1 To 19
            For Y = 1 To 19
                ' Every value is compared, including stray positive codes.
                If g1(X, Y) <> g2(Y, X) Then Bxy += 1
                If Bxy > Czs Then Return 100

            Next
        Next

        Return Bxy

    End Function

    ''' <summary>
    ''' True when at most two points differ after the diagonal reflection.
    ''' </summary>
    Private Function isSameGG镜像(g1 As Integer(,), g2 As Integer(,)) As Boolean
        Dim X, Y, Yy As Integer
        Dim Bxy As Integer
        Bxy = 0
        For X = 1 To 19
            For Y = 1 To 19
                If g1(X, Y) <> g2(Y, X) Then Bxy += 1
                If Bxy > 2 Then Return False

            Next
        Next

        Return True

    End Function

    ''' <summary>
    ''' True when at most two points differ at the same coordinates.
    ''' </summary>
    Private Function isSameGG(g1 As Integer(,), g2 As Integer(,)) As Boolean
        Dim X, Y, Yy As Integer
        Dim Bxy As Integer
        Bxy = 0
        For X = 1 To 19
            For Y = 1 To 19
                If g1(X, Y) <> g2(X, Y) Then Bxy += 1
                If Bxy > 2 Then Return False

            Next
        Next

        Return True

    End Function


    ''' <summary>
    ''' Counts differing points at the same coordinates, returning 100 once the count passes Czs.
    ''' </summary>
    Private Function 返回比较GG不同子数(g1 As Integer(,), g2 As Integer(,), Czs As Integer) As Integer
        Dim X, Y, Yy As Integer
        Dim Bxy As Integer = 0
        For X = 1 To 19
            For Y = 1 To 19
                If g1(X, Y) <> g2(X, Y) Then Bxy += 1
                If Bxy > Czs Then Return 100
            Next
        Next

        Return Bxy

    End Function

    ''' <summary>
    ''' Compares only the 13×13 corner. It is true when differing points times 5 is less than the
    ''' number of occupied points that match. For example, 20 matches with 3 differences gives 15
    ''' &lt; 20, which is true; 4 differences gives 20 &lt; 20, which is false. Two empty boards
    ''' give 0 &lt; 0, which is false.
    ''' </summary>
    Private Function IsSameGG_模糊版(g1(,) As Integer, g2(,) As Integer) As Boolean
        Dim X, Y, BX, 不同数, 相同数 As Integer
        不同数 = 0  '相同时等0
        相同数 = 0
        For X = 1 To 13
            For Y = 1 To 13
                If g1(X, Y) = g2(X, Y) Then
                    If g1(X, Y) <> 0 Then
                        相同数 += 1
                    End If
                Else
                    不同数 += 1
                End If
            Next
        Next

        ' Matching empty points add nothing, so large empty areas do not make boards look similar.
        If 不同数 * 5 < 相同数 Then
            Return True
        End If

        Return False
    End Function


    ''' <summary>
    ''' Counts every non-zero point, so stray positive values are counted as stones too.
    ''' </summary>
    Private Function QiziS(gg As Integer(,)) As Integer
        Dim X, Y As Integer
        Dim Zs As Integer
        For X = 1 To 19
            For Y = 1 To 19
                If gg(X, Y) <> 0 Then Zs += 1
            Next
        Next
        Return Zs
    End Function

    ''' <summary>
    ''' Packs A and B into one number as A + B×M. For example, (2,3,15) gives 47; 解压X and 解压Y undo
    ''' this only while A &lt; M.
    ''' </summary>
    Public Function Get压缩2(A As Integer, B As Integer, M As Integer) As UInt64

        Return CType(A + B * M, UInt64)

    End Function

#End Region



End Class
End Namespace
