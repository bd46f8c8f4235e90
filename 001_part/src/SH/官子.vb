' Keeps a 1-based in-memory list of 28-byte problem records that is loaded from and saved to a
' random-access file, plus a board class that turns one record into an editable grid and back. 官子库
' takes its record count from the file length, edits the list by rebuilding it through 添加, and
' sets is修改过 on each change until 存盘 writes everything out. 官子题 stores stones as -99 and -100 in
' 题g and keeps the A, B and C points as packed bytes. It validates itself with 自我检查 and offers
' grid shifts, rotation and near-match comparisons.
Imports 佳弈作业打印.Zx

Namespace SH
Public Class 官子库
    Public is修改过 As Boolean
    Public 文件名 As String
    ''' <summary>
    ''' Slot 0 is left unused; records occupy indices 1 to Z总数.
    ''' </summary>
    Public 题J(30000) As 官子字节_28
    Public Z总数 As Integer
    Sub New()
        is修改过 = False
    End Sub
    Sub New(F As String)
        文件名 = F
        读入()
    End Sub
    Private Sub 读入()
        ' The count is the file length divided by 28, so a trailing partial record is not read; a
        ' missing file gives 0 and leaves the list empty.
        Z总数 = 由文件计算总题数()
        If Z总数 = 0 Then Exit Sub
        FileOpen(1, 文件名, OpenMode.Random, , , 28)
        For I As Integer = 1 To Z总数
            FileGet(1, 题J(I), I)
        Next
        FileClose(1)
        is修改过 = False
    End Sub
    Public Sub 存盘()
        ' Opening in Output mode first truncates the file, so a list that shrank leaves no stale
        ' records past its new end; Random mode alone would not cut the file.
        FileOpen(1, 文件名, OpenMode.Output, , , 28)
        FileClose(1)
        FileOpen(1, 文件名, OpenMode.Random, , , 28)
        For I As Integer = 1 To Z总数
            FilePut(1, 题J(I), I)
        Next
        FileClose(1)
        is修改过 = False
    End Sub
    Sub 删除一题(H As Integer)
        ' Surviving records are copied in order into a scratch library, then the count is reset
        ' and they are re-added, closing the gap at H; an H outside 1 to Z总数 rewrites the same
        ' list.
        Dim 库 As New 官子库
        For TI As Integer = 1 To Z总数
            If TI = H Then Continue For
            库.添加(题J(TI))
        Next
        Me.Z总数 = 0
        For I As Integer = 1 To 库.Z总数
            添加(库.题J(I))
        Next
        is修改过 = True
    End Sub
    Sub 一次性集体添加ID()
        For I As Integer = 1 To Z总数
            ' Each new ID is computed against the current list, which already holds IDs assigned
            ' earlier in this loop, so filled-in IDs differ from each other and from existing
            ' ones; the result is saved at once.
            If 题J(I).ID编号 = 0 Then
                题J(I).ID编号 = 返回最小空ID()
            End If
        Next
        存盘()
    End Sub
    ''' <summary>
    ''' Marks each used ID in a flag table and returns the first unmarked value from 1; for IDs 1, 2
    ''' and 4 the result is 3. ID 0 is skipped by the search, and 0 is returned only when 1 to 50000
    ''' are all taken.
    ''' </summary>
    Function 返回最小空ID() As Integer
        Dim 除0外, I As Integer
        Dim Isused(50000) As Boolean
        For I = 1 To Z总数
            Isused(题J(I).ID编号) = True
        Next
        For 除0外 = 1 To 50000
            If Isused(除0外) = False Then
                Return 除0外
            End If
        Next
        Return 0
    End Function
    Function 由文件计算总题数() As Integer
        If My.Computer.FileSystem.FileExists(文件名) = False Then
            Return 0
        Else
            Dim 字节总数 As Long = My.Computer.FileSystem.GetFileInfo(文件名).Length
            Return CInt(字节总数 \ 28)
        End If
    End Function
    ''' <summary>
    ''' Returns the 1-based index of the first record that IsSame reports equal, or 0 when none
    ''' matches, so 0 means not found.
    ''' </summary>
    Function isHaveSame(J As 官子字节_28) As Integer
        For I As Integer = 1 To Z总数
            If 题J(I).IsSame(J) = True Then Return I
        Next
        Return 0
    End Function
    ''' <summary>
    ''' Same search as isHaveSame but using IsSame题面, with 0 meaning not found.
    ''' </summary>
    Function isHaveSame_题面(J As 官子字节_28) As Integer
        For I As Integer = 1 To Z总数
            If 题J(I).IsSame题面(J) = True Then
                Return I
            End If
        Next
        Return 0
    End Function
    ''' <summary>
    ''' Appends the other library's records after the current ones without a duplicate check.
    ''' </summary>
    Sub 合并库(Ku As 官子库)
        For I As Integer = 1 To Ku.Z总数
            添加(Ku.题J(I))
        Next
        is修改过 = True
    End Sub
    ''' <summary>
    ''' Builds a 官子题 from record H and treats any result other than the exact text "ok" from 自我检查 as
    ''' an error.
    ''' </summary>
    Function Is错题(H) As Boolean
        Dim 测试A As New 官子题(题J(H))
        If 测试A.自我检查() = "ok" Then Return False Else Return True
    End Function
    ''' <summary>
    ''' Scans forward from Start inclusive, so passing the last hit plus one steps through errors
    ''' one at a time; 0 means none remain.
    ''' </summary>
    Function 找第一错题(Start As Integer) As Integer
        For I As Integer = Start To Z总数
            If Is错题(I) = True Then
                Return I
            End If
        Next
        Return 0
    End Function
    Sub 添加(J As 官子字节_28)
        Z总数 += 1
        题J(Z总数) = J
        is修改过 = True
    End Sub
    '=======================
    Sub 插入一题(J As 官子字节_28, H As Integer)
        ' An H beyond the end appends; otherwise the list is rebuilt through a scratch library
        ' with J placed just before old record H, so J lands at index H.
        If H > Z总数 Then
            添加(J)
            is修改过 = True
        Else
            Dim 新官子库 As New 官子库
            Dim Lsj(Z总数 + 1) As 官子字节_28
            Dim I As Integer
            For I = 1 To Z总数
                If I = H Then 新官子库.添加(J)
                新官子库.添加(题J(I))
            Next
            Z总数 = 0
            For I = 1 To 新官子库.Z总数
                添加(新官子库.题J(I))
            Next
            is修改过 = True
        End If
    End Sub
End Class
Public Class 官子题
    ''' <summary>
    ''' Cells are indexed 1 to 19; 0 is empty and -99 and -100 are the two stone kinds, mapped from
    ''' 1 and -1 in source grids.
    ''' </summary>
    Public 题g(19, 19) As Integer
    Public 题型 As Byte
    Public 难度 As Byte
    Public 正解 As Byte
    ''' <summary>
    ''' A, B and C positions are packed bytes decoded by ByteToP, with 0 meaning unset.
    ''' </summary>
    Public A位置 As Byte
    Public B位置 As Byte
    Public C位置 As Byte
    Public N目 As Byte
    Public 目间隔方式 As Byte
    Public ID编号 As Short '2byte
    Public 备用1 As Byte
    Public 备用2 As Byte
    ''' <summary>
    ''' Copies an S by S grid where 1 and -1 become the two stone values and anything else becomes
    ''' empty.
    ''' </summary>
    Sub New(Lsg(,) As Integer, S As Integer)
        Init()
        For I As Integer = 1 To S
            For J As Integer = 1 To S
                If Lsg(I, J) = 1 Then
                    题g(I, J) = -99
                ElseIf Lsg(I, J) = -1 Then
                    题g(I, J) = -100
                Else
                    题g(I, J) = 0
                End If
            Next
        Next
    End Sub
    Sub New()
        Init()
    End Sub
    ''' <summary>
    ''' The board array is already zero on construction; this mainly sets the defaults 题型 1, N目 4
    ''' and 目间隔方式 1.
    ''' </summary>
    Sub Init()
        For I As Integer = 1 To 9
            For J As Integer = 1 To 9
                题g(I, J) = 0
            Next
        Next
        题型 = 1
        N目 = 4
        目间隔方式 = 1
    End Sub
    Sub New(J As 官子字节_28)
        Init()
        字节ToMe(J)
    End Sub
    Sub 换黑白()
        For I As Integer = 1 To 19
            For J As Integer = 1 To 19
                Select Case 题g(I, J)
                    Case -99
                        题g(I, J) = -100
                    Case -100
                        题g(I, J) = -99
                End Select
            Next
        Next
    End Sub
    ''' <summary>
    ''' Rotates at most three quarter turns, stopping once the top-left quadrant holds at least as
    ''' many non-empty cells as each other quadrant; if none qualifies, the board is left after
    ''' three turns.
    ''' </summary>
    Private Sub 调整题g角度(Size As Integer)
        If 题g角度是否正确(Size) = False Then 题g旋转90度(Size)
        If 题g角度是否正确(Size) = False Then 题g旋转90度(Size)
        If 题g角度是否正确(Size) = False Then 题g旋转90度(Size)
    End Sub
    Private Function 题g角度是否正确(Size As Integer) As Boolean
        If B角子数(Size) > A角子数(Size) Then Return False
        If C角子数(Size) > A角子数(Size) Then Return False
        If D角子数(Size) > A角子数(Size) Then Return False
        Return True
    End Function
    Private Function A角子数(Size As Integer) As Integer
        Dim Cc As Integer
        Dim S As Integer = 0
        ' CInt rounds halves to even, so Size 13 gives 8 and Size 9 gives 6; the quadrants share
        ' row and column Cc, so stones on that line count in more than one quadrant.
        Cc = CInt(Size / 2 + 1)
        For R As Integer = 1 To Cc
            For C As Integer = 1 To Cc
                If 题g(R, C) <> 0 Then S += 1
            Next
        Next
        Return S
    End Function
    Private Function B角子数(Size As Integer) As Integer
        Dim Cc As Integer
        Dim S As Integer = 0
        Cc = CInt(Size / 2 + 1)
        For R As Integer = 1 To Cc
            For C As Integer = Cc To Size
                If 题g(R, C) <> 0 Then S += 1
            Next
        Next
        Return S
    End Function
    Private Function C角子数(Size As Integer) As Integer
        Dim Cc As Integer
        Dim S As Integer = 0
        Cc = CInt(Size / 2 + 1)
        For R As Integer = Cc To Size
            For C As Integer = Cc To Size
                If 题g(R, C) <> 0 Then S += 1
            Next
        Next
        Return S
    End Function
    Private Function D角子数(Size As Integer) As Integer
        Dim Cc As Integer
        Dim S As Integer = 0
        Cc = CInt(Size / 2 + 1)
        For R As Integer = Cc To Size
            For C As Integer = 1 To Cc
                If 题g(R, C) <> 0 Then S += 1
            Next
        Next
        Return S
    End Function
    Private Sub 题g旋转90度(Size As Integer)
        Dim TTg(19, 19) As Integer
        For I As Integer = 1 To Size
            For J As Integer = 1 To Size
                ' Row I, column J moves to row J, column Size+1-I; with Size 9, cell (1,1) goes to
                ' (1,9) and (1,9) to (9,9). Only the Size by Size square is rewritten.
                TTg(J, Size + 1 - I) = 题g(I, J)
            Next
        Next
        For I As Integer = 1 To Size
            For J As Integer = 1 To Size
                题g(I, J) = TTg(I, J)
            Next
        Next
    End Sub
    Sub 左移()
        Dim 题gT(19, 19) As Integer
        ' Each cell moves to the previous first index; row 1 is dropped and row 19 becomes empty
        ' because the temporary grid starts at zero.
        For I As Integer = 2 To 19
            For J As Integer = 1 To 19
                题gT(I - 1, J) = 题g(I, J)
            Next
        Next
        For I As Integer = 1 To 19
            For J As Integer = 1 To 19
                题g(I, J) = 题gT(I, J)
            Next
        Next
    End Sub
    Sub 右移()
        Dim 题gT(19, 19) As Integer
        ' Each cell moves to the next first index; row 19 is dropped and row 1 becomes empty.
        For I As Integer = 1 To 18
            For J As Integer = 1 To 19
                题gT(I + 1, J) = 题g(I, J)
            Next
        Next
        For I As Integer = 1 To 19
            For J As Integer = 1 To 19
                题g(I, J) = 题gT(I, J)
            Next
        Next
    End Sub
    Sub 上移()
        Dim 题gT(19, 19) As Integer
        ' Shifts along the second index toward 1; column 1 is dropped and column 19 becomes empty.
        For I As Integer = 1 To 19
            For J As Integer = 2 To 19
                题gT(I, J - 1) = 题g(I, J)
            Next
        Next
        For I As Integer = 1 To 19
            For J As Integer = 1 To 19
                题g(I, J) = 题gT(I, J)
            Next
        Next
    End Sub
    Sub 下移()
        Dim 题gT(19, 19) As Integer
        For I As Integer = 1 To 19
            ' Shifts along the second index toward 19; column 19 is dropped and column 1 becomes
            ' empty.
            For J As Integer = 1 To 18
                题gT(I, J + 1) = 题g(I, J)
            Next
        Next
        For I As Integer = 1 To 19
            For J As Integer = 1 To 19
                题g(I, J) = 题gT(I, J)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Valid coordinates are 1 to 13 on both axes.
    ''' </summary>
    Private Function Is出界(Xi As Integer, Yi As Integer) As Boolean
        If Xi < 1 Then Return True
        If Xi > 13 Then Return True
        If Yi < 1 Then Return True
        If Yi > 13 Then Return True
        Return False
    End Function
    Private Sub 字节ToMe(J As 官子字节_28)
        难度 = J.难度
        题型 = J.题型
        正解 = J.正解
        ID编号 = J.ID编号
        A位置 = J.A位置
        B位置 = J.B位置
        C位置 = J.C位置
        N目 = J.N目
        目间隔方式 = J.目间隔方式
        备用1 = J.备用1
        备用2 = J.备用2
        ' Zx.BD9 expands the two packed Long fields into a 9 by 9 grid of 1 and -1, which are
        ' mapped back to -99 and -100; only rows and columns 1 to 9 are restored.
        Dim BD As New Zx.BD9(J.棋盘状态1_40, J.棋盘状态2_40)
        Dim LsGg(9, 9) As Integer
        BD.带回棋盘_9(LsGg)
        For I As Integer = 1 To 9
            For J9 As Integer = 1 To 9
                Select Case LsGg(I, J9)
                    Case 1
                        Me.题g(I, J9) = -99
                    Case -1
                        Me.题g(I, J9) = -100
                    Case Else
                        Me.题g(I, J9) = 0
                End Select
            Next
        Next
    End Sub
    Function isABC位置(Xi As Integer, Yi As Integer) As Boolean
        ' An unset slot decodes to Y 0, so it matches only a query with Yi 0.
        If ByteToP(A位置).X = Xi And ByteToP(A位置).Y = Yi Then Return True
        If ByteToP(B位置).X = Xi And ByteToP(B位置).Y = Yi Then Return True
        If ByteToP(C位置).X = Xi And ByteToP(C位置).Y = Yi Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Returns the marker 带回棋盘GG would write for the first unset slot in A, B, C order, negative
    ''' codes for 题型 1, or 0 when all three are set.
    ''' </summary>
    Function GetABC() As Integer '0无
        If Me.题型 = 1 Then
            If A位置 = 0 Then Return -1
            If B位置 = 0 Then Return -2
            If C位置 = 0 Then Return -3
        Else
            If A位置 = 0 Then Return 1
            If B位置 = 0 Then Return 1002
            If C位置 = 0 Then Return 3
        End If
        Return 0
    End Function
    Function 删除一子(Xi As Integer, Yi As Integer) As Boolean
        ' A can be cleared only while B is empty and B only while C is empty, so set slots always
        ' stay a prefix of A, B, C; otherwise a stone at the point is cleared. False means nothing
        ' changed.
        If ByteToP(A位置).X = Xi And ByteToP(A位置).Y = Yi Then
            If B位置 <> 0 Then
                Return False
            Else
                A位置 = 0
                Return True
            End If
        End If
        If ByteToP(B位置).X = Xi And ByteToP(B位置).Y = Yi Then
            If C位置 <> 0 Then
                Return False
            Else
                B位置 = 0
                Return True
            End If
        End If
        If ByteToP(C位置).X = Xi And ByteToP(C位置).Y = Yi Then
            C位置 = 0
            Return True
        End If
        If 题g(Xi, Yi) <> 0 Then
            题g(Xi, Yi) = 0
            Return True
        Else
            Return False
        End If
    End Function
    Function Get题型串() As String
        Select Case 题型
            Case 1
                Return "黑先，ABC中下在哪里是最好的官子？"
            Case 2
                Return "黑1是价值几目的官子？"
            Case 3
                Return "黑1是价值几目的逆收官子？"
        End Select
        Return ""
    End Function
    Function MeTo字节() As 官子字节_28
        Dim M As New 官子字节_28
        ' The 13 by 13 area is converted back to 1 and -1 for Zx.BD9, which packs it into the
        ' array whose entries 1 and 2 become the two Long fields.
        Dim Lsg(13, 13) As Integer
        For I As Integer = 1 To 13
            For J As Integer = 1 To 13
                If 题g(I, J) = -99 Then
                    Lsg(I, J) = 1
                End If
                If 题g(I, J) = -100 Then
                    Lsg(I, J) = -1
                End If
            Next
        Next
        Dim BD As New Zx.BD9(Lsg)
        Dim The40_2(4) As Long
        BD.带回Long数组(The40_2)
        M.棋盘状态1_40 = The40_2(1)
        M.棋盘状态2_40 = The40_2(2)
        M.难度 = 难度
        M.题型 = 题型
        M.ID编号 = ID编号
        M.正解 = 正解
        M.A位置 = A位置
        M.B位置 = B位置
        M.C位置 = C位置
        M.N目 = N目
        M.目间隔方式 = 目间隔方式
        M.备用1 = 备用1
        M.备用2 = 备用2
        Return M
    End Function
    Function is空题() As Boolean
        For xi As Integer = 1 To 19
            For yi As Integer = 1 To 19
                If 题g(xi, yi) <> 0 Then Return False
            Next
        Next
        Return True
    End Function
    Function 自我检查() As String
        ' Checks run in a fixed order and only the first failure's message is returned, so callers
        ' compare the result with "ok".
        If 正解 = 0 Then Return "没有解答"
        Dim k As Integer = 0
        For xi As Integer = 1 To 19
            For yi As Integer = 1 To 19
                If 题g(xi, yi) <> 0 Then k += 1
            Next
        Next
        If k < 2 Then Return "题目的子太少"

        If 题型 = 0 Then Return "请输入题型"

        ' 题型 1 needs all of A, B and C; other types need only A.
        If 题型 > 1 Then
            If A位置 = 0 Then Return "请输入黑1"
        Else
            If A位置 = 0 Then Return "没有A"
            If B位置 = 0 Then Return "没有B"
            If C位置 = 0 Then Return "没有C"
        End If
        If 难度 = 0 Then Return "请输入难度"

        Return "ok"


    End Function
    Private Function ByteToP(B As Byte) As Point
        ' Tens digit plus one gives X and the units digit gives Y, so byte 23 becomes (3, 3) and
        ' byte 0 becomes (1, 0).
        Return New Point(B \ 10 + 1, B Mod 10)
    End Function
    Sub 带回棋盘GG(Kgg(,) As Integer)
        For Xi As Integer = 1 To 9
            For Yi As Integer = 1 To 9
                Kgg(Xi, Yi) = 题g(Xi, Yi)
            Next
        Next
        ' Markers are stamped over the copied stones in A, B, C order and stop at the first unset
        ' slot; 题型 1 uses -1, -2, -3 and other types 1, 1002, 3, matching GetABC.
        If 题型 = 1 Then
            If A位置 = 0 Then Exit Sub
            Dim sA As Point = ByteToP(A位置)
            Kgg(sA.X, sA.Y) = -1
            If B位置 = 0 Then Exit Sub
            Dim sB As Point = ByteToP(B位置)
            Kgg(sB.X, sB.Y) = -2
            If C位置 = 0 Then Exit Sub
            Dim sC As Point = ByteToP(C位置)
            Kgg(sC.X, sC.Y) = -3
        Else
            If A位置 = 0 Then Exit Sub
            Dim sA As Point = ByteToP(A位置)
            Kgg(sA.X, sA.Y) = 1
            If B位置 = 0 Then Exit Sub
            Dim sB As Point = ByteToP(B位置)
            Kgg(sB.X, sB.Y) = 1002
            If C位置 = 0 Then Exit Sub
            Dim sC As Point = ByteToP(C位置)
            Kgg(sC.X, sC.Y) = 3
        End If
    End Sub
    ''' <summary>
    ''' Returns the smaller of the direct and transposed difference counts; each count becomes 100
    ''' once it passes Czs, so with Czs 3, five direct and two transposed differences give 2.
    ''' </summary>
    Function 返回GG不同子数含镜像(g1(,) As Integer, g2(,) As Integer, Czs As Integer) As Integer
        Dim r1 As Integer = 返回比较GG不同子数(g1, g2, Czs)
        Dim r2 As Integer = 返回GG镜像不同子数(g1, g2, Czs)
        If r2 < r1 Then Return r2
        Return r1
    End Function
    ''' <summary>
    ''' Boards count as equal when at most two of the 19 by 19 cells differ, either directly or with
    ''' one board transposed.
    ''' </summary>
    Function isSameGG含镜像(g1(,) As Integer, g2(,) As Integer) As Boolean
        If isSameGG(g1, g2) Then Return True
        If isSameGG镜像(g1, g2) Then Return True
        Return False
    End Function
    Private Function 返回GG镜像不同子数(g1(,) As Integer, g2(,) As Integer, Czs As Integer) As Integer
        Dim K As Integer = 0
        For Xi As Integer = 1 To 19
            For Yi As Integer = 1 To 19
                ' g2 is read with swapped indices, comparing g1 against g2 reflected across the
                ' main diagonal.
                If g1(Xi, Yi) <> g2(Yi, Xi) Then K += 1
                If K > Czs Then Return 100
            Next
        Next
        Return K
    End Function
    Private Function isSameGG镜像(g1(,) As Integer, g2(,) As Integer) As Boolean
        Dim K As Integer = 0
        For Xi As Integer = 1 To 19
            For Yi As Integer = 1 To 19
                If g1(Xi, Yi) <> g2(Yi, Xi) Then K += 1
                If K > 2 Then Return False
            Next
        Next
        Return True
    End Function
    Private Function isSameGG(g1(,) As Integer, g2(,) As Integer) As Boolean
        Dim K As Integer = 0
        For Xi As Integer = 1 To 19
            For Yi As Integer = 1 To 19
                If g1(Xi, Yi) <> g2(Xi, Yi) Then K += 1
                If K > 2 Then Return False
            Next
        Next
        Return True
    End Function
    Private Function 返回比较GG不同子数(g1(,) As Integer, g2(,) As Integer, Czs As Integer) As Integer
        Dim K As Integer = 0
        For Xi As Integer = 1 To 19
            For Yi As Integer = 1 To 19
                If g1(Xi, Yi) <> g2(Xi, Yi) Then K += 1
                If K > Czs Then Return 100
            Next
        Next
        Return K
    End Function
    ''' <summary>
    ''' Over the 13 by 13 area the boards match when five times the differing cells is below the
    ''' count of equal non-empty cells; 2 differences and 11 shared stones give 10 &lt; 11, so True.
    ''' </summary>
    Private Function IsSameGG_模糊版(g1(,) As Integer, g2(,) As Integer) As Boolean
        Dim K As Integer = 0
        Dim 相同子数 As Integer = 0
        For Xi As Integer = 1 To 13
            For Yi As Integer = 1 To 13
                If g1(Xi, Yi) <> g2(Xi, Yi) Then
                    K += 1
                Else
                    If g1(Xi, Yi) <> 0 Then 相同子数 += 1
                End If
            Next
        Next
        If K * 5 < 相同子数 Then Return True
        Return False
    End Function
    Private Function QiziS(gg(,) As Integer) As Integer
        Dim K As Integer
        For I As Integer = 1 To 19
            For J As Integer = 1 To 19
                If gg(I, J) <> 0 Then K += 1
            Next
        Next
        Return K
    End Function
    ''' <summary>
    ''' Takes the largest row or column index holding a stone and clamps it to 6 through 13; a stone
    ''' at (3, 8) gives 8, and stones only within 1 to 4 give 6.
    ''' </summary>
    Function 自动判别大小() As Integer
        Dim Max As Integer = 0
        For I As Integer = 1 To 19
            For J As Integer = 1 To 19
                If 题g(I, J) = -99 Or 题g(I, J) = -100 Then
                    If I > Max Then Max = I
                    If J > Max Then Max = J
                End If
            Next
        Next
        If Max < 6 Then Max = 6
        If Max > 13 Then Max = 13
        Return Max
    End Function
End Class
End Namespace
