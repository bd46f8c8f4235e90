Namespace Yu
''' <summary>
''' Values live at positions 1 to Zs; slot 0 is never used.
''' </summary>
Public Class Int集
    Dim Int() As Integer
    Public Zs As Integer = 0
    Sub New()
        ReDim Int(0 + 1)
        Zs = 0
    End Sub
    Sub 添加(ByVal S As Integer)
        Zs += 1
        ReDim Preserve Int(Zs + 1)
        Int(Zs) = S
    End Sub
    Public Sub PutH(ByVal H As Integer, ByVal S As Integer)
        Int(H) = S
    End Sub
    Function GetH(ByVal H As Integer) As Integer
        If H > Zs Then Return 0
        GetH = Int(H)
    End Function
    ''' <summary>
    ''' The 1-based position of the largest value; the first one wins a tie, and 0 means empty.
    ''' </summary>
    Function 查找最大() As Integer
        Dim H As Integer = 0
        For I As Integer = 1 To Zs
            If H = 0 OrElse Int(I) > Int(H) Then H = I
        Next
        Return H
    End Function
End Class
End Namespace
