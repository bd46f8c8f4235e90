' Packs a 13×13 board into four ULong words and unpacks it again. Only cells whose row or column
' is below 11 are stored: 130 in rows 1 to 10 plus 30 in rows 11 to 13. The cells in the
' bottom-right 3×3 corner are skipped. The 160 cells are read row by row and split into four runs
' of 40, and Ulong棋子40 packs each run into one word. A cell value of -1 is stored as 2 and turned
' back into -1 on unpacking.
Namespace Zx

Public Class BD13
	''' <summary>
	''' Uses indices 1 to 4; index 0 is left at 0.
	''' </summary>
	Public AA(4) As ULong

	Sub New()
		Dim I As Integer
		For I = 1 To 4
			AA(I) = 0
		Next I
	End Sub


	''' <summary>
	''' Goes through LongToUlong, so 带回Long数组 returns the same four Longs.
	''' </summary>
	Sub New(ByVal A1 As Long, ByVal A2 As Long, ByVal A3 As Long, ByVal A4 As Long)
		'由 64 位变 ulong
		AA(1) = LongToUlong(A1)
		AA(2) = LongToUlong(A2)
		AA(3) = LongToUlong(A3)
		AA(4) = LongToUlong(A4)
	End Sub

	''' <summary>
	''' Cells with both row and column at 11 or more are not written, so they keep whatever lsG
	''' already held.
	''' </summary>
	Public Sub 带回棋盘_13(ByVal lsG(,) As Integer)
		Dim Lsa(40) As Integer
		Dim Lsb(40) As Integer
		Dim Lsc(40) As Integer
		Dim Lsd(40) As Integer


		Dim A As New Ulong棋子40()
		A.IntS = AA(1)
		A.带回棋子数组40(Lsa)
		A.IntS = AA(2)
		A.带回棋子数组40(Lsb)
		A.IntS = AA(3)
		A.带回棋子数组40(Lsc)
		A.IntS = AA(4)
		A.带回棋子数组40(Lsd)
		换算成双维数组(lsG, Lsa, Lsb, Lsc, Lsd)
	End Sub


	''' <summary>
	''' Cells should hold -1, 0 or 1; Ulong棋子40 stops on any stored value outside 0 to 2, and a 2
	''' would come back as -1.
	''' </summary>
	Sub New(ByVal lsG(,) As Integer)
		Dim Lsa(40) As Integer
		Dim Lsb(40) As Integer
		Dim Lsc(40) As Integer
		Dim Lsd(40) As Integer
		换算成单维数组(lsG, Lsa, Lsb, Lsc, Lsd)
		Dim A As New Ulong棋子40()
		A = New Ulong棋子40(Lsa)
		AA(1) = A.IntS

		A = New Ulong棋子40(Lsb)
		AA(2) = A.IntS

		A = New Ulong棋子40(Lsc)
		AA(3) = A.IntS

		A = New Ulong棋子40(Lsd)
		AA(4) = A.IntS

	End Sub

	Public Sub 带回Long数组(ByVal BB() As Long)
		Dim I As Integer
		For I = 1 To 4
			BB(I) = UlongToLong(AA(I))
		Next I
	End Sub


	Private Sub 换算成单维数组(ByVal lsg(,) As Integer, ByVal d1() As Integer, ByVal d2() As Integer, ByVal d3() As Integer, ByVal d4() As Integer)
		Dim i2 As Integer
		Dim i As Integer
		Dim j As Integer
		Dim k As Integer


		i2 = 0
		For j = 1 To 13
			For k = 1 To 13
				' Counting works like this: rows 1 to 3 give 39 cells, so (4,1) is cell 40, the
				' last of d1, and (4,2) is cell 41, the first of d2; (13,10) is cell 160.
				If j < 11 Or k < 11 Then
					i2 += 1
					If lsg(j, k) = -1 Then
						i = 2
					Else
						i = lsg(j, k)
					End If

					Select Case i2
						Case 1 To 40
							d1(i2) = i
						Case 41 To 80
							d2(i2 - 40) = i
						Case 81 To 120
							d3(i2 - 80) = i
						Case 121 To 160
							d4(i2 - 120) = i
						Case 161 To 200
					End Select
				End If
			Next k
		Next j


	End Sub


	Private Sub 换算成双维数组(ByVal lsg(,) As Integer, ByVal d1() As Integer, ByVal d2() As Integer, ByVal d3() As Integer, ByVal d4() As Integer)

		Dim i2 As Integer
		Dim j As Integer
		Dim k As Integer


		i2 = 0
		For j = 1 To 13
			For k = 1 To 13

				If j < 11 Or k < 11 Then
					i2 += 1
					Select Case i2
						Case 1 To 40
							lsg(j, k) = d1(i2)
						Case 41 To 80
							lsg(j, k) = d2(i2 - 40)
						Case 81 To 120
							lsg(j, k) = d3(i2 - 80)
						Case 121 To 160
							lsg(j, k) = d4(i2 - 120)
					End Select
					' This reverses the -1 to 2 mapping made in 换算成单维数组.
					If lsg(j, k) = 2 Then lsg(j, k) = -1
				End If
			Next k
		Next j

	End Sub


End Class
End Namespace
