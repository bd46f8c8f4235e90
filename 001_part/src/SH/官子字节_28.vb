' Holds one question record as fixed fields: two 64-bit board-state words, type, difficulty,
' answer, variant positions, a count, an ID and spare bytes. IsSame compares the board words and
' type, IsSame题面 only the board words.
Namespace SH
Public Structure 官子字节_28
    ' #1 主题图
    Public 棋盘状态1_40, 棋盘状态2_40 As Int64   '540题棋盘
    ' #2 4选一
    Public 题型 As Byte
    Public 难度 As Byte     ' 1,5
    Public 正解 As Byte        ' 1-4
    '#3变体3选1

    Public A位置, B位置, C位置 As Byte
    ' #4基本信息
    Public N目 As Byte        ' 1-60
    Public 目间隔方式 As Byte
    Public ID编号 As Short
    Public 备用1, 备用2 As Byte
    Function IsSame(ByVal J As 官子字节_28) As Boolean
        If J.棋盘状态1_40 <> 棋盘状态1_40 Then Return False
        If J.棋盘状态2_40 <> 棋盘状态2_40 Then Return False
        If J.题型 <> 题型 Then Return False
        Return True
    End Function
    Function IsSame题面(ByVal J As 官子字节_28) As Boolean
        If J.棋盘状态1_40 <> 棋盘状态1_40 Then Return False
        If J.棋盘状态2_40 <> 棋盘状态2_40 Then Return False
        Return True
    End Function

End Structure
End Namespace
