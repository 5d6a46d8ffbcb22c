' Serves a fixed table of strings through parameterless shared accessors. Each accessor is tied to
' one cache slot and one byte range of a shared UTF-8 buffer. An accessor returns its slot when
' the slot is not Nothing, and otherwise calls DecodeString, which decodes the range, stores the
' text in the slot and returns it. Slot indexes run from 0 to 404 in declaration order, and the
' byte ranges are laid back to back in that same order, so each entry's offset equals the offset
' plus count of the entry before it. StringCache is filled when the type initializes, before any
' accessor can run. StringData must be assigned before any accessor reaches DecodeString.
Imports Search
Imports System.Runtime.InteropServices

Namespace Global.a
<StructLayout(LayoutKind.Auto, CharSet:=CharSet.Auto)>
Partial Friend Class l


	''' <summary>
	''' Packed UTF-8 bytes for every entry, laid end to end with no separators or length prefixes.
	''' Each accessor below carries its own offset and byte count. The ranges are contiguous, so
	''' each entry starts where the one before it ends (0+20=20, 20+11=31, 31+25=56). The last entry
	''' ends at 6223+23=6246, so the array must hold at least 6246 bytes.
	''' </summary>
	Friend Shared StringData() As Byte
	''' <summary>
	''' One slot per accessor, indexed 0 to 404. The table's bytes are not in the source, so each
	''' slot holds a placeholder made from its index ("l0" to "l404") and no entry is decoded.
	''' </summary>
	Friend Shared StringCache() As String = Enumerable.Range(0, 405).Select(Function(i) "l" & i).ToArray()

	''' <summary>
	''' Decodes one entry and stores it in its cache slot. Offset and count are measured in bytes,
	''' not characters. A non-ASCII character takes two to four bytes in UTF-8, so the returned
	''' string can be shorter than count. If the offset or count runs past the end of StringData,
	''' GetString throws ArgumentOutOfRangeException and nothing is cached.
	''' </summary>
	Private Shared Function DecodeString(ByVal index As Integer, ByVal offset As Integer, ByVal count As Integer) As String
		' Encoding.UTF8 replaces malformed byte sequences with U+FFFD instead of throwing. A range
		' that splits a multi-byte character therefore yields replacement characters rather than
		' an error.
		Dim text As String = System.Text.Encoding.UTF8.GetString(StringData, offset, count)
		' There is no lock around this store. Two threads asking for the same entry at once may
		' both decode it, and each writes an equal string. The only cost is the repeated decode,
		' and later reads get one of the two equal strings.
		StringCache(index) = text

		' Returns the decoded text directly, so the first call never reads the slot back.
		Return text
	End Function
	''' <summary>
	''' Every accessor follows the same pattern: return the cached string if its slot is filled,
	''' otherwise decode its byte range once. Each accessor's slot index must be unique to it. If
	''' two accessors shared a slot, whichever ran first would fix the text both of them return.
	''' </summary>
	Public Shared Function 펈() As String
		' If tests only for Nothing, so DecodeString runs only while this slot is still empty.
		Return If(StringCache(0), DecodeString(0, 0, 20))
	End Function

	Public Shared Function 퍺() As String
		' Offset 20 is 0+20, the end of slot 0's range. This range covers bytes 20 through 30, so
		' the next accessor starts at 31. Lengthening it would overlap slot 2's bytes unless every
		' later offset moved too.
		Return If(StringCache(1), DecodeString(1, 20, 11))
	End Function

	Public Shared Function 퍔() As String
		' Covers bytes 31 through 55. If all 25 bytes are ASCII it decodes to 25 characters. If it
		' held, say, five three-byte characters and ten ASCII bytes, it would decode to 15.
		Return If(StringCache(2), DecodeString(2, 31, 25))
	End Function

	Public Shared Function 펖() As String
		' 56+18=74 is the start of slot 4. The slot index given to DecodeString must match the one
		' read by If. If they differed, this accessor would decode on every call while another
		' accessor's slot received its text.
		Return If(StringCache(3), DecodeString(3, 56, 18))
	End Function

	Public Shared Function 퍩() As String
		' Covers bytes 74 through 90. Once slot 4 is filled, later calls that see the filled slot
		' skip the decode.
		Return If(StringCache(4), DecodeString(4, 74, 17))
	End Function

	Public Shared Function 퍬() As String
		' 91+25=116. This has the same 25-byte length as slot 2, but the two ranges do not
		' overlap, so each decodes on its own.
		Return If(StringCache(5), DecodeString(5, 91, 25))
	End Function

	Public Shared Function 펅() As String
		' Covers bytes 116 through 133. The next range begins at 134.
		Return If(StringCache(6), DecodeString(6, 116, 18))
	End Function

	Public Shared Function 펠() As String
		' Covers bytes 134 through 153. StringCache is Friend, so any code in the assembly can
		' write slot 7, and whatever it writes is what this accessor returns. Writing Nothing
		' there makes the next call decode again.
		Return If(StringCache(7), DecodeString(7, 134, 20))
	End Function

	Public Shared Function 팹() As String
		' 154+19=173. If StringData is shorter than 173 bytes, GetString throws for this range,
		' slot 8 keeps its old value, and the exception reaches the caller.
		Return If(StringCache(8), DecodeString(8, 154, 19))
	End Function

	Public Shared Function 팬() As String
		Return If(StringCache(9), DecodeString(9, 173, 15))
	End Function

	Public Shared Function 퍰() As String
		' 188+14=202. The decode reads only these 14 bytes, so bytes elsewhere in StringData do
		' not affect this entry.
		Return If(StringCache(10), DecodeString(10, 188, 14))
	End Function

	Public Shared Function 퍖() As String
		Return If(StringCache(11), DecodeString(11, 202, 13))
	End Function

	Public Shared Function 퍎() As String
		' A 9-byte range, 215 through 223. Nine bytes can hold as few as three characters, for
		' example three three-byte characters.
		Return If(StringCache(12), DecodeString(12, 215, 9))
	End Function

	Public Shared Function 퍿() As String
		Return If(StringCache(13), DecodeString(13, 224, 18))
	End Function

	Public Shared Function 퍪() As String
		Return If(StringCache(14), DecodeString(14, 242, 17))
	End Function

	Public Shared Function 팱() As String
		' 259+13=272, which is slot 16's offset.
		Return If(StringCache(15), DecodeString(15, 259, 13))
	End Function

	Public Shared Function 퍤() As String
		Return If(StringCache(16), DecodeString(16, 272, 14))
	End Function

	Public Shared Function 팿() As String
		' 286+21=307.
		Return If(StringCache(17), DecodeString(17, 286, 21))
	End Function

	Public Shared Function 퍲() As String
		' Slots 18, 19 and 20 each take 12 bytes, so their offsets step evenly: 307, 319, 331.
		Return If(StringCache(18), DecodeString(18, 307, 12))
	End Function

	Public Shared Function 퍂() As String
		Return If(StringCache(19), DecodeString(19, 319, 12))
	End Function

	Public Shared Function 퍄() As String
		' 331+12=343, the start of slot 21.
		Return If(StringCache(20), DecodeString(20, 331, 12))
	End Function

	Public Shared Function 퍭() As String
		' An 8-byte range, 343 through 350.
		Return If(StringCache(21), DecodeString(21, 343, 8))
	End Function

	Public Shared Function 퍅() As String
		Return If(StringCache(22), DecodeString(22, 351, 16))
	End Function

	Public Shared Function 펗() As String
		' Slots 23 and 24 both take 15 bytes: 367 to 381, then 382 to 396.
		Return If(StringCache(23), DecodeString(23, 367, 15))
	End Function

	Public Shared Function 팩() As String
		Return If(StringCache(24), DecodeString(24, 382, 15))
	End Function

	Public Shared Function 펟() As String
		' Slots 25 and 26 both take 19 bytes, ending at 415 and 434.
		Return If(StringCache(25), DecodeString(25, 397, 19))
	End Function

	Public Shared Function 펕() As String
		Return If(StringCache(26), DecodeString(26, 416, 19))
	End Function

	Public Shared Function 퍸() As String
		Return If(StringCache(27), DecodeString(27, 435, 12))
	End Function

	Public Shared Function 퍾() As String
		' The 29-byte range 447 through 475 is the longest among slots 0 to 127.
		Return If(StringCache(28), DecodeString(28, 447, 29))
	End Function

	Public Shared Function 펌() As String
		' 476+13=489.
		Return If(StringCache(29), DecodeString(29, 476, 13))
	End Function

	Public Shared Function 팳() As String
		Return If(StringCache(30), DecodeString(30, 489, 12))
	End Function

	Public Shared Function 퍣() As String
		' Seven bytes, 501 through 507. Slot 33 also takes seven bytes, 521 through 527.
		Return If(StringCache(31), DecodeString(31, 501, 7))
	End Function

	Public Shared Function 퍧() As String
		Return If(StringCache(32), DecodeString(32, 508, 13))
	End Function

	Public Shared Function 펆() As String
		Return If(StringCache(33), DecodeString(33, 521, 7))
	End Function

	Public Shared Function 펙() As String
		' 528+20=548.
		Return If(StringCache(34), DecodeString(34, 528, 20))
	End Function

	Public Shared Function 펎() As String
		' Ten bytes, 548 through 557.
		Return If(StringCache(35), DecodeString(35, 548, 10))
	End Function

	Public Shared Function 퍊() As String
		Return If(StringCache(36), DecodeString(36, 558, 17))
	End Function

	Public Shared Function 퍛() As String
		' 575+22=597.
		Return If(StringCache(37), DecodeString(37, 575, 22))
	End Function

	Public Shared Function 팮() As String
		Return If(StringCache(38), DecodeString(38, 597, 20))
	End Function

	Public Shared Function 펤() As String
		Return If(StringCache(39), DecodeString(39, 617, 18))
	End Function

	Public Shared Function 퍆() As String
		' Covers bytes 635 through 656.
		Return If(StringCache(40), DecodeString(40, 635, 22))
	End Function

	Public Shared Function 펣() As String
		Return If(StringCache(41), DecodeString(41, 657, 20))
	End Function

	Public Shared Function 퍑() As String
		Return If(StringCache(42), DecodeString(42, 677, 18))
	End Function

	Public Shared Function 펁() As String
		Return If(StringCache(43), DecodeString(43, 695, 16))
	End Function

	Public Shared Function 패() As String
		' 711+20=731.
		Return If(StringCache(44), DecodeString(44, 711, 20))
	End Function

	Public Shared Function 퍏() As String
		Return If(StringCache(45), DecodeString(45, 731, 18))
	End Function

	Public Shared Function 팧() As String
		Return If(StringCache(46), DecodeString(46, 749, 12))
	End Function

	Public Shared Function 펉() As String
		' Nine bytes, 761 through 769.
		Return If(StringCache(47), DecodeString(47, 761, 9))
	End Function

	Public Shared Function 펋() As String
		Return If(StringCache(48), DecodeString(48, 770, 14))
	End Function

	Public Shared Function 퍘() As String
		Return If(StringCache(49), DecodeString(49, 784, 11))
	End Function

	Public Shared Function 팪() As String
		' 795+20=815. Slot 51 follows with 22 bytes, ending at 836.
		Return If(StringCache(50), DecodeString(50, 795, 20))
	End Function

	Public Shared Function 펀() As String
		Return If(StringCache(51), DecodeString(51, 815, 22))
	End Function

	Public Shared Function 펊() As String
		Return If(StringCache(52), DecodeString(52, 837, 15))
	End Function

	Public Shared Function 펓() As String
		Return If(StringCache(53), DecodeString(53, 852, 13))
	End Function

	Public Shared Function 퍋() As String
		Return If(StringCache(54), DecodeString(54, 865, 21))
	End Function

	Public Shared Function 퍷() As String
		Return If(StringCache(55), DecodeString(55, 886, 19))
	End Function

	Public Shared Function 팽() As String
		' 905+23=928.
		Return If(StringCache(56), DecodeString(56, 905, 23))
	End Function

	Public Shared Function 펛() As String
		Return If(StringCache(57), DecodeString(57, 928, 21))
	End Function

	Public Shared Function 퍦() As String
		Return If(StringCache(58), DecodeString(58, 949, 21))
	End Function

	Public Shared Function 퍵() As String
		Return If(StringCache(59), DecodeString(59, 970, 18))
	End Function

	Public Shared Function 펏() As String
		' 988+22=1010, the first offset past 1000.
		Return If(StringCache(60), DecodeString(60, 988, 22))
	End Function

	Public Shared Function 퍙() As String
		' 1010+23=1033.
		Return If(StringCache(61), DecodeString(61, 1010, 23))
	End Function

	Public Shared Function 팾() As String
		Return If(StringCache(62), DecodeString(62, 1033, 22))
	End Function

	Public Shared Function 펚() As String
		Return If(StringCache(63), DecodeString(63, 1055, 19))
	End Function

	Public Shared Function 펢() As String
		Return If(StringCache(64), DecodeString(64, 1074, 15))
	End Function

	Public Shared Function 펑() As String
		Return If(StringCache(65), DecodeString(65, 1089, 14))
	End Function

	Public Shared Function 퍕() As String
		' Covers bytes 1103 through 1123.
		Return If(StringCache(66), DecodeString(66, 1103, 21))
	End Function

	Public Shared Function 페() As String
		Return If(StringCache(67), DecodeString(67, 1124, 19))
	End Function

	Public Shared Function 펝() As String
		Return If(StringCache(68), DecodeString(68, 1143, 14))
	End Function

	Public Shared Function 팲() As String
		' Ten bytes, 1157 through 1166.
		Return If(StringCache(69), DecodeString(69, 1157, 10))
	End Function

	Public Shared Function 퍞() As String
		Return If(StringCache(70), DecodeString(70, 1167, 13))
	End Function

	Public Shared Function 퍱() As String
		Return If(StringCache(71), DecodeString(71, 1180, 11))
	End Function

	Public Shared Function 팦() As String
		Return If(StringCache(72), DecodeString(72, 1191, 20))
	End Function

	Public Shared Function 퍇() As String
		Return If(StringCache(73), DecodeString(73, 1211, 17))
	End Function

	Public Shared Function 퍹() As String
		' 1228+18=1246.
		Return If(StringCache(74), DecodeString(74, 1228, 18))
	End Function

	Public Shared Function 팼() As String
		Return If(StringCache(75), DecodeString(75, 1246, 15))
	End Function

	Public Shared Function 팫() As String
		' Slots 75 and 76 both take 15 bytes: 1246 to 1260, then 1261 to 1275.
		Return If(StringCache(76), DecodeString(76, 1261, 15))
	End Function

	Public Shared Function 팰() As String
		Return If(StringCache(77), DecodeString(77, 1276, 20))
	End Function

	Public Shared Function 펡() As String
		Return If(StringCache(78), DecodeString(78, 1296, 14))
	End Function

	Public Shared Function 퍫() As String
		Return If(StringCache(79), DecodeString(79, 1310, 11))
	End Function

	Public Shared Function 펥() As String
		Return If(StringCache(80), DecodeString(80, 1321, 19))
	End Function

	Public Shared Function 팸() As String
		Return If(StringCache(81), DecodeString(81, 1340, 16))
	End Function

	Public Shared Function 펒() As String
		' 1356+21=1377.
		Return If(StringCache(82), DecodeString(82, 1356, 21))
	End Function

	Public Shared Function 펞() As String
		Return If(StringCache(83), DecodeString(83, 1377, 19))
	End Function

	Public Shared Function 펃() As String
		Return If(StringCache(84), DecodeString(84, 1396, 11))
	End Function

	Public Shared Function 팯() As String
		Return If(StringCache(85), DecodeString(85, 1407, 20))
	End Function

	Public Shared Function 퍀() As String
		Return If(StringCache(86), DecodeString(86, 1427, 18))
	End Function

	Public Shared Function 펄() As String
		Return If(StringCache(87), DecodeString(87, 1445, 17))
	End Function

	Public Shared Function 펐() As String
		' 1462+11=1473.
		Return If(StringCache(88), DecodeString(88, 1462, 11))
	End Function

	Public Shared Function 펂() As String
		Return If(StringCache(89), DecodeString(89, 1473, 20))
	End Function

	Public Shared Function 펍() As String
		Return If(StringCache(90), DecodeString(90, 1493, 18))
	End Function

	Public Shared Function 퍮() As String
		Return If(StringCache(91), DecodeString(91, 1511, 16))
	End Function

	Public Shared Function 퍳() As String
		Return If(StringCache(92), DecodeString(92, 1527, 17))
	End Function

	Public Shared Function 팻() As String
		Return If(StringCache(93), DecodeString(93, 1544, 16))
	End Function

	Public Shared Function 퍼() As String
		Return If(StringCache(94), DecodeString(94, 1560, 10))
	End Function

	Public Shared Function 퍃() As String
		' Slot 95's six bytes, 1570 through 1575, are the fewest among slots 0 to 127. Slot 106
		' also takes six.
		Return If(StringCache(95), DecodeString(95, 1570, 6))
	End Function

	Public Shared Function 퍈() As String
		Return If(StringCache(96), DecodeString(96, 1576, 19))
	End Function

	Public Shared Function 팭() As String
		Return If(StringCache(97), DecodeString(97, 1595, 15))
	End Function

	Public Shared Function 팴() As String
		Return If(StringCache(98), DecodeString(98, 1610, 17))
	End Function

	Public Shared Function 팷() As String
		' Seven bytes, 1627 through 1633.
		Return If(StringCache(99), DecodeString(99, 1627, 7))
	End Function

	Public Shared Function 퍴() As String
		Return If(StringCache(100), DecodeString(100, 1634, 15))
	End Function

	Public Shared Function 퍯() As String
		Return If(StringCache(101), DecodeString(101, 1649, 11))
	End Function

	Public Shared Function 퍢() As String
		Return If(StringCache(102), DecodeString(102, 1660, 16))
	End Function

	Public Shared Function 팶() As String
		Return If(StringCache(103), DecodeString(103, 1676, 12))
	End Function

	Public Shared Function 퍠() As String
		Return If(StringCache(104), DecodeString(104, 1688, 15))
	End Function

	Public Shared Function 퍉() As String
		Return If(StringCache(105), DecodeString(105, 1703, 12))
	End Function

	Public Shared Function 퍓() As String
		' Six bytes, 1715 through 1720.
		Return If(StringCache(106), DecodeString(106, 1715, 6))
	End Function

	Public Shared Function 퍚() As String
		Return If(StringCache(107), DecodeString(107, 1721, 9))
	End Function

	Public Shared Function 퍍() As String
		' Covers bytes 1730 through 1754, 25 bytes, the same length as slots 2 and 5.
		Return If(StringCache(108), DecodeString(108, 1730, 25))
	End Function

	Public Shared Function 펔() As String
		Return If(StringCache(109), DecodeString(109, 1755, 12))
	End Function

	Public Shared Function 팺() As String
		Return If(StringCache(110), DecodeString(110, 1767, 16))
	End Function

	Public Shared Function 퍨() As String
		Return If(StringCache(111), DecodeString(111, 1783, 13))
	End Function

	Public Shared Function 퍁() As String
		Return If(StringCache(112), DecodeString(112, 1796, 22))
	End Function

	Public Shared Function 퍥() As String
		Return If(StringCache(113), DecodeString(113, 1818, 19))
	End Function

	Public Shared Function 퍗() As String
		Return If(StringCache(114), DecodeString(114, 1837, 17))
	End Function

	Public Shared Function 퍟() As String
		Return If(StringCache(115), DecodeString(115, 1854, 21))
	End Function

	Public Shared Function 팵() As String
		Return If(StringCache(116), DecodeString(116, 1875, 19))
	End Function

	Public Shared Function 퍽() As String
		' 1894+24=1918.
		Return If(StringCache(117), DecodeString(117, 1894, 24))
	End Function

	Public Shared Function 퍌() As String
		Return If(StringCache(118), DecodeString(118, 1918, 22))
	End Function

	Public Shared Function 펇() As String
		Return If(StringCache(119), DecodeString(119, 1940, 20))
	End Function

	Public Shared Function 펜() As String
		Return If(StringCache(120), DecodeString(120, 1960, 17))
	End Function

	Public Shared Function 퍡() As String
		Return If(StringCache(121), DecodeString(121, 1977, 15))
	End Function

	Public Shared Function 퍜() As String
		Return If(StringCache(122), DecodeString(122, 1992, 19))
	End Function

	Public Shared Function 퍻() As String
		Return If(StringCache(123), DecodeString(123, 2011, 17))
	End Function

	Public Shared Function 퍐() As String
		Return If(StringCache(124), DecodeString(124, 2028, 17))
	End Function

	Public Shared Function 퍒() As String
		Return If(StringCache(125), DecodeString(125, 2045, 15))
	End Function

	Public Shared Function 퍶() As String
		Return If(StringCache(126), DecodeString(126, 2060, 14))
	End Function

	Public Shared Function 퍝() As String
		' The last of the first 128 slots, covering bytes 2074 through 2088. The next accessor
		' continues at byte 2089 and slot 128 with no gap.
		Return If(StringCache(127), DecodeString(127, 2074, 15))
	End Function

	''' <summary>
	''' Slots continue at 128 with the same decode-once pattern. The offset again follows on from
	''' the previous entry: 2074+15=2089.
	''' </summary>
	Public Shared Function 퍺펈() As String
		' Covers bytes 2089 through 2099.
		Return If(StringCache(128), DecodeString(128, 2089, 11))
	End Function

	Public Shared Function 퍺퍺() As String
		Return If(StringCache(129), DecodeString(129, 2100, 12))
	End Function

	Public Shared Function 퍺퍔() As String
		' Seven bytes, 2112 to 2118. Slot 131 then takes eight bytes, 2119 to 2126.
		Return If(StringCache(130), DecodeString(130, 2112, 7))
	End Function

	Public Shared Function 퍺펖() As String
		Return If(StringCache(131), DecodeString(131, 2119, 8))
	End Function

	Public Shared Function 퍺퍩() As String
		Return If(StringCache(132), DecodeString(132, 2127, 13))
	End Function

	Public Shared Function 퍺퍬() As String
		Return If(StringCache(133), DecodeString(133, 2140, 13))
	End Function

	Public Shared Function 퍺펅() As String
		Return If(StringCache(134), DecodeString(134, 2153, 9))
	End Function

	Public Shared Function 퍺펠() As String
		Return If(StringCache(135), DecodeString(135, 2162, 9))
	End Function

	Public Shared Function 퍺팹() As String
		' 2171+13=2184, which is also where the zero-length entry below sits.
		Return If(StringCache(136), DecodeString(136, 2171, 13))
	End Function

	''' <summary>
	''' Zero-length entry, which decodes to an empty string. An empty string is not Nothing, so the
	''' slot counts as filled after the first call and is never decoded again.
	''' </summary>
	Public Shared Function 퍺팬() As String
		' A count of 0 reads no bytes, but GetString still checks its arguments, so it throws if
		' StringData is Nothing.
		Return If(StringCache(137), DecodeString(137, 2184, 0))
	End Function

	''' <summary>
	''' Starts at 2184, the same offset as the entry above, because that entry takes no bytes.
	''' </summary>
	Public Shared Function 퍺퍰() As String
		' Covers bytes 2184 through 2196. Removing the empty entry above would not move this
		' offset.
		Return If(StringCache(138), DecodeString(138, 2184, 13))
	End Function

	Public Shared Function 퍺퍖() As String
		' 2197+11=2208.
		Return If(StringCache(139), DecodeString(139, 2197, 11))
	End Function

	Public Shared Function 퍺퍎() As String
		Return If(StringCache(140), DecodeString(140, 2208, 10))
	End Function

	Public Shared Function 퍺퍿() As String
		' Slots 141 and 142 both take 22 bytes: 2218 to 2239, then 2240 to 2261.
		Return If(StringCache(141), DecodeString(141, 2218, 22))
	End Function

	Public Shared Function 퍺퍪() As String
		Return If(StringCache(142), DecodeString(142, 2240, 22))
	End Function

	Public Shared Function 퍺팱() As String
		Return If(StringCache(143), DecodeString(143, 2262, 13))
	End Function

	Public Shared Function 퍺퍤() As String
		Return If(StringCache(144), DecodeString(144, 2275, 8))
	End Function

	Public Shared Function 퍺팿() As String
		Return If(StringCache(145), DecodeString(145, 2283, 7))
	End Function

	Public Shared Function 퍺퍲() As String
		' Five bytes, 2290 through 2294.
		Return If(StringCache(146), DecodeString(146, 2290, 5))
	End Function

	Public Shared Function 퍺퍂() As String
		Return If(StringCache(147), DecodeString(147, 2295, 9))
	End Function

	Public Shared Function 퍺퍄() As String
		' 2304+17=2321.
		Return If(StringCache(148), DecodeString(148, 2304, 17))
	End Function

	Public Shared Function 퍺퍭() As String
		Return If(StringCache(149), DecodeString(149, 2321, 13))
	End Function

	Public Shared Function 퍺퍅() As String
		Return If(StringCache(150), DecodeString(150, 2334, 8))
	End Function

	Public Shared Function 퍺펗() As String
		Return If(StringCache(151), DecodeString(151, 2342, 14))
	End Function

	Public Shared Function 퍺팩() As String
		Return If(StringCache(152), DecodeString(152, 2356, 22))
	End Function

	Public Shared Function 퍺펟() As String
		Return If(StringCache(153), DecodeString(153, 2378, 18))
	End Function

	Public Shared Function 퍺펕() As String
		Return If(StringCache(154), DecodeString(154, 2396, 23))
	End Function

	Public Shared Function 퍺퍸() As String
		' A 47-byte range, 2419 through 2465, much longer than the entries around it. The one-byte
		' entry below starts at 2419+47=2466.
		Return If(StringCache(155), DecodeString(155, 2419, 47))
	End Function

	''' <summary>
	''' One-byte entry. A single byte is a complete UTF-8 character only when it is below 0x80. A
	''' byte of 0x80 or above decodes to U+FFFD.
	''' </summary>
	Public Shared Function 퍺퍾() As String
		Return If(StringCache(156), DecodeString(156, 2466, 1))
	End Function

	Public Shared Function 퍺펌() As String
		' A 54-byte range, 2467 through 2520. Its offset is 2466+1, right after the one-byte
		' entry.
		Return If(StringCache(157), DecodeString(157, 2467, 54))
	End Function

	''' <summary>
	''' Two-byte entry. It decodes either to two ASCII characters or to one character between U+0080
	''' and U+07FF.
	''' </summary>
	Public Shared Function 퍺팳() As String
		Return If(StringCache(158), DecodeString(158, 2521, 2))
	End Function

	Public Shared Function 퍺퍣() As String
		' 2521+2=2523, just past the two-byte entry.
		Return If(StringCache(159), DecodeString(159, 2523, 10))
	End Function

	Public Shared Function 퍺퍧() As String
		Return If(StringCache(160), DecodeString(160, 2533, 11))
	End Function

	Public Shared Function 퍺펆() As String
		Return If(StringCache(161), DecodeString(161, 2544, 12))
	End Function

	Public Shared Function 퍺펙() As String
		Return If(StringCache(162), DecodeString(162, 2556, 11))
	End Function

	Public Shared Function 퍺펎() As String
		' Five bytes, 2567 through 2571.
		Return If(StringCache(163), DecodeString(163, 2567, 5))
	End Function

	Public Shared Function 퍺퍊() As String
		' A 58-byte range, 2572 through 2629, second only to slot 170's 95.
		Return If(StringCache(164), DecodeString(164, 2572, 58))
	End Function

	Public Shared Function 퍺퍛() As String
		' A 48-byte range, 2630 through 2677. Slots 167 and 171 also take 48 bytes.
		Return If(StringCache(165), DecodeString(165, 2630, 48))
	End Function

	Public Shared Function 퍺팮() As String
		Return If(StringCache(166), DecodeString(166, 2678, 23))
	End Function

	Public Shared Function 퍺펤() As String
		' 2701+48=2749.
		Return If(StringCache(167), DecodeString(167, 2701, 48))
	End Function

	Public Shared Function 퍺퍆() As String
		' Four bytes, 2749 through 2752. Four bytes can hold one character above U+FFFF, which
		' .NET stores as a surrogate pair, so the returned string would have Length 2.
		Return If(StringCache(168), DecodeString(168, 2749, 4))
	End Function

	Public Shared Function 퍺펣() As String
		' One byte at 2753, directly before the 95-byte range that starts at 2754.
		Return If(StringCache(169), DecodeString(169, 2753, 1))
	End Function

	''' <summary>
	''' Longest range in the table at 95 bytes. The entry after it starts at 2754+95=2849.
	''' </summary>
	Public Shared Function 퍺퍑() As String
		Return If(StringCache(170), DecodeString(170, 2754, 95))
	End Function

	Public Shared Function 퍺펁() As String
		' A 48-byte range, 2849 through 2896.
		Return If(StringCache(171), DecodeString(171, 2849, 48))
	End Function

	Public Shared Function 퍺패() As String
		' A 34-byte range, 2897 through 2930.
		Return If(StringCache(172), DecodeString(172, 2897, 34))
	End Function

	Public Shared Function 퍺퍏() As String
		Return If(StringCache(173), DecodeString(173, 2931, 11))
	End Function

	Public Shared Function 퍺팧() As String
		Return If(StringCache(174), DecodeString(174, 2942, 19))
	End Function

	Public Shared Function 퍺펉() As String
		Return If(StringCache(175), DecodeString(175, 2961, 14))
	End Function

	Public Shared Function 퍺펋() As String
		' 2975+26=3001.
		Return If(StringCache(176), DecodeString(176, 2975, 26))
	End Function

	Public Shared Function 퍺퍘() As String
		Return If(StringCache(177), DecodeString(177, 3001, 14))
	End Function

	Public Shared Function 퍺팪() As String
		' A 28-byte range, 3015 through 3042.
		Return If(StringCache(178), DecodeString(178, 3015, 28))
	End Function

	Public Shared Function 퍺펀() As String
		Return If(StringCache(179), DecodeString(179, 3043, 12))
	End Function

	Public Shared Function 퍺펊() As String
		Return If(StringCache(180), DecodeString(180, 3055, 16))
	End Function

	Public Shared Function 퍺펓() As String
		Return If(StringCache(181), DecodeString(181, 3071, 12))
	End Function

	Public Shared Function 퍺퍋() As String
		Return If(StringCache(182), DecodeString(182, 3083, 15))
	End Function

	Public Shared Function 퍺퍷() As String
		Return If(StringCache(183), DecodeString(183, 3098, 10))
	End Function

	Public Shared Function 퍺팽() As String
		' 3108+26=3134.
		Return If(StringCache(184), DecodeString(184, 3108, 26))
	End Function

	Public Shared Function 퍺펛() As String
		Return If(StringCache(185), DecodeString(185, 3134, 15))
	End Function

	Public Shared Function 퍺퍦() As String
		Return If(StringCache(186), DecodeString(186, 3149, 14))
	End Function

	Public Shared Function 퍺퍵() As String
		' Offsets are literal, not computed from counts. Changing this count alone makes the range
		' overlap the next entry or leave a gap, while later accessors keep reading their old
		' offsets.
		Return If(StringCache(187), DecodeString(187, 3163, 15))
	End Function

	Public Shared Function 퍺펏() As String
		Return If(StringCache(188), DecodeString(188, 3178, 13))
	End Function

	Public Shared Function 퍺퍙() As String
		Return If(StringCache(189), DecodeString(189, 3191, 10))
	End Function

	Public Shared Function 퍺팾() As String
		Return If(StringCache(190), DecodeString(190, 3201, 16))
	End Function

	Public Shared Function 퍺펚() As String
		Return If(StringCache(191), DecodeString(191, 3217, 14))
	End Function

	Public Shared Function 퍺펢() As String
		Return If(StringCache(192), DecodeString(192, 3231, 10))
	End Function

	Public Shared Function 퍺펑() As String
		' Four bytes, 3241 through 3244.
		Return If(StringCache(193), DecodeString(193, 3241, 4))
	End Function

	Public Shared Function 퍺퍕() As String
		Return If(StringCache(194), DecodeString(194, 3245, 20))
	End Function

	Public Shared Function 퍺페() As String
		Return If(StringCache(195), DecodeString(195, 3265, 17))
	End Function

	Public Shared Function 퍺펝() As String
		Return If(StringCache(196), DecodeString(196, 3282, 13))
	End Function

	Public Shared Function 퍺팲() As String
		Return If(StringCache(197), DecodeString(197, 3295, 11))
	End Function

	Public Shared Function 퍺퍞() As String
		Return If(StringCache(198), DecodeString(198, 3306, 15))
	End Function

	Public Shared Function 퍺퍱() As String
		Return If(StringCache(199), DecodeString(199, 3321, 13))
	End Function

	Public Shared Function 퍺팦() As String
		Return If(StringCache(200), DecodeString(200, 3334, 15))
	End Function

	Public Shared Function 퍺퍇() As String
		Return If(StringCache(201), DecodeString(201, 3349, 10))
	End Function

	Public Shared Function 퍺퍹() As String
		Return If(StringCache(202), DecodeString(202, 3359, 16))
	End Function

	Public Shared Function 퍺팼() As String
		' Four bytes again, 3375 through 3378.
		Return If(StringCache(203), DecodeString(203, 3375, 4))
	End Function

	Public Shared Function 퍺팫() As String
		Return If(StringCache(204), DecodeString(204, 3379, 13))
	End Function

	Public Shared Function 퍺팰() As String
		Return If(StringCache(205), DecodeString(205, 3392, 9))
	End Function

	Public Shared Function 퍺펡() As String
		Return If(StringCache(206), DecodeString(206, 3401, 14))
	End Function

	Public Shared Function 퍺퍫() As String
		Return If(StringCache(207), DecodeString(207, 3415, 18))
	End Function

	Public Shared Function 퍺펥() As String
		Return If(StringCache(208), DecodeString(208, 3433, 15))
	End Function

	Public Shared Function 퍺팸() As String
		Return If(StringCache(209), DecodeString(209, 3448, 10))
	End Function

	Public Shared Function 퍺펒() As String
		Return If(StringCache(210), DecodeString(210, 3458, 12))
	End Function

	Public Shared Function 퍺펞() As String
		' 3470+21=3491.
		Return If(StringCache(211), DecodeString(211, 3470, 21))
	End Function

	Public Shared Function 퍺펃() As String
		Return If(StringCache(212), DecodeString(212, 3491, 16))
	End Function

	Public Shared Function 퍺팯() As String
		Return If(StringCache(213), DecodeString(213, 3507, 13))
	End Function

	Public Shared Function 퍺퍀() As String
		Return If(StringCache(214), DecodeString(214, 3520, 7))
	End Function

	Public Shared Function 퍺펄() As String
		Return If(StringCache(215), DecodeString(215, 3527, 11))
	End Function

	Public Shared Function 퍺펐() As String
		' Slots 215 through 218 each take 11 bytes, so their offsets step by 11: 3527, 3538, 3549,
		' 3560.
		Return If(StringCache(216), DecodeString(216, 3538, 11))
	End Function

	Public Shared Function 퍺펂() As String
		Return If(StringCache(217), DecodeString(217, 3549, 11))
	End Function

	Public Shared Function 퍺펍() As String
		Return If(StringCache(218), DecodeString(218, 3560, 11))
	End Function

	Public Shared Function 퍺퍮() As String
		Return If(StringCache(219), DecodeString(219, 3571, 12))
	End Function

	Public Shared Function 퍺퍳() As String
		Return If(StringCache(220), DecodeString(220, 3583, 16))
	End Function

	Public Shared Function 퍺팻() As String
		Return If(StringCache(221), DecodeString(221, 3599, 20))
	End Function

	Public Shared Function 퍺퍼() As String
		Return If(StringCache(222), DecodeString(222, 3619, 11))
	End Function

	Public Shared Function 퍺퍃() As String
		Return If(StringCache(223), DecodeString(223, 3630, 8))
	End Function

	Public Shared Function 퍺퍈() As String
		Return If(StringCache(224), DecodeString(224, 3638, 6))
	End Function

	Public Shared Function 퍺팭() As String
		Return If(StringCache(225), DecodeString(225, 3644, 14))
	End Function

	Public Shared Function 퍺팴() As String
		' Four bytes, 3658 through 3661.
		Return If(StringCache(226), DecodeString(226, 3658, 4))
	End Function

	Public Shared Function 퍺팷() As String
		Return If(StringCache(227), DecodeString(227, 3662, 15))
	End Function

	Public Shared Function 퍺퍴() As String
		Return If(StringCache(228), DecodeString(228, 3677, 5))
	End Function

	Public Shared Function 퍺퍯() As String
		Return If(StringCache(229), DecodeString(229, 3682, 13))
	End Function

	Public Shared Function 퍺퍢() As String
		' One byte at 3695. The next range starts at 3696.
		Return If(StringCache(230), DecodeString(230, 3695, 1))
	End Function

	Public Shared Function 퍺팶() As String
		Return If(StringCache(231), DecodeString(231, 3696, 11))
	End Function

	Public Shared Function 퍺퍠() As String
		Return If(StringCache(232), DecodeString(232, 3707, 11))
	End Function

	Public Shared Function 퍺퍉() As String
		Return If(StringCache(233), DecodeString(233, 3718, 11))
	End Function

	Public Shared Function 퍺퍓() As String
		' Slots 234 to 240 alternate between 8 and 11 bytes, so the offsets climb by 8, 11, 8, 11
		' and so on from 3729.
		Return If(StringCache(234), DecodeString(234, 3729, 8))
	End Function

	Public Shared Function 퍺퍚() As String
		Return If(StringCache(235), DecodeString(235, 3737, 11))
	End Function

	Public Shared Function 퍺퍍() As String
		Return If(StringCache(236), DecodeString(236, 3748, 8))
	End Function

	Public Shared Function 퍺펔() As String
		Return If(StringCache(237), DecodeString(237, 3756, 11))
	End Function

	Public Shared Function 퍺팺() As String
		Return If(StringCache(238), DecodeString(238, 3767, 8))
	End Function

	Public Shared Function 퍺퍨() As String
		Return If(StringCache(239), DecodeString(239, 3775, 11))
	End Function

	Public Shared Function 퍺퍁() As String
		Return If(StringCache(240), DecodeString(240, 3786, 8))
	End Function

	Public Shared Function 퍺퍥() As String
		Return If(StringCache(241), DecodeString(241, 3794, 17))
	End Function

	Public Shared Function 퍺퍗() As String
		Return If(StringCache(242), DecodeString(242, 3811, 7))
	End Function

	Public Shared Function 퍺퍟() As String
		Return If(StringCache(243), DecodeString(243, 3818, 15))
	End Function

	Public Shared Function 퍺팵() As String
		' Five bytes, 3833 through 3837.
		Return If(StringCache(244), DecodeString(244, 3833, 5))
	End Function

	Public Shared Function 퍺퍽() As String
		Return If(StringCache(245), DecodeString(245, 3838, 10))
	End Function

	Public Shared Function 퍺퍌() As String
		Return If(StringCache(246), DecodeString(246, 3848, 8))
	End Function

	Public Shared Function 퍺펇() As String
		Return If(StringCache(247), DecodeString(247, 3856, 12))
	End Function

	Public Shared Function 퍺펜() As String
		Return If(StringCache(248), DecodeString(248, 3868, 10))
	End Function

	Public Shared Function 퍺퍡() As String
		Return If(StringCache(249), DecodeString(249, 3878, 16))
	End Function

	Public Shared Function 퍺퍜() As String
		Return If(StringCache(250), DecodeString(250, 3894, 12))
	End Function

	Public Shared Function 퍺퍻() As String
		Return If(StringCache(251), DecodeString(251, 3906, 22))
	End Function

	Public Shared Function 퍺퍐() As String
		Return If(StringCache(252), DecodeString(252, 3928, 20))
	End Function

	Public Shared Function 퍺퍒() As String
		Return If(StringCache(253), DecodeString(253, 3948, 19))
	End Function

	Public Shared Function 퍺퍶() As String
		Return If(StringCache(254), DecodeString(254, 3967, 18))
	End Function

	Public Shared Function 퍺퍝() As String
		' The last of slots 128 to 255, covering bytes 3985 through 3998. Inserting an entry here
		' would mean shifting every later offset and slot index, and StringCache would need one
		' more slot.
		Return If(StringCache(255), DecodeString(255, 3985, 14))
	End Function

	''' <summary>
	''' Slots continue at 256. The offset follows on from the previous entry: 3985+14=3999.
	''' </summary>
	Public Shared Function 퍔펈() As String
		' Covers bytes 3999 through 4010.
		Return If(StringCache(256), DecodeString(256, 3999, 12))
	End Function

	Public Shared Function 퍔퍺() As String
		Return If(StringCache(257), DecodeString(257, 4011, 13))
	End Function

	Public Shared Function 퍔퍔() As String
		Return If(StringCache(258), DecodeString(258, 4024, 11))
	End Function

	Public Shared Function 퍔펖() As String
		' 4035+22=4057.
		Return If(StringCache(259), DecodeString(259, 4035, 22))
	End Function

	Public Shared Function 퍔퍩() As String
		Return If(StringCache(260), DecodeString(260, 4057, 21))
	End Function

	Public Shared Function 퍔퍬() As String
		Return If(StringCache(261), DecodeString(261, 4078, 10))
	End Function

	Public Shared Function 퍔펅() As String
		Return If(StringCache(262), DecodeString(262, 4088, 9))
	End Function

	Public Shared Function 퍔펠() As String
		Return If(StringCache(263), DecodeString(263, 4097, 18))
	End Function

	Public Shared Function 퍔팹() As String
		Return If(StringCache(264), DecodeString(264, 4115, 18))
	End Function

	Public Shared Function 퍔팬() As String
		Return If(StringCache(265), DecodeString(265, 4133, 17))
	End Function

	Public Shared Function 퍔퍰() As String
		Return If(StringCache(266), DecodeString(266, 4150, 13))
	End Function

	Public Shared Function 퍔퍖() As String
		Return If(StringCache(267), DecodeString(267, 4163, 11))
	End Function

	Public Shared Function 퍔퍎() As String
		Return If(StringCache(268), DecodeString(268, 4174, 16))
	End Function

	Public Shared Function 퍔퍿() As String
		Return If(StringCache(269), DecodeString(269, 4190, 11))
	End Function

	Public Shared Function 퍔퍪() As String
		Return If(StringCache(270), DecodeString(270, 4201, 16))
	End Function

	Public Shared Function 퍔팱() As String
		Return If(StringCache(271), DecodeString(271, 4217, 14))
	End Function

	Public Shared Function 퍔퍤() As String
		Return If(StringCache(272), DecodeString(272, 4231, 16))
	End Function

	Public Shared Function 퍔팿() As String
		Return If(StringCache(273), DecodeString(273, 4247, 12))
	End Function

	Public Shared Function 퍔퍲() As String
		' Six bytes, 4259 through 4264. Slots 277 and 279 also take six.
		Return If(StringCache(274), DecodeString(274, 4259, 6))
	End Function

	Public Shared Function 퍔퍂() As String
		Return If(StringCache(275), DecodeString(275, 4265, 12))
	End Function

	Public Shared Function 퍔퍄() As String
		Return If(StringCache(276), DecodeString(276, 4277, 12))
	End Function

	Public Shared Function 퍔퍭() As String
		Return If(StringCache(277), DecodeString(277, 4289, 6))
	End Function

	Public Shared Function 퍔퍅() As String
		Return If(StringCache(278), DecodeString(278, 4295, 12))
	End Function

	Public Shared Function 퍔펗() As String
		Return If(StringCache(279), DecodeString(279, 4307, 6))
	End Function

	Public Shared Function 퍔팩() As String
		Return If(StringCache(280), DecodeString(280, 4313, 10))
	End Function

	Public Shared Function 퍔펟() As String
		' Four bytes, 4323 through 4326.
		Return If(StringCache(281), DecodeString(281, 4323, 4))
	End Function

	Public Shared Function 퍔펕() As String
		Return If(StringCache(282), DecodeString(282, 4327, 13))
	End Function

	Public Shared Function 퍔퍸() As String
		Return If(StringCache(283), DecodeString(283, 4340, 17))
	End Function

	Public Shared Function 퍔퍾() As String
		' 4357+24=4381.
		Return If(StringCache(284), DecodeString(284, 4357, 24))
	End Function

	Public Shared Function 퍔펌() As String
		Return If(StringCache(285), DecodeString(285, 4381, 21))
	End Function

	Public Shared Function 퍔팳() As String
		Return If(StringCache(286), DecodeString(286, 4402, 26))
	End Function

	Public Shared Function 퍔퍣() As String
		Return If(StringCache(287), DecodeString(287, 4428, 23))
	End Function

	Public Shared Function 퍔퍧() As String
		' A 27-byte range, 4451 through 4477. It ties with slot 367 as the longest among slots 256
		' to 383.
		Return If(StringCache(288), DecodeString(288, 4451, 27))
	End Function

	Public Shared Function 퍔펆() As String
		Return If(StringCache(289), DecodeString(289, 4478, 21))
	End Function

	Public Shared Function 퍔펙() As String
		Return If(StringCache(290), DecodeString(290, 4499, 23))
	End Function

	Public Shared Function 퍔펎() As String
		Return If(StringCache(291), DecodeString(291, 4522, 20))
	End Function

	Public Shared Function 퍔퍊() As String
		Return If(StringCache(292), DecodeString(292, 4542, 25))
	End Function

	Public Shared Function 퍔퍛() As String
		Return If(StringCache(293), DecodeString(293, 4567, 22))
	End Function

	Public Shared Function 퍔팮() As String
		Return If(StringCache(294), DecodeString(294, 4589, 16))
	End Function

	Public Shared Function 퍔펤() As String
		Return If(StringCache(295), DecodeString(295, 4605, 6))
	End Function

	Public Shared Function 퍔퍆() As String
		Return If(StringCache(296), DecodeString(296, 4611, 16))
	End Function

	Public Shared Function 퍔펣() As String
		Return If(StringCache(297), DecodeString(297, 4627, 11))
	End Function

	Public Shared Function 퍔퍑() As String
		Return If(StringCache(298), DecodeString(298, 4638, 21))
	End Function

	Public Shared Function 퍔펁() As String
		Return If(StringCache(299), DecodeString(299, 4659, 17))
	End Function

	Public Shared Function 퍔패() As String
		Return If(StringCache(300), DecodeString(300, 4676, 19))
	End Function

	Public Shared Function 퍔퍏() As String
		Return If(StringCache(301), DecodeString(301, 4695, 14))
	End Function

	Public Shared Function 퍔팧() As String
		Return If(StringCache(302), DecodeString(302, 4709, 17))
	End Function

	Public Shared Function 퍔펉() As String
		Return If(StringCache(303), DecodeString(303, 4726, 12))
	End Function

	Public Shared Function 퍔펋() As String
		Return If(StringCache(304), DecodeString(304, 4738, 10))
	End Function

	Public Shared Function 퍔퍘() As String
		Return If(StringCache(305), DecodeString(305, 4748, 14))
	End Function

	Public Shared Function 퍔팪() As String
		Return If(StringCache(306), DecodeString(306, 4762, 14))
	End Function

	Public Shared Function 퍔펀() As String
		' 4776+22=4798.
		Return If(StringCache(307), DecodeString(307, 4776, 22))
	End Function

	Public Shared Function 퍔펊() As String
		Return If(StringCache(308), DecodeString(308, 4798, 10))
	End Function

	Public Shared Function 퍔펓() As String
		Return If(StringCache(309), DecodeString(309, 4808, 23))
	End Function

	Public Shared Function 퍔퍋() As String
		Return If(StringCache(310), DecodeString(310, 4831, 19))
	End Function

	Public Shared Function 퍔퍷() As String
		Return If(StringCache(311), DecodeString(311, 4850, 21))
	End Function

	Public Shared Function 퍔팽() As String
		Return If(StringCache(312), DecodeString(312, 4871, 16))
	End Function

	Public Shared Function 퍔펛() As String
		Return If(StringCache(313), DecodeString(313, 4887, 20))
	End Function

	Public Shared Function 퍔퍦() As String
		Return If(StringCache(314), DecodeString(314, 4907, 16))
	End Function

	Public Shared Function 퍔퍵() As String
		Return If(StringCache(315), DecodeString(315, 4923, 15))
	End Function

	Public Shared Function 퍔펏() As String
		Return If(StringCache(316), DecodeString(316, 4938, 10))
	End Function

	Public Shared Function 퍔퍙() As String
		Return If(StringCache(317), DecodeString(317, 4948, 19))
	End Function

	Public Shared Function 퍔팾() As String
		Return If(StringCache(318), DecodeString(318, 4967, 14))
	End Function

	Public Shared Function 퍔펚() As String
		Return If(StringCache(319), DecodeString(319, 4981, 16))
	End Function

	Public Shared Function 퍔펢() As String
		Return If(StringCache(320), DecodeString(320, 4997, 11))
	End Function

	Public Shared Function 퍔펑() As String
		' 5008+18=5026.
		Return If(StringCache(321), DecodeString(321, 5008, 18))
	End Function

	Public Shared Function 퍔퍕() As String
		Return If(StringCache(322), DecodeString(322, 5026, 13))
	End Function

	Public Shared Function 퍔페() As String
		Return If(StringCache(323), DecodeString(323, 5039, 18))
	End Function

	Public Shared Function 퍔펝() As String
		Return If(StringCache(324), DecodeString(324, 5057, 13))
	End Function

	Public Shared Function 퍔팲() As String
		Return If(StringCache(325), DecodeString(325, 5070, 18))
	End Function

	Public Shared Function 퍔퍞() As String
		Return If(StringCache(326), DecodeString(326, 5088, 17))
	End Function

	Public Shared Function 퍔퍱() As String
		Return If(StringCache(327), DecodeString(327, 5105, 19))
	End Function

	Public Shared Function 퍔팦() As String
		Return If(StringCache(328), DecodeString(328, 5124, 14))
	End Function

	Public Shared Function 퍔퍇() As String
		Return If(StringCache(329), DecodeString(329, 5138, 20))
	End Function

	Public Shared Function 퍔퍹() As String
		Return If(StringCache(330), DecodeString(330, 5158, 15))
	End Function

	Public Shared Function 퍔팼() As String
		Return If(StringCache(331), DecodeString(331, 5173, 19))
	End Function

	Public Shared Function 퍔팫() As String
		Return If(StringCache(332), DecodeString(332, 5192, 14))
	End Function

	Public Shared Function 퍔팰() As String
		Return If(StringCache(333), DecodeString(333, 5206, 22))
	End Function

	Public Shared Function 퍔펡() As String
		Return If(StringCache(334), DecodeString(334, 5228, 18))
	End Function

	Public Shared Function 퍔퍫() As String
		Return If(StringCache(335), DecodeString(335, 5246, 20))
	End Function

	Public Shared Function 퍔펥() As String
		Return If(StringCache(336), DecodeString(336, 5266, 15))
	End Function

	Public Shared Function 퍔팸() As String
		Return If(StringCache(337), DecodeString(337, 5281, 12))
	End Function

	Public Shared Function 퍔펒() As String
		' Six bytes, 5293 through 5298. Slot 340 likewise takes six, 5311 through 5316.
		Return If(StringCache(338), DecodeString(338, 5293, 6))
	End Function

	Public Shared Function 퍔펞() As String
		Return If(StringCache(339), DecodeString(339, 5299, 12))
	End Function

	Public Shared Function 퍔펃() As String
		Return If(StringCache(340), DecodeString(340, 5311, 6))
	End Function

	Public Shared Function 퍔팯() As String
		Return If(StringCache(341), DecodeString(341, 5317, 11))
	End Function

	Public Shared Function 퍔퍀() As String
		Return If(StringCache(342), DecodeString(342, 5328, 13))
	End Function

	Public Shared Function 퍔펄() As String
		Return If(StringCache(343), DecodeString(343, 5341, 7))
	End Function

	Public Shared Function 퍔펐() As String
		Return If(StringCache(344), DecodeString(344, 5348, 20))
	End Function

	Public Shared Function 퍔펂() As String
		Return If(StringCache(345), DecodeString(345, 5368, 9))
	End Function

	Public Shared Function 퍔펍() As String
		' Three bytes, 5377 through 5379. That is enough for one character between U+0800 and
		' U+FFFF, or for three ASCII characters.
		Return If(StringCache(346), DecodeString(346, 5377, 3))
	End Function

	Public Shared Function 퍔퍮() As String
		Return If(StringCache(347), DecodeString(347, 5380, 17))
	End Function

	Public Shared Function 퍔퍳() As String
		Return If(StringCache(348), DecodeString(348, 5397, 12))
	End Function

	Public Shared Function 퍔팻() As String
		Return If(StringCache(349), DecodeString(349, 5409, 11))
	End Function

	Public Shared Function 퍔퍼() As String
		' 5420+22=5442.
		Return If(StringCache(350), DecodeString(350, 5420, 22))
	End Function

	Public Shared Function 퍔퍃() As String
		Return If(StringCache(351), DecodeString(351, 5442, 12))
	End Function

	Public Shared Function 퍔퍈() As String
		Return If(StringCache(352), DecodeString(352, 5454, 20))
	End Function

	Public Shared Function 퍔팭() As String
		Return If(StringCache(353), DecodeString(353, 5474, 13))
	End Function

	Public Shared Function 퍔팴() As String
		Return If(StringCache(354), DecodeString(354, 5487, 16))
	End Function

	Public Shared Function 퍔팷() As String
		Return If(StringCache(355), DecodeString(355, 5503, 18))
	End Function

	Public Shared Function 퍔퍴() As String
		Return If(StringCache(356), DecodeString(356, 5521, 12))
	End Function

	Public Shared Function 퍔퍯() As String
		Return If(StringCache(357), DecodeString(357, 5533, 18))
	End Function

	Public Shared Function 퍔퍢() As String
		Return If(StringCache(358), DecodeString(358, 5551, 18))
	End Function

	Public Shared Function 퍔팶() As String
		Return If(StringCache(359), DecodeString(359, 5569, 14))
	End Function

	Public Shared Function 퍔퍠() As String
		Return If(StringCache(360), DecodeString(360, 5583, 19))
	End Function

	Public Shared Function 퍔퍉() As String
		' Slots 360 through 362 each take 19 bytes, starting at 5583, 5602 and 5621.
		Return If(StringCache(361), DecodeString(361, 5602, 19))
	End Function

	Public Shared Function 퍔퍓() As String
		Return If(StringCache(362), DecodeString(362, 5621, 19))
	End Function

	Public Shared Function 퍔퍚() As String
		Return If(StringCache(363), DecodeString(363, 5640, 10))
	End Function

	Public Shared Function 퍔퍍() As String
		Return If(StringCache(364), DecodeString(364, 5650, 22))
	End Function

	Public Shared Function 퍔펔() As String
		Return If(StringCache(365), DecodeString(365, 5672, 21))
	End Function

	Public Shared Function 퍔팺() As String
		Return If(StringCache(366), DecodeString(366, 5693, 15))
	End Function

	Public Shared Function 퍔퍨() As String
		' A 27-byte range, 5708 through 5734.
		Return If(StringCache(367), DecodeString(367, 5708, 27))
	End Function

	Public Shared Function 퍔퍁() As String
		Return If(StringCache(368), DecodeString(368, 5735, 11))
	End Function

	Public Shared Function 퍔퍥() As String
		Return If(StringCache(369), DecodeString(369, 5746, 16))
	End Function

	Public Shared Function 퍔퍗() As String
		Return If(StringCache(370), DecodeString(370, 5762, 11))
	End Function

	Public Shared Function 퍔퍟() As String
		Return If(StringCache(371), DecodeString(371, 5773, 13))
	End Function

	Public Shared Function 퍔팵() As String
		Return If(StringCache(372), DecodeString(372, 5786, 12))
	End Function

	Public Shared Function 퍔퍽() As String
		Return If(StringCache(373), DecodeString(373, 5798, 10))
	End Function

	Public Shared Function 퍔퍌() As String
		Return If(StringCache(374), DecodeString(374, 5808, 12))
	End Function

	Public Shared Function 퍔펇() As String
		Return If(StringCache(375), DecodeString(375, 5820, 12))
	End Function

	Public Shared Function 퍔펜() As String
		Return If(StringCache(376), DecodeString(376, 5832, 16))
	End Function

	Public Shared Function 퍔퍡() As String
		Return If(StringCache(377), DecodeString(377, 5848, 11))
	End Function

	Public Shared Function 퍔퍜() As String
		Return If(StringCache(378), DecodeString(378, 5859, 23))
	End Function

	Public Shared Function 퍔퍻() As String
		Return If(StringCache(379), DecodeString(379, 5882, 18))
	End Function

	Public Shared Function 퍔퍐() As String
		' 5900+23=5923.
		Return If(StringCache(380), DecodeString(380, 5900, 23))
	End Function

	Public Shared Function 퍔퍒() As String
		Return If(StringCache(381), DecodeString(381, 5923, 18))
	End Function

	Public Shared Function 퍔퍶() As String
		Return If(StringCache(382), DecodeString(382, 5941, 21))
	End Function

	Public Shared Function 퍔퍝() As String
		' The last of slots 256 to 383, covering bytes 5962 through 5977.
		Return If(StringCache(383), DecodeString(383, 5962, 16))
	End Function

	''' <summary>
	''' Slots continue at 384. The offset follows on from the previous entry: 5962+16=5978.
	''' </summary>
	Public Shared Function 펖펈() As String
		' A 24-byte range, 5978 through 6001.
		Return If(StringCache(384), DecodeString(384, 5978, 24))
	End Function

	Public Shared Function 펖퍺() As String
		Return If(StringCache(385), DecodeString(385, 6002, 19))
	End Function

	Public Shared Function 펖퍔() As String
		Return If(StringCache(386), DecodeString(386, 6021, 24))
	End Function

	Public Shared Function 펖펖() As String
		Return If(StringCache(387), DecodeString(387, 6045, 20))
	End Function

	Public Shared Function 펖퍩() As String
		Return If(StringCache(388), DecodeString(388, 6065, 14))
	End Function

	Public Shared Function 펖퍬() As String
		' 6079+8=6087.
		Return If(StringCache(389), DecodeString(389, 6079, 8))
	End Function

	Public Shared Function 펖펅() As String
		Return If(StringCache(390), DecodeString(390, 6087, 12))
	End Function

	Public Shared Function 펖펠() As String
		Return If(StringCache(391), DecodeString(391, 6099, 6))
	End Function

	Public Shared Function 펖팹() As String
		Return If(StringCache(392), DecodeString(392, 6105, 11))
	End Function

	Public Shared Function 펖팬() As String
		' Five bytes, 6116 through 6120.
		Return If(StringCache(393), DecodeString(393, 6116, 5))
	End Function

	Public Shared Function 펖퍰() As String
		Return If(StringCache(394), DecodeString(394, 6121, 14))
	End Function

	Public Shared Function 펖퍖() As String
		Return If(StringCache(395), DecodeString(395, 6135, 8))
	End Function

	Public Shared Function 펖퍎() As String
		Return If(StringCache(396), DecodeString(396, 6143, 9))
	End Function

	Public Shared Function 펖퍿() As String
		' Three bytes, 6152 through 6154. Slot 399 below is also three bytes.
		Return If(StringCache(397), DecodeString(397, 6152, 3))
	End Function

	Public Shared Function 펖퍪() As String
		Return If(StringCache(398), DecodeString(398, 6155, 9))
	End Function

	Public Shared Function 펖팱() As String
		' 6164+3=6167.
		Return If(StringCache(399), DecodeString(399, 6164, 3))
	End Function

	Public Shared Function 펖퍤() As String
		Return If(StringCache(400), DecodeString(400, 6167, 15))
	End Function

	Public Shared Function 펖팿() As String
		Return If(StringCache(401), DecodeString(401, 6182, 9))
	End Function

	Public Shared Function 펖퍲() As String
		Return If(StringCache(402), DecodeString(402, 6191, 12))
	End Function

	Public Shared Function 펖퍂() As String
		' 6203+20=6223, the offset of the last entry.
		Return If(StringCache(403), DecodeString(403, 6203, 20))
	End Function

	''' <summary>
	''' Last entry, covering bytes 6223 through 6245. A new entry appended after it would start at
	''' offset 6246 and use slot 405. Both StringData and StringCache would need room for it.
	''' </summary>
	Public Shared Function 펖퍄() As String
		' As StringCache is initialized, slot 404 holds "l404", which is not Nothing, so this call
		' returns "l404" and does not reach DecodeString.
		Return If(StringCache(404), DecodeString(404, 6223, 23))
	End Function
End Class
End Namespace
