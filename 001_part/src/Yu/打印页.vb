Namespace Yu
''' <summary>
''' Under Mono a printer page places text and images in 1/72 inch while lines keep 1/100 inch. The page
''' is drawn on a bitmap in 1/100 inch units instead (Pe), then laid on the printer page whole.
''' </summary>
Public Class 打印页
    Dim 图 As Bitmap
    Public Pe As Drawing.Printing.PrintPageEventArgs
    Sub New(ByVal e As Drawing.Printing.PrintPageEventArgs)
        图 = New Bitmap(e.PageBounds.Width * 3, e.PageBounds.Height * 3)
        ' 100 dpi makes a pixel 1/100 inch for fonts too; the transform gives three pixels to each.
        图.SetResolution(100, 100)
        Dim g As Graphics = Graphics.FromImage(图)
        g.Clear(Color.White)
        g.ScaleTransform(3, 3)
        Pe = New Drawing.Printing.PrintPageEventArgs(g, e.MarginBounds, e.PageBounds, e.PageSettings)
    End Sub
    Sub 输出(ByVal e As Drawing.Printing.PrintPageEventArgs)
        Pe.Graphics.Dispose()
        ' Point units scaled by 0.72 are 1/100 inch; Mono keeps the transform from page to page.
        e.Graphics.PageUnit = GraphicsUnit.Point
        e.Graphics.ResetTransform()
        e.Graphics.ScaleTransform(0.72, 0.72)
        e.Graphics.DrawImage(图, 0, 0, e.PageBounds.Width, e.PageBounds.Height)
        图.Dispose()
    End Sub
End Class
End Namespace
