Namespace Zx

''' <summary>
''' A 19×19 board packed into AA(1)..AA(9); the last point (19,19), cell 361, is kept in AA(0)
''' as its digit 0..2.
''' </summary>
Public Class BD19
	''' <summary>
	''' Indices 0..9 are all used. AA(1)..AA(9) each hold 40 cells packed by Ulong棋子40 in row-major
	''' order, with block n covering cells 40(n-1)+1 to 40n, and AA(0) holds cell 361 alone.
	''' </summary>
	Public AA(9) As ULong

	''' <summary>
	''' The loop skips AA(0), which is zero from array creation anyway, so a new board unpacks to
	''' all 0.
	''' </summary>
	Sub New()
		Dim I As Integer
		For I = 1 To 9
			AA(I) = 0
		Next I
	End Sub


	''' <summary>
	''' Expects the sign-magnitude values from 带回Long数组, so the two round-trip.
	''' </summary>
	Sub New(ByVal A1 As Long, ByVal A2 As Long, ByVal A3 As Long, ByVal A4 As Long, ByVal A5 As Long, ByVal A6 As Long, ByVal A7 As Long, ByVal A8 As Long, ByVal A9 As Long, Optional ByVal A0 As Long = 0)
		'由 64 位变 ulong
		AA(0) = LongToUlong(A0)
		' A1..A9 go to AA(1)..AA(9) in order, matching the order in which 带回Long数组 writes them.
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
	''' Unpacks each block into a 1-based 40-cell array, then 换算成双维数组 lays them out row by row into
	''' lsG, which must allow indices 1..19 in both dimensions; the caller sees the writes through
	''' the array reference.
	''' </summary>
	Public Sub 带回棋盘_19(ByVal lsG(,) As Integer)
		Dim Lsa(40) As Integer
		Dim Lsb(40) As Integer
		Dim Lsc(40) As Integer
		Dim Lsd(40) As Integer
		Dim Lse(40) As Integer
		Dim Lsf(40) As Integer
		Dim Lsg1(40) As Integer
		Dim Lsh(40) As Integer
		Dim Lsi(40) As Integer

		' One Ulong棋子40 is reused: setting IntS and then unpacking rewrites all 40 cells of the
		' target array each time.
		Dim A As New Ulong棋子40()
		A.IntS = AA(1)
		A.带回棋子数组40(Lsa)
		A.IntS = AA(2)
		A.带回棋子数组40(Lsb)
		A.IntS = AA(3)
		A.带回棋子数组40(Lsc)
		A.IntS = AA(4)
		A.带回棋子数组40(Lsd)
		A.IntS = AA(5)
		A.带回棋子数组40(Lse)
		A.IntS = AA(6)
		A.带回棋子数组40(Lsf)
		A.IntS = AA(7)
		A.带回棋子数组40(Lsg1)
		A.IntS = AA(8)
		A.带回棋子数组40(Lsh)
		A.IntS = AA(9)
		A.带回棋子数组40(Lsi)
		换算成双维数组(lsG, Lsa, Lsb, Lsc, Lsd, Lse, Lsf, Lsg1, Lsh, Lsi)
	End Sub


	''' <summary>
	''' lsG is 1-based to 19 in both dimensions, and each cell must be -1, 0, 1 or 2.
	''' </summary>
	Sub New(ByVal lsG(,) As Integer)
		Dim Lsa(40) As Integer
		Dim Lsb(40) As Integer
		Dim Lsc(40) As Integer
		Dim Lsd(40) As Integer
		Dim Lse(40) As Integer
		Dim Lsf(40) As Integer
		Dim Lsg1(40) As Integer
		Dim Lsh(40) As Integer
		Dim Lsi(40) As Integer
		换算成单维数组(lsG, Lsa, Lsb, Lsc, Lsd, Lse, Lsf, Lsg1, Lsh, Lsi)
		' The Ulong棋子40 array constructor halts on Stop if a cell is outside 0..2, so a value such
		' as 3 in lsG stops here.
		Dim A As New Ulong棋子40()
		A = New Ulong棋子40(Lsa)
		AA(1) = A.IntS

		A = New Ulong棋子40(Lsb)
		AA(2) = A.IntS

		A = New Ulong棋子40(Lsc)
		AA(3) = A.IntS

		A = New Ulong棋子40(Lsd)
		AA(4) = A.IntS
		A = New Ulong棋子40(Lse)
		AA(5) = A.IntS
		A = New Ulong棋子40(Lsf)
		AA(6) = A.IntS
		A = New Ulong棋子40(Lsg1)
		AA(7) = A.IntS
		A = New Ulong棋子40(Lsh)
		AA(8) = A.IntS
		A = New Ulong棋子40(Lsi)
		AA(9) = A.IntS

	End Sub

	''' <summary>
	''' BB needs indices 0..9.
	''' </summary>
	Public Sub 带回Long数组(ByVal BB() As Long)
		' Writes AA(0) too, so passing all ten values back to the Long constructor rebuilds the
		' same board.
		Dim I As Integer
		For I = 0 To 9
			BB(I) = UlongToLong(AA(I))
		Next I
	End Sub


	''' <summary>
	''' Cell (j,k) gets the number i2 = (j-1)×19 + k. For example, (3,2) is 40, the last slot of d1,
	''' and (3,3) is 41, so it lands in d2(1).
	''' </summary>
	Private Sub 换算成单维数组(ByVal lsg(,) As Integer, ByVal d1() As Integer, ByVal d2() As Integer, ByVal d3() As Integer, ByVal d4() As Integer, ByVal d5() As Integer, ByVal d6() As Integer, ByVal d7() As Integer, ByVal d8() As Integer, ByVal d9() As Integer)
		Dim i2 As Integer
		Dim i As Integer
		Dim j As Integer
		Dim k As Integer


		i2 = 0
		For j = 1 To 19
			For k = 1 To 19
				i2 += 1
				' -1 becomes 2 because a base-3 digit cannot be negative.
				If lsg(j, k) = -1 Then
					i = 2
				Else
					i = lsg(j, k)
				End If

				' Nine blocks of 40 hold 360 cells; i2 = 361, the cell (19,19), goes into AA(0).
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
						d5(i2 - 160) = i
					Case 201 To 240
						d6(i2 - 200) = i
					Case 241 To 280
						d7(i2 - 240) = i
					Case 281 To 320
						d8(i2 - 280) = i
					Case 321 To 360
						d9(i2 - 320) = i
					Case 361
						AA(0) = i
				End Select
			Next k
		Next j
	End Sub


	Private Sub 换算成双维数组(ByVal lsg(,) As Integer, ByVal d1() As Integer, ByVal d2() As Integer, ByVal d3() As Integer, ByVal d4() As Integer, ByVal d5() As Integer, ByVal d6() As Integer, ByVal d7() As Integer, ByVal d8() As Integer, ByVal d9() As Integer)

		Dim i2 As Integer
		Dim j As Integer
		Dim k As Integer


		i2 = 0
		For j = 1 To 19
			For k = 1 To 19
				i2 += 1
				' Cell (19,19) comes from AA(0).
				Select Case i2
					Case 1 To 40
						lsg(j, k) = d1(i2)
					Case 41 To 80
						lsg(j, k) = d2(i2 - 40)
					Case 81 To 120
						lsg(j, k) = d3(i2 - 80)
					Case 121 To 160
						lsg(j, k) = d4(i2 - 120)
					Case 161 To 200
						lsg(j, k) = d5(i2 - 160)
					Case 201 To 240
						lsg(j, k) = d6(i2 - 200)
					Case 241 To 280
						lsg(j, k) = d7(i2 - 240)
					Case 281 To 320
						lsg(j, k) = d8(i2 - 280)
					Case 321 To 360
						lsg(j, k) = d9(i2 - 320)
					Case 361
						lsg(j, k) = AA(0)
				End Select
				' Undoes the -1 to 2 mapping, so boards of -1, 0 and 1 round-trip, and an input
				' cell of 2 also comes back as -1.
				If lsg(j, k) = 2 Then lsg(j, k) = -1
			Next k
		Next j


	End Sub
End Class
End Namespace
