' Holds one 19x19 diagram together with its ko list and a display rectangle, and converts it to
' and from a plain text file. Cells hold 0 for empty and -99 or -100 for the two stone kinds.
' Numbers below 1000, or between 1000 and 2000, are numbered stones whose parity and offset pick
' the kind. Values -53 to -60 are paired marks that swap by parity. 读文件 and 存盘 pass every value
' through DatToMe单 or MeToDat单, using the first-move flag carried by the sign of the header X, and
' both call 劫整理 so that 劫zs counts the compacted ko slots.
Imports 死活题打印.Yu

Namespace OBRONO
Public Class 一个参考图
    ''' <summary>
    ''' Cells are indexed 1..19 on both axes, and index 0 is never used by the methods here.
    ''' </summary>
    Public Kgg(19, 19) As Integer
    ''' <summary>
    ''' Parallel ko arrays use slots 1..200. 劫整理 keeps a slot only when both values are nonzero and
    ''' 劫X is positive, and 劫zs counts the kept slots.
    ''' </summary>
    Public 劫X(200) As Integer, 劫Y(200) As Integer, 劫zs As Integer
    ''' <summary>
    ''' These are the corners of the shown region, and Is界内 treats them as inclusive; 存盘 writes the
    ''' sign of the start X as the first-move flag.
    ''' </summary>
    Public 起步P As New System.Drawing.Point
    Public 结束P As New System.Drawing.Point
    Public 老文件名 As String
    ''' <summary>
    ''' The parameterless constructor leaves this at 0 until Init or 读文件 sets it to 19.
    ''' </summary>
    Public 棋盘大小 As Integer
    Public Sub Init()
        Dim I As Integer, J As Integer
        For I = 1 To 19
            For J = 1 To 19
                Kgg(I, J) = 0
            Next J
        Next I
        劫zs = 0
        棋盘大小 = 19
    End Sub
    ''' <summary>
    ''' Copies cells 1..19 and ko slots 1..Jzs, so Jx and Jy need at least Jzs+1 elements; 棋盘大小 is
    ''' not set here.
    ''' </summary>
    Sub New(ByVal Lsg(,) As Integer, ByVal Jx() As Integer, ByVal Jy() As Integer, ByVal Jzs As Integer, ByVal P1 As System.Drawing.Point, ByVal P2 As System.Drawing.Point)
        Dim I As Integer, J As Integer

        起步P = P1
        结束P = P2
        For I = 1 To 19
            For J = 1 To 19
                Kgg(I, J) = Lsg(I, J)
            Next J
        Next I
        For I = 1 To Jzs
            劫X(I) = Jx(I)
            劫Y(I) = Jy(I)
        Next
        劫zs = Jzs
    End Sub
    ''' <summary>
    ''' Shifts every cell one step toward lower first index. Column 1 is dropped and column 19
    ''' becomes empty because the scratch grid starts at zero. The ko arrays do not move.
    ''' </summary>
    Public Sub 左移()
        Dim I As Integer, J As Integer
        Dim Lsg(19, 19) As Integer
        For I = 2 To 19
            For J = 1 To 19
                Lsg(I - 1, J) = Kgg(I, J)
            Next J
        Next I
        For I = 1 To 19
            For J = 1 To 19
                Kgg(I, J) = Lsg(I, J)
            Next J
        Next I
    End Sub
    ''' <summary>
    ''' Mirror of 左移: column 19 is dropped and column 1 is cleared.
    ''' </summary>
    Public Sub 右移()
        Dim I As Integer, J As Integer
        Dim Lsg(19, 19) As Integer
        For I = 1 To 18
            For J = 1 To 19
                Lsg(I + 1, J) = Kgg(I, J)
            Next J
        Next I
        For I = 1 To 19
            For J = 1 To 19
                Kgg(I, J) = Lsg(I, J)
            Next J
        Next I
    End Sub
    ''' <summary>
    ''' Like 左移, but along the second index.
    ''' </summary>
    Public Sub 上移()
        Dim I As Integer, J As Integer
        Dim Lsg(19, 19) As Integer
        For I = 1 To 19
            For J = 2 To 19
                Lsg(I, J - 1) = Kgg(I, J)
            Next J
        Next I
        For I = 1 To 19
            For J = 1 To 19
                Kgg(I, J) = Lsg(I, J)
            Next J
        Next I
    End Sub
    ''' <summary>
    ''' Shifts along the second index toward higher values, so row 19 is lost and row 1 is cleared.
    ''' </summary>
    Public Sub 下移()
        Dim I As Integer, J As Integer
        Dim Lsg(19, 19) As Integer
        For I = 1 To 19
            For J = 1 To 18
                Lsg(I, J + 1) = Kgg(I, J)
            Next J
        Next I
        For I = 1 To 19
            For J = 1 To 19
                Kgg(I, J) = Lsg(I, J)
            Next J
        Next I
    End Sub
    ''' <summary>
    ''' Combines both swaps below: exchanges -99 and -100, moves numbers across the 1000 offset, and
    ''' swaps each -53..-60 mark with its partner (-54 becomes -53 and -53 becomes -54). The value
    ''' 1000 and all other values pass through unchanged.
    ''' </summary>
    Private Function 换黑白全部单个子(ByVal S As Integer) As Integer
        If S = -99 Then
            Return -100
        ElseIf S = -100 Then
            Return -99
        ElseIf S > 0 And S < 1000 Then
            Return S + 1000
        ElseIf S > 1000 And S < 2000 Then
            Return S - 1000
        ElseIf S < -52 And S > -61 Then
            ' VB Mod keeps the dividend's sign, so odd negatives give -1 and take the subtract
            ' branch.
            If S Mod 2 = 0 Then
                Return S + 1
            Else
                Return S - 1
            End If
        End If
        Return S
    End Function
    Private Function 换黑白子单个子(ByVal S As Integer) As Integer
        If S = -99 Then
            Return -100
        ElseIf S = -100 Then
            Return -99
        ElseIf S < -52 And S > -61 Then
            If S Mod 2 = 0 Then
                Return S + 1
            Else
                Return S - 1
            End If
        End If
        Return S
    End Function
    ''' <summary>
    ''' Toggles only the 1000 offset: 5 becomes 1005 and 1005 becomes 5, while 0, 1000 and negatives
    ''' stay as they are.
    ''' </summary>
    Private Function 换黑白数单个子(ByVal S As Integer) As Integer
        If S > 0 And S < 1000 Then
            Return S + 1000
        ElseIf S > 1000 And S < 2000 Then
            Return S - 1000
        End If
        Return S
    End Function
    ''' <summary>
    ''' Applies the offset toggle to every cell and to ko slots 1..100, skipping zero slots so that
    ''' empties stay empty.
    ''' </summary>
    Public Sub 换HB数()
        Dim I As Integer, J As Integer
        Dim Lsg(19, 19) As Integer
        For I = 1 To 19
            For J = 1 To 19
                Lsg(I, J) = 换黑白数单个子(Kgg(I, J))
            Next J
        Next I
        For I = 1 To 19
            For J = 1 To 19
                Kgg(I, J) = Lsg(I, J)
            Next J
        Next I
        For I = 1 To 100
            If 劫X(I) <> 0 Then
                劫X(I) = 换黑白数单个子(劫X(I))
            End If
            If 劫Y(I) <> 0 Then
                劫Y(I) = 换黑白数单个子(劫Y(I))
            End If
        Next I
    End Sub
    Public Sub 换HB子()
        Dim I As Integer, J As Integer
        Dim Lsg(19, 19) As Integer
        For I = 1 To 19
            For J = 1 To 19
                Lsg(I, J) = 换黑白子单个子(Kgg(I, J))
            Next J
        Next I
        For I = 1 To 19
            For J = 1 To 19
                Kgg(I, J) = Lsg(I, J)
            Next J
        Next I
        For I = 1 To 100
            If 劫X(I) <> 0 Then
                劫X(I) = 换黑白子单个子(劫X(I))
            End If
            If 劫Y(I) <> 0 Then
                劫Y(I) = 换黑白子单个子(劫Y(I))
            End If
        Next I
    End Sub
    ''' <summary>
    ''' Puts odd numbers below 1000 and even numbers above 1000 in J1, and the rest in J2. Returns
    ''' False only when both classes are present. Example: 1 and 1002 give True, and adding a 2
    ''' gives False.
    ''' </summary>
    Public Function Is黑白数OK() As Boolean
        Dim J1 As Integer, J2 As Integer
        For I = 1 To 19
            For J = 1 To 19
                If Kgg(I, J) > 0 And Kgg(I, J) < 1000 Then
                    If Kgg(I, J) Mod 2 = 1 Then
                        J1 = J1 + 1
                    Else
                        J2 = J2 + 1
                    End If
                End If
                If Kgg(I, J) > 1000 And Kgg(I, J) < 2000 Then
                    If Kgg(I, J) Mod 2 = 0 Then
                        J1 = J1 + 1
                    Else
                        J2 = J2 + 1
                    End If
                End If
            Next J
        Next I
        If J1 > 0 And J2 > 0 Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Inclusive rectangle test against 起步P and 结束P, with no check against the board limits.
    ''' </summary>
    Public Function Is界内(ByVal X As Integer, ByVal Y As Integer) As Boolean
        If X < 起步P.X Then Return False
        If X > 结束P.X Then Return False
        If Y < 起步P.Y Then Return False
        If Y > 结束P.Y Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Uses the same classification as Is黑白数OK and returns True when J1 is at least J2, which
    ''' includes a board with no numbers.
    ''' </summary>
    Public Function Is黑1() As Boolean
        Dim J1 As Integer, J2 As Integer
        For I = 1 To 19
            For J = 1 To 19
                If Kgg(I, J) > 0 And Kgg(I, J) < 1000 Then
                    If Kgg(I, J) Mod 2 = 1 Then
                        J1 = J1 + 1
                    Else
                        J2 = J2 + 1
                    End If
                End If
                If Kgg(I, J) > 1000 And Kgg(I, J) < 2000 Then
                    If Kgg(I, J) Mod 2 = 0 Then
                        J1 = J1 + 1
                    Else
                        J2 = J2 + 1
                    End If
                End If
            Next J
        Next I
        If J1 >= J2 Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Unlike 换HB数 and 换HB子, this also maps zero ko slots, which stay 0 anyway; slots above 100 are
    ''' untouched.
    ''' </summary>
    Public Sub 换HB全部()
        Dim I As Integer, J As Integer
        Dim Lsg(19, 19) As Integer
        For I = 1 To 19
            For J = 1 To 19
                Lsg(I, J) = 换黑白全部单个子(Kgg(I, J))
            Next J
        Next I
        For I = 1 To 19
            For J = 1 To 19
                Kgg(I, J) = Lsg(I, J)
            Next J
        Next I
        For I = 1 To 100
            劫X(I) = 换黑白全部单个子(劫X(I))
            劫Y(I) = 换黑白全部单个子(劫Y(I))
        Next I
    End Sub
    Public Function is空题() As Boolean
        For I = 1 To 19
            For J = 1 To 19
                If Kgg(I, J) <> 0 Then Return False
            Next J
        Next I
        Return True
    End Function
    ''' <summary>
    ''' Replaces each positive cell with a stone code chosen by parity, and Is黑1 is read once to
    ''' decide which parity becomes -99. Since 1000 is even, 1007 has the same parity as 7. Example:
    ''' with Is黑1 True, 7 becomes -99 and 8 becomes -100.
    ''' </summary>
    Public Sub 数成子()
        Dim HeiBai As Integer
        If Is黑1() Then
            HeiBai = 1
        Else
            HeiBai = -1
        End If
        For I = 1 To 19
            For J = 1 To 19
                If Kgg(I, J) > 0 Then
                    If HeiBai = 1 Then
                        If Kgg(I, J) Mod 2 = 1 Then
                            Kgg(I, J) = -99
                        Else
                            Kgg(I, J) = -100
                        End If
                    Else
                        If Kgg(I, J) Mod 2 = 1 Then
                            Kgg(I, J) = -100
                        Else
                            Kgg(I, J) = -99
                        End If
                    End If
                End If
            Next J
        Next I
    End Sub
    ''' <summary>
    ''' Counts every nonzero cell, so marks and numbers are counted as well as stones.
    ''' </summary>
    Public Function 返回棋子数() As Integer
        Dim I As Integer, J As Integer, K As Integer
        For I = 1 To 19
            For J = 1 To 19
                If Kgg(I, J) <> 0 Then K = K + 1
            Next J
        Next I
        Return K
    End Function
    Public Function Is有子(ByVal X As Integer, ByVal Y As Integer) As Boolean
        If Kgg(X, Y) <> 0 Then Return True
        Return False
    End Function
    ''' <summary>
    ''' A slot is valid only when both values are nonzero and the first is positive.
    ''' </summary>
    Private Function Is劫OK(ByVal J1 As Integer, ByVal J2 As Integer) As Boolean
        If J1 = 0 Or J2 = 0 Then Return False
        If J1 < 0 Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Moves valid pairs to slots 1..劫zs in their original order, drops invalid ones, and zeroes
    ''' the slots after them.
    ''' </summary>
    Public Sub 劫整理()
        Dim J As Integer
        劫zs = 0
        Dim LJX(200) As Integer
        Dim LJY(200) As Integer
        For I = 1 To 200
            If Is劫OK(劫X(I), 劫Y(I)) Then
                劫zs = 劫zs + 1
                LJX(劫zs) = 劫X(I)
                LJY(劫zs) = 劫Y(I)
            End If
        Next
        For I = 1 To 200
            If I <= 劫zs Then
                劫X(I) = LJX(I)
                劫Y(I) = LJY(I)
            Else
                劫X(I) = 0
                劫Y(I) = 0
            End If
        Next I
    End Sub
    ''' <summary>
    ''' Returns the first slot whose 劫X is set while 劫Y is still 0, or 0 when there is none.
    ''' </summary>
    Public Function 劫空位() As Integer
        For I = 1 To 200

            If 劫X(I) <> 0 And 劫Y(I) = 0 Then
                Return I
            End If
        Next I
        Return 0
    End Function
    ''' <summary>
    ''' Converts file values to memory values. With Atas True, only even positives gain 1000. With
    ''' Atas False, odd positives gain 1000 and every value below -52, including -99 and -100, swaps
    ''' with its parity partner. Example with Atas False: 3 becomes 1003 and -99 becomes -100.
    ''' </summary>
    Private Function DatToMe单(ByVal S As Integer, ByVal Atas As Boolean) As Integer
        If Atas = True Then
            If S > 0 And S Mod 2 = 0 Then Return S + 1000
            Return S
        End If
        If (S > 0 And S Mod 2 = 1) Then Return S + 1000
        If S < -52 Then
            If S Mod 2 = 0 Then
                Return S + 1
            Else
                Return S - 1
            End If
        End If
        Return S
    End Function
    ''' <summary>
    ''' Inverse of DatToMe单. Example with Atas False: 1003 becomes 3 and -100 becomes -99.
    ''' </summary>
    Private Function MeToDat单(ByVal S As Integer, ByVal Atas As Boolean) As Integer
        If Atas = True Then
            If S > 1000 Then Return S - 1000
            Return S
        End If
        If S > -53 Then
            If S > 1000 Then Return S - 1000
            Return S
        End If
        If S < -52 Then
            If S Mod 2 = 0 Then
                Return S + 1
            Else
                Return S - 1
            End If
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Writes a header line, 19 board lines, one line per ko group from 打劫压缩, and a 0,0 terminator,
    ''' which is the layout 读文件 parses. The file number 1 is fixed.
    ''' </summary>
    Public Sub 存盘(ByVal F As String)
        劫整理()
        Dim BXX As Boolean '先走黑
        Dim LsJ(100, 100) As Integer
        Dim iJzs As Integer = 打劫压缩(劫X, 劫Y, 劫zs, LsJ)
        FileOpen(1, F, OpenMode.Output)
        Dim HB As Integer
        If Is黑1() = True Then
            BXX = True
            HB = 1
        Else
            BXX = False
            HB = -1
        End If

        ' Example: with Is黑1 True, 起步P=(3,1) and 结束P=(11,9) give 3,1,11,9; with Is黑1 False the
        ' line starts with -3.
        Print(1, CStr(起步P.X * HB) & "," & CStr(起步P.Y) & "," & CStr(结束P.X) & "," & CStr(结束P.Y) & vbCrLf)   'X为正数先走黑；负数，先走白

        For J = 1 To 19
            For I = 1 To 19
                Print(1, " " & CStr(MeToDat单(Kgg(I, J), BXX)) & " , ")
            Next I
            Print(1, vbCrLf)
        Next J
        ' A group line lists the nonzero LsJ(J,1..100) values, then LsJ(J,0), then 0. On reading,
        ' the value before the 0 becomes 劫Y for every earlier value on that line.
        For J = 1 To iJzs
            For I = 1 To 100
                If LsJ(J, I) <> 0 Then Print(1, " " & CStr(MeToDat单(LsJ(J, I), BXX)) & " , ")
            Next I
            Print(1, " " & CStr(MeToDat单(LsJ(J, 0), BXX)) & " , ")
            Print(1, "0" & vbCrLf)
        Next

        Print(1, "0,0" & vbCrLf)

        FileClose(1)
    End Sub
    ''' <summary>
    ''' Shows a message and returns if the file check fails. The Finally block closes file 1 even
    ''' when parsing throws.
    ''' </summary>
    Public Sub 读文件(ByVal F As String)
        Dim BXX As Boolean '先走黑
        Dim LsJ(100, 100) As Integer
        Dim J As Integer, JJ As Integer, X As Integer, Y As Integer
        If 佳弈作业打印.YFile.FClass.IsFileOk(F) = False Then
            MsgBox("文件不存在，图读文件失败！")
            Exit Sub
        End If
        棋盘大小 = 19
        FileOpen(1, F, OpenMode.Input)
        Try
        Input(1, X)
        ' A negative start X flips the first-move flag, and the sign is dropped before X is
        ' stored.
        If X < 0 Then
            BXX = False
            X = X * -1
        Else
            BXX = True
        End If

        起步P.X = X
        Input(1, X)
        起步P.Y = X
        Input(1, X)
        结束P.X = X
        Input(1, X)
        结束P.Y = X
        Dim Y1 As String = ""
        For J = 1 To 19
            For I = 1 To 19
                Input(1, Y1)
                Kgg(I, J) = DatToMe单(CInt(Val(Y1)), BXX)
            Next I
            ' Discards the empty field that follows each row's trailing comma as written by 存盘.
            Input(1, Y1)
        Next J
        J = 0
        JJ = 0
        ReDim 劫X(200), 劫Y(200)
        ' J is the last filled 劫X slot, JJ the last slot given a 劫Y, and Y the previous token.
        ' Example, tokens 5, 7, 9, 0: slots 1..3 get 5, 7 and 9. At the 0, J drops to 2, slots 1
        ' and 2 get 劫Y 9, slot 3 is cleared, and JJ becomes 2.
        Do Until EOF(1)
            X = 劫读下一个()
            If X = -1 Then
                Exit Do
            ElseIf X <> 0 Then
                J = J + 1
                劫X(J) = DatToMe单(X, BXX)
            Else
                ' A 0 that follows another 0, or that comes first (Y starts at 0), ends the list
                ' and matches the 0,0 terminator.
                If Y = 0 Then Exit Do
                J = J - 1
                For I = JJ + 1 To J
                    劫Y(I) = 劫X(J + 1)
                Next
                劫X(J + 1) = 0
                JJ = J
            End If
            Y = X
        Loop
        劫整理()
        Finally
            FileClose(1)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the printed size in cells: the region span plus 1.2 on each axis, and when ko lines
    ''' are needed, those lines plus 1.5 on the height. Example: 起步P=(1,1), 结束P=(9,9) and no ko
    ''' lines give (9.2, 9.2).
    ''' </summary>
    Public Overloads Function Get打印格数含劫() As 佳弈作业打印.Yu.PSingLe
        Dim LsJ(100, 100) As Integer
        Dim Jzs As Integer = 打劫压缩(劫X, 劫Y, 劫zs, LsJ)
        Dim 劫行数 As Integer = 计算劫行数(LsJ, Jzs, 结束P.X - 起步P.X)
        If 劫行数 = 0 Then
            Return New 佳弈作业打印.Yu.PSingLe(结束P.X - 起步P.X + 1.2, 结束P.Y - 起步P.Y + 1.2)
        Else
            Return New 佳弈作业打印.Yu.PSingLe(结束P.X - 起步P.X + 1.2, 结束P.Y - 起步P.Y + 劫行数 + 1.5)
        End If
    End Function
    ''' <summary>
    ''' Skips empty fields and returns -1 at end of file, which the caller treats as the end of the
    ''' list.
    ''' </summary>
    Private Function 劫读下一个() As Integer
        Dim S As String = "" '对于有的文件，可能有空行，在需要的时候过滤
        Do Until Eof(1)
            Input(1, S)
            If S <> "" Then
                Return Val(S)
            End If
        Loop
        Return -1
    End Function
    Sub New()
    End Sub
End Class

End Namespace
