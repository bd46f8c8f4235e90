Namespace Yu
''' <summary>
''' Draws whole numbers from 1 to Max.
''' </summary>
Public Class 随机数
    Private R As Random
    Sub New()
        R = New Random()
    End Sub
    Function 返回一个随机数(ByVal Max As Integer) As Integer
        Return R.Next(1, Max + 1)
    End Function
End Class
End Namespace
