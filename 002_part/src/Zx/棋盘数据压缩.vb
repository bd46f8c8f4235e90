' Shared helpers for the board packing. LongToUlong and UlongToLong let BD13 words travel as
' Longs. Integer versions of the combine and split steps are also here. Two functions map between
' a cell stored as 2 and a cell shown as -1.
Namespace Zx

Module 棋盘数据压缩
	''' <summary>
	''' Sign-magnitude, not a bit copy: -5 becomes 2^63 + 5, and UlongToLong turns that back into
	''' -5. Long.MinValue stands for 2^63 itself.
	''' </summary>
	Public Function LongToUlong(ByVal B As Long) As ULong
		Dim Lim As ULong = 9223372036854775808UL
		Dim A As ULong
		If B >= 0 Then
			A = B
			LongToUlong = A
		ElseIf B = Long.MinValue Then
			LongToUlong = Lim
		Else
			A = (B * -1) + Lim
			LongToUlong = A
		End If

	End Function
	''' <summary>
	''' Inverse of LongToUlong: values 0 to 2^63 - 1 pass through, and those above 2^63 become
	''' negative.
	''' </summary>
	Public Function UlongToLong(ByVal B As ULong) As Long
		Dim Lim As ULong = 9223372036854775808UL
		Dim A As Long
		If B < Lim Then
			A = B
			UlongToLong = A
		ElseIf B = Lim Then
			UlongToLong = Long.MinValue
		Else
			' Here B - Lim is at most 2^63 - 1, so its negation fits in a Long.
			A = (B - Lim) * -1
			UlongToLong = A
		End If
	End Function
	Public Function 解压X(ByVal Su As Integer, ByVal M As Integer) As Integer
		解压X = Su Mod M
	End Function
	Public Function 解压Y(ByVal Su As Integer, ByVal M As Integer) As Integer
		解压Y = (Su \ M)
	End Function

	''' <summary>
	''' Turns a stored 2 back into -1 and leaves other values unchanged; 状态1TO0状态2 is its inverse,
	''' the same mapping BD13 does inline.
	''' </summary>
	Public Function 状态2TO0状态1(ByVal A As Integer) As Integer
		If A = 2 Then
			状态2TO0状态1 = (-1)
		Else
			状态2TO0状态1 = A
		End If
	End Function
	Public Function 状态1TO0状态2(ByVal A As Integer) As Integer
		If A = -1 Then
			状态1TO0状态2 = 2
		Else
			状态1TO0状态2 = A
		End If
	End Function

	''' <summary>
	''' Integer counterpart of Ulong棋子40.Get压缩2; 解压X and 解压Y here split the result back when 0 ≤ A
	''' &lt; M.
	''' </summary>
	Public Function Get压缩2(ByVal A As Integer, ByVal B As Integer, ByVal M As Integer) As ULong
		Get压缩2 = A + B * M
	End Function

End Module
End Namespace
