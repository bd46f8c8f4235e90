Public Class Form死活解答输入
    Inherits System.Windows.Forms.Form
    Public Function 输入解答() As Boolean
        Me.ShowDialog()
        Return False
    End Function
End Class
