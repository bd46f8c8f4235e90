' Stores a date as a UShort count of days after 1 Jan 1900, so day 0 to 65535. GetDate turns the
' count back into a Date, and the getters, formatters and weekday queries all read from it; the
' setters and step methods write a new count through DateDiff. Text enters either through 由ztb初始化,
' which splits compact forms into parts for 初始化Int to clamp, or through 初始化, which uses CDate.
Namespace Yu
Public Class 日期
    Public Int日期 As UShort
    Public Function 返回str日期_() As String
        Dim 时间 As Date
        时间 = GetDate()
        ' No zero padding, so 8 Jun 2012 gives "2012-6-8", where 返回str日期 gives "2012-06-08".
        Return 时间.Year.ToString & "-" & 时间.Month.ToString & "-" & 时间.Day.ToString
    End Function
    Public Function 返回str日期() As String
        Dim R月, R日 As String
        R月 = Get月()
        If Len(R月) = 1 Then R月 = "0" & R月
        R日 = Get日()
        If Len(R日) = 1 Then R日 = "0" & R日
        Return Get年() & "-" & R月 & "-" & R日
    End Function
    Function 返回年月str() As String
        Dim 时间 As Date
        时间 = GetDate()
        Return 时间.Year.ToString & "-" & 时间.Month.ToString
    End Function
    Function 返回月日str() As String
        Dim 时间 As Date
        时间 = GetDate()
        ' Month and day are joined with no separator or padding; for example, 8 Jun gives "68".
        Return 时间.Month.ToString & 时间.Day.ToString
    End Function
    Function GetDate() As Date
        Dim M As Date
        M = #1/1/1900#

        Return DateAdd(DateInterval.Day, Int日期, M)
    End Function
    Function Get年() As String
        Return GetDate().Year.ToString
    End Function
    Function Get年int() As Integer
        Return GetDate().Year
    End Function
    Function Get月() As String
        Return GetDate().Month.ToString
    End Function
    Function Get月int() As Integer
        Return GetDate().Month
    End Function
    Function Get日() As String
        Return GetDate().Day.ToString
    End Function
    Function Get日int() As Integer
        Return GetDate().Day
    End Function
    Sub 初始化Int(ByVal Yi As Integer, ByVal Mi As Integer, ByVal Di As Integer)
        Dim B As Date
        Dim Z As Date
        ' A zero month or day becomes 1; a year outside 1900-2100, or a date past the UShort range
        ' (6 Jun 2079), gives day 0.
        If Mi = 0 Then Mi = 1
        If Di = 0 Then Di = 1
        If Yi < 1900 Or Yi > 2100 Then Int日期 = 0 : Exit Sub

        ' A February day over 28 becomes 28, or 29 in a leap year (1900 and 2100 are not).
        If Mi = 2 And Di > 28 Then
            If Not Date.IsLeapYear(Yi) Then '非闰年
                Di = 28
            ElseIf Di <= 31 Then
                Di = 29
            End If
        End If

        ' After that, months over 12 become December, days over 31 become 1, and 31 becomes 30 in
        ' 30-day months; for example, (2013, 4, 31) gives 30 Apr 2013.
        If Mi > 12 Then Mi = 12
        If Di > 31 Then Di = 1
        If Di = 31 Then
            If Mi = 4 Or Mi = 6 Or Mi = 9 Or Mi = 11 Then Di = 30

        End If
        B = #1/1/1900#

        Z = New Date(Yi, Mi, Di)
        If DateDiff(DateInterval.Day, B, Z) > UShort.MaxValue Then Int日期 = 0 : Exit Sub

        Int日期 = DateDiff(DateInterval.Day, B, Z)
    End Sub
    Sub 由ztb初始化(ByVal S As String)
        Dim YE, YI, DA As Integer

        ' Branches on Val(S), which reads only leading digits: above 10000000 is yyyymmdd, above
        ' 100000 is yyyymm, 1001-2299 is a bare year, and 10001-99999 is yyyym ("20126" gives 1
        ' Jun 2012). Missing parts become 1, so "2012-06-08", whose Val is 2012, gives 1 Jan 2012.
        If Val(S) > 10000000 Then
            YE = Val(Mid(S, 1, 4))
            YI = Val(Mid(S, 5, 2))
            DA = Val(Mid(S, 7, 2))
            初始化Int(YE, YI, DA)
        ElseIf Val(S) > 100000 Then '201206 
            YE = Val(Mid(S, 1, 4))
            YI = Val(Mid(S, 5, 2))
            初始化Int(YE, YI, 1)
        ElseIf Val(S) < 2300 And Val(S) > 1000 Then
            YE = Val(S)
            初始化Int(YE, 1, 1)
        ElseIf Val(S) > 10000 And Val(S) < 100000 Then
            YE = Val(Mid(S, 1, 4))
            YI = Val(Mid(S, 5))
            初始化Int(YE, YI, 1)
        ElseIf Mid(S, 3, 1) = "/" Then ' 12/12/8
            If Val(Mid(S, 1, 2)) > 50 Then
                YE = 1900 + Val(Mid(S, 1, 2))
            Else
                YE = 2000 + Val(Mid(S, 1, 2))
            End If
            If Len(S) > 4 Then
                YI = Val(Mid(S, 4, 2))
            Else
                YI = 1
                DA = 1
            End If
            If InStr(4, S, "/") > 0 Then
                DA = Val(Mid(S, InStr(4, S, "/") + 1))
            Else
                DA = 1
            End If
            初始化Int(YE, YI, DA)
        Else
            初始化Int(1900, 1, 1)
        End If
    End Sub

    Public Sub 初始化(ByVal S As String)
        Dim B As Date
        Dim Z As Date
        ' Stores the CDate result without the clamping 初始化Int does, so S must fall within day 0 to
        ' 65535.
        Z = CDate(S)
        B = #1/1/1900#
        Int日期 = DateDiff(DateInterval.Day, B, Z)
    End Sub

    Public Sub 年减()
        Dim ZH As Date
        ' Does nothing in 1900, and DateAdd turns 29 Feb into 28 Feb; for example, 29 Feb 2012
        ' gives 28 Feb 2011.
        If Get年int() < 1901 Then Exit Sub

        ZH = GetDate()
        ZH = DateAdd(DateInterval.Year, -1, ZH)

        Int日期 = DateDiff(DateInterval.Day, #1/1/1900#, ZH)
    End Sub
    Sub 年减n(ByVal n As Integer)
        Dim ZH As Date
        If Get年int() - n < 1900 Then Exit Sub

        ZH = GetDate()
        ZH = DateAdd(DateInterval.Year, -n, ZH)

        Int日期 = DateDiff(DateInterval.Day, #1/1/1900#, ZH)
    End Sub
    Sub 年加()
        Dim ZH As Date

        ZH = GetDate()
        ZH = DateAdd(DateInterval.Year, 1, ZH)
        ' Keeps the date within the UShort range.
        If DateDiff(DateInterval.Day, #1/1/1900#, ZH) > UShort.MaxValue Then Exit Sub

        Int日期 = DateDiff(DateInterval.Day, #1/1/1900#, ZH)
    End Sub
    Sub 年加n(ByVal n As Integer)
        Dim ZH As Date

        ZH = GetDate()
        ZH = DateAdd(DateInterval.Year, n, ZH)
        If DateDiff(DateInterval.Day, #1/1/1900#, ZH) > UShort.MaxValue Then Exit Sub

        Int日期 = DateDiff(DateInterval.Day, #1/1/1900#, ZH)
    End Sub
    Sub 月减()
        Dim ZH As Date
        ZH = GetDate()
        ' DateAdd clamps to the month's last day; for example, 31 Mar 2013 gives 28 Feb 2013. 月减
        ' and 月加 have no range guard, so the result must stay within the UShort range.
        ZH = DateAdd(DateInterval.Month, -1, ZH)

        Int日期 = DateDiff(DateInterval.Day, #1/1/1900#, ZH)
    End Sub
    Sub 月加()
        Dim ZH As Date
        ZH = GetDate()
        ZH = DateAdd(DateInterval.Month, 1, ZH)

        Int日期 = DateDiff(DateInterval.Day, #1/1/1900#, ZH)
    End Sub
    Function Back月DayS(ByVal Year As Integer, ByVal Mou As Integer) As Integer
        Dim C As Integer
        Select Case Mou
            Case 1, 3, 5, 7, 8, 10, 12
                Return 31
            Case 2
                C = 28
                ' The leap test here is Year Mod 4 alone, so 1900 gives 29; months outside 1-12
                ' give 30.
                If Year Mod 4 = 0 Then C = C + 1
                Return C

            Case 4, 6, 9, 11
                Return 30
            Case Else
                Return 30
        End Select
    End Function
    Function 返回DATE日期() As Date
        Dim 日期串 As String

        日期串 = Get年() & "-" & Get月() & "-" & Get日()
        ' Rebuilds the stored date as "yyyy-m-d" text and parses it back with CDate.
        Return CDate(日期串)
    End Function
    Function 返回指定日DATE日期(ByVal d As String) As Date
        Dim 日期串 As String

        日期串 = Get年() & "-" & Get月() & "-" & d
        ' d must name a day that exists in the stored month, or CDate fails.
        Return CDate(日期串)

    End Function
    Function 返回本月天数() As Integer
        Select Case Get月int()
            Case 1, 3, 5, 7, 8, 10, 12
                Return 31
            Case 2
                Dim V As Integer = 28
                ' Uses the same Mod 4 leap test as Back月DayS, applied to the stored year.
                If Get年int() Mod 4 = 0 Then V = V + 1
                Return V

            Case 4, 6, 9, 11
                Return 30
            Case Else
                Return 1
        End Select
    End Function

    Function 返回今天星期几() As Integer
        ' Gives the weekday of the stored date, not of the current day, as the DayOfWeek integer
        ' from 0 (Sunday) to 6 (Saturday).
        Return GetDate.DayOfWeek
    End Function
    Function 返回本月某天星期几(ByVal d As Integer) As Integer
        ' d must be a valid day of the stored month, or the Date constructor throws.
        Return New Date(Get年int(), Get月int(), d).DayOfWeek
    End Function
End Class
End Namespace
