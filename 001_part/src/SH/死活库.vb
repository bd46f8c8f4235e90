' Loads Go life-and-death problems (死活题) from a file of fixed 112-byte records, edits and saves
' them, and filters them for browsing. 死活字节 copies a record's first 69 JD fields to and from a
' byte array. 死活库 holds the records in a 1-based array of up to 30000 and tracks unsaved changes
' through is修改过. 库检索 copies difficulty, type and hint from a 死活库 and keeps a filtered list of
' record numbers with a cursor, so its 初始化 must run before any browsing.
Namespace SH
Module 死活字节
    ''' <summary>
    ''' Writes JD1..JD69 into BB(0)..BB(68), so BB needs at least 69 elements. The caller's array
    ''' receives the bytes even though BB is passed ByVal, because only the array reference is
    ''' passed by value.
    ''' </summary>
    Public Sub 由J解答返回BB(ByVal J As 字节死活_112, ByVal BB() As Byte)
        BB(0 + 0 * 1) = J.JD1
        BB(0 + 1 * 1) = J.JD2
        BB(0 + 2 * 1) = J.JD3
        BB(0 + 3 * 1) = J.JD4
        BB(0 + 4 * 1) = J.JD5
        BB(0 + 5 * 1) = J.JD6
        BB(0 + 6 * 1) = J.JD7
        BB(0 + 7 * 1) = J.JD8
        BB(0 + 8 * 1) = J.JD9
        BB(0 + 9 * 1) = J.JD10
        BB(0 + 10 * 1) = J.JD11
        BB(0 + 11 * 1) = J.JD12
        BB(0 + 12 * 1) = J.JD13
        BB(0 + 13 * 1) = J.JD14
        BB(0 + 14 * 1) = J.JD15
        BB(0 + 15 * 1) = J.JD16
        BB(0 + 16 * 1) = J.JD17
        BB(0 + 17 * 1) = J.JD18
        BB(0 + 18 * 1) = J.JD19
        BB(0 + 19 * 1) = J.JD20
        BB(0 + 20 * 1) = J.JD21
        BB(0 + 21 * 1) = J.JD22
        BB(0 + 22 * 1) = J.JD23
        BB(0 + 23 * 1) = J.JD24
        BB(0 + 24 * 1) = J.JD25
        BB(0 + 25 * 1) = J.JD26
        BB(0 + 26 * 1) = J.JD27
        BB(0 + 27 * 1) = J.JD28
        BB(0 + 28 * 1) = J.JD29
        BB(0 + 29 * 1) = J.JD30
        BB(0 + 30 * 1) = J.JD31
        BB(0 + 31 * 1) = J.JD32
        BB(0 + 32 * 1) = J.JD33
        BB(0 + 33 * 1) = J.JD34
        BB(0 + 34 * 1) = J.JD35
        BB(0 + 35 * 1) = J.JD36
        BB(0 + 36 * 1) = J.JD37
        BB(0 + 37 * 1) = J.JD38
        BB(0 + 38 * 1) = J.JD39
        BB(0 + 39 * 1) = J.JD40
        BB(0 + 40 * 1) = J.JD41
        BB(0 + 41 * 1) = J.JD42
        BB(0 + 42 * 1) = J.JD43
        BB(0 + 43 * 1) = J.JD44
        BB(0 + 44 * 1) = J.JD45
        BB(0 + 45 * 1) = J.JD46
        BB(0 + 46 * 1) = J.JD47
        BB(0 + 47 * 1) = J.JD48
        BB(0 + 48 * 1) = J.JD49
        BB(0 + 49 * 1) = J.JD50
        BB(0 + 50 * 1) = J.JD51
        BB(0 + 51 * 1) = J.JD52
        BB(0 + 52 * 1) = J.JD53
        BB(0 + 53 * 1) = J.JD54
        BB(0 + 54 * 1) = J.JD55
        BB(0 + 55 * 1) = J.JD56
        BB(0 + 56 * 1) = J.JD57
        BB(0 + 57 * 1) = J.JD58
        BB(0 + 58 * 1) = J.JD59
        BB(0 + 59 * 1) = J.JD60
        BB(0 + 60 * 1) = J.JD61
        BB(0 + 61 * 1) = J.JD62
        BB(0 + 62 * 1) = J.JD63
        BB(0 + 63 * 1) = J.JD64
        BB(0 + 64 * 1) = J.JD65
        BB(0 + 65 * 1) = J.JD66
        BB(0 + 66 * 1) = J.JD67
        BB(0 + 67 * 1) = J.JD68
        BB(0 + 68 * 1) = J.JD69
    End Sub
    ''' <summary>
    ''' Does the reverse of 由J解答返回BB for the same 69 positions. J is ByRef so the assignments reach
    ''' the caller's variable.
    ''' </summary>
    Public Sub 由BB赋值J解答(ByRef J As 字节死活_112, ByVal BB() As Byte)
        J.JD1 = BB(0 + 0 * 1)
        J.JD2 = BB(0 + 1 * 1)
        J.JD3 = BB(0 + 2 * 1)
        J.JD4 = BB(0 + 3 * 1)
        J.JD5 = BB(0 + 4 * 1)
        J.JD6 = BB(0 + 5 * 1)
        J.JD7 = BB(0 + 6 * 1)
        J.JD8 = BB(0 + 7 * 1)
        J.JD9 = BB(0 + 8 * 1)
        J.JD10 = BB(0 + 9 * 1)
        J.JD11 = BB(0 + 10 * 1)
        J.JD12 = BB(0 + 11 * 1)
        J.JD13 = BB(0 + 12 * 1)
        J.JD14 = BB(0 + 13 * 1)
        J.JD15 = BB(0 + 14 * 1)
        J.JD16 = BB(0 + 15 * 1)
        J.JD17 = BB(0 + 16 * 1)
        J.JD18 = BB(0 + 17 * 1)
        J.JD19 = BB(0 + 18 * 1)
        J.JD20 = BB(0 + 19 * 1)
        J.JD21 = BB(0 + 20 * 1)
        J.JD22 = BB(0 + 21 * 1)
        J.JD23 = BB(0 + 22 * 1)
        J.JD24 = BB(0 + 23 * 1)
        J.JD25 = BB(0 + 24 * 1)
        J.JD26 = BB(0 + 25 * 1)
        J.JD27 = BB(0 + 26 * 1)
        J.JD28 = BB(0 + 27 * 1)
        J.JD29 = BB(0 + 28 * 1)
        J.JD30 = BB(0 + 29 * 1)
        J.JD31 = BB(0 + 30 * 1)
        J.JD32 = BB(0 + 31 * 1)
        J.JD33 = BB(0 + 32 * 1)
        J.JD34 = BB(0 + 33 * 1)
        J.JD35 = BB(0 + 34 * 1)
        J.JD36 = BB(0 + 35 * 1)
        J.JD37 = BB(0 + 36 * 1)
        J.JD38 = BB(0 + 37 * 1)
        J.JD39 = BB(0 + 38 * 1)
        J.JD40 = BB(0 + 39 * 1)
        J.JD41 = BB(0 + 40 * 1)
        J.JD42 = BB(0 + 41 * 1)
        J.JD43 = BB(0 + 42 * 1)
        J.JD44 = BB(0 + 43 * 1)
        J.JD45 = BB(0 + 44 * 1)
        J.JD46 = BB(0 + 45 * 1)
        J.JD47 = BB(0 + 46 * 1)
        J.JD48 = BB(0 + 47 * 1)
        J.JD49 = BB(0 + 48 * 1)
        J.JD50 = BB(0 + 49 * 1)
        J.JD51 = BB(0 + 50 * 1)
        J.JD52 = BB(0 + 51 * 1)
        J.JD53 = BB(0 + 52 * 1)
        J.JD54 = BB(0 + 53 * 1)
        J.JD55 = BB(0 + 54 * 1)
        J.JD56 = BB(0 + 55 * 1)
        J.JD57 = BB(0 + 56 * 1)
        J.JD58 = BB(0 + 57 * 1)
        J.JD59 = BB(0 + 58 * 1)
        J.JD60 = BB(0 + 59 * 1)
        J.JD61 = BB(0 + 60 * 1)
        J.JD62 = BB(0 + 61 * 1)
        J.JD63 = BB(0 + 62 * 1)
        J.JD64 = BB(0 + 63 * 1)
        J.JD65 = BB(0 + 64 * 1)
        J.JD66 = BB(0 + 65 * 1)
        J.JD67 = BB(0 + 66 * 1)
        J.JD68 = BB(0 + 67 * 1)
        J.JD69 = BB(0 + 68 * 1)
    End Sub
End Module
''' <summary>
''' Index 0 of both arrays is unused. 辅助 is indexed by record number and 检索 by position in the
''' filtered list.
''' </summary>
Public Class 库检索

    ''' <summary>
    ''' Cursor into 检索. 进1 and 退1 keep it between 1 and Z检索总数.
    ''' </summary>
    Public 指针 As Integer
    Private 检索(30000) As Integer
    Private 辅助(30000) As 死活辅助

    Public Z总数 As Integer = 0
    Public Z检索总数 As Integer = 0

    ''' <summary>
    ''' Sets the cursor, copies the fields, then rebuilds with all criteria 0, so every record is
    ''' listed. Rebuilding before copying would leave the list empty.
    ''' </summary>
    Sub 初始化(ByVal K As 死活库)
        指针 = 1
        从死活库读入(K)
        重新生成(0, 0, 0)
    End Sub

    ''' <summary>
    ''' Refills 辅助(1..K.Z总数) in the library's order, so 辅助's index matches the library's record
    ''' number.
    ''' </summary>
    Private Sub 从死活库读入(ByVal K As 死活库)
        Z总数 = 0
        For i As Integer = 1 To K.Z总数
            Z总数 += 1
            辅助(Z总数).难度 = K.Get难度(i)
            辅助(Z总数).题型 = K.Get题型(i)
            辅助(Z总数).提示 = K.Get提示(i)
        Next
    End Sub
    ''' <summary>
    ''' H is a record number, not a list position.
    ''' </summary>
    Function Is匹配(ByVal H As Integer, ByVal Nd1 As Integer, ByVal Tx1 As Integer, ByVal Ts1 As Integer) As Boolean
        Return Is匹配(辅助(H).难度, 辅助(H).题型, 辅助(H).提示, Nd1, Tx1, Ts1)
    End Function
    ''' <summary>
    ''' A criterion of 0 or below acts as a wildcard. For example, (3, 0, 0) matches every record of
    ''' difficulty 3 whatever its type and hint.
    ''' </summary>
    Private Function Is匹配(ByVal Nd As Integer, ByVal Tx As Integer, ByVal Ts As Integer, ByVal Nd1 As Integer, ByVal Tx1 As Integer, ByVal Ts1 As Integer) As Boolean
        If Nd1 > 0 And Nd1 <> Nd Then Return False
        If Tx1 > 0 And Tx1 <> Tx Then Return False
        If Ts1 > 0 And Ts1 <> Ts Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Renumbers matches from 1 in record order. For example, if records 2 and 5 match, 检索(1)=2,
    ''' 检索(2)=5 and Z检索总数=2. Entries above the new count keep old values.
    ''' </summary>
    Sub 重新生成(ByVal Nd1 As Integer, ByVal Tx1 As Integer, ByVal Ts1 As Integer)
        Z检索总数 = 0
        指针 = 1
        For i As Integer = 1 To Z总数
            If Is匹配(i, Nd1, Tx1, Ts1) Then
                Z检索总数 += 1
                检索(Z检索总数) = i
            End If
        Next
    End Sub
    Sub 进1()
        If 指针 < Z检索总数 Then 指针 += 1
    End Sub
    Sub 退1()
        If 指针 > 1 Then 指针 -= 1
    End Sub
    Function Get指针当前题() As Integer
        Return 检索(指针)
    End Function
    ''' <summary>
    ''' H is a list position. The Get难度, Get题型 and Get提示 below take the record number this returns.
    ''' </summary>
    Function Get题号(ByVal H As Integer) As Integer
        Return 检索(H)
    End Function
    Function Get难度(ByVal H As Integer) As Integer
        Return 辅助(H).难度
    End Function
    Function Get题型(ByVal H As Integer) As Integer
        Return 辅助(H).题型
    End Function
    Function Get提示(ByVal H As Integer) As Integer
        Return 辅助(H).提示
    End Function
End Class

Public Class 死活库
    Public is修改过 As Boolean
    Public 文件名 As String
    ''' <summary>
    ''' Record i is stored at 题J(i) and is also record i in the random-access file.
    ''' </summary>
    Public 题J() As 字节死活_112
    Public Z总数 As Integer
    Sub New()
        ReDim 题J(30000)
        is修改过 = False
    End Sub
    Sub New(ByVal F As String)
        ReDim 题J(30000)
        文件名 = F
        读入()
    End Sub

    ''' <summary>
    ''' The count comes from the file length in 112-byte records. For example, 1130 bytes gives 10
    ''' records, and the 10 trailing bytes are never read. It uses file number 1.
    ''' </summary>
    Private Sub 读入()
        Z总数 = 由文件计算总题数()
        FileOpen(1, 文件名, OpenMode.Random, , , 112)
        For i As Integer = 1 To Z总数
            FileGet(1, 题J(i), i)
        Next i
        FileClose(1)

        is修改过 = False
    End Sub

    Sub 存盘()
        ' Opening for Output first empties the file, so records beyond a smaller Z总数 do not
        ' survive the rewrite.
        FileOpen(1, 文件名, OpenMode.Output, , , 112)
        FileClose(1)
        FileOpen(1, 文件名, OpenMode.Random, , , 112)
        For i As Integer = 1 To Z总数
            FilePut(1, 题J(i), i)
        Next i
        FileClose(1)

        is修改过 = False
    End Sub

    ''' <summary>
    ''' Returns the first record from H onward that 死活题 judges the same as OldH, or 0 when none is
    ''' found. A range that includes OldH compares OldH with itself.
    ''' </summary>
    Function 从H题开始返回库中重题数(ByVal H As Integer, ByVal OldH As Integer) As Integer
        For i As Integer = H To Z总数
            If Is相同题(OldH, i) Then
                Return i
            End If
        Next
        Return 0
    End Function
    ''' <summary>
    ''' Scans from H onward for the smallest board difference. A difference of 0 returns at once
    ''' with Czs=0. Ties keep the earlier record because the test is strict. For example,
    ''' differences 5, 3, 3 give the second record and Czs=3. If no difference is below 100, it
    ''' returns 0 with Czs=100.
    ''' </summary>
    Function 从H题开始查找最相似题_死活题(ByVal H As Integer, ByVal T As 死活题, ByRef Czs As Integer) As Integer
        Dim Index As Integer, Z相似数 As Integer = 100
        For i As Integer = H To Z总数
            Dim T0 As 死活题 = New 死活题(题J(i))
            Dim Zs As Integer = T.返回GG盘面不同子数入口(T0)
            If Zs = 0 Then
                Czs = 0
                Return i
            ElseIf Zs < Z相似数 Then
                Z相似数 = Zs
                Index = i
            End If
        Next i

        Czs = Z相似数
        If Czs = 100 Then Return 0
        Return Index
    End Function
    ''' <summary>
    ''' Copies every record except H into a temporary library, then appends them back in order.
    ''' Records after H move down by one. An H outside 1..Z总数 leaves the records as they were.
    ''' </summary>
    Sub 删除一题(ByVal H As Integer)
        Dim K As New 死活库
        For i As Integer = 1 To Z总数
            If i <> H Then
                K.添加(题J(i))
            End If
        Next
        Z总数 = 0
        For i As Integer = 1 To K.Z总数
            添加(K.题J(i))
        Next i

        is修改过 = True
    End Sub

    Private Function Is相同题(ByVal H As Integer, ByVal H1 As Integer) As Boolean
        Dim T As New 死活题(题J(H))
        Dim T1 As New 死活题(题J(H1))
        Return T.isSame题智能版(T1)
    End Function

    ''' <summary>
    ''' 难度提示 packs several values. The hint is 难度提示 \ 15 and 难度j is 难度提示 Mod 15; the difficulty and
    ''' the type are kept whole in JD69 and JD70. For example, 47 gives hint 3 and 难度j 2.
    ''' </summary>
    Function Get提示(ByVal H As Integer) As Integer
        Return 解压Y(题J(H).难度提示, 15)
    End Function
    Function Get难度j(ByVal H As Integer) As Integer
        Return 解压X(题J(H).难度提示, 15)
    End Function
    Function Get难度(ByVal H As Integer) As Integer
        Return 题J(H).JD69
    End Function
    Function Get题型(ByVal H As Integer) As Integer
        Return 题J(H).JD70
    End Function
    ''' <summary>
    ''' Writes one text line per record to 文件名 with "f" appended, in the form
    ''' difficulty,hint,type,name, using file number 5. Then it saves the library itself.
    ''' </summary>
    Sub meTO辅助()
        Dim Nd As Integer, Ts As Integer, Tx As Integer
        Dim Sname As String = "weldelix"
        FileOpen(5, 文件名 + "f", OpenMode.Output)
        For i As Integer = 1 To Z总数
            Nd = Get难度(i)
            Ts = Get提示(i)
            Tx = 题J(i).JD70
            Print(5, Nd.ToString + "," + Ts.ToString + "," + Tx.ToString + "," + Sname + vbNewLine)
        Next
        FileClose(5)
        存盘()
    End Sub
    ''' <summary>
    ''' Each target library is built from its existing 级位t&lt;n&gt;.sh file, so the problems are
    ''' appended to what is already there. Difficulty 0 goes to library 15. Negative values are
    ''' skipped. The textbox shows progress at records 1, 101, 201 and so on.
    ''' </summary>
    Sub 难度拆分库(ByVal Te As TextBox)
        Dim KKK(15) As 死活库
        For i As Integer = 1 To 15
            KKK(i) = New 死活库(Amain.MyQj.MePath + "\级位t" + i.ToString + ".sh")
        Next

        Dim 级位 As Integer
        For i As Integer = 1 To Z总数
            级位 = Get难度(i)
            If 级位 = 0 Then 级位 = 15
            If 级位 > 0 Then KKK(级位).添加(题J(i))
            If i Mod 100 = 1 Then
                Te.Text = i.ToString
                Te.Refresh()
            End If
        Next
        For i As Integer = 1 To 15
            KKK(i).存盘()
        Next
        Te.Text = "完成！"
    End Sub
    Sub 题传递(ByVal MKu As 死活库, ByVal H As Integer)
        MKu.添加(题J(H))
    End Sub
    ''' <summary>
    ''' Integer division drops any partial trailing record. A missing file gives 0.
    ''' </summary>
    Public Function 由文件计算总题数() As Integer
        If My.Computer.FileSystem.FileExists(文件名) = True Then
            Return My.Computer.FileSystem.GetFileInfo(文件名).Length \ 112
        Else : Return 0
        End If
    End Function
    Function Get死活字节(ByVal N As Integer) As 字节死活_112
        Return 题J(N)
    End Function
    ''' <summary>
    ''' Only N = Z总数+1 extends the count. A larger N stores the record but leaves Z总数 unchanged.
    ''' </summary>
    Sub Put死活字节(ByVal N As Integer, ByVal J As 字节死活_112)
        If N = Z总数 + 1 Then Z总数 = N
        题J(N) = J
        is修改过 = True
    End Sub
    ''' <summary>
    ''' There is no capacity check. The array has room for record numbers up to 30000.
    ''' </summary>
    Sub 添加(ByVal J As 字节死活_112)
        Z总数 += 1
        题J(Z总数) = J
        is修改过 = True
    End Sub

    ''' <summary>
    ''' Any self-check result other than the exact string "ok" counts as an error.
    ''' </summary>
    Function Is错题(ByVal H) As Boolean
        Dim T As New 死活题(题J(H))
        If T.自我检查() = "ok" Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Returns the first faulty record from Start onward, or 0 if none is found. Record numbers
    ''' start at 1, so 0 cannot be confused with a real record.
    ''' </summary>
    Function 找第一错题(ByVal Start As Integer) As Integer
        For i As Integer = Start To Z总数
            If Is错题(i) Then Return i
        Next
        Return 0
    End Function
    ''' <summary>
    ''' J goes in front of record H, which shifts H and later records up by one. J is only placed
    ''' when H is between 1 and Z总数. Any other H leaves the order unchanged but still sets is修改过.
    ''' </summary>
    Sub 插入一题(ByVal J As 字节死活_112, ByVal H As Integer)
        Dim KU As New 死活库

        For i As Integer = 1 To Z总数
            If i = H Then
                KU.添加(J)
            End If
            KU.添加(Get死活字节(i))
        Next
        Z总数 = 0
        For i As Integer = 1 To KU.Z总数
            添加(KU.题J(i))
        Next i
        is修改过 = True
    End Sub
    ''' <summary>
    ''' Returns the remainder part of a value packed as Y*M+X.
    ''' </summary>
    Function 解压X(ByVal Su As ULong, ByVal M As ULong) As ULong
        Return Su Mod M
    End Function
    Function 解压Y(ByVal Su As ULong, ByVal M As ULong) As ULong
        Return Su \ M
    End Function
End Class
End Namespace
