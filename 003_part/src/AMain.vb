''' <summary>
''' Program-wide state of the problem editor.
''' </summary>
Structure 全局
    Dim is修改过 As Boolean
    Dim 当前死活题 As SH.死活题
    Dim 当前死活库 As SH.死活库
    ''' <summary>
    ''' A number above 当前死活库.Z总数 marks a new problem not yet in the library.
    ''' </summary>
    Dim 当前题存储号 As Integer
    ''' <summary>
    ''' The institution whose library the server keeps; sent in every request.
    ''' </summary>
    Dim 机构代码 As Integer
    ''' <summary>
    ''' Must be set before any 棋盘GG_N路 is made: their arrays are sized from it.
    ''' </summary>
    Dim 棋盘Size As Integer
End Structure

Structure 全局辅助
    Dim Is小字体 As Boolean
    Dim 文件目录 As String
    ''' <summary>
    ''' Path and file-name stem of the frames; the number and ".png" are appended.
    ''' </summary>
    Dim 胜利动画目录文件名 As String
    Dim 失败动画目录文件名 As String
End Structure

Structure 全局设置
    ''' <summary>
    ''' The problem shown first; 0 starts at 1.
    ''' </summary>
    Dim 题H As Integer
End Structure

Structure 全局素材
    Dim 棋盘 As Bitmap
    Dim 黑子 As Bitmap
    Dim 白子 As Bitmap
End Structure

''' <summary>
''' Drawing defaults: size adjustments of the numbers, marks and letters, their colours, and
''' whether lines show under letters and numbers are bold.
''' </summary>
Structure 全局默认
    Dim 默认1调整n As Single
    Dim 默认11调整n As Single
    Dim 默认111调整n As Single
    Dim 符号字体大小 As Single
    Dim ABC字体大小 As Single
    Dim ABC彩色 As Integer
    Dim 符号彩色 As Integer
    Dim 默认Is含线 As Boolean
    Dim 默认Is粗字体 As Boolean
End Structure

Module AMain
    Public MyQj As 全局
    Public MyQjF As 全局辅助
    Public MyQjS As 全局设置
    Public MyQjSz As 全局素材
    Public MyQjMr As 全局默认

    ''' <summary>
    ''' Opens the editor on the institution's library. A number on the command line is the problem
    ''' shown first.
    ''' </summary>
    Sub Main()
        Yu.全局变量Screen = New Point(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height)
        MyQj.棋盘Size = 19
        MyQjF.Is小字体 = False
        MyQjF.文件目录 = My.Application.Info.DirectoryPath & "\"
        ' New Bitmap(path) gets no "\" mapping under Mono, so these are built with Path.Combine.
        MyQjF.胜利动画目录文件名 = IO.Path.Combine(My.Application.Info.DirectoryPath, "动画", "胜利")
        MyQjF.失败动画目录文件名 = IO.Path.Combine(My.Application.Info.DirectoryPath, "动画", "失败")
        MyQjS.题H = Val(Command())
        NetNet.NetHTTP.地址IP = My.Settings.地址IP
        MyQj.机构代码 = My.Settings.机构代码
        Application.Run(New Form死活题输入)
    End Sub
End Module
