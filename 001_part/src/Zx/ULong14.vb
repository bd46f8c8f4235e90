' Packs fourteen small integers into one 64-bit value and unpacks them again. Each group of seven,
' from indices 1 to 7 and 8 to 14, is written as base-20 digits, so every value must lie in 0 to
' 19. The second group is then scaled by 1280000000, which is 20 to the 7th, and added to the
' first.
Namespace Zx
Public Class ULong14
    Public IntS As ULong
    Sub New()
        IntS = 0
    End Sub
    Sub New(A As ULong)
        IntS = A
    End Sub
    Sub New(xy19() As Integer)
        Dim X(7) As Integer
        Dim Y(7) As Integer
        Dim xSu As ULong = 压缩7To1(xy19(1), xy19(2), xy19(3), xy19(4), xy19(5), xy19(6), xy19(7))
        Dim ySu As ULong = 压缩7To1(xy19(8), xy19(9), xy19(10), xy19(11), xy19(12), xy19(13), xy19(14))
        IntS = Get压缩2(xSu, ySu, 1280000000)
    End Sub
    Sub 带回数组14(XY() As Integer)
        Dim xSu = 解压X(IntS, 1280000000)
        Dim ySu = 解压Y(IntS, 1280000000)
        Dim TX(7) As Integer
        Dim TY(7) As Integer
        解压1To7(TX, xSu)
        解压1To7(TY, ySu)

        For I As Integer = 1 To 7
            XY(I) = TX(I)
            XY(7 + I) = TY(I)
        Next
    End Sub
    Function GetLong() As Long
        Return UlongToLong(Me.IntS)
    End Function
    Private Function 压缩7To1(a1 As Integer, a2 As Integer, a3 As Integer, a4 As Integer, a5 As Integer, a6 As Integer, a7 As Integer) As Integer
        ' For a1 3, a2 5 and the rest 0 the result is 103, and 解压1To7 recovers 103 Mod 20 = 3 and
        ' 103 \ 20 = 5; the maximum, 1279999999, still fits an Integer.
        Return a1 + a2 * 20 + (a3 + a4 * 20) * 400 + (a5 + a6 * 20) * 160000 + (a7) * 64000000
    End Function
    Private Sub 解压1To7(Bd() As Integer, LsA As ULong)
        Bd(7) = LsA \ 64000000
        Dim r1 As Int64 = LsA Mod 64000000
        Dim L1 As Int64 = r1 \ 160000

        Bd(5) = L1 Mod 20
        Bd(6) = L1 \ 20
        Dim r3 As Integer = r1 Mod 160000
        Dim L3 As Integer = r3 \ 400
        Dim r4 As Integer = r3 Mod 400
        Bd(3) = L3 Mod 20
        Bd(4) = L3 \ 20
        Bd(1) = r4 Mod 20
        Bd(2) = r4 \ 20
    End Sub
    Function Get压缩2(A As ULong, B As ULong, M As ULong) As ULong
        Return A + B * M
    End Function
    Function 解压X(Su As ULong, M As ULong) As ULong
        Return Su Mod M
    End Function
    Function 解压Y(Su As ULong, M As ULong) As ULong
        Return Su \ M
    End Function

End Class
End Namespace
