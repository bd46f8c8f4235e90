' Supplies Go-board geometry in two parts. A function writes the star-point coordinates for a
' board of a given size into arrays the caller passes in. A point class P classifies a point
' against the board size read from MyQj.棋盘Size and builds neighbouring, diagonal, jump,
' knight-move and symmetric points. Coordinates run from 1 to the board size. The offset helpers
' never clip their results, so IsOver is how a caller learns that a derived point left the board.
' Each helper returns a new P and leaves the original point unchanged.
Option Explicit On

Namespace OBRONO
Module 围棋公用

    Function 带回星位(ByVal XX() As Integer, ByVal YY() As Integer, ByVal Dx As Integer) As Integer

        Dim Zs As Integer
        Dim Zx As Integer
        ' Zs holds the centre line only for odd sizes, so Dx 9 gives 5; an even size leaves it 0,
        ' which suppresses every centre and side-midpoint entry below.
        If Dx Mod 2 = 1 Then
            Zs = Dx \ 2 + 1
        Else : Zs = 0
        End If

        Zx = 0
        ' Boards smaller than 9 can only get the centre point, so an even small board returns 0
        ' and writes nothing.
        If Dx < 9 Then
            If Zs > 0 Then
                Zx = Zx + 1
                XX(Zx) = Zs
                YY(Zx) = Zs
            End If
        ElseIf Dx < 11 Then
            ' Sizes 9 and 10 place corner points on the third line: Dx 9 gives (3,3), (3,7),
            ' (7,3), (7,7) plus the centre (5,5).
            Zx = Zx + 1
            XX(Zx) = 3
            YY(Zx) = 3
            Zx = Zx + 1
            XX(Zx) = 3
            YY(Zx) = Dx - 2
            Zx = Zx + 1
            XX(Zx) = Dx - 2
            YY(Zx) = 3
            Zx = Zx + 1
            XX(Zx) = Dx - 2
            YY(Zx) = Dx - 2
            If Zs > 0 Then
                Zx = Zx + 1
                XX(Zx) = Zs
                YY(Zx) = Zs
            End If
        ElseIf Dx < 15 Then
            ' Sizes 11 to 14 move the corner points to the fourth line: Dx 13 gives corners at 4
            ' and 10 plus the centre (7,7), five points in all.
            Zx = Zx + 1
            XX(Zx) = 4
            YY(Zx) = 4
            Zx = Zx + 1
            XX(Zx) = 4
            YY(Zx) = Dx - 3
            Zx = Zx + 1
            XX(Zx) = Dx - 3
            YY(Zx) = 4
            Zx = Zx + 1
            XX(Zx) = Dx - 3
            YY(Zx) = Dx - 3

            If Zs > 0 Then
                Zx = Zx + 1
                XX(Zx) = Zs
                YY(Zx) = Zs
            End If
        Else
            ' From size 15 up, odd sizes also get the four side midpoints, for at most nine
            ' entries.
            Zx = Zx + 1
            XX(Zx) = 4
            YY(Zx) = 4
            Zx = Zx + 1
            XX(Zx) = 4
            YY(Zx) = Dx - 3
            Zx = Zx + 1
            XX(Zx) = Dx - 3
            YY(Zx) = 4
            Zx = Zx + 1
            XX(Zx) = Dx - 3
            YY(Zx) = Dx - 3
            If Zs > 0 Then
                Zx = Zx + 1
                XX(Zx) = 4
                YY(Zx) = Zs
                Zx = Zx + 1
                XX(Zx) = Zs
                YY(Zx) = 4
                Zx = Zx + 1
                XX(Zx) = Dx - 3
                YY(Zx) = Zs
                Zx = Zx + 1
                XX(Zx) = Zs
                YY(Zx) = Dx - 3
                Zx = Zx + 1
                XX(Zx) = Zs
                YY(Zx) = Zs
            End If

        End If

        Return Zx
    End Function
End Module


''' <summary>
''' Board point with 1-based coordinates; the parameterless constructor leaves it at (0,0), which
''' IsOver reports as off the board.
''' </summary>
Public Class P
    Public X As Integer
    Public Y As Integer
    Sub New()
    End Sub
    Sub New(ByVal xi As Integer, ByVal yi As Integer)
        X = xi
        Y = yi
    End Sub
    ''' <summary>
    ''' True when the point lies on the first or last row or column.
    ''' </summary>
    Public Function Is边线() As Boolean
        If X = MyQj.棋盘Size Then Return True
        If X = 1 Then Return True
        If Y = MyQj.棋盘Size Then Return True
        If Y = 1 Then Return True
        Return False
    End Function
    ''' <summary>
    ''' True on the second line in from any edge, measured against the current board size.
    ''' </summary>
    Public Function Is2线() As Boolean
        If X = MyQj.棋盘Size - 1 Then Return True
        If X = 2 Then Return True
        If Y = MyQj.棋盘Size - 1 Then Return True
        If Y = 2 Then Return True
        Return False
    End Function
    ''' <summary>
    ''' True only for corners, where both coordinates lie on an edge.
    ''' </summary>
    Public Function Is一1() As Boolean
        If (X <> MyQj.棋盘Size) And (X <> 1) Then Return False
        If (Y <> MyQj.棋盘Size) And (Y <> 1) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Off the board when either coordinate falls outside 1 to the board size.
    ''' </summary>
    Public Function IsOver() As Boolean
        If X > MyQj.棋盘Size Then Return True
        If X < 1 Then Return True
        If Y > MyQj.棋盘Size Then Return True
        If Y < 1 Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Points compare by coordinates, not by reference; both operands must be non-Nothing because
    ''' their fields are read directly.
    ''' </summary>
    Public Shared Operator <>(ByVal left As P, ByVal right As P) As Boolean
        If left.X <> right.X Then Return True
        If left.Y <> right.Y Then Return True
        Return False
    End Operator
    Public Shared Operator =(ByVal left As P, ByVal right As P) As Boolean
        If left.X = right.X And left.Y = right.Y Then Return True
        Return False
    End Operator
    ''' <summary>
    ''' Modes 1 to 4 step one point right, left, up or down; any other mode returns (0,0), which
    ''' IsOver flags as off the board.
    ''' </summary>
    Public Function 四周(ByVal Mode As Integer) As P
        Dim p1 As New P
        Select Case Mode
            Case 1
                p1.X = X + 1
                p1.Y = Y
            Case 2
                p1.X = X - 1
                p1.Y = Y
            Case 3
                p1.X = X
                p1.Y = Y + 1
            Case 4
                p1.X = X
                p1.Y = Y - 1
        End Select
        Return p1
    End Function
    ''' <summary>
    ''' Modes 1 to 4 give the four diagonal neighbours, with the same (0,0) result for other modes.
    ''' </summary>
    Public Function 四尖(ByVal Mode As Integer) As P
        Dim p1 As New P
        Select Case Mode
            Case 1
                p1.X = X + 1
                p1.Y = Y + 1
            Case 2
                p1.X = X + 1
                p1.Y = Y - 1
            Case 3
                p1.X = X - 1
                p1.Y = Y + 1
            Case 4
                p1.X = X - 1
                p1.Y = Y - 1
        End Select
        Return p1
    End Function
    ''' <summary>
    ''' Steps two points along a line, leaving one point between the two.
    ''' </summary>
    Public Function 四跳(ByVal Mode As Integer) As P
        Dim p1 As New P
        Select Case Mode
            Case 1
                p1.X = X + 2
                p1.Y = Y
            Case 2
                p1.X = X - 2
                p1.Y = Y
            Case 3
                p1.X = X
                p1.Y = Y + 2
            Case 4
                p1.X = X
                p1.Y = Y - 2
        End Select
        Return p1
    End Function
    ''' <summary>
    ''' Steps three points along a line, leaving two points between.
    ''' </summary>
    Public Function 四跳二(ByVal Mode As Integer) As P
        Dim p1 As New P
        Select Case Mode
            Case 1
                p1.X = X + 3
                p1.Y = Y
            Case 2
                p1.X = X - 3
                p1.Y = Y
            Case 3
                p1.X = X
                p1.Y = Y + 3
            Case 4
                p1.X = X
                p1.Y = Y - 3
        End Select
        Return p1
    End Function
    ''' <summary>
    ''' Knight-move offsets: modes 1 to 4 shift X by 2 and Y by 1, and modes 5 to 8 shift Y by 2 and
    ''' X by 1.
    ''' </summary>
    Public Function 八飞(ByVal Mode As Integer) As P
        Dim p1 As New P
        Select Case Mode
            Case 1
                p1.X = X + 2
                p1.Y = Y + 1
            Case 2
                p1.X = X + 2
                p1.Y = Y - 1
            Case 3
                p1.X = X - 2
                p1.Y = Y + 1
            Case 4
                p1.X = X - 2
                p1.Y = Y - 1

            Case 5
                p1.X = X + 1
                p1.Y = Y + 2
            Case 6
                p1.X = X - 1
                p1.Y = Y + 2
            Case 7
                p1.X = X + 1
                p1.Y = Y - 2
            Case 8
                p1.X = X - 1
                p1.Y = Y - 2
        End Select
        Return p1
    End Function
    ''' <summary>
    ''' Maps the point through the eight symmetries of a square board, where B - v mirrors a
    ''' coordinate because B is size + 1. On size 19, (3,5) becomes (5,3) in mode 2, (15,3) in mode
    ''' 3, (15,17) in mode 5, (17,15) in mode 6 and (17,5) in mode 8. Mode 1 is the identity, modes
    ''' 2 and 5 reflect in the diagonals, modes 3 and 7 are quarter turns, modes 4 and 8 mirror one
    ''' axis, and mode 6 is a half turn.
    ''' </summary>
    Public Function 旋转镜像8个方位(ByVal Mode As Integer, ByVal QPSize As Integer) As P
        Dim p1 As New P
        Dim B As Integer
        B = QPSize + 1
        Select Case Mode
            Case 1
                p1.X = X
                p1.Y = Y
            Case 2
                p1.X = Y
                p1.Y = X
            Case 3
                p1.X = B - Y
                p1.Y = X
            Case 4
                p1.X = X
                p1.Y = B - Y
            Case 5
                p1.X = B - Y
                p1.Y = B - X
            Case 6
                p1.X = B - X
                p1.Y = B - Y
            Case 7
                p1.X = Y
                p1.Y = B - X
            Case 8
                p1.X = B - X
                p1.Y = Y
        End Select
        Return p1
    End Function
    ''' <summary>
    ''' Builds a two-character key whose character codes are X and Y, so equal points give equal
    ''' strings.
    ''' </summary>
    Public Function ToStr() As String
        ToStr = Chr(X) & Chr(Y)
    End Function
End Class

End Namespace
