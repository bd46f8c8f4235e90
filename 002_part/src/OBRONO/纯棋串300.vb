' Defines a board point with neighbour and range helpers, plus a preallocated 301-slot point list.
' 棋盘GG walks neighbours through 四周 and filters them with IsOver.
Namespace OBRONO
Public Class P19
    Public X As Integer, Y As Integer
    Public Sub New()

    End Sub
    Public Sub New(ByVal xi As Integer, ByVal yi As Integer)
        X = xi
        Y = yi
    End Sub
    ''' <summary>
    ''' True when either axis falls outside 1..19.
    ''' </summary>
    Public Function IsOver() As Boolean
        If X > 19 Then Return True
        If X < 1 Then Return True
        If Y > 19 Then Return True
        If Y < 1 Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Compares coordinates rather than references, so a Nothing operand throws.
    ''' </summary>
    Public Shared Operator <>(ByVal left As P19, ByVal right As P19) As Boolean
        If left.X <> right.X Then Return True
        If left.Y <> right.Y Then Return True
        Return False
    End Operator
    Public Shared Operator =(ByVal left As P19, ByVal right As P19) As Boolean
        If left.X = right.X And left.Y = right.Y Then Return True
        Return False
    End Operator
    ''' <summary>
    ''' Modes 1 to 4 give X+1, X-1, Y+1 and Y-1. Any other mode returns (0,0), which IsOver reports
    ''' as off the board.
    ''' </summary>
    Public Function 四周(ByVal Mode As Integer) As P19
        Dim c As New P19
        Select Case Mode
            Case 1
                c.X = X + 1
                c.Y = Y
            Case 2
                c.X = X - 1
                c.Y = Y
            Case 3
                c.X = X
                c.Y = Y + 1
            Case 4
                c.X = X
                c.Y = Y - 1
        End Select
        Return c
    End Function
    ''' <summary>
    ''' Builds two characters whose codes are X and Y.
    ''' </summary>
    Public Function ToStr() As String
        Return Chr(X) & Chr(Y)
    End Function
End Class
''' <summary>
''' Fills slots 0..300 with fresh (0,0) points, and zs starts at 0.
''' </summary>
Public Class 纯棋串300
    Public P(300) As P19
    Public zs As Integer = 0
    Sub New()
        For i = 0 To 300
            p(i) = New P19(0, 0)
        Next
    End Sub
End Class
End Namespace
