' Crops bitmaps, and stretches a bitmap to a new width or height. When stretching, both 10% edge
' strips are copied unchanged and the second 10% strip is tiled across the gap between them. Each
' function draws pixel for pixel into a new Bitmap and returns it, and the height variant mirrors
' the width one.
Namespace Tu
Module 图片处理

    ''' <summary>
    ''' Copies the pp.X by pp.Y region whose top-left corner is p into a new bitmap of exactly that
    ''' size.
    ''' </summary>
    Public Function 切割(ByVal Inb As Bitmap, ByVal p As Point, ByVal pp As Point) As Bitmap '切割图片
        切割 = New Bitmap(pp.X, pp.Y)
        With Graphics.FromImage(切割)
            .DrawImage(Inb, New Rectangle(0, 0, pp.X, pp.Y), New Rectangle(p.X, p.Y, pp.X, pp.Y), GraphicsUnit.Pixel)
        End With

    End Function

    Public Function 放大方形体宽(ByVal InB As Bitmap, ByVal NewK As Integer) As Bitmap '放大方形体
        Dim g1 As Graphics
        Dim im As Image
        ' The / yields a Double, and Integer conversion rounds it half to even, so width 105 gives
        ' k1 = 10 and width 115 gives 12.
        Dim k1 As Integer = InB.Width * 10 / 100
        Dim p As Point = New Point(InB.Width, InB.Height)
        放大方形体宽 = New Bitmap(NewK, p.Y)
        g1 = Graphics.FromImage(放大方形体宽)
        im = InB
        g1.DrawImage(im, New Rectangle(0, 0, k1, p.Y), New Rectangle(0, 0, k1, p.Y), GraphicsUnit.Pixel)

        Dim i
        i = k1
        ' Stops once a tile at i plus the right strip would pass NewK. With width 100 (k1 = 10)
        ' and NewK 255, tiles start at 10 through 230 and i ends at 240.
        Do Until i + k1 + k1 > NewK

            g1.DrawImage(im, New Rectangle(i, 0, k1, p.Y), New Rectangle(k1, 0, k1, p.Y), GraphicsUnit.Pixel)

            i = i + k1
        Loop
        ' Fills the leftover 255 - 240 - 10 = 5 columns with the start of the same strip, and the
        ' next line puts the source's right strip at the end.
        g1.DrawImage(im, New Rectangle(i, 0, NewK - i - k1, p.Y), New Rectangle(k1, 0, NewK - i - k1, p.Y), GraphicsUnit.Pixel)
        g1.DrawImage(im, New Rectangle(NewK - k1, 0, k1, p.Y), New Rectangle(p.X - k1, 0, k1, p.Y), GraphicsUnit.Pixel)


    End Function


    Public Function 放大方形体高(ByVal InB As Bitmap, ByVal NewG As Integer) As Bitmap '放大方形体
        Dim g1 As Graphics
        Dim im As Image
        Dim k1 As Integer = InB.Height * 10 / 100
        Dim p As Point = New Point(InB.Width, InB.Height)
        放大方形体高 = New Bitmap(p.X, NewG)
        g1 = Graphics.FromImage(放大方形体高)
        im = InB
        g1.DrawImage(im, New Rectangle(0, 0, p.X, k1), New Rectangle(0, 0, p.X, k1), GraphicsUnit.Pixel)

        Dim i
        i = k1
        Do Until i + k1 + k1 > NewG

            g1.DrawImage(im, New Rectangle(0, i, p.X, k1), New Rectangle(0, k1, p.X, k1), GraphicsUnit.Pixel)

            i = i + k1
        Loop
        g1.DrawImage(im, New Rectangle(0, i, p.X, NewG - i - k1), New Rectangle(0, k1, p.X, NewG - i - k1), GraphicsUnit.Pixel)
        g1.DrawImage(im, New Rectangle(0, NewG - k1, p.X, k1), New Rectangle(0, p.Y - k1, p.X, k1), GraphicsUnit.Pixel)


    End Function


End Module
End Namespace
