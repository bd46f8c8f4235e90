' Global records: printing and display settings in 全局辅助, and the open libraries, search state and
' exam printer in 全局.
Imports 佳弈作业打印.Yu
Structure 全局辅助
    Dim 广告标注 As String  '广告
    Dim 版本 As Integer  '软件版本号
    Dim 版本日期 As 日期
    Dim Is小字体 As Boolean
    Dim 当前日期 As 日期
    Dim 打印机Size As Point   '打印机点大小

End Structure
Structure 全局

    Dim is修改过 As Boolean   '保存标记
    Dim MePath As String   '程序目录名
    Dim 当前死活库 As SH.死活库
    Dim 自定义死活库 As SH.死活库
    Dim 类型串集 As SH.题型
    Dim 当前库检索 As SH.库检索
    Dim 当前官子库 As SH.官子库
    Dim 打印试卷类 As OBRONO.试卷打印
End Structure
