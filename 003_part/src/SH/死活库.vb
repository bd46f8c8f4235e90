' Keeps a 1-based list of life-and-death problems, each a fixed 103-byte 字节死活_103 record, with Z总数
' as the count, and moves it between disk and a server. Downloading sends a 13-byte request prefix
' and splits the reply into the list: a 4-byte version, then back-to-back 103-byte records. It
' also snapshots the list as the backup. Uploading first downloads again; if the server version is
' newer, it merges in server records missing from that snapshot, then posts the prefix plus every
' record. Search methods scan by index and return 0 when nothing matches.
Imports 围棋题目.Yu
Namespace SH
Public Class 死活库
    Public is修改过 As Boolean
    ''' <summary>
    ''' Slots 1..Z总数 are in use and slot 0 is not, so at most 10000 problems fit; a 10001st 添加
    ''' throws IndexOutOfRangeException.
    ''' </summary>
    Public 题J(10000) As 字节死活_103
    ''' <summary>
    ''' Snapshot of the list as downloaded, which 网络上传 uses to tell server-side additions from
    ''' records already known.
    ''' </summary>
    Public 题J_备份(10000) As 字节死活_103
    Public 备份Zs As Integer
    Public 修改Mode(10000) As Integer
    Public Z总数 As Integer
    Public 版本号 As Integer

    Public Sub New()
        is修改过 = False
    End Sub

    ''' <summary>
    ''' Returns the H-th record (1-based) after the 4-byte version header, e.g. H=2 takes bytes
    ''' 107..209.
    ''' </summary>
    Private Function 拆分1题(ByVal BB() As Byte, ByVal H As Integer) As Byte()
        Dim TT(102) As Byte
        Dim I As Integer
        For I = 0 To 102
            TT(I) = BB((H - 1) * 103 + 4 + I)
        Next I

        Return TT

    End Function
    Public Sub 网络初始化()
        Dim BB() As Byte
        BB = 申请下载()
        版本号 = BitConverter.ToInt32(BB, 0)
        Dim Z As Integer
        Dim I As Integer
        ' Any trailing bytes short of a whole record are ignored by the integer division.
        Z = (BB.Length - 4) \ 103

        Dim J死活 As New 字节死活_103
        For I = 1 To Z
            Dim AA() As Byte
            AA = 拆分1题(BB, I)
            J死活.ByteToMe(AA)
            Me.添加(J死活)
        Next I

        For I = 1 To Z总数
            题J_备份(I) = 题J(I)
        Next I
        备份Zs = Z总数
        ' 添加 marks the library changed; as downloaded it is the server's, with nothing to upload.
        is修改过 = False
    End Sub
    Public Sub 保存一题(ByVal H As Integer, ByVal J As 字节死活_103)
        题J(H) = J
        If H > Z总数 Then Z总数 = H
        is修改过 = True
    End Sub
    Public Sub 存盘_(ByVal F As String)
        ' Opening for Output first creates or truncates the file, so the Random reopen starts
        ' empty.
        FileOpen(1, F, OpenMode.Output, , , 103)

        Dim I As Integer
        FileClose(1)
        FileOpen(1, F, OpenMode.Random, , , 103)
        For I = 1 To Z总数
            FilePut(1, 题J(I), I)
        Next
        FileClose(1)
        is修改过 = True
    End Sub
    ''' <summary>
    ''' Returns the first index from H whose problem isSame题智能版 calls equal to problem OldH, or 0.
    ''' </summary>
    Function 从H题开始返回库中重题数(ByVal H As Integer, ByVal OldH As Integer) As Integer
        Dim I As Integer
        For I = H To Z总数
            If Is相同题(OldH, I) Then
                Return I
            End If
        Next I
        Return 0
    End Function
    ''' <summary>
    ''' Layout: "JY2", the 4-byte 机构代码 and 4-byte BanB in BitConverter byte order, the request kind
    ''' S in byte 7 (1 upload, 2 download here), then "|", 13 bytes in all.
    ''' </summary>
    Public Function 申请前缀(ByVal S As Integer, ByVal BanB As Integer) As Byte()
        Dim B(12) As Byte
        B(0) = Asc("J")
        B(1) = Asc("Y")
        B(2) = Asc("2")

        Dim B2() As Byte
        B2 = BitConverter.GetBytes(AMain.MyQj.机构代码)
        B(3) = B2(0)
        B(4) = B2(1)
        B(5) = B2(2)
        B(6) = B2(3)

        B(7) = S

        Dim B3() As Byte
        B3 = BitConverter.GetBytes(BanB)
        B(8) = B3(0)
        B(9) = B3(1)
        B(10) = B3(2)
        B(11) = B3(3)

        B(12) = Asc("|")
        Return B

    End Function
    Public Sub 网络上传()
        Dim B() As Byte
        B = 申请下载()
        Dim I As Integer
        Dim Banb As Integer
        Banb = BitConverter.ToInt32(B, 0)

        ' Only when someone uploaded after our download; otherwise the local list replaces the
        ' server's as is.
        If Banb > 版本号 Then
            Dim J死 As New 字节死活_103
            Dim Zs As Integer, jj As Integer

            Zs = 0
            jj = (B.Length - 4) \ 103
            For I = 1 To jj
                Dim AA() As Byte
                AA = 拆分1题(B, I)
                J死.ByteToMe(AA)
                ' Skips server records that match any record in the backup, so local deletions of
                ' those are kept.
                If Me.Is备份Have(J死) = 0 Then
                    Zs = Zs + 1
                    Me.添加(J死)
                End If
            Next I
            YuClass.GetMsg("检测到其他人修改，程序将不重复题并入(共" & Zs.ToString & "题）以保证数据不丢失", 0)
            YuClass.GetMsg("不重复题并入后，可能有不需要的题存在，请再次检查", 0)
        End If

        申请上传(版本号)

    End Sub
    Public Function 申请上传(ByVal BanB As Integer) As Boolean
        Dim C() As Byte, BB() As Byte
        Dim BB2() As Byte

        BB2 = 申请前缀(1, BanB)

        BB = MetoByte()
        Dim J As Integer
        ' The last index of the 13-byte prefix followed by Z总数*103 record bytes.
        J = Z总数 * 103 + 13 - 1
        ReDim C(J)
        Dim I As Integer
        For I = 0 To 12
            C(I) = BB2(I)
        Next

        For I = 13 To J
            C(I) = BB(I - 13)
        Next I

        BB = 围棋题目.NetNet.NetHTTP.请求(C)

    End Function
    ''' <summary>
    ''' Returns the first Zs bytes of BB with S appended, Zs+1 bytes in total.
    ''' </summary>
    Private Function Byte加(ByVal BB() As Byte, ByVal Zs As Integer, ByVal S As Integer) As Byte()
        Dim B(Zs) As Byte
        For I As Integer = 0 To Zs - 1
            B(I) = BB(I)

        Next
        B(Zs) = S
        Return B
    End Function

    Public Function 申请下载() As Byte()
        Dim B2() As Byte
        B2 = 申请前缀(2, 0)

        Return 围棋题目.NetNet.NetHTTP.请求(B2)

    End Function
    Public Function MetoByte() As Byte()
        Dim B() As Byte
        Dim j As Integer

        ' With Z总数 = 0 this is ReDim B(-1), an empty array.
        j = Z总数 * 103 - 1
        ReDim B(j)
        Dim AA() As Byte
        Dim k As Integer
        k = 0
        For I = 1 To Z总数
            k = (I - 1) * 103
            AA = 题J(I).MetoByte
            For J = 0 To 102
                B(k + J) = AA(J)
            Next J
        Next I
        Return B

    End Function

    Function Is备份Have(ByVal J As 字节死活_103) As Integer
        Dim I As Integer
        For I = 1 To 备份Zs
            If J.IsSame(题J_备份(I)) Then
                Return I
            End If
        Next
        Return 0
    End Function
    Function 从H题开始查找最相似题_死活题(ByVal H As Integer, ByVal T As 死活题, ByRef Czs As Integer) As Integer
        Dim I As Integer, J As Integer
        ' 100 is the "nothing found" level; only counts below it are recorded, and a tie keeps the
        ' earlier index.
        Dim Mx As Integer = 100
        Dim A As Integer
        Dim JJ As 死活题
        For I = H To Z总数
            JJ = New 死活题(题J(I))
            J = T.返回GG盘面不同子数入口(JJ)
            ' An exact board match ends the scan at once.
            If J = 0 Then
                Czs = 0
                Return I
            ElseIf J < Mx Then
                Mx = J
                A = I
            End If
        Next I
        Czs = Mx
        ' E.g. differences 5, 3, 3 from H give result H+1 with Czs=3; if none is below 100, it
        ' returns 0 with Czs=100.
        If Czs = 100 Then
            Return 0
        End If
        Return A

    End Function

    ''' <summary>
    ''' Rebuilds through a temporary library, so later problems shift down by one; an H outside
    ''' 1..Z总数 removes nothing.
    ''' </summary>
    Public Sub 删除一题(ByVal H As Integer)
        Dim I As Integer
        Dim B As New 死活库
        For I = 1 To Z总数
            If I <> H Then
                B.添加(Me.题J(I))
            End If
        Next I
        Z总数 = 0
        For I = 1 To B.Z总数
            添加(B.题J(I))
        Next

        is修改过 = True

    End Sub

    Function 查找同(ByVal J As 字节死活_103) As Integer
        Dim i As Integer
        For i = 1 To Z总数
            If J.IsSame棋盘(题J(i)) Then
                Return i

            End If
        Next i
        Return 0
    End Function
    Private Function Is相同题(ByVal H As Integer, ByVal H1 As Integer) As Boolean
        Dim T As New 死活题(题J(H))
        Dim T1 As New 死活题(题J(H1))
        Return T.isSame题智能版(T1)

    End Function
    Public Function Get提示(ByVal H As Integer) As Integer
        ' 难度提示 packs two values as X + 15*Y; e.g. 47 gives a hint of 3 (Y), and Get难度j gives 2
        ' (X).
        Return 解压Y(题J(H).难度提示, 15)

    End Function
    Public Function Get难度j(ByVal H As Integer) As Integer
        Return 解压X(题J(H).难度提示, 15)
    End Function
    Public Function Get难度(ByVal H As Integer) As Integer
        Return 题J(H).JD难度
    End Function


    Public Function Get题型(ByVal H As Integer) As Integer
        Return 题J(H).JD题型

    End Function
    ''' <summary>
    ''' Stops at the first problem with this ID: if its board differs, the result is 0 even when
    ''' later entries share the ID.
    ''' </summary>
    Public Function 查找ID(ByVal ID As Integer, ByVal J As 字节死活_103) As Integer
        Dim I As Integer
        For I = 1 To Z总数
            If 题J(I).ID编号 = ID Then
                If 题J(I).IsSame棋盘(J) Then
                    Return I

                Else
                    Return 0
                End If
            End If
        Next
        Return 0

    End Function
    Public Function Get死活字节(ByVal N As Integer) As 字节死活_103
        Return 题J(N)

    End Function
    Public Sub Put死活字节(ByVal N As Integer, ByVal J As 字节死活_103)
        ' The count grows only when N is exactly one past the end; a larger N writes a slot that
        ' stays outside the count.
        If N = Z总数 + 1 Then Z总数 = N

        题J(N) = J

        is修改过 = True
    End Sub
    Public Sub 添加(ByVal J As 字节死活_103)
        Z总数 = Z总数 + 1
        题J(Z总数) = J
        is修改过 = True
    End Sub
    Public Function Is错题(ByVal H) As Boolean '严重不齐备的题
        Dim T As New 死活题(题J(H))
        ' 自我检查 reports "ok" for a complete problem; any other text marks it as an error.
        If T.自我检查 = "ok" Then Return False
        Return True
    End Function
    Public Function 找第一错题(ByVal Start As Integer) As Integer
        Dim I As Integer
        For I = Start To Z总数
            If Is错题(I) Then
                Return I
            End If

        Next
        Return 0

    End Function
    Public Sub 插入一题(ByVal J As 字节死活_103, ByVal H As Integer)
        ' An H beyond the end appends J. Otherwise J goes to index H and the old H onward move up
        ' one; with H below 1 no index matches, so the list is rebuilt without J.
        If H > Z总数 Then
            添加(J)
            is修改过 = True
            Return

        End If
        Dim 题J2(0 To Z总数 + 1) As 字节死活_103

        Dim TT As New 死活库
        Dim K As Integer
        K = 0
        For I = 1 To Z总数
            If I = H Then
                TT.添加(J)
            End If
            TT.添加(Me.Get死活字节(I))
        Next I

        Z总数 = 0
        For I = 1 To TT.Z总数
            添加(TT.题J(I))

        Next

        Me.is修改过 = True

    End Sub

    Public Function 解压X(ByVal Su As ULong, ByVal M As ULong) As ULong
        Return Su Mod M

    End Function
    Public Function 解压Y(ByVal Su As ULong, ByVal M As ULong) As ULong
        Return Su \ M

    End Function
End Class
End Namespace
