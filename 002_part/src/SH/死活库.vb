' Holds up to 30000 fixed-size 112-byte records in memory, numbered from 1 to Z总数, and loads them
' from or saves them to a random-access file with the same record size. Edits change the array and
' set is修改过; deletion and insertion rebuild the array by copying through a temporary 死活库 and
' re-adding in order. The duplicate sweeps first collect the indexes to drop and then hand them to
' 删除_集体 in one pass. The remaining routines export records to text or other files, split them by
' difficulty, or shuffle them.
Imports 死活题打印.Yu

Namespace SH

Public Class 死活库
    Public is修改过 As Boolean
    Public 文件名 As String

    ''' <summary>
    ''' Slot 0 is never used; records live in slots 1 to Z总数, and 30000 is the last usable slot.
    ''' </summary>
    Public 题J(30000) As 字节死活_112

    ''' <summary>
    ''' The count of records, and also the highest used index; every loop here runs from 1 to this
    ''' value.
    ''' </summary>
    Public Z总数 As Integer
    ''' <summary>
    ''' Starts empty with no file name; the deletion and insertion routines use it as a scratch
    ''' copy.
    ''' </summary>
    Sub New()
        is修改过 = False
    End Sub
    Sub New(F As String)
        文件名 = F
        读入()
    End Sub

    ''' <summary>
    ''' The count comes from the file length, so a trailing partial record is ignored; for example,
    ''' 1130 bytes gives 10 records. File number 1 must be free while this runs.
    ''' </summary>
    Private Sub 读入()
        Z总数 = 由文件计算总题数()
        FileOpen(1, 文件名, OpenMode.Random, OpenAccess.Default, OpenShare.Default, 112)
        For i = 1 To Z总数
            FileGet(1, 题J(i), i)
        Next
        FileClose(1)
        is修改过 = False
    End Sub
    ''' <summary>
    ''' Opening in Output mode first empties the file, so records left from a longer earlier save do
    ''' not survive past the new Z总数.
    ''' </summary>
    Sub 存盘()
        FileOpen(1, 文件名, OpenMode.Output, OpenAccess.Default, OpenShare.Default, 112)
        FileClose(1)

        FileOpen(1, 文件名, OpenMode.Random, OpenAccess.Default, OpenShare.Default, 112)
        For i = 1 To Z总数
            FilePut(1, 题J(i), i)
        Next
        FileClose(1)

        is修改过 = False
    End Sub
    ''' <summary>
    ''' Returns the first index from H onward whose record matches record OldH, or 0 if none does;
    ''' if H is not above OldH, it can return OldH itself.
    ''' </summary>
    Function 从H题开始返回库中重题数(H As Integer, OldH As Integer) As Integer
        For i = H To Z总数
            If Is相同题(OldH, i) Then Return i

        Next
        Return 0
    End Function
    ''' <summary>
    ''' A difference of 0 returns at once with Czs set to 0. Otherwise the lowest difference under
    ''' 100 wins, and a tie keeps the earlier index: differences 7, 3, 3 pick the first 3. If
    ''' nothing is below 100, Czs is 100 and the result is 0.
    ''' </summary>
    Function 从H题开始查找最相似题_死活题(H As Integer, T As 死活题, ByRef Czs As Integer) As Integer
        Dim 最相似 As Integer
        Dim Fh As Integer = 100 '阀值
        For i As Integer = H To Z总数
            Dim t1 As New 死活题(题J(i))
            Dim bd As Integer = T.返回GG盘面不同子数入口(t1)
            If bd = 0 Then
                Czs = 0
                Return i
            ElseIf bd < Fh Then
                Fh = bd
                最相似 = i
            End If
        Next
        Czs = Fh
        If Czs = 100 Then Return 0
        Return 最相似
    End Function
    ''' <summary>
    ''' Later records shift down by one. If H is out of range nothing is removed, but the library is
    ''' still marked as modified.
    ''' </summary>
    Sub 删除一题(H As Integer)
        Dim New库 As New 死活库
        For i = 1 To Z总数
            If i <> H Then New库.添加(题J(i))
        Next
        Z总数 = 0
        For i = 1 To New库.Z总数
            添加(New库.题J(i))
        Next
        is修改过 = True
    End Sub
    ''' <summary>
    ''' D holds Dzs indexes starting at D(1); an index outside 1 to Z总数 has no effect.
    ''' </summary>
    Sub 删除_集体(D() As Integer, Dzs As Integer)
        Dim New库 As New 死活库
        For i = 1 To Z总数
            If Not YuClass.数组IsHave(D, Dzs, i) Then
                New库.添加(题J(i))

            End If
        Next
        Z总数 = 0
        For i = 1 To New库.Z总数
            添加(New库.题J(i))
        Next
        is修改过 = True
    End Sub

    Private Function Is相同题(H As Integer, H1 As Integer) As Boolean
        Dim t As New 死活题(题J(H))
        Dim t1 As New 死活题(题J(H1))

        Return t.isSame题智能版(t1)
    End Function
    ''' <summary>
    ''' Records already marked are skipped both as i and as j, so each duplicate group keeps its
    ''' lowest index: if 2, 5 and 9 match, then 5 and 9 are collected while i is 2. D has room for
    ''' Z总数 entries, which is enough.
    ''' </summary>
    Function 删除库中所有重复题(Te As TextBox) As Integer
        Dim D(Z总数) As Integer
        Dim Dzs As Integer
        Dzs = 0
        For i = 1 To Z总数
            If Not YuClass.数组IsHave(D, Dzs, i) Then
                Dim t As New 死活题(题J(i))
                For j = i + 1 To Z总数
                    If Not YuClass.数组IsHave(D, Dzs, j) Then
                        Dim t1 As New 死活题(题J(j))
                        If t.isSame题智能版(t1) Then
                            Dzs = Dzs + 1
                            D(Dzs) = j
                        End If
                    End If
                Next
            End If
            ' Progress is shown at i = 1, 21, 41 and so on.
            If i Mod 20 = 1 Then Te.Text = i : Te.Refresh()
        Next
        Te.Text = "完成！共因重复删除" & Dzs.ToString & "题"
        If Dzs = 0 Then Return 0
        删除_集体(D, Dzs)
        Return Dzs
    End Function
    ''' <summary>
    ''' Works the same way as the sweep above, but compares with isSame_含解答.
    ''' </summary>
    Function 删除库中所有重复题_相似版死活(Te As TextBox) As Integer
        Dim D(Z总数) As Integer
        Dim Dzs As Integer
        Dzs = 0
        For i = 1 To Z总数
            If Not YuClass.数组IsHave(D, Dzs, i) Then
                Dim t As New 死活题(题J(i))
                For j = i + 1 To Z总数
                    If Not YuClass.数组IsHave(D, Dzs, j) Then
                        Dim t1 As New 死活题(题J(j))
                        If t.isSame_含解答(t1) Then
                            Dzs = Dzs + 1
                            D(Dzs) = j
                        End If
                    End If
                Next
            End If
            If i Mod 20 = 1 Then Te.Text = i : Te.Refresh()
        Next
        Te.Text = "完成！共因重复删除" & Dzs.ToString & "题"
        If Dzs = 0 Then Return 0
        删除_集体(D, Dzs)
        Return Dzs
    End Function
    ''' <summary>
    ''' Only records 1, 11, 21 and so on are written, each to its own numbered file; for example,
    ''' record 21 goes to 3.txt.
    ''' </summary>
    Sub 转TXT格式()
        Dim K As Integer = 0
        For i = 1 To Z总数
            Dim J As 字节死活_112 = Get死活字节(i)
            Dim t As 死活题 = New 死活题(J)
            If i Mod 10 = 1 Then
                K = K + 1
                Dim Fname = "d:\TXT格式死活题\" & K.ToString & ".txt"
                t.存盘TxT格式_带解答(Fname)
            End If
        Next
    End Sub

    Sub 自动难度死活(Te As TextBox)

        ' The reply is converted to Integer implicitly, so non-numeric input throws.
        Dim N1 As Integer = InputBox("难度")
        For l = 1 To Z总数
            Dim t1 As 死活题 = New 死活题(题J(l))
            t1.难度 = N1
            t1.存盘加密版(Me, l)
        Next

        Te.Text = "完成！"
    End Sub

    Function Get提示(H As Integer) As Integer
        ' 难度提示 packs two numbers as Y*M + X, e.g. 47 gives hint 47\15 = 3 and 难度j 47 Mod 15 = 2.
        Return 解压Y(题J(H).难度提示, 15)
    End Function
    Function Get难度j(H As Integer) As Integer
        Return 解压X(题J(H).难度提示, 15)
    End Function
    Function Get难度(H As Integer) As Integer
        ' The full difficulty is kept in JD69 (难度提示 holds it reduced to one base-15 digit).
        Return 题J(H).JD69
    End Function
    Function Get题型(H As Integer) As Integer
        Return 题J(H).JD70
    End Function

    Sub 一次性集体修改题型()
        '一次性用
        For i = 1 To Z总数
            If 题J(i).JD70 = 67 Then
                Debugger.Break()
            End If
            If 题J(i).JD70 = 66 Then
                Stop
            End If
        Next
    End Sub
    ''' <summary>
    ''' Starts at record 10000, changes only records whose difficulty is 12, then saves.
    ''' </summary>
    Sub 一次性集体修改题型_zong()
        '一次性用
        For i = 10000 To Z总数
            If Get难度(i) = 12 Then
                题J(i).JD70 = 89

            End If
        Next
        存盘()

    End Sub

    ''' <summary>
    ''' Writes one comma-separated line per record to the library's file name with "f" appended:
    ''' difficulty, hint, JD70 and a fixed tag.
    ''' </summary>
    Sub meTO辅助()

        Dim Mn As String = "weldelix"
        Dim Wn As String = 文件名 & "f"
        FileOpen(5, Wn, OpenMode.Output)


        For i = 1 To Z总数
            Dim 难度 = Get难度(i)
            Dim 提示 = Get提示(i)
            Dim 题型 = 题J(i).JD70

            Dim Output As String = 难度.ToString & "," & 提示.ToString & "," & 题型.ToString & "," & Mn & vbCrLf
            Print(5, Output)
        Next
        FileClose(5)

        存盘()
    End Sub

    Sub 难度拆分库(Te As TextBox)
        ' Each target library loads the file it is given, so records are appended to whatever
        ' those files already hold.
        Dim 库(15) As 死活库
        For I = 1 To 15
            库(I) = New 死活库(Amain.MyQj.MePath & "\级位t" & I.ToString & ".sh")
        Next
        For i = 1 To Z总数
            Dim nd = Get难度(i)
            ' Difficulty 0 is filed under 15, and negative values are skipped.
            If nd = 0 Then nd = 15
            If nd > 0 Then 库(nd).添加(题J(i))
            If i Mod 100 = 1 Then Te.Text = i : Te.Refresh()
        Next
        For l = 1 To 15
            库(l).存盘()
        Next
        Te.Text = "完成！"
    End Sub

    ''' <summary>
    ''' The target only has its modified flag set; it is not saved here.
    ''' </summary>
    Sub 题传递(MKu As 死活库, H As Integer)
        MKu.添加(题J(H))


    End Sub
    Function 由文件计算总题数() As Integer
        If My.Computer.FileSystem.FileExists(文件名) = False Then Return 0
        Dim fz As Long = My.Computer.FileSystem.GetFileInfo(文件名).Length
        Dim 总题数 As Long = fz \ 112
        '20191111加0判断
        Return 总题数
    End Function
    Function Get死活字节(N As Integer) As 字节死活_112
        Return 题J(N)

    End Function
    ''' <summary>
    ''' N equal to Z总数+1 appends a record, and N from 1 to Z总数 overwrites one. A larger N stores the
    ''' record but leaves the count unchanged.
    ''' </summary>
    Sub Put死活字节(N As Integer, J As 字节死活_112)
        If N = Z总数 + 1 Then Z总数 = N

        题J(N) = J
        is修改过 = True

    End Sub
    ''' <summary>
    ''' Each entry of Dm is used as a record index. The loop exits once i passes 23, so only 24
    ''' files are written.
    ''' </summary>
    Sub 题翻译DAT(Te As TextBox)
        Dim Dm(Z总数) As Integer
        YuClass.数字随机排序(Z总数, Dm)
        For i = 1 To Z总数
            If Dm(i) = 0 Then
                Stop
            End If
            Dim t As New 死活题(题J(Dm(i)))
            Dim Fname = "c:\D盘\围棋棋谱管理程序\sh段位\shc" & i.ToString & ".dat"
            t.存盘Dat格式(Fname)
            If i Mod 200 = 1 Then Te.Text = i : Te.Refresh()
            If i > 23 Then Te.Text = "完成！" : Exit Sub
        Next
        Te.Text = "完成！"
    End Sub
    ''' <summary>
    ''' The shuffled copy goes to the file name with "n" appended; this library and its file stay
    ''' unchanged.
    ''' </summary>
    Sub 题随机排列(Te As TextBox)
        Dim 打乱序列(Z总数) As Integer
        YuClass.数字随机排序(Z总数, 打乱序列)
        Dim 新库 As New 死活库
        新库.文件名 = 文件名 & "n"
        For i = 1 To Z总数
            If 打乱序列(i) = 0 Then Stop
            新库.添加(题J(打乱序列(i)))
            If i Mod 200 = 1 Then Te.Text = i : Te.Refresh()
        Next
        新库.存盘()
        Te.Text = "完成！"
    End Sub

    ''' <summary>
    ''' There is no bounds check, so going past slot 30000 throws.
    ''' </summary>
    Sub 添加(J As 字节死活_112)
        Z总数 = Z总数 + 1

        题J(Z总数) = J
        is修改过 = True
    End Sub
    ''' <summary>
    ''' A record counts as faulty unless 自我检查 returns exactly "ok".
    ''' </summary>
    Function Is错题(H) As Boolean
        Dim t As New 死活题(题J(H))

        If t.自我检查() = "ok" Then Return False
        Return True

    End Function
    ''' <summary>
    ''' A result of 0 means none was found, since record indexes start at 1.
    ''' </summary>
    Function 找第一错题(Start As Integer) As Integer
        For i = Start To Z总数
            If Is错题(i) Then

                Return i
            End If
        Next
        Return 0
    End Function
    ''' <summary>
    ''' The new record takes position H and pushes old H onward down one; for example, inserting at
    ''' 3 into 5 records moves 3 to 5 into 4 to 6. If H is outside 1 to Z总数, nothing is inserted.
    ''' </summary>
    Sub 插入一题(J As 字节死活_112, H As Integer)
        Dim New库 As New 死活库
        Dim 新题j(Z总数 + 1) As 字节死活_112
        Dim NewZ = 0
        For i = 1 To Z总数
            If i = H Then
                New库.添加(J)
            End If
            New库.添加(Get死活字节(i))
        Next


        Z总数 = 0
        For i = 1 To New库.Z总数
            添加(New库.题J(i))
        Next
        is修改过 = True
    End Sub


    ''' <summary>
    ''' M must be nonzero; Integer arguments widen to ULong.
    ''' </summary>
    Function 解压X(Su As ULong, M As ULong) As ULong

        Return Su Mod M
    End Function
    Function 解压Y(Su As ULong, M As ULong) As ULong


        Return Su \ M
    End Function


End Class
End Namespace
