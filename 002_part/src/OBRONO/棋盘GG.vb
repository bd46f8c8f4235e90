' Models a 19x19 board of 1 and -1 stones and answers move questions on it. is劫, is禁入点 and
' 返回下一子后的GG rely on is没气, which copies the board, optionally places a stone, and runs the flood
' fill in is死子. 返回提完死子 uses the same fill to clear a group that has no empty neighbour. is劫 and
' is禁入点 briefly write the tested stone into g and reset that cell to 0 before returning. 控件GG
' recodes a 棋盘GG as -99/-100.
Namespace OBRONO
Friend Class 控件GG
    Public g(19, 19) As Integer
    Sub New()
    End Sub
    Sub New(ByVal lsg(,) As Integer)
        For I = 1 To 19
            For j = 1 To 19
                g(I, j) = lsg(I, j)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Copies values unchanged and recodes only 1 and -1.
    ''' </summary>
    Sub New(InGG As 棋盘GG)
        For I = 1 To 19
            For j = 1 To 19
                g(I, j) = InGG.g(I, j)
                If InGG.g(I, j) = 1 Then g(I, j) = -99
                If InGG.g(I, j) = -1 Then g(I, j) = -100
            Next
        Next
    End Sub
End Class
Public Class 棋盘GG
    Public g(19, 19) As Integer
    Sub New()
    End Sub
    Sub New(ByVal lsg(,) As Integer)
        For I = 1 To 19
            For j = 1 To 19
                g(I, j) = lsg(I, j)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Returns the one stone captured by playing HB here when the move would have no liberties
    ''' without that capture; otherwise returns (0,0). Capturing two groups, or one group larger
    ''' than a single stone, also gives (0,0).
    ''' </summary>
    Public Function is劫(xi As Integer, yi As Integer, HB As Integer) As Point
        If is没气(xi, yi, HB) = 0 Then Return New Point(0, 0)
        ' The stone is placed so the neighbour checks see it, and every later exit resets this
        ' cell to 0, so the point must start empty.
        g(xi, yi) = HB
        Dim p As New P19(xi, yi)
        Dim CZS As Integer = 0
        Dim CP1 As New Point(0, 0)
        For i = 1 To 4
            Dim LSP As P19 = p.四周(i)
            If LSP.IsOver = False Then
                ' A result of 1 means a lone stone without liberties, more means a larger group.
                Dim 死子数 As Integer = is没气(LSP.X, LSP.Y)
                If g(LSP.X, LSP.Y) = HB * -1 And 死子数 > 0 Then
                    If CZS = 1 Or 死子数 > 1 Then
                        g(xi, yi) = 0
                        Return New Point(0, 0)
                    End If
                    CZS = 1
                    CP1 = New Point(LSP.X, LSP.Y)
                End If
            End If
        Next
        g(xi, yi) = 0
        If CZS = 1 Then
            Return CP1
        End If
        Return New Point(0, 0)
    End Function
    ''' <summary>
    ''' True when the placed stone has no liberties and captures nothing; a capture of any size
    ''' makes the point playable.
    ''' </summary>
    Public Function is禁入点(xi As Integer, yi As Integer, HB As Integer) As Boolean
        If is没气(xi, yi, HB) = 0 Then Return False
        g(xi, yi) = HB
        Dim p As New P19(xi, yi)
        For i = 1 To 4
            Dim LSP As P19 = p.四周(i)
            If LSP.IsOver = False Then
                If g(LSP.X, LSP.Y) = HB * -1 And is没气(LSP.X, LSP.Y) > 0 Then
                    g(xi, yi) = 0
                    Return False
                End If
            End If
        Next
        g(xi, yi) = 0
        Return True
    End Function
    ''' <summary>
    ''' Builds a new board with HB placed and each adjacent opposing group without liberties
    ''' removed. g is left unchanged, and the mover's own group is never removed.
    ''' </summary>
    Public Function 返回下一子后的GG(xi As Integer, yi As Integer, HB As Integer) As 棋盘GG
        Dim LSG(19, 19) As Integer
        For i = 1 To 19
            For j = 1 To 19
                lsg(i, j) = g(i, j)
            Next
        Next
        lsg(xi, yi) = HB
        Dim p As New P19(xi, yi)
        For i = 1 To 4
            Dim LSP As P19 = p.四周(i)
            If LSP.IsOver = False Then
                If g(LSP.X, LSP.Y) = HB * -1 Then
                    返回提完死子(lsg, LSP.X, LSP.Y)
                End If
            End If
        Next
        Return New 棋盘GG(lsg)

    End Function
    ''' <summary>
    ''' Breadth-first fill over the start colour, with SX/SY as the queue and SF marking queued
    ''' cells. Returns 0 as soon as a queued stone touches an empty on-board cell, and otherwise
    ''' returns zs+1, which is 1 for a lone stone. Off-board neighbours are skipped, so the edge
    ''' gives no liberty.
    ''' </summary>
    Private Function is死子(ByVal lsg(,) As Integer, xi As Integer, yi As Integer) As Integer
        Dim 子色 As Integer = lsg(xi, yi)
        Dim ZS As Integer
        Dim SX(300) As Integer, SY(300) As Integer
        Dim SF(19, 19) As Integer
        SX(0) = xi : SY(0) = yi
        zs = 0
        Dim i As Integer = 0
        Do
            For j = -1 To 1 Step 2
                Dim nx = SX(i) + j, ny = SY(i)
                If nx < 20 And nx > 0 Then
                    If lsg(nx, ny) = 0 Then Return 0
                    If lsg(nx, ny) = 子色 And SF(nx, ny) = 0 Then
                        zs = zs + 1 : SX(zs) = nx : SY(zs) = ny : SF(nx, ny) = 1
                    End If
                End If
            Next
            For j = -1 To 1 Step 2
                Dim nx = SX(i), ny = SY(i) + j
                If ny < 20 And ny > 0 Then
                    If lsg(nx, ny) = 0 Then Return 0
                    If lsg(nx, ny) = 子色 And SF(nx, ny) = 0 Then
                        zs = zs + 1 : SX(zs) = nx : SY(zs) = ny : SF(nx, ny) = 1
                    End If
                End If
            Next
            i = i + 1
        Loop While i <= zs
        Return zs + 1
    End Function
    ''' <summary>
    ''' Runs the same fill as is死子 and returns unchanged when it finds a liberty; otherwise it
    ''' zeroes every queued cell of lsg in place.
    ''' </summary>
    Private Sub 返回提完死子(ByRef lsg(,) As Integer, xi As Integer, yi As Integer)
        Dim 子色 As Integer = lsg(xi, yi)
        Dim ZS As Integer
        Dim SX(300) As Integer, SY(300) As Integer
        Dim SF(19, 19) As Integer
        SX(0) = xi : SY(0) = yi
        zs = 0
        Dim i As Integer = 0
        Do
            For j = -1 To 1 Step 2
                Dim nx = SX(i) + j, ny = SY(i)
                If nx < 20 And nx > 0 Then
                    If lsg(nx, ny) = 0 Then Return
                    If lsg(nx, ny) = 子色 And SF(nx, ny) = 0 Then
                        zs = zs + 1 : SX(zs) = nx : SY(zs) = ny : SF(nx, ny) = 1
                    End If
                End If
            Next
            For j = -1 To 1 Step 2
                Dim nx = SX(i), ny = SY(i) + j
                If ny < 20 And ny > 0 Then
                    If lsg(nx, ny) = 0 Then Return
                    If lsg(nx, ny) = 子色 And SF(nx, ny) = 0 Then
                        zs = zs + 1 : SX(zs) = nx : SY(zs) = ny : SF(nx, ny) = 1
                    End If
                End If
            Next
            i = i + 1
        Loop While i <= zs
        For i = 0 To zs
            lsg(SX(i), SY(i)) = 0
        Next
    End Sub
    Private Overloads Function is没气(xi As Integer, yi As Integer) As Integer
        Dim lsg(19, 19) As Integer
        For i = 1 To 19
            For j = 1 To 19
                lsg(i, j) = g(i, j)
            Next
        Next
        Return is死子(lsg, xi, yi)
    End Function
    ''' <summary>
    ''' Places HB on a copy before the check, so g is never touched.
    ''' </summary>
    Private Overloads Function is没气(xi As Integer, yi As Integer, HB As Integer) As Integer
        Dim lsg(19, 19) As Integer
        For i = 1 To 19
            For j = 1 To 19
                lsg(i, j) = g(i, j)
            Next
        Next
        lsg(xi, yi) = HB
        Return is死子(lsg, xi, yi)
    End Function
    Public Function 共有几颗子() As Integer
        Dim I As Integer, J As Integer, K As Integer
        For I = 1 To 19
            For J = 1 To 19
                If g(I, J) <> 0 Then K = K + 1
            Next J
        Next I
        Return K
    End Function
End Class
End Namespace
