Namespace SH

''' <summary>
''' Copies the 69 answer bytes of 字节死活_112 to and from a plain array. Field JDn sits at BB(n - 1).
''' </summary>
Module 死活字节
	''' <summary>
	''' BB must be 0-based with at least 69 elements.
	''' </summary>
	Public Sub 由J解答返回BB(ByVal J As 字节死活_112, ByVal BB() As Byte)
		' BB is passed ByVal but as an array reference, so these writes land in the caller's
		' array. Fields go out in order JD1..JD69, and an array shorter than 69 raises
		' IndexOutOfRangeException after the earlier elements have already been written.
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
		BB(66) = J.JD67
		BB(67) = J.JD68
		' Elements of BB after index 68 are left as they were, so a larger buffer keeps any data
		' stored beyond the answer bytes.
		BB(68) = J.JD69
	End Sub


	''' <summary>
	''' J is ByRef, so the writes reach the caller's variable even if 字节死活_112 is a structure.
	''' </summary>
	Public Sub 由BB赋值J解答(ByRef J As 字节死活_112, ByVal BB() As Byte)
		' Reads BB(0)..BB(68) with the same index for each field as 由J解答返回BB, so passing J through
		' that sub and back here restores every JD field. A short array raises
		' IndexOutOfRangeException midway, leaving J partly overwritten because the writes go
		' straight to the caller's variable.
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
		J.JD67 = BB(66)
		J.JD68 = BB(67)
		' BB itself is only read here, and any elements past index 68 are ignored.
		J.JD69 = BB(68)
	End Sub


End Module
End Namespace
