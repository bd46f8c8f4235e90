' Keeps a growable 1-based list of integers in Int, with Zs as its count. Slot 0 is never used,
' and the array is resized to Zs + 1 after each add or removal. Most queries scan positions 1 to
' Zs in order; IsHave and Get排序_H return positions rather than values. The 添加_No重复 overloads and
' Getone随机 rely on IsHave to keep values distinct, and 初始化_Rand fills the list with distinct
' random values.
Namespace Yu
Public Class Int集

    Dim Int() As Integer
    ''' <summary>
    ''' Zs is public, so assigning it directly changes what every scan covers without resizing Int.
    ''' </summary>
    Public Zs As Integer = 0

    Public Function 计算某数个数(ByVal S As Integer)
        Dim I As Integer
        Dim n As Integer = 0
        For I = 1 To Zs
            If Int(I) = S Then n += 1
        Next
        Return n
    End Function
    Public Function 计算总额() As Integer
        Dim I As Integer
        Dim n As Integer = 0
        For I = 1 To Zs
            n += Int(I)
        Next
        Return n
    End Function
    Sub New()
        ReDim Preserve Int(0 + 1)
        Zs = 0
    End Sub
    ''' <summary>
    ''' Starts with Size entries that are all 0, not with an empty list.
    ''' </summary>
    Sub New(ByVal Size As Integer)
        ReDim Preserve Int(Size + 1)
        Zs = Size
    End Sub
    Sub 添加(ByVal S As Integer)
        Zs += 1
        ' Each add grows the array by one slot with a preserving copy.
        ReDim Preserve Int(Zs + 1)
        Int(Zs) = S
    End Sub
    Sub 添加_No重复(ByVal S As Integer)
        If IsHave(S) > 0 Then Exit Sub
        添加(S)
    End Sub
    Sub 添加_No重复(ByVal S As Int集)
        Dim I As Integer
        For I = 1 To S.Zs
            添加_No重复(S.GetH(I))
        Next
    End Sub
    ''' <summary>
    ''' Returns the first matching 1-based position, or 0 when the value is absent.
    ''' </summary>
    Function IsHave(ByVal S As Integer) As Integer
        Dim I As Integer
        For I = 1 To Zs
            If Int(I) = S Then Return I
        Next
        Return 0
    End Function
    Public Sub PutH(ByVal H As Integer, ByVal S As Integer)
        Int(H) = S
    End Sub
    Function GetH(ByVal H As Integer) As Integer
        ' A position past the end reads as 0, which looks the same as a stored 0.
        If H > Zs Then Return 0
        GetH = Int(H)
    End Function
    ''' <summary>
    ''' Rebuilds the list without position H through a temporary array; an H outside 1 to Zs leaves
    ''' every item in place.
    ''' </summary>
    Sub 删除(ByVal H As Integer)
        Dim Int1(Zs) As Integer
        Dim Z As Integer = 0
        Dim I As Integer
        For I = 1 To Zs
            If I <> H Then
                Z += 1
                Int1(Z) = Int(I)
            End If
        Next
        Zs = 0
        For I = 1 To Z
            Int(I) = Int1(I)
        Next
        Zs = Z
        ReDim Preserve Int(Zs + 1)
    End Sub
    ''' <summary>
    ''' Sets the size to Zs, then draws from Rand.返回一个随机数(Zs) until it gets a positive value not yet
    ''' in the list; the loop has no retry limit. Slots are zeroed first, so unfilled slots never
    ''' block a draw.
    ''' </summary>
    Public Sub 初始化_Rand(ByVal Zs As Integer)
        Dim I As Integer
        ReDim Int(Zs + 1)
        Me.Zs = Zs
        For I = 1 To Zs
            Int(I) = 0
        Next
        Dim Rand As New 围棋题目.Yu.随机数
        Dim J As Integer
        For I = 1 To Zs
            If Int(I) = 0 Then
                Do
                    J = Rand.返回一个随机数(Zs)
                    If IsHave(J) = 0 And J > 0 Then Exit Do
                Loop
                Int(I) = J
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns positions ordered from the largest value down by repeated selection. Ties keep the
    ''' earlier position first, because only a strictly larger value replaces the current pick:
    ''' values {5, 9, 5} give positions {2, 1, 3}.
    ''' </summary>
    Public Function Get排序_H() As Int集
        If Zs < 1 Then Return New Int集
        Dim J As Integer
        Dim Z As Integer
        Dim Sz As Integer
        Dim Have2(Zs) As Boolean
        Dim Int1 As New Int集
        Sz = -60000

        Do
            For J = 1 To Zs
                If Int(J) > Sz And Have2(J) = False Then
                    Sz = Int(J)
                    Z = J
                End If
            Next
            Int1.添加(Z)
            Have2(Z) = True
            Sz = -60000
            If Int1.Zs = Zs Then Return Int1
        Loop
    End Function
    Public Function Getone随机(ByVal Max As Integer) As Integer
        ' Static keeps one generator per instance across calls.
        Static Random As New 围棋题目.Yu.随机数
        Dim S As Integer
        Dim J As Integer = 0
        Do
            S = Random.返回一个随机数(Max)
            If IsHave(S) = 0 Then Return S
            J += 1
            ' Gives up after 10001 draws and returns 0.
            If J > 10000 Then Return 0
        Loop
    End Function
    ''' <summary>
    ''' Order matters, so {1,2} and {2,1} are not the same.
    ''' </summary>
    Public Function IsSame(ByVal S As Int集) As Boolean
        If Zs <> S.Zs Then Return False
        Dim I As Integer
        For I = 1 To Zs
            If Int(I) <> S.GetH(I) Then Return False
        Next
        Return True
    End Function
    Public Function Copy() As Int集
        ' The constructor sizes the new array, and the items are then copied in one by one.
        Dim B As New Int集(Zs)
        Dim I As Integer
        For I = 1 To Zs
            B.Int(I) = Int(I)
        Next
        B.Zs = Zs
        Return B
    End Function

End Class
End Namespace
