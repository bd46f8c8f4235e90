' A string and byte toolkit, plus a point class and a grid-layout class. It packs integers into
' two bytes or two characters using base 254 or base 128. It pads, cuts, centres, filters and
' splits text, and maps double-byte characters to initial letters. It computes a pixel offset for
' centring text. The padding, truncating and centring helpers all measure text with 返回字符串纯长度,
' which counts double-byte characters as width 2. Byte conversions use the system default ANSI
' code page. 表格 converts between cell numbers, column/row pairs and pixel positions.
Namespace Yu
Public Module Str
    ''' <summary>
    ''' Stores Int as two base-254 digits, high digit first, at Start and Start+1: 1000 becomes 3
    ''' and 238. Byte conversion overflows for negative Int or a high digit above 255, so the range
    ''' is 0 to 65023.
    ''' </summary>
    Public Sub Byte数组中填入Int(ByVal BB() As Byte, ByVal Int As Integer, ByVal Start As Integer)
        BB(Start) = Int \ 254
        BB(Start + 1) = Int Mod 254
    End Sub

    ''' <summary>
    ''' Reverses the base-254 packing: 3*254+238 gives back 1000. Do not use it on pairs written by
    ''' the base-128 variant.
    ''' </summary>
    Public Function Byte数组某部分换算成int(ByVal BB() As Byte, ByVal Start As Integer) As Integer
        Return BB(Start) * 254 + BB(Start + 1)
    End Function

    ''' <summary>
    ''' Base-128 variant with a range of 0 to 32767, so the low byte is always below 128: 300
    ''' becomes 2 and 44.
    ''' </summary>
    Public Sub Byte数组中填入Int_(ByVal BB() As Byte, ByVal Int As Integer, ByVal Start As Integer)
        BB(Start) = Int \ 128
        BB(Start + 1) = Int Mod 128
    End Sub

    ''' <summary>
    ''' Reads a base-128 pair back: 2*128+44 gives 300.
    ''' </summary>
    Public Function Byte数组某部分换算成int_(ByVal BB() As Byte, ByVal Start As Integer) As Integer
        Return BB(Start) * 128 + BB(Start + 1)

    End Function

    ''' <summary>
    ''' Forces S to width L with 串定长, encodes it with the default code page, and copies exactly L
    ''' bytes from Start. The encoded result must therefore hold at least L bytes.
    ''' </summary>
    Public Sub Byte数组中填入字符串(ByVal BB() As Byte, ByVal S As String, ByVal Start As Integer, ByVal L As Integer)
        Dim i As Integer
        S = 串定长(S, L)
        Dim BS() As Byte = System.Text.Encoding.Default.GetBytes(S)
        For i = 0 To L - 1

            BB(i + Start) = BS(i)
        Next
    End Sub

    ''' <summary>
    ''' Keeps characters whose Asc code is above 36 or negative. Space, control characters and codes
    ''' up to 36 are dropped, while negative-coded double-byte characters stay.
    ''' </summary>
    Public Function 去除不常用字符(ByVal S As String) As String
        Dim i As Integer
        去除不常用字符 = ""
        For i = 1 To Len(S)
            If Asc(Mid(S, i, 1)) > 36 Or Asc(Mid(S, i, 1)) < 0 Then
                去除不常用字符 = 去除不常用字符 + Mid(S, i, 1)
            End If
        Next
        Return 去除不常用字符
    End Function
    ''' <summary>
    ''' Packs an integer into two characters, the quotient and remainder by 254. 串ToInt reads the
    ''' first two characters back the same way.
    ''' </summary>
    Public Function IntTo串(ByVal Intt As Integer) As String
        Return ChrW(Intt \ 254) & ChrW(Intt Mod 254)
    End Function
    Public Function 串ToInt(ByVal S As String) As Integer
        Return AscW(Mid(S, 1, 1)) * 254 + AscW(Mid(S, 2, 1))
    End Function
    ''' <summary>
    ''' Base-128 counterpart; pair it only with 串ToInt_.
    ''' </summary>
    Public Function IntTo串_(ByVal Intt As Integer) As String
        Return ChrW(Intt \ 128) & ChrW(Intt Mod 128)
    End Function
    Public Function 串ToInt_(ByVal S As String) As Integer
        Return AscW(Mid(S, 1, 1)) * 128 + AscW(Mid(S, 2, 1))
    End Function

    ''' <summary>
    ''' Keeps only characters with codes 48 to 57, the ASCII digits, so "a1b2" gives "12".
    ''' </summary>
    Public Function 返回只留数字串(ByVal S As String) As String
        Dim ss As String
        Dim i As Integer
        返回只留数字串 = ""
        For i = 1 To Len(S)
            ss = Mid(S, i, 1)
            If Asc(ss) > 47 And Asc(ss) < 58 Then
                返回只留数字串 += ss
            End If
        Next
    End Function
    '去除后空格
    Public Function 去除后空格(ByVal S As String) As String
        ' Walks back from the last character while it is a space (code 32 only, not tabs). An
        ' all-space string returns empty before Mid is asked for position 0.
        Dim ss As Integer
        If S = "" Then Return ""
        ss = Len(S)
        Do While Asc(Mid(S, ss, 1)) = 32
            ss = ss - 1
            If ss = 0 Then Return ""
        Loop
        去除后空格 = Mid(S, 1, ss)
    End Function
    '去除前空格
    Public Function 去除前空格(ByVal S As String) As String
        ' Advances zs past leading spaces. Running past the end means the string was all spaces,
        ' so empty is returned.
        Dim zs As Integer
        If S = "" Then Return ""
        Do
            zs = zs + 1
            If zs > Len(S) Then Return ""
        Loop While Asc(Mid(S, zs, 1)) = 32
        去除前空格 = Mid(S, zs)
    End Function
    ''' <summary>
    ''' Decodes L bytes from Start with the default code page, the counterpart of Byte数组中填入字符串. Any
    ''' pad spaces remain in the result.
    ''' </summary>
    Public Function Byte数组某部分换算成字符串(ByVal BB() As Byte, ByVal Start As Integer, ByVal L As Integer) As String
        Return System.Text.Encoding.Default.GetString(BB, Start, L)
    End Function
    ''' <summary>
    ''' Left-pads with spaces up to display width zs. A string already that wide or wider comes back
    ''' unchanged, because the loop then runs zero times.
    ''' </summary>
    Public Function 返回定长Str前加空格(ByVal str As String, ByVal zs As Integer) As String
        Dim C, i As Integer
        C = 返回字符串纯长度(str)
        For i = 1 To zs - C
            str = " " + str
        Next
        Return str
    End Function

    ''' <summary>
    ''' True when every non-control character of S1 occurs somewhere in S, ignoring order and repeat
    ''' counts, so "abc" against "ca" is True. N counts the characters checked, so an S1 that is
    ''' empty or holds only control characters gives False.
    ''' </summary>
    Public Function IsSame串模糊比对(ByVal S As String, ByVal S1 As String) As Boolean
        Dim i As Integer
        Dim SS As String
        Dim N As Integer = 0
        For i = 1 To Len(S1)
            SS = Mid(S1, i, 1)
            '如果SS是乱字符那就算了否则进入下面
            If Not Is乱字符(SS) Then
                N = N + 1
                If S.IndexOf(SS) = -1 Then
                    Return False
                End If
            End If
        Next
        If N > 0 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Forces display width zs. Equal width is returned as is and a narrower string is
    ''' right-padded. A wider one is cut to its first zs bytes in the default encoding and decoded
    ''' back.
    ''' </summary>
    Public Function 串定长(ByVal str As String, ByVal zs As Integer) As String
        Dim C As Integer
        C = 返回字符串纯长度(str)
        If C = zs Then Return str
        If C < zs Then Return 返回定长Str后加空格(str, zs)
        Dim BB0(), BB() As Byte
        Dim i As Integer
        BB0 = System.Text.Encoding.Default.GetBytes(str)
        ReDim BB(0 To zs - 1)
        For i = 0 To zs - 1
            BB(i) = BB0(i)
        Next
        Return System.Text.Encoding.Default.GetString(BB)
    End Function

    ''' <summary>
    ''' Right-padding counterpart of 返回定长Str前加空格, used by 串定长 for short input.
    ''' </summary>
    Public Function 返回定长Str后加空格(ByVal str As String, ByVal zs As Integer) As String
        Dim C, i As Integer
        C = 返回字符串纯长度(str)
        For i = 1 To zs - C
            str = str + " "
        Next
        Return str
    End Function

    ''' <summary>
    ''' Display width: codes 0 to 130 count 1 and every other code, negative ones included, counts
    ''' 2. "ab" plus one negative-coded character therefore gives 4.
    ''' </summary>
    Public Function 返回字符串纯长度(ByVal Str As String) As Integer

        If Str = "" Then Return 0
        返回字符串纯长度 = 0
        Dim i As Integer
        Dim Asc1 As Integer
        For i = 1 To Str.Length
            Asc1 = Asc(Mid(Str, i, 1))
            If Asc1 >= 0 And Asc1 <= 130 Then
                返回字符串纯长度 = 返回字符串纯长度 + 1
            Else
                返回字符串纯长度 = 返回字符串纯长度 + 2
            End If


        Next

    End Function

    ''' <summary>
    ''' True when the first character's code is 0 through 30; 31 and above, and negative codes, are
    ''' not flagged. S must be non-empty, since Asc fails on an empty string.
    ''' </summary>
    Public Function Is乱字符(ByVal S) As Boolean
        Dim C As Integer
        C = Asc(Mid(S, 1, 1))
        If C > -1 And C < 31 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Drops each character Is乱字符 flags and keeps the rest in order.
    ''' </summary>
    Public Function 返回删除乱字符后的串(ByVal S As String) As String
        Dim i As Integer
        返回删除乱字符后的串 = ""
        For i = 1 To Len(S)
            If Not Is乱字符(Mid(S, i, 1)) Then 返回删除乱字符后的串 = 返回删除乱字符后的串 + Mid(S, i, 1)
        Next
    End Function
    ''' <summary>
    ''' Adds spaces alternately left then right until width W is reached. "ab" with W 5 becomes "
    ''' ab ", so an odd surplus goes to the left. Wider input is returned unchanged.
    ''' </summary>
    Public Function 返回定长Str居中(ByVal str As String, ByVal W As Integer) As String
        Dim C As Integer

        C = 返回字符串纯长度(str)
        If C = W Then Return str

        Do While C < W
            str = " " + str
            C = C + 1
            If C >= W Then Exit Do
            str = str + " "
            C = C + 1
            If C >= W Then Exit Do
        Loop

        Return str
    End Function
    ''' <summary>
    ''' Splits on any code from 0 to 32, collapsing runs, into d from index 1; d(0) is never
    ''' written, so d needs count+1 slots. "a  bc d" gives d(1)="a", d(2)="bc", d(3)="d" and Dzs 3.
    ''' </summary>
    Public Sub 分解空格割字符串(ByVal S As String, ByVal d() As String, ByRef Dzs As Integer)

        Dzs = 0
        Dim aab As Boolean = False
        Dim si As String = ""
        Dim c As Integer
        For i = 1 To Len(S)
            c = Asc(Mid(S, i, 1))
            If c >= 0 And c < 33 Then
                ' aab is true only while a token is being built, so only the first separator after
                ' a token stores it.
                If aab Then
                    aab = False
                    Dzs = Dzs + 1
                    d(Dzs) = si : si = ""
                End If
            Else
                si += (Mid(S, i, 1))
                aab = True
            End If
        Next
        ' Flushes the final token when the string does not end in a separator.
        If Not si = "" Then Dzs = Dzs + 1 : d(Dzs) = si

    End Sub
    ''' <summary>
    ''' Splits on ASCII or full-width commas into D from index 1, skipping empty fields between
    ''' adjacent commas. A field of spaces survives the split, so "a, ,b" gives "a", "", "b" with
    ''' Dzs 3.
    ''' </summary>
    Public Sub 分解逗号分割字符串(ByVal S As String, ByVal D() As String, ByRef Dzs As Integer)
        Dzs = 0

        Dim aab As Boolean
        Dim si As String = ""
        Dim i As Integer
        Dim SS As String
        aab = False

        For i = 1 To Len(S)
            SS = Mid(S, i, 1)
            If SS = "," Or SS = "，" Then
                If aab Then
                    aab = False
                    Dzs = Dzs + 1
                    D(Dzs) = si : si = ""
                End If
            Else
                si += (Mid(S, i, 1))
                aab = True
            End If
        Next
        If Not si = "" Then Dzs = Dzs + 1 : D(Dzs) = si

        ' Trimming runs after the split, so Dzs includes fields that trim to empty.
        For i = 1 To Dzs
            D(i) = 去除前空格(D(i))
            D(i) = 去除后空格(D(i))
        Next
    End Sub
    ''' <summary>
    ''' Returns at most three letters, taken from the first three characters left after 去除不常用字符.
    ''' Only negative-coded characters yield a letter and others are skipped, so two such characters
    ''' followed by "A" give two letters.
    ''' </summary>
    Public Function 汉字串转拼音(ByVal S As String) As String
        Dim SS As String
        Dim L As Integer
        SS = 去除不常用字符(S)
        汉字串转拼音 = ""
        L = Len(SS)
        If L > 3 Then L = 3
        Dim i As Integer
        Dim C As String
        For i = 1 To L
            C = Mid(SS, i, 1)
            If Asc(C) < 0 Then
                汉字串转拼音 = 汉字串转拼音 + 单个汉字转拼音(C)
            End If
        Next i
    End Function
    Public Function 单个汉字转拼音(ByVal C As String) As String
        Dim iCode As Integer
        ' Asc is negative here; adding 65536 gives the unsigned two-byte code that is tested
        ' against the fixed ranges below. These ranges give upper-case letters, and a code outside
        ' all of them goes to getSecPy.
        iCode = 65536 + Asc(C)
        单个汉字转拼音 = C
        If iCode >= 45217 And iCode <= 45252 Then
            单个汉字转拼音 = "A"
        ElseIf iCode >= 45253 And iCode <= 45760 Then
            单个汉字转拼音 = "B"
        ElseIf iCode >= 45761 And iCode <= 46317 Then
            单个汉字转拼音 = "C"
        ElseIf iCode >= 46318 And iCode <= 46825 Then
            单个汉字转拼音 = "D"
        ElseIf iCode >= 46826 And iCode <= 47009 Then
            单个汉字转拼音 = "E"
        ElseIf iCode >= 47010 And iCode <= 47296 Then
            单个汉字转拼音 = "F"
        ElseIf iCode >= 47297 And iCode <= 47613 Then
            单个汉字转拼音 = "G"
        ElseIf iCode >= 47614 And iCode <= 48118 Then
            单个汉字转拼音 = "H"
        ElseIf iCode >= 48119 And iCode <= 49061 Then
            单个汉字转拼音 = "J"
        ElseIf iCode >= 49062 And iCode <= 49323 Then
            单个汉字转拼音 = "K"
        ElseIf iCode >= 49324 And iCode <= 49895 Then
            单个汉字转拼音 = "L"
        ElseIf iCode >= 49896 And iCode <= 50370 Then
            单个汉字转拼音 = "M"
        ElseIf iCode >= 50371 And iCode <= 50613 Then
            单个汉字转拼音 = "N"
        ElseIf iCode >= 50614 And iCode <= 50621 Then
            单个汉字转拼音 = "O"
        ElseIf iCode >= 50622 And iCode <= 50905 Then
            单个汉字转拼音 = "P"
        ElseIf iCode >= 50906 And iCode <= 51386 Then
            单个汉字转拼音 = "Q"
        ElseIf iCode >= 51387 And iCode <= 51445 Then
            单个汉字转拼音 = "R"
        ElseIf iCode >= 51446 And iCode <= 52217 Then
            单个汉字转拼音 = "S"
        ElseIf iCode >= 52218 And iCode <= 52697 Then
            单个汉字转拼音 = "T"
        ElseIf iCode >= 52698 And iCode <= 52979 Then
            单个汉字转拼音 = "W"
        ElseIf iCode >= 52980 And iCode <= 53688 Then
            单个汉字转拼音 = "X"
        ElseIf iCode >= 53689 And iCode <= 54480 Then
            单个汉字转拼音 = "Y"
        ElseIf iCode >= 54481 And iCode <= 55289 Then
            单个汉字转拼音 = "Z"
        Else
            单个汉字转拼音 = getSecPy(C)
        End If

    End Function
    ''' <summary>
    ''' Splits the four-digit hex of the unsigned code into two bytes, subtracts 160 from each, and
    ''' uses Index=(Wy-56)*94+Ww to pick one character of PY, returned in lower case. Code D8A1
    ''' gives Wy 56, Ww 1 and Index 1, the first character.
    ''' </summary>
    Private Function getSecPy(ByVal Hz As String) As String
        Dim Index As Integer, Wy As Integer
        Hz = Hex$(65536 + Asc(Hz))      '用十六进制表示
        Dim PY As String = "CJWGNSPGCGNESYPBTYYZDXYKYGTDJNNJQMBSGZSCYJSYYQPGKBZGYCYWJKGKLJYWKPJQHYTWDDZLSYMRYPYWWCCKZNKYYGTTNGJ"
        PY += "EYKKZYTCJNMCYLQLYPYSFQRPZSLWBTGKJFYXJWZLTBNCXJJJJTXDTTSQZYCDXXHGCKBPHFFSSWYBGMXLPBYLLLHLXSPZMYJHSOJN"
        PY += "GHDZQYKLGJHSGQZHXQGKEZZWYSCSCJXYEYXADZPMDSSMZJZQJYZCDJZWQJBDZBXGZNZCPWHWXHQKMWFBPBYDTJZZKQXYLYGXFPTY"
        PY += "JYYZPSZLFCHMQSHGMXXSXJJSDCSBBQBEFSJYHXWGZKPYLQBGLDLCDTNMAYDDKSSNGYCSGXLYZAYPNPTSDKDYLHGYMYLCXPYCJNDQ"
        PY += "JWXQXFYYFJLEJPZRXCCQWQQSBZKYMGPLBMJRQCFLNYMYQMTQYRBCJTHZTQFRXQHXMQJCJLYXGJMSHZKBSWYEMYLTXFSYDSGLYCJQ"
        PY += "XSJNQBSCTYHBFTDCYZDJWYGHQFSXWCKQKXEBPTLPXJZSRMEBWHJLBJSLYYSMDXLCLQKXLHXJRZJMFQHXHWYWSBHTRXXGLHQHFNMN"
        PY += "YKLDYXZPYLGGTMTCFPNJJZYLJTYANJGBJPLQGDZYQYAXBKYSECJSZNSLYZHZXLZCGHPXZHZNYTDSBCJKDLZ?YFMYTLEBBGQYZKGG"
        PY += "LDNDNYSKJSHDLYXBCGHXYPKDJMMZNGMMCLGEZSZXZJFZNMLZZTHCSYDBDLLSCZDNLKJYKJSYCJLKWHQASDKNHCSGAEHDAASHTCPL"
        PY += "CPQYBSDMPJLPCJOQLCDHJXYSPRCHNWJNLHLYYQYHWZPTCZGWWMZFFJQQQQYXACLBHKDJXDGMMYDQXZLLSYGXGKJRYWZWYCLZMSSJ"
        PY += "ZLDBYDCPCXYHLXCHYZJQSFQAGMNYXPFRKSSBJLYXYSYGLNSCMHCWWMNZJJLXXHCHSYDSTTXRYCYXBYHCSMXJSZNPWGPXXTAYBGAJ"
        PY += "CXLYSDCCWZOCWKCCSBNHCPDYZNFCYYTYCKXKYBSQKKYTQQXFCWCHCYKELZQBSQYJQCCLMTHSYWHMKTLKJLYCXWHEQQHTQKZPQSQS"
        PY += "CFYMMDMGBWHWLGSLLYSDLMLXPTHMJHWLJZYHZJXHTXJLHXRSWLWZJCBXMHZQXSDZPMGFCSGLSXYMQSHXPJXWMYQKSMYPLRTHBXFT"
        PY += "PMHYXLCHLHLZYLXGSSSSTCLSLDCLRPBHZHXYYFHBBGDMYCNQQWLQHJJZYWJZYEJJDHPBLQXTQKWHLCHQXAGTLXLJXMSLXHTZKZJE"
        PY += "CXJCJNMFBYCSFYWYBJZGNYSDZSQYRSLJPCLPWXSDWEJBJCBCNAYTWGMPAPCLYQPCLZXSBNMSGGFNZJJBZSFZYNTXHPLQKZCZWALS"
        PY += "BCCJXJYZGWKYPSGXFZFCDKHJGXTLQFSGDSLQWZKXTMHSBGZMJZRGLYJBPMLMSXLZJQQHZYJCZYDJWBMJKLDDPMJEGXYHYLXHLQYQ"
        PY += "HKYCWCJMYYXNATJHYCCXZPCQLBZWWYTWSQCMLPMYRJCCCXFPZNZZLJPLXXYZTZLGDLTCKLYRZZGQTKJHHGJLJAXFGFJZSLCFDQZL"
        PY += "CLGJDJCSNZLLJPJQDCCLCJXMYZFTSXGCGSBRZXJQQCTZHGYQTJQQLZXJYLYLBCYAMCSTYLPDJBYREGKLZYZHLYSZQLZNWCZCLLWJ"
        PY += "QJJJKDGJZOLBBZPPGLGHTGZXYGHZMYCNQSYCYHBHGXKAMTXYXNBSKYZZGJZLQJDFCJXDYGJQJJPMGWGJJJPKQSBGBMMCJSSCLPQP"
        PY += "DXCDYYKYFCJDDYYGYWRHJRTGZNYQLDKLJSZZGZQZJGDYKSHPZMTLCPWNJYFYZDJCNMWESCYGLBTZCGMSSLLYXYSXXBSJSBBSGGHF"
        PY += "JLYPMZJNLYYWDQSHZXTYYWHMCYHYWDBXBTLMSYYYFSXJCSTXXLHJHFSSXZQHFZMZCZTQCXZXRTTDJHNNYZQQMTQDMMGYYTXMJGDH"
        PY += "CDYZBFFALLZTDLTFXMXQZDNGWQDBDCZJDXBZGSQQDDJCMBKZFFXMKDMDSYYSZCMLJDSYNSPRSKMKMPCKLGDBQTFZSWTFGGLYPLLJ"
        PY += "ZHGJJGYPZLTCSMCNBTJBQFKTHPYZGKPBBYMTDSSXTBNPDKLEYCJNYCDYKZDDHQHSDZSCTARLLTKZLGECLLKJLQJAQNBDKKGHPJTZ"
        PY += "QKSECSHALQFMMGJNLYJBBTMLYZXDCJPLDLPCQDHZYCBZSCZBZMSLJFLKRZJSNFRGJHXPDHYJYBZGDLQCSEZGXLBLHYXTWMABCHEC"
        PY += "MWYJYZLLJJYHLGBDJLSLYGKDZPZXJYYZLWCXSZFGWYYDLYHCLJSCMBJHBLYZLYCBLYDPDQYSXQZBYTDKYXJYYCNRJMPDQGKLCLJB"
        PY += "CTBJDDBBLBLCZQRPSXJCJLZCSHLTOLJNMDDDLNGKATHQHJHYKHEZNMSHRPHQQJCHGMFPRXHJGDYCHGKLYRZQLCYQJNZSQTKQJYMS"
        PY += "ZSWLCFQQQXYFGGYPTQWLMCRNFKKFSYYLQBMQAMMMYXCTPSHCPTXXZZSMPHPSHMCLMLDQFYQXSZYJDJJZZHQPDSZGLSTJBCKBXYQZ"
        PY += "JSGPSXQZQZRQTBDKYXZKHHGFLBCSMDLDGDZDBLZYYCXNNCSYBZBFGLZZXSWMSCCMQNJQSBDQSJTXXMBLTXCCLZSHZCXRQJGJYLXZ"
        PY += "FJPHYMZQQYDFQJQLZZNZJCDGZYGZTXMZYSCTLKPHTXHTLBJXJLXSCDQXCBBTJFQZFSLTJBTKQBXXJJLJCHCZDBZJDCZJDCPRNPQC"
        PY += "JPFCZLCLZXZDMXMPHJSGZGSZZQLYLWTJPFSYAXMCJBTZYYCWMYTZSJJLQCQLWZMALBXYFBPNLSFHTGJWEJJXXGLLJSTGSHJQLZFK"
        PY += "CGNNDSZFDEQFHBSAQTGYLBXMMYGSZLDYDQMJJRGBJTKGDHGKBLQKBDMBYLXWCXYTTYBKMRTJZXQJBHLMHMJJZMQASLDCYXYQDLQCAFYWYXQHZ"
        Wy = CDec("&H" + Left$(Hz, 2)) - 160    '计算区位码,尽快区位码得出在“PY字符”中的索引
        Dim Ww As Integer = CDec("&H" + Right$(Hz, 2)) - 160
        Index = (Wy - 56) * 94 + Ww '计算后的位置索引,尽快得到字母索引
        ' Positions outside 1 to 3008 return upper-case "Z" instead of a looked-up letter.
        If Index > 3008 Or Index < 1 Then Return "Z"
        Return LCase(Mid(PY, Index, 1)) '取出汉字的拼音
    End Function

    ''' <summary>
    ''' Estimates the text's pixel width as display width times a per-character width d chosen by
    ''' font size. It returns the left offset that centres that width within K pixels.
    ''' </summary>
    Function 计算字符显示中央的起步Left(ByVal S As String, ByVal K As Integer, ByVal Fsize As Integer) As Integer
        Dim Bjz, i As Integer
        Dim d As Single
        i = 返回字符串纯长度(S)
        ' Sizes up to 9 share d=6 and each size from 10 to 28 has its own value, so Case Else is
        ' reached only for sizes above 28.
        Select Case Fsize
            Case Is <= 9
                d = 6
            Case 10
                d = 7

            Case 11
                d = 8


            Case 12
                d = 8

            Case 13
                d = 9

            Case 14
                d = 10

            Case 15
                d = 10.333333

            Case 16
                d = 11

            Case 17
                d = 11.466666

            Case 18
                d = 12

            Case 19
                d = 12.666667

            Case 20
                d = 14

            Case 21
                d = 14.333333

            Case 22
                d = 15
            Case 23
                d = 15.333333
            Case 24
                d = 16
            Case 25
                d = 16.666666
            Case 26
                d = 18
            Case 27
                d = 18.333334
            Case 28
                d = 19
            Case Else
                If Fsize > 28 Then d = 20

        End Select
        ' Bjz is an Integer, so the product is rounded: width 4 at size 12 gives 32.
        Bjz = i * d
        ' When Amain.MyQjF.Is小字体 is false, the width is scaled by 1.25 and rounded again, so 32
        ' becomes 40.
        If Not Amain.MyQjF.Is小字体 Then
            Bjz = Bjz * 1.25
        End If
        ' Text wider than K starts at 0; otherwise the spare space is halved, so K 100 with width
        ' 32 gives 34.
        If K - Bjz < 0 Then Return 0
        Return (K - Bjz) \ 2
    End Function


End Module

''' <summary>
''' Mutable pair of Single coordinates; the parameterless constructor starts at the origin.
''' </summary>
Public Class PSingLe
    Public X, Y As Single

    Sub New(ByVal XI As Single, ByVal YI As Single)
        X = XI
        Y = YI
    End Sub
    Sub New()
        X = 0
        Y = 0
    End Sub
End Class
''' <summary>
''' Grid of 宽格数 columns by 高格数 rows below a title band 标题高 pixels high, placed at Top/Left, with
''' cells numbered from 1 row by row. 初始化 must run first with nonzero counts, since cell sizes
''' divide by them; FirstGe is not set there.
''' </summary>
Public Class 表格
    Public Top, Left, 标题高, 宽格数, 高格数, Width, Height, FirstGe As Integer
    Public Sub 初始化(ByVal T As Integer, ByVal L As Integer, ByVal W As Integer, ByVal H As Integer,
                    ByVal Kzs As Integer, ByVal Gzs As Integer, ByVal BtG As Integer)
        Top = T
        Left = L
        Width = W
        Height = H
        高格数 = Gzs
        宽格数 = Kzs
        标题高 = BtG

    End Sub
    ''' <summary>
    ''' Row height excludes the title band. The / gives a Double that is rounded to Integer, so
    ''' height 230 with a 30-pixel title and 4 rows gives 50.
    ''' </summary>
    Public Function Get格高() As Integer
        Return (Height - 标题高) / 高格数
    End Function
    Public Function Get格宽() As Integer
        Return Width / 宽格数

    End Function
    ''' <summary>
    ''' Turns a cell number into the pixel at that cell's top-left corner, below the title.
    ''' </summary>
    Public Function GetPoint(ByVal Ge As Integer) As Point
        '传入个数计算其避开标题行的坐标
        Return 由GePTo像数P(单维格To双维格(Ge))
    End Function
    ''' <summary>
    ''' Turns a pixel into a cell number, with the same result as 由像数PToGe.
    ''' </summary>
    Public Function GetGe(ByVal P As Point) As Integer

        Return 双维格To单维格(由像数PToGeP(P))
    End Function
    ''' <summary>
    ''' Row-major numbering: with 5 columns, column 2 of row 2 is cell 7.
    ''' </summary>
    Public Function 双维格To单维格(ByVal P As Point) As Integer
        Return (P.Y - 1) * 宽格数 + P.X
    End Function
    ''' <summary>
    ''' With 5 columns, 7 gives (2,2). For 10 the remainder is 0, so the result moves to column 5 of
    ''' row 2 instead of column 0 of row 3.
    ''' </summary>
    Public Function 单维格To双维格(ByVal H As Integer) As Point
        Dim X, Y As Integer
        X = H Mod 宽格数
        Y = (H \ 宽格数) + 1
        If X = 0 Then
            X = 宽格数
            Y = Y - 1
        End If
        Return New Point(X, Y)
    End Function
    ''' <summary>
    ''' Top-left pixel of column X, row Y, shifted down by the title band.
    ''' </summary>
    Public Function 由GePTo像数P(ByVal P As Point) As Point
        Return New Point((P.X - 1) * Get格宽() + Left, Top + (P.Y - 1) * Get格高() + 标题高)

    End Function
    ''' <summary>
    ''' Converts a pixel to a 1-based column and row by integer division by the cell size.
    ''' </summary>
    Public Function 由像数PToGeP(ByVal P As Point) As Point
        Dim x1, y1 As Integer
        x1 = (P.X - Left) \ Get格宽() + 1
        y1 = (P.Y - Top - 标题高) \ Get格高() + 1
        ' \ truncates toward zero, so a point less than one cell above the grid would land on row
        ' 1. This line moves points in the title band to row 0.
        If y1 = 1 And (P.Y - Top - 标题高) < 0 Then y1 = 0
        Return New Point(x1, y1)
    End Function
    Public Function 由像数PToGe(ByVal P As Point) As Integer
        Return 双维格To单维格(由像数PToGeP(P))
    End Function

End Class

End Namespace
