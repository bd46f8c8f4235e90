' Models a Go board as a grid of 1, -1 and 0 cells, plus a list of coordinate points. The board
' answers move questions by copying its grid, placing a trial stone and flood-filling the string
' it touches to see whether that string keeps a liberty. The ko, forbidden-point, capture-count
' and next-board methods all build on that flood fill. The ko and forbidden-point checks briefly
' write the trial stone into g and reset the cell to 0 before returning. Boards are saved and
' loaded through file number 1 as one letter per cell in row-major order. The point list keeps
' 1-based X and Y arrays with Zs as the count.
Namespace OBRONO
Public Class 棋盘GG_N路
    ''' <summary>
    ''' Indexed 1 to 棋盘Size in both dimensions; row and column 0 exist but no loop here touches
    ''' them. A cell holds 1 for the A side, -1 for the B side and 0 for empty.
    ''' </summary>
    Public g(AMain.MyQj.棋盘Size, AMain.MyQj.棋盘Size) As Integer

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies cells 1..棋盘Size of lsg into this board's own array, so later changes to either array
    ''' do not affect the other.
    ''' </summary>
    Public Sub New(ByVal lsg(,) As Integer)
        Dim i, j As Integer
        For i = 1 To AMain.MyQj.棋盘Size
            For j = 1 To AMain.MyQj.棋盘Size
                g(i, j) = lsg(i, j)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Reads the string row by row, one character per cell, at position K = (i-1)*棋盘Size + j. Any
    ''' character other than A or B, including positions past the end of S, clears the cell.
    ''' </summary>
    Public Sub 由存盘串转化(ByVal S As String)
        Dim i, j, K As Integer, d As String
        K = 0
        For i = 1 To AMain.MyQj.棋盘Size
            For j = 1 To AMain.MyQj.棋盘Size
                K = K + 1
                d = Mid(S, K, 1)
                Select Case d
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
    ''' Reads one field and applies it only when it holds at least 棋盘Size squared characters. If
    ''' IsFileOk rejects the path, or the field is too short, the board is left as it was.
    ''' </summary>
    Public Sub 由文件初始化(ByVal F As String)
        If IsFileOk(F) = False Then Exit Sub

        FileOpen(1, F, OpenMode.Input)
        Dim jf As String = ""

        Input(1, jf)

        FileClose(1)

        If Len(jf) < AMain.MyQj.棋盘Size * AMain.MyQj.棋盘Size Then Exit Sub

        由存盘串转化(jf)
    End Sub

    ''' <summary>
    ''' The trial stone must form a lone stone with no liberty (is没气 = 1), and exactly one
    ''' neighbouring opponent string must then be a lone stone with no liberty. g(xi, yi) is set so
    ''' the two-argument is没气 sees the move, then reset to 0 on every later path.
    ''' </summary>
    Public Function is劫(ByVal xi As Integer, ByVal yi As Integer, ByVal HB As Integer) As P '有劫就返回劫坐标,无劫为0,0
        If is没气(xi, yi, HB) <> 1 Then Return New P(0, 0)
        Dim i As Integer
        g(xi, yi) = HB
        Dim PX As New P(xi, yi)
        Dim c As Integer = 0
        Dim jq As New P(0, 0)
        Dim nP As P
        For i = 1 To 4
            nP = PX.四周(i)
            If nP.IsOver = False Then
                ' The value 1 only matches a single captured stone, so a neighbouring capture of
                ' more stones is not counted here.
                If g(nP.X, nP.Y) = HB * -1 And is没气(nP.X, nP.Y) = 1 Then
                    ' A second single-stone capture means the move takes two stones, so (0,0) is
                    ' returned.
                    If c = 1 Then
                        g(xi, yi) = 0
                        Return New P(0, 0)
                    Else
                        c = 1
                        jq = New P(nP.X, nP.Y)
                    End If
                End If
            End If
        Next

        g(xi, yi) = 0
        If c = 1 Then
            Return jq
        Else
            Return New P(0, 0)
        End If
    End Function

    '=0不禁入   =1禁入
    Public Function is禁入点(ByVal xi As Integer, ByVal yi As Integer, ByVal HB As Integer) As Boolean
        If g(xi, yi) <> 0 Then
            Return True '已有字
        Else
            If is没气(xi, yi, HB) = 0 Then
                Return False
            Else
                Dim i As Integer
                g(xi, yi) = HB
                Dim PX As New P(xi, yi)
                Dim nP As P
                For i = 1 To 4
                    nP = PX.四周(i)
                    If nP.IsOver = False Then
                        ' The trial stone is already in g here, so this tests whether the move
                        ' takes the opponent string's last liberty.
                        If g(nP.X, nP.Y) = HB * -1 And is没气(nP.X, nP.Y) > 0 Then
                            g(xi, yi) = 0
                            Return False
                        End If
                    End If
                Next
                g(xi, yi) = 0
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Copies g, places HB and removes each adjacent opponent string left without liberties,
    ''' returning the result as a new board; the current board is not modified. An off-board point
    ''' returns an unchanged copy.
    ''' </summary>
    Public Function 返回下一子后的GG(ByVal xi As Integer, ByVal yi As Integer, ByVal HB As Integer) As 棋盘GG_N路
        Dim i, j As Integer
        Dim TestGG(AMain.MyQj.棋盘Size, AMain.MyQj.棋盘Size) As Integer
        Dim nP As P
        Dim PX As New P(xi, yi)
        If PX.IsOver Then
            Return New 棋盘GG_N路(g)
        End If
        For i = 1 To AMain.MyQj.棋盘Size
            For j = 1 To AMain.MyQj.棋盘Size
                TestGG(i, j) = g(i, j)
            Next
        Next

        TestGG(xi, yi) = HB

        For i = 1 To 4
            nP = PX.四周(i)
            If nP.IsOver Then
            Else
                ' Neighbours are picked from the original g, while removal works on TestGG.
                If g(nP.X, nP.Y) = HB * -1 Then
                    返回下一子提字数并带回提完g(TestGG, nP.X, nP.Y)
                End If
            End If
        Next

        Return New 棋盘GG_N路(TestGG)
    End Function

    ''' <summary>
    ''' Sums the stones removed around the move on a private copy, so the board is unchanged. There
    ''' is no off-board check before TestGG(xi, yi) is written.
    ''' </summary>
    Public Function 返回下一子的提子数(ByVal xi As Integer, ByVal yi As Integer, ByVal HB As Integer) As Integer
        Dim i, j As Integer
        Dim TestGG(AMain.MyQj.棋盘Size, AMain.MyQj.棋盘Size) As Integer
        Dim PX As P
        Dim nP As P
        Dim c As Integer = 0

        For i = 1 To AMain.MyQj.棋盘Size
            For j = 1 To AMain.MyQj.棋盘Size
                TestGG(i, j) = g(i, j)
            Next
        Next

        TestGG(xi, yi) = HB
        PX = New P(xi, yi)

        For i = 1 To 4
            nP = PX.四周(i)
            If nP.IsOver Then
            Else
                ' Testing TestGG means a string already removed through another neighbour now
                ' reads as empty and is not counted twice.
                If TestGG(nP.X, nP.Y) = HB * -1 Then
                    c = c + 返回下一子提字数并带回提完g(TestGG, nP.X, nP.Y)
                End If
            End If
        Next

        Return c
    End Function

    '=0有气   <>0 就是死棋的个数 
    Private Function is死子(ByVal lsg(,) As Integer, ByVal xi As Integer, ByVal yi As Integer) As Integer
        Dim tsg As Integer = lsg(xi, yi)
        Dim NX(300) As Integer, NY(300) As Integer
        Dim NN(AMain.MyQj.棋盘Size, AMain.MyQj.棋盘Size) As Integer '标识棋串数组,重用

        NX(0) = xi : NY(0) = yi
        Dim csf As Integer = 0
        Dim i As Integer = 0
        Dim tx, ty As Integer
        Do

            For x As Integer = -1 To 1 Step 2
                tx = NX(i) + x : ty = NY(i)
                ' Cells outside 1..棋盘Size are skipped, so the edge counts neither as a liberty nor
                ' as part of the string.
                If tx < AMain.MyQj.棋盘Size + 1 And tx > 0 Then
                    If lsg(tx, ty) = 0 Then
                        Return 0
                    ElseIf lsg(tx, ty) = tsg And NN(tx, ty) = 0 Then
                        csf = csf + 1 : NX(csf) = tx : NY(csf) = ty : NN(tx, ty) = 1
                    End If
                End If
            Next

            For y As Integer = -1 To 1 Step 2
                tx = NX(i) : ty = NY(i) + y
                If ty < AMain.MyQj.棋盘Size + 1 And ty > 0 Then
                    If lsg(tx, ty) = 0 Then
                        Return 0
                    ElseIf lsg(tx, ty) = tsg And NN(tx, ty) = 0 Then
                        csf = csf + 1 : NX(csf) = tx : NY(csf) = ty : NN(tx, ty) = 1
                    End If
                End If
            Next

            i = i + 1

        Loop While i <= csf

        Return csf + 1
    End Function

    '劫在添加劫时考虑
    '删除下一子有就返回删除字数  '在简易AI时需要返回一个错的棋子,只在添加棋子时判断-1  方便AI
    '无字可删 就确定是第一子返回1
    Private Function 返回下一子提字数并带回提完g(ByRef lsg(,) As Integer, ByVal xi As Integer, ByVal yi As Integer) As Integer
        Dim tsg As Integer = lsg(xi, yi)
        Dim NX(300) As Integer, NY(300) As Integer
        Dim NN(AMain.MyQj.棋盘Size, AMain.MyQj.棋盘Size) As Integer '标识棋串数组,重用

        NX(0) = xi : NY(0) = yi
        Dim csf As Integer = 0
        Dim i As Integer = 0
        Dim tx, ty As Integer
        Do

            For x As Integer = -1 To 1 Step 2
                tx = NX(i) + x : ty = NY(i)
                If tx < AMain.MyQj.棋盘Size + 1 And tx > 0 Then
                    If lsg(tx, ty) = 0 Then
                        Return 0
                    ElseIf lsg(tx, ty) = tsg And NN(tx, ty) = 0 Then
                        csf = csf + 1 : NX(csf) = tx : NY(csf) = ty : NN(tx, ty) = 1
                    End If
                End If
            Next

            For y As Integer = -1 To 1 Step 2
                tx = NX(i) : ty = NY(i) + y
                If ty < AMain.MyQj.棋盘Size + 1 And ty > 0 Then
                    If lsg(tx, ty) = 0 Then
                        Return 0
                    ElseIf lsg(tx, ty) = tsg And NN(tx, ty) = 0 Then
                        csf = csf + 1 : NX(csf) = tx : NY(csf) = ty : NN(tx, ty) = 1
                    End If
                End If
            Next

            i = i + 1

        Loop While i <= csf

        ' Duplicate queue entries just clear the same cell again.
        For i = 0 To csf
            lsg(NX(i), NY(i)) = 0
        Next

        If csf = 0 Then Return 1
        Return csf
    End Function

    ''' <summary>
    ''' Writes a single quoted field of 棋盘Size squared letters (C for empty) that 由文件初始化 reads back
    ''' with Input; F is overwritten.
    ''' </summary>
    Public Sub 保存棋盘(ByVal F As String)
        Dim i, j As Integer, d As String
        d = ""
        For i = 1 To AMain.MyQj.棋盘Size
            For j = 1 To AMain.MyQj.棋盘Size
                Select Case g(i, j)
                    Case 1
                        d = d + "A"
                    Case -1
                        d = d + "B"
                    Case Else
                        d = d + "C"
                End Select
            Next
        Next

        FileOpen(1, F, OpenMode.Output)

        Write(1, d)

        FileClose(1)

    End Sub

    ''' <summary>
    ''' Tests the string already on the board, using a copy of g; is劫 and is禁入点 call it after
    ''' writing their trial stone into g.
    ''' </summary>
    Private Function is没气(ByVal xi As Integer, ByVal yi As Integer) As Integer
        Dim i, j As Integer
        Dim TestGG(AMain.MyQj.棋盘Size, AMain.MyQj.棋盘Size) As Integer '0空 -1黑 1白
        For i = 1 To AMain.MyQj.棋盘Size
            For j = 1 To AMain.MyQj.棋盘Size
                TestGG(i, j) = g(i, j)
            Next
        Next

        Return is死子(TestGG, xi, yi)
    End Function

    '=0有气   <>0 就是死棋的个数 
    Private Function is没气(ByVal xi As Integer, ByVal yi As Integer, ByVal HB As Integer) As Integer
        Dim i, j As Integer
        Dim TestGG(AMain.MyQj.棋盘Size, AMain.MyQj.棋盘Size) As Integer '0空 -1黑 1白
        For i = 1 To AMain.MyQj.棋盘Size
            For j = 1 To AMain.MyQj.棋盘Size
                TestGG(i, j) = g(i, j)
            Next
        Next
        TestGG(xi, yi) = HB

        Return is死子(TestGG, xi, yi)
    End Function

    Public Function 共有几颗子() As Integer
        Dim c As Integer = 0
        For i As Integer = 1 To AMain.MyQj.棋盘Size
            For j As Integer = 1 To AMain.MyQj.棋盘Size
                If g(i, j) <> 0 Then c = c + 1
            Next
        Next
        Return c
    End Function
End Class
'==================================================================
Public Class 纯棋串
    ''' <summary>
    ''' Used from index 1 to Zs, and index 0 is never filled. Additions do not check capacity.
    ''' </summary>
    Public X() As Integer, Y() As Integer
    Public Zs As Integer
    Private 数组size

    Public Sub New()
        ReDim Preserve X(400), Y(400)
        数组size = 400
        Zs = 0
    End Sub

    ''' <summary>
    ''' Allocates indices 0..Size+1 but records Size, which Copy passes on.
    ''' </summary>
    Public Sub New(ByVal Size As Integer)
        ReDim Preserve X(Size + 1), Y(Size + 1)
        数组size = Size
        Zs = 0
    End Sub

    Public Function Copy() As 纯棋串
        Dim psc As New 纯棋串(数组size)
        For i As Integer = 1 To Zs
            psc.添加(X(i), Y(i))
        Next
        Return psc
    End Function

    ''' <summary>
    ''' Two characters per point, with codes X + 20 and Y + 20, so (3, 4) becomes codes 23 and 24.
    ''' </summary>
    Public Function Get存盘串() As String
        Dim i As Integer, ts As String
        ts = ""
        For i = 1 To Zs
            ts = ts & Chr(X(i) + 20) & Chr(Y(i) + 20)
        Next
        Return ts
    End Function

    ''' <summary>
    ''' Reads pairs of characters, ignoring a trailing odd one. The first coordinate outside 0..19
    ''' stops reading and keeps the points already added.
    ''' </summary>
    Public Sub 由存盘串初始化(ByVal T As String)
        Zs = 0
        For i As Integer = 1 To Len(T) \ 2
            Dim tx, ty As Integer
            tx = Asc(Mid(T, (i - 1) * 2 + 1, 1)) - 20
            ty = Asc(Mid(T, (i - 1) * 2 + 2, 1)) - 20

            If tx > 19 Or tx < 0 Then Exit Sub
            If ty > 19 Or ty < 0 Then Exit Sub
            添加(tx, ty)
        Next
    End Sub

    Public Function IsHave(ByVal X1 As Integer, ByVal Y1 As Integer) As Boolean
        For i As Integer = 1 To Zs
            If X1 = X(i) And Y1 = Y(i) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Searching from the end returns the last matching index when there are duplicates, and -1
    ''' when the point is absent.
    ''' </summary>
    Public Function IsHave_(ByVal X1 As Integer, ByVal Y1 As Integer) As Integer
        For i As Integer = Zs To 1 Step -1
            If X1 = X(i) And Y1 = Y(i) Then Return i
        Next
        Return -1
    End Function

    Public Sub 添加(ByVal XX As Integer, ByVal yy As Integer)
        Zs = Zs + 1
        X(Zs) = XX
        Y(Zs) = yy
    End Sub

    ''' <summary>
    ''' Removes every match while keeping the order of the rest, by refilling this list from a
    ''' temporary copy.
    ''' </summary>
    Public Sub 删除(ByVal XX As Integer, ByVal yy As Integer)
        Dim JH As New 纯棋串
        For i As Integer = 1 To Zs
            If X(i) = XX And Y(i) = yy Then
            Else
                JH.添加(X(i), Y(i))
            End If
        Next
        Zs = 0

        For i As Integer = 1 To JH.Zs
            添加(JH.X(i), JH.Y(i))
        Next
    End Sub

    ''' <summary>
    ''' Points (3, 7) and (5, 2) give 7, and an empty list gives 0.
    ''' </summary>
    Public Function Get最大Size() As Integer
        Dim MX As Integer = 0
        For i As Integer = 1 To Zs
            If X(i) > MX Then MX = X(i)
            If Y(i) > MX Then MX = Y(i)
        Next i
        Return MX
    End Function

    Public Sub 添加_No重复(ByVal XX As Integer, ByVal yy As Integer)
        If IsHave(XX, yy) Then
        Else
            Zs = Zs + 1
            X(Zs) = XX
            Y(Zs) = yy
        End If
    End Sub

    ''' <summary>
    ''' Points are clamped at 0 rather than dropped.
    ''' </summary>
    Public Sub 左移()
        For i As Integer = 1 To Zs
            X(i) = X(i) - 1
            If X(i) < 0 Then X(i) = 0
        Next
    End Sub

    ''' <summary>
    ''' A value above 20 becomes 0, while 20 itself is kept.
    ''' </summary>
    Public Sub 右移()
        For i As Integer = 1 To Zs
            X(i) = X(i) + 1
            If X(i) > 20 Then X(i) = 0
        Next
    End Sub

    Public Sub 上移()
        For i As Integer = 1 To Zs
            Y(i) = Y(i) - 1
            If Y(i) < 0 Then Y(i) = 0
        Next
    End Sub

    Public Sub 下移()
        For i As Integer = 1 To Zs
            Y(i) = Y(i) + 1
            If Y(i) > 20 Then Y(i) = 0
        Next
    End Sub

    ''' <summary>
    ''' Picks the first index with the largest X*100 + Y among unflagged entries. If all entries are
    ''' flagged, MM stays 0.
    ''' </summary>
    Private Function Get最大(ByVal JH() As Boolean) As Integer
        Dim MM As Integer, MX As Integer = -1
        For i As Integer = 1 To Zs
            If Not JH(i) Then
                If X(i) * 100 + Y(i) > MX Then
                    MM = i : MX = X(i) * 100 + Y(i)
                End If
            End If
        Next
        Return MM
    End Function

    ''' <summary>
    ''' Selection sort into a new list in descending X*100 + Y order, so (3, 15) at 315 comes before
    ''' (3, 2) at 302. Flagging each chosen index stops it from being picked again.
    ''' </summary>
    Public Function 重新排序() As 纯棋串
        Dim JH(Zs) As Boolean
        For i As Integer = 1 To Zs
            JH(i) = False
        Next
        Dim m As Integer
        Dim NewPJ As New 纯棋串
        For i As Integer = 1 To Zs
            m = Get最大(JH)
            JH(m) = True
            NewPJ.添加(X(m), Y(m))
        Next
        Return NewPJ
    End Function

    ''' <summary>
    ''' Replaces each point in place with P.旋转镜像8个方位 for the given Mode and Size.
    ''' </summary>
    Public Sub 旋转(ByVal Mode As Integer, ByVal Size As Integer)
        For i As Integer = 1 To Zs
            Dim d As New P(X(i), Y(i))
            Dim dd As P = d.旋转镜像8个方位(Mode, Size)
            X(i) = dd.X : Y(i) = dd.Y
        Next
    End Sub

    ''' <summary>
    ''' Returns a new list of the first z points in stored order.
    ''' </summary>
    Public Function 返回减手数棋串(ByVal z As Integer) As 纯棋串
        Dim psc As New 纯棋串
        For i As Integer = 1 To z
            psc.添加(X(i), Y(i))
        Next
        Return psc
    End Function

    ''' <summary>
    ''' Only coordinates 1 to 19 pass, so both 0 and 20 are rejected.
    ''' </summary>
    Public Function IsOK数据(ByVal H) As Boolean
        If X(H) <= 0 Or X(H) >= 20 Then Return False
        If Y(H) <= 0 Or Y(H) >= 20 Then Return False
        Return True
    End Function

    '提子后    左移,右移,上移,下移会出现X= 0  Y=0或20 错趴下了
    Public Sub 清除不合格数据()
        Dim JH As New 纯棋串
        For i As Integer = 1 To Zs
            If IsOK数据(i) Then
                JH.添加(X(i), Y(i))
            End If
        Next
        Zs = 0
        For i As Integer = 1 To JH.Zs
            添加(JH.X(i), JH.Y(i))
        Next
    End Sub

    Public Sub 添加另一个棋串(ByVal JD As 纯棋串)
        For i As Integer = 1 To JD.Zs
            添加(JD.X(i), JD.Y(i))
        Next
    End Sub

    ''' <summary>
    ''' Order is ignored: the counts must match, and each point of Right must appear somewhere in
    ''' this list.
    ''' </summary>
    Public Function isSame(ByVal Right As 纯棋串) As Boolean
        If Zs <> Right.Zs Then Return False
        For i As Integer = Right.Zs To 1 Step -1
            If IsHave(Right.X(i), Right.Y(i)) = False Then Return False
        Next
        Return True
    End Function

End Class
End Namespace
