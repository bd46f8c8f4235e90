' Holds the catalogue of Go problem types and the fixed 103-byte record that stores one problem.
' 题型 keeps two parallel string tables filled by 初始化: a short type name and a spoken prompt for
' each index. Its getters and GetH convert between an index and those strings, and GetH only sees
' entries after 初始化 has run. 字节死活_103 packs a problem into four 64-bit board words, 66 answer
' bytes and a few header bytes. MetoByte and ByteToMe convert it to and from a byte array, and the
' 死活字节 module moves the 66 answer bytes between the struct and a plain array.
Namespace SH

''' <summary>
''' Instance state only: each 题型 object must call 初始化 itself before its tables hold anything, since
''' fields start as Nothing and 0.
''' </summary>
Public Class 题型
    ''' <summary>
    ''' Both arrays have 101 slots (0 to 100). Slot 0 is never filled, slots 1 to 91 are filled by
    ''' 初始化, and slots 92 to 100 stay Nothing. The same index in 题型串_初级 and 题型串_语音 describes one
    ''' problem type.
    ''' </summary>
    Public 题型串_初级(100) As String
    Public 题型串_语音(100) As String
    ''' <summary>
    ''' Highest filled index; it is 0 until 初始化 runs, which makes GetH find nothing.
    ''' </summary>
    Public Z总数 As Integer
    ''' <summary>
    ''' Writes each name and prompt pair by literal index, so the index of an entry is its type
    ''' code; reordering lines changes which code maps to which text.
    ''' </summary>
    Public Sub 初始化()
        题型串_初级(1) = "一气提"
        题型串_语音(1) = "黑先, 请吃掉有危险的白棋"
        题型串_初级(2) = "一气跑"
        题型串_语音(2) = "黑先，请逃出被打吃的黑棋"
        题型串_初级(3) = "双方叫吃"
        题型串_语音(3) = "黑先，请先一步吃掉白棋"
        题型串_初级(4) = "分辨棋筋"
        题型串_语音(4) = "黑先，哪里是棋筋"
        题型串_初级(5) = "打劫概念"
        题型串_语音(5) = "黑先，下在哪里是打劫"
        题型串_初级(6) = "棋形要点"
        题型串_语音(6) = "黑先，找出棋形的要点"


        题型串_初级(7) = "双叫吃"
        题型串_语音(7) = "黑先，双叫吃"

        题型串_初级(8) = "征子"
        题型串_语音(8) = "黑先，征子"
        题型串_初级(9) = "抱吃"
        题型串_语音(9) = "黑先，下出正确的打吃方向"
        题型串_初级(10) = "冲吃"
        题型串_语音(10) = "黑先，下出正确的打吃方向"
        题型串_初级(11) = "关门吃"
        题型串_语音(11) = "黑先，下出正确的打吃位置"
        题型串_初级(12) = "枷吃"
        题型串_语音(12) = "黑先，找出枷吃的要点"
        题型串_初级(13) = "倒扑"
        题型串_语音(13) = "黑先，找出倒扑的形状吃掉白棋"
        题型串_初级(14) = "双倒扑"
        题型串_语音(14) = "黑先，双倒扑吃掉白棋"
        题型串_初级(15) = "接不归"
        题型串_语音(15) = "黑先，接不归吃掉白棋"
        题型串_初级(16) = "滚打包收"
        题型串_语音(16) = "黑先，滚打包收吃掉白棋"


        题型串_初级(17) = "包围"
        题型串_语音(17) = "黑先，堵住白棋能逃跑的地方"
        题型串_初级(18) = "简单收气"
        题型串_语音(18) = "黑先，收气吃掉白棋"
        题型串_初级(19) = "收气同时延气"
        题型串_语音(19) = "黑先，找到收气同时长气的好点"
        题型串_初级(20) = "先收外气"
        题型串_语音(20) = "黑先，正确收气"
        题型串_初级(21) = "优先延气"
        题型串_语音(21) = "黑先，延长自身的气"

        题型串_初级(22) = "不入气"
        题型串_语音(22) = "黑先，利用不入气获胜"


        题型串_初级(23) = "简单做眼"
        题型串_语音(23) = "黑先，下在哪里可以活棋"
        题型串_初级(24) = "简单破眼"
        题型串_语音(24) = "黑先，找到破眼的要点"
        题型串_初级(25) = "双活问题"
        题型串_语音(25) = "黑先，双活"
        题型串_初级(26) = "有眼杀无眼"
        题型串_语音(26) = "黑先，有眼杀无眼"
        题型串_初级(27) = "乌龟不出头"
        题型串_语音(27) = "黑先，乌龟不出头"
        题型串_初级(28) = "金鸡独立"
        题型串_语音(28) = "黑先，金鸡独立"
        题型串_初级(29) = "分辨真假眼"
        题型串_语音(29) = "黑先，找出真眼"

        题型串_初级(30) = "内部聚杀"
        题型串_语音(30) = "黑先白死"
        题型串_初级(31) = "内部做眼"
        题型串_语音(31) = "黑先做活"

        题型串_初级(32) = "缩小眼位"
        题型串_语音(32) = "黑先，缩小眼位杀棋"
        题型串_初级(33) = "扩大眼位"
        题型串_语音(33) = "黑先，扩大眼位做活"
        题型串_初级(34) = "渡过联络"
        题型串_语音(34) = "黑先，渡过连接"

        题型串_初级(35) = "倒脱靴"
        题型串_语音(35) = "黑先，倒脱靴"


        题型串_初级(36) = "123三步计算"
        题型串_语音(36) = "黑先，计算关键前3手"
        题型串_初级(37) = "寻找最优选"
        题型串_语音(37) = "黑先，最佳着手"
        题型串_初级(38) = "吃住棋筋"
        题型串_语音(38) = "黑先，吃住棋筋"
        题型串_初级(39) = "收气技巧"
        题型串_语音(39) = "黑先，最佳收气"
        题型串_初级(40) = "连接与分断"
        题型串_语音(40) = "黑先，找出连接分断的要点"
        题型串_初级(41) = "挤要点"
        题型串_语音(41) = "黑先，找出挤的要点"
        题型串_初级(42) = "断吃"
        题型串_语音(42) = "黑先，断吃"

        题型串_初级(43) = "必要防守"
        题型串_语音(43) = "黑先，找找自身的问题"
        题型串_初级(44) = "利用气紧"
        题型串_语音(44) = "黑先，利用对方气紧对杀"

        题型串_初级(45) = "预防对方强手"
        题型串_语音(45) = "黑先，预防对方强手"

        题型串_初级(46) = "直线计算"
        题型串_语音(46) = "黑先最佳着手"
        题型串_初级(47) = "简单死活"
        题型串_语音(47) = "黑先，基础死活题"
        题型串_初级(48) = "盘角曲四"
        题型串_语音(48) = "黑先，利用盘角曲四杀白"
        题型串_初级(49) = "避开陷阱"
        题型串_语音(49) = "黑先，看仔细不要随便应对哦"

        题型串_初级(50) = "1路尖收气"
        题型串_语音(50) = "黑先，找出对杀妙手"
        题型串_初级(51) = "两边不入气"
        题型串_语音(51) = "黑先，找出对杀妙手"

        题型串_初级(52) = "是否打劫"
        题型串_语音(52) = "黑先，要不要打劫"
        题型串_初级(53) = "打二还一"
        题型串_语音(53) = "黑先，打二还一"
        题型串_初级(54) = "扑紧气"
        题型串_语音(54) = "黑先，用扑紧气"
        题型串_初级(55) = "相思断"
        题型串_语音(55) = "黑先，相思断"
        题型串_初级(56) = "老鼠偷油"
        题型串_语音(56) = "黑先，老鼠偷油"
        题型串_初级(57) = "涨牯牛"
        题型串_语音(57) = "黑先，涨牯牛"
        题型串_初级(58) = "妙手打劫"
        题型串_语音(58) = "黑先，妙手打劫"
        题型串_初级(59) = "大眼杀小眼"
        题型串_语音(59) = "黑先，大眼杀小眼"

        题型串_初级(60) = "大头鬼"
        题型串_语音(60) = "黑先，用大头鬼技巧"

        题型串_初级(61) = "黄莺扑蝶"
        题型串_语音(61) = "黑先，黄莺扑蝶"

        题型串_初级(62) = "左右同型"
        题型串_语音(62) = "黑先，找出要点"


        题型串_初级(63) = "连环劫"
        题型串_语音(63) = "黑先，连环劫"
        题型串_初级(64) = "试应手"
        题型串_语音(64) = "黑先，试应手"
        题型串_初级(65) = "以静制动"
        题型串_语音(65) = "黑先，以静制动"


        题型串_初级(66) = "小猪嘴"
        题型串_语音(66) = "黑先，小猪嘴的要点"
        题型串_初级(67) = "大猪嘴"
        题型串_语音(67) = "黑先，大猪嘴的要点"

        题型串_初级(68) = "边路基本死活"
        题型串_语音(68) = "黑先，边路基本死活"

        题型串_初级(69) = "角部基本死活"
        题型串_语音(69) = "黑先，角部基本死活"

        题型串_初级(70) = "寻找对方漏洞"
        题型串_语音(70) = "黑先，找到白棋的缺陷"
        题型串_初级(71) = "做眼手段"
        题型串_语音(71) = "黑先，做眼手段"
        题型串_初级(72) = "破眼手段"
        题型串_语音(72) = "黑先，破眼手段"
        题型串_初级(73) = "弃子妙手"
        题型串_语音(73) = "黑先，弃子妙手"
        题型串_初级(74) = "先后次序"
        题型串_语音(74) = "黑先，注意先后次序"
        题型串_初级(75) = "刀把五"
        题型串_语音(75) = "黑先，刀把五"
        题型串_初级(76) = "葡萄六"
        题型串_语音(76) = "黑先，葡萄六"
        题型串_初级(77) = "里生外熟"
        题型串_语音(77) = "黑先，利用里生外熟对杀"
        题型串_初级(78) = "1路立柱"
        题型串_语音(78) = "黑先，1路立柱"
        题型串_初级(79) = "夹要点"
        题型串_语音(79) = "黑先，最佳下法"
        题型串_初级(80) = "挖要点"
        题型串_语音(80) = "黑先，最佳下法"

        题型串_初级(81) = "抓住重点"
        题型串_语音(81) = "黑先，抓住重点"
        题型串_初级(82) = "双方最优"
        题型串_语音(82) = "黑先，双方最佳下法"
        题型串_初级(83) = "经典死活"
        题型串_语音(83) = "黑先，经典死活"
        题型串_初级(84) = "滚包破眼"
        题型串_语音(84) = "黑先，滚包破眼"
        题型串_初级(85) = "经典手筋"
        题型串_语音(85) = "黑先，经典手筋"
        题型串_初级(86) = "官子手段"
        题型串_语音(86) = "黑先，官子手段"
        题型串_初级(87) = "官子分辨大小"
        题型串_语音(87) = "黑先，分辨官子大小"
        题型串_初级(88) = "初级神死活题"
        题型串_语音(88) = "黑先，初级神死活题"
        题型串_初级(89) = "中级神死活题"
        题型串_语音(89) = "黑先，中级神死活题"
        题型串_初级(90) = "高级神死活题"
        题型串_语音(90) = "黑先，高级神死活题"
        题型串_初级(91) = "骨灰级死活题"
        题型串_语音(91) = "黑先，骨灰级死活题"

        ' GetH scans 1 to Z总数, so a new entry must raise this count too, and it can grow to at
        ' most 100 before the array bound is hit.
        Z总数 = 91

    End Sub

    ''' <summary>
    ''' Looks up the spoken prompt for type code H; codes 92 to 100 return Nothing, and codes below
    ''' 0 or above 100 throw IndexOutOfRangeException.
    ''' </summary>
    Public Function Get语音串(ByVal H As Integer) As String
        ' Code 0 means no type and returns a fixed marker text instead of reading the unused slot
        ' 0.
        If (H = 0) Then
            Return "No题型"
        Else
            Return 题型串_语音(H)
        End If
    End Function
    ''' <summary>
    ''' Joins name and prompt with four spaces; for H = 2 the result is the name "一气跑", four spaces,
    ''' then its prompt. For an unfilled code the Nothing parts concatenate as empty, leaving just
    ''' the four spaces.
    ''' </summary>
    Public Function Get串_(ByVal H As Integer) As String
        If (H = 0) Then
            Return "No题型"
        Else
            Return 题型串_初级(H) & "    " & 题型串_语音(H)
        End If
    End Function
    ''' <summary>
    ''' Same bounds and code-0 rule as Get语音串, but returns only the short type name.
    ''' </summary>
    Public Function Get串(ByVal H As Integer) As String
        If (H = 0) Then
            Return "No题型"
        Else
            Return 题型串_初级(H)
        End If
    End Function

    ''' <summary>
    ''' Reverse lookup from text to type code by substring match on the names only, never on the
    ''' prompts.
    ''' </summary>
    Public Function GetH(ByVal S As String) As String
        ' Stops at the first hit, so when S occurs in several names the lowest index wins.
        For a0 As Integer = 1 To Z总数
            ' Substring test, not equality: S = "倒扑" matches 13 before reaching 14 ("双倒扑"), and S
            ' = "棋筋" returns 4, not 38.
            If (题型串_初级(a0).IndexOf(S) > -1) Then
                ' The Integer index is implicitly converted to the declared String return type, so
                ' code 13 comes back as the text "13".
                Return a0
            End If
        Next a0
        ' Likewise returns the text "0" when nothing matches, the same code the getters treat as
        ' no type.
        Return 0
    End Function

End Class

''' <summary>
''' One problem record whose MetoByte form is exactly 103 bytes: 1 header byte, 4 × 8 board bytes,
''' 66 answer bytes, a 2-byte ID and 2 trailing bytes.
''' </summary>
Public Structure 字节死活_103
    ''' <summary>
    ''' Serialized at byte offset 0.
    ''' </summary>
    Public 难度提示 As Byte
    ''' <summary>
    ''' The four board words sit at offsets 1, 9, 17 and 25, eight bytes each; IsSame棋盘 uses only
    ''' these four fields.
    ''' </summary>
    Public 棋盘状态1_40 As Int64
    Public 棋盘状态2_40 As Int64
    Public 棋盘状态3_40 As Int64
    Public 棋盘状态4_40 As Int64

    ''' <summary>
    ''' JD1 to JD66 map one-to-one to offsets 33 to 98 in the byte form and to indexes 0 to 65 in
    ''' the 死活字节 helper arrays.
    ''' </summary>
    Public JD1 As Byte
    Public JD2 As Byte
    Public JD3 As Byte
    Public JD4 As Byte
    Public JD5 As Byte
    Public JD6 As Byte
    Public JD7 As Byte
    Public JD8 As Byte
    Public JD9 As Byte
    Public JD10 As Byte
    Public JD11 As Byte
    Public JD12 As Byte
    Public JD13 As Byte
    Public JD14 As Byte
    Public JD15 As Byte
    Public JD16 As Byte
    Public JD17 As Byte
    Public JD18 As Byte
    Public JD19 As Byte
    Public JD20 As Byte
    Public JD21 As Byte
    Public JD22 As Byte
    Public JD23 As Byte
    Public JD24 As Byte
    Public JD25 As Byte
    Public JD26 As Byte
    Public JD27 As Byte
    Public JD28 As Byte
    Public JD29 As Byte
    Public JD30 As Byte
    Public JD31 As Byte
    Public JD32 As Byte
    Public JD33 As Byte
    Public JD34 As Byte
    Public JD35 As Byte
    Public JD36 As Byte
    Public JD37 As Byte
    Public JD38 As Byte
    Public JD39 As Byte
    Public JD40 As Byte
    Public JD41 As Byte
    Public JD42 As Byte
    Public JD43 As Byte
    Public JD44 As Byte
    Public JD45 As Byte
    Public JD46 As Byte
    Public JD47 As Byte
    Public JD48 As Byte
    Public JD49 As Byte
    Public JD50 As Byte
    Public JD51 As Byte
    Public JD52 As Byte
    Public JD53 As Byte
    Public JD54 As Byte
    Public JD55 As Byte
    Public JD56 As Byte
    Public JD57 As Byte
    Public JD58 As Byte
    Public JD59 As Byte
    Public JD60 As Byte
    Public JD61 As Byte
    Public JD62 As Byte
    Public JD63 As Byte
    Public JD64 As Byte
    Public JD65 As Byte
    Public JD66 As Byte
    ''' <summary>
    ''' Two bytes at offsets 99 and 100. IsSame does not compare this field.
    ''' </summary>
    Public ID编号 As Int16
    ''' <summary>
    ''' JD难度 is byte 101, and JD题型 on the next line is byte 102.
    ''' </summary>
    Public JD难度 As Byte
    Public JD题型 As Byte
    ''' <summary>
    ''' Position-only comparison: two records with equal board words match even if their answers,
    ''' header bytes or ID differ.
    ''' </summary>
    Public Function IsSame棋盘(ByVal J As 字节死活_103) As Boolean
        If J.棋盘状态1_40 <> 棋盘状态1_40 Then Return False
        If J.棋盘状态2_40 <> 棋盘状态2_40 Then Return False
        If J.棋盘状态3_40 <> 棋盘状态3_40 Then Return False
        If J.棋盘状态4_40 <> 棋盘状态4_40 Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Records that differ only in ID编号 still compare equal here, because it is not checked.
    ''' </summary>
    Public Function IsSame(ByVal J As 字节死活_103) As Boolean
        ' Board words are checked first and any mismatch returns False at once, so the other
        ' fields are read only when the positions already agree.
        If J.棋盘状态1_40 <> 棋盘状态1_40 Then Return False
        If J.棋盘状态2_40 <> 棋盘状态2_40 Then Return False
        If J.棋盘状态3_40 <> 棋盘状态3_40 Then Return False
        If J.棋盘状态4_40 <> 棋盘状态4_40 Then Return False

        If J.难度提示 <> 难度提示 Then Return False

        If J.JD难度 <> JD难度 Then Return False
        If J.JD题型 <> JD题型 Then Return False
        If J.JD1 <> JD1 Then Return False
        If J.JD2 <> JD2 Then Return False
        If J.JD3 <> JD3 Then Return False
        If J.JD4 <> JD4 Then Return False
        If J.JD5 <> JD5 Then Return False
        If J.JD6 <> JD6 Then Return False
        If J.JD7 <> JD7 Then Return False
        If J.JD8 <> JD8 Then Return False
        If J.JD9 <> JD9 Then Return False
        If J.JD10 <> JD10 Then Return False
        If J.JD11 <> JD11 Then Return False
        If J.JD12 <> JD12 Then Return False
        If J.JD13 <> JD13 Then Return False
        If J.JD14 <> JD14 Then Return False
        If J.JD15 <> JD15 Then Return False
        If J.JD16 <> JD16 Then Return False
        If J.JD17 <> JD17 Then Return False
        If J.JD18 <> JD18 Then Return False
        If J.JD19 <> JD19 Then Return False
        If J.JD20 <> JD20 Then Return False
        If J.JD21 <> JD21 Then Return False
        If J.JD22 <> JD22 Then Return False
        If J.JD23 <> JD23 Then Return False
        If J.JD24 <> JD24 Then Return False
        If J.JD25 <> JD25 Then Return False
        If J.JD26 <> JD26 Then Return False
        If J.JD27 <> JD27 Then Return False
        If J.JD28 <> JD28 Then Return False
        If J.JD29 <> JD29 Then Return False
        If J.JD30 <> JD30 Then Return False
        If J.JD31 <> JD31 Then Return False
        If J.JD32 <> JD32 Then Return False
        If J.JD33 <> JD33 Then Return False
        If J.JD34 <> JD34 Then Return False
        If J.JD35 <> JD35 Then Return False
        If J.JD36 <> JD36 Then Return False
        If J.JD37 <> JD37 Then Return False
        If J.JD38 <> JD38 Then Return False
        If J.JD39 <> JD39 Then Return False
        If J.JD40 <> JD40 Then Return False
        If J.JD41 <> JD41 Then Return False
        If J.JD42 <> JD42 Then Return False
        If J.JD43 <> JD43 Then Return False
        If J.JD44 <> JD44 Then Return False
        If J.JD45 <> JD45 Then Return False
        If J.JD46 <> JD46 Then Return False
        If J.JD47 <> JD47 Then Return False
        If J.JD48 <> JD48 Then Return False
        If J.JD49 <> JD49 Then Return False
        If J.JD50 <> JD50 Then Return False
        If J.JD51 <> JD51 Then Return False
        If J.JD52 <> JD52 Then Return False
        If J.JD53 <> JD53 Then Return False
        If J.JD54 <> JD54 Then Return False
        If J.JD55 <> JD55 Then Return False
        If J.JD56 <> JD56 Then Return False
        If J.JD57 <> JD57 Then Return False
        If J.JD58 <> JD58 Then Return False
        If J.JD59 <> JD59 Then Return False
        If J.JD60 <> JD60 Then Return False
        If J.JD61 <> JD61 Then Return False
        If J.JD62 <> JD62 Then Return False
        If J.JD63 <> JD63 Then Return False
        If J.JD64 <> JD64 Then Return False
        If J.JD65 <> JD65 Then Return False
        If J.JD66 <> JD66 Then Return False

        Return True
    End Function
    ''' <summary>
    ''' Builds the 103-byte image field by field at fixed offsets; ByteToMe reads the same offsets
    ''' back, so both methods must change together.
    ''' </summary>
    Public Function MetoByte() As Byte()
        ' Upper bound 102 gives 103 elements, matching the offsets 0 to 102 written below.
        Dim a(102) As Byte
        a(0) = 难度提示
        ' BitConverter uses the machine's byte order (low byte first on little-endian hardware),
        ' and ByteToMe decodes with the same class, so a round trip on one machine restores the
        ' same values.
        Dim b() As Byte = BitConverter.GetBytes(棋盘状态1_40)
        For i As Integer = 0 To 7
            a(1 + i) = b(i)
        Next i
        Dim c() As Byte = BitConverter.GetBytes(棋盘状态2_40)
        For i As Integer = 0 To 7
            a(9 + i) = c(i)
        Next i
        Dim d() As Byte = BitConverter.GetBytes(棋盘状态3_40)
        For i As Integer = 0 To 7
            a(17 + i) = d(i)
        Next i
        Dim e() As Byte = BitConverter.GetBytes(棋盘状态4_40)
        For i As Integer = 0 To 7
            a(25 + i) = e(i)
        Next i
        ' 71 bytes are allocated, but only indexes 0 to 65 are filled by the helper and copied
        ' out.
        Dim B3(70) As Byte
        由J解答返回BB(Me, B3)
        ' Copies the 66 answer bytes to offsets 33 to 98; for example, JD1 lands at offset 33 and
        ' JD66 at offset 98.
        For i As Integer = 0 To 65
            a(33 + i) = B3(i)
        Next
        ' The Int16 ID yields two bytes and is stored in BitConverter order, so ToInt16 at offset
        ' 99 recovers it.
        Dim ff() As Byte = BitConverter.GetBytes(ID编号)
        a(99) = ff(0)
        a(100) = ff(1)
        a(101) = JD难度
        a(102) = JD题型
        Return a
    End Function
    ''' <summary>
    ''' Inverse of MetoByte. B needs at least 103 bytes, and a shorter array throws partway through,
    ''' leaving fields assigned before the failing read already overwritten. Because this mutates
    ''' Me, calling it on a copy of a struct (such as a value read from a collection) does not
    ''' change the original.
    ''' </summary>
    Public Sub ByteToMe(ByVal B() As Byte)
        难度提示 = B(0)
        棋盘状态1_40 = BitConverter.ToInt64(B, 1)
        棋盘状态2_40 = BitConverter.ToInt64(B, 9)
        棋盘状态3_40 = BitConverter.ToInt64(B, 17)
        棋盘状态4_40 = BitConverter.ToInt64(B, 25)
        ' The answer bytes are staged in a temporary array, then assigned to JD1 to JD66 in index
        ' order below.
        Dim B3(70) As Byte
        For i As Integer = 0 To 65
            B3(i) = B(33 + i)
        Next
        ' B3(k) goes to JD(k+1), mirroring 由J解答返回BB, so bytes 33 to 98 of B end up in JD1 to JD66.
        JD1 = B3(0)
        JD2 = B3(1)
        JD3 = B3(2)
        JD4 = B3(3)
        JD5 = B3(4)
        JD6 = B3(5)
        JD7 = B3(6)
        JD8 = B3(7)
        JD9 = B3(8)
        JD10 = B3(9)
        JD11 = B3(10)
        JD12 = B3(11)
        JD13 = B3(12)
        JD14 = B3(13)
        JD15 = B3(14)
        JD16 = B3(15)
        JD17 = B3(16)
        JD18 = B3(17)
        JD19 = B3(18)
        JD20 = B3(19)
        JD21 = B3(20)
        JD22 = B3(21)
        JD23 = B3(22)
        JD24 = B3(23)
        JD25 = B3(24)
        JD26 = B3(25)
        JD27 = B3(26)
        JD28 = B3(27)
        JD29 = B3(28)
        JD30 = B3(29)
        JD31 = B3(30)
        JD32 = B3(31)
        JD33 = B3(32)
        JD34 = B3(33)
        JD35 = B3(34)
        JD36 = B3(35)
        JD37 = B3(36)
        JD38 = B3(37)
        JD39 = B3(38)
        JD40 = B3(39)
        JD41 = B3(40)
        JD42 = B3(41)
        JD43 = B3(42)
        JD44 = B3(43)
        JD45 = B3(44)
        JD46 = B3(45)
        JD47 = B3(46)
        JD48 = B3(47)
        JD49 = B3(48)
        JD50 = B3(49)
        JD51 = B3(50)
        JD52 = B3(51)
        JD53 = B3(52)
        JD54 = B3(53)
        JD55 = B3(54)
        JD56 = B3(55)
        JD57 = B3(56)
        JD58 = B3(57)
        JD59 = B3(58)
        JD60 = B3(59)
        JD61 = B3(60)
        JD62 = B3(61)
        JD63 = B3(62)
        JD64 = B3(63)
        JD65 = B3(64)
        JD66 = B3(65)
        ' Reads the two ID bytes written by MetoByte; the two remaining header bytes follow at 101
        ' and 102.
        ID编号 = BitConverter.ToInt16(B, 99)
        JD难度 = B(101)
        JD题型 = B(102)
    End Sub
End Structure

Module 死活字节
    ''' <summary>
    ''' J is passed ByVal, so the struct is copied and never changed. BB is an array reference, so
    ''' the caller sees the written bytes, and BB must hold at least 66 elements or this throws.
    ''' </summary>
    Public Sub 由J解答返回BB(ByVal J As 字节死活_103, ByVal BB() As Byte)
        ' Fixed mapping JD(k+1) to BB(k) for k = 0 to 65; any bytes of BB past index 65 are left
        ' untouched.
        BB(0) = J.JD1
        BB(1) = J.JD2
        BB(2) = J.JD3
        BB(3) = J.JD4
        BB(4) = J.JD5
        BB(5) = J.JD6
        BB(6) = J.JD7
        BB(7) = J.JD8
        BB(8) = J.JD9
        BB(9) = J.JD10
        BB(10) = J.JD11
        BB(11) = J.JD12
        BB(12) = J.JD13
        BB(13) = J.JD14
        BB(14) = J.JD15
        BB(15) = J.JD16
        BB(16) = J.JD17
        BB(17) = J.JD18
        BB(18) = J.JD19
        BB(19) = J.JD20
        BB(20) = J.JD21
        BB(21) = J.JD22
        BB(22) = J.JD23
        BB(23) = J.JD24
        BB(24) = J.JD25
        BB(25) = J.JD26
        BB(26) = J.JD27
        BB(27) = J.JD28
        BB(28) = J.JD29
        BB(29) = J.JD30
        BB(30) = J.JD31
        BB(31) = J.JD32
        BB(32) = J.JD33
        BB(33) = J.JD34
        BB(34) = J.JD35
        BB(35) = J.JD36
        BB(36) = J.JD37
        BB(37) = J.JD38
        BB(38) = J.JD39
        BB(39) = J.JD40
        BB(40) = J.JD41
        BB(41) = J.JD42
        BB(42) = J.JD43
        BB(43) = J.JD44
        BB(44) = J.JD45
        BB(45) = J.JD46
        BB(46) = J.JD47
        BB(47) = J.JD48
        BB(48) = J.JD49
        BB(49) = J.JD50
        BB(50) = J.JD51
        BB(51) = J.JD52
        BB(52) = J.JD53
        BB(53) = J.JD54
        BB(54) = J.JD55
        BB(55) = J.JD56
        BB(56) = J.JD57
        BB(57) = J.JD58
        BB(58) = J.JD59
        BB(59) = J.JD60
        BB(60) = J.JD61
        BB(61) = J.JD62
        BB(62) = J.JD63
        BB(63) = J.JD64
        BB(64) = J.JD65
        BB(65) = J.JD66
    End Sub
    ''' <summary>
    ''' Reverse of 由J解答返回BB. J is ByRef, so the caller's variable receives the new answer bytes,
    ''' while its board, header and ID fields are not touched.
    ''' </summary>
    Public Sub 由BB赋值J解答(ByRef J As 字节死活_103, ByVal BB() As Byte)
        ' BB(k) becomes JD(k+1) for k = 0 to 65, so BB must hold at least 66 bytes.
        J.JD1 = BB(0)
        J.JD2 = BB(1)
        J.JD3 = BB(2)
        J.JD4 = BB(3)
        J.JD5 = BB(4)
        J.JD6 = BB(5)
        J.JD7 = BB(6)
        J.JD8 = BB(7)
        J.JD9 = BB(8)
        J.JD10 = BB(9)
        J.JD11 = BB(10)
        J.JD12 = BB(11)
        J.JD13 = BB(12)
        J.JD14 = BB(13)
        J.JD15 = BB(14)
        J.JD16 = BB(15)
        J.JD17 = BB(16)
        J.JD18 = BB(17)
        J.JD19 = BB(18)
        J.JD20 = BB(19)
        J.JD21 = BB(20)
        J.JD22 = BB(21)
        J.JD23 = BB(22)
        J.JD24 = BB(23)
        J.JD25 = BB(24)
        J.JD26 = BB(25)
        J.JD27 = BB(26)
        J.JD28 = BB(27)
        J.JD29 = BB(28)
        J.JD30 = BB(29)
        J.JD31 = BB(30)
        J.JD32 = BB(31)
        J.JD33 = BB(32)
        J.JD34 = BB(33)
        J.JD35 = BB(34)
        J.JD36 = BB(35)
        J.JD37 = BB(36)
        J.JD38 = BB(37)
        J.JD39 = BB(38)
        J.JD40 = BB(39)
        J.JD41 = BB(40)
        J.JD42 = BB(41)
        J.JD43 = BB(42)
        J.JD44 = BB(43)
        J.JD45 = BB(44)
        J.JD46 = BB(45)
        J.JD47 = BB(46)
        J.JD48 = BB(47)
        J.JD49 = BB(48)
        J.JD50 = BB(49)
        J.JD51 = BB(50)
        J.JD52 = BB(51)
        J.JD53 = BB(52)
        J.JD54 = BB(53)
        J.JD55 = BB(54)
        J.JD56 = BB(55)
        J.JD57 = BB(56)
        J.JD58 = BB(57)
        J.JD59 = BB(58)
        J.JD60 = BB(59)
        J.JD61 = BB(60)
        J.JD62 = BB(61)
        J.JD63 = BB(62)
        J.JD64 = BB(63)
        J.JD65 = BB(64)
        J.JD66 = BB(65)
    End Sub
End Module

End Namespace
