' Packs fourteen integers into one ULong as two groups of seven base-20 digits, and unpacks them
' into a 1-based array. The array constructor compresses elements 1..7 and 8..14 with 压缩7To1 and
' stores low + high × 1,280,000,000 (20^7). 带回数组14 reverses this with 解压X, 解压Y and 解压1To7. Every
' value must lie in 0..19, or it carries into its neighbour and does not come back unchanged.
Namespace Zx
Public Class ULong14
    Public IntS As ULong = 0
    Public Sub New()
        IntS = 0
    End Sub
    Public Sub New(A As ULong)
        IntS = A
    End Sub
    Public Sub New(xy19() As Integer) '从19路棋盘的指定位置里，提取14个棋子坐标
        Dim X(7), Y(7) As Integer
        Dim A1, A2 As ULong
        A1 = 压缩7To1(xy19(1), xy19(2), xy19(3), xy19(4), xy19(5), xy19(6), xy19(7))
        A2 = 压缩7To1(xy19(8), xy19(9), xy19(10), xy19(11), xy19(12), xy19(13), xy19(14))
        IntS = Get压缩2(A1, A2, 1280000000)
    End Sub

    Public Sub 带回数组14(XY() As Integer)
        '棋盘像素 0为边框符号（无棋子）
        Dim A1, A2 As ULong
        A1 = 解压X(IntS, 1280000000)
        A2 = 解压Y(IntS, 1280000000)
        Dim X(7), Y(7) As Integer
        解压1To7(X, A1)
        解压1To7(Y, A2)
        For i As Integer = 1 To 7
            XY(i) = X(i)
            XY(7 + i) = Y(i)
        Next
    End Sub
    Public Function GetLong() As Long
        Return UlongToLong(IntS)
    End Function

#Region "私有压缩"
    Private Function 压缩7To1(a1 As Integer, a2 As Integer, a3 As Integer, a4 As Integer, a5 As Integer, a6 As Integer, a7 As Integer) As Integer
        ' a1 is the least significant digit, so seven 19s give 20^7 - 1 = 1,279,999,999, still
        ' within Integer; a1 = 3, a2 = 5 and the rest 0 give 103.
        Return a1 + a2 * 20 + (a3 + a4 * 20) * 400 + (a5 + a6 * 20) * 160000 + a7 * 20 * 20 * 20 * 20 * 20 * 20
    End Function
    Private Sub 解压1To7(ByVal Bd() As Integer, ByVal LsA As ULong)
        '压缩的时候千万不要压缩边框线
        Const jh1 As Long = 20 * 20 * 20 * 20
        Const jh3 As Long = 20 * 20 * 20 * 20 * 20 * 20
        ' Digit 7 comes off first, digits 5 and 6 come from the quotient by 20^4, and digits 1 to
        ' 4 from the remainder; 103 decodes to Bd(1) = 3 and Bd(2) = 5. Bd is an array reference,
        ' so these writes reach the caller despite ByVal.
        Bd(7) = LsA \ jh3
        Dim yy As Long
        yy = System.Convert.ToInt64(LsA Mod jh3)
        Dim mm As Long
        mm = yy \ jh1
        Bd(5) = mm Mod 20
        Bd(6) = mm \ 20
        Dim y2 As Integer
        y2 = yy Mod jh1
        Dim jh4 As Integer = y2 \ 400
        Dim jh5 As Integer = y2 Mod 400
        Bd(3) = jh4 Mod 20
        Bd(4) = jh4 \ 20
        Bd(1) = jh5 Mod 20
        Bd(2) = jh5 \ 20
    End Sub
#End Region
    Public Function Get压缩2(A As ULong, B As ULong, M As ULong) As ULong
        ' With both halves below 20^7 the result stays under about 1.64 × 10^18, inside ULong.
        Return A + B * M
    End Function
    Public Function 解压X(ByVal Su As ULong, M As ULong) As ULong
        Return Su Mod M
    End Function
    Public Function 解压Y(ByVal Su As ULong, M As ULong) As ULong
        Return Su \ (M)
    End Function


End Class
End Namespace
