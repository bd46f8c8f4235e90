' Computes the star-point coordinates of a square Go board from its number of lines alone. The
' points are written from index 1 into arrays the caller supplies, and the count written is
' returned.
Namespace OBRONO
Module 围棋公用


    ''' <summary>
    ''' XW1 is the centre line and is set only for odd Dx. Below 9 lines only the centre is used; 9
    ''' and 10 lines add the four 3-3 points; 11 to 14 use the 4-4 corners; from 15 up, odd sizes
    ''' also get four side points. Example Dx = 19: XW1 = 10, the corners are 4 and 16, the sides
    ''' are (4,10), (10,4), (16,10) and (10,16), plus (10,10), and 9 is returned, so the arrays need
    ''' index 9.
    ''' </summary>
    Public Function 带回星位(XX() As Integer, YY() As Integer, Dx As Integer) As Integer
        '用实际的线数
        Dim XW1 As Integer
        Dim XW As Integer
        If Dx Mod 2 = 1 Then
            XW1 = Dx \ 2 + 1
        Else
            XW1 = 0
        End If
        XW = 0
        If Dx < 9 Then
            If XW1 > 0 Then
                XW += 1 : XX(XW) = XW1 : YY(XW) = XW1

            End If
            Return XW
        End If
        If Dx < 11 Then

            XW += 1 : XX(XW) = 3 : YY(XW) = 3
            XW += 1 : XX(XW) = 3 : YY(XW) = Dx - 2

            XW += 1 : XX(XW) = Dx - 2 : YY(XW) = 3
            XW += 1 : XX(XW) = Dx - 2 : YY(XW) = Dx - 2
            If XW1 > 0 Then
                XW += 1 : XX(XW) = XW1 : YY(XW) = XW1
            End If


            Return XW
        End If
        '大于等于11路
        If Dx < 15 Then

            XW += 1 : XX(XW) = 4 : YY(XW) = 4
            XW += 1 : XX(XW) = 4 : YY(XW) = Dx - 3

            XW += 1 : XX(XW) = Dx - 3 : YY(XW) = 4
            XW += 1 : XX(XW) = Dx - 3 : YY(XW) = Dx - 3
            If XW1 > 0 Then
                XW += 1 : XX(XW) = XW1 : YY(XW) = XW1
            End If
            Return XW
        End If

        XW += 1 : XX(XW) = 4 : YY(XW) = 4
        XW += 1 : XX(XW) = 4 : YY(XW) = Dx - 3

        XW += 1 : XX(XW) = Dx - 3 : YY(XW) = 4
        XW += 1 : XX(XW) = Dx - 3 : YY(XW) = Dx - 3

        If XW1 > 0 Then

            XW += 1 : XX(XW) = 4 : YY(XW) = XW1
            XW += 1 : XX(XW) = XW1 : YY(XW) = 4

            XW += 1 : XX(XW) = Dx - 3 : YY(XW) = XW1
            XW += 1 : XX(XW) = XW1 : YY(XW) = Dx - 3

            XW += 1 : XX(XW) = XW1 : YY(XW) = XW1

        End If
        Return XW

    End Function

End Module

End Namespace
