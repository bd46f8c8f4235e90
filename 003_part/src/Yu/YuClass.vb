Namespace Yu
''' <summary>
''' Screen size, messages and sounds that the whole program shares.
''' </summary>
Public Module YuClass
    ''' <summary>
    ''' Screen width and height in pixels, set once at the start.
    ''' </summary>
    Public 全局变量Screen As Point

    ''' <summary>
    ''' Mode 0 shows S and returns True; mode 1 asks S as a yes/no question and returns True on yes.
    ''' </summary>
    Public Function GetMsg(ByVal S As String, ByVal Mode As Integer) As Boolean
        If Mode = 1 Then Return MsgBox(S, MsgBoxStyle.YesNo) = MsgBoxResult.Yes
        MsgBox(S)
        Return True
    End Function

    Public Sub 播放胜利()
        Beep()
    End Sub

    Public Sub 播放失败()
        Beep()
    End Sub
End Module
End Namespace
