' Holds the pixel geometry of a Go board image and draws boards, stones, numbers, marks and ko
' rows onto a GDI+ Graphics. The geometry is the line count, the cell size, the margins and a
' cropped window Dx1..Dx2 × Dy1..Dy2. Grids come from HQPNew, HQP_1 or HQP_11, with star points
' supplied by 带回星位. 打印棋盘上棋子 walks a 19×19 code array and keeps only cells inside the window. It
' shifts each kept cell to window coordinates, turns it into a cell-sized pixel box with
' 棋盘PointTo像素Point, and lets HQzPoint decode the integer into a stone, number, mark or letter.
' 打印打劫 lays out the same codes in rows below the board.
Imports 死活题打印.Zx

Namespace OBRONO
Class 棋盘图像数据_19
    ''' <summary>
    ''' Dx1/Dy1 and Dx2/Dy2 are the 1-based top-left and bottom-right board coordinates of the drawn
    ''' window; cells outside it are skipped, and the cropped-to-full conversions add Dx1 - 1 and
    ''' Dy1 - 1.
    ''' </summary>
    Public Dx1 As Integer
    Public Dy1 As Integer
    Public Dx2 As Integer
    Public Dy2 As Integer
    Public 棋盘大小 As Integer '19
    ''' <summary>
    ''' Pixel position of intersection (1,1) on the target Graphics; every pixel conversion and grid
    ''' routine adds these margins.
    ''' </summary>
    Private 左边距 As Integer
    Private 上边距 As Integer
    Public 格大小 As Single
    Public Is数字加粗 As Boolean = False
    ''' <summary>
    ''' Board side in pixels with 0.1 cell of border allowance on each side, e.g. 36 × 19.2 = 691.2,
    ''' stored as 691.
    ''' </summary>
    Public Function GetZsize() As Integer
        GetZsize = 格大小 * (棋盘大小 + 0.2)
    End Function
    Public Sub New(MGe As Integer, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, Left As Integer, Top As Integer, Qpsize As Integer)
        棋盘大小 = Qpsize
        Dx1 = x1
        Dy1 = y1
        Dx2 = x2
        Dy2 = y2
        格大小 = MGe
        左边距 = Left
        上边距 = Top
    End Sub
    Public Sub New()
        棋盘大小 = 19
        格大小 = 36

        Dx1 = 1
        Dy1 = 1
        Dx2 = 19
        Dy2 = 19

        左边距 = 80
        上边距 = 100
    End Sub
    Public Sub New(MGe As Integer, Left As Integer, Top As Integer)
        棋盘大小 = 19
        格大小 = MGe

        Dx1 = 1
        Dy1 = 1
        Dx2 = 19
        Dy2 = 19

        左边距 = Left
        上边距 = Top
    End Sub
    ''' <summary>
    ''' Unlike the three-argument overload this takes a line count, yet it still fixes the window at
    ''' 1..19.
    ''' </summary>
    Public Sub New(MGe As Integer, QpSize As Integer, Left As Integer, Top As Integer)
        棋盘大小 = QpSize
        格大小 = MGe

        Dx1 = 1
        Dy1 = 1
        Dx2 = 19
        Dy2 = 19

        左边距 = Left
        上边距 = Top
    End Sub
    Private Function Get总大小() As Integer
        Get总大小 = 格大小 * (棋盘大小 + 0.2)
    End Function
#Region "归纳函数：P1,P2,像素转换棋盘"
    Public Function GetP1() As Point
        Return New Point(Dx1, Dy1)
    End Function
    Public Function GetP2() As Point
        Return New Point(Dx2, Dy2)
    End Function
    '============================================================================================================
    ''' <summary>
    ''' 根据新的棋盘画法，缩小格子
    ''' </summary>
    ''' <param name="g"></param>
    ''' <remarks></remarks>
    Public Sub HQPNew(ByRef g As Graphics)
        ' Dd is one twenty-fifth of a cell, so (i - 1) * 25 * Dd is just i - 1 cells; cell 36
        ' gives Dd = 1.44 and a 19-line grid spanning 18 × 36 = 648 pixels.
        Dim Size As Integer = 棋盘大小 - 1
        Dim Dd As Single = 格大小 / 25
        For i As UInteger = 1 To 棋盘大小
            g.DrawLine(Pens.Black, 左边距, (i - 1) * 25 * Dd + 上边距, (25 * Size) * Dd + 左边距, (i - 1) * 25 * Dd + 上边距)
        Next
        For i As UInteger = 1 To 棋盘大小
            g.DrawLine(Pens.Black, (i - 1) * 25 * Dd + 左边距, 上边距, (i - 1) * 25 * Dd + 左边距, (Size * 25) * Dd + 上边距)
        Next
        ' The frame is redrawn with a pen 2 * Dd wide so the outer edge is heavier than the inner
        ' lines.
        Dim RectanglePen As New Pen(Color.Black, 2 * Dd)
        g.DrawRectangle(RectanglePen, 左边距, 上边距, (Size * 25) * Dd, (Size * 25) * Dd)
        ' Index 0 stays unused because 带回星位 fills from 1; it returns at most nine points.
        Dim XX(20) As Integer, YY(20) As Integer, i2 As Integer
        i2 = 带回星位(XX, YY, Me.棋盘大小)
        For i As Integer = 1 To i2
            Dim X As UInteger = (XX(i) - 1) * 25 * Dd + 左边距
            Dim Y As UInteger = (YY(i) - 1) * 25 * Dd + 上边距
            ' Dots are 6 * Dd across, 0.24 of a cell, centred on the intersection.
            g.FillEllipse(Brushes.Black, X - 3 * Dd, Y - 3 * Dd, 6 * Dd, 6 * Dd)
        Next
    End Sub
    Public Sub HQP_1(GG As Graphics)
        '缩小所有棋盘
        Dim Bm As Bitmap = New Bitmap(1600, 1600)
        Dim g As Graphics = Graphics.FromImage(Bm)
        Dim Size As Integer = 棋盘大小 - 1
        ' Lf and rf are a 0.6-cell margin inside the bitmap, and the lines are spread over
        ' GetZsize minus both margins, so the spacing 25 * LineL differs slightly from 格大小: cell
        ' 36 gives Lf 22 and (691 - 44) / 18 ≈ 35.9.
        Dim Lf As Integer = 0.6 * 格大小, rf As Integer = 0.6 * 格大小
        Dim LineL As Single = (GetZsize() - Lf * 2) / Size / 25
        ''==================新的画法
        For i As UInteger = 1 To 棋盘大小
            g.DrawLine(Pens.Black, Lf, (i - 1) * 25 * LineL + rf, (25 * Size) * LineL + Lf, (i - 1) * 25 * LineL + rf)
        Next
        For i As UInteger = 1 To 棋盘大小
            g.DrawLine(Pens.Black, (i - 1) * 25 * LineL + Lf, rf, (i - 1) * 25 * LineL + Lf, (Size * 25) * LineL + rf)
        Next
        Dim RectanglePen As New Pen(Color.Black, 2 * LineL)
        g.DrawRectangle(RectanglePen, Lf, rf, (Size * 25) * LineL, (Size * 25) * LineL)
        Dim XX(20) As Integer, YY(20) As Integer, i2 As Integer
        i2 = 带回星位(XX, YY, Me.棋盘大小)
        For i As Integer = 1 To i2
            Dim X As UInteger = (XX(i) - 1) * 25 * LineL + Lf
            Dim Y As UInteger = (YY(i) - 1) * 25 * LineL + rf
            g.FillEllipse(Brushes.Black, X - 3 * LineL, Y - 3 * LineL, 6 * LineL, 6 * LineL)
        Next
        ' Source corners use 格大小 spacing: from half a cell before the Dx1/Dy1 line less another
        ' 0.1 cell (clamped to 0) to 0.6 cell past the Dx2/Dy2 line; cell 36 with a full window
        ' gives X from 0 to 692.
        Dim P1 As Point = New Point((Dx1 - 1) * 格大小 + Lf - 格大小 / 2, (Dy1 - 1) * 格大小 + rf - 格大小 / 2)
        Dim P2 As Point = New Point((Dx2 - 1) * 格大小 + Lf - 格大小 / 2, (Dy2 - 1) * 格大小 + rf - 格大小 / 2)
        P1.X -= 0.1 * 格大小
        P1.Y -= 0.1 * 格大小
        If P1.X < 0 Then P1.X = 0
        If P1.Y < 0 Then P1.Y = 0
        P2.X += 1.1 * 格大小
        P2.Y += 1.1 * 格大小
        Dim W As UInteger = P2.X - P1.X
        Dim H As UInteger = P2.Y - P1.Y
        ' The destination corner is fixed at (左边距 - Lf, 上边距 - rf) whatever P1 is, and both
        ' rectangles have the same size, so the piece is copied without scaling.
        GG.DrawImage(Bm, New Rectangle(左边距 - Lf, 上边距 - rf, P2.X - P1.X, P2.Y - P1.Y), New Rectangle(P1.X, P1.Y, P2.X - P1.X, P2.Y - P1.Y), GraphicsUnit.Pixel)
        RectanglePen.Dispose()
        g.Dispose()
        Bm.Dispose()
    End Sub
    Public Sub HQP_11(ByRef g As Graphics)
        '缩小所有棋盘
        Dim Dd As Single = 格大小 / 25
        Dim MM As Pen = New Pen(Color.Black)
        MM.Width = 3
        g.DrawLine(MM, 左边距 - 1, 上边距, (25 * Dx2) * Dd + 左边距 - 12 * Dd, 上边距)
        g.DrawLine(MM, 左边距, 上边距 - 1, 左边距 - 2, (Dy2 * 25) * Dd + 上边距 - 12 * Dd)
        MM.Width = 1

        ' Row and column 1 are skipped because the width-3 edges drawn above already cover them.
        For i As UInteger = 1 To Me.Dy2
            If i > 1 Then g.DrawLine(MM, 左边距, (i - 1) * 25 * Dd + 上边距, (25 * Dx2) * Dd + 左边距 - 12 * Dd, (i - 1) * 25 * Dd + 上边距)
        Next

        For i As UInteger = 1 To Me.Dx2
            If i > 1 Then g.DrawLine(MM, (i - 1) * 25 * Dd + 左边距, 上边距, (i - 1) * 25 * Dd + 左边距, (Dy2 * 25) * Dd + 上边距 - 12 * Dd)
        Next


        For i1 As UInteger = 4 To 16 Step 6
            For j As UInteger = 4 To 16 Step 6
                If i1 <= Dx2 And j <= Dy2 Then
                    Dim X As UInteger = (i1 - 1) * 25 * Dd + 左边距
                    Dim Y As UInteger = (j - 1) * 25 * Dd + 上边距
                    g.FillEllipse(Brushes.Black, X - 3 * Dd, Y - 3 * Dd, 6 * Dd, 6 * Dd)
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' 根据像素坐标得到棋盘的坐标
    ''' </summary>
    ''' <param name="Pp"></param>
    ''' <returns></returns>
    Public Function 像素PointTo棋盘Point(Pp As Point) As Point
        ' Finds the nearest intersection: C2/C4 count whole cells from the margin by integer
        ' division, and one is added when the fraction C1 - C2 exceeds 0.5. With cell 36, margin
        ' 80 and X 150, C1 ≈ 2.94 and C2 = 2, giving column 3 at pixel 152. Because \ truncates
        ' toward zero, pixels less than a cell left of or above the margin still give 1.
        Dim P As Point = New Point(1, 1)
        Dim C1 = ((Pp.X - 左边距) / 格大小 + 1)
        Dim C2!
        Dim C3 = ((Pp.Y - 上边距) / 格大小 + 1)
        C2 = (Pp.X - 左边距) \ 格大小 + 1
        Dim C4 As Single = (Pp.Y - 上边距) \ 格大小 + 1
        P.X = C2
        If C1 - C2 > 0.5 Then P.X += 1
        P.Y = C4
        If C3 - C4 > 0.5 Then P.Y += 1
        Return P
    End Function
    Public Function 棋盘PointTo像素Point(p As Point) As Point
        Dim P2 As Point = New Point(1, 1)
        ' Returns the top-left corner of a cell-sized square centred on the intersection, the box
        ' all stones and labels are drawn into; cell 36, margin 80, column 3 gives 72 + 80 - 18 =
        ' 134.
        P2.X = (p.X - 1) * 格大小 + 左边距 - 格大小 / 2
        P2.Y = (p.Y - 1) * 格大小 + 上边距 - 格大小 / 2
        Return P2
    End Function
    ''' <summary>
    ''' These shift a pixel point by multiples of a cell; 打印打劫 uses them to step along its rows.
    ''' </summary>
    Public Function 像素PointX加(p As Point, S As Single) As Point
        Return New Point(p.X + 格大小 * S, p.Y)
    End Function
    Public Function 像素PointY加(p As Point, S As Single) As Point
        Return New Point(p.X, p.Y + 格大小 * S)
    End Function
    Public Function 像素PointXY加(p As Point, SX As Single, SY As Single) As Point
        Return New Point(p.X + 格大小 * SX, p.Y + 格大小 * SY)
    End Function
    ''' <summary>
    ''' Turns 1-based window coordinates into full-board ones, e.g. Dx1 = 5 makes column 3 into 7;
    ''' the pixel variant below shifts by the same number of whole cells.
    ''' </summary>
    Public Function 切割棋盘Point全棋盘Point(p As Point) As Point
        Dim P2 As Point = New Point(1, 1)
        P2.X = p.X + Dx1 - 1
        P2.Y = p.Y + Dy1 - 1
        Return P2
    End Function
    Public Function 切割像素Point全像素Point(p As Point) As Point
        Dim P2 As Point = New Point(1, 1)
        P2.X = p.X + (Dx1 - 1) * 格大小
        P2.Y = p.Y + (Dy1 - 1) * 格大小
        Return P2
    End Function
#End Region
    '打印一个棋子
#Region "白子数字，方，圆，打印"
    ''' <summary>
    ''' Stones fill the box minus one pixel, leaving a one-pixel gap between neighbours.
    ''' </summary>
    Private Sub H黑子(Pp As Point, ByRef g As Graphics)
        g.FillEllipse(Brushes.Black, Pp.X, Pp.Y, 格大小 - 1, 格大小 - 1)
    End Sub
    Private Sub H白子(Pp As Point, ByRef g As Graphics)
        g.FillEllipse(Brushes.White, Pp.X, Pp.Y, 格大小 - 1, 格大小 - 1)
        g.DrawEllipse(Pens.Black, Pp.X, Pp.Y, 格大小 - 1, 格大小 - 1)
    End Sub
    Private Sub H数字(Pp As Point, sz As String, HB As Integer, ByRef g As Graphics)

        Dim FZ As System.Drawing.Font
        Dim syf As System.Drawing.Brush
        ' HB = 1 means the number sits on a black stone and is drawn white; any other value draws
        ' it black.
        If HB = 1 Then syf = New SolidBrush(Color.White) Else syf = New SolidBrush(Color.Black)
        Dim x2 As Single = 格大小 * 0.1
        ' Font size and text box depend on the digit count, with the larger size chosen when
        ' Amain.MyQjF.Is小字体 is set or DpiX is above 150. One digit on cell 36 gives 18.9 rather
        ' than 16 points. Longer strings leave FZ as Nothing and draw nothing, which is why the
        ' dispose below checks it.
        Select Case sz.Length
            Case 1
                Dim position As New RectangleF(Pp.X + x2 * 2, Pp.Y + x2, 格大小, 格大小)
                Dim sz_x As Single
                If Amain.MyQjF.Is小字体 Or g.DpiX > 150 Then
                    sz_x = 格大小 / 3.8 * 2
                Else
                    sz_x = 格大小 / 4.5 * 2
                End If
                If Is数字加粗 Then
                    FZ = New System.Drawing.Font("宋体", sz_x, FontStyle.Bold)
                Else
                    FZ = New System.Drawing.Font("宋体", sz_x)
                End If

                g.DrawString(sz, FZ, syf, position)
            Case 2
                Dim sz1 As Single
                Dim position As New RectangleF(Pp.X + x2, Pp.Y + x2 * 1.6, 格大小, 格大小 - x2)  '设置显示位置
                sz1 = 格大小 / 5 * 2
                If Amain.MyQjF.Is小字体 Or g.DpiX > 150 Then
                    sz1 = 格大小 / 5 * 2
                Else
                    sz1 = 格大小 / 6 * 2
                End If
                If Is数字加粗 Then
                    FZ = New System.Drawing.Font("宋体", sz1, FontStyle.Bold)
                Else
                    FZ = New System.Drawing.Font("宋体", sz1)
                End If
                g.DrawString(sz, FZ, syf, position) '调用DrawString方法在graphics对象上进行数字绘制

            Case 3
                Dim position As New RectangleF(Pp.X - x2 * 0, Pp.Y + x2 * 2, 格大小 + x2, 格大小 - x2 * 2)  '设置显示位置
                Dim sz_x As Single
                If Amain.MyQjF.Is小字体 Or g.DpiX > 150 Then
                    sz_x = 格大小 / 5.7 * 2
                Else
                    sz_x = 格大小 / 7 * 2
                End If
                ' Three-digit numbers use a different face and are never bold.
                FZ = New System.Drawing.Font("sysyetm", sz_x)
                g.DrawString(sz, FZ, syf, position) '调用DrawString方法在graphics对象上进行数字绘制

        End Select
        syf.Dispose()
        If FZ IsNot Nothing Then FZ.Dispose()
    End Sub
    Private Sub H记号(Pp As Point, Mode As Integer, HB As Integer, ByRef g As Graphics)
        ' x2 is a tenth of a cell, and mark shapes are laid out in tenths from the box corner. HB
        ' = 1 gives a white mark for a black stone, anything else black. Mode 1 is a triangle, 2 a
        ' filled bar, 3 a dot and 4 two horizontal bars; other modes draw nothing.
        Dim x2 As Single = 格大小 * 0.1
        Dim syf As System.Drawing.Brush = Brushes.White
        If HB <> 1 Then syf = Brushes.Black
        Select Case Mode
            Case 1
                Dim Pts(2) As Point
                Pts(0).X = x2 * 5 : Pts(0).Y = x2 * 2
                Pts(1).X = x2 * 2 : Pts(1).Y = x2 * 7
                Pts(2).X = x2 * 8 : Pts(2).Y = x2 * 7
                For ff = 0 To 2
                    ' Each vertex is moved onto the box, less half a tenth of a cell.
                    Pts(ff).X += Pp.X - x2 * 0.5
                    Pts(ff).Y += Pp.Y - x2 * 0.5
                Next
                g.FillPolygon(syf, Pts)
            Case 2
                g.FillRectangle(syf, New RectangleF(Pp.X + x2 * 2.3, Pp.Y + x2 * 3.2, x2 * 5, x2 * 3))
            Case 3
                g.FillEllipse(syf, New RectangleF(Pp.X + x2 * 2.3, Pp.Y + x2 * 2.3, x2 * 4.5, x2 * 4.5))
            Case 4
                g.FillRectangle(syf, New RectangleF(Pp.X + x2 * 2.3, Pp.Y + x2 * 2.8, x2 * 5, x2 * 1))
                g.FillRectangle(syf, New RectangleF(Pp.X + x2 * 2.3, Pp.Y + x2 * 5.6, x2 * 5, x2 * 1))
        End Select
    End Sub
    Private Sub H字母(Pp As Point, s As Char, ByRef g As Graphics)
        ' Letters are always blue in a font of half a cell plus 2, with no stone beneath them.
        Dim syf As System.Drawing.Brush = New SolidBrush(Color.Blue)
        Dim sz_x As Single
        Dim x2 As Single = 格大小 * 0.1
        Dim FZ As System.Drawing.Font
        Dim position As New RectangleF(Pp.X + x2 * 2.2, Pp.Y + x2, 格大小 - x2 * 4, 格大小 - x2)  '设置显示位置
        sz_x = 格大小 / 2 + 2
        FZ = New System.Drawing.Font("宋体", sz_x)
        g.DrawString(s, FZ, syf, position) '调用DrawString方法在graphics对象上进行数字绘制
    End Sub
#End Region
    '打印棋盘上的一个点
    Private Sub HQzPoint(p As Point, HBqz As Integer, ByRef g As Graphics)
        ' Decodes one cell value: -99 is a black stone and -100 a white one. 1..999 is a black
        ' stone numbered n, and 1001..1999 a white stone numbered n - 1000. 2001..2005 is a black
        ' stone carrying mark n - 2000. Values such as 0, 1000, 2000 or 2006 and up fall in no
        ' range and draw nothing.
        Select Case HBqz
            Case -99
                H黑子(p, g)
            Case -100
                H白子(p, g)
        End Select
        If HBqz > 0 And HBqz < 1000 Then '打印棋子数字  黑
            H黑子(p, g)
            H数字(p, HBqz.ToString, 1, g)
        End If
        If HBqz > 1000 And HBqz < 2000 Then '打印白棋子数字
            H白子(p, g)
            H数字(p, (HBqz - 1000).ToString, -1, g)
        End If
        If HBqz > 2000 And HBqz < 2006 Then     '更换记号
            H黑子(p, g)
            H记号(p, HBqz - 2000, 1, g)
        End If
        ' Odd codes here give a black stone with mark (-n - 51) / 2 and even codes a white stone
        ' with mark (-n - 52) / 2, so -53 and -54 both give mark 1 and -61 and -62 give mark 5.
        If HBqz < -52 And HBqz > -63 Then
            If HBqz Mod 2 = 0 Then   '打印白记号
                H白子(p, g)
                H记号(p, (HBqz * -1 - 52) / 2, -1, g)
            Else
                H黑子(p, g)
                H记号(p, (HBqz * -1 - 51) / 2, 1, g)
            End If
        End If
        If HBqz < 0 And HBqz > -27 Then
            ' -1..-26 become character codes 65..90, capitals A..Z.
            Dim s As Char = Chr(Math.Abs(HBqz) + 64)
            H字母(p, s, g)
        End If
        If HBqz < -26 And HBqz > -53 Then
            ' -27..-52 become 97..122, lowercase a..z.
            Dim s As Char = Chr(Math.Abs(HBqz) + 70)
            H字母(p, s, g)
        End If
    End Sub
    '打印棋盘
    Public Function 智能判断是否用粗体(G As Integer(,)) As Boolean
        ' Counts positive codes, which include every numbered stone, over indexes 1..19; more than
        ' 100 of them turns bold off.
        Dim cc As Integer = 0
        For i = 1 To 19
            For j = 1 To 19
                If G(i, j) > 0 Then cc += 1
            Next
        Next
        If cc > 100 Then Return False Else Return True
    End Function
    Public Sub 打印棋盘上棋子(ByVal Kgg(,) As Integer, ByRef g As Graphics)
        Dim GS(19, 19) As Integer
        Dim dP As Point
        Dim Nm As Integer = 0
        dP = New Point(0, 0)
        For i = 1 To 19
            For j = 1 To 19
                GS(i, j) = Kgg(i, j)
                If GS(i, j) <> 0 Then
                    ' Subtracting Dx1 - 1 and Dy1 - 1 makes the window's first column and row 1
                    ' before the pixel conversion, e.g. Dx1 = 5 sends column 7 to 3.
                    If i >= Dx1 And i <= Dx2 And j >= Dy1 And j <= Dy2 Then
                        dP.X = i - Dx1 + 1
                        dP.Y = j - Dy1 + 1
                        HQzPoint(棋盘PointTo像素Point(dP), GS(i, j), g)
                    End If
                End If
            Next
        Next
    End Sub
    Public Sub 打印打劫(Bj(,) As Integer, NewZs As Integer, g As Graphics)
        Dim LMj As Integer, p As Point = Nothing, P1 As Point = Nothing
        ' Rows start at column 1, with their boxes 1.2 cells below the box of the window's last
        ' row.
        Dim Pdj = Me.棋盘PointTo像素Point(New Point(1, Dy2 - Dy1 + 1))
        Pdj = 像素PointY加(Pdj, 1.2)
        ' Window width in cells, handed to the position helpers as the row length.
        LMj = 1 + Dx2 - Dx1
        p = New Point(1, 1)
        For i As Integer = 1 To NewZs
            ' Each row lists the nonzero codes of Bj(i, 1..100) in order, then a black two-bar
            ' mark, then the code in Bj(i, 0). Bj therefore needs columns 0..100 and rows up to
            ' NewZs, and zero entries are skipped without moving p.
            For j As Integer = 1 To 100
                If Bj(i, j) <> 0 Then
                    P1 = 像素PointXY加(Pdj, p.X - 1, p.Y - 1)
                    HQzPoint(P1, Bj(i, j), g)
                    p = 计算劫位置(p, LMj)
                End If
            Next
            P1 = 像素PointXY加(Pdj, p.X - 1, p.Y - 1)
            H记号(P1, 4, -1, g)
            p = 计算劫位置(p, LMj)
            P1 = 像素PointXY加(Pdj, p.X - 1, p.Y - 1)
            HQzPoint(P1, Bj(i, 0), g)
            p = 计算换劫位置(p, LMj)
        Next
    End Sub


    ''' <summary>
    ''' Fills XX/YY from index 1 and returns the count. Mo is the centre line for odd sizes and 0
    ''' for even ones. Under 9 lines there is only a centre point, 9–10 use 3-3 points, 11–14 use
    ''' 4-4 points, and odd sizes from 15 up add side points at Mo. For 19 lines, 4, 10 and 16 give
    ''' nine points.
    ''' </summary>
    Public Function 带回星位(XX() As Integer, YY() As Integer, Dx As Integer) As Integer
        ' For example, 13 gives Mo = 7 and five points (4,4), (4,10), (10,4), (10,10) and (7,7),
        ' while 16 gives Mo = 0 and only the four corners.
        Dim Mo As Integer
        If (Dx Mod 2) = 1 Then
            Mo = (Dx \ 2 + 1)
        Else
            Mo = 0
        End If

        Dim no As Integer = 0

        ' An even size below 9, such as 8, returns no points at all.
        If Dx < 9 Then
            If Mo > 0 Then
                no += 1
                XX(no) = Mo
                YY(no) = Mo
            End If
            Return no
        ElseIf Dx < 11 Then
            no += 1
            XX(no) = 3
            YY(no) = 3
            no += 1
            XX(no) = 3
            YY(no) = Dx - 2
            no += 1
            XX(no) = Dx - 2
            YY(no) = 3
            no += 1
            XX(no) = Dx - 2
            YY(no) = Dx - 2
            If Mo > 0 Then
                no += 1
                XX(no) = Mo
                YY(no) = Mo
            End If
            Return no
        ElseIf Dx < 15 Then
            no += 1
            XX(no) = 4
            YY(no) = 4
            no += 1
            XX(no) = 4
            YY(no) = Dx - 3
            no += 1
            XX(no) = Dx - 3
            YY(no) = 4
            no += 1
            XX(no) = Dx - 3
            YY(no) = Dx - 3
            If Mo > 0 Then
                no += 1
                XX(no) = Mo
                YY(no) = Mo
            End If
            Return no
        Else
            no += 1
            XX(no) = 4
            YY(no) = 4
            no += 1
            XX(no) = 4
            YY(no) = Dx - 3
            no += 1
            XX(no) = Dx - 3
            YY(no) = 4
            no += 1
            XX(no) = Dx - 3
            YY(no) = Dx - 3
            ' Even sizes from 15 up stop at the four corner points.
            If Mo = 0 Then Return no

            no += 1
            XX(no) = 4
            YY(no) = Mo

            no += 1
            XX(no) = Mo
            YY(no) = 4

            no += 1
            XX(no) = Dx - 3
            YY(no) = Mo

            no += 1
            XX(no) = Mo
            YY(no) = Dx - 3

            If Mo > 0 Then
                no += 1
                XX(no) = Mo
                YY(no) = Mo
            End If
            Return no
        End If
    End Function
End Class
End Namespace
