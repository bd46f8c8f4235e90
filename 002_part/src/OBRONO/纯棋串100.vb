' Ordered list of up to 100 board points in slots 1..Zs, with slot 0 unused. 返回减手数棋串 copies a
' prefix, and the operators compare two lists by length and then point by point.
Namespace OBRONO
Public Class 纯棋串100
    Public p(100) As P19
    Public Zs As Integer = 0
    Sub New()
        For I = 0 To 100
            p(I) = New P19(0, 0)
        Next
    End Sub
    ''' <summary>
    ''' Writes into the preallocated P19 at Zs+1.
    ''' </summary>
    Public Sub Up(xi As Integer, yi As Integer)
        Zs = Zs + 1
        p(Zs).X = xi
        p(Zs).Y = yi
    End Sub
    ''' <summary>
    ''' Returns a new list holding coordinate copies of the first z points, sharing no P19 objects
    ''' with the source.
    ''' </summary>
    Public Function 返回减手数棋串(ByVal z As Integer) As 纯棋串100
        Dim c As New 纯棋串100
        c.Zs = z
        For i = 1 To z
            c.p(i).X = p(i).X
            c.p(i).Y = p(i).Y
        Next
        Return c
    End Function
    Public Shared Operator <>(ByVal left As 纯棋串100, ByVal right As 纯棋串100) As Boolean
        If left.Zs <> right.Zs Then Return True
        For i = 1 To left.Zs
            If left.p(i) <> right.p(i) Then Return True
        Next
        Return False
    End Operator
    Public Shared Operator =(ByVal left As 纯棋串100, ByVal right As 纯棋串100) As Boolean
        If left.Zs <> right.Zs Then Return False
        For i = 1 To left.Zs
            If left.p(i) <> right.p(i) Then Return False
        Next
        Return True
    End Operator

End Class
End Namespace
