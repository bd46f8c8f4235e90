' Maps a pixel rectangle, with a title band of height 标题高 at its top, onto a grid of 宽格数 by 高格数
' cells. Cells are numbered from 1 across each row, then down. Points convert to and from cell
' numbers through a (column, row) pair. 初始化 must run first, because the size getters divide by the
' cell counts, which are zero until then.
Namespace Yu
Public Class 表格
    Public Top As Integer
    Public Left As Integer
    Public 标题高 As Integer
    Public 宽格数 As Integer
    Public 高格数 As Integer
    Public Width As Integer
    Public Height As Integer
    Public FirstGe As Integer
    Sub 初始化(T As Integer, L As Integer, W As Integer, H As Integer, Kzs As Integer, Gzs As Integer, BtG As Integer)
        Top = T
        Left = L
        Width = W
        Height = H
        高格数 = Gzs
        宽格数 = Kzs
        标题高 = BtG
    End Sub
    Function Get格高() As Integer


        ' CInt rounds: Height 230, 标题高 30 and 4 rows give 50.
        Return CInt((Height - 标题高) / 高格数)
    End Function
    Function Get格宽() As Integer
        Return CInt((Width) / 宽格数)
    End Function

    '返回格子中上左上角的点
    Function GetPoint(Ge As Integer) As Point
        Return 由GePTo像数P(单维格To双维格(Ge))
    End Function

    Function GetGe(P As Point) As Integer
        Return 双维格To单维格(由像数PToGeP(P))


    End Function

    Function 双维格To单维格(P As Point) As Integer  '把双维的格一化成单维的格
        ' With 宽格数 = 5, column 3 of row 2 is cell 8.
        Return (P.Y - 1) * 宽格数 + P.X
    End Function

    '把单维的格转化成双维的点的格
    Function 单维格To双维格(H As Integer) As Point
        Dim X, Y As Integer
        ' A remainder of 0 means the last column of the previous row: with 宽格数 = 5, cell 10
        ' becomes (5, 2).
        X = H Mod 宽格数
        Y = H \ 宽格数 + 1
        If X = 0 Then
            X = 宽格数
            Y = Y - 1
        End If
        Return New Point(X, Y)
    End Function

    '把Ge为基数的点转化成像数P的点
    Public Function 由GePTo像数P(P As Point) As Point '把Ge为基数的点转化成像数P的点
        Return New Point((P.X - 1) * Get格宽() + Left, Top + (P.Y - 1) * Get格高() + 标题高)
    End Function

    '把像数P为基数的点转化成Ge的点
    Public Function 由像数PToGeP(P As Point) As Point
        ' Integer division truncates toward zero, so a point up to one cell left of or above the
        ' grid would still give 1.
        Dim X As Integer = (P.X - Left) \ Get格宽() + 1
        Dim Y As Integer = (P.Y - Top - 标题高) \ Get格高() + 1

        ' Corrects that truncation: an offset of -10 with 50-pixel cells gives 0 instead of 1.
        If Y = 1 And (P.Y - Top - 标题高) < 0 Then
            Y = 0
        End If
        If X = 1 And (P.X - Left) < 0 Then
            X = 0
        End If
        Return New Point(X, Y)
    End Function

    '把像数P点转化成格
    Public Function 由像数PToGe(P As Point) As Integer '把像数P点转化成格
        Return 双维格To单维格(由像数PToGeP(P))
    End Function



End Class
End Namespace
