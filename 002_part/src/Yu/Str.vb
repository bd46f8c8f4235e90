' Converts between integers, strings and byte arrays, and trims, pads, centres and splits text
' measured in display width, where a double-byte character counts as two. Byte fields go through
' System.Text.Encoding.Default, and 串定长 is what lets 返回字符串纯长度 widths and byte counts line up.
' Split results are written into caller-supplied arrays starting at index 1, with the count
' returned ByRef. 汉字串转拼音 feeds characters to 单个汉字转拼音, which uses fixed code ranges and falls back
' to the getSecPy lookup string. The last function turns a text width and font size into a centred
' left offset.
Namespace Yu
Friend Module Str

    'Byte数组中填入Int
    Public Sub Byte数组中填入Int(BB As Byte(), Int As Integer, Start As Integer)
        ' Writes the value as two base-254 digits: 1000 becomes 3 and 238. A negative value, or
        ' one above 65023, does not fit in a Byte and throws on assignment.
        BB(Start) = Int \ 254
        BB(Start + 1) = Int Mod 254
    End Sub
    'Byte数组某部分换算成int
    Public Function Byte数组某部分换算成int(BB As Byte(), Start As Integer) As Integer
        ' Reverses Byte数组中填入Int: 3 * 254 + 238 gives back 1000.
        Return BB(Start) * 254 + BB(Start + 1)
    End Function
    'Byte数组中填入Int_
    Public Sub Byte数组中填入Int_(BB As Byte(), Int As Integer, Start As Integer)
        ' Base-128 variant: 300 becomes 2 and 44. The largest value that fits is 32767 (255 * 128
        ' + 127).
        BB(Start) = Int \ 128
        BB(Start + 1) = Int Mod 128
    End Sub
    'Byte数组某部分换算成int
    Public Function Byte数组某部分换算成int_(BB As Byte(), Start As Integer) As Integer
        Return BB(Start) * 128 + BB(Start + 1)
    End Function
    'Byte数组中填入字符串
    Public Sub Byte数组中填入字符串(BB As Byte(), S As String, Start As Integer, L As Integer)
        ' The string is padded or cut to width L first, so its encoded bytes are expected to
        ' number exactly L, and the loop copies that many.
        S = 串定长(S, L)
        Dim B As Byte() = System.Text.Encoding.Default.GetBytes(S)
        For K As Integer = 0 To L - 1
            BB(K + Start) = B(K)
        Next
    End Sub
    '去除不常用的符号，只留下汉字、字母、数字、及常用的中文文字符号
    Public Function 去除不常用字符(S As String) As String
        Dim R As String = ""
        For K = 1 To Len(S)
            ' Asc is negative for double-byte characters, so those are kept. Codes 0 to 36,
            ' including space, are dropped, so "a b" gives "ab".
            If Asc(Mid$(S, K, 1)) > 36 Or Asc(Mid$(S, K, 1)) < 0 Then
                R = R & Mid$(S, K, 1)
            End If
        Next
        Return R
    End Function
    '把数字换算成字符串ChrW(Int \ 254) & ChrW(Int Mod 254)
    Public Function IntTo串(Intt As Integer) As String
        ' Same base-254 digits as Byte数组中填入Int, stored as two characters instead of two bytes.
        IntTo串 = ChrW(Intt \ 254) & ChrW(Intt Mod 254)
    End Function

    ''' <summary>
    ''' Reads only the first two characters; 串ToInt(IntTo串(1000)) is 1000.
    ''' </summary>
    Public Function 串ToInt(S As String) As Integer
        串ToInt = AscW(Mid(S, 1, 1)) * 254 + AscW(Mid(S, 2, 1))
    End Function
    ''' <summary>
    ''' Base-128 counterpart, read back by 串ToInt_.
    ''' </summary>
    Public Function IntTo串_(Intt As Integer) As String
        IntTo串_ = ChrW(Intt \ 128) & ChrW(Intt Mod 128)
    End Function

    Public Function 串ToInt_(S As String) As Integer
        串ToInt_ = AscW(Mid(S, 1, 1)) * 128 + AscW(Mid(S, 2, 1))
    End Function

    '返回只留下数字的串
    Public Function 返回只留数字串(S As String) As String
        Dim R As String = ""
        Dim S1 As String
        For K = 1 To Len(S)
            S1 = Mid(S, K, 1)
            ' Codes 48 to 57 are the ASCII digits 0 to 9; "a1b2" gives "12".
            If Asc(S1) > 47 And Asc(S1) < 58 Then
                R = R & S1
            End If
        Next
        Return R
    End Function
    '去除最后的所有空格
    Public Function 去除后空格(S As String) As String
        If S = "" Then Return ""
        Dim I As Integer = Len(S)

        Do
            ' Only code 32 counts as trailing space, so tabs stop the scan. A string of nothing
            ' but spaces returns "".
            If Asc(Mid(S, I, 1)) <> 32 Then Exit Do
            I = I - 1
            If I = 0 Then Return ""
        Loop

        Return Mid(S, 1, I)
    End Function

    Public Function 去除前空格(S As String) As String
        If S = "" Then Return ""
        Dim I As Integer = 0

        ' Scans forward from the first character; running past the end means every character was a
        ' space.
        Do
            I = I + 1
            If I > Len(S) Then Return ""
            If Asc(Mid(S, I, 1)) <> 32 Then Exit Do
        Loop

        Return Mid(S, I)

    End Function
    ''' <summary>
    ''' Reads back a field written by Byte数组中填入字符串, including any padding spaces.
    ''' </summary>
    Public Function Byte数组某部分换算成字符串(BB As Byte(), Start As Integer, L As Integer) As String
        Return System.Text.Encoding.Default.GetString(BB, Start, L)
    End Function

    Function 返回定长Str前加空格(str As String, zs As Integer) As String
        Dim K As Integer = 返回字符串纯长度(str)
        ' Left-pads to display width zs. A string already wider than zs is returned unchanged, not
        ' cut.
        For Jj As Integer = 1 To zs - K
            str = " " & str
        Next
        Return str
    End Function

    Function IsSame串模糊比对(S As String, S1 As String) As Boolean
        Dim Z As Integer = 0
        Dim M As String

        ' Returns True when every non-control character of S1 occurs somewhere in S, ignoring
        ' order and repetition. For example, S = "abc" and S1 = "ca" gives True. If S1 has no
        ' countable character, the result is False.
        For K = 1 To Len(S1)
            M = Mid(S1, K, 1)
            If Not Is乱字符(M) Then
                Z = Z + 1
                If S.IndexOf(M) = -1 Then
                    Return False
                End If
            End If
        Next
        If Z > 0 Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Gives a string of exactly zs display columns: unchanged if equal, right-padded if shorter,
    ''' cut if longer.
    ''' </summary>
    Public Function 串定长(str As String, zs As Integer) As String
        Dim k As Integer = 返回字符串纯长度(str)
        If k = zs Then
            Return str
        ElseIf k < zs Then
            Return 返回定长Str后加空格(str, zs)
        Else

            ' Cuts by encoded bytes, not characters, so a limit that falls inside a double-byte
            ' character splits it.
            Dim S() As Byte = System.Text.Encoding.Default.GetBytes(str)
            Dim T(zs - 1) As Byte

            For M As Integer = 0 To zs - 1
                T(M) = S(M)
            Next
            Return System.Text.Encoding.Default.GetString(T)
        End If
    End Function

    Function 返回定长Str后加空格(str As String, zs As Integer) As String
        Dim K As Integer = 返回字符串纯长度(str)

        For Jj As Integer = 1 To zs - K
            str = str & " "
        Next
        Return str
    End Function


    '计算字符串的纯长度，一个汉字算两个
    Public Function 返回字符串纯长度(Str As String) As Integer

        ' Codes 0 to 130 count as one column; anything else, including a negative Asc for a
        ' double-byte character, counts as two. "中a" gives 3.
        If Str = "" Then Return 0
        Dim R As Integer = 0
        Dim I As Integer, J As Integer
        For I = 1 To Str.Length
            J = Asc(Mid(Str, I, 1))


            If J >= 0 And J <= 130 Then
                R = R + 1
            Else

                R = R + 2
            End If
        Next

        Return R
    End Function
    Public Function Is乱字符(S) As Boolean
        Dim I As Integer = Asc(Mid(S, 1, 1))
        ' Codes 0 to 30 are treated as junk characters; 31 is not.
        If I > -1 And I < 31 Then Return True
        Return False
    End Function
    Function 返回删除乱字符后的串(S As String) As String
        Dim R As String = ""
        For K = 1 To Len(S)
            If Not Is乱字符(Mid(S, K, 1)) Then R = R & Mid(S, K, 1)
        Next
        Return R
    End Function


    Function 返回定长Str居中(str As String, W As Integer) As String
        Dim K As Integer = 返回字符串纯长度(str)
        If K = W Then Return str
        ' Adds a space on the left, then on the right, alternately until width W, so an odd gap
        ' leaves the extra space on the left. For "ab" and W = 5, the result is "  ab ". Text
        ' already wider than W is unchanged.
        Do While K < W
            str = " " & str
            K = K + 1
            If K >= W Then Exit Do
            str = str & " "
            K = K + 1
            If K >= W Then Exit Do
        Loop
        Return str
    End Function

    '分解空格割字符串
    Public Sub 分解空格割字符串(S As String, d() As String, ByRef Dzs As Integer)

        Dzs = 0
        Dim I As String
        Dim T As Boolean = False
        Dim J As Integer
        Dim S1 As String = ""
        For K = 1 To Len(S)
            I = Mid(S, K, 1)
            J = Asc(I)
            ' Codes 0 to 32 act as separators. A run of them ends at most one token, so no empty
            ' entries appear.
            If J >= 0 And J < 33 Then  '出现非单词字符时，做一个断句处理。
                If T Then 'T为True代表着前面有过单词字符，为False代表没有单词字符
                    T = False
                    Dzs = Dzs + 1
                    ' Tokens go from index 1 upward and d(0) is untouched, so d must be sized for
                    ' at least Dzs + 1 entries.
                    d(Dzs) = S1
                    S1 = ""
                End If
            Else
                S1 = S1 & Mid(S, K, 1)
                T = True
            End If
        Next
        If S1 <> "" Then
            Dzs = Dzs + 1
            d(Dzs) = S1
        End If
    End Sub

    '分解逗号分割字符串
    Public Sub 分解逗号分割字符串(S As String, D() As String, ByRef Dzs As Integer)

        Dzs = 0
        Dim J As String
        Dim T As Boolean = False
        Dim I As Integer
        Dim S1 As String

        For I = 1 To Len(S)

            J = Mid(S, I, 1)
            ' Splits on the ASCII comma or the full-width comma. Empty pieces are skipped, so "a,
            ' b,,c" yields three tokens.
            If J = "," Or J = "，" Then  '出现非单词字符时，做一个断句处理。
                If T Then 'T为True代表着前面有过单词字符，为False代表没有单词字符
                    T = False
                    Dzs = Dzs + 1
                    D(Dzs) = S1
                    S1 = ""
                End If
            Else
                S1 = S1 & Mid(S, I, 1)
                T = True
            End If
        Next
        If S1 <> "" Then
            Dzs = Dzs + 1
            D(Dzs) = S1
        End If


        ' Each token is trimmed of leading and trailing spaces after splitting, so " b" is stored
        ' as "b".
        For I = 1 To Dzs
            D(I) = 去除前空格(D(I))
            D(I) = 去除后空格(D(I))
        Next

    End Sub

    ' 把中文名称转化为拼音第一个字母（最多取前三个汉字），如 中文 返回 ZW
    Function 汉字串转拼音(S As String) As String
        Dim S1 As String = 去除不常用字符(S)
        Dim I As Integer
        Dim K As String
        汉字串转拼音 = ""
        I = Len(S1)
        ' At most the first three characters remaining after 去除不常用字符 are examined. Letters and
        ' digits take up those places but add nothing, since only characters with a negative Asc
        ' are converted.
        If I > 3 Then I = 3
        For J As Integer = 1 To I
            K = Mid(S1, J, 1)
            If Asc(K) < 0 Then
                汉字串转拼音 = 汉字串转拼音 & 单个汉字转拼音(K)
            End If
        Next

    End Function

    Public Function 单个汉字转拼音(C As String) As String
        ' Asc gives a negative number for a double-byte character, so adding 65536 yields its
        ' unsigned two-byte code, which the ranges below are compared with.
        Dim Hz As Integer = 65536 + Asc(C)
        单个汉字转拼音 = C
        ' Each range maps to one uppercase letter. A code outside every range goes to getSecPy.
        If Hz >= 45217 And Hz <= 45252 Then
            单个汉字转拼音 = "A"
        ElseIf Hz >= 45253 And Hz <= 45760 Then
            单个汉字转拼音 = "B"
        ElseIf Hz >= 45761 And Hz <= 46317 Then
            单个汉字转拼音 = "C"
        ElseIf Hz >= 46318 And Hz <= 46825 Then
            单个汉字转拼音 = "D"
        ElseIf Hz >= 46826 And Hz <= 47009 Then
            单个汉字转拼音 = "E"
        ElseIf Hz >= 47010 And Hz <= 47296 Then
            单个汉字转拼音 = "F"
        ElseIf Hz >= 47297 And Hz <= 47613 Then
            单个汉字转拼音 = "G"
        ElseIf Hz >= 47614 And Hz <= 48118 Then
            单个汉字转拼音 = "H"
        ElseIf Hz >= 48119 And Hz <= 49061 Then
            单个汉字转拼音 = "J"
        ElseIf Hz >= 49062 And Hz <= 49323 Then
            单个汉字转拼音 = "K"
        ElseIf Hz >= 49324 And Hz <= 49895 Then
            单个汉字转拼音 = "L"
        ElseIf Hz >= 49896 And Hz <= 50370 Then
            单个汉字转拼音 = "M"
        ElseIf Hz >= 50371 And Hz <= 50613 Then
            单个汉字转拼音 = "N"
        ElseIf Hz >= 50614 And Hz <= 50621 Then
            单个汉字转拼音 = "O"
        ElseIf Hz >= 50622 And Hz <= 50905 Then
            单个汉字转拼音 = "P"
        ElseIf Hz >= 50906 And Hz <= 51386 Then
            单个汉字转拼音 = "Q"
        ElseIf Hz >= 51387 And Hz <= 51445 Then
            单个汉字转拼音 = "R"
        ElseIf Hz >= 51446 And Hz <= 52217 Then
            单个汉字转拼音 = "S"
        ElseIf Hz >= 52218 And Hz <= 52697 Then
            单个汉字转拼音 = "T"
        ElseIf Hz >= 52698 And Hz <= 52979 Then
            单个汉字转拼音 = "W"
        ElseIf Hz >= 52980 And Hz <= 53688 Then
            单个汉字转拼音 = "X"
        ElseIf Hz >= 53689 And Hz <= 54480 Then
            单个汉字转拼音 = "Y"
        ElseIf Hz >= 54481 And Hz <= 55289 Then
            单个汉字转拼音 = "Z"
        Else
            单个汉字转拼音 = getSecPy(C)
        End If
    End Function


    Private Function getSecPy(Hz As String) As String
        Hz = Hex(65536 + Asc(Hz))
        Dim PYstr As String = "CJWGNSPGCGNESYPBTYYZDXYKYGTDJNNJQMBSGZSCYJSYYQPGKBZGYCYWJKGKLJYWKPJQHYTWDDZLSYMRYPYWWCCKZNKYYGTTNGJ"
        PYstr = PYstr & "EYKKZYTCJNMCYLQLYPYSFQRPZSLWBTGKJFYXJWZLTBNCXJJJJTXDTTSQZYCDXXHGCKBPHFFSSWYBGMXLPBYLLLHLXSPZMYJHSOJN"
        PYstr = PYstr & "GHDZQYKLGJHSGQZHXQGKEZZWYSCSCJXYEYXADZPMDSSMZJZQJYZCDJZWQJBDZBXGZNZCPWHWXHQKMWFBPBYDTJZZKQXYLYGXFPTY"
        PYstr = PYstr & "JYYZPSZLFCHMQSHGMXXSXJJSDCSBBQBEFSJYHXWGZKPYLQBGLDLCDTNMAYDDKSSNGYCSGXLYZAYPNPTSDKDYLHGYMYLCXPYCJNDQ"
        PYstr = PYstr & "JWXQXFYYFJLEJPZRXCCQWQQSBZKYMGPLBMJRQCFLNYMYQMTQYRBCJTHZTQFRXQHXMQJCJLYXGJMSHZKBSWYEMYLTXFSYDSGLYCJQ"
        PYstr = PYstr & "XSJNQBSCTYHBFTDCYZDJWYGHQFSXWCKQKXEBPTLPXJZSRMEBWHJLBJSLYYSMDXLCLQKXLHXJRZJMFQHXHWYWSBHTRXXGLHQHFNMN"
        PYstr = PYstr & "YKLDYXZPYLGGTMTCFPNJJZYLJTYANJGBJPLQGDZYQYAXBKYSECJSZNSLYZHZXLZCGHPXZHZNYTDSBCJKDLZ?YFMYTLEBBGQYZKGG"
        PYstr = PYstr & "LDNDNYSKJSHDLYXBCGHXYPKDJMMZNGMMCLGEZSZXZJFZNMLZZTHCSYDBDLLSCZDNLKJYKJSYCJLKWHQASDKNHCSGAEHDAASHTCPL"
        PYstr = PYstr & "CPQYBSDMPJLPCJOQLCDHJXYSPRCHNWJNLHLYYQYHWZPTCZGWWMZFFJQQQQYXACLBHKDJXDGMMYDQXZLLSYGXGKJRYWZWYCLZMSSJ"
        PYstr = PYstr & "ZLDBYDCPCXYHLXCHYZJQSFQAGMNYXPFRKSSBJLYXYSYGLNSCMHCWWMNZJJLXXHCHSYDSTTXRYCYXBYHCSMXJSZNPWGPXXTAYBGAJ"
        PYstr = PYstr & "CXLYSDCCWZOCWKCCSBNHCPDYZNFCYYTYCKXKYBSQKKYTQQXFCWCHCYKELZQBSQYJQCCLMTHSYWHMKTLKJLYCXWHEQQHTQKZPQSQS"
        PYstr = PYstr & "CFYMMDMGBWHWLGSLLYSDLMLXPTHMJHWLJZYHZJXHTXJLHXRSWLWZJCBXMHZQXSDZPMGFCSGLSXYMQSHXPJXWMYQKSMYPLRTHBXFT"
        PYstr = PYstr & "PMHYXLCHLHLZYLXGSSSSTCLSLDCLRPBHZHXYYFHBBGDMYCNQQWLQHJJZYWJZYEJJDHPBLQXTQKWHLCHQXAGTLXLJXMSLXHTZKZJE"
        PYstr = PYstr & "CXJCJNMFBYCSFYWYBJZGNYSDZSQYRSLJPCLPWXSDWEJBJCBCNAYTWGMPAPCLYQPCLZXSBNMSGGFNZJJBZSFZYNTXHPLQKZCZWALS"
        PYstr = PYstr & "BCCJXJYZGWKYPSGXFZFCDKHJGXTLQFSGDSLQWZKXTMHSBGZMJZRGLYJBPMLMSXLZJQQHZYJCZYDJWBMJKLDDPMJEGXYHYLXHLQYQ"
        PYstr = PYstr & "HKYCWCJMYYXNATJHYCCXZPCQLBZWWYTWSQCMLPMYRJCCCXFPZNZZLJPLXXYZTZLGDLTCKLYRZZGQTKJHHGJLJAXFGFJZSLCFDQZL"
        PYstr = PYstr & "CLGJDJCSNZLLJPJQDCCLCJXMYZFTSXGCGSBRZXJQQCTZHGYQTJQQLZXJYLYLBCYAMCSTYLPDJBYREGKLZYZHLYSZQLZNWCZCLLWJ"
        PYstr = PYstr & "QJJJKDGJZOLBBZPPGLGHTGZXYGHZMYCNQSYCYHBHGXKAMTXYXNBSKYZZGJZLQJDFCJXDYGJQJJPMGWGJJJPKQSBGBMMCJSSCLPQP"
        PYstr = PYstr & "DXCDYYKYFCJDDYYGYWRHJRTGZNYQLDKLJSZZGZQZJGDYKSHPZMTLCPWNJYFYZDJCNMWESCYGLBTZCGMSSLLYXYSXXBSJSBBSGGHF"
        PYstr = PYstr & "JLYPMZJNLYYWDQSHZXTYYWHMCYHYWDBXBTLMSYYYFSXJCSTXXLHJHFSSXZQHFZMZCZTQCXZXRTTDJHNNYZQQMTQDMMGYYTXMJGDH"
        PYstr = PYstr & "CDYZBFFALLZTDLTFXMXQZDNGWQDBDCZJDXBZGSQQDDJCMBKZFFXMKDMDSYYSZCMLJDSYNSPRSKMKMPCKLGDBQTFZSWTFGGLYPLLJ"
        PYstr = PYstr & "ZHGJJGYPZLTCSMCNBTJBQFKTHPYZGKPBBYMTDSSXTBNPDKLEYCJNYCDYKZDDHQHSDZSCTARLLTKZLGECLLKJLQJAQNBDKKGHPJTZ"
        PYstr = PYstr & "QKSECSHALQFMMGJNLYJBBTMLYZXDCJPLDLPCQDHZYCBZSCZBZMSLJFLKRZJSNFRGJHXPDHYJYBZGDLQCSEZGXLBLHYXTWMABCHEC"
        PYstr = PYstr & "MWYJYZLLJJYHLGBDJLSLYGKDZPZXJYYZLWCXSZFGWYYDLYHCLJSCMBJHBLYZLYCBLYDPDQYSXQZBYTDKYXJYYCNRJMPDQGKLCLJB"
        PYstr = PYstr & "CTBJDDBBLBLCZQRPSXJCJLZCSHLTOLJNMDDDLNGKATHQHJHYKHEZNMSHRPHQQJCHGMFPRXHJGDYCHGKLYRZQLCYQJNZSQTKQJYMS"
        PYstr = PYstr & "ZSWLCFQQQXYFGGYPTQWLMCRNFKKFSYYLQBMQAMMMYXCTPSHCPTXXZZSMPHPSHMCLMLDQFYQXSZYJDJJZZHQPDSZGLSTJBCKBXYQZ"
        PYstr = PYstr & "JSGPSXQZQZRQTBDKYXZKHHGFLBCSMDLDGDZDBLZYYCXNNCSYBZBFGLZZXSWMSCCMQNJQSBDQSJTXXMBLTXCCLZSHZCXRQJGJYLXZ"
        PYstr = PYstr & "FJPHYMZQQYDFQJQLZZNZJCDGZYGZTXMZYSCTLKPHTXHTLBJXJLXSCDQXCBBTJFQZFSLTJBTKQBXXJJLJCHCZDBZJDCZJDCPRNPQC"
        PYstr = PYstr & "JPFCZLCLZXZDMXMPHJSGZGSZZQLYLWTJPFSYAXMCJBTZYYCWMYTZSJJLQCQLWZMALBXYFBPNLSFHTGJWEJJXXGLLJSTGSHJQLZFK"
        PYstr = PYstr & "CGNNDSZFDEQFHBSAQTGYLBXMMYGSZLDYDQMJJRGBJTKGDHGKBLQKBDMBYLXWCXYTTYBKMRTJZXQJBHLMHMJJZMQASLDCYXYQDLQCAFYWYXQHZ"
        ' A and B are the high and low bytes of the code, each minus &HA0. For hex "D8A1", A is 56
        ' and B is 1.
        Dim A As Integer = Convert.ToInt32(CDec("&H" & Left(Hz, 2)) - &HA0&)
        Dim B As Integer = Convert.ToInt32(CDec("&H" & Right(Hz, 2)) - &HA0&)
        ' Turns the byte pair into a 1-based position in PYstr, 94 positions per high byte: with A
        ' = 56 and B = 1, pyV is 1.
        Dim pyV As Integer = (A - 56) * 94 + B
        ' Positions outside 1 to 3008 fall back to "Z".
        If pyV > 3008 Or pyV < 1 Then
            getSecPy = "Z"
        Else
            ' Unlike the ranges in 单个汉字转拼音, this path returns a lowercase letter.
            getSecPy = LCase(Mid(PYstr, pyV, 1))
        End If
    End Function

    ''' <summary>
    ''' Returns the left offset that centres text S in a width of K pixels: (K minus text pixel
    ''' width) \ 2, or 0 when the text is wider than K.
    ''' </summary>
    Public Function 计算字符显示中央的起步Left(S As String, K As Integer, Fsize As Integer) As Integer
        Dim L As Integer = 返回字符串纯长度(S)
        Dim Li As Single

        ' Li is the pixels per display column for the font size. Every integer size falls into
        ' some case, so Li is always set.
        Select Case Fsize
            Case Is < 10
                Li = 6
            Case 10
                Li = 7
            Case 11
                Li = 8
            Case 12
                Li = 8
            Case 13
                Li = 9
            Case 14
                Li = 10
            Case 15
                Li = 10.333333F
            Case 16
                Li = 11
            Case 17
                Li = 11.466666F
            Case 18
                Li = 12
            Case 19
                Li = 12.666667F
            Case 20
                Li = 14
            Case 21
                Li = 14.333333F
            Case 22
                Li = 15
            Case 23
                Li = 15.333333F
            Case 24
                Li = 16
            Case 25
                Li = 16.666666F
            Case 26
                Li = 18
            Case 27
                Li = 18.333334F
            Case 28
                Li = 19
            Case Is > 28
                Li = 20
        End Select
        Dim J As Integer
        ' Assigning the Single product to an Integer rounds it. For "ab" at size 12, J = 2 * 8 =
        ' 16; with K = 100 and the small-font flag set, the result is 42.
        J = L * Li

        ' When Amain.MyQjF.Is小字体 is False, the width is scaled up by 1.25.
        If Not Amain.MyQjF.Is小字体 Then
            J = J * 1.25
        End If


        If K - J < 0 Then
            计算字符显示中央的起步Left = 0
        Else
            计算字符显示中央的起步Left = (K - J) \ 2
        End If
    End Function

End Module
End Namespace
