' Serves 416 fixed texts from one shared byte table, each public accessor returning one UTF-8
' slice of ab. An accessor reads its own slot in ac. Only when that slot is Nothing does it call
' Decode with the same index and its own fixed offset and length. Decode turns the bytes into a
' string, writes the slot and returns the text. No code here assigns ab or ac, so both must be set
' up before the first accessor call. Each accessor's slot, offset and length are constants in its
' body, so a caller selects a text only by choosing which method to call.
Namespace a
<System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Auto, CharSet:=System.Runtime.InteropServices.CharSet.Auto)>
Partial Friend Class r

#Region "String declarations"

#Region "Byte array and string array declarations"
    ''' <summary>
    ''' Byte table that every accessor slices. It must hold at least 27932 bytes: the last slice
    ''' starts at 27909 and is 23 bytes long (27909 + 23 = 27932). A shorter array makes the last
    ''' accessors throw ArgumentOutOfRangeException on their first call. A Nothing array makes every
    ''' accessor throw ArgumentNullException when it first decodes.
    ''' </summary>
    Friend Shared ab() As Byte
    ''' <summary>
    ''' Per-slot cache, one slot per accessor, indices 0 through 415, so it needs at least 416
    ''' elements. Each slot stays Nothing until its accessor first decodes. It must be allocated
    ''' before any accessor runs, because each accessor reads ac(index) first. A Nothing ac throws
    ''' NullReferenceException, and a shorter one throws IndexOutOfRangeException.
    ''' </summary>
    Friend Shared ac() As String
#End Region

    ''' <summary>
    ''' Decodes one slice of ab as UTF-8, stores it in slot index, and returns it. Offset and length
    ''' count bytes, not characters, so a slice holding multi-byte sequences yields a string shorter
    ''' than length. Encoding.UTF8 replaces malformed byte sequences with U+FFFD instead of
    ''' throwing, so a slice boundary that splits a character still returns a string. If offset or
    ''' length fall outside ab, GetString throws before anything is stored, and the slot stays
    ''' Nothing for the next call.
    ''' </summary>
    Private Shared Function Decode(ByVal index As Integer, ByVal offset As Integer, ByVal length As Integer) As String
        ' The slices are laid end to end: each offset equals the previous offset plus the previous
        ' length. For example, 0 + 0 = 0, 0 + 23 = 23, and 23 + 778 = 801. Changing any slice's
        ' length means shifting every later offset by the same amount, or later texts will start
        ' and end inside their neighbours.
        Dim text As String = System.Text.Encoding.UTF8.GetString(ab, offset, length)
        ' The write is not synchronized. Two threads reaching an empty slot together both decode
        ' and both store. The values are equal, but callers may hold different string instances,
        ' and the last write stays in the slot.
        ac(index) = text
        ' The local text is returned rather than ac(index) read back. This call therefore hands
        ' back exactly the string it decoded, even if another thread has since stored its own copy
        ' in the same slot.
        Return text
    End Function

    ''' <summary>
    ''' Each accessor follows the same pattern. If() evaluates the Decode call only while the slot
    ''' is Nothing, so each slice is decoded once and later calls return the stored string. The
    ''' index passed to Decode must match the slot read on the left. Otherwise one accessor would
    ''' fill another's slot, and its own slot would stay empty and decode on every call.
    ''' </summary>
    Public Shared Function 푝() As String
        ' A zero-length slice decodes to a string with no characters. That string is not Nothing,
        ' so it is cached like any other. The next slice therefore also starts at offset 0.
        Return If(ac(0), Decode(0, 0, 0))
    End Function
    ''' <summary>
    ''' The first non-empty slice covers bytes 0 through 22. Its end, 23, is where the next slice
    ''' starts.
    ''' </summary>
    Public Shared Function 풒() As String
        ' Decode(1, 0, 23) reads ab(0) through ab(22). It starts at the same offset as slot 0
        ' without overlapping it, because slot 0 covers no bytes. These 23 bytes belong to this
        ' accessor alone.
        Return If(ac(1), Decode(1, 0, 23))
    End Function
    ''' <summary>
    ''' A 778-byte slice decodes to at most 778 characters. UTF-8 spends at least one byte on every
    ''' UTF-16 unit, and a malformed byte becomes a single U+FFFD, so no accessor can return a
    ''' string longer than its byte count.
    ''' </summary>
    Public Shared Function 푡() As String
        ' Starts at 23, the end of the previous slice (0 + 23).
        Return If(ac(2), Decode(2, 23, 778))
    End Function
    Public Shared Function 푋() As String
        ' Starts at 801, which is 23 + 778, the end of the previous slice.
        Return If(ac(3), Decode(3, 801, 559))
    End Function
    Public Shared Function 푥() As String
        ' Checking the chain here: slot 3 ends at 801 + 559 = 1360, exactly this offset. Every
        ' accessor below can be checked the same way, since one slot's offset plus its length
        ' gives the next slot's offset, all the way to 27932.
        Return If(ac(4), Decode(4, 1360, 37))
    End Function
    Public Shared Function 풏() As String
        ' 1360 + 37 = 1397. This 13-byte slice ends at 1410, where the 893-byte slice of slot 6
        ' begins.
        Return If(ac(5), Decode(5, 1397, 13))
    End Function
    Public Shared Function 풔() As String
        ' At 893 bytes this is the longest slice among slots 0 through 351. It ends at 1410 + 893
        ' = 2303, the offset of slot 7.
        Return If(ac(6), Decode(6, 1410, 893))
    End Function
    Public Shared Function 푮() As String
        ' No accessor ever clears its slot. If ab is replaced after some calls, slots already
        ' decoded keep their old text, and only slots still Nothing decode from the new bytes.
        Return If(ac(7), Decode(7, 2303, 12))
    End Function
    Public Shared Function 풧() As String
        ' Assigning a fresh, all-Nothing array to ac makes every accessor decode again on its next
        ' call, because the cached check reads whatever array ac points to at that moment.
        Return If(ac(8), Decode(8, 2315, 40))
    End Function
    Public Shared Function 풑() As String
        ' After the first call, each later call returns the reference stored in ac(9). Repeated
        ' calls therefore give the same string instance, unless two first calls raced as described
        ' at Decode.
        Return If(ac(9), Decode(9, 2355, 32))
    End Function
    Public Shared Function 푀() As String
        ' If() tests ac(10) before touching ab. Once this slot is filled, the accessor no longer
        ' reads ab at all, so replacing ab or setting it to Nothing cannot make it throw.
        Return If(ac(10), Decode(10, 2387, 47))
    End Function
    Public Shared Function 풄() As String
        ' The 669-byte slice ends at 2434 + 669 = 3103, where two one-byte slices begin. Any
        ' change in this length shifts both of them and everything after.
        Return If(ac(11), Decode(11, 2434, 669))
    End Function
    Public Shared Function 퐻() As String
        ' A one-byte slice yields one character only when that byte is below 0x80. Any other
        ' single byte is an incomplete UTF-8 sequence and decodes to U+FFFD.
        Return If(ac(12), Decode(12, 3103, 1))
    End Function
    Public Shared Function 푍() As String
        ' 3103 + 1 = 3104. Each of these adjacent one-byte slices has its own slot, so they decode
        ' and cache independently even though their bytes sit side by side.
        Return If(ac(13), Decode(13, 3104, 1))
    End Function
    Public Shared Function 푅() As String
        ' 3104 + 1 = 3105. Slot 14's 16 bytes end at 3121, where slot 15's 31-byte slice begins.
        Return If(ac(14), Decode(14, 3105, 16))
    End Function
    Public Shared Function 풁() As String
        ' Accessors are declared in slot order. The n-th method uses index n, and its offset is
        ' the sum of the lengths of all slots before it. For example, slot 15 starts at 0 + 23 +
        ' 778 + 559 + 37 + 13 + 893 + 12 + 40 + 32 + 47 + 669 + 1 + 1 + 16 = 3121.
        Return If(ac(15), Decode(15, 3121, 31))
    End Function
    Public Shared Function 풙() As String
        ' 3121 + 31 = 3152. These 11 bytes end at 3163, where slot 17 starts.
        Return If(ac(16), Decode(16, 3152, 11))
    End Function
    Public Shared Function 푉() As String
        Return If(ac(17), Decode(17, 3163, 34))
    End Function
    Public Shared Function 퐿() As String
        Return If(ac(18), Decode(18, 3197, 29))
    End Function
    Public Shared Function 풣() As String
        Return If(ac(19), Decode(19, 3226, 45))
    End Function
    Public Shared Function 푨() As String
        Return If(ac(20), Decode(20, 3271, 45))
    End Function
    Public Shared Function 풗() As String
        Return If(ac(21), Decode(21, 3316, 37))
    End Function
    Public Shared Function 풊() As String
        Return If(ac(22), Decode(22, 3353, 29))
    End Function
    Public Shared Function 푿() As String
        Return If(ac(23), Decode(23, 3382, 44))
    End Function
    Public Shared Function 풜() As String
        ' 3382 + 44 = 3426. This 51-byte slice is the longest of slots 12 through 64 and ends at
        ' 3477.
        Return If(ac(24), Decode(24, 3426, 51))
    End Function
    Public Shared Function 푼() As String
        Return If(ac(25), Decode(25, 3477, 17))
    End Function
    Public Shared Function 푄() As String
        Return If(ac(26), Decode(26, 3494, 16))
    End Function
    Public Shared Function 푤() As String
        Return If(ac(27), Decode(27, 3510, 12))
    End Function
    Public Shared Function 푙() As String
        Return If(ac(28), Decode(28, 3522, 18))
    End Function
    Public Shared Function 푩() As String
        Return If(ac(29), Decode(29, 3540, 44))
    End Function
    Public Shared Function 푺() As String
        ' 3540 + 44 = 3584. These 49 bytes end at 3633, the start of slot 31.
        Return If(ac(30), Decode(30, 3584, 49))
    End Function
    Public Shared Function 풆() As String
        Return If(ac(31), Decode(31, 3633, 17))
    End Function
    Public Shared Function 퐼() As String
        Return If(ac(32), Decode(32, 3650, 31))
    End Function
    Public Shared Function 풩() As String
        Return If(ac(33), Decode(33, 3681, 38))
    End Function
    Public Shared Function 퐷() As String
        Return If(ac(34), Decode(34, 3719, 17))
    End Function
    Public Shared Function 푯() As String
        Return If(ac(35), Decode(35, 3736, 38))
    End Function
    Public Shared Function 풀() As String
        Return If(ac(36), Decode(36, 3774, 11))
    End Function
    Public Shared Function 퐴() As String
        Return If(ac(37), Decode(37, 3785, 13))
    End Function
    Public Shared Function 퐽() As String
        Return If(ac(38), Decode(38, 3798, 17))
    End Function
    Public Shared Function 푵() As String
        Return If(ac(39), Decode(39, 3815, 6))
    End Function
    Public Shared Function 풎() As String
        ' 3815 + 6 = 3821. This 7-byte slice ends at 3828, where slot 41 begins.
        Return If(ac(40), Decode(40, 3821, 7))
    End Function
    Public Shared Function 풤() As String
        Return If(ac(41), Decode(41, 3828, 14))
    End Function
    Public Shared Function 푓() As String
        Return If(ac(42), Decode(42, 3842, 10))
    End Function
    Public Shared Function 풡() As String
        Return If(ac(43), Decode(43, 3852, 12))
    End Function
    Public Shared Function 푌() As String
        Return If(ac(44), Decode(44, 3864, 8))
    End Function
    Public Shared Function 퐸() As String
        ' A 5-byte slice gives 5 characters when every byte is below 0x80. Complete two- or
        ' three-byte UTF-8 sequences combine bytes into fewer characters, for instance one
        ' three-byte and one two-byte sequence give 2.
        Return If(ac(45), Decode(45, 3872, 5))
    End Function
    Public Shared Function 퐳() As String
        Return If(ac(46), Decode(46, 3877, 6))
    End Function
    Public Shared Function 푔() As String
        Return If(ac(47), Decode(47, 3883, 6))
    End Function
    Public Shared Function 푊() As String
        Return If(ac(48), Decode(48, 3889, 10))
    End Function
    Public Shared Function 퐲() As String
        Return If(ac(49), Decode(49, 3899, 9))
    End Function
    Public Shared Function 푕() As String
        Return If(ac(50), Decode(50, 3908, 10))
    End Function
    Public Shared Function 푞() As String
        Return If(ac(51), Decode(51, 3918, 11))
    End Function
    Public Shared Function 푽() As String
        ' 3918 + 11 = 3929 and 3929 + 3 = 3932. A 3-byte slice yields one character if the bytes
        ' form a single three-byte sequence and three if all are below 0x80. Malformed bytes each
        ' turn into U+FFFD.
        Return If(ac(52), Decode(52, 3929, 3))
    End Function
    Public Shared Function 푆() As String
        Return If(ac(53), Decode(53, 3932, 13))
    End Function
    Public Shared Function 풠() As String
        Return If(ac(54), Decode(54, 3945, 10))
    End Function
    Public Shared Function 푴() As String
        ' 3945 + 10 = 3955. These 14 bytes end at 3969, where slot 56 starts.
        Return If(ac(55), Decode(55, 3955, 14))
    End Function
    Public Shared Function 풕() As String
        Return If(ac(56), Decode(56, 3969, 9))
    End Function
    Public Shared Function 풌() As String
        Return If(ac(57), Decode(57, 3978, 12))
    End Function
    Public Shared Function 푶() As String
        Return If(ac(58), Decode(58, 3990, 15))
    End Function
    Public Shared Function 풭() As String
        Return If(ac(59), Decode(59, 4005, 12))
    End Function
    Public Shared Function 푻() As String
        Return If(ac(60), Decode(60, 4017, 9))
    End Function
    Public Shared Function 푇() As String
        Return If(ac(61), Decode(61, 4026, 9))
    End Function
    Public Shared Function 풬() As String
        Return If(ac(62), Decode(62, 4035, 9))
    End Function
    Public Shared Function 풝() As String
        Return If(ac(63), Decode(63, 4044, 9))
    End Function
    Public Shared Function 푘() As String
        Return If(ac(64), Decode(64, 4053, 8))
    End Function
    Public Shared Function 풅() As String
        ' Slots 65 and 66 take 3 bytes each and slot 67 takes 1: 4061 + 3 = 4064, 4064 + 3 = 4067,
        ' 4067 + 1 = 4068. They cost little to decode but are cached after their first call like
        ' any other slot.
        Return If(ac(65), Decode(65, 4061, 3))
    End Function
    Public Shared Function 푃() As String
        Return If(ac(66), Decode(66, 4064, 3))
    End Function
    Public Shared Function 푳() As String
        Return If(ac(67), Decode(67, 4067, 1))
    End Function
    Public Shared Function 퐺() As String
        Return If(ac(68), Decode(68, 4068, 5))
    End Function
    Public Shared Function 풋() As String
        Return If(ac(69), Decode(69, 4073, 11))
    End Function
    Public Shared Function 풐() As String
        ' 4073 + 11 = 4084. These 10 bytes end at 4094, where slot 71 begins.
        Return If(ac(70), Decode(70, 4084, 10))
    End Function
    Public Shared Function 푧() As String
        Return If(ac(71), Decode(71, 4094, 8))
    End Function
    Public Shared Function 푛() As String
        Return If(ac(72), Decode(72, 4102, 19))
    End Function
    Public Shared Function 풇() As String
        Return If(ac(73), Decode(73, 4121, 20))
    End Function
    Public Shared Function 풓() As String
        Return If(ac(74), Decode(74, 4141, 18))
    End Function
    Public Shared Function 푢() As String
        Return If(ac(75), Decode(75, 4159, 19))
    End Function
    Public Shared Function 풥() As String
        Return If(ac(76), Decode(76, 4178, 16))
    End Function
    Public Shared Function 푣() As String
        Return If(ac(77), Decode(77, 4194, 17))
    End Function
    Public Shared Function 풖() As String
        Return If(ac(78), Decode(78, 4211, 15))
    End Function
    Public Shared Function 푏() As String
        Return If(ac(79), Decode(79, 4226, 16))
    End Function
    Public Shared Function 푰() As String
        Return If(ac(80), Decode(80, 4242, 6))
    End Function
    Public Shared Function 푟() As String
        Return If(ac(81), Decode(81, 4248, 16))
    End Function
    Public Shared Function 풯() As String
        ' Slots 82, 83 and 84 each cover one byte, at 4264, 4265 and 4266. Exchanging two of these
        ' offsets would swap their texts without raising any exception, because every offset stays
        ' inside ab.
        Return If(ac(82), Decode(82, 4264, 1))
    End Function
    Public Shared Function 푗() As String
        Return If(ac(83), Decode(83, 4265, 1))
    End Function
    Public Shared Function 풂() As String
        Return If(ac(84), Decode(84, 4266, 1))
    End Function
    Public Shared Function 푸() As String
        ' 4266 + 1 = 4267. This 24-byte slice ends at 4291, where slot 86 takes one byte, and slot
        ' 87 starts at 4292.
        Return If(ac(85), Decode(85, 4267, 24))
    End Function
    Public Shared Function 풛() As String
        Return If(ac(86), Decode(86, 4291, 1))
    End Function
    Public Shared Function 푪() As String
        Return If(ac(87), Decode(87, 4292, 29))
    End Function
    Public Shared Function 푂() As String
        Return If(ac(88), Decode(88, 4321, 9))
    End Function
    Public Shared Function 풟() As String
        Return If(ac(89), Decode(89, 4330, 12))
    End Function
    Public Shared Function 풍() As String
        ' 4330 + 12 = 4342. This 14-byte slice ends at 4356, where slot 91 starts.
        Return If(ac(90), Decode(90, 4342, 14))
    End Function
    Public Shared Function 푱() As String
        Return If(ac(91), Decode(91, 4356, 8))
    End Function
    Public Shared Function 풃() As String
        ' Single-byte slots alternate with short ones here. Slot 92 is at 4364, slot 94 at 4371
        ' and slot 96 at 4379, each followed by a slot whose offset is exactly one higher.
        Return If(ac(92), Decode(92, 4364, 1))
    End Function
    Public Shared Function 풉() As String
        Return If(ac(93), Decode(93, 4365, 6))
    End Function
    Public Shared Function 푠() As String
        Return If(ac(94), Decode(94, 4371, 1))
    End Function
    Public Shared Function 푷() As String
        Return If(ac(95), Decode(95, 4372, 7))
    End Function
    Public Shared Function 퐰() As String
        Return If(ac(96), Decode(96, 4379, 1))
    End Function
    Public Shared Function 푈() As String
        Return If(ac(97), Decode(97, 4380, 17))
    End Function
    Public Shared Function 푎() As String
        Return If(ac(98), Decode(98, 4397, 14))
    End Function
    Public Shared Function 퐶() As String
        ' 4397 + 14 = 4411. These 22 bytes end at 4433, the start of slot 100.
        Return If(ac(99), Decode(99, 4411, 22))
    End Function
    Public Shared Function 풮() As String
        Return If(ac(100), Decode(100, 4433, 5))
    End Function
    Public Shared Function 풨() As String
        Return If(ac(101), Decode(101, 4438, 6))
    End Function
    Public Shared Function 푒() As String
        Return If(ac(102), Decode(102, 4444, 13))
    End Function
    Public Shared Function 퐵() As String
        Return If(ac(103), Decode(103, 4457, 18))
    End Function
    Public Shared Function 푦() As String
        Return If(ac(104), Decode(104, 4475, 14))
    End Function
    Public Shared Function 푹() As String
        Return If(ac(105), Decode(105, 4489, 10))
    End Function
    Public Shared Function 푾() As String
        Return If(ac(106), Decode(106, 4499, 17))
    End Function
    Public Shared Function 푁() As String
        Return If(ac(107), Decode(107, 4516, 11))
    End Function
    Public Shared Function 퐹() As String
        Return If(ac(108), Decode(108, 4527, 13))
    End Function
    Public Shared Function 퐱() As String
        Return If(ac(109), Decode(109, 4540, 15))
    End Function
    Public Shared Function 푭() As String
        Return If(ac(110), Decode(110, 4555, 12))
    End Function
    Public Shared Function 푑() As String
        Return If(ac(111), Decode(111, 4567, 13))
    End Function
    Public Shared Function 표() As String
        ' 4567 + 13 = 4580. This 57-byte slice ends at 4637, where the single-byte slot 113
        ' starts.
        Return If(ac(112), Decode(112, 4580, 57))
    End Function
    Public Shared Function 풘() As String
        Return If(ac(113), Decode(113, 4637, 1))
    End Function
    Public Shared Function 풦() As String
        Return If(ac(114), Decode(114, 4638, 20))
    End Function
    Public Shared Function 푖() As String
        Return If(ac(115), Decode(115, 4658, 25))
    End Function
    Public Shared Function 퐾() As String
        Return If(ac(116), Decode(116, 4683, 25))
    End Function
    Public Shared Function 풢() As String
        Return If(ac(117), Decode(117, 4708, 23))
    End Function
    Public Shared Function 푐() As String
        Return If(ac(118), Decode(118, 4731, 24))
    End Function
    Public Shared Function 풞() As String
        Return If(ac(119), Decode(119, 4755, 34))
    End Function
    Public Shared Function 품() As String
        ' 4755 + 34 = 4789. These 27 bytes end at 4816, where slot 121 begins.
        Return If(ac(120), Decode(120, 4789, 27))
    End Function
    Public Shared Function 풪() As String
        Return If(ac(121), Decode(121, 4816, 9))
    End Function
    Public Shared Function 풚() As String
        Return If(ac(122), Decode(122, 4825, 12))
    End Function
    Public Shared Function 푬() As String
        Return If(ac(123), Decode(123, 4837, 10))
    End Function
    Public Shared Function 풫() As String
        Return If(ac(124), Decode(124, 4847, 11))
    End Function
    Public Shared Function 푲() As String
        Return If(ac(125), Decode(125, 4858, 18))
    End Function
    Public Shared Function 푫() As String
        Return If(ac(126), Decode(126, 4876, 17))
    End Function
    Public Shared Function 푚() As String
        ' The 72-byte slice is the longest of slots 100 through 127. It begins at 4876 + 17 =
        ' 4893.
        Return If(ac(127), Decode(127, 4893, 72))
    End Function
    ''' <summary>
    ''' From index 128 on, accessor names take two characters, but the slot index and offset
    ''' continue in the same sequence. The previous slice ends at 4893 + 72 = 4965.
    ''' </summary>
    Public Shared Function 풒푝() As String
        Return If(ac(128), Decode(128, 4965, 17))
    End Function
    Public Shared Function 풒풒() As String
        Return If(ac(129), Decode(129, 4982, 16))
    End Function
    Public Shared Function 풒푡() As String
        Return If(ac(130), Decode(130, 4998, 34))
    End Function
    Public Shared Function 풒푋() As String
        Return If(ac(131), Decode(131, 5032, 14))
    End Function
    Public Shared Function 풒푥() As String
        ' Slot 132 takes the single byte at 5046: 5032 + 14 = 5046 and 5046 + 1 = 5047.
        Return If(ac(132), Decode(132, 5046, 1))
    End Function
    Public Shared Function 풒풏() As String
        Return If(ac(133), Decode(133, 5047, 19))
    End Function
    Public Shared Function 풒풔() As String
        Return If(ac(134), Decode(134, 5066, 3))
    End Function
    Public Shared Function 풒푮() As String
        Return If(ac(135), Decode(135, 5069, 6))
    End Function
    Public Shared Function 풒풧() As String
        Return If(ac(136), Decode(136, 5075, 6))
    End Function
    Public Shared Function 풒풑() As String
        Return If(ac(137), Decode(137, 5081, 3))
    End Function
    Public Shared Function 풒푀() As String
        Return If(ac(138), Decode(138, 5084, 3))
    End Function
    Public Shared Function 풒풄() As String
        Return If(ac(139), Decode(139, 5087, 19))
    End Function
    Public Shared Function 풒퐻() As String
        ' 5087 + 19 = 5106. These 31 bytes end at 5137, where slot 141 starts.
        Return If(ac(140), Decode(140, 5106, 31))
    End Function
    Public Shared Function 풒푍() As String
        Return If(ac(141), Decode(141, 5137, 8))
    End Function
    Public Shared Function 풒푅() As String
        Return If(ac(142), Decode(142, 5145, 26))
    End Function
    Public Shared Function 풒풁() As String
        Return If(ac(143), Decode(143, 5171, 19))
    End Function
    Public Shared Function 풒풙() As String
        Return If(ac(144), Decode(144, 5190, 27))
    End Function
    Public Shared Function 풒푉() As String
        Return If(ac(145), Decode(145, 5217, 26))
    End Function
    Public Shared Function 풒퐿() As String
        Return If(ac(146), Decode(146, 5243, 26))
    End Function
    Public Shared Function 풒풣() As String
        ' 5243 + 26 = 5269. This 41-byte slice ends at 5310, the offset of slot 148.
        Return If(ac(147), Decode(147, 5269, 41))
    End Function
    Public Shared Function 풒푨() As String
        Return If(ac(148), Decode(148, 5310, 32))
    End Function
    Public Shared Function 풒풗() As String
        Return If(ac(149), Decode(149, 5342, 35))
    End Function
    Public Shared Function 풒풊() As String
        Return If(ac(150), Decode(150, 5377, 11))
    End Function
    Public Shared Function 풒푿() As String
        Return If(ac(151), Decode(151, 5388, 29))
    End Function
    Public Shared Function 풒풜() As String
        ' A 2-byte slice from 5417 to 5418, followed by a 1-byte slice at 5419. Two bytes give two
        ' characters when both are below 0x80 and one when they form a two-byte sequence. Other
        ' pairs decode to U+FFFD.
        Return If(ac(152), Decode(152, 5417, 2))
    End Function
    Public Shared Function 풒푼() As String
        Return If(ac(153), Decode(153, 5419, 1))
    End Function
    Public Shared Function 풒푄() As String
        Return If(ac(154), Decode(154, 5420, 22))
    End Function
    Public Shared Function 풒푤() As String
        ' 5420 + 22 = 5442. This 57-byte slice ends at 5499, where slot 156 begins.
        Return If(ac(155), Decode(155, 5442, 57))
    End Function
    Public Shared Function 풒푙() As String
        Return If(ac(156), Decode(156, 5499, 13))
    End Function
    Public Shared Function 풒푩() As String
        Return If(ac(157), Decode(157, 5512, 15))
    End Function
    Public Shared Function 풒푺() As String
        Return If(ac(158), Decode(158, 5527, 12))
    End Function
    Public Shared Function 풒풆() As String
        Return If(ac(159), Decode(159, 5539, 19))
    End Function
    Public Shared Function 풒퐼() As String
        Return If(ac(160), Decode(160, 5558, 10))
    End Function
    Public Shared Function 풒풩() As String
        Return If(ac(161), Decode(161, 5568, 19))
    End Function
    Public Shared Function 풒퐷() As String
        ' 5568 + 19 = 5587. This 51-byte slice ends at 5638, where the one-byte slot 163 sits.
        Return If(ac(162), Decode(162, 5587, 51))
    End Function
    Public Shared Function 풒푯() As String
        ' Slot 163 is a single byte at 5638, between two longer slices: 5587 + 51 = 5638 and 5638
        ' + 1 = 5639.
        Return If(ac(163), Decode(163, 5638, 1))
    End Function
    Public Shared Function 풒풀() As String
        Return If(ac(164), Decode(164, 5639, 49))
    End Function
    Public Shared Function 풒퐴() As String
        Return If(ac(165), Decode(165, 5688, 53))
    End Function
    Public Shared Function 풒퐽() As String
        Return If(ac(166), Decode(166, 5741, 40))
    End Function
    Public Shared Function 풒푵() As String
        Return If(ac(167), Decode(167, 5781, 19))
    End Function
    Public Shared Function 풒풎() As String
        ' 5781 + 19 = 5800. These 53 bytes end at 5853, the same length as slot 165, though each
        ' has its own bytes and slot.
        Return If(ac(168), Decode(168, 5800, 53))
    End Function
    Public Shared Function 풒풤() As String
        Return If(ac(169), Decode(169, 5853, 40))
    End Function
    Public Shared Function 풒푓() As String
        Return If(ac(170), Decode(170, 5893, 46))
    End Function
    Public Shared Function 풒풡() As String
        Return If(ac(171), Decode(171, 5939, 38))
    End Function
    Public Shared Function 풒푌() As String
        Return If(ac(172), Decode(172, 5977, 15))
    End Function
    Public Shared Function 풒퐸() As String
        Return If(ac(173), Decode(173, 5992, 40))
    End Function
    Public Shared Function 풒퐳() As String
        Return If(ac(174), Decode(174, 6032, 13))
    End Function
    Public Shared Function 풒푔() As String
        Return If(ac(175), Decode(175, 6045, 22))
    End Function
    Public Shared Function 풒푊() As String
        Return If(ac(176), Decode(176, 6067, 35))
    End Function
    Public Shared Function 풒퐲() As String
        Return If(ac(177), Decode(177, 6102, 3))
    End Function
    Public Shared Function 풒푕() As String
        ' Slot 178 is one byte at 6105, reached as 6102 + 3, and slot 179 follows at 6106.
        Return If(ac(178), Decode(178, 6105, 1))
    End Function
    Public Shared Function 풒푞() As String
        Return If(ac(179), Decode(179, 6106, 22))
    End Function
    Public Shared Function 풒푽() As String
        Return If(ac(180), Decode(180, 6128, 21))
    End Function
    Public Shared Function 풒푆() As String
        Return If(ac(181), Decode(181, 6149, 55))
    End Function
    Public Shared Function 풒풠() As String
        ' A 4-byte slice may be one four-byte UTF-8 sequence. That decodes to a surrogate pair, so
        ' String.Length is 2 even though it encodes a single code point.
        Return If(ac(182), Decode(182, 6204, 4))
    End Function
    Public Shared Function 풒푴() As String
        Return If(ac(183), Decode(183, 6208, 9))
    End Function
    Public Shared Function 풒풕() As String
        ' 6208 + 9 = 6217. This 50-byte slice ends at 6267, where slot 185 starts.
        Return If(ac(184), Decode(184, 6217, 50))
    End Function
    Public Shared Function 풒풌() As String
        Return If(ac(185), Decode(185, 6267, 28))
    End Function
    Public Shared Function 풒푶() As String
        Return If(ac(186), Decode(186, 6295, 21))
    End Function
    Public Shared Function 풒풭() As String
        Return If(ac(187), Decode(187, 6316, 7))
    End Function
    Public Shared Function 풒푻() As String
        Return If(ac(188), Decode(188, 6323, 26))
    End Function
    Public Shared Function 풒푇() As String
        Return If(ac(189), Decode(189, 6349, 21))
    End Function
    Public Shared Function 풒풬() As String
        Return If(ac(190), Decode(190, 6370, 12))
    End Function
    Public Shared Function 풒풝() As String
        ' 6370 + 12 = 6382. These 27 bytes end at 6409, where the 5-byte slot 192 begins.
        Return If(ac(191), Decode(191, 6382, 27))
    End Function
    Public Shared Function 풒푘() As String
        Return If(ac(192), Decode(192, 6409, 5))
    End Function
    Public Shared Function 풒풅() As String
        Return If(ac(193), Decode(193, 6414, 15))
    End Function
    Public Shared Function 풒푃() As String
        Return If(ac(194), Decode(194, 6429, 10))
    End Function
    Public Shared Function 풒푳() As String
        Return If(ac(195), Decode(195, 6439, 8))
    End Function
    Public Shared Function 풒퐺() As String
        Return If(ac(196), Decode(196, 6447, 13))
    End Function
    Public Shared Function 풒풋() As String
        Return If(ac(197), Decode(197, 6460, 11))
    End Function
    Public Shared Function 풒풐() As String
        Return If(ac(198), Decode(198, 6471, 20))
    End Function
    Public Shared Function 풒푧() As String
        Return If(ac(199), Decode(199, 6491, 6))
    End Function
    Public Shared Function 풒푛() As String
        ' 6491 + 6 = 6497. These 10 bytes end at 6507, where slot 201 starts.
        Return If(ac(200), Decode(200, 6497, 10))
    End Function
    Public Shared Function 풒풇() As String
        Return If(ac(201), Decode(201, 6507, 6))
    End Function
    Public Shared Function 풒풓() As String
        Return If(ac(202), Decode(202, 6513, 6))
    End Function
    Public Shared Function 풒푢() As String
        Return If(ac(203), Decode(203, 6519, 9))
    End Function
    Public Shared Function 풒풥() As String
        Return If(ac(204), Decode(204, 6528, 16))
    End Function
    Public Shared Function 풒푣() As String
        Return If(ac(205), Decode(205, 6544, 6))
    End Function
    Public Shared Function 풒풖() As String
        Return If(ac(206), Decode(206, 6550, 13))
    End Function
    Public Shared Function 풒푏() As String
        Return If(ac(207), Decode(207, 6563, 11))
    End Function
    Public Shared Function 풒푰() As String
        Return If(ac(208), Decode(208, 6574, 10))
    End Function
    Public Shared Function 풒푟() As String
        Return If(ac(209), Decode(209, 6584, 10))
    End Function
    Public Shared Function 풒풯() As String
        Return If(ac(210), Decode(210, 6594, 10))
    End Function
    Public Shared Function 풒푗() As String
        Return If(ac(211), Decode(211, 6604, 10))
    End Function
    Public Shared Function 풒풂() As String
        ' Slots 212 and 213 are both 68 bytes, at 6614 and 6682 (6614 + 68). Equal lengths say
        ' nothing about equal content, and each accessor still caches into its own slot.
        Return If(ac(212), Decode(212, 6614, 68))
    End Function
    Public Shared Function 풒푸() As String
        Return If(ac(213), Decode(213, 6682, 68))
    End Function
    Public Shared Function 풒풛() As String
        ' 93 bytes from 6750, ending at 6843. Together with the 94-byte slot 217, these are the
        ' two longest slices of slots 128 through 255.
        Return If(ac(214), Decode(214, 6750, 93))
    End Function
    Public Shared Function 풒푪() As String
        Return If(ac(215), Decode(215, 6843, 81))
    End Function
    Public Shared Function 풒푂() As String
        ' Three bytes at 6924, between 6843 + 81 and the 94-byte slice that starts at 6927.
        Return If(ac(216), Decode(216, 6924, 3))
    End Function
    Public Shared Function 풒풟() As String
        Return If(ac(217), Decode(217, 6927, 94))
    End Function
    Public Shared Function 풒풍() As String
        Return If(ac(218), Decode(218, 7021, 18))
    End Function
    Public Shared Function 풒푱() As String
        Return If(ac(219), Decode(219, 7039, 6))
    End Function
    Public Shared Function 풒풃() As String
        Return If(ac(220), Decode(220, 7045, 24))
    End Function
    Public Shared Function 풒풉() As String
        Return If(ac(221), Decode(221, 7069, 25))
    End Function
    Public Shared Function 풒푠() As String
        ' 7069 + 25 = 7094. These 27 bytes end at 7121, where slot 223 begins.
        Return If(ac(222), Decode(222, 7094, 27))
    End Function
    Public Shared Function 풒푷() As String
        Return If(ac(223), Decode(223, 7121, 35))
    End Function
    Public Shared Function 풒퐰() As String
        Return If(ac(224), Decode(224, 7156, 35))
    End Function
    Public Shared Function 풒푈() As String
        Return If(ac(225), Decode(225, 7191, 29))
    End Function
    Public Shared Function 풒푎() As String
        Return If(ac(226), Decode(226, 7220, 27))
    End Function
    Public Shared Function 풒퐶() As String
        Return If(ac(227), Decode(227, 7247, 27))
    End Function
    Public Shared Function 풒풮() As String
        Return If(ac(228), Decode(228, 7274, 31))
    End Function
    Public Shared Function 풒풨() As String
        ' 7274 + 31 = 7305. This 43-byte slice ends at 7348, the offset of slot 230.
        Return If(ac(229), Decode(229, 7305, 43))
    End Function
    Public Shared Function 풒푒() As String
        Return If(ac(230), Decode(230, 7348, 44))
    End Function
    Public Shared Function 풒퐵() As String
        Return If(ac(231), Decode(231, 7392, 28))
    End Function
    Public Shared Function 풒푦() As String
        Return If(ac(232), Decode(232, 7420, 36))
    End Function
    Public Shared Function 풒푹() As String
        Return If(ac(233), Decode(233, 7456, 40))
    End Function
    Public Shared Function 풒푾() As String
        Return If(ac(234), Decode(234, 7496, 41))
    End Function
    Public Shared Function 풒푁() As String
        Return If(ac(235), Decode(235, 7537, 36))
    End Function
    Public Shared Function 풒퐹() As String
        ' 7537 + 36 = 7573. These 38 bytes end at 7611, where slot 237 starts.
        Return If(ac(236), Decode(236, 7573, 38))
    End Function
    Public Shared Function 풒퐱() As String
        Return If(ac(237), Decode(237, 7611, 37))
    End Function
    Public Shared Function 풒푭() As String
        Return If(ac(238), Decode(238, 7648, 33))
    End Function
    Public Shared Function 풒푑() As String
        Return If(ac(239), Decode(239, 7681, 37))
    End Function
    Public Shared Function 풒표() As String
        Return If(ac(240), Decode(240, 7718, 35))
    End Function
    Public Shared Function 풒풘() As String
        Return If(ac(241), Decode(241, 7753, 34))
    End Function
    Public Shared Function 풒풦() As String
        Return If(ac(242), Decode(242, 7787, 28))
    End Function
    Public Shared Function 풒푖() As String
        ' Slot 243 holds the 2 bytes at 7815 and 7816, so slot 244 starts at 7817.
        Return If(ac(243), Decode(243, 7815, 2))
    End Function
    Public Shared Function 풒퐾() As String
        Return If(ac(244), Decode(244, 7817, 15))
    End Function
    Public Shared Function 풒풢() As String
        Return If(ac(245), Decode(245, 7832, 29))
    End Function
    Public Shared Function 풒푐() As String
        Return If(ac(246), Decode(246, 7861, 15))
    End Function
    Public Shared Function 풒풞() As String
        ' Slots 247 and 248 take 2 bytes each, at 7876 and 7878, and slot 249 starts at 7880. An
        ' off-by-one in either offset would move a byte into a neighbouring text without raising
        ' an error, since the range stays inside ab.
        Return If(ac(247), Decode(247, 7876, 2))
    End Function
    Public Shared Function 풒품() As String
        Return If(ac(248), Decode(248, 7878, 2))
    End Function
    Public Shared Function 풒풪() As String
        Return If(ac(249), Decode(249, 7880, 14))
    End Function
    Public Shared Function 풒풚() As String
        Return If(ac(250), Decode(250, 7894, 8))
    End Function
    Public Shared Function 풒푬() As String
        Return If(ac(251), Decode(251, 7902, 4))
    End Function
    Public Shared Function 풒풫() As String
        Return If(ac(252), Decode(252, 7906, 2))
    End Function
    Public Shared Function 풒푲() As String
        Return If(ac(253), Decode(253, 7908, 26))
    End Function
    Public Shared Function 풒푫() As String
        ' 61 bytes from 7934, ending at 7995, which is where slot 255 begins.
        Return If(ac(254), Decode(254, 7934, 61))
    End Function
    Public Shared Function 풒푚() As String
        Return If(ac(255), Decode(255, 7995, 28))
    End Function
    ''' <summary>
    ''' Index 256 continues directly from the slice before it: 7995 + 28 = 8023.
    ''' </summary>
    Public Shared Function 푡푝() As String
        Return If(ac(256), Decode(256, 8023, 11))
    End Function
    Public Shared Function 푡풒() As String
        Return If(ac(257), Decode(257, 8034, 8))
    End Function
    Public Shared Function 푡푡() As String
        Return If(ac(258), Decode(258, 8042, 8))
    End Function
    Public Shared Function 푡푋() As String
        Return If(ac(259), Decode(259, 8050, 16))
    End Function
    Public Shared Function 푡푥() As String
        Return If(ac(260), Decode(260, 8066, 11))
    End Function
    Public Shared Function 푡풏() As String
        ' 8066 + 11 = 8077. These 19 bytes end at 8096, where slot 262 starts.
        Return If(ac(261), Decode(261, 8077, 19))
    End Function
    Public Shared Function 푡풔() As String
        Return If(ac(262), Decode(262, 8096, 7))
    End Function
    Public Shared Function 푡푮() As String
        Return If(ac(263), Decode(263, 8103, 7))
    End Function
    Public Shared Function 푡풧() As String
        ' Slot 264 is 2 bytes at 8110: 8103 + 7 = 8110 and 8110 + 2 = 8112.
        Return If(ac(264), Decode(264, 8110, 2))
    End Function
    Public Shared Function 푡풑() As String
        Return If(ac(265), Decode(265, 8112, 10))
    End Function
    Public Shared Function 푡푀() As String
        Return If(ac(266), Decode(266, 8122, 6))
    End Function
    Public Shared Function 푡풄() As String
        Return If(ac(267), Decode(267, 8128, 18))
    End Function
    Public Shared Function 푡퐻() As String
        Return If(ac(268), Decode(268, 8146, 36))
    End Function
    Public Shared Function 푡푍() As String
        Return If(ac(269), Decode(269, 8182, 4))
    End Function
    Public Shared Function 푡푅() As String
        ' Slot 270 covers the 2 bytes at 8186 and 8187, then slot 271 starts at 8188 with 57
        ' bytes.
        Return If(ac(270), Decode(270, 8186, 2))
    End Function
    Public Shared Function 푡풁() As String
        Return If(ac(271), Decode(271, 8188, 57))
    End Function
    Public Shared Function 푡풙() As String
        ' 82 bytes from 8245, the longest of slots 256 through 300, ending at 8327.
        Return If(ac(272), Decode(272, 8245, 82))
    End Function
    Public Shared Function 푡푉() As String
        Return If(ac(273), Decode(273, 8327, 49))
    End Function
    Public Shared Function 푡퐿() As String
        Return If(ac(274), Decode(274, 8376, 41))
    End Function
    Public Shared Function 푡풣() As String
        ' 8376 + 41 = 8417. This 56-byte slice ends at 8473, where slot 276 starts.
        Return If(ac(275), Decode(275, 8417, 56))
    End Function
    Public Shared Function 푡푨() As String
        Return If(ac(276), Decode(276, 8473, 11))
    End Function
    Public Shared Function 푡풗() As String
        Return If(ac(277), Decode(277, 8484, 4))
    End Function
    Public Shared Function 푡풊() As String
        Return If(ac(278), Decode(278, 8488, 30))
    End Function
    Public Shared Function 푡푿() As String
        Return If(ac(279), Decode(279, 8518, 32))
    End Function
    Public Shared Function 푡풜() As String
        Return If(ac(280), Decode(280, 8550, 11))
    End Function
    Public Shared Function 푡푼() As String
        Return If(ac(281), Decode(281, 8561, 20))
    End Function
    Public Shared Function 푡푄() As String
        Return If(ac(282), Decode(282, 8581, 5))
    End Function
    Public Shared Function 푡푤() As String
        Return If(ac(283), Decode(283, 8586, 5))
    End Function
    Public Shared Function 푡푙() As String
        Return If(ac(284), Decode(284, 8591, 17))
    End Function
    Public Shared Function 푡푩() As String
        Return If(ac(285), Decode(285, 8608, 4))
    End Function
    Public Shared Function 푡푺() As String
        Return If(ac(286), Decode(286, 8612, 15))
    End Function
    Public Shared Function 푡풆() As String
        ' 8612 + 15 = 8627. These 38 bytes end at 8665, the offset of slot 288.
        Return If(ac(287), Decode(287, 8627, 38))
    End Function
    Public Shared Function 푡퐼() As String
        Return If(ac(288), Decode(288, 8665, 36))
    End Function
    Public Shared Function 푡풩() As String
        Return If(ac(289), Decode(289, 8701, 38))
    End Function
    Public Shared Function 푡퐷() As String
        Return If(ac(290), Decode(290, 8739, 26))
    End Function
    Public Shared Function 푡푯() As String
        Return If(ac(291), Decode(291, 8765, 17))
    End Function
    Public Shared Function 푡풀() As String
        Return If(ac(292), Decode(292, 8782, 5))
    End Function
    Public Shared Function 푡퐴() As String
        Return If(ac(293), Decode(293, 8787, 36))
    End Function
    Public Shared Function 푡퐽() As String
        Return If(ac(294), Decode(294, 8823, 6))
    End Function
    Public Shared Function 푡푵() As String
        Return If(ac(295), Decode(295, 8829, 3))
    End Function
    Public Shared Function 푡풎() As String
        Return If(ac(296), Decode(296, 8832, 29))
    End Function
    Public Shared Function 푡풤() As String
        Return If(ac(297), Decode(297, 8861, 8))
    End Function
    Public Shared Function 푡푓() As String
        ' 8861 + 8 = 8869. This 54-byte slice ends at 8923, where slot 299 starts.
        Return If(ac(298), Decode(298, 8869, 54))
    End Function
    Public Shared Function 푡풡() As String
        Return If(ac(299), Decode(299, 8923, 15))
    End Function
    Public Shared Function 푡푌() As String
        ' 8938 + 19 = 8957, the offset where slot 301 begins the run of longer slices.
        Return If(ac(300), Decode(300, 8938, 19))
    End Function
    Public Shared Function 푡퐸() As String
        ' From here through index 314, slices are mostly 100 to 250 bytes. Each is still decoded
        ' in full on its first call only.
        Return If(ac(301), Decode(301, 8957, 108))
    End Function
    Public Shared Function 푡퐳() As String
        Return If(ac(302), Decode(302, 9065, 116))
    End Function
    Public Shared Function 푡푔() As String
        Return If(ac(303), Decode(303, 9181, 128))
    End Function
    Public Shared Function 푡푊() As String
        Return If(ac(304), Decode(304, 9309, 157))
    End Function
    Public Shared Function 푡퐲() As String
        Return If(ac(305), Decode(305, 9466, 154))
    End Function
    Public Shared Function 푡푕() As String
        ' 9466 + 154 = 9620. Slot 306 covers 200 bytes, so it ends at 9820, the offset of slot
        ' 307.
        Return If(ac(306), Decode(306, 9620, 200))
    End Function
    Public Shared Function 푡푞() As String
        Return If(ac(307), Decode(307, 9820, 205))
    End Function
    Public Shared Function 푡푽() As String
        Return If(ac(308), Decode(308, 10025, 195))
    End Function
    Public Shared Function 푡푆() As String
        Return If(ac(309), Decode(309, 10220, 204))
    End Function
    Public Shared Function 푡풠() As String
        Return If(ac(310), Decode(310, 10424, 204))
    End Function
    Public Shared Function 푡푴() As String
        Return If(ac(311), Decode(311, 10628, 191))
    End Function
    Public Shared Function 푡풕() As String
        Return If(ac(312), Decode(312, 10819, 205))
    End Function
    Public Shared Function 푡풌() As String
        Return If(ac(313), Decode(313, 11024, 228))
    End Function
    Public Shared Function 푡푶() As String
        ' 246 bytes from 11252, the longest in the run of slots 301 through 314. It ends at 11498,
        ' where slot 315's length drops back to 57.
        Return If(ac(314), Decode(314, 11252, 246))
    End Function
    Public Shared Function 푡풭() As String
        Return If(ac(315), Decode(315, 11498, 57))
    End Function
    Public Shared Function 푡푻() As String
        Return If(ac(316), Decode(316, 11555, 26))
    End Function
    Public Shared Function 푡푇() As String
        Return If(ac(317), Decode(317, 11581, 4))
    End Function
    Public Shared Function 푡풬() As String
        Return If(ac(318), Decode(318, 11585, 20))
    End Function
    Public Shared Function 푡풝() As String
        ' Two bytes at 11605, then 4 bytes at 11607: 11585 + 20 = 11605 and 11605 + 2 = 11607.
        Return If(ac(319), Decode(319, 11605, 2))
    End Function
    Public Shared Function 푡푘() As String
        Return If(ac(320), Decode(320, 11607, 4))
    End Function
    Public Shared Function 푡풅() As String
        Return If(ac(321), Decode(321, 11611, 17))
    End Function
    Public Shared Function 푡푃() As String
        Return If(ac(322), Decode(322, 11628, 14))
    End Function
    Public Shared Function 푡푳() As String
        Return If(ac(323), Decode(323, 11642, 13))
    End Function
    Public Shared Function 푡퐺() As String
        ' 11642 + 13 = 11655. This 42-byte slice ends at 11697, where slot 325 begins.
        Return If(ac(324), Decode(324, 11655, 42))
    End Function
    Public Shared Function 푡풋() As String
        Return If(ac(325), Decode(325, 11697, 27))
    End Function
    Public Shared Function 푡풐() As String
        Return If(ac(326), Decode(326, 11724, 47))
    End Function
    Public Shared Function 푡푧() As String
        Return If(ac(327), Decode(327, 11771, 22))
    End Function
    Public Shared Function 푡푛() As String
        Return If(ac(328), Decode(328, 11793, 18))
    End Function
    Public Shared Function 푡풇() As String
        Return If(ac(329), Decode(329, 11811, 17))
    End Function
    Public Shared Function 푡풓() As String
        Return If(ac(330), Decode(330, 11828, 28))
    End Function
    Public Shared Function 푡푢() As String
        Return If(ac(331), Decode(331, 11856, 7))
    End Function
    Public Shared Function 푡풥() As String
        Return If(ac(332), Decode(332, 11863, 6))
    End Function
    Public Shared Function 푡푣() As String
        ' Slot 333 is the single byte at 11869 (11863 + 6), and slot 334 follows at 11870.
        Return If(ac(333), Decode(333, 11869, 1))
    End Function
    Public Shared Function 푡풖() As String
        Return If(ac(334), Decode(334, 11870, 21))
    End Function
    Public Shared Function 푡푏() As String
        Return If(ac(335), Decode(335, 11891, 5))
    End Function
    Public Shared Function 푡푰() As String
        Return If(ac(336), Decode(336, 11896, 11))
    End Function
    Public Shared Function 푡푟() As String
        Return If(ac(337), Decode(337, 11907, 7))
    End Function
    Public Shared Function 푡풯() As String
        Return If(ac(338), Decode(338, 11914, 14))
    End Function
    Public Shared Function 푡푗() As String
        Return If(ac(339), Decode(339, 11928, 37))
    End Function
    Public Shared Function 푡풂() As String
        ' Slots 340 and 341 take 2 bytes each, at 11965 and 11967, so slot 342 starts at 11969.
        Return If(ac(340), Decode(340, 11965, 2))
    End Function
    Public Shared Function 푡푸() As String
        Return If(ac(341), Decode(341, 11967, 2))
    End Function
    Public Shared Function 푡풛() As String
        Return If(ac(342), Decode(342, 11969, 32))
    End Function
    Public Shared Function 푡푪() As String
        ' 11969 + 32 = 12001. These 14 bytes end at 12015, where slot 344 starts.
        Return If(ac(343), Decode(343, 12001, 14))
    End Function
    Public Shared Function 푡푂() As String
        Return If(ac(344), Decode(344, 12015, 40))
    End Function
    Public Shared Function 푡풟() As String
        Return If(ac(345), Decode(345, 12055, 32))
    End Function
    Public Shared Function 푡풍() As String
        ' 70 bytes from 12087 through 12156. 12087 + 70 = 12157 is slot 347's offset.
        Return If(ac(346), Decode(346, 12087, 70))
    End Function
    Public Shared Function 푡푱() As String
        Return If(ac(347), Decode(347, 12157, 34))
    End Function
    Public Shared Function 푡풃() As String
        Return If(ac(348), Decode(348, 12191, 9))
    End Function
    Public Shared Function 푡풉() As String
        Return If(ac(349), Decode(349, 12200, 15))
    End Function
    Public Shared Function 푡푠() As String
        Return If(ac(350), Decode(350, 12215, 25))
    End Function
    Public Shared Function 푡푷() As String
        ' 12240 + 49 = 12289, the offset where the 10541-byte slice of slot 352 begins.
        Return If(ac(351), Decode(351, 12240, 49))
    End Function
    Public Shared Function 푡퐰() As String
        ' The largest slice: 10541 bytes starting at 12289, ending at 22830, where the next slice
        ' begins. The first call decodes the whole range, and the resulting string then stays
        ' referenced from ac for as long as the array does.
        Return If(ac(352), Decode(352, 12289, 10541))
    End Function
    Public Shared Function 푡푈() As String
        ' Starts at 22830, which is 12289 + 10541, the end of the largest slice.
        Return If(ac(353), Decode(353, 22830, 777))
    End Function
    Public Shared Function 푡푎() As String
        ' 731 bytes from 23607 (22830 + 777), ending at 24338. Slots 353 and 354 are the two
        ' longest slices after slot 352.
        Return If(ac(354), Decode(354, 23607, 731))
    End Function
    Public Shared Function 푡퐶() As String
        Return If(ac(355), Decode(355, 24338, 22))
    End Function
    Public Shared Function 푡풮() As String
        Return If(ac(356), Decode(356, 24360, 90))
    End Function
    Public Shared Function 푡풨() As String
        ' 24360 + 90 = 24450. Slots 357 through 371 run between 97 and 199 bytes each.
        Return If(ac(357), Decode(357, 24450, 100))
    End Function
    Public Shared Function 푡푒() As String
        Return If(ac(358), Decode(358, 24550, 97))
    End Function
    Public Shared Function 푡퐵() As String
        Return If(ac(359), Decode(359, 24647, 107))
    End Function
    Public Shared Function 푡푦() As String
        Return If(ac(360), Decode(360, 24754, 107))
    End Function
    Public Shared Function 푡푹() As String
        Return If(ac(361), Decode(361, 24861, 125))
    End Function
    Public Shared Function 푡푾() As String
        Return If(ac(362), Decode(362, 24986, 118))
    End Function
    Public Shared Function 푡푁() As String
        ' 24986 + 118 = 25104. This 142-byte slice ends at 25246, where slot 364 begins.
        Return If(ac(363), Decode(363, 25104, 142))
    End Function
    Public Shared Function 푡퐹() As String
        Return If(ac(364), Decode(364, 25246, 133))
    End Function
    Public Shared Function 푡퐱() As String
        Return If(ac(365), Decode(365, 25379, 159))
    End Function
    Public Shared Function 푡푭() As String
        Return If(ac(366), Decode(366, 25538, 158))
    End Function
    Public Shared Function 푡푑() As String
        Return If(ac(367), Decode(367, 25696, 161))
    End Function
    Public Shared Function 푡표() As String
        Return If(ac(368), Decode(368, 25857, 158))
    End Function
    Public Shared Function 푡풘() As String
        Return If(ac(369), Decode(369, 26015, 196))
    End Function
    Public Shared Function 푡풦() As String
        Return If(ac(370), Decode(370, 26211, 190))
    End Function
    Public Shared Function 푡푖() As String
        ' 26401 + 199 = 26600, where slot 372 begins. This is the last slice of the 97-to-199-byte
        ' run.
        Return If(ac(371), Decode(371, 26401, 199))
    End Function
    Public Shared Function 푡퐾() As String
        Return If(ac(372), Decode(372, 26600, 129))
    End Function
    Public Shared Function 푡풢() As String
        Return If(ac(373), Decode(373, 26729, 55))
    End Function
    Public Shared Function 푡푐() As String
        Return If(ac(374), Decode(374, 26784, 47))
    End Function
    Public Shared Function 푡풞() As String
        ' 254 bytes from 26831 (26784 + 47), ending at 27085. It is the longest slice from slot
        ' 355 onward.
        Return If(ac(375), Decode(375, 26831, 254))
    End Function
    Public Shared Function 푡품() As String
        Return If(ac(376), Decode(376, 27085, 29))
    End Function
    Public Shared Function 푡풪() As String
        Return If(ac(377), Decode(377, 27114, 17))
    End Function
    Public Shared Function 푡풚() As String
        Return If(ac(378), Decode(378, 27131, 15))
    End Function
    Public Shared Function 푡푬() As String
        ' 27131 + 15 = 27146. These 26 bytes end at 27172, where slot 380 starts.
        Return If(ac(379), Decode(379, 27146, 26))
    End Function
    Public Shared Function 푡풫() As String
        Return If(ac(380), Decode(380, 27172, 7))
    End Function
    Public Shared Function 푡푲() As String
        Return If(ac(381), Decode(381, 27179, 10))
    End Function
    Public Shared Function 푡푫() As String
        Return If(ac(382), Decode(382, 27189, 5))
    End Function
    Public Shared Function 푡푚() As String
        Return If(ac(383), Decode(383, 27194, 28))
    End Function
    ''' <summary>
    ''' Index 384 starts at 27222, which is 27194 + 28, the end of the previous slice.
    ''' </summary>
    Public Shared Function 푋푝() As String
        Return If(ac(384), Decode(384, 27222, 7))
    End Function
    Public Shared Function 푋풒() As String
        Return If(ac(385), Decode(385, 27229, 5))
    End Function
    Public Shared Function 푋푡() As String
        Return If(ac(386), Decode(386, 27234, 16))
    End Function
    Public Shared Function 푋푋() As String
        Return If(ac(387), Decode(387, 27250, 21))
    End Function
    Public Shared Function 푋푥() As String
        ' Slots 388 to 391 take 43, 45, 48 and 49 bytes, from 27271 through 27455, so slot 392
        ' starts at 27456.
        Return If(ac(388), Decode(388, 27271, 43))
    End Function
    Public Shared Function 푋풏() As String
        Return If(ac(389), Decode(389, 27314, 45))
    End Function
    Public Shared Function 푋풔() As String
        Return If(ac(390), Decode(390, 27359, 48))
    End Function
    Public Shared Function 푋푮() As String
        Return If(ac(391), Decode(391, 27407, 49))
    End Function
    Public Shared Function 푋풧() As String
        Return If(ac(392), Decode(392, 27456, 20))
    End Function
    Public Shared Function 푋풑() As String
        Return If(ac(393), Decode(393, 27476, 40))
    End Function
    Public Shared Function 푋푀() As String
        Return If(ac(394), Decode(394, 27516, 8))
    End Function
    Public Shared Function 푋풄() As String
        Return If(ac(395), Decode(395, 27524, 29))
    End Function
    Public Shared Function 푋퐻() As String
        Return If(ac(396), Decode(396, 27553, 19))
    End Function
    Public Shared Function 푋푍() As String
        ' 27572 + 39 = 27611, the offset of slot 398.
        Return If(ac(397), Decode(397, 27572, 39))
    End Function
    Public Shared Function 푋푅() As String
        Return If(ac(398), Decode(398, 27611, 21))
    End Function
    Public Shared Function 푋풁() As String
        Return If(ac(399), Decode(399, 27632, 22))
    End Function
    Public Shared Function 푋풙() As String
        Return If(ac(400), Decode(400, 27654, 33))
    End Function
    Public Shared Function 푋푉() As String
        Return If(ac(401), Decode(401, 27687, 12))
    End Function
    Public Shared Function 푋퐿() As String
        ' 27687 + 12 = 27699. These 10 bytes end at 27709, where slot 403 begins.
        Return If(ac(402), Decode(402, 27699, 10))
    End Function
    Public Shared Function 푋풣() As String
        Return If(ac(403), Decode(403, 27709, 7))
    End Function
    Public Shared Function 푋푨() As String
        Return If(ac(404), Decode(404, 27716, 10))
    End Function
    Public Shared Function 푋풗() As String
        Return If(ac(405), Decode(405, 27726, 6))
    End Function
    Public Shared Function 푋풊() As String
        ' 27726 + 6 = 27732 and 27732 + 31 = 27763, the start of slot 407.
        Return If(ac(406), Decode(406, 27732, 31))
    End Function
    Public Shared Function 푋푿() As String
        Return If(ac(407), Decode(407, 27763, 12))
    End Function
    Public Shared Function 푋풜() As String
        Return If(ac(408), Decode(408, 27775, 7))
    End Function
    Public Shared Function 푋푼() As String
        Return If(ac(409), Decode(409, 27782, 39))
    End Function
    Public Shared Function 푋푄() As String
        Return If(ac(410), Decode(410, 27821, 11))
    End Function
    Public Shared Function 푋푤() As String
        Return If(ac(411), Decode(411, 27832, 8))
    End Function
    Public Shared Function 푋푙() As String
        Return If(ac(412), Decode(412, 27840, 13))
    End Function
    Public Shared Function 푋푩() As String
        ' 33 bytes from 27853, ending at 27886, where slot 414 begins. That slot's 23 bytes end at
        ' 27909, the last slot's offset.
        Return If(ac(413), Decode(413, 27853, 33))
    End Function
    Public Shared Function 푋푺() As String
        Return If(ac(414), Decode(414, 27886, 23))
    End Function
    Public Shared Function 푋풆() As String
        ' The last slot, index 415. This slice ends at 27909 + 23 = 27932, the minimum length ab
        ' must have. Adding a text means appending bytes at 27932 or beyond, and ac must grow past
        ' 416 elements to hold the new slot.
        Return If(ac(415), Decode(415, 27909, 23))
    End Function
#End Region


End Class
End Namespace
