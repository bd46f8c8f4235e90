' Keeps a growable 1-based list of strings with 串zs as its count, in the same layout as Int集: slot
' 0 is unused, and lookups and sorting return positions rather than strings. Items can be added
' with or without a duplicate check, found by exact or substring match, removed, or copied into
' another list. The list can also be ordered by a pinyin-derived key and saved to or loaded from a
' text file with one item per line.
Namespace Yu
Public Class 串集
    Dim StrArr() As String
    Public 串zs As Integer
    Sub 添加(ByVal S As String)
        串zs += 1
        ReDim Preserve StrArr(串zs + 1)
        StrArr(串zs) = S
    End Sub
    ''' <summary>
    ''' Returns False and adds nothing when the exact string is already present.
    ''' </summary>
    Function 添加No重复(ByVal S As String) As Boolean
        If IsHave(S) > 0 Then Return False
        添加(S)
        Return True
    End Function
    Function 添加No重复并返回H(ByVal S As String) As Integer
        ' An empty string is never stored through this method; it returns 0 instead.
        If S = "" Then Return 0
        Dim X As Integer = IsHave(S)
        If X > 0 Then Return X
        添加(S)
        Return 串zs
    End Function
    ''' <summary>
    ''' Compacts the list the same way as Int集.删除, so an H out of range removes nothing.
    ''' </summary>
    Sub 删除(ByVal H As Integer)
        Dim StrArr1(串zs) As String
        Dim Z As Integer = 0
        Dim I As Integer
        For I = 1 To 串zs
            If I <> H Then
                Z += 1
                StrArr1(Z) = StrArr(I)
            End If
        Next
        串zs = 0
        For I = 1 To Z
            StrArr(I) = StrArr1(I)
        Next
        串zs = Z
        ReDim Preserve StrArr(串zs + 1)
    End Sub
    Function GetStr(ByVal H As Integer) As String
        ' Out-of-range positions, including 0 and negatives, read as "".
        If H > 串zs Then Return ""
        If H <= 0 Then Return ""
        GetStr = StrArr(H)
    End Function
    Sub PutStr(ByVal H As Integer, ByVal S As String)
        StrArr(H) = S
    End Sub
    ''' <summary>
    ''' Selection sort, ascending, over the uppercase pinyin of each item; it returns positions.
    ''' Only the first three letters count, weighted 700, 26 and 1 from 'A': "BA" scores 700 and
    ''' "ABC" scores 28. Equal keys keep the earlier item first.
    ''' </summary>
    Function Get排序_H() As Int集
        Dim S1 As New Int集
        If 串zs = 0 Then Return S1
        Dim PY() As String
        ReDim PY(串zs)
        Dim I, J As Integer
        For I = 1 To 串zs
            PY(I) = 汉字串转拼音(StrArr(I))
        Next
        Dim Zm As String
        Dim sz As Integer
        Dim Z As Integer
        Dim xh(串zs) As Integer
        Dim k1 As Long
        ' 100000 is above any key built from the letters A to Z (at most 18175), so the first
        ' unpicked item always becomes the starting pick.
        k1 = 100000
        For J = 1 To 串zs
            For I = 1 To 串zs
                If xh(I) = -1 Then Continue For
                Zm = UCase(PY(I))
                sz = 0
                Select Case Len(Zm)
                    Case 1
                        ' With a single letter only that letter's code counts; an empty pinyin
                        ' scores 0.
                        sz = (Asc(Mid(Zm, 1)) - 65) * 700
                    Case 2
                        sz = (Asc(Mid(Zm, 1, 1)) - 65) * 700 + (Asc(Mid(Zm, 2, 1)) - 65) * 26
                    Case Is > 2
                        sz = (Asc(Mid(Zm, 1, 1)) - 65) * 700 + (Asc(Mid(Zm, 2, 1)) - 65) * 26 + Asc(Mid(Zm, 3, 1)) - 65
                End Select
                If sz < k1 Then
                    Z = I
                    k1 = sz
                End If
            Next
            xh(Z) = -1
            k1 = 100000
            S1.添加(Z)
        Next
        Return S1
    End Function
    Sub 读入文件初始化(ByVal F As String)
        串zs = 0
        ' When IsFileOk fails the list stays empty, because the count was already reset.
        If Not YFile.FClass.IsFileOk(F) Then Exit Sub
        Dim Fr As Integer
        Fr = FreeFile()
        FileOpen(Fr, F, OpenMode.Input)
        Do Until EOF(Fr)
            ' One item a line, as 存盘 writes them; commas stay inside the item.
            添加(LineInput(Fr))
        Loop
        FileClose(Fr)
    End Sub
    Function IsHave(ByVal S As String) As Integer
        Dim I As Integer
        For I = 1 To 串zs
            If StrArr(I) = S Then Return I
        Next
        Return 0
    End Function
    Function IsHave相似版(ByVal S As String) As Integer
        Dim I As Integer
        For I = 1 To 串zs
            ' Matches when either string contains the other; an empty S matches the first item,
            ' since IndexOf("") returns 0.
            If (StrArr(I).IndexOf(S) > -1) Or (S.IndexOf(StrArr(I)) > -1) Then Return I
        Next
        Return 0
    End Function
    Public Sub 复制(ByVal BB As 串集)
        ' Overwrites BB instead of appending to it.
        BB.串zs = 0
        Dim I As Integer
        For I = 1 To 串zs
            BB.添加(StrArr(I))
        Next
    End Sub
    Public Sub 存盘(ByVal F As String)
        ' File number 1 is fixed, so it must not already be open. Print adds no newline of its
        ' own, which is why each item is followed by vbCrLf.
        FileOpen(1, F, OpenMode.Output)
        Dim I As Integer
        For I = 1 To 串zs
            Print(1, StrArr(I) & vbCrLf)
        Next
        FileClose(1)
    End Sub
End Class
End Namespace
