' Holds one 19×19 Go diagram as an integer grid plus lists of ko pairs, and edits, inspects, saves
' and loads it. Cells hold 0 for empty, -99/-100 for plain stones, values -53 to -60 that swap in
' pairs, and move numbers below 2000 whose side is read from their parity and from whether 1000
' was added. The shift and colour-swap methods rebuild Kgg through a zeroed scratch grid. 存盘 and
' 读文件 write and read a comma-separated text file through file number 1, with the sign of the
' header's first number recording the side. Both call 劫整理, so ko pairs end up packed from index 1
' with 劫zs as their count.
Namespace OBRONO

Public Class 一个参考图

    ''' <summary>
    ''' The loops in this class only touch indexes 1 to 19; row and column 0 stay unused.
    ''' </summary>
    Public Kgg(19, 19) As Integer '全局变量，整个系统的记录单纯的单个子，变成2进制
    ''' <summary>
    ''' 劫X and 劫Y are parallel and 1-based: a slot counts as a ko pair only when both are nonzero
    ''' and 劫X is not negative (Is劫OK).
    ''' </summary>
    Public 劫X(200) As Integer
    Public 劫Y(200) As Integer
    Public 劫zs As Integer
    '保存到的数据 这里是左边
    Public 起步P As Point
    ''' <summary>
    ''' 起步P and 结束P are inclusive corners of the region that Is界内 tests and Get打印格数含劫 measures; 存盘
    ''' writes them as the header line.
    ''' </summary>
    Public 结束P As Point
    Public 老文件名 As String

    Public 棋盘大小 As Integer '默认是19

    Public Sub New()
        Init()
    End Sub
    ''' <summary>
    ''' Clears the cells and 劫zs, but leaves the entries already in 劫X and 劫Y as they are.
    ''' </summary>
    Sub Init() '用空子填充
        Dim x As Integer
        Dim y As Integer
        For x = 1 To 19
            For y = 1 To 19
                Kgg(x, y) = 0
            Next
        Next
        劫zs = 0
        棋盘大小 = 19
    End Sub

    ''' <summary>
    ''' Init is not called here, so 棋盘大小 keeps the field default 0, and ko slots beyond Jzs stay 0.
    ''' </summary>
    Public Sub New(Lsg(,) As Integer, Jx() As Integer, Jy() As Integer, Jzs As Integer, P1 As Point, P2 As Point) '改成历史图保存到数据文件
        Dim x As Integer
        Dim y As Integer
        起步P = P1
        结束P = P2
        For x = 1 To 19
            For y = 1 To 19
                Kgg(x, y) = Lsg(x, y)
            Next
        Next
        ' Copies only slots 1 to Jzs, so Jx and Jy need at least Jzs + 1 elements, and Jzs must
        ' not exceed 200.
        For y = 1 To Jzs
            劫X(y) = Jx(y)
            劫Y(y) = Jy(y)
        Next

        劫zs = Jzs

    End Sub

    ''' <summary>
    ''' Column x moves to x - 1, so column 1 is lost and column 19 comes out empty from the fresh
    ''' scratch grid; the ko lists are not moved.
    ''' </summary>
    Public Sub 左移()
        Dim x As Integer
        Dim y As Integer
        Dim Lsg(19, 19) As Integer
        For x = 2 To 19
            For y = 1 To 19
                Lsg(x - 1, y) = Kgg(x, y)
            Next
        Next
        For x = 1 To 19
            For y = 1 To 19
                Kgg(x, y) = Lsg(x, y)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Column x moves to x + 1, so column 19 is lost and column 1 comes out empty.
    ''' </summary>
    Public Sub 右移()
        Dim x As Integer
        Dim y As Integer
        Dim Lsg(19, 19) As Integer
        For x = 1 To 18
            For y = 1 To 19
                Lsg(x + 1, y) = Kgg(x, y)
            Next
        Next
        For x = 1 To 19
            For y = 1 To 19
                Kgg(x, y) = Lsg(x, y)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Row y moves to y - 1, so row 1 is lost and row 19 comes out empty.
    ''' </summary>
    Public Sub 上移()
        Dim x As Integer
        Dim y As Integer
        Dim Lsg(19, 19) As Integer
        For x = 1 To 19
            For y = 2 To 19
                Lsg(x, y - 1) = Kgg(x, y)
            Next
        Next
        For x = 1 To 19
            For y = 1 To 19
                Kgg(x, y) = Lsg(x, y)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Row y moves to y + 1, so row 19 is lost and row 1 comes out empty.
    ''' </summary>
    Public Sub 下移()
        Dim x As Integer
        Dim y As Integer
        Dim Lsg(19, 19) As Integer
        For x = 1 To 19
            For y = 1 To 18
                Lsg(x, y + 1) = Kgg(x, y)
            Next
        Next
        For x = 1 To 19
            For y = 1 To 19
                Kgg(x, y) = Lsg(x, y)
            Next
        Next
    End Sub

    '①颜色：黑变白 白变黑
    Private Function 换黑白全部单个子(S As Integer) As Integer
        ' Example: -99 becomes -100, 37 becomes 1037, 1037 becomes 37, -54 becomes -53 and -53
        ' becomes -54, because VB Mod keeps the sign and -53 Mod 2 is -1. Zero, 1000 and every
        ' other value pass through unchanged.
        If S = -99 Then Return -100
        If S = -100 Then Return -99
        If S > 0 And S < 1000 Then Return S + 1000
        If S > 1000 And S < 2000 Then Return S - 1000
        If S < -52 And S > -61 Then
            If S Mod 2 = 0 Then Return S + 1 Else Return S - 1
        Else
            Return S
        End If
    End Function

    ''' <summary>
    ''' Stone-only part of the swap: numbered cells are left alone.
    ''' </summary>
    Private Function 换黑白子单个子(S As Integer) As Integer
        If S = -99 Then Return -100
        If S = -100 Then Return -99
        If S < -52 And S > -61 Then
            If S Mod 2 = 0 Then Return S + 1 Else Return S - 1
        Else
            Return S
        End If
    End Function
    ''' <summary>
    ''' Number-only part: 1 to 999 gain 1000 and 1001 to 1999 lose it, so applying it twice restores
    ''' the value.
    ''' </summary>
    Private Function 换黑白数单个子(S As Integer) As Integer
        If S > 0 And S < 1000 Then Return S + 1000
        If S > 1000 And S < 2000 Then Return S - 1000
        Return S
    End Function

    ''' <summary>
    ''' Toggling the 1000 offset moves each numbered cell to the other count in Is黑1, e.g. 3 is
    ''' counted in bb and 1003 in hh.
    ''' </summary>
    Public Sub 换HB数()
        '①颜色：黑变白 白变黑
        Dim x As Integer
        Dim y As Integer
        Dim Lsg(19, 19) As Integer
        For x = 1 To 19
            For y = 1 To 19
                Lsg(x, y) = 换黑白数单个子(Kgg(x, y))
            Next
        Next
        For x = 1 To 19
            For y = 1 To 19
                Kgg(x, y) = Lsg(x, y)
            Next
        Next
        ' Ko slots are converted only for indexes 1 to 100, and a zero slot stays zero.
        For x = 1 To 100
            If 劫X(x) <> 0 Then 劫X(x) = 换黑白数单个子(劫X(x))
            If 劫Y(x) <> 0 Then 劫Y(x) = 换黑白数单个子(劫Y(x))
        Next
    End Sub

    Public Sub 换HB子()
        '①颜色：黑变白 白变黑
        Dim x As Integer
        Dim y As Integer
        Dim Lsg(19, 19) As Integer
        For x = 1 To 19
            For y = 1 To 19
                Lsg(x, y) = 换黑白子单个子(Kgg(x, y))
            Next
        Next
        For x = 1 To 19
            For y = 1 To 19
                Kgg(x, y) = Lsg(x, y)
            Next
        Next
        For x = 1 To 100
            If 劫X(x) <> 0 Then 劫X(x) = 换黑白子单个子(劫X(x))
            If 劫Y(x) <> 0 Then 劫Y(x) = 换黑白子单个子(劫Y(x))
        Next
    End Sub

    ''' <summary>
    ''' A cell counts toward bb when it is odd below 1000 or even between 1001 and 1999, and toward
    ''' hh for the other numbered cells. The result is False only when both counts are nonzero, so a
    ''' diagram with no numbered cells returns True.
    ''' </summary>
    Public Function Is黑白数OK() As Boolean '如果有效子全部是黑（白）的，返回true ;只要有黑白子，都表现为0
        Dim hh As Integer
        Dim bb As Integer
        Dim x As Integer
        Dim y As Integer
        For x = 1 To 19
            For y = 1 To 19
                If Kgg(x, y) > 0 And Kgg(x, y) < 1000 Then
                    If Kgg(x, y) Mod 2 = 1 Then
                        bb = bb + 1
                    Else
                        hh = hh + 1
                    End If
                End If
                If Kgg(x, y) > 1000 And Kgg(x, y) < 2000 Then
                    If Kgg(x, y) Mod 2 = 0 Then
                        bb = bb + 1
                    Else
                        hh = hh + 1
                    End If
                End If

            Next
        Next
        If bb > 0 And hh > 0 Then Return False
        Return True

    End Function

    ''' <summary>
    ''' Bounds are inclusive on all four sides.
    ''' </summary>
    Public Function Is界内(X As Integer, Y As Integer) As Boolean
        If X < 起步P.X Then Return False
        If X > 结束P.X Then Return False
        If Y < 起步P.Y Then Return False
        If Y > 结束P.Y Then Return False
        Return True
    End Function


    '先手是黑，则希望，15个图中，最后的图在比较少的时候做,如果是白先，则希望第3，4手。第2到第5手是最平均的
    Public Function Is黑1() As Boolean


        Dim hh As Integer
        Dim bb As Integer
        Dim x As Integer
        Dim y As Integer
        For x = 1 To 19
            For y = 1 To 19
                If Kgg(x, y) > 0 And Kgg(x, y) < 1000 Then
                    If Kgg(x, y) Mod 2 = 1 Then
                        bb = bb + 1
                    Else
                        hh = hh + 1
                    End If
                End If
                If Kgg(x, y) > 1000 And Kgg(x, y) < 2000 Then
                    If Kgg(x, y) Mod 2 = 0 Then
                        bb = bb + 1
                    Else
                        hh = hh + 1
                    End If
                End If

            Next
        Next
        ' Uses the same bb/hh split as Is黑白数OK; a tie, including 0 to 0 with no numbered cells,
        ' returns True.
        If bb >= hh Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Applies the stone swap and the 1000-offset toggle in one pass; ko slots 1 to 100 get the
    ''' same conversion.
    ''' </summary>
    Public Sub 换HB全部() '①颜色：黑变白 白变黑
        Dim x As Integer
        Dim y As Integer
        Dim Lsg(19, 19) As Integer
        For x = 1 To 19
            For y = 1 To 19
                Lsg(x, y) = 换黑白全部单个子(Kgg(x, y))
            Next
        Next
        For x = 1 To 19
            For y = 1 To 19
                Kgg(x, y) = Lsg(x, y)
            Next
        Next
        For x = 1 To 100
            If 劫X(x) <> 0 Then 劫X(x) = 换黑白全部单个子(劫X(x))
            If 劫Y(x) <> 0 Then 劫Y(x) = 换黑白全部单个子(劫Y(x))
        Next
    End Sub

    ''' <summary>
    ''' Checks only the grid, so a diagram with ko entries but no cells still counts as empty.
    ''' </summary>
    Public Function is空题() As Boolean
        Dim x As Integer
        Dim y As Integer
        For x = 1 To 19
            For y = 1 To 19
                If Kgg(x, y) <> 0 Then Return False
            Next
        Next
        Return True

    End Function

    ''' <summary>
    ''' Replaces every positive cell with a plain stone; BH is fixed once from Is黑1 before any cell
    ''' changes. Example with BH = 1: 3 becomes -99 and 4 becomes -100, and with BH = -1 the mapping
    ''' is reversed. Cells above 1000 follow their own parity, so 1003 maps like 3.
    ''' </summary>
    Public Sub 数成子()
        Dim BH As Integer
        Dim xx As Integer
        Dim yy As Integer
        If Is黑1() Then
            BH = 1
        Else
            BH = -1
        End If
        For xx = 1 To 19
            For yy = 1 To 19
                If Kgg(xx, yy) > 0 Then
                    If BH = 1 Then '黑
                        If Kgg(xx, yy) Mod 2 = 1 Then Kgg(xx, yy) = -99 Else Kgg(xx, yy) = -100
                    Else '白
                        If Kgg(xx, yy) Mod 2 = 1 Then Kgg(xx, yy) = -100 Else Kgg(xx, yy) = -99
                    End If
                End If
            Next
        Next
    End Sub

    Public Function 返回棋子数() As Integer
        Dim x As Integer
        Dim y As Integer
        For x = 1 To 19
            For y = 1 To 19
                ' The implicit return variable starts at 0 and counts every nonzero cell, plain
                ' stones and negative marks included.
                If Kgg(x, y) <> 0 Then 返回棋子数 += 1
            Next
        Next
    End Function


    Public Function Is有子(X As Integer, Y As Integer) As Boolean
        ' There is no bounds check, so X or Y outside 0 to 19 raises IndexOutOfRangeException.
        If Kgg(X, Y) <> 0 Then Return True
        Return False
    End Function

    Private Function Is劫OK(J1 As Integer, J2 As Integer) As Boolean
        ' The second value may be negative; only the first must be positive.
        If J1 = 0 Or J2 = 0 Then Return False
        If J1 < 0 Then Return False
        Return True
    End Function


    ''' <summary>
    ''' Packs valid pairs into slots 1 to 劫zs in their original order and zeroes the rest. Example:
    ''' valid pairs at slots 2 and 5 end up at 1 and 2 with 劫zs = 2, and a pair with 劫Y = 0 is
    ''' dropped.
    ''' </summary>
    Public Sub 劫整理()
        劫zs = 0
        Dim J1(200) As Integer
        Dim J2(200) As Integer
        Dim xx As Integer
        Dim yy As Integer
        For xx = 1 To 200
            If Is劫OK(劫X(xx), 劫Y(xx)) Then
                劫zs += 1
                J1(劫zs) = 劫X(xx)
                J2(劫zs) = 劫Y(xx)
            End If
        Next

        For xx = 1 To 200
            If xx <= 劫zs Then
                劫X(xx) = J1(xx)
                劫Y(xx) = J2(xx)
            Else
                劫X(xx) = 0
                劫Y(xx) = 0
            End If
        Next

    End Sub

    Public Function 劫空位() As Integer
        Dim xx As Integer
        For xx = 1 To 200
            ' Returns the first slot whose 劫X is set but whose 劫Y is still 0, or 0 when there is
            ' none.
            If 劫X(xx) <> 0 And 劫Y(xx) = 0 Then Return xx
        Next

        Return 0
    End Function

    Private Function DatToMe单(S As Integer, Atas As Boolean) As Integer
        ' Converts a value read from the file to the in-memory form. With Atas True, only positive
        ' even numbers gain 1000. With Atas False, positive odd numbers gain 1000 and any value
        ' below -52 swaps with its pair, e.g. -99 to -100 and -54 to -53.
        If Atas = True Then
            If S > 0 And S Mod 2 = 0 Then Return S + 1000 Else Return S
        Else
            If S > 0 And S Mod 2 = 1 Then Return S + 1000
            If S < -52 Then
                If S Mod 2 = 0 Then Return S + 1 Else Return S - 1
            Else
                Return S
            End If
        End If
    End Function

    Private Function MeToDat单(S As Integer, Atas As Boolean) As Integer
        ' Undoes DatToMe单 for the same Atas: values above 1000 lose 1000, and with Atas False
        ' values below -52 swap back. Round trip with Atas False: file 3 becomes 1003 and is
        ' written again as 3; file -99 becomes -100 and is written again as -99.
        If Atas = True Then
            If S > 1000 Then Return S - 1000 Else Return S
        Else
            If S > -53 Then
                If S > 1000 Then Return S - 1000 Else Return S
            Else
                If S < -52 Then
                    If S Mod 2 = 0 Then Return S + 1 Else Return S - 1
                Else
                    Return 0
                End If
            End If
        End If
    End Function

    '原来的存盘程序，删除时不要忘记删除所有成员函数一起。
    Public Sub 存盘(F As String)
        Dim Atas As Boolean
        Dim BH As Integer
        Dim JJZS As Integer
        Dim xx As Integer
        Dim yy As Integer
        Dim Jkg(100, 100) As Integer
        Dim nn As Integer
        Dim a As Integer


        劫整理()
        ' 打劫压缩 fills Jkg and returns its row count; 劫整理 runs first so the lists it reads are
        ' packed. Each row is written as its nonzero Jkg(nn, 1..100), then Jkg(nn, 0), then 0, and
        ' 读文件 takes the last nonzero value of a line as the 劫Y of every value before it.
        JJZS = 打劫压缩(劫X, 劫Y, 劫zs, Jkg)

        ' File number 1 is also used by 读文件 and 劫读下一个, so a save and a load cannot be open at the
        ' same time.
        FileOpen(1, F, OpenMode.Output)
        ' BH makes the header's first number negative when Is黑1 returns False, which is how 读文件
        ' recovers Atas.
        If Is黑1() Then '2015年10月
            Atas = True
            BH = 1
        Else
            Atas = False
            BH = -1
        End If
        Print(1, 起步P.X * BH & "," & 起步P.Y & "," & 结束P.X & "," & 结束P.Y & vbCrLf)


        ' Cells are written row by row (yy outer), each followed by " , ", so every line ends with
        ' an empty field that 读文件 reads separately.
        For yy = 1 To 19
            For xx = 1 To 19
                Print(1, " " & MeToDat单(Kgg(xx, yy), Atas) & " , ")
            Next
            Print(1, vbCrLf)
        Next

        For nn = 1 To JJZS

            For a = 1 To 100


                If Jkg(nn, a) <> 0 Then
                    Print(1, " " & MeToDat单(Jkg(nn, a), Atas) & " , ")
                End If
            Next
            Print(1, " " & MeToDat单(Jkg(nn, 0), Atas) & " , ")
            Print(1, "0" & vbCrLf)
        Next

        ' After the last group's closing 0, this 0 is the second zero in a row, which stops the
        ' reader; with no groups, its first 0 already stops it.
        Print(1, "0,0" & vbCrLf)

        FileClose(1)
    End Sub

    '读入一个不存在的文件的时候，不破坏老的数据。老的数据都是用0清空的，现在如何处理都是对的。
    Public Sub 读文件(F As String)

        Dim Jkg(100, 100) As Integer
        Dim xx As Integer
        Dim yy As Integer
        Dim hh As Integer
        Dim Atas As Boolean


        Dim Cx As Integer

        ' Returns before any field is changed when IsFileOk reports False.
        If YFile.FClass.IsFileOk(F) = False Then
            MsgBox("文件不存在，图读文件失败！")
            Exit Sub
        End If


        棋盘大小 = 19

        FileOpen(1, F, OpenMode.Input)
        Try
        Dim bb As Integer
        Input(1, bb)
        ' A negative first number means Atas False; its absolute value becomes 起步P.X.
        If bb < 0 Then
            Atas = False
            bb = bb * -1
        Else
            Atas = True
        End If

        起步P.X = bb
        Input(1, bb)
        起步P.Y = bb
        Input(1, bb)
        结束P.X = bb
        Input(1, bb)
        结束P.Y = bb
        Dim LSS As String
        LSS = ""
        For yy = 1 To 19
            For xx = 1 To 19
                Input(1, LSS)

                Kgg(xx, yy) = DatToMe单(CInt(Val(LSS)), Atas)

            Next
            ' Consumes the empty field left after each row's trailing " , ".
            Input(1, LSS)

        Next
        Dim GS As Integer
        Cx = 0
        Dim Js As Integer
        Js = 0
        ' The ko lists start empty, so no pair of the diagram held before survives the load.
        ReDim 劫X(200)
        ReDim 劫Y(200)

        Do While Not EOF(1)
            bb = 劫读下一个()
            If bb = -1 Then Exit Do

            ' Each nonzero value is appended to 劫X. A 0 closes a group: the value read just before
            ' it is taken back (Cx -= 1) and copied into 劫Y for every slot since the previous
            ' group (Js + 1 to Cx). Example: " 5 , 7 , 12 , 0" gives 劫X(1) = 5, 劫X(2) = 7 and
            ' 劫Y(1) = 劫Y(2) = 12, each after DatToMe单.
            If bb <> 0 Then

                Cx += 1  '有可能有空格
                劫X(Cx) = DatToMe单(bb, Atas)

            Else
                ' hh holds the previous value and starts at 0, so two zeros in a row, or a 0 as
                ' the first value, end the list.
                If hh = 0 Then Exit Do '连续的第二个0，退出
                Cx -= 1
                For GS = Js + 1 To Cx
                    劫Y(GS) = 劫X(Cx + 1)
                Next
                劫X(Cx + 1) = 0
                Js = Cx


            End If
            hh = bb
        Loop
        劫整理()

        Finally
            FileClose(1)
        End Try

    End Sub


    ''' <summary>
    ''' Returns the print size in grid cells: the inclusive span plus 0.2 on each axis, and when
    ''' 计算劫行数 reports ko rows, those rows plus another 0.3 on the height. Example: 起步P (1,1), 结束P
    ''' (19,19) and Jh = 2 give 19.2 by 21.5. It compresses the current lists without calling 劫整理
    ''' first.
    ''' </summary>
    Public Function Get打印格数含劫() As Yu.PSingLe
        Dim JJZS As Integer

        Dim Jkg(100, 100) As Integer
        Dim Jh As Integer

        JJZS = 打劫压缩(劫X, 劫Y, 劫zs, Jkg)

        Jh = 计算劫行数(Jkg, JJZS, 结束P.X - 起步P.X)
        If Jh = 0 Then
            Get打印格数含劫 = New Yu.PSingLe(CSng(结束P.X - 起步P.X + 1.2), CSng(结束P.Y - 起步P.Y + 1.2))
        Else
            Get打印格数含劫 = New Yu.PSingLe(CSng(结束P.X - 起步P.X + 1.2), CSng(结束P.Y - 起步P.Y + Jh + 1.5))

        End If
    End Function


    ''' <summary>
    ''' Skips empty fields and returns the next value from file 1 as an integer, or -1 once the end
    ''' of the file is reached.
    ''' </summary>
    Private Function 劫读下一个() As Integer
        Dim QJ As String
        QJ = ""
        Do While Not EOF(1)
            Input(1, QJ)
            If QJ <> "" Then Return CInt(Val(QJ))
        Loop
        Return -1
    End Function

End Class

End Namespace
