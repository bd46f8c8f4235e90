' Keeps the record of one game on a 19x19 board: move coordinates in x1/y1 and a snapshot in ZtGG
' of the board after each move. ZtGG(0) is the starting position, including setup stones. 重新生成所有gg
' replays moves 1..Zs from it to rebuild every later snapshot. The navigation methods only copy Gg
' and HB from the snapshot at 当前手数, so any edit to moves or setup stones must be followed by that
' replay. 思考者棋盘G holds one snapshot and also computes influence scores around stones.
Imports System.Math

Namespace OBRONO
Public Class 一局棋的数据

    ''' <summary>
    ''' Indexed by move number from 1 to Zs; the replay never reads index 0.
    ''' </summary>
    Public x1(500) As Integer, y1(500) As Integer
    Public 当前手数 As Integer
    ''' <summary>
    ''' Zs is the number of recorded moves; the step methods stop at 0 and at Zs.
    ''' </summary>
    Public Zs As Integer = 0
    Public HB As Integer = -1

    ''' <summary>
    ''' Stored per move index and handed to that move's snapshot during the replay.
    ''' </summary>
    Public 劫x1(500) As Integer, 劫y1(500) As Integer
    Public Gg As New 棋盘GG

    ''' <summary>
    ''' ZtGG(i) is the board after move i.
    ''' </summary>
    Private ZtGG(500) As 思考者棋盘G
    Public Function GetZtGG(H As Integer) As 思考者棋盘G
        Return ZtGG(H)
    End Function
    ''' <summary>
    ''' Only slots 0 and 1 are created here; the others are filled by 重新生成所有gg.
    ''' </summary>
    Sub New()
        ZtGG(0) = New 思考者棋盘G
        ZtGG(1) = New 思考者棋盘G
        HB = -1
        Zs = 0
        当前手数 = 0
        ZtGG(0).HB = -1

    End Sub

    ''' <summary>
    ''' Only indices 1..19 of inGg are copied. Atas becomes HB for both the live board and snapshot
    ''' 0.
    ''' </summary>
    Sub New(inGg(,) As Integer, Atas As Integer)
        ZtGG(0) = New 思考者棋盘G
        For i = 1 To 19
            For j = 1 To 19
                Gg.g(i, j) = inGg(i, j)
                ZtGG(0).Gg.g(i, j) = inGg(i, j)
            Next
        Next
        HB = Atas
        ZtGG(0).HB = Atas
        Zs = 0
        当前手数 = 0
    End Sub

    Sub New(Gls As 思考者棋盘G)

        ZtGG(0) = New 思考者棋盘G(Gls)
        Gg = New 棋盘GG(Gls.Gg.g)
        HB = Gls.HB
        Zs = 0
        当前手数 = 0
    End Sub

    ''' <summary>
    ''' Same steps as 后退One: move back one position, stopping at 0.
    ''' </summary>
    Sub BackOne_()
        If 当前手数 < 1 Then Exit Sub

        当前手数 = 当前手数 - 1
        Gg = ZtGG(当前手数).Gg
        HB = ZtGG(当前手数).HB
    End Sub

    ''' <summary>
    ''' Drops the last move only while the last position is shown. Its coordinates stay in x1/y1,
    ''' but beyond Zs, so the replay ignores them.
    ''' </summary>
    Sub 删除One()
        If Zs < 1 Then Exit Sub
        If 当前手数 <> Zs Then Exit Sub
        Zs = Zs - 1
        当前手数 = Zs

        Gg = ZtGG(当前手数).Gg
        HB = ZtGG(当前手数).HB
    End Sub

    Sub 前进One()
        If 当前手数 = Zs Then Exit Sub
        当前手数 = 当前手数 + 1
        Gg = ZtGG(当前手数).Gg
        HB = ZtGG(当前手数).HB
    End Sub

    Sub 后退One()
        If 当前手数 = 0 Then Exit Sub
        当前手数 = 当前手数 - 1
        Gg = ZtGG(当前手数).Gg
        HB = ZtGG(当前手数).HB
    End Sub

    ''' <summary>
    ''' Scans from the latest move down to 1. If a point was played more than once, the latest move
    ''' number wins; -99 means no recorded move is at that point.
    ''' </summary>
    Private Function BackSZ(xi As Integer, yi As Integer) As Integer
        For i = Zs To 1 Step -1
            If x1(i) = xi And y1(i) = yi Then Return i
        Next
        Return -99
    End Function
    ''' <summary>
    ''' A moved stone that has a move number gets that move's coordinates rewritten. For example, if
    ''' move 5 was at (3,4) and is dragged to (3,5), x1(5),y1(5) become 3,5. Every snapshot is then
    ''' replayed.
    ''' </summary>
    Sub 处理移动一格后数据(px1 As Integer, py1 As Integer, px2 As Integer, py2 As Integer)
        Dim new1 As New P19(px1, py1)
        Dim new2 As New P19(px2, py2)
        Dim sz As Integer = BackSZ(px1, py1)
        If sz > 0 Then
            x1(sz) = new2.X
            y1(sz) = new2.Y
        Else
            ' A stone without a move number is a setup stone, so it moves on the starting position.
            ZtGG(0).Gg.g(new2.X, new2.Y) = ZtGG(0).Gg.g(px1, py1)
            ZtGG(0).Gg.g(px1, py1) = 0
        End If
        重新生成所有gg()
    End Sub

    ''' <summary>
    ''' The parameter HB hides the field of the same name. The stone goes into snapshot 0, and the
    ''' replay carries it into every later position.
    ''' </summary>
    Sub 添加一子(P As P19, HB As Integer)
        ZtGG(0).Gg.g(P.X, P.Y) = HB
        重新生成所有gg()
    End Sub

    ''' <summary>
    ''' Colour alternates from the local start of -1: move 1 is played as 1, move 2 as -1, and so
    ''' on, regardless of the HB field. 当前手数 is left unchanged even though Gg ends on move Zs.
    ''' </summary>
    Sub 重新生成所有gg()
        Dim HB As Object = -1
        For i As Integer = 1 To Zs

            HB = HB * -1
            ZtGG(i) = New 思考者棋盘G(ZtGG(i - 1).Gg.返回下一子后的GG(x1(i), y1(i), HB), HB, x1(i), y1(i), 劫x1(i), 劫y1(i))
        Next
        Gg = ZtGG(Zs).Gg
    End Sub
    ''' <summary>
    ''' In Mode 1, a stone of colour 1 is labelled with its move number and a stone of -1 with the
    ''' number plus 1000; a -1 stone from move 12 gives 1012. Setup stones get -99 or -100. Mode -1
    ''' gives only those markers, and any other Mode leaves NewGg untouched.
    ''' </summary>
    Sub 计算生成控件用(ByRef NewGg(,) As Integer, Mode As Integer) '黑白分别计算手数
        If Mode = 1 Then

            For i = 1 To 19
                For j = 1 To 19
                    Select Case Gg.g(i, j)
                        Case 1
                            If BackSZ(i, j) > 0 Then
                                NewGg(i, j) = BackSZ(i, j)
                            Else
                                NewGg(i, j) = -99
                            End If

                        Case -1
                            If BackSZ(i, j) > 0 Then
                                NewGg(i, j) = BackSZ(i, j) + 1000
                            Else
                                NewGg(i, j) = -100
                            End If

                        Case Else
                            NewGg(i, j) = 0
                    End Select

                Next
            Next
        End If

        If Mode = -1 Then
            For i = 1 To 19
                For j = 1 To 19
                    Select Case Gg.g(i, j)
                        Case 1
                            NewGg(i, j) = -99
                        Case -1
                            NewGg(i, j) = -100
                        Case Else
                            NewGg(i, j) = 0
                    End Select

                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Ga is clamped only from above, at Zs.
    ''' </summary>
    Sub 跳到手(Ga As Integer)
        If Ga > Zs Then Ga = Zs
        当前手数 = Ga
        Gg = New 棋盘GG(ZtGG(Ga).Gg.g)
    End Sub

End Class

''' <summary>
''' One snapshot: the board, HB, a ko point and the point of the move that produced it.
''' </summary>
Public Class 思考者棋盘G
    Public HB As Integer
    Private 劫 As New P19
    Public Gg As New 棋盘GG
    Private 当前手 As New P19

    Sub New()
        HB = -1
    End Sub

    ''' <summary>
    ''' Below 2, HB stays -1. Exactly 2 places two stones of colour 1 and sets HB to 1. Higher
    ''' values set HB to 1 but place no stones.
    ''' </summary>
    Sub New(让子 As Integer)
        If 让子 < 2 Then
            HB = -1
        Else
            HB = 1
            Select Case 让子
                Case 2
                    Gg.g(16, 4) = 1
                    Gg.g(4, 16) = 1

            End Select
        End If
    End Sub

    Sub New(QP As 一局棋的数据)
    End Sub

    Sub New(g As 棋盘GG, Atas As Integer, Jx As Integer, Jy As Integer, Dx As Integer, Dy As Integer)
        Gg = New 棋盘GG(g.g)
        HB = Atas
        劫.X = Jx
        劫.Y = Jy
        当前手.X = Dx
        当前手.Y = Dy
    End Sub
    Sub New(QP As 思考者棋盘G)
        Gg = New 棋盘GG(QP.Gg.g)
        HB = QP.HB
        劫.X = QP.劫.X
        劫.Y = QP.劫.Y
        当前手.X = QP.当前手.X
        当前手.Y = QP.当前手.Y
    End Sub
    Function Get劫x() As Integer
        Return 劫.X
    End Function
    Function Get劫y() As Integer
        Return 劫.Y
    End Function
    Function Get当前手x() As Integer
        Return 当前手.X
    End Function
    Function Get当前手y() As Integer
        Return 当前手.Y
    End Function

    ''' <summary>
    ''' Adds into XG, so the caller supplies the starting values. A stone point is set to ±500, then
    ''' later stones in the scan can still add to it. For example, colour 1 at (5,5) with colour 1
    ''' at (5,6) leaves (5,5) at 509. An empty point with a colour 1 stone on one side and a colour
    ''' -1 stone on the other nets 9-9=0.
    ''' </summary>
    Sub 带回影响力(XG(,) As Integer)
        Dim Yx1 As Integer = 9
        Dim Yx2 As Integer = 6
        Dim Yx3 As Integer = 3
        Dim Yx4 As Integer = 2
        Dim Yx5 As Integer = 1

        Dim Yx1f As Integer = -9
        Dim Yx2f As Integer = -6
        Dim Yx3f As Integer = -3
        Dim Yx4f As Integer = -2
        Dim Yx5f As Integer = -1

        For i As Integer = 1 To 19
            For j As Integer = 1 To 19
                '枰上有子的情况
                If Gg.g(i, j) = 1 Then
                    XG(i, j) = 500
                    '上下左右一
                    If i + 1 <= 19 Then XG(i + 1, j) += Yx1
                    If i - 1 >= 1 Then XG(i - 1, j) += Yx1
                    If j + 1 <= 19 Then XG(i, j + 1) += Yx1
                    If j - 1 >= 1 Then XG(i, j - 1) += Yx1

                    '四个对角线
                    If i + 1 <= 19 And j + 1 <= 19 Then XG(i + 1, j + 1) += Yx2
                    If i + 1 <= 19 And j - 1 >= 1 Then XG(i + 1, j - 1) += Yx2
                    If i - 1 >= 1 And j + 1 <= 19 Then XG(i - 1, j + 1) += Yx2
                    If i - 1 >= 1 And j - 1 >= 1 Then XG(i - 1, j - 1) += Yx2

                    '上下左右二
                    If i + 2 <= 19 Then XG(i + 2, j) += Yx3
                    If i - 2 >= 1 Then XG(i - 2, j) += Yx3
                    If j + 2 <= 19 Then XG(i, j + 2) += Yx3
                    If j - 2 >= 1 Then XG(i, j - 2) += Yx3

                End If
                '看枰上白棋的情况
                If Gg.g(i, j) = -1 Then
                    XG(i, j) = -500
                    If i + 1 <= 19 Then XG(i + 1, j) += Yx1f
                    If i - 1 >= 1 Then XG(i - 1, j) += Yx1f
                    If j + 1 <= 19 Then XG(i, j + 1) += Yx1f
                    If j - 1 >= 1 Then XG(i, j - 1) += Yx1f

                    '四个对角线
                    If i + 1 <= 19 And j + 1 <= 19 Then XG(i + 1, j + 1) += Yx2f
                    If i + 1 <= 19 And j - 1 >= 1 Then XG(i + 1, j - 1) += Yx2f
                    If i - 1 >= 1 And j + 1 <= 19 Then XG(i - 1, j + 1) += Yx2f
                    If i - 1 >= 1 And j - 1 >= 1 Then XG(i - 1, j - 1) += Yx2f

                    '上下左右二
                    If i + 2 <= 19 Then XG(i + 2, j) += Yx3f
                    If i - 2 >= 1 Then XG(i - 2, j) += Yx3f
                    If j + 2 <= 19 Then XG(i, j + 2) += Yx3f
                    If j - 2 >= 1 Then XG(i, j - 2) += Yx3f

                End If

            Next
        Next
    End Sub

    ''' <summary>
    ''' Each step pushes a nonzero value 10 further from zero; zero stays zero. A cell in a single
    ''' edge band gains 10, so (1,10) at 9 becomes 19. A cell where two bands cross is hit twice, so
    ''' (1,1) at 9 becomes 29.
    ''' </summary>
    Sub 影响力_边角部加影响力(XG(,) As Integer)
        For x As Integer = 1 To 3
            For y As Integer = 1 To 19
                XG(x, y) = XG(x, y) + Sign(XG(x, y)) * 10

                XG(y, x) = XG(y, x) + Sign(XG(y, x)) * 10
            Next
        Next

        For y As Integer = 17 To 19
            For x As Integer = 1 To 19


                XG(y, x) += Sign(XG(y, x)) * 10

                XG(x, y) += Sign(XG(x, y)) * 10

            Next
        Next
    End Sub

End Class

End Namespace
