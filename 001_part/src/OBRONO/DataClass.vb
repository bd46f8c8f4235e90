' Models a Go board as a grid of stone values (1, -1, 0 for empty) plus point and point-list
' helpers. P gives one coordinate with edge tests, neighbour offsets and the eight board
' symmetries. 棋盘GG_N路 keeps the grid in g and answers move questions with a flood fill over
' same-coloured stones: legality, ko, capture counts and the board after a move. 纯棋串 is a 1-based
' list of points with a save format, shifts, sorting and rotation. The board methods that test a
' move put the stone into g for a moment and clear it before they return, so those calls must not
' overlap on one instance.
Namespace OBRONO
Public Class P
    Public X As Byte   '0-19
    Public Y As Byte   '0-19
    Sub New()

    End Sub
    ''' <summary>
    ''' Coordinates are 1-based; 0 and anything above the board size count as off the board in
    ''' IsOver.
    ''' </summary>
    Sub New(ByVal xi As Byte, ByVal yi As Byte)
        X = xi
        Y = yi
    End Sub
    ''' <summary>
    ''' True when either coordinate is on the outermost line (1 or 棋盘Size), so corners are included.
    ''' </summary>
    Function Is边线(ByVal 棋盘Size As Byte) As Boolean
        If X = 棋盘Size Then Return True
        If X = 1 Then Return True
        If Y = 棋盘Size Then Return True
        If Y = 1 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Same test one line in from the edge, e.g. on a 19 board X or Y equal to 2 or 18.
    ''' </summary>
    Function Is2线(ByVal 棋盘Size As Byte) As Boolean
        If X = 棋盘Size - 1 Then Return True
        If X = 2 Then Return True
        If Y = 棋盘Size - 1 Then Return True
        If Y = 2 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' True only when both coordinates are on an edge, i.e. one of the four corners.
    ''' </summary>
    Function Is一1(ByVal 棋盘Size As Byte) As Boolean
        If X <> 棋盘Size And X <> 1 Then Return False
        If Y <> 棋盘Size And Y <> 1 Then Return False
        Return True
    End Function
    Function IsOver(ByVal 棋盘Size As Byte) As Boolean
        If X > 棋盘Size Then Return True
        If X < 1 Then Return True
        If Y > 棋盘Size Then Return True
        If Y < 1 Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Compares fields only, so two separate instances with equal X and Y count as equal.
    ''' </summary>
    Shared Operator <>(ByVal left As P, ByVal right As P) As Boolean
        If left.X <> right.X Then Return True
        If left.Y <> right.Y Then Return True
        Return False
    End Operator
    Shared Operator =(ByVal left As P, ByVal right As P) As Boolean
        If left.X = right.X And left.Y = right.Y Then Return True
        Return False
    End Operator

    ''' <summary>
    ''' Modes 1 to 4 give the four orthogonal neighbours; any other Mode returns (0,0), which IsOver
    ''' reports as off the board. The sum is stored in a Byte, so a result below 0 raises
    ''' OverflowException; from a point at X=1, mode 2 gives 0, which IsOver catches.
    ''' </summary>
    Function 四周(ByVal Mode As Integer) As P
        Dim hs As New P
        Select Case Mode
            Case 1
                hs.X = X + 1
                hs.Y = Y
            Case 2
                hs.X = X - 1
                hs.Y = Y
            Case 3
                hs.X = X
                hs.Y = Y + 1
            Case 4
                hs.X = X
                hs.Y = Y - 1
        End Select
        Return hs
    End Function
    Function 四尖(ByVal Mode As Integer) As P
        Dim hs As New P
        Select Case Mode
            Case 1
                hs.X = X + 1
                hs.Y = Y + 1
            Case 2
                hs.X = X + 1
                hs.Y = Y - 1
            Case 3
                hs.X = X - 1
                hs.Y = Y + 1
            Case 4
                hs.X = X - 1
                hs.Y = Y - 1
        End Select
        Return hs
    End Function
    ''' <summary>
    ''' Two-step straight offsets; from X=1, mode 2 would need -1 and so overflows the Byte rather
    ''' than returning an off-board point.
    ''' </summary>
    Function 四跳(ByVal Mode As Integer) As P
        Dim hs As New P
        Select Case Mode
            Case 1
                hs.X = X + 2
                hs.Y = Y
            Case 2
                hs.X = X - 2
                hs.Y = Y
            Case 3
                hs.X = X
                hs.Y = Y + 2
            Case 4
                hs.X = X
                hs.Y = Y - 2
        End Select
        Return hs
    End Function

    Function 四跳二(ByVal Mode As Integer) As P
        Dim hs As New P
        Select Case Mode
            Case 1
                hs.X = X + 3
                hs.Y = Y
            Case 2
                hs.X = X - 3
                hs.Y = Y
            Case 3
                hs.X = X
                hs.Y = Y + 3
            Case 4
                hs.X = X
                hs.Y = Y - 3
        End Select
        Return hs
    End Function

    ''' <summary>
    ''' The eight knight-move offsets: modes 1 to 4 move 2 on X and 1 on Y, modes 5 to 8 move 1 on X
    ''' and 2 on Y.
    ''' </summary>
    Function 八飞(ByVal Mode As Integer) As P
        Dim hs As New P
        Select Case Mode
            Case 1
                hs.X = X + 2
                hs.Y = Y + 1
            Case 2
                hs.X = X + 2
                hs.Y = Y - 1
            Case 3
                hs.X = X - 2
                hs.Y = Y + 1
            Case 4
                hs.X = X - 2
                hs.Y = Y - 1
            Case 5
                hs.X = X + 1
                hs.Y = Y + 2
            Case 6
                hs.X = X - 1
                hs.Y = Y + 2
            Case 7
                hs.X = X + 1
                hs.Y = Y - 2
            Case 8
                hs.X = X - 1
                hs.Y = Y - 2
        End Select
        Return hs
    End Function
    ''' <summary>
    ''' Maps a point through one of the eight square symmetries, where QPSize+1-v mirrors a
    ''' coordinate. Example on 19: (3,5) gives mode 2 (5,3), mode 3 (15,3), mode 6 (17,15), mode 8
    ''' (17,5). Mode 1 is the identity; any other Mode returns (0,0).
    ''' </summary>
    Function 旋转镜像8个方位(ByVal Mode As Integer, ByVal QPSize As Integer) As P
        Dim hs As New P
        Select Case Mode
            Case 1
                hs.X = X
                hs.Y = Y
            Case 2
                hs.X = Y
                hs.Y = X
            Case 3
                hs.X = (QPSize + 1) - Y
                hs.Y = X
            Case 4
                hs.X = X
                hs.Y = (QPSize + 1) - Y
            Case 5
                hs.X = (QPSize + 1) - Y
                hs.Y = (QPSize + 1) - X
            Case 6
                hs.X = (QPSize + 1) - X
                hs.Y = (QPSize + 1) - Y
            Case 7
                hs.X = Y
                hs.Y = (QPSize + 1) - X
            Case 8
                hs.X = (QPSize + 1) - X
                hs.Y = Y
        End Select
        Return hs
    End Function
    ''' <summary>
    ''' Two characters, with each coordinate used directly as a character code.
    ''' </summary>
    Function ToStr() As String
        Return Chr(X) & Chr(Y)
    End Function
End Class

''' <summary>
''' g values: 1 and -1 are the two colours, 0 is empty. Only indexes 1..棋盘Size are used, and row or
''' column 0 stays unused.
''' </summary>
Public Class 棋盘GG_N路

    Public g(19, 19) As Integer

    Sub New()
    End Sub
    ''' <summary>
    ''' Copies only the 1..棋盘Size square; the rest of g stays 0.
    ''' </summary>
    Sub New(ByVal lsg(,) As Integer, ByVal 棋盘Size As Byte)
        For i = 1 To 棋盘Size
            For j = 1 To 棋盘Size
                g(i, j) = lsg(i, j)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Reads row-major, first index outer, one character per point. 'A' gives 1, 'B' gives -1,
    ''' anything else (including past the end of S, where Mid returns "") gives 0.
    ''' </summary>
    Sub 由存盘串转化(ByVal S As String, ByVal 棋盘Size As Byte)
        Dim ls As String
        Dim v As Integer = 0
        For i = 1 To 棋盘Size
            For j = 1 To 棋盘Size
                v += 1
                ls = Mid(S, v, 1)
                Select Case ls
                    Case "A"
                        g(i, j) = 1
                    Case "B"
                        g(i, j) = -1
                    Case Else
                        g(i, j) = 0
                End Select
            Next
        Next
    End Sub
    ''' <summary>
    ''' Leaves g unchanged if the file check fails or the first field read is shorter than 棋盘Size
    ''' squared. The CInt keeps the product out of Byte arithmetic, which would overflow at 16 and
    ''' above.
    ''' </summary>
    Sub 由文件初始化(ByVal F As String, ByVal 棋盘Size As Byte)
        If YFile.FClass.IsFileOk(F) = False Then Exit Sub
        Dim ls As String
        FileOpen(1, F, OpenMode.Input)
        Try
        Input(1, ls)
        Finally
            FileClose(1)
        End Try
        If Len(ls) < CInt(棋盘Size) * 棋盘Size Then Exit Sub
        由存盘串转化(ls, 棋盘Size)
    End Sub
    ''' <summary>
    ''' The placed stone must form a lone stone with no liberties (is没气 returns 1). It must also
    ''' capture exactly one adjacent enemy group that has no liberties, and that group's seed point
    ''' is returned as the ko point. Zero or two or more such groups return New P, i.e. (0,0).
    ''' </summary>
    Function is劫(ByVal xi As Integer, ByVal yi As Integer, ByVal HB As Integer, ByVal 棋盘Size As Byte) As P
        '返回空 表示不是劫点, 返回坐标 表示是劫点
        If is没气(xi, yi, HB, 棋盘Size) <> 1 Then Return New P
        ' Temporary placement so the neighbour checks see the new stone; every exit path resets it
        ' to 0.
        g(xi, yi) = HB
        Dim dh As New P(xi, yi)
        Dim v As Integer = 0
        Dim hsdh As New P
        Dim hs As P
        For i = 1 To 4
            hs = dh.四周(i)
            If hs.IsOver(棋盘Size) = False Then
                If g(hs.X, hs.Y) = HB * -1 And is没气(hs.X, hs.Y, 棋盘Size) = 1 Then
                    If v = 1 Then '已有一颗提子,第二颗提子,说明是断劫活劫
                        g(xi, yi) = 0
                        Return New P
                    End If
                    v = 1
                    hsdh = New P(hs.X, hs.Y) '找相应劫点
                End If
            End If
        Next
        g(xi, yi) = 0
        If v = 1 Then Return hsdh '打好劫点了
        Return New P
    End Function
    ''' <summary>
    ''' Order matters: occupied points are rejected first. A stone that has a liberty is allowed.
    ''' Otherwise it is allowed only if some adjacent enemy group is left without liberties, i.e.
    ''' would be captured.
    ''' </summary>
    Function is禁入点(ByVal xi As Integer, ByVal yi As Integer, ByVal HB As Integer, ByVal 棋盘Size As Byte) As Boolean
        '不可走返回TRUE
        If g(xi, yi) <> 0 Then Return True '这一点有子
        '找到这一点在已知局面,HB禁入的方法是:如果一个子没有气,不可下,否则,不管提不提相邻的子,下下去如果这个子没气,不下
        If is没气(xi, yi, HB, 棋盘Size) = 0 Then Return False
        ' Placed in g itself, not a copy, because the 3-argument is没气 copies g. It is cleared on
        ' both return paths.
        g(xi, yi) = HB
        Dim hsa As New P(xi, yi)
        Dim hsb As P

        For i = 1 To 4 '四周
            hsb = hsa.四周(i)
            If hsb.IsOver(棋盘Size) = False Then
                If g(hsb.X, hsb.Y) = HB * -1 And is没气(hsb.X, hsb.Y, 棋盘Size) > 0 Then
                    g(xi, yi) = 0
                    Return False
                End If
            End If
        Next
        g(xi, yi) = 0
        Return True
    End Function
    ''' <summary>
    ''' An off-board point returns an unchanged copy. Otherwise it works on a copy, so this
    ''' instance's g is never modified.
    ''' </summary>
    Function 返回下一子后的GG(ByVal xi As Integer, ByVal yi As Integer, ByVal HB As Integer, ByVal 棋盘Size As Byte) As 棋盘GG_N路
        Dim dh As New P(xi, yi)
        If dh.IsOver(棋盘Size) Then Return New 棋盘GG_N路(g, 棋盘Size)
        Dim lsg(棋盘Size, 棋盘Size) As Integer
        For i = 1 To 棋盘Size
            For j = 1 To 棋盘Size
                lsg(i, j) = g(i, j)
            Next
        Next
        lsg(xi, yi) = HB
        Dim hsa As New P(xi, yi)
        Dim hsb As P
        For i = 1 To 4 '四周
            hsb = hsa.四周(i)
            If hsb.IsOver(棋盘Size) = False Then
                ' Each captured group is zeroed in lsg by the helper, which also receives lsg by
                ' reference.
                If g(hsb.X, hsb.Y) = HB * -1 Then
                    返回下一子提字数并带回提完g(lsg, hsb.X, hsb.Y, 棋盘Size)
                End If
            End If
        Next
        Return New 棋盘GG_N路(lsg, 棋盘Size)

    End Function
    ''' <summary>
    ''' Sums capture results over the four neighbours. Because each capture zeroes its group in lsg
    ''' and 316 re-reads lsg, a group touching the new stone on two sides is only counted once.
    ''' </summary>
    Function 返回下一子的提子数(ByVal xi As Integer, ByVal yi As Integer, ByVal HB As Integer, ByVal 棋盘Size As Byte) As Integer
        Dim lsg(棋盘Size, 棋盘Size) As Integer
        For i = 1 To 棋盘Size
            For j = 1 To 棋盘Size
                lsg(i, j) = g(i, j)
            Next
        Next
        Dim v As Integer = 0
        lsg(xi, yi) = HB
        Dim hsa As New P(xi, yi)
        Dim hsb As P
        For i = 1 To 4
            hsb = hsa.四周(i)
            If hsb.IsOver(棋盘Size) = False Then
                If lsg(hsb.X, hsb.Y) = HB * -1 Then
                    v += 返回下一子提字数并带回提完g(lsg, hsb.X, hsb.Y, 棋盘Size)
                End If
            End If
        Next
        Return v
    End Function
    ''' <summary>
    ''' Breadth-first flood fill over the colour at (xi,yi). It returns 0 as soon as any stone in
    ''' the group touches an empty point, otherwise the number of stones collected. The queue arrays
    ''' hold at most 301 entries, and 死子checck stops a stone from being queued twice.
    ''' </summary>
    Private Function is死子(ByVal lsg(,) As Integer, ByVal xi As Integer, ByVal yi As Integer, ByVal 棋盘Size As Byte) As Integer
        Dim SH As Integer = lsg(xi, yi)
        Dim 死子X(300) As Integer, 死子Y(300) As Integer
        Dim 死子checck(棋盘Size, 棋盘Size) As Integer
        死子X(0) = xi : 死子Y(0) = yi
        Dim 死子Size As Integer = 0
        Dim 读到100 As Integer = 0
        Dim lsz As Integer, lsx As Integer
        Do
            For i = -1 To 1 Step 2
                lsz = 死子X(读到100) + i
                lsx = 死子Y(读到100)
                ' Bounds test replaces IsOver; neighbours outside 1..棋盘Size are skipped, so edges
                ' never count as liberties.
                If lsz < 棋盘Size + 1 And lsz > 0 Then
                    If lsg(lsz, lsx) = 0 Then Return 0
                    If lsg(lsz, lsx) = SH And 死子checck(lsz, lsx) = 0 Then
                        死子Size += 1
                        死子X(死子Size) = lsz
                        死子Y(死子Size) = lsx
                        死子checck(lsz, lsx) = 1
                    End If
                End If
            Next
            For i = -1 To 1 Step 2
                lsz = 死子X(读到100)
                lsx = 死子Y(读到100) + i
                If lsx < 棋盘Size + 1 And lsx > 0 Then
                    If lsg(lsz, lsx) = 0 Then Return 0
                    If lsg(lsz, lsx) = SH And 死子checck(lsz, lsx) = 0 Then
                        死子Size += 1
                        死子X(死子Size) = lsz
                        死子Y(死子Size) = lsx
                        死子checck(lsz, lsx) = 1
                    End If
                End If
            Next
            读到100 += 1
        Loop Until 读到100 > 死子Size
        Return 死子Size + 1
    End Function
    ''' <summary>
    ''' Same flood fill as is死子, but when no liberty is found it sets every queued stone in lsg to
    ''' 0. A group with a liberty returns 0 and leaves lsg untouched. A lone captured stone returns
    ''' 1.
    ''' </summary>
    Private Function 返回下一子提字数并带回提完g(ByRef lsg(,) As Integer, ByVal xi As Integer, ByVal yi As Integer, ByVal 棋盘Size As Byte) As Integer
        Dim SH As Integer = lsg(xi, yi)
        Dim 死子X(300) As Integer, 死子Y(300) As Integer
        Dim 死子checck(棋盘Size, 棋盘Size) As Integer
        死子X(0) = xi : 死子Y(0) = yi
        Dim 死子Size As Integer = 0
        Dim 读到100 As Integer = 0
        Dim lsz As Integer, lsx As Integer
        Do
            For i = -1 To 1 Step 2
                lsz = 死子X(读到100) + i
                lsx = 死子Y(读到100)
                If lsz < 棋盘Size + 1 And lsz > 0 Then
                    If lsg(lsz, lsx) = 0 Then Return 0
                    If lsg(lsz, lsx) = SH And 死子checck(lsz, lsx) = 0 Then
                        死子Size += 1
                        死子X(死子Size) = lsz
                        死子Y(死子Size) = lsx
                        死子checck(lsz, lsx) = 1
                    End If
                End If
            Next
            For i = -1 To 1 Step 2
                lsz = 死子X(读到100)
                lsx = 死子Y(读到100) + i
                If lsx < 棋盘Size + 1 And lsx > 0 Then
                    If lsg(lsz, lsx) = 0 Then Return 0
                    If lsg(lsz, lsx) = SH And 死子checck(lsz, lsx) = 0 Then
                        死子Size += 1
                        死子X(死子Size) = lsz
                        死子Y(死子Size) = lsx
                        死子checck(lsz, lsx) = 1
                    End If
                End If
            Next
            读到100 += 1
        Loop Until 读到100 > 死子Size
        For i = 0 To 死子Size
            lsg(死子X(i), 死子Y(i)) = 0
        Next
        If 死子Size = 0 Then Return 1
        Return 死子Size

    End Function
    ''' <summary>
    ''' Writes the same row-major 'A'/'B'/'C' string that 由存盘串转化 reads back; 'C' decodes to 0
    ''' through its Case Else. Write and Input are the matching field pair, so 由文件初始化 reads it as
    ''' one field.
    ''' </summary>
    Sub 保存棋盘(ByVal F As String, ByVal 棋盘Size As Byte)
        Dim ls As String = ""
        For i = 1 To 棋盘Size
            For j = 1 To 棋盘Size
                Select Case g(i, j)
                    Case 1
                        ls += "A"
                    Case -1
                        ls += "B"
                    Case Else
                        ls += "C"
                End Select
            Next
        Next
        FileOpen(1, F, OpenMode.Output)
        Write(1, ls)
        FileClose(1)
    End Sub
    ''' <summary>
    ''' Works on a copy of g to test the group already on the board at (xi,yi).
    ''' </summary>
    Private Function is没气(ByVal xi As Integer, ByVal yi As Integer, ByVal 棋盘Size As Byte) As Integer
        Dim lsg(棋盘Size, 棋盘Size) As Integer
        For i = 1 To 棋盘Size
            For j = 1 To 棋盘Size
                lsg(i, j) = g(i, j)
            Next
        Next
        Return is死子(lsg, xi, yi, 棋盘Size)
    End Function
    ''' <summary>
    ''' Overload that first puts colour HB at (xi,yi) in the copy, so a move can be tested without
    ''' placing it.
    ''' </summary>
    Private Function is没气(ByVal xi As Integer, ByVal yi As Integer, ByVal HB As Integer, ByVal 棋盘Size As Byte) As Integer
        Dim lsg(棋盘Size, 棋盘Size) As Integer
        For i = 1 To 棋盘Size
            For j = 1 To 棋盘Size
                lsg(i, j) = g(i, j)
            Next
        Next
        lsg(xi, yi) = HB
        Return is死子(lsg, xi, yi, 棋盘Size)
    End Function
    Function 共有几颗子(ByVal 棋盘Size As Byte) As Integer
        Dim v As Integer = 0
        For i = 1 To 棋盘Size
            For j = 1 To 棋盘Size
                If g(i, j) <> 0 Then v += 1
            Next
        Next
        Return v
    End Function
End Class



''' <summary>
''' X and Y are 1-based parallel arrays with Zs entries in use. The default capacity is 400, and 添加
''' does no bounds check.
''' </summary>
Public Class 纯棋串

    Public X() As Byte
    Public Y() As Byte
    Public Zs As Integer
    Private 数组size
    Sub New()
        ReDim Preserve X(400)
        ReDim Preserve Y(400)
        数组size = 400
        Zs = 0
    End Sub
    Sub New(ByVal Size As Integer)
        ReDim Preserve X(Size + 1)
        ReDim Preserve Y(Size + 1)
        数组size = Size
        Zs = 0
    End Sub
    ''' <summary>
    ''' The copy keeps the source's capacity and order.
    ''' </summary>
    Function Copy() As 纯棋串
        '复制该棋串包含的子
        Dim N As New 纯棋串(数组size)
        For i = 1 To Zs
            N.添加(X(i), Y(i))
        Next
        Return N
    End Function
    ''' <summary>
    ''' Each coordinate is offset by 50 into one character, two characters per point. For example
    ''' (3,4) becomes Chr(53) &amp; Chr(54), which is "56".
    ''' </summary>
    Function Get存盘串() As String
        Dim lss As String = ""
        For i = 1 To Zs
            lss &= Chr(X(i) + 50) & Chr(Y(i) + 50)
        Next
        Return lss
    End Function
    ''' <summary>
    ''' Inverse of Get存盘串. It stops at the first coordinate outside 0..19 and keeps the points added
    ''' before it; an odd trailing character is ignored.
    ''' </summary>
    Sub 由存盘串初始化(ByVal T As String)
        Zs = 0
        For i = 1 To Len(T) \ 2
            Dim X As Integer = Asc(Mid(T, (i - 1) * 2 + 1, 1)) - 50
            Dim Y As Integer = Asc(Mid(T, (i - 1) * 2 + 2, 1)) - 50

            If X > 19 Or X < 0 Then Exit Sub
            If Y > 19 Or Y < 0 Then Exit Sub
            添加(X, Y)
        Next

    End Sub
    Function IsHave(ByVal X1 As Integer, ByVal Y1 As Integer) As Boolean
        '加子前先判断
        For i = 1 To Zs
            If X1 = X(i) And Y1 = Y(i) Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' No duplicate check; CByte throws for values outside 0..255.
    ''' </summary>
    Overloads Sub 添加(ByVal XX As Integer, ByVal yy As Integer)
        Zs += 1
        X(Zs) = CByte(XX)
        Y(Zs) = CByte(yy)
    End Sub
    ''' <summary>
    ''' Removes every entry equal to the point, keeping the order of the rest, by rebuilding through
    ''' a temporary list.
    ''' </summary>
    Sub 删除(ByVal XX As Integer, ByVal yy As Integer)
        Dim ls As New 纯棋串
        For i = 1 To Zs
            If X(i) = XX And Y(i) = yy Then
            Else
                ls.添加(X(i), Y(i))
            End If
        Next
        Zs = 0
        For i = 1 To ls.Zs
            添加(ls.X(i), ls.Y(i))
        Next
    End Sub
    ''' <summary>
    ''' Largest single coordinate over both axes, 0 for an empty list.
    ''' </summary>
    Function Get最大Size() As Integer
        Dim M As Integer = 0
        For i = 1 To Zs
            If X(i) > M Then M = X(i)
            If Y(i) > M Then M = Y(i)
        Next
        Return M
    End Function
    Overloads Sub 添加_No重复(ByVal XX As Integer, ByVal yy As Integer)
        If IsHave(XX, yy) Then Exit Sub
        Zs += 1
        X(Zs) = CByte(XX)
        Y(Zs) = CByte(yy)
    End Sub
    ''' <summary>
    ''' Decrements X, but not below 0.
    ''' </summary>
    Sub 左移()
        For i = 1 To Zs
            If X(i) > 0 Then X(i) -= 1
            If X(i) < 0 Then X(i) = 0
        Next
    End Sub
    ''' <summary>
    ''' Increments X; a value that reaches 21 wraps to 0.
    ''' </summary>
    Sub 右移()
        For i = 1 To Zs
            X(i) += 1
            If X(i) > 20 Then X(i) = 0
        Next
    End Sub
    Sub 上移()
        For i = 1 To Zs
            If Y(i) > 0 Then Y(i) -= 1
            If Y(i) < 0 Then Y(i) = 0
        Next
    End Sub
    Sub 下移()
        For i = 1 To Zs
            Y(i) += 1
            If Y(i) > 20 Then Y(i) = 0
        Next
    End Sub
    ''' <summary>
    ''' Among entries not yet marked in JH, picks the index with the largest X*100+Y, and the
    ''' earlier index on ties. Returns 0 if all are marked.
    ''' </summary>
    Private Function Get最大(ByVal JH() As Boolean) As Integer
        Dim M As Integer
        Dim MX As Integer = -1
        For i = 1 To Zs
            If JH(i) = False Then
                If X(i) * 100 + Y(i) > MX Then M = i : MX = X(i) * 100 + Y(i)
            End If
        Next
        Return M
    End Function


    ''' <summary>
    ''' Selection sort into a new list, ordered descending by X then Y. For example (3,5) with key
    ''' 305 comes before (2,19) with key 219. The source list is left unchanged.
    ''' </summary>
    Function 重新排序() As 纯棋串
        Dim JH(Zs) As Boolean
        For i = 1 To Zs
            JH(i) = False
        Next
        Dim 品 As Integer
        Dim N As New 纯棋串

        For i = 1 To Zs
            品 = Get最大(JH)
            JH(品) = True
            N.添加(X(品), Y(品))
        Next
        Return N
    End Function
    ''' <summary>
    ''' Applies 旋转镜像8个方位 to each entry in place, with Size as the board size.
    ''' </summary>
    Sub 旋转(ByVal Mode As Integer, ByVal Size As Integer)
        For i = 1 To Zs
            Dim hs As New P(X(i), Y(i))
            Dim hs1 = hs.旋转镜像8个方位(Mode, Size)
            X(i) = hs1.X
            Y(i) = hs1.Y
        Next
    End Sub
    ''' <summary>
    ''' First z entries in order, e.g. a prefix of a move sequence; z is not checked against Zs.
    ''' </summary>
    Function 返回减手数棋串(ByVal z As Integer) As 纯棋串
        Dim N As New 纯棋串
        For i = 1 To z
            N.添加(X(i), Y(i))
        Next
        Return N
    End Function
    ''' <summary>
    ''' Only coordinates 1 to 19 pass.
    ''' </summary>
    Function IsOK数据(ByVal H) As Boolean
        If X(H) <= 0 Or X(H) >= 20 Then Return False
        If Y(H) <= 0 Or Y(H) >= 20 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Filters in place through a temporary list, keeping the order of entries that pass IsOK数据.
    ''' </summary>
    Sub 清除不合格数据()
        Dim N As New 纯棋串
        For i = 1 To Zs
            If IsOK数据(i) Then
                N.添加(X(i), Y(i))
            End If
        Next
        Zs = 0
        For i = 1 To N.Zs
            添加(N.X(i), N.Y(i))
        Next
    End Sub

    ''' <summary>
    ''' Appends every point of JD, duplicates included.
    ''' </summary>
    Sub 添加另一个棋串(ByVal JD As 纯棋串)
        For i = 1 To JD.Zs
            添加(JD.X(i), JD.Y(i))
        Next
    End Sub
    ''' <summary>
    ''' Order-sensitive: equal points in a different order compare as different, so sort both lists
    ''' first to compare them as sets.
    ''' </summary>
    Function isSame(ByVal Right As 纯棋串) As Boolean
        If Zs <> Right.Zs Then Return False
        For i = 1 To Right.Zs
            If X(i) <> Right.X(i) Or Y(i) <> Right.Y(i) Then Return False
        Next
        Return True
    End Function

End Class
End Namespace
