''' <summary>
''' Holds program-wide state and fixed-layout problem records. 全局 keeps the open problem library,
''' its type list and current search, together with a modified flag and a path. 全局辅助 keeps print
''' settings, and the printing code reads its fields 打印机Size and 广告标注 through Amain.MyQjF. The two
''' 字节死活 records share one leading layout, and the second extends it with a type and two index
''' fields.
''' </summary>
Structure 全局
    Dim is修改过 As Boolean
    Dim MePath As String
    Dim 当前死活库 As 死活题打印.SH.死活库
    Dim 类型串集 As 死活题打印.SH.题型
    Dim 当前库检索 As 死活题打印.SH.库检索
End Structure

Structure 全局辅助
    Dim 广告标注 As String
    Dim 版本 As Integer
    Dim 版本日期 As 佳弈作业打印.Yu.日期
    Dim Is小字体 As Boolean
    Dim 当前日期 As 佳弈作业打印.Yu.日期
    ''' <summary>
    ''' When read as Amain.MyQjF.打印机Size, X and Y act as the page width and height for centring and
    ''' placing the footer lines.
    ''' </summary>
    Dim 打印机Size As Point
End Structure

Namespace SH
''' <summary>
''' The field sizes sum to 103 bytes: 1 for 难度提示, 4 × 8 for the Int64 fields, and 70 for JD1 to
''' JD70.
''' </summary>
Public Structure 字节死活_103_
    Dim 难度提示 As Byte

    Dim 棋盘状态1_40 As Int64
    Dim 棋盘状态2_40 As Int64
    Dim 棋盘状态3_40 As Int64
    Dim 棋盘状态4_40 As Int64

    Dim JD1 As Byte
    Dim JD2 As Byte
    Dim JD3 As Byte
    Dim JD4 As Byte
    Dim JD5 As Byte
    Dim JD6 As Byte
    Dim JD7 As Byte
    Dim JD8 As Byte
    Dim JD9 As Byte
    Dim JD10 As Byte
    Dim JD11 As Byte
    Dim JD12 As Byte
    Dim JD13 As Byte
    Dim JD14 As Byte
    Dim JD15 As Byte
    Dim JD16 As Byte
    Dim JD17 As Byte
    Dim JD18 As Byte
    Dim JD19 As Byte
    Dim JD20 As Byte
    Dim JD21 As Byte
    Dim JD22 As Byte
    Dim JD23 As Byte
    Dim JD24 As Byte
    Dim JD25 As Byte
    Dim JD26 As Byte
    Dim JD27 As Byte
    Dim JD28 As Byte
    Dim JD29 As Byte
    Dim JD30 As Byte
    Dim JD31 As Byte
    Dim JD32 As Byte
    Dim JD33 As Byte
    Dim JD34 As Byte
    Dim JD35 As Byte
    Dim JD36 As Byte
    Dim JD37 As Byte
    Dim JD38 As Byte
    Dim JD39 As Byte
    Dim JD40 As Byte
    Dim JD41 As Byte
    Dim JD42 As Byte
    Dim JD43 As Byte
    Dim JD44 As Byte
    Dim JD45 As Byte
    Dim JD46 As Byte
    Dim JD47 As Byte
    Dim JD48 As Byte
    Dim JD49 As Byte
    Dim JD50 As Byte
    Dim JD51 As Byte
    Dim JD52 As Byte
    Dim JD53 As Byte
    Dim JD54 As Byte
    Dim JD55 As Byte
    Dim JD56 As Byte
    Dim JD57 As Byte
    Dim JD58 As Byte
    Dim JD59 As Byte
    Dim JD60 As Byte
    Dim JD61 As Byte
    Dim JD62 As Byte
    Dim JD63 As Byte
    Dim JD64 As Byte
    Dim JD65 As Byte
    Dim JD66 As Byte
    Dim JD67 As Byte
    Dim JD68 As Byte
    Dim JD69 As Byte
    Dim JD70 As Byte
End Structure

''' <summary>
''' Repeats the 103-byte field set in the same order, then adds 题型 (1 byte) and two Integers (4
''' bytes each), for a total of 112.
''' </summary>
Public Structure 字节死活_112
    Dim 难度提示 As Byte

    Dim 棋盘状态1_40 As Int64
    Dim 棋盘状态2_40 As Int64
    Dim 棋盘状态3_40 As Int64
    Dim 棋盘状态4_40 As Int64

    Dim JD1 As Byte
    Dim JD2 As Byte
    Dim JD3 As Byte
    Dim JD4 As Byte
    Dim JD5 As Byte
    Dim JD6 As Byte
    Dim JD7 As Byte
    Dim JD8 As Byte
    Dim JD9 As Byte
    Dim JD10 As Byte
    Dim JD11 As Byte
    Dim JD12 As Byte
    Dim JD13 As Byte
    Dim JD14 As Byte
    Dim JD15 As Byte
    Dim JD16 As Byte
    Dim JD17 As Byte
    Dim JD18 As Byte
    Dim JD19 As Byte
    Dim JD20 As Byte
    Dim JD21 As Byte
    Dim JD22 As Byte
    Dim JD23 As Byte
    Dim JD24 As Byte
    Dim JD25 As Byte
    Dim JD26 As Byte
    Dim JD27 As Byte
    Dim JD28 As Byte
    Dim JD29 As Byte
    Dim JD30 As Byte
    Dim JD31 As Byte
    Dim JD32 As Byte
    Dim JD33 As Byte
    Dim JD34 As Byte
    Dim JD35 As Byte
    Dim JD36 As Byte
    Dim JD37 As Byte
    Dim JD38 As Byte
    Dim JD39 As Byte
    Dim JD40 As Byte
    Dim JD41 As Byte
    Dim JD42 As Byte
    Dim JD43 As Byte
    Dim JD44 As Byte
    Dim JD45 As Byte
    Dim JD46 As Byte
    Dim JD47 As Byte
    Dim JD48 As Byte
    Dim JD49 As Byte
    Dim JD50 As Byte
    Dim JD51 As Byte
    Dim JD52 As Byte
    Dim JD53 As Byte
    Dim JD54 As Byte
    Dim JD55 As Byte
    Dim JD56 As Byte
    Dim JD57 As Byte
    Dim JD58 As Byte
    Dim JD59 As Byte
    Dim JD60 As Byte
    Dim JD61 As Byte
    Dim JD62 As Byte
    Dim JD63 As Byte
    Dim JD64 As Byte
    Dim JD65 As Byte
    Dim JD66 As Byte
    Dim JD67 As Byte
    Dim JD68 As Byte
    Dim JD69 As Byte
    Dim JD70 As Byte

    Dim 题型 As Byte
    Dim 当前难度的第几题 As Integer
    Dim 当前题型的第几题 As Integer
End Structure


''' <summary>
''' Keeps difficulty as text but type and hint as Integers, unlike the single-byte 题型 in 字节死活_112.
''' </summary>
Structure 死活辅助
    Dim 难度 As String
    Dim 题型 As Integer
    Dim 提示 As Integer
End Structure
End Namespace
