' Holds an ordered list of strings in slots 1 to 串zs of a growable array, reads and writes it by
' 1-based position, and uses 0 to mean not found. Every addition, including file loading and
' copying, goes through 添加. 读入文件初始化 reads back the one-line-per-entry file that 存盘 writes.
Namespace Yu
Public Class 串集
    Dim 串组() As String
    Public 串zs As Integer
    Public Sub 添加(ByVal S As String)
        串zs = 串zs + 1
        ' The count rises first, so the string lands at the new last index, and the array keeps
        ' one spare slot; for example, a count of 2 gives bounds 0..3.
        ReDim Preserve 串组(串zs + 1)
        串组(串zs) = S
    End Sub
    Public Function 添加No重复(ByVal S As String) As Boolean
        If IsHave(S) > 0 Then Return False
        添加(S)
        Return True
    End Function
    ''' <summary>
    ''' Returns the 1-based position of S: 0 for an empty S (nothing is added), the old position for
    ''' a duplicate, and otherwise the new last position.
    ''' </summary>
    Public Function 添加No重复并返回H(ByVal S As String) As Integer
        Dim C As Integer
        If S = "" Then Return 0
        C = IsHave(S)
        If C > 0 Then Return C
        添加(S)
        Return 串zs
    End Function
    ''' <summary>
    ''' Copies every entry except H into TT, then back into slots 1..TJS; for example, a,b,c with
    ''' H=2 gives a,c. An H outside 1..串zs leaves the list unchanged.
    ''' </summary>
    Public Sub 删除(ByVal H As Integer)
        Dim TT() As String
        Dim TJS, T, I As Integer
        ReDim TT(串zs)
        TJS = 0
        For T = 1 To 串zs
            If T <> H Then
                TJS = TJS + 1
                TT(TJS) = 串组(T)
            End If
        Next
        串zs = 0
        For I = 1 To TJS
            串组(I) = TT(I)
        Next
        串zs = TJS
        ReDim Preserve 串组(串zs + 1)
    End Sub
    Function GetStr(ByVal H As Integer) As String
        If H > 串zs Then Return ""
        If H <= 0 Then Return ""
        Return 串组(H)
    End Function
    Sub PutStr(ByVal H As Integer, ByVal S As String)
        串组(H) = S
    End Sub

    ''' <summary>
    ''' Selection sort: each pass takes the smallest key among entries not yet marked -1 in T, marks
    ''' that entry and appends its index. The strict &lt; keeps the lower index first on ties.
    ''' </summary>
    Function Get排序_H() As 佳弈作业打印.Yu.Int集
        Dim BU As String
        Dim MIN As Long

        Dim MINH As Integer
        Dim RZB As 佳弈作业打印.Yu.Int集
        Dim T() As Integer
        Dim PY() As String, B, I, J, LE As Integer
        RZB = New 佳弈作业打印.Yu.Int集
        If 串zs = 0 Then Return RZB
        ReDim PY(串zs)
        For I = 1 To 串zs
            PY(I) = Str.汉字串转拼音(串组(I))
        Next
        ReDim T(串zs)
        MIN = 100000
        For J = 1 To 串zs
            For I = 1 To 串zs
                If T(I) <> -1 Then
                    BU = UCase(PY(I))
                    B = 0
                    LE = Len(BU)
                    ' Only the first three upper-cased characters count, and since 25*26+25=675 <
                    ' 700, letters A-Z sort alphabetically; for example, "ABC" gives 28 and "BA"
                    ' gives 700.
                    If LE = 1 Then
                        B = (Asc(Mid(BU, 1)) - 65) * 700
                    ElseIf LE = 2 Then
                        B = (Asc(Mid(BU, 1, 1)) - 65) * 700 + (Asc(Mid(BU, 2, 1)) - 65) * 26
                    ElseIf LE > 2 Then
                        B = (Asc(Mid(BU, 1, 1)) - 65) * 700 + (Asc(Mid(BU, 2, 1)) - 65) * 26 + Asc(Mid(BU, 3, 1)) - 65
                    End If
                    If B < MIN Then
                        MINH = I  '串中的位置
                        MIN = B
                    End If
                End If
            Next
            T(MINH) = -1 ''排序过的
            MIN = 100000
            RZB.添加(MINH)
        Next
        Return RZB
    End Function
    Public Sub 读入文件初始化(ByVal F As String)
        Dim S As String
        Dim Q(0) As Integer
        Dim FR As Integer
        串zs = 0
        ' The count is reset just above, so a rejected file leaves the set empty; duplicate lines
        ' are all kept.
        If Not 佳弈作业打印.YFile.FClass.IsFileOk(F) Then Exit Sub
        S = ""
        FR = FreeFile()
        FileOpen(FR, F, OpenMode.Input)
        While Not EOF(FR)
            ' Each line is one entry, as 存盘 writes them, commas and quotes included.
            S = LineInput(FR)
            添加(S)
        End While
        Q(0) = FR
        FileClose(Q)
    End Sub
    Function IsHave(ByVal S As String) As Integer
        Dim I As Integer
        For I = 1 To 串zs
            If 串组(I) = S Then Return I
        Next
        Return 0
    End Function
    Function IsHave相似版(ByVal S As String) As Integer
        Dim I As Integer
        For I = 1 To 串zs
            ' Either string may contain the other, and an empty S matches the first entry because
            ' IndexOf("") is 0.
            If 串组(I).IndexOf(S) > -1 Or S.IndexOf(串组(I)) > -1 Then Return I
        Next
        Return 0
    End Function
    Public Sub 复制(ByVal BB As 串集)
        Dim I As Integer
        BB.串zs = 0
        For I = 1 To 串zs
            BB.添加(串组(I))
        Next

    End Sub
    Public Sub 存盘(ByVal F As String)
        Dim Q(0) As Integer
        Dim FW As Integer
        ' File number 1 is used directly, so it must be free; Output mode replaces any existing
        ' file.
        FileOpen(1, F, OpenMode.Output)
        For FW = 1 To 串zs
            Print(1, 串组(FW) & vbCrLf)
        Next
        Q(0) = 1 '1 文件号码
        FileClose(Q)
    End Sub

End Class
End Namespace
