' Packs board positions into 64-bit words and back by treating small cell values as digits of a
' mixed-radix number. ULong14 holds fourteen base-20 digits. Ulong棋子40 holds forty base-3 digits,
' built in stages of 40 to 8 groups to 4 to 2 to 1, and unpacked in the reverse order. BD13 and
' BD19 scan a 2-D board row by row, turn cell value -1 into digit 2, cut the scan into 40-cell
' chunks and store one Ulong棋子40 word per chunk. The module's conversions map these unsigned words
' to and from Long, since a forty-digit word can exceed Long range.
Option Explicit On
Namespace Zx
''' <summary>
''' Fourteen values, each 0..19, stored as one number in which XY(k) has weight 20^(k-1), so the
''' largest word is 20^14 - 1, below 1.64e18.
''' </summary>
Public Class ULong14
    Public IntS As ULong
    Public Sub New()
        Me.IntS = 0
    End Sub

    Public Sub New(ByVal A As ULong)
        Me.IntS = A
    End Sub
    ''' <summary>
    ''' xy19 needs indices 1..14, and index 0 is ignored. Each seven-digit half is at most 20^7 - 1
    ''' = 1,279,999,999, which fits Integer, and 1280000000 is 20^7, so the two halves cannot
    ''' overlap.
    ''' </summary>
    Public Sub New(ByVal xy19() As Integer)
        Dim x(0 To 7) As Integer
        Dim y(0 To 7) As Integer
        Dim ax As ULong
        Dim ay As ULong
        ax = 压缩7To1(xy19(1), xy19(2), xy19(3), xy19(4), xy19(5), xy19(6), xy19(7))
        ay = 压缩7To1(xy19(8), xy19(9), xy19(10), xy19(11), xy19(12), xy19(13), xy19(14))
        Me.IntS = Get压缩2(ax, ay, 1280000000)
    End Sub
    ''' <summary>
    ''' Reverses the constructor: the part below 20^7 yields XY(1..7) and the part above yields
    ''' XY(8..14). They are written into the caller's array, which needs indices up to 14.
    ''' </summary>
    Public Sub 带回数组14(ByVal XY() As Integer)
        Dim ulsx, ulsy As ULong
        ulsx = 解压X(Me.IntS, 1280000000)
        ulsy = 解压Y(Me.IntS, 1280000000)
        Dim x(0 To 7) As Integer
        Dim y(0 To 7) As Integer
        解压1To7(x, ulsx)
        解压1To7(y, ulsy)
        For i As Integer = 1 To 7
            XY(i) = x(i)
            XY(7 + i) = y(i)
        Next
    End Sub
    Public Function GetLong() As Long
        Return UlongToLong(Me.IntS)
    End Function
    Private Function 压缩7To1(ByVal a1 As Integer, ByVal a2 As Integer, ByVal a3 As Integer, ByVal a4 As Integer, ByVal a5 As Integer, ByVal a6 As Integer, ByVal a7 As Integer) As Integer
        ' Base-20 digits with a1 lowest, so 3, 5, 0, 0, 0, 0, 1 gives 3 + 100 + 64000000 =
        ' 64000103.
        Return a1 + a2 * 20 + (a3 + a4 * 20) * 400 + (a5 + a6 * 20) * 160000 + a7 * 64000000

    End Function
    ''' <summary>
    ''' Peels digits from the top. From 64000103, Bd(7) = 1 with remainder 103, and 103 \ 160000 = 0
    ''' clears Bd(5) and Bd(6). Then 103 split by 400 gives 0 for Bd(3..4) and 103 = 3 + 5*20 for
    ''' Bd(1) and Bd(2). Bd needs indices 1..7.
    ''' </summary>
    Private Sub 解压1To7(ByVal Bd() As Integer, ByVal LsA As ULong)
        Dim Ls As Long

        Bd(7) = LsA \ 64000000
        Ls = LsA Mod 64000000

        Dim a As Long
        a = Ls \ 160000
        Bd(5) = a Mod 20
        Bd(6) = a \ 20
        a = Ls Mod 160000
        Dim x1 As Integer
        x1 = a \ 400
        Dim y2 As Integer
        y2 = a Mod 400

        Bd(3) = x1 Mod 20
        Bd(4) = x1 \ 20
        Bd(1) = y2 Mod 20
        Bd(2) = y2 \ 20
    End Sub
    ''' <summary>
    ''' Places B above A in radix M. A must be below M, or the two parts overlap and 解压X and 解压Y
    ''' cannot separate them.
    ''' </summary>
    Public Function Get压缩2(ByVal A As ULong, ByVal B As ULong, ByVal M As ULong) As ULong
        Return A + B * M
    End Function
    Public Function 解压X(ByVal Su As ULong, ByVal M As ULong) As ULong
        Return Su Mod M
    End Function
    Public Function 解压Y(ByVal Su As ULong, ByVal M As ULong) As ULong
        Return Su \ M
    End Function
End Class
''' <summary>
''' Forty values, each 0..2, stored as one base-3 number in which d(k) has weight 3^(k-1). The
''' largest word, 3^40 - 1 (about 1.2158e19), fits ULong but not Long.
''' </summary>
Public Class Ulong棋子40
    Public IntS As ULong
    Public Sub New()
        Me.IntS = 0
    End Sub

    Public Sub New(ByVal A As ULong)
        Me.IntS = A
    End Sub
    ''' <summary>
    ''' d needs indices 1..40, and a value outside 0..2 reaches the Stop statement. Each stage pairs
    ''' neighbours, so the overall weights stay in order: 5-digit groups (0..242), then pairs in
    ''' radix 3^5 = 243 (0..59048), then pairs in radix 59049 = 3^10, then the final pair in radix
    ''' 3486784401 = 3^20.
    ''' </summary>
    Public Sub New(ByVal d() As Integer)
        For i As Integer = 1 To 40
            If (d(i) > 2) Or (d(i) < 0) Then Stop
        Next
        Dim d1(0 To 8) As Integer
        Dim d2(0 To 4) As ULong '为了节约有4bit浪费，就是每个数据节约一个bit
        Dim d3(0 To 2) As ULong

        压缩40To8(d, d1)
        压缩8To4(d1, d2)
        压缩4To2(d2, d3)
        Me.IntS = Get压缩2(d3(1), d3(2), 3486784401)
        IntS = IntS
    End Sub
    ''' <summary>
    ''' Undoes the stages in reverse order: split by 3^20, then each half by 3^10, then each quarter
    ''' by 3^5, then each group into five digits, filling d(1..40) of the caller's array.
    ''' </summary>
    Public Sub 带回棋子数组40(ByVal d() As Integer)
        Dim d1(0 To 8) As Integer
        Dim d2(0 To 4) As ULong '为了节约有4bit浪费，就是每个数据节约一个bit
        Dim d3(0 To 2) As ULong
        d3(1) = 解压X(Me.IntS, 3486784401)
        d3(2) = 解压Y(Me.IntS, 3486784401)
        解压2To4(d3, d2)
        解压4To8(d2, d1)
        解压8To40(d1, d)
    End Sub
    Private Sub 压缩4To2(ByVal d() As ULong, ByVal Bd() As ULong)
        For i As Integer = 1 To 2
            Bd(i) = Get压缩2(d((i - 1) * 2 + 1), d((i - 1) * 2 + 2), 59049)
        Next

    End Sub

    Private Sub 压缩40To8(ByVal d() As Integer, ByVal Bd() As Integer)

        For i As Integer = 1 To 8
            Bd(i) = 压缩5To1(d((i - 1) * 5 + 1), d((i - 1) * 5 + 2), d((i - 1) * 5 + 3), d((i - 1) * 5 + 4), d((i - 1) * 5 + 5))
        Next

    End Sub
    Private Sub 压缩8To4(ByVal d() As Integer, ByVal Bd() As ULong)

        For i As Integer = 1 To 4
            ' 3 ^ 5 is a Double, converted to the ULong parameter as 243.
            Bd(i) = Get压缩2(d((i - 1) * 2 + 1), d((i - 1) * 2 + 2), 3 ^ 5)
        Next

    End Sub

    ''' <summary>
    ''' Digits 1, 2, 0, 0, 1 give 1 + 6 + 81 = 88.
    ''' </summary>
    Private Function 压缩5To1(ByVal a1 As Integer, ByVal a2 As Integer, ByVal a3 As Integer, ByVal a4 As Integer, ByVal a5 As Integer) As Integer
        Return a1 + a2 * 3 + (a3 + a4 * 3) * 9 + a5 * 81

    End Function

    ''' <summary>
    ''' From 88, Bd(5) = 1 with remainder 7. Then 7 Mod 9 = 7 gives Bd(1) = 1 and Bd(2) = 2, and 7 \
    ''' 9 = 0 clears Bd(3) and Bd(4).
    ''' </summary>
    Private Sub 解压1To5(ByVal Bd() As Integer, ByVal LsA As Integer)
        Dim Ls As Integer
        Bd(5) = LsA \ 81
        Ls = LsA Mod 81
        Dim b1 As Integer
        b1 = Ls Mod 9
        Bd(1) = b1 Mod 3
        Bd(2) = b1 \ 3
        b1 = Ls \ 9
        Bd(3) = b1 Mod 3
        Bd(4) = b1 \ 3
    End Sub
    Private Sub 解压2To4(ByVal d() As ULong, ByVal Bd() As ULong)
        For i As Integer = 1 To 2
            Bd((i - 1) * 2 + 1) = 解压X(d(i), 59049)
            Bd((i - 1) * 2 + 2) = 解压Y(d(i), 59049)
        Next

    End Sub

    Private Sub 解压4To8(ByVal d() As ULong, ByVal Bd() As Integer)
        For i As Integer = 1 To 4
            Bd((i - 1) * 2 + 1) = 解压X(d(i), 3 ^ 5)
            Bd((i - 1) * 2 + 2) = 解压Y(d(i), 3 ^ 5)
        Next

    End Sub

    ''' <summary>
    ''' x is scratch space reused for each group, and only x(1..5) are read.
    ''' </summary>
    Private Sub 解压8To40(ByVal d() As Integer, ByVal Bd() As Integer)
        Dim x(0 To 5) As Integer
        For i As Integer = 1 To 8
            解压1To5(x, d(i))
            For j As Integer = 1 To 5
                Bd((i - 1) * 5 + j) = x(j)
            Next
        Next
    End Sub
    Public Function Get压缩2(ByVal A As ULong, ByVal B As ULong, ByVal M As ULong) As ULong
        Return A + B * M
    End Function
    Public Function 解压X(ByVal Su As ULong, ByVal M As ULong) As ULong
        Return Su Mod M
    End Function
    Public Function 解压Y(ByVal Su As ULong, ByVal M As ULong) As ULong
        Return Su \ M
    End Function
End Class
Module 棋盘数据压缩

    ''' <summary>
    ''' Inverse of UlongToLong: a negative n maps to 2^63 + |n|, so -5 gives 2^63 + 5. Long plus
    ''' ULong is computed as Decimal, so the sum does not overflow before the conversion.
    ''' Long.MinValue gives 2^63 back.
    ''' </summary>
    Public Function LongToUlong(ByVal B As Long) As ULong
        Dim plusmax As ULong = 9223372036854775808UL
        If B = Long.MinValue Then Return plusmax
        If B < 0 Then
            Return B * -1 + plusmax
        Else
            Return CType(B, ULong)

        End If
    End Function
    ''' <summary>
    ''' Values up to 2^63 - 1 pass unchanged. Above 2^63, B becomes -(B - 2^63), so 2^63 + 5 gives
    ''' -5. This is not two's complement, so such a Long must be read back with LongToUlong, not a
    ''' bit cast. 2^63 itself gives Long.MinValue.
    ''' </summary>
    Public Function UlongToLong(ByVal B As ULong) As Long
        Dim PM2 As ULong = 9223372036854775808UL
        If B = PM2 Then Return Long.MinValue
        If B > PM2 Then
            Return CType(B - PM2, Decimal) * -1
        Else
            Return CType(B, Long)
        End If
    End Function


    Public Function 解压X(ByVal Su As Integer, ByVal M As Integer) As Integer
        Return Su Mod M
    End Function
    Public Function 解压Y(ByVal Su As Integer, ByVal M As Integer) As Integer
        Return Su \ M
    End Function
    ''' <summary>
    ''' Maps stored digit 2 back to -1, the inverse of 状态1TO0状态2. BD13 and BD19 do the same swap
    ''' inline when packing and unpacking.
    ''' </summary>
    Public Function 状态2TO0状态1(ByVal A As Integer) As Integer
        If A = 2 Then
            Return -1
        Else
            Return A
        End If
    End Function
    Public Function 状态1TO0状态2(ByVal A As Integer) As Integer
        If A = -1 Then
            Return 2
        Else
            Return A
        End If
    End Function
    ''' <summary>
    ''' A + B * M is computed in Integer before the conversion, so the result is limited to Integer
    ''' range, unlike the ULong versions inside the classes.
    ''' </summary>
    Public Function Get压缩2(ByVal A As Integer, ByVal B As Integer, ByVal M As Integer) As ULong
        Return CType(A + B * M, ULong)
    End Function
End Module
''' <summary>
''' A 13×13 board minus its 3×3 corner at rows and columns 11..13, which is 169 - 9 = 160 cells,
''' exactly four 40-cell words in AA(1..4). AA(0) is not used.
''' </summary>
Public Class BD13
    Public AA(0 To 4) As ULong
    Public Sub New()
        For i As Integer = 1 To 4
            AA(i) = 0
        Next
    End Sub
    ''' <summary>
    ''' Takes the Long form produced by 带回Long数组 and converts each value back to its unsigned word.
    ''' </summary>
    Public Sub New(ByVal A1 As Long, ByVal A2 As Long, ByVal A3 As Long, ByVal A4 As Long)
        AA(1) = LongToUlong(A1)
        AA(2) = LongToUlong(A2)
        AA(3) = LongToUlong(A3)
        AA(4) = LongToUlong(A4)
    End Sub
    ''' <summary>
    ''' Unpacks each word through one reused Ulong棋子40 and writes the cells into lsG, which needs
    ''' indices 1..13 in both dimensions. The nine corner cells are left as they were.
    ''' </summary>
    Public Sub 带回棋盘_13(ByVal lsG(,) As Integer)

        Dim P1(0 To 40) As Integer
        Dim p2(0 To 40) As Integer
        Dim P3(0 To 40) As Integer
        Dim p4(0 To 40) As Integer
        Dim d40 As New Ulong棋子40

        d40.IntS = AA(1)
        d40.带回棋子数组40(P1)
        d40.IntS = AA(2)
        d40.带回棋子数组40(p2)
        d40.IntS = AA(3)
        d40.带回棋子数组40(P3)
        d40.IntS = AA(4)
        d40.带回棋子数组40(p4)

        换算成双维数组(lsG, P1, p2, P3, p4)

    End Sub
    ''' <summary>
    ''' Each cell must be -1, 0, 1 or 2, since other values reach the Stop in Ulong棋子40. -1 is
    ''' stored as digit 2, so a cell holding 2 also comes back as -1.
    ''' </summary>
    Public Sub New(ByVal lsG(,) As Integer)

        Dim P1(0 To 40) As Integer
        Dim p2(0 To 40) As Integer
        Dim P3(0 To 40) As Integer
        Dim p4(0 To 40) As Integer
        换算成单维数组(lsG, P1, p2, P3, p4)
        Dim d40 As New Ulong棋子40
        d40 = New Ulong棋子40(P1)
        AA(1) = d40.IntS
        d40 = New Ulong棋子40(p2)
        AA(2) = d40.IntS
        d40 = New Ulong棋子40(P3)
        AA(3) = d40.IntS
        d40 = New Ulong棋子40(p4)
        AA(4) = d40.IntS
    End Sub
    ''' <summary>
    ''' BB needs indices 1..4, and each word goes through UlongToLong because it may exceed Long
    ''' range.
    ''' </summary>
    Public Sub 带回Long数组(ByVal BB() As Long)
        For i As Integer = 1 To 4
            BB(i) = UlongToLong(AA(i))
        Next

    End Sub

    ''' <summary>
    ''' Counts cells row by row in li, and the skipped corner shifts later rows. For example, (11,1)
    ''' follows the 130 cells of rows 1..10, so it is li 131 and lands in d4(11).
    ''' </summary>
    Private Sub 换算成单维数组(ByVal lsg(,) As Integer, ByVal d1() As Integer, ByVal d2() As Integer, ByVal d3() As Integer, ByVal d4() As Integer)
        Dim li As Integer = 0
        For i As Integer = 1 To 13
            For j As Integer = 1 To 13
                If (i < 11) Or (j < 11) Then
                    li += 1
                    Dim t As Integer
                    If lsg(i, j) = -1 Then
                        t = 2
                    Else
                        t = lsg(i, j)
                    End If
                    Select Case li
                        Case 1 To 40
                            d1(li) = t
                        Case 41 To 80
                            d2(li - 40) = t
                        Case 81 To 120
                            d3(li - 80) = t
                        Case 121 To 160
                            d4(li - 120) = t
                        Case 161 To 200
                    End Select
                End If
            Next
        Next
    End Sub
    Private Sub 换算成双维数组(ByVal lsg(,) As Integer, ByVal d1() As Integer, ByVal d2() As Integer, ByVal d3() As Integer, ByVal d4() As Integer)
        Dim li As Integer = 0
        For i As Integer = 1 To 13
            For j As Integer = 1 To 13
                If (i < 11) Or (j < 11) Then
                    li += 1
                    Select Case li
                        Case 1 To 40
                            lsg(i, j) = d1(li)
                        Case 41 To 80
                            lsg(i, j) = d2(li - 40)
                        Case 81 To 120
                            lsg(i, j) = d3(li - 80)
                        Case 121 To 160
                            lsg(i, j) = d4(li - 120)
                    End Select
                    If lsg(i, j) = 2 Then
                        lsg(i, j) = -1
                    End If
                End If
            Next
        Next
    End Sub

End Class


''' <summary>
''' A 19×19 board packed into nine 40-cell words AA(1..9); the last point (19,19), cell 361,
''' is kept in AA(0) as its digit 0..2.
''' </summary>
Public Class BD19
    Public AA(0 To 9) As ULong
    ''' <summary>
    ''' AA(0) is not cleared here, but it starts at 0 as a ULong array element.
    ''' </summary>
    Public Sub New()
        For i As Integer = 1 To 9
            AA(i) = 0
        Next
    End Sub
    ''' <summary>
    ''' A0 is optional and defaults to 0, the digit kept for point (19,19).
    ''' </summary>
    Public Sub New(ByVal A1 As Long, ByVal A2 As Long, ByVal A3 As Long, ByVal A4 As Long, ByVal A5 As Long, ByVal A6 As Long, ByVal A7 As Long, ByVal A8 As Long, ByVal A9 As Long, Optional ByVal A0 As Long = 0)
        AA(0) = LongToUlong(A0)
        AA(1) = LongToUlong(A1)
        AA(2) = LongToUlong(A2)
        AA(3) = LongToUlong(A3)
        AA(4) = LongToUlong(A4)
        AA(5) = LongToUlong(A5)
        AA(6) = LongToUlong(A6)
        AA(7) = LongToUlong(A7)
        AA(8) = LongToUlong(A8)
        AA(9) = LongToUlong(A9)
    End Sub
    ''' <summary>
    ''' lsG needs indices 1..19 in both dimensions, and every point is overwritten, including
    ''' (19,19) from AA(0).
    ''' </summary>
    Public Sub 带回棋盘_19(ByVal lsG(,) As Integer)

        Dim P1(0 To 40) As Integer
        Dim p2(0 To 40) As Integer
        Dim P3(0 To 40) As Integer
        Dim p4(0 To 40) As Integer
        Dim P5(0 To 40) As Integer
        Dim p6(0 To 40) As Integer
        Dim P7(0 To 40) As Integer
        Dim p8(0 To 40) As Integer
        Dim P9(0 To 40) As Integer

        Dim d40 As New Ulong棋子40

        d40.IntS = AA(1)
        d40.带回棋子数组40(P1)
        d40.IntS = AA(2)
        d40.带回棋子数组40(p2)
        d40.IntS = AA(3)
        d40.带回棋子数组40(P3)
        d40.IntS = AA(4)
        d40.带回棋子数组40(p4)
        d40.IntS = AA(5)
        d40.带回棋子数组40(P5)
        d40.IntS = AA(6)
        d40.带回棋子数组40(p6)
        d40.IntS = AA(7)
        d40.带回棋子数组40(P7)
        d40.IntS = AA(8)
        d40.带回棋子数组40(p8)
        d40.IntS = AA(9)
        d40.带回棋子数组40(P9)


        换算成双维数组(lsG, P1, p2, P3, p4, P5, p6, P7, p8, P9)


    End Sub
    ''' <summary>
    ''' The scan stores point (19,19) straight into AA(0) as a side effect, so that point needs no
    ''' slot in the nine words. As an example of the indexing, (3,5) is li = 2·19 + 5 = 43, the
    ''' third cell of p2.
    ''' </summary>
    Public Sub New(ByVal lsG(,) As Integer)

        Dim P1(0 To 40) As Integer
        Dim p2(0 To 40) As Integer
        Dim P3(0 To 40) As Integer
        Dim p4(0 To 40) As Integer
        Dim P5(0 To 40) As Integer
        Dim p6(0 To 40) As Integer
        Dim P7(0 To 40) As Integer
        Dim p8(0 To 40) As Integer
        Dim P9(0 To 40) As Integer
        换算成单维数组(lsG, P1, p2, P3, p4, P5, p6, P7, p8, P9)
        Dim d40 As New Ulong棋子40
        d40 = New Ulong棋子40(P1)
        AA(1) = d40.IntS
        d40 = New Ulong棋子40(p2)
        AA(2) = d40.IntS
        d40 = New Ulong棋子40(P3)
        AA(3) = d40.IntS
        d40 = New Ulong棋子40(p4)
        AA(4) = d40.IntS
        d40 = New Ulong棋子40(P5)
        AA(5) = d40.IntS
        d40 = New Ulong棋子40(p6)
        AA(6) = d40.IntS
        d40 = New Ulong棋子40(P7)
        AA(7) = d40.IntS
        d40 = New Ulong棋子40(p8)
        AA(8) = d40.IntS
        d40 = New Ulong棋子40(P9)
        AA(9) = d40.IntS
    End Sub
    ''' <summary>
    ''' BB needs indices 0..9. A word can exceed Long range, hence UlongToLong.
    ''' </summary>
    Public Sub 带回Long数组(ByVal BB() As Long)
        For i As Integer = 0 To 9
            BB(i) = UlongToLong(AA(i))
        Next
    End Sub

    Private Sub 换算成单维数组(ByVal lsg(,) As Integer, ByVal d1() As Integer, ByVal d2() As Integer, ByVal d3() As Integer, ByVal d4() As Integer, ByVal d5() As Integer, ByVal d6() As Integer, ByVal d7() As Integer, ByVal d8() As Integer, ByVal d9() As Integer)
        Dim li As Integer = 0
        For i As Integer = 1 To 19
            For j As Integer = 1 To 19
                li += 1
                Dim t As Integer
                If lsg(i, j) = -1 Then
                    t = 2
                Else
                    t = lsg(i, j)
                End If
                Select Case li
                    Case 1 To 40
                        d1(li) = t
                    Case 41 To 80
                        d2(li - 40) = t
                    Case 81 To 120
                        d3(li - 80) = t
                    Case 121 To 160
                        d4(li - 120) = t
                    Case 161 To 200
                        d5(li - 160) = t
                    Case 201 To 240
                        d6(li - 200) = t
                    Case 241 To 280
                        d7(li - 240) = t
                    Case 281 To 320
                        d8(li - 280) = t
                    Case 321 To 360
                        d9(li - 320) = t
                    Case 361
                        AA(0) = t
                End Select
            Next
        Next
    End Sub
    ''' <summary>
    ''' Uses the same li order as the packing scan, and digit 2 turns back into -1 after each
    ''' assignment, AA(0) included.
    ''' </summary>
    Private Sub 换算成双维数组(ByVal lsg(,) As Integer, ByVal d1() As Integer, ByVal d2() As Integer, ByVal d3() As Integer, ByVal d4() As Integer, ByVal d5() As Integer, ByVal d6() As Integer, ByVal d7() As Integer, ByVal d8() As Integer, ByVal d9() As Integer)
        Dim li As Integer = 0
        For i As Integer = 1 To 19
            For j As Integer = 1 To 19
                li += 1
                Select Case li
                    Case 1 To 40
                        lsg(i, j) = d1(li)
                    Case 41 To 80
                        lsg(i, j) = d2(li - 40)
                    Case 81 To 120
                        lsg(i, j) = d3(li - 80)
                    Case 121 To 160
                        lsg(i, j) = d4(li - 120)
                    Case 161 To 200
                        lsg(i, j) = d5(li - 160)
                    Case 201 To 240
                        lsg(i, j) = d6(li - 200)
                    Case 241 To 280
                        lsg(i, j) = d7(li - 240)
                    Case 281 To 320
                        lsg(i, j) = d8(li - 280)
                    Case 321 To 360
                        lsg(i, j) = d9(li - 320)
                    Case 361
                        lsg(i, j) = AA(0)
                End Select
                If lsg(i, j) = 2 Then
                    lsg(i, j) = -1
                End If
            Next
        Next
    End Sub


End Class
End Namespace
