' Renders a Go board with GDI+: a background picture is chosen, then grid lines, a border and star
' points are drawn with Ge pixels between lines, and stones, numbers, letters, marks and faces are
' painted into Ge-sized cells. Intersections are 1-based; 棋盘PointTo像素Point gives the top-left
' corner of the cell centred on an intersection in full-board pixels, and 全像素Point切割像素Point shifts
' that into the window between LinePoint1 and LinePoint2 that HQPNew_ or HQP_1 crops out. 原图 only
' gets its grid when HQPNew_ runs, and H删子 copies cells back from 原图, so HQPNew_ should come
' first. 打印棋盘上棋子 walks a 19×19 array and passes each non-zero code to 画一子, which turns it into
' calls to the drawing routines.
Imports 围棋题目.Tu.图片处理

Namespace OBRONO
Partial Friend Class F棋盘

    ''' <summary>
    ''' Top-left and bottom-right intersections (1-based) of the part of the board that is shown;
    ''' the full board is (1,1) to (棋盘大小,棋盘大小).
    ''' </summary>
    Public LinePoint1 As Point
    Public LinePoint2 As Point
    Public Left As Integer
    Public Top As Integer
    ''' <summary>
    ''' Pixel distance between neighbouring lines, which is also the side of the square cell each
    ''' stone, number or mark is drawn into.
    ''' </summary>
    Public Ge As Single
    Public Is数字加粗 As Boolean = False
    Public 棋盘大小 As Integer   '边长
    ''' <summary>
    ''' 原图 is the background at GetZsize pixels a side, with grid lines added by HQPNew_; 无线原图 is
    ''' the bare background at 4.2·Ge, used to paint line-free patches.
    ''' </summary>
    Private 原图, 无线原图 As Bitmap
    ''' <summary>
    ''' Field initialisers run before any constructor body, so this reads the global setting once,
    ''' when the object is created.
    ''' </summary>
    Public Is小字体 As Boolean = AMain.MyQjF.Is小字体
    Private 棋盘图 As Bitmap
    Private 黑子图, 白子图 As Bitmap
    Private 黑笑脸图, 白笑脸图 As Bitmap
    Private 黑大 As Bitmap
    Private 白大 As Bitmap
    ''' <summary>
    ''' Offset of the first line from the image corner; init sets it equal to (Left, Top).
    ''' </summary>
    Public 边距 As Point
    ''' <summary>
    ''' When False, 棋盘PointTo像素Point uses 边距 instead of Left/Top, cleared cells are filled white,
    ''' and letters and marks are drawn black.
    ''' </summary>
    Public is图形棋盘 As Boolean = True
    Public is图形棋子 As Boolean = True

    Public is电脑屏幕 As Boolean = False


    Sub New()

        棋盘大小 = 19
        ' Integer division of the screen width; e.g. a working area 1920 wide gives Ge = 54.
        Ge = My.Computer.Screen.WorkingArea.Width \ 35
        LinePoint1.X = 1
        LinePoint1.Y = 1
        LinePoint2.X = 19
        LinePoint2.Y = 19
        init()
    End Sub
    Sub New(ByVal MGe As Integer, ByVal QPSize As Integer, ByVal P1 As Point, ByVal P2 As Point)

        棋盘大小 = QPSize
        LinePoint1 = P1
        LinePoint2 = P2
        Ge = MGe
        init()
    End Sub
    Sub New(ByVal MGe As Integer, ByVal QPSize As Integer)
        棋盘大小 = QPSize
        LinePoint1 = New Point(1, 1)
        LinePoint2 = New Point(QPSize, QPSize)
        Ge = MGe
        init()
    End Sub
    ''' <summary>
    ''' The first line sits 0.6*Ge in, so the lines of a GetZsize board are Ge apart.
    ''' </summary>
    Private Sub init()
        Left = Ge * 0.6
        Top = Ge * 0.6
        边距 = New Point(Left, Top)
        黑子图 = My.Resources.黑3
        白子图 = My.Resources.白棋3
        黑笑脸图 = My.Resources.黑小笑
        白笑脸图 = My.Resources.白小笑
        换棋盘(1)
    End Sub

    ''' <summary>
    ''' Codes 0, 2 and any unknown code use bb0, 1 uses bb1, and 3–5 use a plain 540×540 colour
    ''' fill. Both 原图 and 无线原图 are rebuilt afterwards, so any grid drawn on 原图 earlier is lost.
    ''' </summary>
    Sub 换棋盘(ByVal H As Integer)

        Select Case H
            Case 0 : 棋盘图 = New Bitmap(My.Resources.bb0)
            Case 1 : 棋盘图 = New Bitmap(My.Resources.bb1)
            Case 2 : 棋盘图 = New Bitmap(My.Resources.bb0)
            Case 3 : 棋盘图 = New Bitmap(540, 540)
                Dim G1 As Graphics = Graphics.FromImage(棋盘图)
                G1.Clear(Color.SeaGreen)
                G1.Dispose()
            Case 4 : 棋盘图 = New Bitmap(540, 540)
                Dim G2 As Graphics = Graphics.FromImage(棋盘图)
                G2.Clear(Color.WhiteSmoke)
                G2.Dispose()
            Case 5 : 棋盘图 = New Bitmap(540, 540)
                Dim G3 As Graphics = Graphics.FromImage(棋盘图)
                G3.Clear(Color.Orange)
                G3.Dispose()
            Case Else : 棋盘图 = New Bitmap(My.Resources.bb0)
        End Select

        原图 = 放大方形体高(放大方形体宽(棋盘图, GetZsize), GetZsize)
        无线原图 = 放大方形体高(放大方形体宽(棋盘图, Ge * 4.2), Ge * 4.2)

    End Sub


    ''' <summary>
    ''' Draws the grid, the thicker border and the star points onto G in full-board pixel
    ''' coordinates, starting at (Left, Top).
    ''' </summary>
    Private Sub Hqp(ByVal G As Graphics)


        Dim NC As Integer = 255
        Dim n3 As Integer = 0
        Dim N4 As Integer = 0
        Dim N5 As Integer = 0

        Dim s As Integer = 棋盘大小 - 1
        ' Scales 25 units to one line spacing. For Ge=40 and 19 lines: GetZsize=768, Left=24, so
        ' (768−48)/18/25 = 1.6 and 25·1.6 = 40 = Ge.
        Dim 棋盘线比例 As Single = (GetZsize - Left * 2) / s / 25
        Dim mXG, mYG As UInt32
        Dim Jin As Single

        Dim NCW As Integer
        ' Line width grows with cell size: 1 below 40, 2 below 60, otherwise Ge\25 (e.g. Ge=80
        ' gives 3).
        If Ge < 40 Then
            Jin = 1
        ElseIf Ge < 60 Then
            Jin = 2
        Else
            Jin = Ge \ 25
        End If
        If is电脑屏幕 Then Jin = 1

        Dim K As New Pen(Color.FromArgb(n3, N4, N5), 2 * 棋盘线比例)
        Dim Kb As New Pen(Color.FromArgb(n3, N4, N5), Jin)

        For mXG = 1 To 棋盘大小
            G.DrawLine(Kb, Left, ((mXG - 1) * 25 * 棋盘线比例 + Top), (25 * s * 棋盘线比例 + Left), ((mXG - 1) * 25 * 棋盘线比例 + Top))
        Next
        For mYG = 1 To 棋盘大小
            G.DrawLine(Kb, ((mYG - 1) * 25 * 棋盘线比例 + Left), Top, ((mYG - 1) * 25 * 棋盘线比例 + Left), s * 25 * 棋盘线比例 + Top)
        Next

        ' The border pen is 2·ratio wide, about 2·Ge/25, so it stays thicker than the inner lines
        ' until Ge is large.
        G.DrawRectangle(K, Left, Top, s * 25 * 棋盘线比例, s * 25 * 棋盘线比例)

        Dim aXG(20), aYG(20) As Integer
        ' 带回星位 fills the arrays from index 1 and returns how many star points there are; each one
        ' becomes a dot 6·ratio across, centred on its intersection.
        NCW = 围棋公用.带回星位(aXG, aYG, 棋盘大小)

        For mm As Integer = 1 To NCW
            Dim XXG As UInt32 = (aXG(mm) - 1) * 25 * 棋盘线比例 + Left
            Dim YYG As UInt32 = (aYG(mm) - 1) * 25 * 棋盘线比例 + Top
            Dim Ppp As Pen = Pens.Black
            Dim SBK As New SolidBrush(Color.FromArgb(n3, N4, N5))
            G.FillEllipse(SBK, XXG - 3 * 棋盘线比例, YYG - 3 * 棋盘线比例, 6 * 棋盘线比例, 6 * 棋盘线比例)
        Next


    End Sub
    ''' <summary>
    ''' Draws a black-lined grid into a temporary bitmap, crops it to the LinePoint1–LinePoint2
    ''' window, and draws that onto GG. It uses its own line widths and never touches 原图.
    ''' </summary>
    Sub HQP_1(ByVal GG As Graphics)
        Dim hhcx As Integer
        hhcx = (Ge * 20)
        Dim GLocal As Graphics
        Dim NCW As Integer

        ' Ge·20 pixels is enough for a 19-line board, whose full size is 19.2·Ge.
        Dim B As New Bitmap(hhcx, hhcx)
        Dim TP1, Tp2 As System.Drawing.Point
        GLocal = Graphics.FromImage(B)
        Dim s As Integer = 棋盘大小 - 1
        Dim XXgg As Integer = 0.6 * Ge
        Dim YYgg As Integer = 0.6 * Ge
        Dim mXG, mYG As UInt32
        Dim Jin As Single


        ' Line width Ge/80+1 (e.g. Ge=40 gives 1.5), forced to 1 below Ge=20 and reduced by 10%
        ' below 40; the border later uses twice this, plus 25% above Ge=40.
        Jin = Ge / 80 + 1
        If Ge < 20 Then
            Jin = 1
        ElseIf Ge < 40 Then
            Jin = Jin * 0.9
        End If

        Dim 棋盘线比例 As Single = (GetZsize - XXgg * 2) / s / 25


        Dim K As New Pen(Color.Black, Jin)
        For mXG = 1 To 棋盘大小
            GLocal.DrawLine(K, XXgg, ((mXG - 1) * 25 * 棋盘线比例 + YYgg), (25 * s * 棋盘线比例 + XXgg), ((mXG - 1) * 25 * 棋盘线比例 + YYgg))
        Next
        For mYG = 1 To 棋盘大小
            GLocal.DrawLine(K, ((mYG - 1) * 25 * 棋盘线比例 + XXgg), YYgg, ((mYG - 1) * 25 * 棋盘线比例 + XXgg), s * 25 * 棋盘线比例 + YYgg)
        Next
        If Ge > 40 Then Jin = Jin * 1.25
        K = New Pen(Color.Black, 2 * Jin)
        GLocal.DrawRectangle(K, XXgg, YYgg, s * 25 * 棋盘线比例, s * 25 * 棋盘线比例)
        Dim aXG(20), aYG(20) As Integer
        NCW = 围棋公用.带回星位(aXG, aYG, 棋盘大小)

        For mm As Integer = 1 To NCW
            Dim XXG As UInt32 = (aXG(mm) - 1) * 25 * 棋盘线比例 + XXgg
            Dim YYG As UInt32 = (aYG(mm) - 1) * 25 * 棋盘线比例 + YYgg
            Dim Ppp As Pen = Pens.Black
            GLocal.FillEllipse(Brushes.Black, XXG - 3 * 棋盘线比例, YYG - 3 * 棋盘线比例, 6 * 棋盘线比例, 6 * 棋盘线比例)
        Next

        ' Top-left corners of the cells around the two window corners, in full-board pixels.
        TP1 = New Point((LinePoint1.X - 1) * Ge + XXgg - Ge / 2, (LinePoint1.Y - 1) * Ge + YYgg - Ge / 2)
        Tp2 = New Point((LinePoint2.X - 1) * Ge + XXgg - Ge / 2, (LinePoint2.Y - 1) * Ge + YYgg - Ge / 2)
        ' Cell corner minus 0.1·Ge lands on the window's grid origin: (LinePoint1.X−1)·Ge + 0.6·Ge
        ' − 0.5·Ge − 0.1·Ge = (LinePoint1.X−1)·Ge. The clamp absorbs rounding below zero. Adding
        ' 1.1·Ge to the far corner takes in its cell plus the same margin; e.g. Ge=40 on the full
        ' board gives 0..768.
        TP1.X -= 0.1 * Ge : TP1.Y -= 0.1 * Ge
        If TP1.X < 0 Then TP1.X = 0
        If TP1.Y < 0 Then TP1.Y = 0
        Tp2.X += 1.1 * Ge : Tp2.Y += 1.1 * Ge

        Dim X1 As UInt32 = Tp2.X - TP1.X
        Dim Y1 As UInt32 = Tp2.Y - TP1.Y
        ' 边距 and XXgg both hold 0.6·Ge rounded to an integer, so by default the crop lands at GG's
        ' origin.
        GG.DrawImage(B, New Rectangle(边距.X - XXgg, 边距.Y - YYgg, Tp2.X - TP1.X, Tp2.Y - TP1.Y), New Rectangle(TP1.X, TP1.Y, Tp2.X - TP1.X, Tp2.Y - TP1.Y), GraphicsUnit.Pixel)
        GLocal.Dispose() : B.Dispose()
    End Sub


    ''' <summary>
    ''' Counts positive entries in rows and columns 1–19, so G must allow index 19; 100 or fewer
    ''' gives True, more gives False.
    ''' </summary>
    Function 智能判断是否用粗体_(ByVal G(,) As Integer) As Boolean
        Dim TotalCount As Integer = 0
        Dim m1 As Integer = 1
        Dim m2 As Integer

        For m1 = 1 To 19
            For m2 = 1 To 19
                If G(m1, m2) > 0 Then TotalCount += 1
            Next
        Next
        If TotalCount > 100 Then
            Return False
        Else
            Return True
        End If


    End Function
    ''' <summary>
    ''' Sets P.Image to a copy of the background sized to Ge·20, draws the grid onto 原图, then either
    ''' draws the grid straight onto P.Image (full board) or copies the cropped window from 原图. P is
    ''' resized to match.
    ''' </summary>
    Sub HQPNew_(ByVal P As PictureBox)


        Dim B = New Bitmap(棋盘图)
        ' The resized copy is what P keeps; B is only the source for resizing and is disposed
        ' straight away.
        P.Image = 放大方形体宽(放大方形体高(B, Ge * 20), Ge * 20)
        B.Dispose()
        Dim GLocal As Graphics
        GLocal = Graphics.FromImage(原图)
        ' Draws the grid on 原图 so that H删子 can restore cells with their lines intact; each call
        ' draws the lines again on top.
        Hqp(GLocal)
        Dim TP1, Tp2 As System.Drawing.Point
        ' Full-board case: P.Image is used uncropped and gets its own grid.
        If LinePoint1.X = 1 And LinePoint1.Y = 1 And LinePoint2.X = 棋盘大小 And LinePoint2.Y = 棋盘大小 Then
            '默认时的方法
            P.Size = New Point(GetZsize, GetZsize)
            Dim G11 As Graphics
            G11 = Graphics.FromImage(P.Image)
            Hqp(G11)
            G11.Dispose()
        Else
            ' Draws the grid on 原图 a second time in this call before the crop is copied.
            Hqp(GLocal)
            TP1 = 棋盘PointTo像素Point(LinePoint1) : Tp2 = 棋盘PointTo像素Point(LinePoint2)
            ' Same origin arithmetic as in HQP_1: the crop starts at (LinePoint1−1)·Ge, which is
            ' the shift that 全像素Point切割像素Point removes when stones are placed.
            TP1.X -= 0.1 * Ge : TP1.Y -= 0.1 * Ge
            If TP1.X < 0 Then TP1.X = 0
            If TP1.Y < 0 Then TP1.Y = 0
            Tp2.X += 1.1 * Ge : Tp2.Y += 1.1 * Ge
            Dim X1 As UInt32 = Tp2.X - TP1.X
            Dim Y1 As UInt32 = Tp2.Y - TP1.Y
            Dim G11 As Graphics
            G11 = Graphics.FromImage(P.Image)
            ' The window is copied to P.Image's origin at 1:1 scale, so later drawing into P.Image
            ' uses cropped pixel coordinates.
            G11.DrawImage(原图, New Rectangle(0, 0, Tp2.X - TP1.X, Tp2.Y - TP1.Y), New Rectangle(TP1.X, TP1.Y, Tp2.X - TP1.X, Tp2.Y - TP1.Y), GraphicsUnit.Pixel)
            P.Size = New Point(X1, Y1)
            G11.Dispose()

        End If
        GLocal.Dispose()
    End Sub
    ''' <summary>
    ''' Rounds a full-board pixel to the nearest intersection. With Ge=40 and Left=24, x=90 gives
    ''' 66/40=1.65, so XG=2.65 and XG3=2; the fraction .65 exceeds .5, giving 3 (intersection 3 is
    ''' at 104, closer than intersection 2 at 64).
    ''' </summary>
    Function 像素PointTo棋盘Point(ByVal Pp As Point) As Point
        Dim XG As Single
        Dim YG As Single
        Dim XG3 As Single
        Dim YG3 As Single

        Dim TP As New Point(1, 1)
        XG = (Pp.X - Left) / Ge + 1
        YG = (Pp.Y - Top) / Ge + 1
        XG3 = (Pp.X - Left) \ Ge + 1
        YG3 = (Pp.Y - Top) \ Ge + 1
        TP.X = XG3
        If (XG - XG3) > 0.5 Then TP.X += 1
        TP.Y = YG3
        If (YG - YG3) > 0.5 Then TP.Y += 1
        Return TP
    End Function
    ''' <summary>
    ''' Returns the top-left corner of the Ge square centred on intersection p, in full-board
    ''' pixels; e.g. Ge=40, p=(3,3) gives 2·40 + 24 − 20 = 84.
    ''' </summary>
    Function 棋盘PointTo像素Point(ByVal p As Point) As Point
        Dim TP As New Point(1, 1)
        If is图形棋盘 Then
            TP.X = (p.X - 1) * Ge + Left - Ge / 2
            TP.Y = (p.Y - 1) * Ge + Top - Ge / 2
        Else
            TP.X = (p.X - 1) * Ge + 边距.X - Ge / 2
            TP.Y = (p.Y - 1) * Ge + 边距.Y - Ge / 2
        End If

        Return TP
    End Function
    ''' <summary>
    ''' Converts a position counted from the window's first line into full-board intersections, e.g.
    ''' (1,1) with LinePoint1=(5,3) becomes (5,3).
    ''' </summary>
    Function 切割棋盘Point全棋盘Point_(ByVal p As Point) As Point
        Dim TP As New Point(1, 1)
        TP.X = p.X + LinePoint1.X - 1
        TP.Y = p.Y + LinePoint1.Y - 1
        Return TP
    End Function
    ''' <summary>
    ''' Adds the window's pixel origin; the inverse of 全像素Point切割像素Point below.
    ''' </summary>
    Function 切割像素Point全像素Point(ByVal p As Point) As Point
        Dim TP As New Point(1, 1)
        TP.X = p.X + (LinePoint1.X - 1) * Ge
        TP.Y = p.Y + (LinePoint1.Y - 1) * Ge
        Return TP
    End Function
    ''' <summary>
    ''' Subtracts the window origin (LinePoint1−1)·Ge, which matches the crop origin used by HQPNew_
    ''' and HQP_1.
    ''' </summary>
    Function 全像素Point切割像素Point(ByVal p As Point) As Point
        Dim TP As New Point(1, 1)
        TP.X = p.X - (LinePoint1.X - 1) * Ge
        TP.Y = p.Y - (LinePoint1.Y - 1) * Ge
        Return TP
    End Function
    ''' <summary>
    ''' Erases a stone by copying the matching Ge square from 原图, so the lines drawn there by
    ''' HQPNew_ come back.
    ''' </summary>
    Sub H删子(ByVal p As Point, ByVal G As Graphics)
        Dim TP, TP2 As Point


        TP = 全像素Point切割像素Point(棋盘PointTo像素Point(p))
        TP2 = 切割像素Point全像素Point(TP)
        ' The destination is in cropped pixels (TP); the source is the same cell in full-board
        ' pixels (TP2).
        G.DrawImage(原图, New Rectangle(TP.X, TP.Y, Ge, Ge), New Rectangle(TP2.X, TP2.Y, Ge, Ge), GraphicsUnit.Pixel)
    End Sub

    ''' <summary>
    ''' Face overlays are drawn inset by one pixel at Ge−1 a side, on top of a stone that 画一子 has
    ''' already drawn.
    ''' </summary>
    Sub H黑笑(ByVal p As Point, ByVal G As Graphics)
        Dim TP As Point
        TP = 智能计算p(p)
        Dim NW As Integer = 黑笑脸图.Width
        ' The image width is used for both source sides, so the whole picture is only taken when
        ' it is square.
        G.DrawImage(黑笑脸图, New Rectangle(TP.X + 1, TP.Y + 1, Ge - 1, Ge - 1), New Rectangle(0, 0, NW, NW), GraphicsUnit.Pixel)
    End Sub
    ''' <summary>
    ''' Same placement as H黑笑, reading the image from resources on each call.
    ''' </summary>
    Sub H黑沮丧(ByVal p As Point, ByVal G As Graphics)
        Dim TP As Point
        TP = 智能计算p(p)
        Dim NW As Integer = My.Resources.黑沮丧.Width
        G.DrawImage(My.Resources.黑沮丧, New Rectangle(TP.X + 1, TP.Y + 1, Ge - 1, Ge - 1), New Rectangle(0, 0, NW, NW), GraphicsUnit.Pixel)
    End Sub
    Sub H白沮丧(ByVal p As Point, ByVal G As Graphics)
        Dim TP As Point
        TP = 智能计算p(p)
        Dim NW As Integer = My.Resources.白沮丧.Width
        G.DrawImage(My.Resources.白沮丧, New Rectangle(TP.X + 1, TP.Y + 1, Ge - 1, Ge - 1), New Rectangle(0, 0, NW, NW), GraphicsUnit.Pixel)
    End Sub
    Sub H黑哭(ByVal p As Point, ByVal G As Graphics)
        Dim TP As Point
        TP = 智能计算p(p)
        Dim NW As Integer = My.Resources.黑大哭.Width
        G.DrawImage(My.Resources.黑大哭, New Rectangle(TP.X + 1, TP.Y + 1, Ge - 1, Ge - 1), New Rectangle(0, 0, NW, NW), GraphicsUnit.Pixel)
    End Sub
    Sub H白哭(ByVal p As Point, ByVal G As Graphics)
        Dim TP As Point
        TP = 智能计算p(p)
        Dim NW As Integer = My.Resources.白大哭.Width
        G.DrawImage(My.Resources.白大哭, New Rectangle(TP.X + 1, TP.Y + 1, Ge - 1, Ge - 1), New Rectangle(0, 0, NW, NW), GraphicsUnit.Pixel)
    End Sub

    Sub H白笑(ByVal p As Point, ByVal G As Graphics)
        Dim TP As Point
        TP = 智能计算p(p)
        Dim NW As Integer = 白笑脸图.Width
        G.DrawImage(白笑脸图, New Rectangle(TP.X + 1, TP.Y + 1, Ge - 1, Ge - 1), New Rectangle(0, 0, NW, NW), GraphicsUnit.Pixel)
    End Sub
    ''' <summary>
    ''' Uses the stone bitmap when is图形棋子 is set; otherwise a black disc Ge−1 across with a white
    ''' outline.
    ''' </summary>
    Sub H黑子(ByVal p As Point, ByVal G As Graphics)
        Dim TP As Point
        TP = 智能计算p(p)
        If is图形棋子 Then
            Dim NW As Integer = 黑子图.Width
            G.DrawImage(黑子图, New Rectangle(TP.X, TP.Y, Ge, Ge), New Rectangle(0, 0, NW, NW), GraphicsUnit.Pixel)
        Else

            ' Outline width Ge/80+1, e.g. 1.5 for Ge=40.
            Dim mm As Single

            mm = Ge / 80 + 1

            G.FillEllipse(Brushes.Black, TP.X + 0, TP.Y + 0, Ge - 1, Ge - 1)

            Dim K As New Pen(Color.White, mm)
            '  挨着棋盘的边线
            G.DrawEllipse(K, TP.X, TP.Y, Ge - 1, Ge - 1)
        End If
    End Sub
    ''' <summary>
    ''' Mirror of H黑子 with the colours swapped: a white disc with a black outline.
    ''' </summary>
    Sub H白子(ByVal p As Point, ByVal G As Graphics)
        Dim TP As Point
        TP = 智能计算p(p)
        If is图形棋子 Then
            Dim NW As Integer = 白子图.Width
            G.DrawImage(白子图, New Rectangle(TP.X, TP.Y, Ge, Ge), New Rectangle(0, 0, NW, NW), GraphicsUnit.Pixel)
        Else


            Dim mm As Single

            mm = Ge / 80 + 1

            G.FillEllipse(Brushes.White, TP.X + 0, TP.Y + 0, Ge - 1, Ge - 1)

            Dim K As New Pen(Color.Black, mm)
            '  挨着棋盘的边线
            G.DrawEllipse(K, TP.X, TP.Y, Ge - 1, Ge - 1)
        End If
    End Sub
    ''' <summary>
    ''' HB=1 gives white digits for black stones; any other value gives black. Only strings of 1–3
    ''' characters are drawn; longer ones are skipped without output.
    ''' </summary>
    Sub H数字(ByVal P As Point, ByVal SZ As String, ByVal HB As Integer, ByRef g As Graphics)
        Dim TP As Point
        TP = 智能计算p(P)
        Dim SB As New SolidBrush(Color.White)
        If HB = 1 Then
            SB = New SolidBrush(Color.White)
        Else

            SB = New SolidBrush(Color.Black)
        End If


        Dim AZK As Single = Ge * 0.1
        Dim ZT As System.Drawing.Font

        ' More digits give a smaller font. The divisor goes 4.5, 6, 7 (or 3.8, 5, 5.7 with small
        ' fonts), scaled by 2 plus a tenth of the matching user setting.
        Select Case SZ.Length
            Case 1

                Dim Ge1 As Single


                If Is小字体 Then
                    ' E.g. Ge=40 with the setting at 0: 40/3.8·2 ≈ 21.1 pt here, or 40/4.5·2 ≈
                    ' 17.8 pt in the normal branch.
                    Ge1 = Ge / 3.8 * (2 + AMain.MyQjMr.默认1调整n * 0.1)
                Else
                    Ge1 = Ge / 4.5 * (2 + AMain.MyQjMr.默认1调整n * 0.1)
                End If

                If Is数字加粗 Then
                    ZT = New Font("宋体", Ge1, FontStyle.Bold)
                Else
                    ZT = New Font("宋体", Ge1)
                End If
                Dim sizef = g.MeasureString(SZ, ZT)
                ' Centres the measured text inside the Ge cell; a string larger than the cell gets
                ' a negative offset and overhangs evenly.
                Dim ptPaint As New Point((Ge - sizef.Width) / 2, (Ge - sizef.Height) / 2)
                Dim rectTextLayout As New RectangleF(TP.X + ptPaint.X, TP.Y + ptPaint.Y, sizef.Width, sizef.Height)
                g.DrawString(SZ, ZT, SB, rectTextLayout)
            Case 2

                Dim Ge1 As Single
                If Is小字体 Then
                    Ge1 = Ge / 5 * (2 + AMain.MyQjMr.默认11调整n * 0.1)
                Else
                    Ge1 = Ge / 6 * (2 + AMain.MyQjMr.默认11调整n * 0.1)
                End If

                If Is数字加粗 Then
                    ZT = New Font("宋体", Ge1, FontStyle.Bold)
                Else
                    ZT = New Font("宋体", Ge1)
                End If
                Dim sizef = g.MeasureString(SZ, ZT)
                Dim ptPaint As New Point((Ge - sizef.Width) / 2, (Ge - sizef.Height) / 2)
                Dim rectTextLayout As New RectangleF(TP.X + ptPaint.X, TP.Y + ptPaint.Y, sizef.Width, sizef.Height)
                g.DrawString(SZ, ZT, SB, rectTextLayout)
            Case 3

                Dim Ge1 As Single

                If Is小字体 Then
                    Ge1 = Ge / 5.7 * (2 + AMain.MyQjMr.默认111调整n * 0.1)
                Else
                    Ge1 = Ge / 7 * (2 + AMain.MyQjMr.默认111调整n * 0.1)
                End If

                If Is数字加粗 Then
                    ZT = New Font("宋体", Ge1, FontStyle.Bold)
                Else
                    ZT = New Font("宋体", Ge1)
                End If
                Dim sizef = g.MeasureString(SZ, ZT)
                Dim ptPaint As New Point((Ge - sizef.Width) / 2, (Ge - sizef.Height) / 2)
                Dim rectTextLayout As New RectangleF(TP.X + ptPaint.X, TP.Y + ptPaint.Y, sizef.Width, sizef.Height)
                g.DrawString(SZ, ZT, SB, rectTextLayout)

        End Select

    End Sub
    ''' <summary>
    ''' Maps an intersection to its cell corner in cropped pixels. Any point with a coordinate below
    ''' 0 or above 19 is returned unchanged, as if it were already a pixel position.
    ''' </summary>
    Private Function 智能计算p(ByVal P As Point) As Point
        If P.X < 0 Or P.Y < 0 Or P.X > 19 Or P.Y > 19 Then
            Return P
        End If
        Return 全像素Point切割像素Point(棋盘PointTo像素Point(P))
    End Function

    ''' <summary>
    ''' Like 智能计算p but returns the cell centre, i.e. the intersection itself, which H线 needs for
    ''' polygon vertices.
    ''' </summary>
    Private Function 智能计算p_(ByVal P As Point) As Point
        Dim 临时 As Point = New Point(0, 0)
        If P.X < 0 Or P.Y < 0 Or P.X > 19 Or P.Y > 19 Then
            Return P
        End If
        临时 = 全像素Point切割像素Point(棋盘PointTo像素Point(P))
        临时.X += Ge * 0.5
        临时.Y += Ge * 0.5

        Return 临时
    End Function
    ''' <summary>
    ''' Red triangle in the upper part of the cell; with Ge=40 the vertices are (24,4), (12,20) and
    ''' (36,20) from the corner, then moved 0.02·Ge upward.
    ''' </summary>
    Sub H光标(ByVal p As Point, ByRef g As Graphics)
        Dim TP As Point
        TP = 智能计算p(p)

        Dim AZK As Single = Ge * 0.1
        Dim SB As Brush
        Dim ZL() As Point

        ZL = New Point() {New Point(AZK * 6.0, AZK * 1.0), New Point(AZK * 3, AZK * 5.0), New Point(AZK * 9.0, AZK * 5.0)}
        SB = Brushes.Red

        For s As Integer = 0 To 2
            ZL(s).X += (TP.X - AZK * 0)
            ZL(s).Y += TP.Y - AZK * 0.2
        Next


        g.FillPolygon(SB, ZL)
    End Sub
    ''' <summary>
    ''' Reads C.Zs points from C.X/C.Y at indices 1..Zs and joins their intersections. Isx picks a
    ''' red outline (width Ge/50+1) instead of a filled red shape.
    ''' </summary>
    Sub H线(ByVal C As 纯棋串, ByRef g As Graphics, ByVal Isx As Boolean)

        ' A polygon needs at least two points; fewer draws nothing.
        If C.Zs < 2 Then Exit Sub
        Dim SB As Brush
        Dim Tp() As Point
        ReDim Tp(0 To C.Zs - 1)
        For s As Integer = 1 To C.Zs

            Tp(s - 1) = 智能计算p_(New Point(C.X(s), C.Y(s)))
        Next
        SB = Brushes.Red
        If Isx Then
            Dim mm As Single
            mm = Ge / 50 + 1
            Dim Cxx As New Pen(Color.Red, mm)
            g.DrawPolygon(Cxx, Tp)
        Else
            g.FillPolygon(SB, Tp)
        End If
    End Sub
    ''' <summary>
    ''' Draws mark Mode (1–9) with brush B in cell p; any other Mode draws nothing. K is a tenth of
    ''' a cell, and every shape grows with the 符号字体大小 setting.
    ''' </summary>
    Sub H记号(ByVal p As Point, ByVal Mode As Integer, ByVal B As Brush, ByVal FB As Brush, ByRef g As Graphics)
        Dim TP As Point
        TP = 智能计算p(p)
        Dim K As Single = Ge * 0.1


        Select Case Mode

            Case 1 '三角形
                Dim ZL() As Point

                ZL = New Point() {New Point(K * 5.0, K * 2.0), New Point(K * 2, K * 7), New Point(K * 8.0, K * 7)}
                ' A larger setting raises the apex and spreads the base corners, and the loop
                ' below shifts the whole triangle up and left by 0.01·setting·K.
                ZL(0).Y *= (1 - AMain.MyQjMr.符号字体大小 * 0.02) : ZL(1).X *= 1 - AMain.MyQjMr.符号字体大小 * 0.02 : ZL(1).Y *= 1 + AMain.MyQjMr.符号字体大小 * 0.02 : ZL(2).X *= 1 + AMain.MyQjMr.符号字体大小 * 0.02 : ZL(2).Y *= 1 + AMain.MyQjMr.符号字体大小 * 0.02

                For s As Integer = 0 To 2
                    ZL(s).X += (TP.X - AMain.MyQjMr.符号字体大小 * 0.01 * K)
                    ZL(s).Y += TP.Y - K * (AMain.MyQjMr.符号字体大小 * 0.01)
                Next
                g.FillPolygon(B, ZL)
            Case 2    '正方形
                Dim X1, Y2 As Single
                Dim X2, Y1 As Single
                ' At setting 0 this is a 0.5·Ge by 0.3·Ge bar starting at (0.25·Ge, 0.33·Ge); each
                ' setting step widens it to the left and downward.
                X1 = K * 2.5 : Y2 = K * 3.3 : X2 = K * 5 : Y1 = K * 3
                X1 -= K * (AMain.MyQjMr.符号字体大小 * 0.1) : Y2 -= K * (AMain.MyQjMr.符号字体大小 * 0.1) : X2 += K * (AMain.MyQjMr.符号字体大小 * 0.2) : Y1 += K * (AMain.MyQjMr.符号字体大小 * 0.2)

                g.FillRectangle(B, New RectangleF(TP.X + X1, TP.Y + Y2, X2, Y1))
            Case 3    ' 圆形
                Dim X1, Y1 As Single
                Dim X2, Y2 As Single
                ' Diameter 0.5·Ge plus 0.02·Ge per setting step, offset by half the leftover;
                ' Ge=40 at 0 gives a 20-pixel disc at (10,10), centred. A smaller disc in the same
                ' brush follows.
                X2 = K * 5 : Y2 = K * 5
                X2 += K * (AMain.MyQjMr.符号字体大小 * 0.2) : Y2 += K * (AMain.MyQjMr.符号字体大小 * 0.2)
                X1 = (K * 10 - X2) \ 2 : Y1 = (K * 10 - Y2) \ 2

                g.FillEllipse(B, New RectangleF(TP.X + X1, TP.Y + Y1, X2, Y2))
                X1 *= 1.5 : Y1 *= 1.5 : X2 *= 0.65 : Y2 *= 0.65
                g.FillEllipse(B, New RectangleF(TP.X + X1, TP.Y + Y1, X2, Y2))
            Case 4
                Dim X1 As Single
                Dim MnX, MnY As Single


                ' Two bars, X1·5 wide and X1 tall, stacked; MnX/MnY pull them back by half the
                ' extra size so they stay centred as they grow.
                X1 = (K * (1 + AMain.MyQjMr.符号字体大小 * 0.04))
                MnX = TP.X - CInt(AMain.MyQjMr.符号字体大小 * 0.04 * Ge) \ 2
                MnY = TP.Y - CInt(AMain.MyQjMr.符号字体大小 * 0.04 * Ge) \ 2
                g.FillRectangle(B, New RectangleF(MnX + X1 * 2.3, MnY + X1 * 2.8, X1 * 5, X1 * 1))
                g.FillRectangle(B, New RectangleF(MnX + X1 * 2.3, MnY + X1 * 5.7, X1 * 5, X1 * 1))
            Case 5    '×

                Dim ZL() As Point
                ReDim ZL(0 To 3)
                ' Each arm is a four-point quadrilateral in units of PJ, shifted by half the
                ' growth; the second polygon below forms the other arm.
                Dim PJ As New Point(K * (1 + AMain.MyQjMr.符号字体大小 * 0.05), K * (1 + AMain.MyQjMr.符号字体大小 * 0.05))
                ZL(0).X = PJ.X * 2 : ZL(0).Y = PJ.Y * 5 : ZL(1).X = PJ.X * 4 : ZL(1).Y = PJ.Y * 7 : ZL(2).X = PJ.X * 4.5 : ZL(2).Y = PJ.Y * 7
                ZL(3).X = PJ.X * 2.5 : ZL(3).Y = PJ.Y * 4.5
                For s As Integer = 0 To 3
                    ZL(s).X = TP.X + ZL(s).X - CInt(AMain.MyQjMr.符号字体大小 * 0.05 * Ge) \ 2
                    ZL(s).Y = TP.Y + ZL(s).Y - CInt(AMain.MyQjMr.符号字体大小 * 0.05 * Ge) \ 2
                Next
                g.FillPolygon(B, ZL)
                ZL(0).X = PJ.X * 4.0 : ZL(0).Y = PJ.Y * 6.5 : ZL(1).X = PJ.X * 4.5 : ZL(1).Y = PJ.Y * 7 : ZL(2).X = PJ.X * 7.5 : ZL(2).Y = PJ.Y * 2.5
                ZL(3).X = PJ.X * 7 : ZL(3).Y = PJ.Y * 2
                For s As Integer = 0 To 3
                    ZL(s).X = TP.X + ZL(s).X - CInt(AMain.MyQjMr.符号字体大小 * 0.05 * Ge) \ 2
                    ZL(s).Y = TP.Y + ZL(s).Y - CInt(AMain.MyQjMr.符号字体大小 * 0.05 * Ge) \ 2
                Next
                g.FillPolygon(B, ZL)

            Case 6
                Dim ZL() As PointF
                ReDim ZL(0 To 3)
                ' A Point holds integers, so PJ is K rounded; each vertex is then pushed out along
                ' its arm by half of 0.03·setting·Ge.
                Dim PJ As New Point(K, K)

                ZL(0).X = PJ.X * 6.6 : ZL(0).Y = PJ.Y * 2.6 : ZL(1).X = PJ.X * 2.6 : ZL(1).Y = PJ.Y * 6.6 : ZL(2).X = PJ.X * 3.3 : ZL(2).Y = PJ.Y * 7.3
                ZL(3).X = PJ.X * 7.3 : ZL(3).Y = PJ.Y * 3.3
                ZL(0).X = TP.X + ZL(0).X + CInt(AMain.MyQjMr.符号字体大小 * 0.03 * Ge) \ 2 : ZL(0).Y = TP.Y + ZL(0).Y - CInt(AMain.MyQjMr.符号字体大小 * 0.03 * Ge) \ 2
                ZL(1).X = TP.X + ZL(1).X - CInt(AMain.MyQjMr.符号字体大小 * 0.03 * Ge) \ 2 : ZL(1).Y = TP.Y + ZL(1).Y + CInt(AMain.MyQjMr.符号字体大小 * 0.03 * Ge) \ 2
                ZL(2).X = TP.X + ZL(2).X - CInt(AMain.MyQjMr.符号字体大小 * 0.03 * Ge) \ 2 : ZL(2).Y = TP.Y + ZL(2).Y + CInt(AMain.MyQjMr.符号字体大小 * 0.03 * Ge) \ 2
                ZL(3).X = TP.X + ZL(3).X + CInt(AMain.MyQjMr.符号字体大小 * 0.03 * Ge) \ 2 : ZL(3).Y = TP.Y + ZL(3).Y - CInt(AMain.MyQjMr.符号字体大小 * 0.03 * Ge) \ 2
                g.FillPolygon(B, ZL)
                ZL(0).X = PJ.X * 2.6 : ZL(0).Y = PJ.Y * 3.3 : ZL(1).X = PJ.X * 6.6 : ZL(1).Y = PJ.Y * 7.3 : ZL(2).X = PJ.X * 7.3 : ZL(2).Y = PJ.Y * 6.6
                ZL(3).X = PJ.X * 3.3 : ZL(3).Y = PJ.Y * 2.6
                ZL(0).X = TP.X + ZL(0).X - CInt(AMain.MyQjMr.符号字体大小 * 0.03 * Ge) \ 2 : ZL(0).Y = TP.Y + ZL(0).Y - CInt(AMain.MyQjMr.符号字体大小 * 0.03 * Ge) \ 2
                ZL(1).X = TP.X + ZL(1).X + CInt(AMain.MyQjMr.符号字体大小 * 0.03 * Ge) \ 2 : ZL(1).Y = TP.Y + ZL(1).Y + CInt(AMain.MyQjMr.符号字体大小 * 0.03 * Ge) \ 2
                ZL(2).X = TP.X + ZL(2).X + CInt(AMain.MyQjMr.符号字体大小 * 0.03 * Ge) \ 2 : ZL(2).Y = TP.Y + ZL(2).Y + CInt(AMain.MyQjMr.符号字体大小 * 0.03 * Ge) \ 2
                ZL(3).X = TP.X + ZL(3).X - CInt(AMain.MyQjMr.符号字体大小 * 0.03 * Ge) \ 2 : ZL(3).Y = TP.Y + ZL(3).Y - CInt(AMain.MyQjMr.符号字体大小 * 0.03 * Ge) \ 2

                g.FillPolygon(B, ZL)

            Case 7 '?
                Dim ZT As System.Drawing.Font
                Dim F2 As Single
                ' Half the cell size, 8% larger per setting step, centred by measurement like the
                ' numbers.
                F2 = Ge / 2
                F2 = F2 * (1 + AMain.MyQjMr.符号字体大小 * 0.08)
                ZT = New Font("宋体", F2, FontStyle.Bold)
                Dim sizef = g.MeasureString("?", ZT)
                Dim ptPaint As New Point((Ge - sizef.Width) / 2, (Ge - sizef.Height) / 2)
                Dim rectTextLayout As New RectangleF(TP.X + ptPaint.X, TP.Y + ptPaint.Y, sizef.Width, sizef.Height)
                g.DrawString("?", ZT, B, rectTextLayout)
            Case 8 '?
                Dim ZT As System.Drawing.Font
                Dim F2 As Single
                Dim GeX As Single = Ge * 0.1

                F2 = Ge / 4 + 1
                F2 = F2 * (1 + AMain.MyQjMr.符号字体大小 * 0.08)
                ZT = New Font("宋体", F2, FontStyle.Bold)
                ' A fixed layout box inset 0.22·Ge from the left and 0.1·Ge from the top, not
                ' centred by measurement.
                Dim rectTextLayout As New RectangleF(TP.X + GeX * 2.2, TP.Y + GeX * 1, Ge - GeX * 4, Ge - GeX * 1)
                g.DrawString("?", ZT, B, rectTextLayout)

            Case 9 '*
                Dim ZT As System.Drawing.Font
                Dim F2 As Single
                Dim GeX As Single = Ge * 0.1

                F2 = Ge / 4 + 1
                F2 = F2 * (1 + AMain.MyQjMr.符号字体大小 * 0.08)
                ZT = New Font("宋体", F2, FontStyle.Bold)
                ' A 0.3·Ge box starting 0.35·Ge into the cell.
                Dim rectTextLayout As New RectangleF(TP.X + GeX * 3.5, TP.Y + GeX * 3.5, GeX * 3, GeX * 3)
                g.DrawString("*", ZT, B, rectTextLayout)


        End Select
    End Sub
    ''' <summary>
    ''' Writes two characters in a white band across the cell; crimson on a graphical board, black
    ''' otherwise.
    ''' </summary>
    Sub H2个汉字(ByVal p As Point, ByVal A As Integer, ByRef g As Graphics, ByVal S As String)
        Dim TP As Point
        TP = 智能计算p(p)
        Dim SB As SolidBrush
        If is图形棋盘 Then
            SB = New SolidBrush(Color.Crimson)
        Else
            SB = New SolidBrush(Color.Black)
        End If
        Dim SB2 As Brush
        SB2 = Brushes.White
        Dim F2 As Single
        Dim ZK As Single = Ge * 0.1

        ' The band is the full cell width and spans 0.2·Ge to 0.8·Ge vertically, covering the
        ' lines behind the text.
        g.FillRectangle(SB2, New RectangleF(TP.X + ZK * 0, TP.Y + ZK * 2, Ge - ZK * 0, Ge - ZK * 4))
        F2 = Ge / 4 + 2
        Dim ZT = New Font("宋体", F2)
        g.DrawString(S, ZT, SB, New RectangleF(TP.X + ZK * 0.3, TP.Y + ZK * 3, Ge, Ge))
    End Sub

    ''' <summary>
    ''' pp is a cell corner in pixels. Covers the middle 0.8·Ge of the cell with white or with bare
    ''' board texture, so a label is not crossed by lines.
    ''' </summary>
    Private Sub 清空某个的棋盘线(ByVal pp As Point, ByRef g As Graphics)
        If Not is图形棋盘 Then
            g.FillRectangle(Brushes.White, New RectangleF(pp.X + Ge * 0.1, pp.Y + Ge * 0.1, Ge * 0.8, Ge * 0.8))
        Else
            ' The texture comes from 0.8·Ge into 无线原图, which at 4.2·Ge a side holds that patch for
            ' any Ge.
            g.DrawImage(无线原图, New Rectangle(pp.X + Ge * 0.1, pp.Y + Ge * 0.1, Ge * 0.8, Ge * 0.8), New Rectangle((+Ge * 0.8), (+Ge * 0.8), Ge * 0.8, Ge * 0.8), GraphicsUnit.Pixel)

        End If
    End Sub
    ''' <summary>
    ''' Draws a letter for codes −1..−52, wiping the lines under it first unless the 默认Is含线 setting
    ''' keeps them.
    ''' </summary>
    Sub H字母(ByVal p As Point, ByVal A As Integer, ByRef g As Graphics)

        Dim TP As Point
        Dim NewSB As SolidBrush

        TP = 智能计算p(p)

        If Not AMain.MyQjMr.默认Is含线 Then
            '请空该子的四条线
            清空某个的棋盘线(TP, g)
        End If

        Dim ZZ As Char

        Dim ZL As Point
        Dim ZT As System.Drawing.Font
        Dim sizef As SizeF
        Dim rectTextLayout As RectangleF

        ' −1..−26 give 'A'..'Z' (|A|+64, so −1→65); −27..−52 give 'a'..'z' (|A|+70, so −27→97,
        ' −52→122).
        If A >= -26 Then
            ZZ = Chr(Math.Abs(A) + 64)
        Else
            ZZ = Chr(Math.Abs(A) + 70)
        End If
        If is图形棋盘 Then
            ' The colour comes from the ABC彩色 setting only on a graphical board.
            Select Case AMain.MyQjMr.ABC彩色
                Case 0 : NewSB = New SolidBrush(Color.Blue)
                Case 1 : NewSB = New SolidBrush(Color.Red)
                Case 2 : NewSB = New SolidBrush(Color.Black)
                Case 3 : NewSB = New SolidBrush(Color.SlateGray)   '石板灰
                Case 4 : NewSB = New SolidBrush(Color.HotPink)   '深粉红
                Case 5 : NewSB = New SolidBrush(Color.DarkSlateGray)   '深石板灰
                Case Else : NewSB = New SolidBrush(Color.Salmon)   '橙红

            End Select
        Else
            NewSB = New SolidBrush(Color.Black)
        End If



        ' Ge/2+2 points, 8% larger per ABC字体大小 step; e.g. Ge=40 at 0 gives 22.
        Dim GeF2 As Single = Ge / 2 + 2
        GeF2 = GeF2 * (1 + AMain.MyQjMr.ABC字体大小 * 0.08)


        ZT = New Font("宋体", GeF2)


        sizef = g.MeasureString(ZZ, ZT)
        ZL = New Point((Ge - sizef.Width) / 2, (Ge - sizef.Height) / 2)
        rectTextLayout = New RectangleF(TP.X + ZL.X, TP.Y + ZL.Y, sizef.Width, sizef.Height)
        g.DrawString(ZZ, ZT, NewSB, rectTextLayout)
    End Sub

    ''' <summary>
    ''' These helpers offset a pixel point by fractions of a cell.
    ''' </summary>
    Function 像素PointX加(ByVal p As Point, ByVal S As Single) As Point
        Return New Point(p.X + Ge * S, p.Y)
    End Function
    Function 像素PointY加(ByVal p As Point, ByVal S As Single) As Point
        Return New Point(p.X, p.Y + Ge * S)
    End Function
    Function 像素PointXY加(ByVal p As Point, ByVal SX As Single, ByVal SY As Single) As Point
        Return New Point(p.X + Ge * SX, p.Y + Ge * SY)
    End Function

    ''' <summary>
    ''' 0.6·Ge margins on both sides plus (n−1)·Ge between lines: (n+0.2)·Ge, e.g. 19 lines at Ge=40
    ''' gives 768.
    ''' </summary>
    Public Function GetZsize() As Integer
        Return Ge * (棋盘大小 + 0.2)
    End Function
    ''' <summary>
    ''' Decodes a cell code: 0 erases, −99/−100 are plain stones, 1..999 black and 1001..1999 white
    ''' numbered stones, −1..−52 letters, −80..−83 word labels, −53..−66 stones with faces or marks,
    ''' and −101..−119 marks on an empty point.
    ''' </summary>
    Sub 画一子(ByVal P As Point, ByVal G As Graphics, ByVal Ls As Integer)

        If Ls = 0 Then
            H删子(P, G) : Exit Sub
        ElseIf Ls = -99 Then
            H黑子(P, G) : Exit Sub
        ElseIf Ls = -100 Then
            H白子(P, G) : Exit Sub
        ElseIf Ls > 0 And Ls < 1000 Then
            H黑子(P, G) : H数字(P, CStr(Ls), 1, G) : Exit Sub
        ElseIf Ls > 1000 And Ls < 2000 Then
            H白子(P, G) : H数字(P, CStr(Ls - 1000), -1, G) : Exit Sub
        ElseIf Ls < 0 And Ls > -53 Then
            H字母(P, Ls, G) : Exit Sub
        ElseIf Ls = -80 Then
            H2个汉字(P, Ls, G, "黑好") : Exit Sub
        ElseIf Ls = -81 Then
            H2个汉字(P, Ls, G, "白好") : Exit Sub
        ElseIf Ls = -82 Then
            H2个汉字(P, Ls, G, "脱先") : Exit Sub
        ElseIf Ls = -83 Then
            H2个汉字(P, Ls, G, "两分") : Exit Sub
        ElseIf Ls < -52 And Ls > -80 Then
            Select Case (Ls - -66)
                Case 13 : H黑子(P, G) : H记号(P, 1, Brushes.White, Brushes.Black, G)
                Case 12 : H白子(P, G) : H记号(P, 1, Brushes.Black, Brushes.White, G)
                Case 11 : H黑子(P, G) : H黑笑(P, G)
                Case 10 : H白子(P, G) : H白笑(P, G)
                Case 9 : H黑子(P, G) : H黑沮丧(P, G)
                Case 8 : H白子(P, G) : H白沮丧(P, G)
                Case 7 : H黑子(P, G) : H黑哭(P, G)
                Case 6 : H白子(P, G) : H白哭(P, G)
                Case 5 : H黑子(P, G) : H记号(P, 5, Brushes.White, Brushes.Black, G)
                Case 4 : H白子(P, G) : H记号(P, 5, Brushes.Black, Brushes.White, G)
                Case 3 : H黑子(P, G) : H记号(P, 6, Brushes.White, Brushes.Black, G)
                Case 2 : H白子(P, G) : H记号(P, 6, Brushes.Black, Brushes.White, G)
                Case 1 : H黑子(P, G) : H记号(P, 7, Brushes.White, Brushes.Black, G)
                Case 0 : H白子(P, G) : H记号(P, 7, Brushes.Black, Brushes.White, G)
            End Select
        Else
            Dim mb As SolidBrush

            Select Case AMain.MyQjMr.符号彩色
                Case 0 : mb = New SolidBrush(Color.Red)
                Case 1 : mb = New SolidBrush(Color.Blue)
                Case 2 : mb = New SolidBrush(Color.Black)
                Case 3 : mb = New SolidBrush(Color.SlateGray)   '石板灰
                Case 4 : mb = New SolidBrush(Color.HotPink)   '深粉红
                Case 5 : mb = New SolidBrush(Color.DarkSlateGray)   '深石板灰
                Case Else : mb = New SolidBrush(Color.Salmon)   '橙红

            End Select
            ' −101..−119 become mark modes 1..19; only 1..9 draw anything. The coloured brush is
            ' used only on a graphical board.
            If Ls < -100 And Ls > -120 Then
                Dim n1 As Point = 智能计算p(P)
                If Not AMain.MyQjMr.默认Is含线 Then
                    清空某个的棋盘线(n1, G)
                End If

                If is图形棋盘 Then
                    H记号(P, (Ls * -1 - 100), mb, Brushes.White, G)
                Else
                    H记号(P, (Ls * -1 - 100), Brushes.Black, Brushes.White, G)
                End If

            End If

        End If
    End Sub
    ''' <summary>
    ''' Only indices 1..19 of Kgg are read, so the array must allow index 19 in both dimensions;
    ''' zero cells are skipped.
    ''' </summary>
    Sub 打印棋盘上棋子(ByVal Kgg(,) As Integer, ByRef g As Graphics)
        '1000 以前是步数  1000```2000 是流水
        Dim KK(19, 19) As Integer
        Dim TNd As Integer = 0
        Dim P1 As Point = New Point(0, 0)

        For I As Integer = 1 To 19
            For J As Integer = 1 To 19
                KK(I, J) = Kgg(I, J)
                If KK(I, J) <> 0 Then
                    ' Points outside the LinePoint1–LinePoint2 window are skipped, so only the
                    ' cropped part is drawn.
                    If I >= LinePoint1.X And I <= LinePoint2.X And J >= LinePoint1.Y And J <= LinePoint2.Y Then
                        P1 = New Point(I, J)
                        画一子(P1, g, KK(I, J))
                    End If
                End If
            Next
        Next
    End Sub
End Class
End Namespace
