Namespace Zx

Public Class Ulong棋子40
	Public IntS As ULong

	Sub New()
		IntS = 0
	End Sub
	Sub New(ByVal A As ULong)
		IntS = A
	End Sub

	Public Sub New(ByVal d() As Integer)
		Dim I As Integer
		For I = 1 To 40
			' Every value is checked before packing; one outside 0 to 2 hits Stop.
			If d(I) > 2 Or d(I) < 0 Then Stop
		Next I

		Dim K4(8) As Integer
		Dim K2(4) As ULong
		Dim LsB(2) As ULong

		压缩40To8(d, K4)
		压缩8To4(K4, K2)
		压缩4To2(K2, LsB)

		' Both halves are below 3^20, so the result is below 3^40 and fits in a ULong.
		IntS = Get压缩2(LsB(1), LsB(2), 3486784401) ' (3 ^ 20)

	End Sub
	Public Sub 带回棋子数组40(ByVal d() As Integer)
		Dim K4(8) As Integer
		Dim K2(4) As ULong
		Dim B(2) As ULong

		' Values 1 to 20 come from the low part (the Mod), and values 21 to 40 from the high part.
		B(1) = 解压X(IntS, 3486784401) ' (3 ^ 20)
		B(2) = 解压Y(IntS, 3486784401) ' (3 ^ 20)
		解压2To4(B, K2)

		解压4To8(K2, K4)

		解压8To40(K4, d)

	End Sub


	Private Sub 压缩4To2(ByVal d() As ULong, ByVal Bd() As ULong)
		Dim I As Integer
		For I = 1 To 2
			Bd(I) = Get压缩2(d((I - 1) * 2 + 1), d((I - 1) * 2 + 2), 59049) ' 以  59049  压缩。
		Next I
	End Sub
	Private Sub 压缩40To8(ByVal d() As Integer, ByVal Bd() As Integer)
		Dim I As Integer
		For I = 1 To 8
			Bd(I) = 压缩5To1(d((I - 1) * 5 + 1), d((I - 1) * 5 + 2), d((I - 1) * 5 + 3), d((I - 1) * 5 + 4), d((I - 1) * 5 + 5))
		Next I
	End Sub
	Private Sub 压缩8To4(ByVal d() As Integer, ByVal Bd() As ULong)
		Dim I As Integer
		For I = 1 To 4
			' 243 is 3^5, just above the largest five-value block, 242, so each pair can be split
			' apart again.
			Bd(I) = Get压缩2((d((I - 1) * 2 + 1)), (d((I - 1) * 2 + 2)), (243))
		Next I
	End Sub

	''' <summary>
	''' For example, (1,2,0,1,2) gives 1 + 6 + (0 + 3)×9 + 2×81 = 196.
	''' </summary>
	Private Function 压缩5To1(ByVal a1 As Integer, ByVal a2 As Integer, ByVal a3 As Integer, ByVal a4 As Integer, ByVal a5 As Integer) As Integer
		压缩5To1 = a1 + a2 * 3 + (a3 + a4 * 3) * 9 + a5 * 81
	End Function

	''' <summary>
	''' Tracing 196: 196\81 = 2 gives Bd(5). The remainder is 34. 34 Mod 9 = 7 splits into 1 and 2,
	''' and 34\9 = 3 splits into 0 and 1. That restores (1,2,0,1,2).
	''' </summary>
	Private Sub 解压1To5(ByVal Bd() As Integer, ByVal LsA As Integer)
		Bd(5) = (LsA) \ (81)
		Dim Ls1 As Integer
		Ls1 = LsA Mod 81
		Dim Ls2 As Integer = Ls1 Mod 9
		Bd(1) = Ls2 Mod 3
		Bd(2) = Ls2 \ 3
		Dim Ls3 As Integer = Ls1 \ 9
		Bd(3) = Ls3 Mod 3
		Bd(4) = Ls3 \ 3

	End Sub


	Private Sub 解压2To4(ByVal d() As ULong, ByVal Bd() As ULong)
		Dim I As Integer
		For I = 1 To 2
			Bd((I - 1) * 2 + 1) = 解压X(d(I), (59049)) ' 以  3^10
			Bd((I - 1) * 2 + 2) = 解压Y(d(I), (59049)) ' 以  3^10
		Next I
	End Sub
	Private Sub 解压4To8(ByVal d() As ULong, ByVal Bd() As Integer)
		Dim I As Integer
		For I = 1 To 4
			Bd((I - 1) * 2 + 1) = 解压X(d(I), (243))
			Bd((I - 1) * 2 + 2) = 解压Y(d(I), (243))
		Next I
	End Sub
	''' <summary>
	''' K is reused for each group; 解压1To5 overwrites all five of its slots every time.
	''' </summary>
	Private Sub 解压8To40(ByVal d() As Integer, ByVal Bd() As Integer)
		Dim I As Integer
		Dim K(5) As Integer
		For I = 1 To 8
			解压1To5(K, d(I))
			Dim K1 As Integer
			For K1 = 1 To 5
				Bd((I - 1) * 5 + K1) = K(K1)
			Next K1
		Next I


	End Sub
	''' <summary>
	''' 解压X and 解压Y with the same M recover A and B only when A is below M and B×M fits in a ULong.
	''' </summary>
	Public Function Get压缩2(ByVal A As ULong, ByVal B As ULong, ByVal M As ULong) As ULong
		Get压缩2 = A + B * M
	End Function

	Public Function 解压X(ByVal Su As ULong, ByVal M As ULong) As ULong
		解压X = Su Mod M
	End Function
	Public Function 解压Y(ByVal Su As ULong, ByVal M As ULong) As ULong
		解压Y = (Su \ M)
	End Function

End Class
End Namespace
