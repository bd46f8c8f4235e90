' Keeps a filtered list of entry numbers over data copied from a 死活库. 初始化 copies each entry's 难度,
' 题型 and 提示 into 辅助 from index 1, then calls 重新生成 with all filters at 0 so every entry is listed.
' 重新生成 rebuilds 检索 for new filters and resets the cursor 指针 to 1. 进1 and 退1 move the cursor, and
' Get指针当前题 reads the entry number under it.
Namespace SH

Public Class 库检索
	Public 指针 As Integer
	''' <summary>
	''' Slots 1 to Z检索总数 hold entry numbers, which are indices into 辅助; slot 0 is unused.
	''' </summary>
	Private 检索(30000) As Integer
	Private 辅助(30000) As 死活辅助
	Public Z总数 As Integer
	Public Z检索总数 As Integer

	Public Sub New()
		Z总数 = 0
		Z检索总数 = 0
	End Sub
	Public Sub 初始化(ByVal K As 死活库)
		指针 = 1
		从死活库读入(K)
		重新生成(0, 0, 0)
	End Sub
	Private Sub 从死活库读入(ByVal K As 死活库)
		Dim i As Integer
		Z总数 = 0
		For i = 1 To K.Z总数
			Z总数 += 1
			辅助(Z总数).难度 = K.Get难度(i)
			辅助(Z总数).题型 = K.Get题型(i)
			辅助(Z总数).提示 = K.Get提示(i)
		Next i

	End Sub
	Public Function Is匹配(ByVal H As Integer, ByVal Nd1 As Integer, ByVal Tx1 As Integer, ByVal Ts1 As Integer) As Boolean
		Is匹配 = Is匹配(辅助(H).难度, 辅助(H).题型, 辅助(H).提示, Nd1, Tx1, Ts1)
	End Function
	Private Function Is匹配(ByVal Nd As Integer, ByVal Tx As Integer, ByVal Ts As Integer, ByVal Nd1 As Integer, ByVal Tx1 As Integer, ByVal Ts1 As Integer) As Boolean
		' A filter of zero or less matches anything, so (0, 3, 0) keeps only the entries whose 题型
		' is 3.
		If Nd1 > 0 And Nd1 <> Nd Then Return False
		If Tx1 > 0 And Tx1 <> Tx Then Return False
		If Ts1 > 0 And Ts1 <> Ts Then Return False
		Return True
	End Function
	Public Sub 重新生成(ByVal Nd1 As Integer, ByVal Tx1 As Integer, ByVal Ts1 As Integer)
		Dim i As Integer
		Z检索总数 = 0
		指针 = 1
		For i = 1 To Z总数
			If Is匹配(i, Nd1, Tx1, Ts1) Then
				Z检索总数 += 1
				检索(Z检索总数) = i
			End If
		Next
	End Sub
	Public Sub 进1()
		' The cursor stays between 1 and Z检索总数, and 重新生成 puts it back to 1.
		If 指针 < Z检索总数 Then 指针 += 1
	End Sub
	Public Sub 退1()
		If 指针 > 1 Then 指针 -= 1
	End Sub
	Public Function Get指针当前题() As Integer
		' When nothing matched, 指针 is 1 and Z检索总数 is 0, so 0 is returned instead of a stale slot.
		If 指针 > Z检索总数 Then Return 0
		Get指针当前题 = 检索(指针)
	End Function
	Public Function Get题号(ByVal H As Integer) As Integer
		' H is a position in the filtered list, while Get难度, Get题型 and Get提示 take an entry number
		' in 辅助.
		Get题号 = 检索(H)
	End Function
	Public Function Get难度(ByVal H As Integer) As Integer
		Get难度 = 辅助(H).难度
	End Function
	Public Function Get题型(ByVal H As Integer) As Integer
		Get题型 = 辅助(H).题型
	End Function
	Public Function Get提示(ByVal H As Integer) As Integer
		Get提示 = 辅助(H).提示
	End Function
End Class
End Namespace
