' Supplies text for table entries 8585 through 8973, one parameterless shared function per entry.
' Each returns the value in kz at its index or, when that is Nothing, the result of la for the
' same index with a start position and a length. The starts form one unbroken chain: every start
' equals the previous start plus the previous length. The 389 entries therefore cover exactly
' 166404 up to 174778, a span of 8374. Nothing here writes kz or calls another accessor, so
' entries can be read in any order and none depends on another having been read first.
Namespace a
    Partial Class fn

        ''' <summary>
        ''' Every accessor has the same shape. It returns the cached slot when that slot is not
        ''' Nothing. Otherwise it asks la for the text at this entry's index, start position and
        ''' length. If's second operand is evaluated only when the first is Nothing, so la is never
        ''' called for a slot that already holds a value. An empty string is not Nothing, so a
        ''' cached empty string is returned as is.
        ''' </summary>
        Public Shared Function 큂큣() As String
            ' None of these accessors writes kz. Whether a later call skips la depends entirely on
            ' what la or other code stores in the slot. If nothing stores it, every call repeats
            ' the read. Two threads calling before the slot is filled can both reach la.
            Return If(kz(8585), la(8585, 166404, 6))
        End Function

        ''' <summary>
        ''' 166404 + 6 = 166410, and this entry's 7 brings the next start to 166417.
        ''' </summary>
        Public Shared Function 큂쿼() As String
            Return If(kz(8586), la(8586, 166410, 7))
        End Function

        ''' <summary>
        ''' Index 8587 is the third entry here. Its start is 166410 + 7 = 166417, and its length of
        ''' 13 ends the read at 166430, where the entry below picks up.
        ''' </summary>
        Public Shared Function 큂큵() As String
            ' The same index appears twice on this line, once for kz and once for la. Both must
            ' change together: if they differed, the slot checked would not belong to the entry la
            ' is asked to read.
            Return If(kz(8587), la(8587, 166417, 13))
        End Function

        Public Shared Function 큂큃() As String
            ' Lengths alternate between 7 and 13 for six entries, 8586 to 8591. The starts step by
            ' 7 and 13 in turn: 166410, 166417, 166430, 166437, 166450, 166457. The last of them
            ' ends at 166470.
            Return If(kz(8588), la(8588, 166430, 7))
        End Function

        Public Shared Function 큂퀵() As String
            ' Third 13-long read of the alternating group, from 166437 to 166450.
            Return If(kz(8589), la(8589, 166437, 13))
        End Function

        Public Shared Function 큂퀏() As String
            Return If(kz(8590), la(8590, 166450, 7))
        End Function

        Public Shared Function 큂퀐() As String
            Return If(kz(8591), la(8591, 166457, 13))
        End Function

        Public Shared Function 큂큺() As String
            ' Three entries of length 9 follow: 166470 + 9 = 166479, + 9 = 166488, + 9 = 166497.
            ' So 8592 through 8594 start exactly nine apart.
            Return If(kz(8592), la(8592, 166470, 9))
        End Function

        Public Shared Function 큂큲() As String
            Return If(kz(8593), la(8593, 166479, 9))
        End Function

        Public Shared Function 큂퀭() As String
            Return If(kz(8594), la(8594, 166488, 9))
        End Function

        Public Shared Function 큂퀲() As String
            ' Six entries of length 7, 8595 through 8600, step from 166497 to 166532 in sevens.
            ' 166532 + 7 = 166539 is the start of the 11-long entry after them.
            Return If(kz(8595), la(8595, 166497, 7))
        End Function

        Public Shared Function 큂퀷() As String
            ' Second of the six 7-long reads: 166504 + 7 = 166511.
            Return If(kz(8596), la(8596, 166504, 7))
        End Function

        Public Shared Function 큂큨() As String
            Return If(kz(8597), la(8597, 166511, 7))
        End Function

        Public Shared Function 큂큜() As String
            Return If(kz(8598), la(8598, 166518, 7))
        End Function

        Public Shared Function 큂퀰() As String
            Return If(kz(8599), la(8599, 166525, 7))
        End Function

        Public Shared Function 큂큊() As String
            Return If(kz(8600), la(8600, 166532, 7))
        End Function

        Public Shared Function 큂큰() As String
            ' Lengths alternate 11 and 9 across 8601 to 8606, so each pair advances the chain by
            ' 20: 166539 to 166559 to 166579 to 166599.
            Return If(kz(8601), la(8601, 166539, 11))
        End Function

        Public Shared Function 큂퀯() As String
            Return If(kz(8602), la(8602, 166550, 9))
        End Function

        Public Shared Function 큂큸() As String
            Return If(kz(8603), la(8603, 166559, 11))
        End Function

        Public Shared Function 큂큱() As String
            Return If(kz(8604), la(8604, 166570, 9))
        End Function

        Public Shared Function 큂퀟() As String
            ' 166579 + 11 = 166590. Index 8605 is 29 places into the run that began at 8576.
            Return If(kz(8605), la(8605, 166579, 11))
        End Function

        Public Shared Function 큂큶() As String
            Return If(kz(8606), la(8606, 166590, 9))
        End Function

        Public Shared Function 큂퀹() As String
            ' At 17 long, 166599 + 17 = 166616 is the start taken by the 3-long entry just below.
            Return If(kz(8607), la(8607, 166599, 17))
        End Function

        ''' <summary>
        ''' A short entry does not break the chain. 166616 + 3 = 166619, which is exactly where the
        ''' 76-long entry below begins.
        ''' </summary>
        Public Shared Function 큂퀌() As String
            Return If(kz(8608), la(8608, 166616, 3))
        End Function

        ''' <summary>
        ''' 166619 + 76 = 166695, the start of the next entry. A length typed wrong here would shift
        ''' only the reading of this entry. Every later start is written out literally, so an error
        ''' does not propagate downward but does corrupt this text.
        ''' </summary>
        Public Shared Function 큂퀍() As String
            Return If(kz(8609), la(8609, 166619, 76))
        End Function

        Public Shared Function 큂퀦() As String
            ' Index 8610 is 34 places into its run, so its second name character is the 35th in
            ' the shared order. The read covers 166695 up to 166748.
            Return If(kz(8610), la(8610, 166695, 53))
        End Function

        Public Shared Function 큂큎() As String
            Return If(kz(8611), la(8611, 166748, 27))
        End Function

        Public Shared Function 큂퀓() As String
            Return If(kz(8612), la(8612, 166775, 13))
        End Function

        Public Shared Function 큂퀆() As String
            ' A 4-long entry between a 13 and a 5: 166788 + 4 = 166792. The 5-long entry below
            ' ends at 166797, where the 28-long one begins.
            Return If(kz(8613), la(8613, 166788, 4))
        End Function

        Public Shared Function 큂큠() As String
            Return If(kz(8614), la(8614, 166792, 5))
        End Function

        Public Shared Function 큂쿾() As String
            Return If(kz(8615), la(8615, 166797, 28))
        End Function

        Public Shared Function 큂퀔() As String
            ' 6 long from 166825 to 166831. Lengths 6, 8, 6 here step the chain to 166845.
            Return If(kz(8616), la(8616, 166825, 6))
        End Function

        Public Shared Function 큂퀚() As String
            Return If(kz(8617), la(8617, 166831, 8))
        End Function

        Public Shared Function 큂퀎() As String
            Return If(kz(8618), la(8618, 166839, 6))
        End Function

        Public Shared Function 큂퀿() As String
            ' 11 long from 166845 to 166856, followed by a 4-long read to 166860.
            Return If(kz(8619), la(8619, 166845, 11))
        End Function

        Public Shared Function 큂큆() As String
            Return If(kz(8620), la(8620, 166856, 4))
        End Function

        Public Shared Function 큂큤() As String
            Return If(kz(8621), la(8621, 166860, 17))
        End Function

        Public Shared Function 큂퀙() As String
            Return If(kz(8622), la(8622, 166877, 32))
        End Function

        Public Shared Function 큂큙() As String
            ' The 87-long read starting at 166909 ends at 166996. It is the longest read up to
            ' this index.
            Return If(kz(8623), la(8623, 166909, 87))
        End Function

        Public Shared Function 큂큡() As String
            ' Lengths alternate 35 and 37 for 8624 through 8627. The four reads span 35 + 37 + 35
            ' + 37 = 144, from 166996 to 167140.
            Return If(kz(8624), la(8624, 166996, 35))
        End Function

        Public Shared Function 큂큳() As String
            Return If(kz(8625), la(8625, 167031, 37))
        End Function

        Public Shared Function 큂큪() As String
            Return If(kz(8626), la(8626, 167068, 35))
        End Function

        Public Shared Function 큂퀽() As String
            Return If(kz(8627), la(8627, 167103, 37))
        End Function

        Public Shared Function 큂큈() As String
            Return If(kz(8628), la(8628, 167140, 25))
        End Function

        Public Shared Function 큂큘() As String
            ' Two 25-long entries surround a 4-long one: 167140 + 25 = 167165, + 4 = 167169, + 25
            ' = 167194.
            Return If(kz(8629), la(8629, 167165, 4))
        End Function

        Public Shared Function 큂퀕() As String
            Return If(kz(8630), la(8630, 167169, 25))
        End Function

        Public Shared Function 큂퀡() As String
            Return If(kz(8631), la(8631, 167194, 11))
        End Function

        Public Shared Function 큂퀴() As String
            ' Lengths 8, 10, 6, 7 for 8632 to 8635 take the chain from 167205 to 167236, a total
            ' of 31.
            Return If(kz(8632), la(8632, 167205, 8))
        End Function

        Public Shared Function 큂큛() As String
            Return If(kz(8633), la(8633, 167213, 10))
        End Function

        Public Shared Function 큂퀜() As String
            Return If(kz(8634), la(8634, 167223, 6))
        End Function

        Public Shared Function 큂큹() As String
            Return If(kz(8635), la(8635, 167229, 7))
        End Function

        Public Shared Function 큂퀒() As String
            ' Four 8-long entries, 8636 to 8639, start at 167236, 167244, 167252 and 167260. The
            ' last ends at 167268, the start of the 41-long entry.
            Return If(kz(8636), la(8636, 167236, 8))
        End Function

        Public Shared Function 큂퀝() As String
            Return If(kz(8637), la(8637, 167244, 8))
        End Function

        Public Shared Function 큂퀠() As String
            Return If(kz(8638), la(8638, 167252, 8))
        End Function

        Public Shared Function 큂큐() As String
            Return If(kz(8639), la(8639, 167260, 8))
        End Function

        Public Shared Function 큂퀤() As String
            ' 41 long from 167268 reaches 167309. Index 8640 is 64 places into its run, halfway
            ' through the 128 names sharing the first character.
            Return If(kz(8640), la(8640, 167268, 41))
        End Function

        Public Shared Function 큂퀛() As String
            Return If(kz(8641), la(8641, 167309, 12))
        End Function

        Public Shared Function 큂퀗() As String
            Return If(kz(8642), la(8642, 167321, 11))
        End Function

        Public Shared Function 큂큂() As String
            ' This name repeats its first character as its second. Index 8643 is 67 places into
            ' the run, and the run itself is number 67, since 8576 = 67 × 128. In this block, a
            ' run's first character is the order's character at the position equal to the run
            ' number. 퀧퀧 at 8772 and 큖큖 at 8901 show the same for runs 68 and 69, and 큖퀁 at
            ' position 70 matches run 70.
            Return If(kz(8643), la(8643, 167332, 10))
        End Function

        Public Shared Function 큂퀧() As String
            Return If(kz(8644), la(8644, 167342, 8))
        End Function

        Public Shared Function 큂큖() As String
            ' Three 9-long entries start at 167350, 167359 and 167368, ending at 167377, where a
            ' 47-long read starts.
            Return If(kz(8645), la(8645, 167350, 9))
        End Function

        Public Shared Function 큂퀁() As String
            Return If(kz(8646), la(8646, 167359, 9))
        End Function

        Public Shared Function 큂큢() As String
            Return If(kz(8647), la(8647, 167368, 9))
        End Function

        Public Shared Function 큂퀖() As String
            Return If(kz(8648), la(8648, 167377, 47))
        End Function

        Public Shared Function 큂큋() As String
            ' 17 then 16: 167424 to 167441 to 167457.
            Return If(kz(8649), la(8649, 167424, 17))
        End Function

        Public Shared Function 큂퀻() As String
            Return If(kz(8650), la(8650, 167441, 16))
        End Function

        Public Shared Function 큂큟() As String
            Return If(kz(8651), la(8651, 167457, 44))
        End Function

        Public Shared Function 큂퀱() As String
            ' 44 then 33: 167457 + 44 = 167501 and 167501 + 33 = 167534, which is the first of the
            ' two 1-long entries below.
            Return If(kz(8652), la(8652, 167501, 33))
        End Function

        ''' <summary>
        ''' A length of 1 still advances the chain by one. This entry and the next cover 167534 and
        ''' 167535, and the one after starts at 167536.
        ''' </summary>
        Public Shared Function 큂퀄() As String
            Return If(kz(8653), la(8653, 167534, 1))
        End Function

        Public Shared Function 큂큯() As String
            Return If(kz(8654), la(8654, 167535, 1))
        End Function

        Public Shared Function 큂큇() As String
            ' After the two single-length entries the chain resumes at 167536, and 13 more brings
            ' it to 167549.
            Return If(kz(8655), la(8655, 167536, 13))
        End Function

        Public Shared Function 큂퀸() As String
            Return If(kz(8656), la(8656, 167549, 33))
        End Function

        Public Shared Function 큂큍() As String
            Return If(kz(8657), la(8657, 167582, 54))
        End Function

        Public Shared Function 큂퀶() As String
            ' Lengths climb 33, 54, 70 here and then 158. The starts run 167549, 167582, 167636,
            ' 167706, each the previous start plus its length.
            Return If(kz(8658), la(8658, 167636, 70))
        End Function

        ''' <summary>
        ''' This is the longest entry in this block. 167706 + 158 = 167864, the start of the
        ''' following entry.
        ''' </summary>
        Public Shared Function 큂퀣() As String
            Return If(kz(8659), la(8659, 167706, 158))
        End Function

        Public Shared Function 큂퀮() As String
            Return If(kz(8660), la(8660, 167864, 84))
        End Function

        Public Shared Function 큂큩() As String
            ' After the 158-long read come 84 and 77: 167864 + 84 = 167948 and 167948 + 77 =
            ' 168025.
            Return If(kz(8661), la(8661, 167948, 77))
        End Function

        Public Shared Function 큂큄() As String
            Return If(kz(8662), la(8662, 168025, 54))
        End Function

        Public Shared Function 큂큏() As String
            ' 23 long from 168079 to 168102.
            Return If(kz(8663), la(8663, 168079, 23))
        End Function

        Public Shared Function 큂큚() As String
            Return If(kz(8664), la(8664, 168102, 37))
        End Function

        Public Shared Function 큂퀃() As String
            Return If(kz(8665), la(8665, 168139, 32))
        End Function

        Public Shared Function 큂퀼() As String
            ' At 8666 the start is 168171, and the 40 requested end at 168211, the next start.
            Return If(kz(8666), la(8666, 168171, 40))
        End Function

        Public Shared Function 큂큀() As String
            Return If(kz(8667), la(8667, 168211, 30))
        End Function

        Public Shared Function 큂퀑() As String
            ' 28 long: 168241 + 28 = 168269. Index 8668 is 92 into its run.
            Return If(kz(8668), la(8668, 168241, 28))
        End Function

        Public Shared Function 큂큷() As String
            Return If(kz(8669), la(8669, 168269, 11))
        End Function

        Public Shared Function 큂큑() As String
            Return If(kz(8670), la(8670, 168280, 14))
        End Function

        Public Shared Function 큂퀩() As String
            ' Equal lengths at different indices still read different spans. 8657, 8662 and 8671
            ' are all 54 long but start at 167582, 168025 and 168294.
            Return If(kz(8671), la(8671, 168294, 54))
        End Function

        Public Shared Function 큂큧() As String
            Return If(kz(8672), la(8672, 168348, 35))
        End Function

        Public Shared Function 큂큫() As String
            Return If(kz(8673), la(8673, 168383, 30))
        End Function

        Public Shared Function 큂퀪() As String
            ' 6 long: 168413 to 168419.
            Return If(kz(8674), la(8674, 168413, 6))
        End Function

        Public Shared Function 큂퀢() As String
            Return If(kz(8675), la(8675, 168419, 15))
        End Function

        Public Shared Function 큂퀊() As String
            ' 168434 + 29 = 168463. Nothing rounds or aligns the starts, so the next one takes the
            ' exact sum.
            Return If(kz(8676), la(8676, 168434, 29))
        End Function

        Public Shared Function 큂퀥() As String
            Return If(kz(8677), la(8677, 168463, 37))
        End Function

        Public Shared Function 큂퀨() As String
            Return If(kz(8678), la(8678, 168500, 26))
        End Function

        Public Shared Function 큂퀾() As String
            Return If(kz(8679), la(8679, 168526, 18))
        End Function

        Public Shared Function 큂큥() As String
            Return If(kz(8680), la(8680, 168544, 33))
        End Function

        Public Shared Function 큂큔() As String
            Return If(kz(8681), la(8681, 168577, 36))
        End Function

        Public Shared Function 큂퀳() As String
            ' 30 long from 168613 to 168643, then 31 to 168674.
            Return If(kz(8682), la(8682, 168613, 30))
        End Function

        Public Shared Function 큂쿽() As String
            Return If(kz(8683), la(8683, 168643, 31))
        End Function

        Public Shared Function 큂크() As String
            Return If(kz(8684), la(8684, 168674, 15))
        End Function

        Public Shared Function 큂쿻() As String
            ' A 4-long entry sits between a 15 and a 23: 168674 + 15 = 168689, and 168689 + 4 =
            ' 168693.
            Return If(kz(8685), la(8685, 168689, 4))
        End Function

        Public Shared Function 큂큒() As String
            Return If(kz(8686), la(8686, 168693, 23))
        End Function

        Public Shared Function 큂퀇() As String
            Return If(kz(8687), la(8687, 168716, 41))
        End Function

        Public Shared Function 큂퀋() As String
            ' 47 long from 168757 ends at 168804. The same length appears at 8648, whose read runs
            ' from 167377 to 167424.
            Return If(kz(8688), la(8688, 168757, 47))
        End Function

        Public Shared Function 큂큗() As String
            Return If(kz(8689), la(8689, 168804, 12))
        End Function

        Public Shared Function 큂큅() As String
            Return If(kz(8690), la(8690, 168816, 7))
        End Function

        Public Shared Function 큂퀞() As String
            Return If(kz(8691), la(8691, 168823, 8))
        End Function

        Public Shared Function 큂쿿() As String
            ' 19 then 20: 168831 to 168850 to 168870.
            Return If(kz(8692), la(8692, 168831, 19))
        End Function

        Public Shared Function 큂퀺() As String
            Return If(kz(8693), la(8693, 168850, 20))
        End Function

        Public Shared Function 큂큮() As String
            Return If(kz(8694), la(8694, 168870, 14))
        End Function

        Public Shared Function 큂퀉() As String
            ' Two 14-long entries: 168870 to 168884 and 168884 to 168898.
            Return If(kz(8695), la(8695, 168884, 14))
        End Function

        Public Shared Function 큂큦() As String
            Return If(kz(8696), la(8696, 168898, 8))
        End Function

        Public Shared Function 큂큁() As String
            Return If(kz(8697), la(8697, 168906, 11))
        End Function

        Public Shared Function 큂퀬() As String
            ' 32 long: 168917 + 32 = 168949.
            Return If(kz(8698), la(8698, 168917, 32))
        End Function

        Public Shared Function 큂퀅() As String
            Return If(kz(8699), la(8699, 168949, 10))
        End Function

        Public Shared Function 큂큌() As String
            Return If(kz(8700), la(8700, 168959, 12))
        End Function

        Public Shared Function 큂큉() As String
            ' Index 8701 is 125 places into its run, three short of the 128 that close it. The
            ' entries 8702 and 8703 below are the last two of that run.
            Return If(kz(8701), la(8701, 168971, 22))
        End Function

        Public Shared Function 큂큝() As String
            Return If(kz(8702), la(8702, 168993, 26))
        End Function

        Public Shared Function 큂큭() As String
            ' Final entry of the first run: 8703 - 8576 = 127, the last position in the order of
            ' 128.
            Return If(kz(8703), la(8703, 169019, 31))
        End Function

        ''' <summary>
        ''' The index reaches 8704 here and the first character of the accessor names changes. Each
        ''' run of 128 consecutive indices shares one first character. Within every run, the second
        ''' characters follow the same fixed order, starting with the one used here. The run above
        ''' began partway through that order at index 8585, which is 9 places into the run starting
        ''' at 8576, so its first name uses the tenth character of the order. Given a name, its
        ''' index is the run's base plus the second character's position in that order.
        ''' </summary>
        Public Shared Function 퀧큕() As String
            ' The chain carries across the run boundary. The previous entry ended at 169019 + 31 =
            ' 169050, where this one starts.
            Return If(kz(8704), la(8704, 169050, 93))
        End Function

        Public Shared Function 퀧퀫() As String
            ' Each name of this run is 퀧 followed by the order's character at position index -
            ' 8704. For 퀧퀫, 8705 - 8704 = 1, the second character of the order. The read runs
            ' 169143 to 169162.
            Return If(kz(8705), la(8705, 169143, 19))
        End Function

        Public Shared Function 퀧퀘() As String
            Return If(kz(8706), la(8706, 169162, 13))
        End Function

        Public Shared Function 퀧퀈() As String
            Return If(kz(8707), la(8707, 169175, 36))
        End Function

        Public Shared Function 퀧퀀() As String
            ' 60 long from 169211 to 169271. Together with the 49 below, these two reads cover 109
            ' positions, ending at 169320.
            Return If(kz(8708), la(8708, 169211, 60))
        End Function

        Public Shared Function 퀧큓() As String
            Return If(kz(8709), la(8709, 169271, 49))
        End Function

        Public Shared Function 퀧퀂() As String
            ' 10 long from 169320 to 169330. Index 8710 is position 6 of the order.
            Return If(kz(8710), la(8710, 169320, 10))
        End Function

        Public Shared Function 퀧클() As String
            Return If(kz(8711), la(8711, 169330, 18))
        End Function

        Public Shared Function 퀧큞() As String
            Return If(kz(8712), la(8712, 169348, 56))
        End Function

        Public Shared Function 퀧큣() As String
            ' 퀧큣 at 8713 is position 9, the same second character as 큂큣, the block's first
            ' accessor at 8585. 8713 - 8585 = 128, one full run apart.
            Return If(kz(8713), la(8713, 169404, 7))
        End Function

        Public Shared Function 퀧쿼() As String
            ' 7 long twice: 169404 + 7 = 169411 and 169411 + 7 = 169418.
            Return If(kz(8714), la(8714, 169411, 7))
        End Function

        Public Shared Function 퀧큵() As String
            Return If(kz(8715), la(8715, 169418, 12))
        End Function

        Public Shared Function 퀧큃() As String
            Return If(kz(8716), la(8716, 169430, 10))
        End Function

        Public Shared Function 퀧퀵() As String
            Return If(kz(8717), la(8717, 169440, 48))
        End Function

        Public Shared Function 퀧퀏() As String
            ' 48 and 59 take the chain from 169440 to 169488 to 169547.
            Return If(kz(8718), la(8718, 169488, 59))
        End Function

        Public Shared Function 퀧퀐() As String
            Return If(kz(8719), la(8719, 169547, 35))
        End Function

        Public Shared Function 퀧큺() As String
            ' 36 then 40: 169582 to 169618 to 169658.
            Return If(kz(8720), la(8720, 169582, 36))
        End Function

        Public Shared Function 퀧큲() As String
            Return If(kz(8721), la(8721, 169618, 40))
        End Function

        Public Shared Function 퀧퀭() As String
            Return If(kz(8722), la(8722, 169658, 9))
        End Function

        Public Shared Function 퀧퀲() As String
            ' 46 long: 169667 + 46 = 169713.
            Return If(kz(8723), la(8723, 169667, 46))
        End Function

        Public Shared Function 퀧퀷() As String
            Return If(kz(8724), la(8724, 169713, 18))
        End Function

        Public Shared Function 퀧큨() As String
            ' 42 long from 169731 to 169773.
            Return If(kz(8725), la(8725, 169731, 42))
        End Function

        Public Shared Function 퀧큜() As String
            Return If(kz(8726), la(8726, 169773, 12))
        End Function

        Public Shared Function 퀧퀰() As String
            Return If(kz(8727), la(8727, 169785, 11))
        End Function

        Public Shared Function 퀧큊() As String
            Return If(kz(8728), la(8728, 169796, 15))
        End Function

        Public Shared Function 퀧큰() As String
            ' Two 15-long reads: 169796 to 169811 and 169811 to 169826.
            Return If(kz(8729), la(8729, 169811, 15))
        End Function

        Public Shared Function 퀧퀯() As String
            Return If(kz(8730), la(8730, 169826, 40))
        End Function

        Public Shared Function 퀧큸() As String
            Return If(kz(8731), la(8731, 169866, 29))
        End Function

        Public Shared Function 퀧큱() As String
            ' 12 long from 169895 to 169907, then 33 to 169940, where the 2-long entry sits.
            Return If(kz(8732), la(8732, 169895, 12))
        End Function

        Public Shared Function 퀧퀟() As String
            Return If(kz(8733), la(8733, 169907, 33))
        End Function

        ''' <summary>
        ''' Two-unit entry: 169940 + 2 = 169942, the next start.
        ''' </summary>
        Public Shared Function 퀧큶() As String
            Return If(kz(8734), la(8734, 169940, 2))
        End Function

        Public Shared Function 퀧퀹() As String
            ' After the two-unit entry the chain resumes at 169942, and 35 more reaches 169977.
            Return If(kz(8735), la(8735, 169942, 35))
        End Function

        Public Shared Function 퀧퀌() As String
            Return If(kz(8736), la(8736, 169977, 33))
        End Function

        Public Shared Function 퀧퀍() As String
            Return If(kz(8737), la(8737, 170010, 47))
        End Function

        Public Shared Function 퀧퀦() As String
            ' 28 long from 170057 to 170085. Index 8738 is 34 into its run, the same position as
            ' 큂퀦 at 8610.
            Return If(kz(8738), la(8738, 170057, 28))
        End Function

        Public Shared Function 퀧큎() As String
            Return If(kz(8739), la(8739, 170085, 34))
        End Function

        Public Shared Function 퀧퀓() As String
            Return If(kz(8740), la(8740, 170119, 40))
        End Function

        Public Shared Function 퀧퀆() As String
            ' 46 long from 170159 to 170205. It matches the length at 8723 but starts elsewhere.
            Return If(kz(8741), la(8741, 170159, 46))
        End Function

        Public Shared Function 퀧큠() As String
            Return If(kz(8742), la(8742, 170205, 10))
        End Function

        Public Shared Function 퀧쿾() As String
            Return If(kz(8743), la(8743, 170215, 17))
        End Function

        Public Shared Function 퀧퀔() As String
            Return If(kz(8744), la(8744, 170232, 28))
        End Function

        Public Shared Function 퀧퀚() As String
            Return If(kz(8745), la(8745, 170260, 36))
        End Function

        Public Shared Function 퀧퀎() As String
            ' 4 long: 170296 + 4 = 170300, then 8 more to 170308 for the entry after.
            Return If(kz(8746), la(8746, 170296, 4))
        End Function

        Public Shared Function 퀧퀿() As String
            Return If(kz(8747), la(8747, 170300, 8))
        End Function

        Public Shared Function 퀧큆() As String
            ' 52 long from 170308 ends at 170360.
            Return If(kz(8748), la(8748, 170308, 52))
        End Function

        Public Shared Function 퀧큤() As String
            Return If(kz(8749), la(8749, 170360, 34))
        End Function

        Public Shared Function 퀧퀙() As String
            Return If(kz(8750), la(8750, 170394, 23))
        End Function

        Public Shared Function 퀧큙() As String
            ' 28 long: 170417 + 28 = 170445.
            Return If(kz(8751), la(8751, 170417, 28))
        End Function

        Public Shared Function 퀧큡() As String
            Return If(kz(8752), la(8752, 170445, 49))
        End Function

        Public Shared Function 퀧큳() As String
            Return If(kz(8753), la(8753, 170494, 30))
        End Function

        Public Shared Function 퀧큪() As String
            Return If(kz(8754), la(8754, 170524, 44))
        End Function

        Public Shared Function 퀧퀽() As String
            ' Index 8755 is 51 into its run: 170568 + 38 = 170606.
            Return If(kz(8755), la(8755, 170568, 38))
        End Function

        Public Shared Function 퀧큈() As String
            Return If(kz(8756), la(8756, 170606, 15))
        End Function

        Public Shared Function 퀧큘() As String
            Return If(kz(8757), la(8757, 170621, 13))
        End Function

        Public Shared Function 퀧퀕() As String
            Return If(kz(8758), la(8758, 170634, 15))
        End Function

        Public Shared Function 퀧퀡() As String
            Return If(kz(8759), la(8759, 170649, 14))
        End Function

        Public Shared Function 퀧퀴() As String
            ' 23 then 24: 170663 to 170686 to 170710.
            Return If(kz(8760), la(8760, 170663, 23))
        End Function

        Public Shared Function 퀧큛() As String
            Return If(kz(8761), la(8761, 170686, 24))
        End Function

        Public Shared Function 퀧퀜() As String
            Return If(kz(8762), la(8762, 170710, 12))
        End Function

        Public Shared Function 퀧큹() As String
            Return If(kz(8763), la(8763, 170722, 16))
        End Function

        Public Shared Function 퀧퀒() As String
            Return If(kz(8764), la(8764, 170738, 7))
        End Function

        Public Shared Function 퀧퀝() As String
            ' 16 long, like the entries at 8763 and 8771. Each advances the chain by 16 from its
            ' own start, here 170745 to 170761.
            Return If(kz(8765), la(8765, 170745, 16))
        End Function

        Public Shared Function 퀧퀠() As String
            Return If(kz(8766), la(8766, 170761, 34))
        End Function

        Public Shared Function 퀧큐() As String
            Return If(kz(8767), la(8767, 170795, 31))
        End Function

        Public Shared Function 퀧퀤() As String
            Return If(kz(8768), la(8768, 170826, 32))
        End Function

        Public Shared Function 퀧퀛() As String
            ' 9 long from 170858 to 170867.
            Return If(kz(8769), la(8769, 170858, 9))
        End Function

        Public Shared Function 퀧퀗() As String
            Return If(kz(8770), la(8770, 170867, 12))
        End Function

        Public Shared Function 퀧큂() As String
            Return If(kz(8771), la(8771, 170879, 16))
        End Function

        Public Shared Function 퀧퀧() As String
            ' 퀧퀧 at 8772 is position 68, and its second character repeats the run's first because
            ' this is run 68: 8704 = 68 × 128. 170895 + 7 = 170902.
            Return If(kz(8772), la(8772, 170895, 7))
        End Function

        Public Shared Function 퀧큖() As String
            Return If(kz(8773), la(8773, 170902, 37))
        End Function

        Public Shared Function 퀧퀁() As String
            ' 50 long from 170939 to 170989.
            Return If(kz(8774), la(8774, 170939, 50))
        End Function

        Public Shared Function 퀧큢() As String
            Return If(kz(8775), la(8775, 170989, 39))
        End Function

        Public Shared Function 퀧퀖() As String
            Return If(kz(8776), la(8776, 171028, 9))
        End Function

        Public Shared Function 퀧큋() As String
            Return If(kz(8777), la(8777, 171037, 18))
        End Function

        Public Shared Function 퀧퀻() As String
            Return If(kz(8778), la(8778, 171055, 7))
        End Function

        Public Shared Function 퀧큟() As String
            Return If(kz(8779), la(8779, 171062, 8))
        End Function

        Public Shared Function 퀧퀱() As String
            ' 16 long from 171070 to 171086.
            Return If(kz(8780), la(8780, 171070, 16))
        End Function

        Public Shared Function 퀧퀄() As String
            Return If(kz(8781), la(8781, 171086, 35))
        End Function

        Public Shared Function 퀧큯() As String
            Return If(kz(8782), la(8782, 171121, 34))
        End Function

        Public Shared Function 퀧큇() As String
            Return If(kz(8783), la(8783, 171155, 16))
        End Function

        Public Shared Function 퀧퀸() As String
            ' 56 long from 171171 ends at 171227. Index 8784 is 80 places into its run.
            Return If(kz(8784), la(8784, 171171, 56))
        End Function

        Public Shared Function 퀧큍() As String
            Return If(kz(8785), la(8785, 171227, 14))
        End Function

        Public Shared Function 퀧퀶() As String
            Return If(kz(8786), la(8786, 171241, 12))
        End Function

        Public Shared Function 퀧퀣() As String
            Return If(kz(8787), la(8787, 171253, 45))
        End Function

        Public Shared Function 퀧퀮() As String
            ' 45 then 5: 171253 + 45 = 171298 and 171298 + 5 = 171303.
            Return If(kz(8788), la(8788, 171298, 5))
        End Function

        Public Shared Function 퀧큩() As String
            Return If(kz(8789), la(8789, 171303, 17))
        End Function

        Public Shared Function 퀧큄() As String
            Return If(kz(8790), la(8790, 171320, 37))
        End Function

        Public Shared Function 퀧큏() As String
            Return If(kz(8791), la(8791, 171357, 8))
        End Function

        Public Shared Function 퀧큚() As String
            ' 4 long from 171365 to 171369. It is one of two 4-long reads in this run, the other
            ' at 8746.
            Return If(kz(8792), la(8792, 171365, 4))
        End Function

        Public Shared Function 퀧퀃() As String
            Return If(kz(8793), la(8793, 171369, 21))
        End Function

        Public Shared Function 퀧퀼() As String
            ' Lengths 12, 14, 14 from 8794 to 8796 go 171390, 171402, 171416, 171430.
            Return If(kz(8794), la(8794, 171390, 12))
        End Function

        Public Shared Function 퀧큀() As String
            Return If(kz(8795), la(8795, 171402, 14))
        End Function

        Public Shared Function 퀧퀑() As String
            Return If(kz(8796), la(8796, 171416, 14))
        End Function

        Public Shared Function 퀧큷() As String
            Return If(kz(8797), la(8797, 171430, 19))
        End Function

        Public Shared Function 퀧큑() As String
            Return If(kz(8798), la(8798, 171449, 21))
        End Function

        Public Shared Function 퀧퀩() As String
            Return If(kz(8799), la(8799, 171470, 12))
        End Function

        Public Shared Function 퀧큧() As String
            Return If(kz(8800), la(8800, 171482, 8))
        End Function

        Public Shared Function 퀧큫() As String
            Return If(kz(8801), la(8801, 171490, 9))
        End Function

        Public Shared Function 퀧퀪() As String
            ' Two 9-long reads: 171490 to 171499 and 171499 to 171508.
            Return If(kz(8802), la(8802, 171499, 9))
        End Function

        Public Shared Function 퀧퀢() As String
            Return If(kz(8803), la(8803, 171508, 19))
        End Function

        Public Shared Function 퀧퀊() As String
            Return If(kz(8804), la(8804, 171527, 7))
        End Function

        Public Shared Function 퀧퀥() As String
            Return If(kz(8805), la(8805, 171534, 13))
        End Function

        Public Shared Function 퀧퀨() As String
            Return If(kz(8806), la(8806, 171547, 17))
        End Function

        Public Shared Function 퀧퀾() As String
            Return If(kz(8807), la(8807, 171564, 21))
        End Function

        Public Shared Function 퀧큥() As String
            Return If(kz(8808), la(8808, 171585, 20))
        End Function

        Public Shared Function 퀧큔() As String
            Return If(kz(8809), la(8809, 171605, 18))
        End Function

        Public Shared Function 퀧퀳() As String
            ' 19 long from 171623 to 171642. Index 8810 is 106 into its run.
            Return If(kz(8810), la(8810, 171623, 19))
        End Function

        Public Shared Function 퀧쿽() As String
            Return If(kz(8811), la(8811, 171642, 17))
        End Function

        Public Shared Function 퀧크() As String
            Return If(kz(8812), la(8812, 171659, 21))
        End Function

        Public Shared Function 퀧쿻() As String
            Return If(kz(8813), la(8813, 171680, 24))
        End Function

        Public Shared Function 퀧큒() As String
            Return If(kz(8814), la(8814, 171704, 11))
        End Function

        Public Shared Function 퀧퀇() As String
            Return If(kz(8815), la(8815, 171715, 14))
        End Function

        Public Shared Function 퀧퀋() As String
            Return If(kz(8816), la(8816, 171729, 24))
        End Function

        Public Shared Function 퀧큗() As String
            Return If(kz(8817), la(8817, 171753, 14))
        End Function

        Public Shared Function 퀧큅() As String
            Return If(kz(8818), la(8818, 171767, 12))
        End Function

        Public Shared Function 퀧퀞() As String
            Return If(kz(8819), la(8819, 171779, 24))
        End Function

        Public Shared Function 퀧쿿() As String
            Return If(kz(8820), la(8820, 171803, 10))
        End Function

        Public Shared Function 퀧퀺() As String
            ' Two 10-long reads: 171803 to 171813 and 171813 to 171823.
            Return If(kz(8821), la(8821, 171813, 10))
        End Function

        Public Shared Function 퀧큮() As String
            Return If(kz(8822), la(8822, 171823, 25))
        End Function

        Public Shared Function 퀧퀉() As String
            Return If(kz(8823), la(8823, 171848, 15))
        End Function

        Public Shared Function 퀧큦() As String
            Return If(kz(8824), la(8824, 171863, 11))
        End Function

        Public Shared Function 퀧큁() As String
            ' 12 long from 171874 to 171886, then 6 to 171892.
            Return If(kz(8825), la(8825, 171874, 12))
        End Function

        Public Shared Function 퀧퀬() As String
            Return If(kz(8826), la(8826, 171886, 6))
        End Function

        Public Shared Function 퀧퀅() As String
            Return If(kz(8827), la(8827, 171892, 15))
        End Function

        Public Shared Function 퀧큌() As String
            Return If(kz(8828), la(8828, 171907, 16))
        End Function

        Public Shared Function 퀧큉() As String
            Return If(kz(8829), la(8829, 171923, 11))
        End Function

        Public Shared Function 퀧큝() As String
            Return If(kz(8830), la(8830, 171934, 19))
        End Function

        Public Shared Function 퀧큭() As String
            ' Last entry of run 68: 8831 - 8704 = 127. Its read ends at 171966.
            Return If(kz(8831), la(8831, 171953, 13))
        End Function

        ''' <summary>
        ''' New run at index 8832 = 69 × 128, with the same second-character order as the run above.
        ''' The previous entry ended at 171953 + 13 = 171966.
        ''' </summary>
        Public Shared Function 큖큕() As String
            Return If(kz(8832), la(8832, 171966, 9))
        End Function

        Public Shared Function 큖퀫() As String
            ' 큖퀫 sits at position 1 of run 69, so its index is 8832 + 1 = 8833. The read runs
            ' 171975 to 172001.
            Return If(kz(8833), la(8833, 171975, 26))
        End Function

        Public Shared Function 큖퀘() As String
            Return If(kz(8834), la(8834, 172001, 23))
        End Function

        Public Shared Function 큖퀈() As String
            Return If(kz(8835), la(8835, 172024, 24))
        End Function

        Public Shared Function 큖퀀() As String
            Return If(kz(8836), la(8836, 172048, 38))
        End Function

        Public Shared Function 큖큓() As String
            Return If(kz(8837), la(8837, 172086, 30))
        End Function

        Public Shared Function 큖퀂() As String
            ' 63 long from 172116 to 172179. It is the longest read in this run before the two
            ' 150-long entries further down.
            Return If(kz(8838), la(8838, 172116, 63))
        End Function

        Public Shared Function 큖클() As String
            Return If(kz(8839), la(8839, 172179, 17))
        End Function

        Public Shared Function 큖큞() As String
            Return If(kz(8840), la(8840, 172196, 16))
        End Function

        Public Shared Function 큖큣() As String
            Return If(kz(8841), la(8841, 172212, 22))
        End Function

        Public Shared Function 큖쿼() As String
            Return If(kz(8842), la(8842, 172234, 36))
        End Function

        Public Shared Function 큖큵() As String
            Return If(kz(8843), la(8843, 172270, 6))
        End Function

        Public Shared Function 큖큃() As String
            ' 26 long from 172276 to 172302.
            Return If(kz(8844), la(8844, 172276, 26))
        End Function

        Public Shared Function 큖퀵() As String
            Return If(kz(8845), la(8845, 172302, 20))
        End Function

        Public Shared Function 큖퀏() As String
            Return If(kz(8846), la(8846, 172322, 23))
        End Function

        Public Shared Function 큖퀐() As String
            Return If(kz(8847), la(8847, 172345, 25))
        End Function

        Public Shared Function 큖큺() As String
            Return If(kz(8848), la(8848, 172370, 14))
        End Function

        Public Shared Function 큖큲() As String
            ' 27 long: 172384 + 27 = 172411.
            Return If(kz(8849), la(8849, 172384, 27))
        End Function

        Public Shared Function 큖퀭() As String
            Return If(kz(8850), la(8850, 172411, 15))
        End Function

        Public Shared Function 큖퀲() As String
            ' 34 long: 172426 + 34 = 172460, where the four 2-long entries begin.
            Return If(kz(8851), la(8851, 172426, 34))
        End Function

        ''' <summary>
        ''' Four consecutive entries of length 2 occupy 172460 through 172467. The 3-long entry that
        ''' follows therefore starts at 172468.
        ''' </summary>
        Public Shared Function 큖퀷() As String
            Return If(kz(8852), la(8852, 172460, 2))
        End Function

        Public Shared Function 큖큨() As String
            Return If(kz(8853), la(8853, 172462, 2))
        End Function

        Public Shared Function 큖큜() As String
            ' Third of the 2-long entries: 172464 to 172466.
            Return If(kz(8854), la(8854, 172464, 2))
        End Function

        Public Shared Function 큖퀰() As String
            Return If(kz(8855), la(8855, 172466, 2))
        End Function

        ''' <summary>
        ''' 172468 + 3 = 172471. The 6-long entry that follows starts there and ends at 172477.
        ''' </summary>
        Public Shared Function 큖큊() As String
            Return If(kz(8856), la(8856, 172468, 3))
        End Function

        Public Shared Function 큖큰() As String
            Return If(kz(8857), la(8857, 172471, 6))
        End Function

        Public Shared Function 큖퀯() As String
            ' 3 long after the 6-long one: 172477 + 3 = 172480.
            Return If(kz(8858), la(8858, 172477, 3))
        End Function

        Public Shared Function 큖큸() As String
            Return If(kz(8859), la(8859, 172480, 11))
        End Function

        Public Shared Function 큖큱() As String
            ' 19 long from 172491 to 172510.
            Return If(kz(8860), la(8860, 172491, 19))
        End Function

        Public Shared Function 큖퀟() As String
            Return If(kz(8861), la(8861, 172510, 14))
        End Function

        Public Shared Function 큖큶() As String
            Return If(kz(8862), la(8862, 172524, 14))
        End Function

        Public Shared Function 큖퀹() As String
            Return If(kz(8863), la(8863, 172538, 12))
        End Function

        Public Shared Function 큖퀌() As String
            ' 20 long from 172550 ends at 172570, the start of two 10-long reads.
            Return If(kz(8864), la(8864, 172550, 20))
        End Function

        Public Shared Function 큖퀍() As String
            Return If(kz(8865), la(8865, 172570, 10))
        End Function

        Public Shared Function 큖퀦() As String
            ' 10 long: 172580 + 10 = 172590.
            Return If(kz(8866), la(8866, 172580, 10))
        End Function

        Public Shared Function 큖큎() As String
            Return If(kz(8867), la(8867, 172590, 9))
        End Function

        Public Shared Function 큖퀓() As String
            Return If(kz(8868), la(8868, 172599, 8))
        End Function

        Public Shared Function 큖퀆() As String
            ' Lengths 9, 8, 7 in a row from 8867 to 8869 walk the chain 172590, 172599, 172607,
            ' 172614.
            Return If(kz(8869), la(8869, 172607, 7))
        End Function

        Public Shared Function 큖큠() As String
            Return If(kz(8870), la(8870, 172614, 15))
        End Function

        Public Shared Function 큖쿾() As String
            Return If(kz(8871), la(8871, 172629, 20))
        End Function

        Public Shared Function 큖퀔() As String
            Return If(kz(8872), la(8872, 172649, 10))
        End Function

        Public Shared Function 큖퀚() As String
            Return If(kz(8873), la(8873, 172659, 7))
        End Function

        Public Shared Function 큖퀎() As String
            Return If(kz(8874), la(8874, 172666, 21))
        End Function

        Public Shared Function 큖퀿() As String
            ' 18 long from 172687 to 172705.
            Return If(kz(8875), la(8875, 172687, 18))
        End Function

        Public Shared Function 큖큆() As String
            Return If(kz(8876), la(8876, 172705, 23))
        End Function

        Public Shared Function 큖큤() As String
            Return If(kz(8877), la(8877, 172728, 4))
        End Function

        Public Shared Function 큖퀙() As String
            Return If(kz(8878), la(8878, 172732, 22))
        End Function

        Public Shared Function 큖큙() As String
            Return If(kz(8879), la(8879, 172754, 16))
        End Function

        Public Shared Function 큖큡() As String
            ' 21 then 17: 172770 to 172791 to 172808.
            Return If(kz(8880), la(8880, 172770, 21))
        End Function

        Public Shared Function 큖큳() As String
            Return If(kz(8881), la(8881, 172791, 17))
        End Function

        Public Shared Function 큖큪() As String
            Return If(kz(8882), la(8882, 172808, 10))
        End Function

        Public Shared Function 큖퀽() As String
            Return If(kz(8883), la(8883, 172818, 4))
        End Function

        Public Shared Function 큖큈() As String
            Return If(kz(8884), la(8884, 172822, 10))
        End Function

        Public Shared Function 큖큘() As String
            Return If(kz(8885), la(8885, 172832, 14))
        End Function

        Public Shared Function 큖퀕() As String
            Return If(kz(8886), la(8886, 172846, 12))
        End Function

        Public Shared Function 큖퀡() As String
            ' Lengths alternate 14 and 12 from 8885 to 8889. The starts run 172832, 172846,
            ' 172858, 172872, 172884, ending at 172898.
            Return If(kz(8887), la(8887, 172858, 14))
        End Function

        Public Shared Function 큖퀴() As String
            Return If(kz(8888), la(8888, 172872, 12))
        End Function

        Public Shared Function 큖큛() As String
            Return If(kz(8889), la(8889, 172884, 14))
        End Function

        Public Shared Function 큖퀜() As String
            Return If(kz(8890), la(8890, 172898, 11))
        End Function

        Public Shared Function 큖큹() As String
            Return If(kz(8891), la(8891, 172909, 7))
        End Function

        Public Shared Function 큖퀒() As String
            Return If(kz(8892), la(8892, 172916, 12))
        End Function

        Public Shared Function 큖퀝() As String
            Return If(kz(8893), la(8893, 172928, 17))
        End Function

        Public Shared Function 큖퀠() As String
            Return If(kz(8894), la(8894, 172945, 12))
        End Function

        Public Shared Function 큖큐() As String
            ' 13 long: 172957 + 13 = 172970.
            Return If(kz(8895), la(8895, 172957, 13))
        End Function

        Public Shared Function 큖퀤() As String
            Return If(kz(8896), la(8896, 172970, 18))
        End Function

        Public Shared Function 큖퀛() As String
            Return If(kz(8897), la(8897, 172988, 13))
        End Function

        Public Shared Function 큖퀗() As String
            Return If(kz(8898), la(8898, 173001, 14))
        End Function

        Public Shared Function 큖큂() As String
            Return If(kz(8899), la(8899, 173015, 16))
        End Function

        Public Shared Function 큖퀧() As String
            Return If(kz(8900), la(8900, 173031, 11))
        End Function

        Public Shared Function 큖큖() As String
            ' 큖퀧 at 8900 and 큖큖 at 8901 are positions 68 and 69. The second repeats its run's
            ' first character because 8832 = 69 × 128. The reads go 173031 to 173042 to 173048.
            Return If(kz(8901), la(8901, 173042, 6))
        End Function

        Public Shared Function 큖퀁() As String
            Return If(kz(8902), la(8902, 173048, 4))
        End Function

        Public Shared Function 큖큢() As String
            ' 39 long from 173052 to 173091.
            Return If(kz(8903), la(8903, 173052, 39))
        End Function

        Public Shared Function 큖퀖() As String
            Return If(kz(8904), la(8904, 173091, 17))
        End Function

        Public Shared Function 큖큋() As String
            Return If(kz(8905), la(8905, 173108, 8))
        End Function

        Public Shared Function 큖퀻() As String
            Return If(kz(8906), la(8906, 173116, 9))
        End Function

        Public Shared Function 큖큟() As String
            ' 11 long from 173125 to 173136.
            Return If(kz(8907), la(8907, 173125, 11))
        End Function

        Public Shared Function 큖퀱() As String
            Return If(kz(8908), la(8908, 173136, 20))
        End Function

        Public Shared Function 큖퀄() As String
            Return If(kz(8909), la(8909, 173156, 6))
        End Function

        Public Shared Function 큖큯() As String
            Return If(kz(8910), la(8910, 173162, 4))
        End Function

        Public Shared Function 큖큇() As String
            ' Three 4-long entries, 8910 to 8912, start at 173162, 173166 and 173170. The 5-long
            ' entry after them starts at 173174.
            Return If(kz(8911), la(8911, 173166, 4))
        End Function

        Public Shared Function 큖퀸() As String
            Return If(kz(8912), la(8912, 173170, 4))
        End Function

        Public Shared Function 큖큍() As String
            Return If(kz(8913), la(8913, 173174, 5))
        End Function

        ''' <summary>
        ''' A run of small entries follows. Each start is the previous start plus 4, except where a
        ''' length of 5 appears. 173174 + 5 = 173179 is why this start breaks the step of 4.
        ''' </summary>
        Public Shared Function 큖퀶() As String
            Return If(kz(8914), la(8914, 173179, 4))
        End Function

        Public Shared Function 큖퀣() As String
            Return If(kz(8915), la(8915, 173183, 4))
        End Function

        Public Shared Function 큖퀮() As String
            Return If(kz(8916), la(8916, 173187, 4))
        End Function

        Public Shared Function 큖큩() As String
            Return If(kz(8917), la(8917, 173191, 4))
        End Function

        Public Shared Function 큖큄() As String
            ' The last 4-long entry ended at 173195, which starts this 25-long read. It ends at
            ' 173220.
            Return If(kz(8918), la(8918, 173195, 25))
        End Function

        Public Shared Function 큖큏() As String
            Return If(kz(8919), la(8919, 173220, 7))
        End Function

        ''' <summary>
        ''' This entry and the next are both 150 long. 173227 + 150 = 173377 and 173377 + 150 =
        ''' 173527, each landing on the following start.
        ''' </summary>
        Public Shared Function 큖큚() As String
            Return If(kz(8920), la(8920, 173227, 150))
        End Function

        Public Shared Function 큖퀃() As String
            Return If(kz(8921), la(8921, 173377, 150))
        End Function

        Public Shared Function 큖퀼() As String
            ' 50 long from 173527 to 173577, right after the second 150-long read.
            Return If(kz(8922), la(8922, 173527, 50))
        End Function

        Public Shared Function 큖큀() As String
            Return If(kz(8923), la(8923, 173577, 41))
        End Function

        Public Shared Function 큖퀑() As String
            Return If(kz(8924), la(8924, 173618, 6))
        End Function

        Public Shared Function 큖큷() As String
            ' 7 long: 173624 + 7 = 173631, the first of the six 6-long reads.
            Return If(kz(8925), la(8925, 173624, 7))
        End Function

        ''' <summary>
        ''' Six entries of length 6 run from 173631 to 173666. 173661 + 6 = 173667 is where the
        ''' 3-long entry after them begins.
        ''' </summary>
        Public Shared Function 큖큑() As String
            Return If(kz(8926), la(8926, 173631, 6))
        End Function

        Public Shared Function 큖퀩() As String
            Return If(kz(8927), la(8927, 173637, 6))
        End Function

        Public Shared Function 큖큧() As String
            Return If(kz(8928), la(8928, 173643, 6))
        End Function

        Public Shared Function 큖큫() As String
            Return If(kz(8929), la(8929, 173649, 6))
        End Function

        Public Shared Function 큖퀪() As String
            Return If(kz(8930), la(8930, 173655, 6))
        End Function

        Public Shared Function 큖퀢() As String
            Return If(kz(8931), la(8931, 173661, 6))
        End Function

        Public Shared Function 큖퀊() As String
            ' 3 long: 173667 + 3 = 173670, where a 30-long read begins.
            Return If(kz(8932), la(8932, 173667, 3))
        End Function

        Public Shared Function 큖퀥() As String
            Return If(kz(8933), la(8933, 173670, 30))
        End Function

        Public Shared Function 큖퀨() As String
            Return If(kz(8934), la(8934, 173700, 20))
        End Function

        Public Shared Function 큖퀾() As String
            Return If(kz(8935), la(8935, 173720, 12))
        End Function

        Public Shared Function 큖큥() As String
            ' 52 long from 173732 ends at 173784. 8953 has the same length and reads 174366 to
            ' 174418.
            Return If(kz(8936), la(8936, 173732, 52))
        End Function

        Public Shared Function 큖큔() As String
            Return If(kz(8937), la(8937, 173784, 19))
        End Function

        Public Shared Function 큖퀳() As String
            Return If(kz(8938), la(8938, 173803, 34))
        End Function

        Public Shared Function 큖쿽() As String
            ' 45 then 44: 173837 to 173882 to 173926.
            Return If(kz(8939), la(8939, 173837, 45))
        End Function

        Public Shared Function 큖크() As String
            Return If(kz(8940), la(8940, 173882, 44))
        End Function

        Public Shared Function 큖쿻() As String
            Return If(kz(8941), la(8941, 173926, 49))
        End Function

        Public Shared Function 큖큒() As String
            Return If(kz(8942), la(8942, 173975, 38))
        End Function

        Public Shared Function 큖퀇() As String
            ' Two 49-long reads at 8941 and 8943 are separated by a 38-long one: 173926 to 173975,
            ' 173975 to 174013, 174013 to 174062.
            Return If(kz(8943), la(8943, 174013, 49))
        End Function

        Public Shared Function 큖퀋() As String
            Return If(kz(8944), la(8944, 174062, 27))
        End Function

        Public Shared Function 큖큗() As String
            Return If(kz(8945), la(8945, 174089, 41))
        End Function

        Public Shared Function 큖큅() As String
            Return If(kz(8946), la(8946, 174130, 30))
        End Function

        Public Shared Function 큖퀞() As String
            ' 35 then 39: 174160 to 174195 to 174234.
            Return If(kz(8947), la(8947, 174160, 35))
        End Function

        Public Shared Function 큖쿿() As String
            Return If(kz(8948), la(8948, 174195, 39))
        End Function

        Public Shared Function 큖퀺() As String
            Return If(kz(8949), la(8949, 174234, 7))
        End Function

        Public Shared Function 큖큮() As String
            ' 83 long from 174241 to 174324. It is the longest read in this run apart from the two
            ' 150-long ones.
            Return If(kz(8950), la(8950, 174241, 83))
        End Function

        Public Shared Function 큖퀉() As String
            Return If(kz(8951), la(8951, 174324, 31))
        End Function

        Public Shared Function 큖큦() As String
            Return If(kz(8952), la(8952, 174355, 11))
        End Function

        Public Shared Function 큖큁() As String
            Return If(kz(8953), la(8953, 174366, 52))
        End Function

        Public Shared Function 큖퀬() As String
            ' 37 long from 174418 to 174455.
            Return If(kz(8954), la(8954, 174418, 37))
        End Function

        Public Shared Function 큖퀅() As String
            Return If(kz(8955), la(8955, 174455, 6))
        End Function

        Public Shared Function 큖큌() As String
            Return If(kz(8956), la(8956, 174461, 23))
        End Function

        Public Shared Function 큖큉() As String
            Return If(kz(8957), la(8957, 174484, 28))
        End Function

        Public Shared Function 큖큝() As String
            Return If(kz(8958), la(8958, 174512, 7))
        End Function

        Public Shared Function 큖큭() As String
            ' Last entry of run 69: 8959 - 8832 = 127, and 174519 + 32 = 174551.
            Return If(kz(8959), la(8959, 174519, 32))
        End Function

        ''' <summary>
        ''' New run at index 8960 = 70 × 128, again restarting the same second-character order. The
        ''' previous entry ended at 174519 + 32 = 174551, this entry's start.
        ''' </summary>
        Public Shared Function 퀁큕() As String
            Return If(kz(8960), la(8960, 174551, 21))
        End Function

        Public Shared Function 퀁퀫() As String
            ' Run 70 has 14 entries here, 8960 through 8973, taking positions 0 to 13 of the
            ' order.
            Return If(kz(8961), la(8961, 174572, 23))
        End Function

        Public Shared Function 퀁퀘() As String
            Return If(kz(8962), la(8962, 174595, 28))
        End Function

        Public Shared Function 퀁퀈() As String
            Return If(kz(8963), la(8963, 174623, 7))
        End Function

        Public Shared Function 퀁퀀() As String
            ' 14 long from 174630 to 174644.
            Return If(kz(8964), la(8964, 174630, 14))
        End Function

        Public Shared Function 퀁큓() As String
            Return If(kz(8965), la(8965, 174644, 12))
        End Function

        Public Shared Function 퀁퀂() As String
            Return If(kz(8966), la(8966, 174656, 14))
        End Function

        Public Shared Function 퀁클() As String
            ' Lengths 14, 12, 14, 12, 12, 12 from 8964 to 8969 give starts 174630, 174644, 174656,
            ' 174670, 174682, 174694, reaching 174706.
            Return If(kz(8967), la(8967, 174670, 12))
        End Function

        Public Shared Function 퀁큞() As String
            Return If(kz(8968), la(8968, 174682, 12))
        End Function

        Public Shared Function 퀁큣() As String
            Return If(kz(8969), la(8969, 174694, 12))
        End Function

        Public Shared Function 퀁쿼() As String
            ' 42 long from 174706 ends at 174748.
            Return If(kz(8970), la(8970, 174706, 42))
        End Function

        Public Shared Function 퀁큵() As String
            Return If(kz(8971), la(8971, 174748, 11))
        End Function

        Public Shared Function 퀁큃() As String
            ' Two 11-long reads: 174748 to 174759 and 174759 to 174770.
            Return If(kz(8972), la(8972, 174759, 11))
        End Function

        ''' <summary>
        ''' This is the highest index and the furthest position read by this block: 174770 + 8 =
        ''' 174778. Any entry added after it would start at 174778 and take index 8974. kz would
        ''' then need at least 8975 slots.
        ''' </summary>
        Public Shared Function 퀁퀵() As String
            ' 퀁퀵 is position 13 of run 70, so 8960 + 13 = 8973. The same second character gives 큂퀵
            ' at 8589 and 퀧퀵 at 8717.
            Return If(kz(8973), la(8973, 174770, 8))
        End Function
    End Class
End Namespace
