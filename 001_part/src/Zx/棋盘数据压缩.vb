' Packs square board grids of 9, 13 and 19 lines, whose cells hold 0, 1 or -1, into a few 64-bit
' numbers and unpacks them again. Each cell becomes a base-3 digit, with -1 written as 2. The grid
' is read row by row into 40-cell chunks. Ulong棋子40 turns each chunk into one ULong equal to Σ
' digit(k)·3^(k-1), which stays below 3^40 and so fits. BD9, BD13 and BD19 keep 2, 4 and 9 such
' values in AA(1..n) and rebuild a caller-supplied grid from them; LongToUlong and UlongToLong
' give each value a signed Long form.
Namespace Zx
''' <summary>
''' Holds one 40-cell chunk as a single ULong. Packing merges 40 digits into 8, then 4, then 2, then
''' 1; unpacking runs the same steps backwards with Mod and integer division.
''' </summary>
Public Class Ulong棋子40
    ''' <summary>
    ''' Equals Σ d(k)·3^(k-1) for k = 1..40. For example, d(1)=1, d(2)=2 and the rest 0 give 1 + 2·3
    ''' = 7. The largest value, 3^40 - 1 (about 1.22e19), is below the ULong maximum of about
    ''' 1.84e19.
    ''' </summary>
    Public IntS As ULong  '/////////////////////////数字压缩表达
    Public Sub New()
        IntS = 0
    End Sub
    Public Sub New(ByVal A As ULong)
        IntS = A
    End Sub

    ''' <summary>
    ''' d must have indices 1..40 with values 0..2. Any other value reaches the Stop statement,
    ''' which breaks into an attached debugger.
    ''' </summary>
    Public Sub New(ByVal d() As Integer)  '填入棋子数组
        Dim Int8() As Integer = New Integer(8) {}
        Dim intl1() As ULong = New ULong(4) {}
        Dim IntL2() As ULong = New ULong(2) {}
        Dim i As Integer
        For i = 1 To 40
            If d(i) > 2 Or d(i) < 0 Then Stop
        Next
        ' Each stage merges neighbours using the range of the previous stage as the radix. Five
        ' digits give 0..242; pairs with 243 = 3^5 give 0..59048; pairs with 59049 = 3^10 give
        ' values below 3^20; the last pair with 3486784401 = 3^20 gives the full value. So digit
        ' positions never overlap.
        Call 压缩40To8(d, Int8)
        Call 压缩8To4(Int8, intl1)
        Call 压缩4To2(intl1, IntL2)
        IntS = Get压缩2(IntL2(1), IntL2(2), 3486784401)
        IntS = IntS
    End Sub

    ''' <summary>
    ''' Inverse of the array constructor: splits IntS by 3^20, then 3^10, then 3^5, then into base-3
    ''' digits, and writes d(1..40). d needs at least 41 slots, and d(0) is left alone.
    ''' </summary>
    Public Sub 带回棋子数组40(ByVal d() As Integer)  '数组下标0抛开不用
        Dim Int8() As Integer = New Integer(8) {}
        Dim intl1() As ULong = New ULong(4) {}
        Dim IntL2() As ULong = New ULong(2) {}
        IntL2(1) = 解压X(IntS, 3486784401)
        IntL2(2) = 解压Y(IntS, 3486784401)
        Call 解压2To4(IntL2, intl1)
        Call 解压4To8(intl1, Int8)
        Call 解压8To40(Int8, d)
    End Sub

    Private Sub 压缩4To2(ByVal d() As ULong, ByVal Bd() As ULong)  '4个棋子字节压成2个
        Dim i As Integer
        For i = 1 To 2
            ' Element 2i-1 is the low part and element 2i the high part. 解压2To4 relies on this
            ' order, taking Mod for the odd index and \ for the even one.
            Bd(i) = Get压缩2(d((i - 1) * 2 + 1), d((i - 1) * 2 + 2), 59049)
        Next
    End Sub
    Private Sub 压缩40To8(ByVal d() As Integer, ByVal Bd() As Integer)  '40个棋子字节压成8个
        Dim i As Integer
        For i = 1 To 8
            Bd(i) = 压缩5To1(d((i - 1) * 5 + 1), d((i - 1) * 5 + 2), d((i - 1) * 5 + 3), d((i - 1) * 5 + 4), d((i - 1) * 5 + 5))
        Next
    End Sub
    Private Sub 压缩8To4(ByVal d() As Integer, ByVal Bd() As ULong)  '8个棋子字节压成4个
        Dim i As Integer
        For i = 1 To 4
            Bd(i) = Get压缩2(d((i - 1) * 2 + 1), d((i - 1) * 2 + 2), 243)
        Next
    End Sub
    Private Function 压缩5To1(ByVal a1 As Integer, ByVal a2 As Integer, ByVal a3 As Integer, ByVal a4 As Integer, ByVal a5 As Integer) As Integer  '5个棋子压缩为1个
        ' Base-3 digits with a1 lowest. For example, a1..a5 = 1,0,0,0,2 give 1 + 2·81 = 163. The
        ' result is below 243 whenever every input is 0..2.
        Return (a1 + a2 * 3 + (a3 + a4 * 3) * 3 * 3 + a5 * 3 * 3 * 3 * 3)
    End Function

    ''' <summary>
    ''' Splits LsA back into five digits. For 163, Bd(5) = 163 \ 81 = 2; the remainder 1 gives Bd(1)
    ''' = 1 and Bd(2..4) = 0. LsA is ByVal, so reducing it does not change the caller's value.
    ''' </summary>
    Private Sub 解压1To5(ByVal Bd() As Integer, ByVal LsA As Integer)  'Bd数组下标5即可表达5个棋子，下标0抛开不用
        Bd(5) = LsA \ (3 * 3 * 3 * 3)
        LsA = LsA Mod (3 * 3 * 3 * 3)
        Dim icz As Integer
        icz = LsA Mod (3 * 3)
        Bd(1) = icz Mod 3
        Bd(2) = icz \ 3
        icz = LsA \ (3 * 3)
        Bd(3) = icz Mod 3
        Bd(4) = icz \ 3
    End Sub
    Private Sub 解压2To4(ByVal d() As ULong, ByVal Bd() As ULong)  '2个字节解压成4个,数组下标0抛开不用 
        Dim i As Integer
        For i = 1 To 2
            Bd((i - 1) * 2 + 1) = 解压X(d(i), 59049)
            Bd((i - 1) * 2 + 2) = 解压Y(d(i), 59049)
        Next
    End Sub
    Private Sub 解压4To8(ByVal d() As ULong, ByVal Bd() As Integer)  '4个字节解压成8个,数组下标0抛开不用 
        Dim i As Integer
        For i = 1 To 4
            Bd((i - 1) * 2 + 1) = 解压X(d(i), 243)
            Bd((i - 1) * 2 + 2) = 解压Y(d(i), 243)
        Next
    End Sub
    Private Sub 解压8To40(ByVal d() As Integer, ByVal Bd() As Integer)  '8个字节解压成40个,两数组下标均从0开始
        Dim Lsa1() As Integer = New Integer(5) {}
        Dim i, j As Integer
        For i = 1 To 8
            解压1To5(Lsa1, d(i))
            For j = 1 To 5
                Bd((i - 1) * 5 + j) = Lsa1(j)
            Next
        Next
    End Sub
    ''' <summary>
    ''' A + B·M stays in ULong range when A, B &lt; M and M ≤ 3^20, because then the result is below
    ''' M² ≤ 3^40.
    ''' </summary>
    Public Function Get压缩2(ByVal A As ULong, ByVal B As ULong, ByVal M As ULong) As ULong  '压缩2个数，其中A, B 不得大于或等于M 
        Return (A + B * M)
    End Function
    ''' <summary>
    ''' 解压X and 解压Y undo Get压缩2: for Su = A + B·M with A &lt; M, Mod returns A and \ returns B.
    ''' </summary>
    Public Function 解压X(ByVal Su As ULong, ByVal M As ULong) As ULong
        Return (Su Mod M)
    End Function
    Public Function 解压Y(ByVal Su As ULong, ByVal M As ULong) As ULong
        Return (Su \ M)
    End Function
End Class

Module 棋盘数据压缩
    ''' <summary>
    ''' Maps a Long to a ULong. A non-negative value stays as it is, and a negative -n becomes 2^63
    ''' + n. Example: -5 gives 9223372036854775813. This is not the two's-complement bit pattern.
    ''' Long.MinValue, whose 2^63 + 2^63 lies past ULong, stands for 2^63 itself.
    ''' </summary>
    Public Function LongToUlong(ByVal B As Long) As ULong
        Dim C As ULong = 9223372036854775808UL
        If B >= 0 Then
            Return B
        ElseIf B = Long.MinValue Then
            Return C
        Else
            ' The sum is formed as a Decimal because 2^63 + n is beyond Long's range; it is then
            ' narrowed to ULong on return.
            Return Decimal.Add(B * -1, C)
        End If
    End Function

    ''' <summary>
    ''' Inverse of LongToUlong. Values below 2^63 pass through, 2^63 becomes Long.MinValue, and
    ''' larger values become negative; for example, 9223372036854775813 gives -5. Packed chunks can
    ''' reach about 1.22e19, so those above 2^63 come out negative.
    ''' </summary>
    Public Function UlongToLong(ByVal B As ULong) As Long
        Dim C As ULong = 9223372036854775808UL
        If B < C Then
            Return B
        ElseIf B = C Then
            Return Long.MinValue
        Else
            Return (B - C) * -1
        End If
    End Function

    ''' <summary>
    ''' Integer versions of the remainder/quotient split used to undo a pair packed as A + B·M.
    ''' </summary>
    Public Function 解压X(ByVal Su As Integer, ByVal M As Integer) As Integer
        Return (Su Mod M)
    End Function
    Public Function 解压Y(ByVal Su As Integer, ByVal M As Integer) As Integer
        Return (Su \ M)
    End Function
    ''' <summary>
    ''' Maps the packed digit 2 back to -1, the value the grids use for that cell state; 0 and 1
    ''' pass through unchanged. 状态1TO0状态2 below is its inverse.
    ''' </summary>
    Public Function 状态2TO0状态1(ByVal A As Integer) As Integer
        If A = 2 Then Return -1 Else Return A
    End Function
    Public Function 状态1TO0状态2(ByVal A As Integer) As Integer
        If A = -1 Then Return 2 Else Return A
    End Function
    ''' <summary>
    ''' Computed in Integer before widening to ULong, so A + B·M must fit in Integer. 243·242 + 242
    ''' fits; 59049·59048 does not.
    ''' </summary>
    Public Function Get压缩2(ByVal A As Integer, ByVal B As Integer, ByVal M As Integer) As ULong  '压缩2个数 
        Return A + B * M
    End Function

End Module
'//////////////////////////////////九路盘////////////////////////////////////
Public Class BD9
    ''' <summary>
    ''' AA(1) holds cells 1..40 and AA(2) cells 41..80, in row-major order. AA(0) is unused.
    ''' </summary>
    Public AA() As ULong
    Public Sub New()
        ReDim AA(2)
        Dim i As Integer
        For i = 1 To 2
            AA(i) = 0
        Next
    End Sub
    ''' <summary>
    ''' Takes the signed forms written by 带回Long数组 and restores the unsigned values through
    ''' LongToUlong.
    ''' </summary>
    Public Sub New(ByVal A1 As Long, ByVal A2 As Long)
        ReDim AA(2)
        AA(1) = LongToUlong(A1)
        AA(2) = LongToUlong(A2)
    End Sub
    '//////////////////////////带回数组///////////////////////////////////一维数组从下标1开始
    Public Sub 带回棋盘_9(ByVal lsG(,) As Integer)
        ' lsG must allow indices 1..9 in both dimensions. One Ulong棋子40 is shared, so IntS must be
        ' set before each 带回棋子数组40 call, which reads it.
        Dim lsA() As Integer = New Integer(40) {}
        Dim LsK() As Integer = New Integer(40) {}
        Dim Ls40 As New Ulong棋子40
        Ls40.IntS = AA(1)
        Ls40.带回棋子数组40(lsA)
        Ls40.IntS = AA(2)
        Ls40.带回棋子数组40(LsK)
        Call 换算成双维数组(lsG, lsA, LsK)
    End Sub
    ''' <summary>
    ''' Cells of lsG must be -1, 0 or 1. AA(n) receives chunk n, the same order in which 带回棋盘_9
    ''' reads the chunks back.
    ''' </summary>
    Public Sub New(ByVal lsG(,) As Integer)  '一维数组从下标1开始
        ReDim AA(2)
        Dim lsA() As Integer = New Integer(40) {}
        Dim LsK() As Integer = New Integer(40) {}
        Call 换算成单维数组(lsG, lsA, LsK)
        Dim Ls40 As New Ulong棋子40
        Ls40 = New Ulong棋子40(lsA)
        AA(1) = Ls40.IntS
        Ls40 = New Ulong棋子40(LsK)
        AA(2) = Ls40.IntS
    End Sub
    ''' <summary>
    ''' Fills BB(1..2) with the UlongToLong forms, leaving BB(0) untouched. The (Long, Long)
    ''' constructor reverses this conversion.
    ''' </summary>
    Public Sub 带回Long数组(ByVal BB() As Long)  '数组下标0抛开不用
        Dim i As Integer
        For i = 1 To 2
            BB(i) = UlongToLong(AA(i))
        Next
    End Sub
    Private Sub 换算成单维数组(ByVal lsg(,) As Integer, ByVal d1() As Integer, ByVal d2() As Integer)
        Dim LsShu, LsCount As Integer
        LsCount = 0
        Dim i, j As Integer
        For i = 1 To 9
            For j = 1 To 9
                ' Skipping (9,9) leaves exactly 80 cells, two full chunks. For example, (5,4) is
                ' cell 40, the last of d1, and (5,5) is cell 41, stored in d2(1).
                If i = 9 And j = 9 Then Continue For
                LsCount = LsCount + 1
                ' Every other value is copied unchanged, so anything outside -1..1 reaches the
                ' range check in Ulong棋子40.
                If lsg(i, j) = -1 Then LsShu = 2 Else LsShu = lsg(i, j)
                Select Case LsCount  '= 80最后一个棋位，未定义，为空棋盘
                    Case 1 To 40
                        d1(LsCount) = LsShu
                    Case 41 To 80
                        d2(LsCount - 40) = LsShu
                End Select
            Next
        Next
    End Sub
    Private Sub 换算成双维数组(ByVal lsg(,) As Integer, ByVal d1() As Integer, ByVal d2() As Integer)
        Dim fcol As Integer = 0
        Dim c As Integer
        Dim i, j As Integer
        For i = 1 To 9
            For j = 1 To 9
                ' (9,9) is skipped before the 2 → -1 step, so the caller's value there is kept
                ' unchanged.
                If i = 9 And j = 9 Then Continue For
                fcol = fcol + 1
                Select Case fcol
                    Case 1 To 40  '= 80最后一个棋位，未定义，为空棋盘
                        lsg(i, j) = d1(fcol)
                    Case 41 To 80
                        lsg(i, j) = d2(fcol - 40)
                End Select
                ' Turns the packed digit 2 back into -1, undoing the mapping in 换算成单维数组.
                If lsg(i, j) = 2 Then lsg(i, j) = -1
            Next
        Next
    End Sub
End Class
'//////////////////////////////////13路盘////////////////////////////////////
Public Class BD13
    ''' <summary>
    ''' AA(1..4) hold four 40-cell chunks; AA(0) is unused.
    ''' </summary>
    Public AA() As ULong
    Public Sub New()
        ReDim AA(4)
        Dim i As Integer
        For i = 1 To 4
            AA(i) = 0
        Next
    End Sub
    Public Sub New(ByVal A1 As Long, ByVal A2 As Long, ByVal A3 As Long, ByVal A4 As Long)
        ReDim AA(4)
        AA(1) = LongToUlong(A1)
        AA(2) = LongToUlong(A2)
        AA(3) = LongToUlong(A3)
        AA(4) = LongToUlong(A4)
    End Sub
    ''' <summary>
    ''' Rebuilds a 13×13 grid from AA. IntS of the shared Ulong棋子40 is reset before each unpack, and
    ''' chunk n fills cells 40(n-1)+1..40n.
    ''' </summary>
    Public Sub 带回棋盘_13(ByVal lsG(,) As Integer)
        Dim LsA1() As Integer = New Integer(40) {}
        Dim LsA2() As Integer = New Integer(40) {}
        Dim LsA3() As Integer = New Integer(40) {}
        Dim LsA4() As Integer = New Integer(40) {}
        Dim ls40 As New Ulong棋子40
        ls40.IntS = AA(1)
        ls40.带回棋子数组40(LsA1)
        ls40.IntS = AA(2)
        ls40.带回棋子数组40(LsA2)
        ls40.IntS = AA(3)
        ls40.带回棋子数组40(LsA3)
        ls40.IntS = AA(4)
        ls40.带回棋子数组40(LsA4)
        Call 换算成双维数组(lsG, LsA1, LsA2, LsA3, LsA4)
    End Sub
    ''' <summary>
    ''' Cells of lsG must be -1, 0 or 1. Each packed chunk goes to the AA slot with the same number.
    ''' </summary>
    Public Sub New(ByVal lsG(,) As Integer)  '一维数组从下标1开始
        ReDim AA(4)
        Dim lsA1() As Integer = New Integer(40) {}
        Dim lsA2() As Integer = New Integer(40) {}
        Dim lsA3() As Integer = New Integer(40) {}
        Dim lsA4() As Integer = New Integer(40) {}
        Call 换算成单维数组(lsG, lsA1, lsA2, lsA3, lsA4)
        Dim ls40 As New Ulong棋子40
        ls40 = New Ulong棋子40(lsA1)
        AA(1) = ls40.IntS
        ls40 = New Ulong棋子40(lsA2)
        AA(2) = ls40.IntS
        ls40 = New Ulong棋子40(lsA3)
        AA(3) = ls40.IntS
        ls40 = New Ulong棋子40(lsA4)
        AA(4) = ls40.IntS
    End Sub
    ''' <summary>
    ''' BB(1..4) receive the signed forms of AA(1..4); BB(0) is untouched.
    ''' </summary>
    Public Sub 带回Long数组(ByVal BB() As Long)  '数组下标0抛开不用
        Dim i As Integer
        For i = 1 To 4
            BB(i) = UlongToLong(AA(i))
        Next
    End Sub
    Private Sub 换算成单维数组(ByVal lsg(,) As Integer, ByVal d1() As Integer, ByVal d2() As Integer, ByVal d3() As Integer, ByVal d4() As Integer)
        Dim LsShu, LsCount As Integer
        LsCount = 0
        Dim i, j As Integer
        For i = 1 To 13
            For j = 1 To 13
                ' Leaves out the nine points whose row and column are both 11..13, so 169 - 9 =
                ' 160 cells fill four chunks exactly. Rows 1..10 end at cell 130, so (11,1) is
                ' cell 131, stored in d4(11).
                If i >= 11 And j >= 11 Then Continue For
                LsCount = LsCount + 1
                If lsg(i, j) = -1 Then LsShu = 2 Else LsShu = lsg(i, j)
                Select Case LsCount
                    Case 1 To 40
                        d1(LsCount) = LsShu
                    Case 41 To 80
                        d2(LsCount - 40) = LsShu
                    Case 81 To 120
                        d3(LsCount - 80) = LsShu
                    Case 121 To 160
                        d4(LsCount - 120) = LsShu
                    Case 161 To 200
                End Select
            Next
        Next
    End Sub
    Private Sub 换算成双维数组(ByVal lsg(,) As Integer, ByVal d1() As Integer, ByVal d2() As Integer, ByVal d3() As Integer, ByVal d4() As Integer)
        Dim fcol As Integer = 0
        Dim c As Integer
        Dim i, j As Integer
        For i = 1 To 13
            For j = 1 To 13
                ' The same nine corner points are skipped before the 2 → -1 step, so they keep the
                ' caller's values.
                If i >= 11 And j >= 11 Then Continue For
                fcol = fcol + 1
                Select Case fcol
                    Case 1 To 40
                        lsg(i, j) = d1(fcol)
                    Case 41 To 80
                        lsg(i, j) = d2(fcol - 40)
                    Case 81 To 120
                        lsg(i, j) = d3(fcol - 80)
                    Case 121 To 160
                        lsg(i, j) = d4(fcol - 120)
                    Case 161 To 200
                End Select
                If lsg(i, j) = 2 Then lsg(i, j) = -1
            Next
        Next
    End Sub
End Class

'//////////////////////////////////19路盘////////////////////////////////////

Public Class BD19
    ''' <summary>
    ''' AA(1..9) hold 9 × 40 = 360 cells of the 361-point grid; AA(0) is unused.
    ''' </summary>
    Public AA() As ULong
    Public Sub New()
        ReDim AA(9)
        Dim i As Integer
        For i = 1 To 9
            AA(i) = 0
        Next
    End Sub
    Public Sub New(ByVal A1 As Long, ByVal A2 As Long, ByVal A3 As Long, ByVal A4 As Long, ByVal A5 As Long, ByVal A6 As Long, ByVal A7 As Long, ByVal A8 As Long, ByVal A9 As Long)
        ReDim AA(9)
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
    ''' lsG must allow indices 1..19. Chunk n fills cells 40(n-1)+1..40n in row-major order.
    ''' </summary>
    Public Sub 带回棋盘_19(ByVal lsG(,) As Integer)
        Dim LsA1() As Integer = New Integer(40) {}
        Dim LsA2() As Integer = New Integer(40) {}
        Dim LsA3() As Integer = New Integer(40) {}
        Dim LsA4() As Integer = New Integer(40) {}
        Dim LsA5() As Integer = New Integer(40) {}
        Dim LsA6() As Integer = New Integer(40) {}
        Dim LsA7() As Integer = New Integer(40) {}
        Dim LsA8() As Integer = New Integer(40) {}
        Dim LsA9() As Integer = New Integer(40) {}
        Dim ls40 As New Ulong棋子40
        ls40.IntS = AA(1)
        ls40.带回棋子数组40(LsA1)
        ls40.IntS = AA(2)
        ls40.带回棋子数组40(LsA2)
        ls40.IntS = AA(3)
        ls40.带回棋子数组40(LsA3)
        ls40.IntS = AA(4)
        ls40.带回棋子数组40(LsA4)
        ls40.IntS = AA(5)
        ls40.带回棋子数组40(LsA5)
        ls40.IntS = AA(6)
        ls40.带回棋子数组40(LsA6)
        ls40.IntS = AA(7)
        ls40.带回棋子数组40(LsA7)
        ls40.IntS = AA(8)
        ls40.带回棋子数组40(LsA8)
        ls40.IntS = AA(9)
        ls40.带回棋子数组40(LsA9)
        Call 换算成双维数组(lsG, LsA1, LsA2, LsA3, LsA4, LsA5, LsA6, LsA7, LsA8, LsA9)
    End Sub
    ''' <summary>
    ''' For example, (3,2) is cell 2·19 + 2 = 40, the last of chunk 1, and (3,3) is cell 41, the
    ''' first of chunk 2.
    ''' </summary>
    Public Sub New(ByVal lsG(,) As Integer)  '一维数组从下标1开始
        ReDim AA(9)
        Dim lsA1() As Integer = New Integer(40) {}
        Dim lsA2() As Integer = New Integer(40) {}
        Dim lsA3() As Integer = New Integer(40) {}
        Dim lsA4() As Integer = New Integer(40) {}
        Dim lsA5() As Integer = New Integer(40) {}
        Dim lsA6() As Integer = New Integer(40) {}
        Dim lsA7() As Integer = New Integer(40) {}
        Dim lsA8() As Integer = New Integer(40) {}
        Dim lsA9() As Integer = New Integer(40) {}
        Call 换算成单维数组(lsG, lsA1, lsA2, lsA3, lsA4, lsA5, lsA6, lsA7, lsA8, lsA9)
        Dim ls40 As New Ulong棋子40
        ls40 = New Ulong棋子40(lsA1)
        AA(1) = ls40.IntS
        ls40 = New Ulong棋子40(lsA2)
        AA(2) = ls40.IntS
        ls40 = New Ulong棋子40(lsA3)
        AA(3) = ls40.IntS
        ls40 = New Ulong棋子40(lsA4)
        AA(4) = ls40.IntS
        ls40 = New Ulong棋子40(lsA5)
        AA(5) = ls40.IntS
        ls40 = New Ulong棋子40(lsA6)
        AA(6) = ls40.IntS
        ls40 = New Ulong棋子40(lsA7)
        AA(7) = ls40.IntS
        ls40 = New Ulong棋子40(lsA8)
        AA(8) = ls40.IntS
        ls40 = New Ulong棋子40(lsA9)
        AA(9) = ls40.IntS
    End Sub
    ''' <summary>
    ''' BB(1..9) receive the signed forms of AA(1..9); BB(0) is untouched.
    ''' </summary>
    Public Sub 带回Long数组(ByVal BB() As Long)  '数组下标0抛开不用
        Dim i As Integer
        For i = 1 To 9
            BB(i) = UlongToLong(AA(i))
        Next
    End Sub
    Private Sub 换算成单维数组(ByVal lsg(,) As Integer, ByVal d1() As Integer, ByVal d2() As Integer, ByVal d3() As Integer, ByVal d4() As Integer, ByVal d5() As Integer, ByVal d6() As Integer, ByVal d7() As Integer, ByVal d8() As Integer, ByVal d9() As Integer)
        Dim LsShu, LsCount As Integer
        LsCount = 0
        Dim i, j As Integer
        For i = 1 To 19
            For j = 1 To 19
                ' No point is skipped here, so the count runs to 361. The last point, (19,19),
                ' matches no Case and is not stored.
                LsCount = LsCount + 1
                If lsg(i, j) = -1 Then LsShu = 2 Else LsShu = lsg(i, j)
                Select Case LsCount
                    Case 1 To 40
                        d1(LsCount) = LsShu
                    Case 41 To 80
                        d2(LsCount - 40) = LsShu
                    Case 81 To 120
                        d3(LsCount - 80) = LsShu
                    Case 121 To 160
                        d4(LsCount - 120) = LsShu
                    Case 161 To 200
                        d5(LsCount - 160) = LsShu
                    Case 201 To 240
                        d6(LsCount - 200) = LsShu
                    Case 241 To 280
                        d7(LsCount - 240) = LsShu
                    Case 281 To 320
                        d8(LsCount - 280) = LsShu
                    Case 321 To 360
                        d9(LsCount - 320) = LsShu
                End Select
            Next
        Next
    End Sub
    Private Sub 换算成双维数组(ByVal lsg(,) As Integer, ByVal d1() As Integer, ByVal d2() As Integer, ByVal d3() As Integer, ByVal d4() As Integer, ByVal d5() As Integer, ByVal d6() As Integer, ByVal d7() As Integer, ByVal d8() As Integer, ByVal d9() As Integer)
        Dim fcol As Integer = 0
        Dim c As Integer
        Dim i, j As Integer
        For i = 1 To 19
            For j = 1 To 19
                ' At (19,19) fcol is 361 and no Case assigns a value, so only the 2 → -1 step
                ' runs, on the caller's existing value.
                fcol = fcol + 1
                Select Case fcol
                    Case 1 To 40
                        lsg(i, j) = d1(fcol)
                    Case 41 To 80
                        lsg(i, j) = d2(fcol - 40)
                    Case 81 To 120
                        lsg(i, j) = d3(fcol - 80)
                    Case 121 To 160
                        lsg(i, j) = d4(fcol - 120)
                    Case 161 To 200
                        lsg(i, j) = d5(fcol - 160)
                    Case 201 To 240
                        lsg(i, j) = d6(fcol - 200)
                    Case 241 To 280
                        lsg(i, j) = d7(fcol - 240)
                    Case 281 To 320
                        lsg(i, j) = d8(fcol - 280)
                    Case 321 To 360
                        lsg(i, j) = d9(fcol - 320)
                End Select
                If lsg(i, j) = 2 Then lsg(i, j) = -1
            Next
        Next
    End Sub
End Class
End Namespace
