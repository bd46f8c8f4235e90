Public Class Form提示输入
    ''' <summary>
    ''' Offers the nine hints that a record keeps (提示由汉字转数字) and returns the chosen one; a
    ''' cancel, or no choice, gives back the current problem's hint.
    ''' </summary>
    Public Shared Function Get提示() As String
        Dim F As New Form提示输入
        F.ListBox1.SelectedItem = AMain.MyQj.当前死活题.提示
        If F.ShowDialog() = DialogResult.OK And F.ListBox1.SelectedIndex >= 0 Then Return F.ListBox1.SelectedItem
        Return AMain.MyQj.当前死活题.提示
    End Function
End Class
