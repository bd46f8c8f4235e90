' Draws Go stones, move numbers and marks onto a Graphics for a board strip 3.6 cells wide and
' 203.2 cells tall, and converts between 1-based board intersections and pixel positions. Each
' drawing routine first maps its board point through 棋盘PointTo像素Point to the top-left of a
' Ge-sized square centred on the intersection, then draws inside that square. init must run before
' any drawing, since it loads the bitmaps and builds 原图, the scaled background that H删子 copies
' back to erase a stone.
Option Strict Off
Imports 围棋题目.Tu.图片处理
Namespace OBRONO
Class F劫
    ''' <summary>
    ''' Pixel distance from the image's left edge to the first column of intersections, set to 0.8
    ''' Ge in init; Top is the same distance vertically.
    ''' </summary>
    Public Left% '左边背景宽度
    Public Top% '上面背景高度
    Public Ge! '单个格子大小
    Public Is数字加粗 As Boolean = False '是否数字加粗
    Private 原图 As Bitmap '放大5.7倍图 3.6
    Private 棋盘图 As Bitmap '57X57的图 1
    Private 黑子图 As Bitmap '57X57的图
    Private 白子图 As Bitmap '57X57的图
    ''' <summary>
    ''' Board row at which the cut image starts; at its initial value 1 the 切割/全 conversions add no
    ''' offset.
    ''' </summary>
    Private StartH% = 1 ''从第几行开始切割图片
    Sub New(MGe As Integer)
        Ge = MGe
        init()
    End Sub
    Sub New()
        ' Default cell size is the screen working-area width integer-divided by 35.
        Ge = My.Computer.Screen.WorkingArea.Width \ 35
        init()
    End Sub
    ''' <summary>
    ''' Loads the shared board and stone bitmaps and the bold-number default from AMain, then
    ''' stretches the board to 203.2 Ge high and 3.6 Ge wide as 原图, the same size HQPNew gives the
    ''' PictureBox so erased cells line up.
    ''' </summary>
    Private Sub init()
        Left = Ge * 0.8 '0.8
        Top = Ge * 0.8   '0.8
        棋盘图 = AMain.MyQjSz.棋盘
        黑子图 = AMain.MyQjSz.黑子
        白子图 = AMain.MyQjSz.白子
        Is数字加粗 = AMain.MyQjMr.默认Is粗字体
        '放大5.7倍图 3.6 '原棋盘57X57 203.2
        原图 = 放大方形体宽(放大方形体高(棋盘图, Ge * 203.2), Ge * 3.6)
    End Sub
    ''' <summary>
    ''' Draws the mode-4 double bar in black (HB -1) at column 2 of rows 1 to 200, then resizes the
    ''' box to match 原图; P.Image must already hold a bitmap.
    ''' </summary>
    Sub HQPNew(P As PictureBox)
        Dim g As Graphics = Graphics.FromImage(P.Image)
        Dim i% = 1
        '画辅助线
        For i = 1 To 200
            H记号(New Point(2, i), 4, -1, g)
        Next
        g.Dispose()
        P.Size = New Point(Ge * 3.6, Ge * 203.2)
    End Sub
    ''' <summary>
    ''' Rounds to the nearest intersection: with Ge 40 and Left 32, pixel X 100 gives a0 2.7 and a1
    ''' 2, and the 0.7 excess over 0.5 yields column 3, whose centre lies at 112.
    ''' </summary>
    Public Function 像素PointTo棋盘Point(Pp As Point) As Point
        Dim po As New Point(1, 1)
        Dim a0 As Single = (Pp.X - Left) / Ge + 1.0F
        Dim a1 As Single
        Dim b0 As Single = (Pp.Y - Top) / Ge + 1.0F
        Dim b1 As Single
        a1 = (Pp.X - Left) \ Ge + 1
        b1 = (Pp.Y - Top) \ Ge + 1

        po.X = a1
        If (a0 - a1) > 0.5 Then po.X += 1
        po.Y = b1
        If (b0 - b1) > 0.5 Then po.Y += 1
        Return po
    End Function
    Public Function 棋盘PointTo像素Point(p As Point) As Point
        ' Intersection centre minus half a cell: for column 1 with Ge 40 and Left 32 the square
        ' starts at 32 - 20 = 12.
        Return New Point(1, 1) With {.X = (p.X - 1) * Ge + Left - Ge / 2.0F, .Y = (p.Y - 1) * Ge + Top - Ge / 2.0F}
    End Function
    Public Function 切割棋盘Point全棋盘Point(p As Point) As Point
        Return New Point(p.X, p.Y + StartH - 1)
    End Function
    Public Function 切割像素PointTo全像素Point(p As Point) As Point
        Return New Point(1, 1) With {.X = p.X, .Y = p.Y + (StartH - 1) * Ge}
    End Function
    Public Function 全像素Point切割像素Point(p As Point) As Point
        Return New Point(1, 1) With {.X = p.X, .Y = p.Y - (StartH - 1) * Ge}
    End Function
    Public Sub H删子(p As Point, G As Graphics)
        Dim 临P As Point = 棋盘PointTo像素Point(p)
        ' Copies the same rectangle from the clean background, so 原图 and the target must share one
        ' coordinate space.
        G.DrawImage(原图, New Rectangle(临P.X, 临P.Y, Ge, Ge), New Rectangle(临P.X, 临P.Y, Ge, Ge), GraphicsUnit.Pixel)
    End Sub
    Public Sub H黑子(p As Point, G As Graphics)
        Dim 临P As Point = 棋盘PointTo像素Point(p)
        ' Scales the top-left 96×96 pixels of the stone bitmap into a square one pixel inside the
        ' cell, leaving a one-pixel margin.
        G.DrawImage(黑子图, New Rectangle(临P.X + 1, 临P.Y + 1, Ge - 1.0F, Ge - 1.0F), New Rectangle(0, 0, 96, 96), GraphicsUnit.Pixel)
        Dim 黑3 As Bitmap = My.Resources.黑3
        ' My.Resources returns a new Bitmap on each access, so this overlay is disposed after
        ' every call.
        G.DrawImage(黑3, New Rectangle(临P.X + 1, 临P.Y + 1, Ge - 1.0F, Ge - 1.0F), New Rectangle(0, 0, 96, 96), GraphicsUnit.Pixel)
        黑3.Dispose()
    End Sub
    Public Sub H白子(p As Point, G As Graphics)
        Dim 临P As Point = 棋盘PointTo像素Point(p)
        G.DrawImage(白子图, New Rectangle(临P.X + 1, 临P.Y + 1, Ge - 1.0F, Ge - 1.0F), New Rectangle(0, 0, 96, 96), GraphicsUnit.Pixel)
    End Sub
    Public Sub H数字(P As Point, sz$, HB%, ByRef g As Graphics)
        Dim 临P As Point = 棋盘PointTo像素Point(P)
        Dim sb As SolidBrush
        ' HB 1 draws white text (for black stones); any other value draws black.
        If HB = 1 Then sb = New SolidBrush(Color.White) Else sb = New SolidBrush(Color.Black)
        Dim PYI! = (Ge * 0.1)
        ' Font size depends on digit count; with Ge 40, normal size and zero adjustment, one digit
        ' gets 40 / 4.5 × 2 ≈ 17.8 points. Strings longer than three characters draw nothing.
        Select Case sz.Length
            Case 1
                Dim F1 As Font
                Dim AA0 As Single
                If AMain.MyQjF.Is小字体 Then AA0 = Ge / 3.8 * (2 + AMain.MyQjMr.默认1调整n * 0.1) Else AA0 = Ge / 4.5 * (2 + AMain.MyQjMr.默认1调整n * 0.1)
                If Is数字加粗 Then F1 = New Font("宋体", AA0, FontStyle.Bold) Else F1 = New Font("宋体", AA0)
                Dim size As SizeF = g.MeasureString(sz, F1)
                ' Centres the measured text in the cell by splitting the leftover space equally on
                ' both sides.
                Dim pp As Point = New Point((Ge - size.Width) / 2.0F, (Ge - size.Height) / 2.0F)
                Dim rect As New RectangleF(临P.X + pp.X, 临P.Y + pp.Y, size.Width, size.Height)
                g.DrawString(sz, F1, sb, rect)
            Case 2
                Dim F1 As Font
                Dim AA0 As Single
                If AMain.MyQjF.Is小字体 Then AA0 = Ge / 5.0F * (2 + AMain.MyQjMr.默认11调整n * 0.1) Else AA0 = Ge / 6.0F * (2 + AMain.MyQjMr.默认11调整n * 0.1)
                If Is数字加粗 Then F1 = New Font("宋体", AA0, FontStyle.Bold) Else F1 = New Font("宋体", AA0)
                Dim size As SizeF = g.MeasureString(sz, F1)
                Dim pp As Point = New Point((Ge - size.Width) / 2.0F, (Ge - size.Height) / 2.0F)
                Dim rect As New RectangleF(临P.X + pp.X, 临P.Y + pp.Y, size.Width, size.Height)
                g.DrawString(sz, F1, sb, rect)
            Case 3
                Dim F1 As Font
                Dim AA0 As Single
                If AMain.MyQjF.Is小字体 Then AA0 = Ge / 5.7 * (2 + AMain.MyQjMr.默认111调整n * 0.1) Else AA0 = Ge / 7.0F * (2 + AMain.MyQjMr.默认111调整n * 0.1)
                If Is数字加粗 Then F1 = New Font("宋体", AA0, FontStyle.Bold) Else F1 = New Font("宋体", AA0)
                Dim size As SizeF = g.MeasureString(sz, F1)
                Dim pp As Point = New Point((Ge - size.Width) / 2.0F, (Ge - size.Height) / 2.0F)
                Dim rect As New RectangleF(临P.X + pp.X, 临P.Y + pp.Y, size.Width, size.Height)
                g.DrawString(sz, F1, sb, rect)
        End Select
        sb.Dispose()
    End Sub
    ''' <summary>
    ''' Mode 1 is a triangle, 2 a rectangle, 3 two nested ellipses and 4 two horizontal bars; all
    ''' are placed in tenths of a cell (PYI) and enlarged by 符号字体大小.
    ''' </summary>
    Public Sub H记号(p As Point, Mode As Integer, HB As Integer, ByRef g As Graphics)
        Dim 临P As Point = 棋盘PointTo像素Point(p)
        Dim CSV0 As Integer
        Dim CSV1 As Integer
        Dim CSV2 As Integer
        Dim CSV3 As Integer
        Dim PYI! = (Ge * 0.1)
        Dim br As Brush = Brushes.White
        If HB <> 1 Then br = Brushes.Black
        Select Case Mode
            Case 1
                Dim i As Integer
                Dim Py(3 - 1) As Point
                Py(0).X = PYI * 5.0F
                Py(0).Y = PYI * 2.0F

                Py(1).X = PYI * 2.0F
                Py(1).Y = PYI * 7.0F

                Py(2).X = PYI * 8.0F
                Py(2).Y = PYI * 7.0F

                ' With Ge 40 (PYI 4) and size setting 0 the triangle is (20,8), (8,28), (32,28)
                ' from the cell corner; each unit of the setting pushes the vertices 2% outward.
                Py(0).Y *= (1 - AMain.MyQjMr.符号字体大小 * 0.02)

                Py(1).X *= (1 - AMain.MyQjMr.符号字体大小 * 0.02)
                Py(1).Y *= (1 + AMain.MyQjMr.符号字体大小 * 0.02)

                Py(2).X *= (1 + AMain.MyQjMr.符号字体大小 * 0.02)
                Py(2).Y *= (1 + AMain.MyQjMr.符号字体大小 * 0.02)


                For i = 0 To 2
                    Py(i).X += 临P.X - (AMain.MyQjMr.符号字体大小 * 0.01) * PYI
                    Py(i).Y += 临P.Y - (PYI * (AMain.MyQjMr.符号字体大小 * 0.01))
                Next
                g.FillPolygon(br, Py)
            Case 2
                CSV0 = PYI * 2.5
                CSV1 = PYI * 3.3

                CSV2 = PYI * 5.0F
                CSV3 = PYI * 3.0F
                ' Width and height grow by 0.2 PYI per unit while the origin moves back by 0.1
                ' PYI, keeping the rectangle centred; the Integer variables round every step.
                CSV0 -= PYI * (AMain.MyQjMr.符号字体大小 * 0.1)
                CSV1 -= PYI * (AMain.MyQjMr.符号字体大小 * 0.1)
                CSV2 += PYI * (AMain.MyQjMr.符号字体大小 * 0.2)
                CSV3 += PYI * (AMain.MyQjMr.符号字体大小 * 0.2)
                g.FillRectangle(br, New RectangleF(临P.X + CSV0, 临P.Y + CSV1, CSV2, CSV3))
            Case 3
                CSV2 = PYI * 5.0F
                CSV0 = PYI * 5.0F
                CSV2 += PYI * (AMain.MyQjMr.符号字体大小 * 0.2)
                CSV0 += PYI * (AMain.MyQjMr.符号字体大小 * 0.2)
                ' Centres the ellipse: with PYI 4 and setting 0 the diameter is 20 and the offset
                ' (40 - 20) \ 2 = 10.
                CSV1 = (PYI * 10.0F - CSV2) \ 2
                CSV3 = (PYI * 10.0F - CSV0) \ 2
                g.FillEllipse(br, New RectangleF(临P.X + CSV1, 临P.Y + CSV3, CSV2, CSV0))
                ' The second ellipse shifts its offset by 1.5 and shrinks to 0.65, so with PYI 4
                ' it spans 15 to 28 inside the first, which spans 10 to 30.
                CSV1 *= 1.5
                CSV3 *= 1.5
                CSV2 *= 0.65
                CSV0 *= 0.65
                g.FillEllipse(br, New RectangleF(临P.X + CSV1, 临P.Y + CSV3, CSV2, CSV0))
            Case 4
                ' Bar unit CSV3 grows 4% per setting unit and the origin shifts up-left to
                ' compensate; with Ge 40 and setting 0 the bars are 20×4 at offsets (9.6, 12) and
                ' (9.6, 23.2).
                CSV3 = PYI * (1 + AMain.MyQjMr.符号字体大小 * 0.04)
                CSV1 = 临P.X - (AMain.MyQjMr.符号字体大小 * 0.04 * Ge) \ 2
                CSV2 = 临P.Y - (AMain.MyQjMr.符号字体大小 * 0.04 * Ge) \ 2
                g.FillRectangle(br, New RectangleF(CSV1 + CSV3 * 2.4, CSV2 + CSV3 * 3.0, CSV3 * 5, CSV3 * 1))
                g.FillRectangle(br, New RectangleF(CSV1 + CSV3 * 2.4, CSV2 + CSV3 * 5.8, CSV3 * 5, CSV3 * 1))
        End Select
    End Sub
End Class
End Namespace
