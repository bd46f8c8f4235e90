' Draws a Go board and its stones into a Graphics using a cell size and a top-left pixel margin,
' and converts between board crossings and pixel positions. Dx1,Dy1 to Dx2,Dy2 mark a window cut
' out of the full board. Stone printing skips points outside that window and renumbers the rest
' from 1, and the ko strip is placed below the window's last row. The line-drawing methods scale a
' base spacing of 25 units by 格大小/25, so the spacing equals the cell size. Every stone goes
' through one dispatcher that decodes an integer code into a stone, move number, mark or letter.
' Star points for any board size come from one shared helper.
Namespace OBRONO
Class 棋盘图像数据_19
    ''' <summary>
    ''' Inclusive 1-based corners of the visible window; printing skips stones outside it and shifts
    ''' the rest so Dx1,Dy1 lands at window point 1,1.
    ''' </summary>
    Public Dx1 As Integer, Dy1 As Integer, Dx2 As Integer, Dy2 As Integer

    Public 棋盘大小 As Integer

    Private 左边距 As Integer
    Private 上边距 As Integer
    ''' <summary>
    ''' Pixel distance between adjacent lines; stones are drawn one pixel narrower than this.
    ''' </summary>
    Public 格大小 As Single
    ''' <summary>
    ''' Makes one- and two-digit move numbers bold; three-digit numbers ignore it.
    ''' </summary>
    Public Is数字加粗 As Boolean = False
    ''' <summary>
    ''' Full board width with a tenth of a cell of margin on each side; e.g. 36 × (19 + 0.2) =
    ''' 691.2, returned as 691.
    ''' </summary>
    Public Function GetZsize() As Integer
        Return 格大小 * (棋盘大小 + 0.2)
    End Function

    ''' <summary>
    ''' Only this constructor takes the window from its arguments; the others fix it to 1,1 to 19,19
    ''' even when the board size differs.
    ''' </summary>
    Sub New(ByVal MGe As Integer, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal Left As Integer, ByVal Top As Integer, ByVal Qpsize As Integer)
        棋盘大小 = Qpsize
        Dx1 = x1
        Dy1 = y1
        Dx2 = x2
        Dy2 = y2
        格大小 = MGe
        左边距 = Left
        上边距 = Top
    End Sub
    ''' <summary>
    ''' Defaults: a 19-line board with 36-pixel cells whose first crossing is at 80,100.
    ''' </summary>
    Sub New()
        棋盘大小 = 19
        格大小 = 36
        Dx1 = 1
        Dy1 = 1
        Dx2 = 19
        Dy2 = 19

        左边距 = 80
        上边距 = 100
    End Sub
    Sub New(ByVal MGe As Integer, ByVal Left As Integer, ByVal Top As Integer)
        棋盘大小 = 19
        格大小 = MGe
        Dx1 = 1
        Dy1 = 1
        Dx2 = 19
        Dy2 = 19

        左边距 = Left
        上边距 = Top
    End Sub
    Sub New(ByVal MGe As Integer, ByVal QpSize As Integer, ByVal Left As Integer, ByVal Top As Integer)
        棋盘大小 = QpSize
        格大小 = MGe
        Dx1 = 1
        Dy1 = 1
        Dx2 = 19
        Dy2 = 19

        左边距 = Left
        上边距 = Top
    End Sub
    ''' <summary>
    ''' Same computation as GetZsize, kept private.
    ''' </summary>
    Private Function Get总大小() As Integer
        Return 格大小 * (棋盘大小 + 0.2)
    End Function
    Function GetP1() As Point
        Return New Point(Dx1, Dy1)
    End Function
    Function GetP2() As Point
        Return New Point(Dx2, Dy2)
    End Function

    ''' <summary>
    ''' Draws every line of the full board at the margin, with line k at margin + (k-1) × 格大小, then
    ''' strokes a thicker border and fills star points as circles centred on their crossings; the
    ''' window Dx1..Dy2 is ignored here.
    ''' </summary>
    Public Sub HQPNew(ByRef g As Graphics)   '棋盘
        Dim Qpsize As Integer = 棋盘大小 - 1
        Dim i As Integer, j As UInt32
        Dim 扩大大小 = 格大小 / 25
        For j = 1 To 棋盘大小
            g.DrawLine(Pens.Black, 左边距, (j - 1) * 25 * 扩大大小 + 上边距, 25 * Qpsize * 扩大大小 + 左边距, (j - 1) * 25 * 扩大大小 + 上边距)
        Next j
        For j = 1 To 棋盘大小
            g.DrawLine(Pens.Black, (j - 1) * 25 * 扩大大小 + 左边距, 上边距, (j - 1) * 25 * 扩大大小 + 左边距, Qpsize * 25 * 扩大大小 + 上边距)
        Next j
        Dim MyPen1 As Pen = New Pen(Color.Black, 2 * 扩大大小)
        g.DrawRectangle(MyPen1, 左边距, 上边距, Qpsize * 25 * 扩大大小, Qpsize * 25 * 扩大大小)
        ' Star points are stored from index 1; 带回星位 writes at most nine entries.
        Dim Xx(20), Yy(20) As Integer
        Dim gx, gy As UInt32
        Dim gg As Pen
        Dim XW As Integer = 带回星位(Xx, Yy, 棋盘大小)
        For i = 1 To XW
            gx = (Xx(i) - 1) * 25 * 扩大大小 + 左边距
            gy = (Yy(i) - 1) * 25 * 扩大大小 + 上边距
            gg = Pens.Black
            g.FillEllipse(Brushes.Black, gx - 3 * 扩大大小, gy - 3 * 扩大大小, 6 * 扩大大小, 6 * 扩大大小)
        Next
    End Sub
    ''' <summary>
    ''' Renders the whole board into a 1600×1600 scratch bitmap with an inner margin of 0.6 cell,
    ''' then copies only the window's region onto GG without scaling.
    ''' </summary>
    Public Sub HQP_1(ByVal GG As Graphics)  '简单棋盘
        Dim Qpsize As Integer
        Dim Bmp As Bitmap = New Bitmap(1600, 1600)
        Dim g As Graphics = Graphics.FromImage(Bmp)
        Qpsize = 棋盘大小 - 1
        Dim Gzd As Integer = CInt(0.6 * 格大小)
        Dim aGzd As Integer = CInt(0.6 * 格大小)
        ' BL rescales the 25-unit spacing so the outer lines fit GetZsize minus both inner
        ' margins; for 19 lines at 36 pixels, Gzd is 22 and BL = (691 - 44) / 18 / 25 ≈ 1.438, a
        ' spacing of about 35.9 pixels.
        Dim BL As Single = (GetZsize() - Gzd * 2) / Qpsize / 25

        For i As UInt32 = 1 To 棋盘大小
            g.DrawLine(Pens.Black, Gzd, (i - 1) * 25 * BL + aGzd, 25 * Qpsize * BL + Gzd, (i - 1) * 25 * BL + aGzd)
        Next i
        For i As UInt32 = 1 To 棋盘大小
            g.DrawLine(Pens.Black, (i - 1) * 25 * BL + Gzd, aGzd, (i - 1) * 25 * BL + Gzd, Qpsize * 25 * BL + aGzd)
        Next i

        Dim MyPen1 As Pen = New Pen(Color.Black, 2 * BL)
        g.DrawRectangle(MyPen1, Gzd, aGzd, Qpsize * 25 * BL, Qpsize * 25 * BL)
        Dim Xx(20), Yy(20) As Integer
        Dim gx, gy As UInt32
        Dim gp As Pen
        Dim XW As Integer = 带回星位(Xx, Yy, 棋盘大小)
        For i = 1 To XW
            gx = (Xx(i) - 1) * 25 * BL + Gzd
            gy = (Yy(i) - 1) * 25 * BL + aGzd
            gp = Pens.Black
            g.FillEllipse(Brushes.Black, gx - 3 * BL, gy - 3 * BL, 6 * BL, 6 * BL)
        Next

        ' The source corners start half a cell outside the window's corner crossings; the
        ' adjustments below add 0.1 cell at the top-left, clamped at zero because the bitmap has
        ' no negative pixels, and a net 0.6 cell at the bottom-right.
        Dim p1 = New Point(CInt((Dx1 - 1) * 格大小 + Gzd - 格大小 / 2), (Dy1 - 1) * 格大小 + aGzd - 格大小 / 2)
        Dim p2 = New Point(CInt((Dx2 - 1) * 格大小 + Gzd - 格大小 / 2), (Dy2 - 1) * 格大小 + aGzd - 格大小 / 2)


        p1.X -= 0.1 * 格大小
        p1.Y -= 0.1 * 格大小
        If (p1.X < 0) Then p1.X = 0
        If (p1.Y < 0) Then p1.Y = 0
        p2.X += 1.1 * 格大小
        p2.Y += 格大小 * 1.1
        Dim w As UInt32 = p2.X - p1.X
        Dim h As UInt32 = p2.Y - p1.Y
        ' Scratch pixel p1 lands at 左边距 - Gzd, so for a window starting at 1,1 (p1 near 0) the
        ' first crossing lands near the margin point; both rectangles have the same size.
        GG.DrawImage(Bmp, New Rectangle(左边距 - Gzd, 上边距 - aGzd, p2.X - p1.X, p2.Y - p1.Y), New Rectangle(p1.X, p1.Y, p2.X - p1.X, p2.Y - p1.Y), GraphicsUnit.Pixel)
        MyPen1.Dispose()
        g.Dispose()
        Bmp.Dispose()
    End Sub

    ''' <summary>
    ''' Draws a corner of Dx2 columns by Dy2 rows from the margin, with 3-pixel top and left edges,
    ''' lines running about half a cell past the last crossing, and star points at 4, 10 and 16
    ''' where they fit inside Dx2 and Dy2.
    ''' </summary>
    Public Sub HQP_11(ByRef g As Graphics)
        Dim 扩大大小 = 格大小 / 25

        Dim MyPen1 As Pen = New Pen(Color.Black)
        MyPen1.Width = 3
        g.DrawLine(MyPen1, 左边距 - 1, 上边距, 25 * Dx2 * 扩大大小 + 左边距 - 12 * 扩大大小, 上边距)
        g.DrawLine(MyPen1, 左边距, 上边距 - 1, 左边距 - 2, Dy2 * 25 * 扩大大小 + 上边距 - 12 * 扩大大小)
        MyPen1.Width = 1
        ' Row 1 and column 1 are skipped because the heavy edges above already cover them.
        For j As UInt32 = 1 To Dy2
            If j > 1 Then g.DrawLine(MyPen1, 左边距, (j - 1) * 25 * 扩大大小 + 上边距, 25 * Dx2 * 扩大大小 + 左边距 - 12 * 扩大大小, (j - 1) * 25 * 扩大大小 + 上边距)
        Next j
        For i As UInt32 = 1 To Dx2
            If i > 1 Then g.DrawLine(MyPen1, (i - 1) * 25 * 扩大大小 + 左边距, 上边距, (i - 1) * 25 * 扩大大小 + 左边距, Dy2 * 25 * 扩大大小 + 上边距 - 12 * 扩大大小)
        Next i

        Dim gx, gy As UInt32
        Dim gg As Pen
        For i As UInt32 = 4 To 16 Step 6
            For j As UInt32 = 4 To 16 Step 6
                If i <= Dx2 And j <= Dy2 Then
                    gx = (i - 1) * 25 * 扩大大小 + 左边距
                    gy = (j - 1) * 25 * 扩大大小 + 上边距
                    gg = Pens.Black
                    g.FillEllipse(Brushes.Black, gx - 3 * 扩大大小, gy - 3 * 扩大大小, 6 * 扩大大小, 6 * 扩大大小)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Snaps a pixel to the nearest crossing using the drawing origin: x11 counts whole cells plus
    ''' one by integer division, and a fraction over 0.5 moves to the next crossing. With 36-pixel
    ''' cells and margin 80, pixel X 150 gives x1 ≈ 2.94 and x11 = 2, so column 3.
    ''' </summary>
    Public Function 像素PointTo棋盘Point(Pp As Point) As Point
        Dim p1 As Point
        p1 = New Point(1, 1)
        Dim x1 As Single
        Dim x11 As Single
        Dim y1 As Single
        x1 = (Pp.X - 左边距) / 格大小 + 1
        y1 = (Pp.Y - 上边距) / 格大小 + 1
        Dim y11 As Single
        x11 = (Pp.X - 左边距) \ 格大小 + 1
        y11 = (Pp.Y - 上边距) \ 格大小 + 1
        p1.X = CInt(x11)
        If x1 - x11 > 0.5 Then p1.X += 1
        p1.Y = CInt(y11)
        If y1 - y11 > 0.5 Then p1.Y += 1
        Return p1
    End Function
    ''' <summary>
    ''' Returns the top-left of the cell-sized square centred on crossing p, from which stones,
    ''' numbers and marks are drawn; with 36-pixel cells and margin 80,100, point 1,1 maps to 62,82.
    ''' </summary>
    Function 棋盘PointTo像素Point(p As Point) As Point
        Dim dp As New Point(1, 1)

        dp.X = CInt((p.X - 1) * 格大小 + 左边距 - 格大小 / 2)
        dp.Y = CInt((p.Y - 1) * 格大小 + 上边距 - 格大小 / 2)
        Return dp
    End Function
    ''' <summary>
    ''' Moves a pixel point by whole or fractional cells; 打印打劫 lays out its strip with these.
    ''' </summary>
    Function 像素PointX加(p As Point, S As Single) As Point
        Return New Point(p.X + 格大小 * S, p.Y)
    End Function
    Function 像素PointY加(p As Point, S As Single) As Point
        Return New Point(p.X, p.Y + 格大小 * S)
    End Function
    Function 像素PointXY加(p As Point, SX As Single, SY As Single) As Point
        Return New Point(p.X + 格大小 * SX, p.Y + 格大小 * SY)
    End Function

    ''' <summary>
    ''' Maps a window-relative point back to full-board coordinates, undoing the shift in 打印棋盘上棋子;
    ''' with Dx1 = 5, window column 1 is board column 5.
    ''' </summary>
    Function 切割棋盘Point全棋盘Point(p As Point) As Point
        Dim dp As New Point(1, 1)
        dp.X = p.X + Dx1 - 1
        dp.Y = p.Y + Dy1 - 1
        Return dp
    End Function
    ''' <summary>
    ''' Pixel counterpart: shifts by whole cells for the window offset.
    ''' </summary>
    Function 切割像素Point全像素Point(p As Point) As Point
        Dim dp As New Point(1, 1)
        dp.X = p.X + (Dx1 - 1) * 格大小
        dp.Y = p.Y + (Dy1 - 1) * 格大小
        Return dp
    End Function

    ''' <summary>
    ''' A diameter of 格大小 - 1 leaves a gap between stones on adjacent crossings.
    ''' </summary>
    Private Sub H黑子(Pp As Point, ByRef g As Graphics)
        g.FillEllipse(Brushes.Black, Pp.X, Pp.Y, 格大小 - 1, 格大小 - 1)
    End Sub
    Private Sub H白子(Pp As Point, ByRef g As Graphics)
        g.FillEllipse(Brushes.White, Pp.X, Pp.Y, 格大小 - 1, 格大小 - 1)
        g.DrawEllipse(Pens.Black, Pp.X, Pp.Y, 格大小 - 1, 格大小 - 1)
    End Sub
    ''' <summary>
    ''' HB = 1 picks white text for black stones, anything else black text. Box and font size depend
    ''' on digit count so longer numbers fit, and sizes are larger when Amain.MyQjF.Is小字体 is set or
    ''' DPI exceeds 150. Strings over three characters draw nothing.
    ''' </summary>
    Private Sub H数字(Pp As Point, sz As String, HB As Integer, ByRef g As Graphics)
        Dim Bh As SolidBrush
        If HB = 1 Then
            Bh = New SolidBrush(Color.White)
        Else
            Bh = New SolidBrush(Color.Black)
        End If

        Dim x As Single
        x = 格大小 * 0.1
        Select Case sz.Length
            Case 1
                Dim rect As RectangleF = New RectangleF(Pp.X + x * 2, Pp.Y + x, 格大小, 格大小)
                Dim size As Single
                If (Amain.MyQjF.Is小字体 Or g.DpiX > 150) Then
                    size = 格大小 / 3.8 * 2
                Else
                    size = 格大小 / 4.5 * 2
                End If
                Dim f As Font
                If Is数字加粗 Then
                    f = New Font("宋体", size, FontStyle.Bold)
                Else
                    f = New Font("宋体", size)
                End If
                g.DrawString(sz, f, Bh, rect)
                f.Dispose()
            Case 2
                Dim rect As RectangleF = New RectangleF(Pp.X + x, Pp.Y + x * 1.6, 格大小, 格大小 - x)
                Dim size As Single
                size = 格大小 / 5 * 2
                If (Amain.MyQjF.Is小字体 Or g.DpiX > 150) Then
                    size = 格大小 / 5 * 2
                Else
                    size = 格大小 / 6 * 2
                End If
                Dim f As Font
                If Is数字加粗 Then
                    f = New Font("宋体", size, FontStyle.Bold)
                Else
                    f = New Font("宋体", size)
                End If
                g.DrawString(sz, f, Bh, rect)
                f.Dispose()
            Case 3
                Dim rect As RectangleF = New RectangleF(Pp.X - x * 0, Pp.Y + x * 2, 格大小 + x, 格大小 - x * 2)
                Dim size As Single
                If (Amain.MyQjF.Is小字体 Or g.DpiX > 150) Then
                    size = 格大小 / 5.7 * 2
                Else
                    size = 格大小 / 7 * 2
                End If
                Dim f As Font = New Font("sysyetm", size)

                g.DrawString(sz, f, Bh, rect)
                f.Dispose()

        End Select
        Bh.Dispose()

    End Sub
    ''' <summary>
    ''' Mode 1 is a triangle, 2 a bar, 3 a circle and 4 two thin bars, all placed in tenths of a
    ''' cell from the stone's top-left; HB = 1 fills white, any other value black, and other modes
    ''' draw nothing.
    ''' </summary>
    Private Sub H记号(Pp As Point, Mode As Integer, HB As Integer, ByRef g As Graphics)
        Dim Bh As Brush
        Dim w As Single = 格大小 * 0.1
        Bh = Brushes.White
        If HB <> 1 Then Bh = Brushes.Black
        Select Case Mode
            Case 1
                Dim npt(0 To 2) As Point
                npt(0).X = w * 5 : npt(0).Y = w * 2
                npt(1).X = w * 2 : npt(1).Y = w * 7
                npt(2).X = w * 8 : npt(2).Y = w * 7
                For i = 0 To 2
                    ' Corners are built in cell-relative tenths, then moved onto the stone and
                    ' pulled back by half a tenth.
                    npt(i).X = CInt(npt(i).X + (Pp.X - w * 0.5))
                    npt(i).Y = CInt(npt(i).Y + (Pp.Y - w * 0.5))
                Next
                g.FillPolygon(Bh, npt)
            Case 2
                g.FillRectangle(Bh, New RectangleF(Pp.X + w * 2.3, Pp.Y + w * 3.2, w * 5, w * 3))
            Case 3
                g.FillEllipse(Bh, New RectangleF(Pp.X + w * 2.3, Pp.Y + w * 2.3, w * 4.5, w * 4.5))
            Case 4
                g.FillRectangle(Bh, New RectangleF(Pp.X + w * 2.3, Pp.Y + w * 2.8, w * 5, w * 1))
                g.FillRectangle(Bh, New RectangleF(Pp.X + w * 2.3, Pp.Y + w * 5.6, w * 5, w * 1))
        End Select
    End Sub
    ''' <summary>
    ''' Letters are drawn in blue in a font of a little over half a cell, inset about two tenths of
    ''' a cell.
    ''' </summary>
    Private Sub H字母(Pp As Point, s As Char, ByRef g As Graphics)
        Dim Bh As SolidBrush = New SolidBrush(Color.Blue)

        Dim w As Single = 格大小 * 0.1
        Dim rect1 As RectangleF = New RectangleF(Pp.X + w * 2.2, Pp.Y + w, 格大小 - w * 4, 格大小 - w)

        Dim nsys As Single = 格大小 / 2 + 2
        Dim f As Font = New Font("宋体", nsys)

        g.DrawString(s, f, Bh, rect1)
        f.Dispose()
        Bh.Dispose()

    End Sub
    ''' <summary>
    ''' Decodes a point code. -99 and -100 are plain black and white stones, 1 to 999 numbered
    ''' black, and 1001 to 1999 white numbered code - 1000. 2001 to 2005 are black with mark code -
    ''' 2000, and -53 to -62 are marked stones. -1 to -26 draw letters A to Z and -27 to -52 letters
    ''' a to z. Other values, such as 0, 1000 and 2000, draw nothing.
    ''' </summary>
    Private Sub HQzPoint(p As Point, HBqz As Integer, ByRef g As Graphics)
        Select Case HBqz
            Case -99
                H黑子(p, g)
            Case -100
                H白子(p, g)
        End Select
        If HBqz > 0 And HBqz < 1000 Then
            H黑子(p, g)
            H数字(p, HBqz.ToString, 1, g)
        End If
        If HBqz > 1000 And HBqz < 2000 Then
            H白子(p, g)
            H数字(p, (HBqz - 1000).ToString, -1, g)
        ElseIf HBqz > 2000 And HBqz < 2006 Then
            H黑子(p, g)
            H记号(p, HBqz - 2000, 1, g)
        ElseIf HBqz < -52 And HBqz > -63 Then
            ' -53 is black and -54 white with mark 1, up to -61 black and -62 white with mark 5; a
            ' negative odd code gives Mod 2 = -1, so it takes the black branch.
            If HBqz Mod 2 = 0 Then
                H白子(p, g)
                H记号(p, ((HBqz * -1 - 52) / 2), -1, g)
            Else
                H黑子(p, g)
                H记号(p, ((HBqz * -1 - 51) / 2), 1, g)
            End If
        Else
            If HBqz < 0 And HBqz > -27 Then
                Dim s As Char
                s = Chr(Math.Abs(HBqz) + 64)
                H字母(p, s, g)
            End If
            If HBqz < -26 And HBqz > -53 Then
                Dim ss As Char
                ss = Chr(Math.Abs(HBqz) + 64 + 6)
                H字母(p, ss, g)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Counts crossings 1..19 whose code is positive, meaning numbered or mark-coded black stones,
    ''' and answers False when there are over 100.
    ''' </summary>
    Public Function 智能判断是否用粗体(G(,) As Integer) As Boolean

        Dim Px = 0
        For i = 1 To 19
            For j = 1 To 19
                If G(i, j) > 0 Then Px += 1
            Next
        Next
        If Px > 100 Then Return False

        Return True
    End Function
    ''' <summary>
    ''' Reads indices 1 to 19, so Kgg needs at least 20 × 20. Nonzero codes inside the window are
    ''' drawn at window-relative points: with Dx1 = Dy1 = 4, a stone at 5,5 draws at window point
    ''' 2,2.
    ''' </summary>
    Public Sub 打印棋盘上棋子(ByVal Kgg(,) As Integer, ByRef g As Graphics)
        Dim a(19, 19) As Integer
        Dim i, j As Integer
        Dim Pa As Point
        Dim Qzpoint As Integer = 0
        Pa = New Point(0, 0)
        For i = 1 To 19
            For j = 1 To 19
                a(i, j) = Kgg(i, j)
                ' An Integer used as a condition is True when nonzero.
                If a(i, j) Then
                    If (i >= Dx1 And i <= Dx2 And j >= Dy1 And j <= Dy2) Then
                        Pa.X = i - Dx1 + 1
                        Pa.Y = j - Dy1 + 1
                        HQzPoint(棋盘PointTo像素Point(Pa), a(i, j), g)
                    End If
                End If
            Next j
        Next i
    End Sub
    ''' <summary>
    ''' For each of rows 1 to NewZs, draws every nonzero code in Bj(i, 1..100), then a two-bar mark,
    ''' then the code in Bj(i, 0). Bj therefore needs columns 0 to 100. dddP is a 1-based slot
    ''' advanced by 围棋打印.计算劫位置 after each item and by 计算换劫位置 after each row, both given the window
    ''' width S.
    ''' </summary>
    Public Sub 打印打劫(ByVal Bj(,) As Integer, ByVal NewZs As Integer, g As Graphics) '打印劫的图像
        Dim dddP, p0, p1 As Point, S As Integer

        p0 = New Point
        ' The strip starts at the square of the window's last row, column 1, pushed down 1.2
        ' cells.
        p0 = 棋盘PointTo像素Point(New Point(1, Dy2 - Dy1 + 1))
        p0 = 像素PointY加(p0, 1.2)
        S = Dx2 - Dx1 + 1
        dddP = New Point(1, 1)
        p1 = New Point
        Dim i, j As Integer
        For i = 1 To NewZs
            For j = 1 To 100
                If Bj(i, j) Then
                    p1 = 像素PointXY加(p0, dddP.X - 1, dddP.Y - 1)
                    HQzPoint(p1, Bj(i, j), g)
                    dddP = 围棋打印.计算劫位置(dddP, S)
                End If
            Next
            p1 = 像素PointXY加(p0, dddP.X - 1, dddP.Y - 1)
            H记号(p1, 4, -1, g)
            dddP = 围棋打印.计算劫位置(dddP, S)
            p1 = 像素PointXY加(p0, dddP.X - 1, dddP.Y - 1)
            HQzPoint(p1, Bj(i, 0), g)
            dddP = 围棋打印.计算换劫位置(dddP, S)
        Next
    End Sub

    ''' <summary>
    ''' Writes star-point crossings for a Dx-line board into XX and YY from index 1 and returns the
    ''' count; arrays are references, so the caller's arrays receive the values.
    ''' </summary>
    Function 带回星位(ByVal XX() As Integer, ByVal YY() As Integer, ByVal Dx As Integer) As Integer
        Dim xWz As Integer
        Dim tXw As Integer
        ' xWz is the centre line on odd sizes and 0 on even ones, where no centre or side point is
        ' added.
        If Dx Mod 2 = 1 Then xWz = Dx \ 2 + 1 Else xWz = 0
        tXw = 0
        ' Sizes below 9 get only a centre. 9 and 10 use the third lines, 11 to 14 the fourth
        ' lines, and odd sizes from 15 up add side points. For 19 this gives corners at 4 and 16
        ' plus sides and centre at 10: nine points.
        If Dx < 9 Then  '小于9空和中心
            If xWz > 0 Then tXw += 1 : XX(tXw) = xWz : YY(tXw) = xWz
            Return tXw
        ElseIf Dx < 11 Then    '9,10小目高目
            tXw += 1 : XX(tXw) = 3 : YY(tXw) = 3
            tXw += 1 : XX(tXw) = 3 : YY(tXw) = Dx - 2
            tXw += 1 : XX(tXw) = Dx - 2 : YY(tXw) = 3
            tXw += 1 : XX(tXw) = Dx - 2 : YY(tXw) = Dx - 2
            If xWz > 0 Then tXw += 1 : XX(tXw) = xWz : YY(tXw) = xWz
            Return tXw
        ElseIf Dx < 15 Then
            tXw += 1 : XX(tXw) = 4 : YY(tXw) = 4
            tXw += 1 : XX(tXw) = 4 : YY(tXw) = Dx - 3
            tXw += 1 : XX(tXw) = Dx - 3 : YY(tXw) = 4
            tXw += 1 : XX(tXw) = Dx - 3 : YY(tXw) = Dx - 3
            If xWz > 0 Then tXw += 1 : XX(tXw) = xWz : YY(tXw) = xWz
            Return tXw
        Else   '大于15
            tXw += 1 : XX(tXw) = 4 : YY(tXw) = 4
            tXw += 1 : XX(tXw) = 4 : YY(tXw) = Dx - 3
            tXw += 1 : XX(tXw) = Dx - 3 : YY(tXw) = 4
            tXw += 1 : XX(tXw) = Dx - 3 : YY(tXw) = Dx - 3
            ' Even sizes from 15 up stop at the four corners because they have no centre line for
            ' side points.
            If xWz = 0 Then Return tXw
            tXw += 1 : XX(tXw) = 4 : YY(tXw) = xWz
            tXw += 1 : XX(tXw) = xWz : YY(tXw) = 4
            tXw += 1 : XX(tXw) = Dx - 3 : YY(tXw) = xWz
            tXw += 1 : XX(tXw) = xWz : YY(tXw) = Dx - 3
            If xWz > 0 Then tXw += 1 : XX(tXw) = xWz : YY(tXw) = xWz
            Return tXw
        End If
    End Function
End Class
End Namespace
