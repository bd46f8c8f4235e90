Public Class Form提示输入
    Inherits System.Windows.Forms.Form
    Public Shared Function Get提示() As String
        Return AMain.MyQj.当前死活题.提示
    End Function
End Class
