Namespace Yu
Module YuClass
    ''' <summary>
    ''' True when i is one of D(1) to D(Dzs).
    ''' </summary>
    Public Function 数组IsHave(D() As Integer, Dzs As Integer, i As Integer) As Boolean
        For K = 1 To Dzs
            If D(K) = i Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Fills D(1) to D(N) with the numbers 1 to N in a random order.
    ''' </summary>
    Public Sub 数字随机排序(N As Integer, D() As Integer)
        For K = 1 To N
            D(K) = K
        Next
        Randomize()
        For K = N To 2 Step -1
            Dim J As Integer = Int(Rnd() * K) + 1
            Dim T As Integer = D(K)
            D(K) = D(J)
            D(J) = T
        Next
    End Sub
End Module
End Namespace
