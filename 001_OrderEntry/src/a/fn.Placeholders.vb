' Maps fixed integer indexes to strings for the partial class fn. Each public accessor reads one
' entry of the shared String array kz, and when that entry is Nothing it returns la's text for the
' same index instead: "fn" followed by the index in decimal digits. The shared constructor
' allocates kz with SlotCount entries before the runtime lets any accessor run, so kz already
' holds an array at the first call and no call order among the accessors matters. Nothing in this
' file stores into kz, so with the entries as the constructor leaves them, every call goes through
' la. An accessor whose index is not below SlotCount throws IndexOutOfRangeException from the
' array read, before la is reached.
Namespace a
    Partial Friend Class fn

        ''' <summary>
        ''' The encoded text that la reads is not in the source, so la returns a placeholder made
        ''' from the slot alone: "fn" and the slot number, the same on every call. Start and length
        ''' are taken as the accessors pass them and not used. The text itself is never recovered.
        ''' </summary>
        Private Shared Function la(ByVal slot As Integer, ByVal start As Integer, ByVal length As Integer) As String
            ' The result is the literal "fn" joined with CStr of the slot, which for an Integer
            ' gives plain decimal digits with no grouping. So la(3, 0, 0) gives "fn3", and
            ' la(1000, 0, 0) gives "fn1000", not "fn1,000". Distinct slots give distinct strings,
            ' and the length is two plus the digit count, from 3 characters for slot 3 up to 7 for
            ' slot 10861. The text is built by concatenation on each call rather than read from
            ' storage, so callers should compare results with = or String.Equals, which compare
            ' characters, and not rely on reference identity.
            Return "fn" & CStr(slot)
        End Function

        ''' <summary>
        ''' kz gets one slot for every accessor of the class, up to the highest slot in
        ''' fn.NamedPlaceholders.vb, before the first accessor runs. Every slot stays Nothing, so
        ''' each accessor asks la.
        ''' </summary>
        Shared Sub New()
            ' New String(SlotCount - 1) {} sets the upper bound to SlotCount - 1, so the array has
            ' exactly SlotCount entries, indexes 0 through SlotCount - 1. For the accessor at
            ' index 10861 to work, SlotCount must be at least 10862. A SlotCount of 0 gives an
            ' empty array, and then every accessor throws IndexOutOfRangeException. The runtime
            ' runs this once per application domain, before the first shared member is used. An
            ' exception thrown here therefore surfaces as TypeInitializationException on every
            ' later use of the class.
            kz = New String(SlotCount - 1) {}
        End Sub

        ''' <summary>
        ''' The accessors below are called across the program but were missing from the class. Each
        ''' name is its slot written in the digits that the existing accessors use (the last
        ''' syllable counts units, the one before it counts 128s, as 큡퀬 for 6266), so each
        ''' keeps its own slot. Their spans in the missing text are unknown, so they pass 0, 0.
        ''' </summary>
        Public Shared Function 퀈() As String
            ' Trace with the entry as the constructor leaves it: kz(3) is Nothing, so the binary
            ' If evaluates its second operand, la(3, 0, 0), and the accessor returns "fn3". If
            ' some code later stores a string in kz(3), the If returns that string and la is not
            ' called. The test is for Nothing only, not for the string's contents.
            Return If(kz(3), la(3, 0, 0))
        End Function

        Public Shared Function 큓() As String
            ' Both literals in this Return must be the same index: the array read picks the stored
            ' entry, and the la call picks the fallback text. If they differed, as in If(kz(5),
            ' la(6, 0, 0)), this accessor would return "fn6" while its entry is Nothing, and the
            ' entry at 5 once it is filled, mixing two slots.
            Return If(kz(5), la(5, 0, 0))
        End Function

        Public Shared Function 큞() As String
            ' The index 8 is a compile-time literal and the function takes no arguments, so every
            ' call to this accessor reads the same entry. With kz(8) unset, the result is "fn8",
            ' three characters long. The array read happens first, so an index outside kz raises
            ' IndexOutOfRangeException before la runs.
            Return If(kz(8), la(8, 0, 0))
        End Function

        Public Shared Function 쿼() As String
            ' Returns "fn10" while kz(10) is Nothing. Slot 10 is the first two-digit index here,
            ' so from this accessor on, the fallback is at least four characters: two for "fn" and
            ' two or more for the digits.
            Return If(kz(10), la(10, 0, 0))
        End Function

        Public Shared Function 큨() As String
            ' Index 21 follows 10 with no accessor in this file for 11 through 20. The shared
            ' constructor still allocates those entries, and this file never reads them. The
            ' fallback here is "fn21".
            Return If(kz(21), la(21, 0, 0))
        End Function

        Public Shared Function 큜() As String
            Return If(kz(22), la(22, 0, 0))
        End Function

        Public Shared Function 큊() As String
            Return If(kz(24), la(24, 0, 0))
        End Function

        Public Shared Function 큱() As String
            ' The 0 passed for start and length has no effect on the outcome, because la builds
            ' its text from the slot alone: la(28, 0, 0) and la(28, 7, 40) would both yield
            ' "fn28". Changing those two zeros changes nothing callers see.
            Return If(kz(28), la(28, 0, 0))
        End Function

        Public Shared Function 퀹() As String
            Return If(kz(31), la(31, 0, 0))
        End Function

        Public Shared Function 퀍() As String
            Return If(kz(33), la(33, 0, 0))
        End Function

        Public Shared Function 퀦() As String
            Return If(kz(34), la(34, 0, 0))
        End Function

        Public Shared Function 퀓() As String
            Return If(kz(36), la(36, 0, 0))
        End Function

        Public Shared Function 퀆() As String
            Return If(kz(37), la(37, 0, 0))
        End Function

        Public Shared Function 큠() As String
            Return If(kz(38), la(38, 0, 0))
        End Function

        Public Shared Function 쿾() As String
            Return If(kz(39), la(39, 0, 0))
        End Function

        Public Shared Function 퀙() As String
            ' With kz(46) empty, the If falls through to la(46, 0, 0), giving "fn46". No accessor
            ' here stores the computed text back into kz, so the next call repeats the same
            ' concatenation instead of returning a cached value.
            Return If(kz(46), la(46, 0, 0))
        End Function

        Public Shared Function 큈() As String
            Return If(kz(52), la(52, 0, 0))
        End Function

        Public Shared Function 퀒() As String
            Return If(kz(60), la(60, 0, 0))
        End Function

        Public Shared Function 큢() As String
            Return If(kz(71), la(71, 0, 0))
        End Function

        Public Shared Function 퀶() As String
            Return If(kz(82), la(82, 0, 0))
        End Function

        Public Shared Function 큩() As String
            Return If(kz(85), la(85, 0, 0))
        End Function

        Public Shared Function 큄() As String
            Return If(kz(86), la(86, 0, 0))
        End Function

        Public Shared Function 큚() As String
            Return If(kz(88), la(88, 0, 0))
        End Function

        Public Shared Function 퀃() As String
            Return If(kz(89), la(89, 0, 0))
        End Function

        Public Shared Function 퀢() As String
            ' Slot 99 is the last two-digit index in this file, and its fallback "fn99" has four
            ' characters. The next accessor, at 102, produces the five-character "fn102".
            Return If(kz(99), la(99, 0, 0))
        End Function

        Public Shared Function 퀨() As String
            Return If(kz(102), la(102, 0, 0))
        End Function

        Public Shared Function 퀾() As String
            Return If(kz(103), la(103, 0, 0))
        End Function

        Public Shared Function 큗() As String
            Return If(kz(113), la(113, 0, 0))
        End Function

        Public Shared Function 퀞() As String
            Return If(kz(115), la(115, 0, 0))
        End Function

        Public Shared Function 쿿() As String
            Return If(kz(116), la(116, 0, 0))
        End Function

        Public Shared Function 큁() As String
            Return If(kz(121), la(121, 0, 0))
        End Function

        Public Shared Function 퀫클() As String
            ' Returns "fn135" unless kz(135) already holds a string. Each accessor in this file
            ' names a different index, and the indexes rise strictly from top to bottom, so no two
            ' accessors here can return the same fallback text.
            Return If(kz(135), la(135, 0, 0))
        End Function

        Public Shared Function 퀫큺() As String
            Return If(kz(144), la(144, 0, 0))
        End Function

        Public Shared Function 퀫퀭() As String
            Return If(kz(146), la(146, 0, 0))
        End Function

        Public Shared Function 퀫큶() As String
            Return If(kz(158), la(158, 0, 0))
        End Function

        Public Shared Function 퀫큳() As String
            Return If(kz(177), la(177, 0, 0))
        End Function

        Public Shared Function 퀫퀕() As String
            ' Index 182 must be below kz.Length. The shared constructor makes that length equal to
            ' SlotCount, so this accessor works only when SlotCount is at least 183. Otherwise the
            ' read kz(182) throws before the If can fall through to la.
            Return If(kz(182), la(182, 0, 0))
        End Function

        Public Shared Function 퀫큐() As String
            Return If(kz(191), la(191, 0, 0))
        End Function

        Public Shared Function 퀫퀤() As String
            Return If(kz(192), la(192, 0, 0))
        End Function

        Public Shared Function 퀫퀛() As String
            ' Slots 192 through 195 sit next to each other. Their accessors are independent reads
            ' of adjacent entries and share no state besides the array itself. For 193 the
            ' fallback is "fn193".
            Return If(kz(193), la(193, 0, 0))
        End Function

        Public Shared Function 퀫퀗() As String
            Return If(kz(194), la(194, 0, 0))
        End Function

        Public Shared Function 퀫큂() As String
            Return If(kz(195), la(195, 0, 0))
        End Function

        Public Shared Function 퀫큖() As String
            Return If(kz(197), la(197, 0, 0))
        End Function

        Public Shared Function 퀫퀁() As String
            Return If(kz(198), la(198, 0, 0))
        End Function

        Public Shared Function 퀫큢() As String
            ' No accessor call in this file writes to kz or to any other shared field, so calls to
            ' this or other accessors from several threads only read the array. Worked case:
            ' kz(199) is Nothing, so la returns "fn199".
            Return If(kz(199), la(199, 0, 0))
        End Function

        Public Shared Function 퀫퀖() As String
            Return If(kz(200), la(200, 0, 0))
        End Function

        Public Shared Function 퀫퀱() As String
            Return If(kz(204), la(204, 0, 0))
        End Function

        Public Shared Function 퀫큍() As String
            Return If(kz(209), la(209, 0, 0))
        End Function

        Public Shared Function 퀫퀥() As String
            Return If(kz(229), la(229, 0, 0))
        End Function

        Public Shared Function 퀫퀾() As String
            Return If(kz(231), la(231, 0, 0))
        End Function

        Public Shared Function 퀫퀬() As String
            Return If(kz(250), la(250, 0, 0))
        End Function

        Public Shared Function 퀘퀀() As String
            ' Returns "fn260" while kz(260) is Nothing. Renumbering this accessor to another index
            ' would change the string every caller receives, because the text comes from the index
            ' and nothing else.
            Return If(kz(260), la(260, 0, 0))
        End Function

        Public Shared Function 퀘큊() As String
            Return If(kz(280), la(280, 0, 0))
        End Function

        Public Shared Function 퀘큱() As String
            Return If(kz(284), la(284, 0, 0))
        End Function

        Public Shared Function 퀘퀌() As String
            Return If(kz(288), la(288, 0, 0))
        End Function

        Public Shared Function 퀘퀍() As String
            Return If(kz(289), la(289, 0, 0))
        End Function

        Public Shared Function 퀘퀦() As String
            Return If(kz(290), la(290, 0, 0))
        End Function

        Public Shared Function 퀘큠() As String
            Return If(kz(294), la(294, 0, 0))
        End Function

        Public Shared Function 퀘쿾() As String
            Return If(kz(295), la(295, 0, 0))
        End Function

        Public Shared Function 퀘퀗() As String
            Return If(kz(322), la(322, 0, 0))
        End Function

        Public Shared Function 퀘큂() As String
            Return If(kz(323), la(323, 0, 0))
        End Function

        Public Shared Function 퀘퀄() As String
            Return If(kz(333), la(333, 0, 0))
        End Function

        Public Shared Function 퀘큫() As String
            Return If(kz(353), la(353, 0, 0))
        End Function

        Public Shared Function 퀘퀥() As String
            Return If(kz(357), la(357, 0, 0))
        End Function

        Public Shared Function 퀘쿻() As String
            Return If(kz(365), la(365, 0, 0))
        End Function

        Public Shared Function 퀈큜() As String
            ' The binary If evaluates kz(406) once. When it is not Nothing, that value is returned
            ' directly and la(406, 0, 0) is not evaluated at all, so filled entries cost no
            ' concatenation.
            Return If(kz(406), la(406, 0, 0))
        End Function

        Public Shared Function 퀈퀰() As String
            Return If(kz(407), la(407, 0, 0))
        End Function

        Public Shared Function 퀈퀎() As String
            Return If(kz(426), la(426, 0, 0))
        End Function

        Public Shared Function 퀈큳() As String
            Return If(kz(433), la(433, 0, 0))
        End Function

        Public Shared Function 퀈큪() As String
            Return If(kz(434), la(434, 0, 0))
        End Function

        Public Shared Function 퀈퀽() As String
            Return If(kz(435), la(435, 0, 0))
        End Function

        Public Shared Function 퀈큈() As String
            Return If(kz(436), la(436, 0, 0))
        End Function

        Public Shared Function 퀈큘() As String
            ' Entries 433 through 437 are read by five consecutive accessors. With all of them
            ' Nothing, they yield "fn433" through "fn437" in order, and this one gives "fn437".
            Return If(kz(437), la(437, 0, 0))
        End Function

        Public Shared Function 퀈퀡() As String
            Return If(kz(439), la(439, 0, 0))
        End Function

        Public Shared Function 퀈퀄() As String
            Return If(kz(461), la(461, 0, 0))
        End Function

        Public Shared Function 퀈큇() As String
            Return If(kz(463), la(463, 0, 0))
        End Function

        Public Shared Function 퀈퀸() As String
            Return If(kz(464), la(464, 0, 0))
        End Function

        Public Shared Function 퀈퀶() As String
            Return If(kz(466), la(466, 0, 0))
        End Function

        Public Shared Function 퀈퀣() As String
            Return If(kz(467), la(467, 0, 0))
        End Function

        Public Shared Function 퀈퀮() As String
            Return If(kz(468), la(468, 0, 0))
        End Function

        Public Shared Function 퀈큩() As String
            Return If(kz(469), la(469, 0, 0))
        End Function

        Public Shared Function 퀈큚() As String
            Return If(kz(472), la(472, 0, 0))
        End Function

        Public Shared Function 퀈퀃() As String
            Return If(kz(473), la(473, 0, 0))
        End Function

        Public Shared Function 퀈퀑() As String
            ' Result "fn476" when kz(476) is Nothing. If a string is placed in the entry, that
            ' string comes back unchanged, since the If checks only for Nothing.
            Return If(kz(476), la(476, 0, 0))
        End Function

        Public Shared Function 퀈큷() As String
            Return If(kz(477), la(477, 0, 0))
        End Function

        Public Shared Function 퀈큑() As String
            Return If(kz(478), la(478, 0, 0))
        End Function

        Public Shared Function 퀈퀢() As String
            Return If(kz(483), la(483, 0, 0))
        End Function

        Public Shared Function 퀈퀊() As String
            Return If(kz(484), la(484, 0, 0))
        End Function

        Public Shared Function 퀈퀾() As String
            Return If(kz(487), la(487, 0, 0))
        End Function

        Public Shared Function 퀈퀋() As String
            Return If(kz(496), la(496, 0, 0))
        End Function

        Public Shared Function 퀈퀞() As String
            Return If(kz(499), la(499, 0, 0))
        End Function

        Public Shared Function 퀈쿿() As String
            Return If(kz(500), la(500, 0, 0))
        End Function

        Public Shared Function 퀈퀉() As String
            Return If(kz(503), la(503, 0, 0))
        End Function

        Public Shared Function 퀈퀅() As String
            Return If(kz(507), la(507, 0, 0))
        End Function

        Public Shared Function 퀈큌() As String
            Return If(kz(508), la(508, 0, 0))
        End Function

        Public Shared Function 퀈큉() As String
            Return If(kz(509), la(509, 0, 0))
        End Function

        Public Shared Function 퀈큭() As String
            Return If(kz(511), la(511, 0, 0))
        End Function

        Public Shared Function 퀀퀀() As String
            ' For 516 the fallback is "fn516". Both literals in the expression are Integer
            ' constants, matching la's slot parameter type, so the call involves no conversion.
            Return If(kz(516), la(516, 0, 0))
        End Function

        Public Shared Function 퀀큓() As String
            Return If(kz(517), la(517, 0, 0))
        End Function

        Public Shared Function 퀀큣() As String
            Return If(kz(521), la(521, 0, 0))
        End Function

        Public Shared Function 퀀쿼() As String
            Return If(kz(522), la(522, 0, 0))
        End Function

        Public Shared Function 퀀큺() As String
            Return If(kz(528), la(528, 0, 0))
        End Function

        Public Shared Function 퀀큊() As String
            Return If(kz(536), la(536, 0, 0))
        End Function

        Public Shared Function 퀀큰() As String
            Return If(kz(537), la(537, 0, 0))
        End Function

        Public Shared Function 퀀퀯() As String
            Return If(kz(538), la(538, 0, 0))
        End Function

        Public Shared Function 퀀큸() As String
            Return If(kz(539), la(539, 0, 0))
        End Function

        Public Shared Function 퀀큱() As String
            Return If(kz(540), la(540, 0, 0))
        End Function

        Public Shared Function 퀀퀟() As String
            ' Slots 536 through 549 form a run of fourteen accessors in this file, each reading
            ' its own entry. This one reads kz(541) and otherwise returns "fn541".
            Return If(kz(541), la(541, 0, 0))
        End Function

        Public Shared Function 퀀큶() As String
            Return If(kz(542), la(542, 0, 0))
        End Function

        Public Shared Function 퀀퀹() As String
            Return If(kz(543), la(543, 0, 0))
        End Function

        Public Shared Function 퀀퀌() As String
            Return If(kz(544), la(544, 0, 0))
        End Function

        Public Shared Function 퀀퀍() As String
            Return If(kz(545), la(545, 0, 0))
        End Function

        Public Shared Function 퀀퀦() As String
            Return If(kz(546), la(546, 0, 0))
        End Function

        Public Shared Function 퀀큎() As String
            Return If(kz(547), la(547, 0, 0))
        End Function

        Public Shared Function 퀀퀓() As String
            Return If(kz(548), la(548, 0, 0))
        End Function

        Public Shared Function 퀀퀆() As String
            Return If(kz(549), la(549, 0, 0))
        End Function

        Public Shared Function 퀀큛() As String
            ' When kz(569) is Nothing, the result is "fn569". The accessor has no parameters, so
            ' callers cannot pass an index; to reach a different entry, they must call a different
            ' accessor.
            Return If(kz(569), la(569, 0, 0))
        End Function

        Public Shared Function 퀀퀒() As String
            Return If(kz(572), la(572, 0, 0))
        End Function

        Public Shared Function 퀀큢() As String
            Return If(kz(583), la(583, 0, 0))
        End Function

        Public Shared Function 퀀큯() As String
            Return If(kz(590), la(590, 0, 0))
        End Function

        Public Shared Function 퀀퀣() As String
            Return If(kz(595), la(595, 0, 0))
        End Function

        Public Shared Function 퀀퀑() As String
            Return If(kz(604), la(604, 0, 0))
        End Function

        Public Shared Function 퀀큷() As String
            Return If(kz(605), la(605, 0, 0))
        End Function

        Public Shared Function 퀀퀥() As String
            Return If(kz(613), la(613, 0, 0))
        End Function

        Public Shared Function 큓퀘() As String
            ' Returns "fn642" for an unset entry. Like every accessor here, this one is Public
            ' Shared, so callers reach it through the class name without creating an instance, and
            ' the shared constructor has already run by then.
            Return If(kz(642), la(642, 0, 0))
        End Function

        Public Shared Function 큓큓() As String
            Return If(kz(645), la(645, 0, 0))
        End Function

        Public Shared Function 큓큣() As String
            Return If(kz(649), la(649, 0, 0))
        End Function

        Public Shared Function 큓쿼() As String
            Return If(kz(650), la(650, 0, 0))
        End Function

        Public Shared Function 큓큵() As String
            Return If(kz(651), la(651, 0, 0))
        End Function

        Public Shared Function 큓큊() As String
            Return If(kz(664), la(664, 0, 0))
        End Function

        Public Shared Function 큓큰() As String
            Return If(kz(665), la(665, 0, 0))
        End Function

        Public Shared Function 큓큸() As String
            Return If(kz(667), la(667, 0, 0))
        End Function

        Public Shared Function 큓큙() As String
            Return If(kz(687), la(687, 0, 0))
        End Function

        Public Shared Function 큓큡() As String
            Return If(kz(688), la(688, 0, 0))
        End Function

        Public Shared Function 큓퀽() As String
            Return If(kz(691), la(691, 0, 0))
        End Function

        Public Shared Function 큓큈() As String
            Return If(kz(692), la(692, 0, 0))
        End Function

        Public Shared Function 큓큘() As String
            Return If(kz(693), la(693, 0, 0))
        End Function

        Public Shared Function 큓퀡() As String
            ' Worked trace for index 695: kz(695) is Nothing, the If falls through, and la joins
            ' "fn" and "695" into "fn695", a five-character string.
            Return If(kz(695), la(695, 0, 0))
        End Function

        Public Shared Function 큓퀠() As String
            Return If(kz(702), la(702, 0, 0))
        End Function

        Public Shared Function 큓퀧() As String
            Return If(kz(708), la(708, 0, 0))
        End Function

        Public Shared Function 큓퀖() As String
            Return If(kz(712), la(712, 0, 0))
        End Function

        Public Shared Function 큓큋() As String
            Return If(kz(713), la(713, 0, 0))
        End Function

        Public Shared Function 큓큝() As String
            Return If(kz(766), la(766, 0, 0))
        End Function

        Public Shared Function 큓큭() As String
            Return If(kz(767), la(767, 0, 0))
        End Function

        Public Shared Function 퀂퀂() As String
            ' Index 774 lies beyond 767, the previous accessor's index, and the entries between
            ' them are allocated but not read in this file. Fallback text: "fn774".
            Return If(kz(774), la(774, 0, 0))
        End Function

        Public Shared Function 퀂큣() As String
            Return If(kz(777), la(777, 0, 0))
        End Function

        Public Shared Function 퀂퀏() As String
            Return If(kz(782), la(782, 0, 0))
        End Function

        Public Shared Function 퀂큲() As String
            Return If(kz(785), la(785, 0, 0))
        End Function

        Public Shared Function 퀂퀷() As String
            Return If(kz(788), la(788, 0, 0))
        End Function

        Public Shared Function 퀂퀰() As String
            Return If(kz(791), la(791, 0, 0))
        End Function

        Public Shared Function 퀂퀯() As String
            Return If(kz(794), la(794, 0, 0))
        End Function

        Public Shared Function 퀂퀟() As String
            Return If(kz(797), la(797, 0, 0))
        End Function

        Public Shared Function 퀂퀓() As String
            Return If(kz(804), la(804, 0, 0))
        End Function

        Public Shared Function 퀂쿾() As String
            Return If(kz(807), la(807, 0, 0))
        End Function

        Public Shared Function 퀂큤() As String
            Return If(kz(813), la(813, 0, 0))
        End Function

        Public Shared Function 퀂큡() As String
            Return If(kz(816), la(816, 0, 0))
        End Function

        Public Shared Function 퀂큘() As String
            Return If(kz(821), la(821, 0, 0))
        End Function

        Public Shared Function 퀂퀠() As String
            Return If(kz(830), la(830, 0, 0))
        End Function

        Public Shared Function 퀂큟() As String
            ' For kz(843) Nothing, this yields "fn843". Code that tests the result against a fixed
            ' literal must use exactly these digits, since la adds no padding: slot 8 gives "fn8",
            ' not "fn008".
            Return If(kz(843), la(843, 0, 0))
        End Function

        Public Shared Function 퀂퀳() As String
            Return If(kz(874), la(874, 0, 0))
        End Function

        Public Shared Function 퀂큉() As String
            Return If(kz(893), la(893, 0, 0))
        End Function

        Public Shared Function 퀂큝() As String
            Return If(kz(894), la(894, 0, 0))
        End Function

        Public Shared Function 클퀈() As String
            ' Yields "fn899" when the entry is unset. The array's element type is String, so
            ' whatever the If returns is already a String and needs no conversion before the
            ' Return.
            Return If(kz(899), la(899, 0, 0))
        End Function

        Public Shared Function 클클() As String
            Return If(kz(903), la(903, 0, 0))
        End Function

        Public Shared Function 클퀽() As String
            Return If(kz(947), la(947, 0, 0))
        End Function

        Public Shared Function 클큈() As String
            Return If(kz(948), la(948, 0, 0))
        End Function

        Public Shared Function 클퀴() As String
            Return If(kz(952), la(952, 0, 0))
        End Function

        Public Shared Function 클퀜() As String
            Return If(kz(954), la(954, 0, 0))
        End Function

        Public Shared Function 클큹() As String
            Return If(kz(955), la(955, 0, 0))
        End Function

        Public Shared Function 클퀤() As String
            Return If(kz(960), la(960, 0, 0))
        End Function

        Public Shared Function 클퀛() As String
            Return If(kz(961), la(961, 0, 0))
        End Function

        Public Shared Function 클퀗() As String
            ' Slots 960 through 970 are consecutive here, and each accessor in the run reads its
            ' own entry. Filling kz(962) therefore changes only this accessor's result, from
            ' "fn962" to the stored string.
            Return If(kz(962), la(962, 0, 0))
        End Function

        Public Shared Function 클큂() As String
            Return If(kz(963), la(963, 0, 0))
        End Function

        Public Shared Function 클퀧() As String
            Return If(kz(964), la(964, 0, 0))
        End Function

        Public Shared Function 클큖() As String
            Return If(kz(965), la(965, 0, 0))
        End Function

        Public Shared Function 클퀁() As String
            Return If(kz(966), la(966, 0, 0))
        End Function

        Public Shared Function 클큢() As String
            Return If(kz(967), la(967, 0, 0))
        End Function

        Public Shared Function 클퀖() As String
            Return If(kz(968), la(968, 0, 0))
        End Function

        Public Shared Function 클큋() As String
            Return If(kz(969), la(969, 0, 0))
        End Function

        Public Shared Function 클퀻() As String
            Return If(kz(970), la(970, 0, 0))
        End Function

        Public Shared Function 클퀱() As String
            Return If(kz(972), la(972, 0, 0))
        End Function

        Public Shared Function 클퀄() As String
            Return If(kz(973), la(973, 0, 0))
        End Function

        Public Shared Function 클큯() As String
            Return If(kz(974), la(974, 0, 0))
        End Function

        Public Shared Function 클큇() As String
            Return If(kz(975), la(975, 0, 0))
        End Function

        Public Shared Function 클퀸() As String
            Return If(kz(976), la(976, 0, 0))
        End Function

        Public Shared Function 클큍() As String
            Return If(kz(977), la(977, 0, 0))
        End Function

        Public Shared Function 클퀶() As String
            Return If(kz(978), la(978, 0, 0))
        End Function

        Public Shared Function 클퀣() As String
            Return If(kz(979), la(979, 0, 0))
        End Function

        Public Shared Function 클퀩() As String
            ' Returns "fn991" while kz(991) is Nothing. The result depends only on that one entry
            ' and the literal 991, never on which accessors were called before it.
            Return If(kz(991), la(991, 0, 0))
        End Function

        Public Shared Function 클큫() As String
            Return If(kz(993), la(993, 0, 0))
        End Function

        Public Shared Function 클퀪() As String
            Return If(kz(994), la(994, 0, 0))
        End Function

        Public Shared Function 클퀢() As String
            Return If(kz(995), la(995, 0, 0))
        End Function

        Public Shared Function 클퀊() As String
            Return If(kz(996), la(996, 0, 0))
        End Function

        Public Shared Function 클퀥() As String
            Return If(kz(997), la(997, 0, 0))
        End Function

        Public Shared Function 클퀨() As String
            Return If(kz(998), la(998, 0, 0))
        End Function

        Public Shared Function 클퀾() As String
            Return If(kz(999), la(999, 0, 0))
        End Function

        Public Shared Function 클큥() As String
            ' Slot 1000 is the first four-digit index in this file. CStr writes it as "1000" with
            ' no thousands separator, so the fallback is "fn1000", six characters long.
            Return If(kz(1000), la(1000, 0, 0))
        End Function

        Public Shared Function 클큔() As String
            Return If(kz(1001), la(1001, 0, 0))
        End Function

        Public Shared Function 클퀳() As String
            Return If(kz(1002), la(1002, 0, 0))
        End Function

        Public Shared Function 클쿽() As String
            Return If(kz(1003), la(1003, 0, 0))
        End Function

        Public Shared Function 클크() As String
            Return If(kz(1004), la(1004, 0, 0))
        End Function

        Public Shared Function 클쿻() As String
            Return If(kz(1005), la(1005, 0, 0))
        End Function

        Public Shared Function 클큒() As String
            Return If(kz(1006), la(1006, 0, 0))
        End Function

        Public Shared Function 클퀇() As String
            Return If(kz(1007), la(1007, 0, 0))
        End Function

        Public Shared Function 클퀋() As String
            Return If(kz(1008), la(1008, 0, 0))
        End Function

        Public Shared Function 클큅() As String
            Return If(kz(1010), la(1010, 0, 0))
        End Function

        Public Shared Function 클퀞() As String
            ' Gives "fn1011" for an unset entry. Between 991 and 1011, only 992 and 1009 have no
            ' accessor in this file.
            Return If(kz(1011), la(1011, 0, 0))
        End Function

        Public Shared Function 큞쿾() As String
            ' Reads kz(1063), and with it Nothing the fallback is "fn1063". An index past the end
            ' of kz surfaces as IndexOutOfRangeException at this read, not as a wrong string.
            Return If(kz(1063), la(1063, 0, 0))
        End Function

        Public Shared Function 큞큤() As String
            Return If(kz(1069), la(1069, 0, 0))
        End Function

        Public Shared Function 큞퀙() As String
            Return If(kz(1070), la(1070, 0, 0))
        End Function

        Public Shared Function 큞큳() As String
            Return If(kz(1073), la(1073, 0, 0))
        End Function

        Public Shared Function 큞큹() As String
            Return If(kz(1083), la(1083, 0, 0))
        End Function

        Public Shared Function 큞큢() As String
            Return If(kz(1095), la(1095, 0, 0))
        End Function

        Public Shared Function 큞큟() As String
            Return If(kz(1099), la(1099, 0, 0))
        End Function

        Public Shared Function 큞큀() As String
            Return If(kz(1115), la(1115, 0, 0))
        End Function

        Public Shared Function 큞퀨() As String
            Return If(kz(1126), la(1126, 0, 0))
        End Function

        Public Shared Function 큞크() As String
            Return If(kz(1132), la(1132, 0, 0))
        End Function

        Public Shared Function 큞큮() As String
            Return If(kz(1142), la(1142, 0, 0))
        End Function

        Public Shared Function 큞퀉() As String
            Return If(kz(1143), la(1143, 0, 0))
        End Function

        Public Shared Function 큞큦() As String
            Return If(kz(1144), la(1144, 0, 0))
        End Function

        Public Shared Function 큞퀬() As String
            Return If(kz(1146), la(1146, 0, 0))
        End Function

        Public Shared Function 큞큌() As String
            Return If(kz(1148), la(1148, 0, 0))
        End Function

        Public Shared Function 큞큉() As String
            Return If(kz(1149), la(1149, 0, 0))
        End Function

        Public Shared Function 큣큣() As String
            ' Returns "fn1161" unless the entry holds a string. Every fallback starts with "fn"
            ' and the remaining characters are the index digits, so dropping the first two
            ' characters of "fn1161" leaves "1161".
            Return If(kz(1161), la(1161, 0, 0))
        End Function

        Public Shared Function 큣큒() As String
            Return If(kz(1262), la(1262, 0, 0))
        End Function

        Public Shared Function 큣퀋() As String
            Return If(kz(1264), la(1264, 0, 0))
        End Function

        Public Shared Function 큣큅() As String
            Return If(kz(1266), la(1266, 0, 0))
        End Function

        Public Shared Function 쿼큓() As String
            ' Slots 1285, 1286 and 1287 are consecutive. This first one yields "fn1285" when
            ' kz(1285) is unset.
            Return If(kz(1285), la(1285, 0, 0))
        End Function

        Public Shared Function 쿼퀂() As String
            Return If(kz(1286), la(1286, 0, 0))
        End Function

        Public Shared Function 쿼클() As String
            Return If(kz(1287), la(1287, 0, 0))
        End Function

        Public Shared Function 쿼큜() As String
            Return If(kz(1302), la(1302, 0, 0))
        End Function

        Public Shared Function 쿼퀁() As String
            Return If(kz(1350), la(1350, 0, 0))
        End Function

        Public Shared Function 쿼큢() As String
            Return If(kz(1351), la(1351, 0, 0))
        End Function

        Public Shared Function 쿼퀖() As String
            Return If(kz(1352), la(1352, 0, 0))
        End Function

        Public Shared Function 쿼퀣() As String
            Return If(kz(1363), la(1363, 0, 0))
        End Function

        Public Shared Function 쿼퀼() As String
            Return If(kz(1370), la(1370, 0, 0))
        End Function

        Public Shared Function 쿼퀑() As String
            Return If(kz(1372), la(1372, 0, 0))
        End Function

        Public Shared Function 쿼큷() As String
            Return If(kz(1373), la(1373, 0, 0))
        End Function

        Public Shared Function 쿼크() As String
            Return If(kz(1388), la(1388, 0, 0))
        End Function

        Public Shared Function 큵퀫() As String
            ' For 1409 the fallback is "fn1409". The second and third arguments of la are zero in
            ' every accessor of this file, so the only value that varies between accessors is the
            ' slot literal.
            Return If(kz(1409), la(1409, 0, 0))
        End Function

        Public Shared Function 큵퀈() As String
            Return If(kz(1411), la(1411, 0, 0))
        End Function

        Public Shared Function 큵큲() As String
            Return If(kz(1425), la(1425, 0, 0))
        End Function

        Public Shared Function 큵큱() As String
            Return If(kz(1436), la(1436, 0, 0))
        End Function

        Public Shared Function 큵큶() As String
            Return If(kz(1438), la(1438, 0, 0))
        End Function

        Public Shared Function 큵퀎() As String
            Return If(kz(1450), la(1450, 0, 0))
        End Function

        Public Shared Function 큵퀿() As String
            Return If(kz(1451), la(1451, 0, 0))
        End Function

        Public Shared Function 큵퀙() As String
            Return If(kz(1454), la(1454, 0, 0))
        End Function

        Public Shared Function 큵큙() As String
            Return If(kz(1455), la(1455, 0, 0))
        End Function

        Public Shared Function 큵큡() As String
            Return If(kz(1456), la(1456, 0, 0))
        End Function

        Public Shared Function 큵큳() As String
            Return If(kz(1457), la(1457, 0, 0))
        End Function

        Public Shared Function 큵큪() As String
            Return If(kz(1458), la(1458, 0, 0))
        End Function

        Public Shared Function 큵퀽() As String
            Return If(kz(1459), la(1459, 0, 0))
        End Function

        Public Shared Function 큵큈() As String
            Return If(kz(1460), la(1460, 0, 0))
        End Function

        Public Shared Function 큵큘() As String
            ' Slots 1454 through 1462 are consecutive accessors. This one reads kz(1461) and
            ' otherwise returns "fn1461". They are independent of each other, so their order in
            ' the file has no effect at run time.
            Return If(kz(1461), la(1461, 0, 0))
        End Function

        Public Shared Function 큵퀕() As String
            Return If(kz(1462), la(1462, 0, 0))
        End Function

        Public Shared Function 큵큖() As String
            Return If(kz(1477), la(1477, 0, 0))
        End Function

        Public Shared Function 큵퀮() As String
            Return If(kz(1492), la(1492, 0, 0))
        End Function

        Public Shared Function 큵큄() As String
            Return If(kz(1494), la(1494, 0, 0))
        End Function

        Public Shared Function 큵큏() As String
            Return If(kz(1495), la(1495, 0, 0))
        End Function

        Public Shared Function 큵큚() As String
            Return If(kz(1496), la(1496, 0, 0))
        End Function

        Public Shared Function 큵퀃() As String
            Return If(kz(1497), la(1497, 0, 0))
        End Function

        Public Shared Function 큵퀼() As String
            Return If(kz(1498), la(1498, 0, 0))
        End Function

        Public Shared Function 큵퀑() As String
            Return If(kz(1500), la(1500, 0, 0))
        End Function

        Public Shared Function 큵큑() As String
            Return If(kz(1502), la(1502, 0, 0))
        End Function

        Public Shared Function 큵퀩() As String
            Return If(kz(1503), la(1503, 0, 0))
        End Function

        Public Shared Function 큵큧() As String
            Return If(kz(1504), la(1504, 0, 0))
        End Function

        Public Shared Function 큵큗() As String
            Return If(kz(1521), la(1521, 0, 0))
        End Function

        Public Shared Function 큃퀫() As String
            ' Returns "fn1537" while kz(1537) is Nothing. The If expression is the whole body, so
            ' the only ways out of the accessor are its value or the exception from the array
            ' read.
            Return If(kz(1537), la(1537, 0, 0))
        End Function

        Public Shared Function 큃퀏() As String
            Return If(kz(1550), la(1550, 0, 0))
        End Function

        Public Shared Function 큃퀔() As String
            Return If(kz(1576), la(1576, 0, 0))
        End Function

        Public Shared Function 큃퀚() As String
            Return If(kz(1577), la(1577, 0, 0))
        End Function

        Public Shared Function 큃퀜() As String
            Return If(kz(1594), la(1594, 0, 0))
        End Function

        Public Shared Function 큃퀒() As String
            Return If(kz(1596), la(1596, 0, 0))
        End Function

        Public Shared Function 큃큂() As String
            Return If(kz(1603), la(1603, 0, 0))
        End Function

        Public Shared Function 큃큥() As String
            Return If(kz(1640), la(1640, 0, 0))
        End Function

        Public Shared Function 큃큔() As String
            Return If(kz(1641), la(1641, 0, 0))
        End Function

        Public Shared Function 큃퀳() As String
            Return If(kz(1642), la(1642, 0, 0))
        End Function

        Public Shared Function 큃쿽() As String
            Return If(kz(1643), la(1643, 0, 0))
        End Function

        Public Shared Function 큃크() As String
            ' Part of the consecutive run from 1640 through 1653; it reads kz(1644) and falls back
            ' to "fn1644". Swapping this accessor's literals with a neighbour's would swap the
            ' texts those two names return.
            Return If(kz(1644), la(1644, 0, 0))
        End Function

        Public Shared Function 큃쿻() As String
            Return If(kz(1645), la(1645, 0, 0))
        End Function

        Public Shared Function 큃큒() As String
            Return If(kz(1646), la(1646, 0, 0))
        End Function

        Public Shared Function 큃퀇() As String
            Return If(kz(1647), la(1647, 0, 0))
        End Function

        Public Shared Function 큃퀋() As String
            Return If(kz(1648), la(1648, 0, 0))
        End Function

        Public Shared Function 큃큗() As String
            Return If(kz(1649), la(1649, 0, 0))
        End Function

        Public Shared Function 큃큅() As String
            Return If(kz(1650), la(1650, 0, 0))
        End Function

        Public Shared Function 큃퀞() As String
            Return If(kz(1651), la(1651, 0, 0))
        End Function

        Public Shared Function 큃쿿() As String
            Return If(kz(1652), la(1652, 0, 0))
        End Function

        Public Shared Function 큃퀺() As String
            Return If(kz(1653), la(1653, 0, 0))
        End Function

        Public Shared Function 큃큁() As String
            Return If(kz(1657), la(1657, 0, 0))
        End Function

        Public Shared Function 큃큌() As String
            Return If(kz(1660), la(1660, 0, 0))
        End Function

        Public Shared Function 큃큭() As String
            Return If(kz(1663), la(1663, 0, 0))
        End Function

        Public Shared Function 퀵큕() As String
            ' Yields "fn1664" for an unset entry. Since the slot is fixed, this accessor returns
            ' the same text on every call until something puts a string in kz(1664).
            Return If(kz(1664), la(1664, 0, 0))
        End Function

        Public Shared Function 퀵퀕() As String
            Return If(kz(1718), la(1718, 0, 0))
        End Function

        Public Shared Function 퀵퀡() As String
            Return If(kz(1719), la(1719, 0, 0))
        End Function

        Public Shared Function 퀵퀴() As String
            Return If(kz(1720), la(1720, 0, 0))
        End Function

        Public Shared Function 퀵퀝() As String
            Return If(kz(1725), la(1725, 0, 0))
        End Function

        Public Shared Function 퀵퀠() As String
            Return If(kz(1726), la(1726, 0, 0))
        End Function

        Public Shared Function 퀵큐() As String
            Return If(kz(1727), la(1727, 0, 0))
        End Function

        Public Shared Function 퀵퀤() As String
            Return If(kz(1728), la(1728, 0, 0))
        End Function

        Public Shared Function 퀵퀛() As String
            Return If(kz(1729), la(1729, 0, 0))
        End Function

        Public Shared Function 퀵퀗() As String
            Return If(kz(1730), la(1730, 0, 0))
        End Function

        Public Shared Function 퀵퀖() As String
            Return If(kz(1736), la(1736, 0, 0))
        End Function

        Public Shared Function 퀵큋() As String
            Return If(kz(1737), la(1737, 0, 0))
        End Function

        Public Shared Function 퀵퀶() As String
            Return If(kz(1746), la(1746, 0, 0))
        End Function

        Public Shared Function 퀵큑() As String
            Return If(kz(1758), la(1758, 0, 0))
        End Function

        Public Shared Function 퀵퀪() As String
            Return If(kz(1762), la(1762, 0, 0))
        End Function

        Public Shared Function 퀵큔() As String
            Return If(kz(1769), la(1769, 0, 0))
        End Function

        Public Shared Function 퀏큵() As String
            ' Slots 1803 to 1805 are consecutive. This one gives "fn1803" when its entry is
            ' Nothing.
            Return If(kz(1803), la(1803, 0, 0))
        End Function

        Public Shared Function 퀏큃() As String
            Return If(kz(1804), la(1804, 0, 0))
        End Function

        Public Shared Function 퀏퀵() As String
            Return If(kz(1805), la(1805, 0, 0))
        End Function

        Public Shared Function 퀏큠() As String
            Return If(kz(1830), la(1830, 0, 0))
        End Function

        Public Shared Function 퀏쿻() As String
            Return If(kz(1901), la(1901, 0, 0))
        End Function

        Public Shared Function 퀐퀘() As String
            ' Index 1922 starts a dense stretch of accessors reaching up to 1950, each reading its
            ' own entry. For this one the fallback is "fn1922".
            Return If(kz(1922), la(1922, 0, 0))
        End Function

        Public Shared Function 퀐퀀() As String
            Return If(kz(1924), la(1924, 0, 0))
        End Function

        Public Shared Function 퀐큓() As String
            Return If(kz(1925), la(1925, 0, 0))
        End Function

        Public Shared Function 퀐클() As String
            Return If(kz(1927), la(1927, 0, 0))
        End Function

        Public Shared Function 퀐큞() As String
            Return If(kz(1928), la(1928, 0, 0))
        End Function

        Public Shared Function 퀐큃() As String
            Return If(kz(1932), la(1932, 0, 0))
        End Function

        Public Shared Function 퀐퀵() As String
            Return If(kz(1933), la(1933, 0, 0))
        End Function

        Public Shared Function 퀐퀏() As String
            Return If(kz(1934), la(1934, 0, 0))
        End Function

        Public Shared Function 퀐퀐() As String
            Return If(kz(1935), la(1935, 0, 0))
        End Function

        Public Shared Function 퀐큺() As String
            Return If(kz(1936), la(1936, 0, 0))
        End Function

        Public Shared Function 퀐큲() As String
            Return If(kz(1937), la(1937, 0, 0))
        End Function

        Public Shared Function 퀐퀷() As String
            Return If(kz(1940), la(1940, 0, 0))
        End Function

        Public Shared Function 퀐큨() As String
            Return If(kz(1941), la(1941, 0, 0))
        End Function

        Public Shared Function 퀐큜() As String
            Return If(kz(1942), la(1942, 0, 0))
        End Function

        Public Shared Function 퀐퀰() As String
            Return If(kz(1943), la(1943, 0, 0))
        End Function

        Public Shared Function 퀐큊() As String
            Return If(kz(1944), la(1944, 0, 0))
        End Function

        Public Shared Function 퀐큰() As String
            Return If(kz(1945), la(1945, 0, 0))
        End Function

        Public Shared Function 퀐큱() As String
            Return If(kz(1948), la(1948, 0, 0))
        End Function

        Public Shared Function 퀐퀟() As String
            Return If(kz(1949), la(1949, 0, 0))
        End Function

        Public Shared Function 퀐큶() As String
            Return If(kz(1950), la(1950, 0, 0))
        End Function

        Public Shared Function 퀐큠() As String
            Return If(kz(1958), la(1958, 0, 0))
        End Function

        Public Shared Function 퀐퀔() As String
            Return If(kz(1960), la(1960, 0, 0))
        End Function

        Public Shared Function 퀐퀶() As String
            ' Returns "fn2002" while kz(2002) is Nothing. CStr writes every digit of the index,
            ' including the inner zeros of 2002, without shortening or reformatting it.
            Return If(kz(2002), la(2002, 0, 0))
        End Function

        Public Shared Function 큺큵() As String
            ' Slots 2059 through 2070 are consecutive, followed by 2072 through 2083. This first
            ' one yields "fn2059" while its entry is unset.
            Return If(kz(2059), la(2059, 0, 0))
        End Function

        Public Shared Function 큺큃() As String
            Return If(kz(2060), la(2060, 0, 0))
        End Function

        Public Shared Function 큺퀵() As String
            Return If(kz(2061), la(2061, 0, 0))
        End Function

        Public Shared Function 큺퀏() As String
            Return If(kz(2062), la(2062, 0, 0))
        End Function

        Public Shared Function 큺퀐() As String
            Return If(kz(2063), la(2063, 0, 0))
        End Function

        Public Shared Function 큺큺() As String
            Return If(kz(2064), la(2064, 0, 0))
        End Function

        Public Shared Function 큺큲() As String
            Return If(kz(2065), la(2065, 0, 0))
        End Function

        Public Shared Function 큺퀭() As String
            Return If(kz(2066), la(2066, 0, 0))
        End Function

        Public Shared Function 큺퀲() As String
            Return If(kz(2067), la(2067, 0, 0))
        End Function

        Public Shared Function 큺퀷() As String
            Return If(kz(2068), la(2068, 0, 0))
        End Function

        Public Shared Function 큺큨() As String
            Return If(kz(2069), la(2069, 0, 0))
        End Function

        Public Shared Function 큺큜() As String
            Return If(kz(2070), la(2070, 0, 0))
        End Function

        Public Shared Function 큺큊() As String
            Return If(kz(2072), la(2072, 0, 0))
        End Function

        Public Shared Function 큺큰() As String
            Return If(kz(2073), la(2073, 0, 0))
        End Function

        Public Shared Function 큺퀯() As String
            Return If(kz(2074), la(2074, 0, 0))
        End Function

        Public Shared Function 큺큸() As String
            Return If(kz(2075), la(2075, 0, 0))
        End Function

        Public Shared Function 큺큱() As String
            Return If(kz(2076), la(2076, 0, 0))
        End Function

        Public Shared Function 큺퀟() As String
            Return If(kz(2077), la(2077, 0, 0))
        End Function

        Public Shared Function 큺큶() As String
            Return If(kz(2078), la(2078, 0, 0))
        End Function

        Public Shared Function 큺퀹() As String
            Return If(kz(2079), la(2079, 0, 0))
        End Function

        Public Shared Function 큺퀌() As String
            Return If(kz(2080), la(2080, 0, 0))
        End Function

        Public Shared Function 큺퀍() As String
            Return If(kz(2081), la(2081, 0, 0))
        End Function

        Public Shared Function 큺퀦() As String
            Return If(kz(2082), la(2082, 0, 0))
        End Function

        Public Shared Function 큺큎() As String
            Return If(kz(2083), la(2083, 0, 0))
        End Function

        Public Shared Function 큺퀿() As String
            Return If(kz(2091), la(2091, 0, 0))
        End Function

        Public Shared Function 큺퀤() As String
            Return If(kz(2112), la(2112, 0, 0))
        End Function

        Public Shared Function 큲퀂() As String
            ' Result "fn2182" for an unset entry. The accessor needs kz.Length to exceed 2182, so
            ' SlotCount must be 2183 or more for it to return at all.
            Return If(kz(2182), la(2182, 0, 0))
        End Function

        Public Shared Function 큲퀓() As String
            Return If(kz(2212), la(2212, 0, 0))
        End Function

        Public Shared Function 큲큠() As String
            Return If(kz(2214), la(2214, 0, 0))
        End Function

        Public Shared Function 큲쿾() As String
            Return If(kz(2215), la(2215, 0, 0))
        End Function

        Public Shared Function 큲퀔() As String
            Return If(kz(2216), la(2216, 0, 0))
        End Function

        Public Shared Function 큲퀚() As String
            Return If(kz(2217), la(2217, 0, 0))
        End Function

        Public Shared Function 큲퀎() As String
            Return If(kz(2218), la(2218, 0, 0))
        End Function

        Public Shared Function 큲퀿() As String
            Return If(kz(2219), la(2219, 0, 0))
        End Function

        Public Shared Function 큲큆() As String
            Return If(kz(2220), la(2220, 0, 0))
        End Function

        Public Shared Function 큲큤() As String
            Return If(kz(2221), la(2221, 0, 0))
        End Function

        Public Shared Function 큲퀙() As String
            Return If(kz(2222), la(2222, 0, 0))
        End Function

        Public Shared Function 큲큙() As String
            Return If(kz(2223), la(2223, 0, 0))
        End Function

        Public Shared Function 큲큡() As String
            Return If(kz(2224), la(2224, 0, 0))
        End Function

        Public Shared Function 큲큳() As String
            Return If(kz(2225), la(2225, 0, 0))
        End Function

        Public Shared Function 큲큪() As String
            Return If(kz(2226), la(2226, 0, 0))
        End Function

        Public Shared Function 큲퀽() As String
            Return If(kz(2227), la(2227, 0, 0))
        End Function

        Public Shared Function 큲큈() As String
            Return If(kz(2228), la(2228, 0, 0))
        End Function

        Public Shared Function 큲큘() As String
            Return If(kz(2229), la(2229, 0, 0))
        End Function

        Public Shared Function 큲퀕() As String
            ' Within the consecutive run from 2214 to 2239; it reads kz(2230) and falls back to
            ' "fn2230".
            Return If(kz(2230), la(2230, 0, 0))
        End Function

        Public Shared Function 큲퀡() As String
            Return If(kz(2231), la(2231, 0, 0))
        End Function

        Public Shared Function 큲퀴() As String
            Return If(kz(2232), la(2232, 0, 0))
        End Function

        Public Shared Function 큲큛() As String
            Return If(kz(2233), la(2233, 0, 0))
        End Function

        Public Shared Function 큲퀜() As String
            Return If(kz(2234), la(2234, 0, 0))
        End Function

        Public Shared Function 큲큹() As String
            Return If(kz(2235), la(2235, 0, 0))
        End Function

        Public Shared Function 큲퀒() As String
            Return If(kz(2236), la(2236, 0, 0))
        End Function

        Public Shared Function 큲퀝() As String
            Return If(kz(2237), la(2237, 0, 0))
        End Function

        Public Shared Function 큲퀠() As String
            Return If(kz(2238), la(2238, 0, 0))
        End Function

        Public Shared Function 큲큐() As String
            Return If(kz(2239), la(2239, 0, 0))
        End Function

        Public Shared Function 큲큋() As String
            Return If(kz(2249), la(2249, 0, 0))
        End Function

        Public Shared Function 큲퀢() As String
            Return If(kz(2275), la(2275, 0, 0))
        End Function

        Public Shared Function 큲퀊() As String
            Return If(kz(2276), la(2276, 0, 0))
        End Function

        Public Shared Function 큲퀳() As String
            Return If(kz(2282), la(2282, 0, 0))
        End Function

        Public Shared Function 큲큮() As String
            Return If(kz(2294), la(2294, 0, 0))
        End Function

        Public Shared Function 퀭퀟() As String
            ' Slots 2333 through 2357 form a run of twenty-five accessors. This first one returns
            ' "fn2333" while its entry is Nothing.
            Return If(kz(2333), la(2333, 0, 0))
        End Function

        Public Shared Function 퀭큶() As String
            Return If(kz(2334), la(2334, 0, 0))
        End Function

        Public Shared Function 퀭퀹() As String
            Return If(kz(2335), la(2335, 0, 0))
        End Function

        Public Shared Function 퀭퀌() As String
            Return If(kz(2336), la(2336, 0, 0))
        End Function

        Public Shared Function 퀭퀍() As String
            Return If(kz(2337), la(2337, 0, 0))
        End Function

        Public Shared Function 퀭퀦() As String
            Return If(kz(2338), la(2338, 0, 0))
        End Function

        Public Shared Function 퀭큎() As String
            Return If(kz(2339), la(2339, 0, 0))
        End Function

        Public Shared Function 퀭퀓() As String
            Return If(kz(2340), la(2340, 0, 0))
        End Function

        Public Shared Function 퀭퀆() As String
            Return If(kz(2341), la(2341, 0, 0))
        End Function

        Public Shared Function 퀭큠() As String
            Return If(kz(2342), la(2342, 0, 0))
        End Function

        Public Shared Function 퀭쿾() As String
            Return If(kz(2343), la(2343, 0, 0))
        End Function

        Public Shared Function 퀭퀔() As String
            Return If(kz(2344), la(2344, 0, 0))
        End Function

        Public Shared Function 퀭퀚() As String
            Return If(kz(2345), la(2345, 0, 0))
        End Function

        Public Shared Function 퀭퀎() As String
            Return If(kz(2346), la(2346, 0, 0))
        End Function

        Public Shared Function 퀭퀿() As String
            Return If(kz(2347), la(2347, 0, 0))
        End Function

        Public Shared Function 퀭큆() As String
            Return If(kz(2348), la(2348, 0, 0))
        End Function

        Public Shared Function 퀭큤() As String
            Return If(kz(2349), la(2349, 0, 0))
        End Function

        Public Shared Function 퀭퀙() As String
            Return If(kz(2350), la(2350, 0, 0))
        End Function

        Public Shared Function 퀭큙() As String
            Return If(kz(2351), la(2351, 0, 0))
        End Function

        Public Shared Function 퀭큡() As String
            Return If(kz(2352), la(2352, 0, 0))
        End Function

        Public Shared Function 퀭큳() As String
            Return If(kz(2353), la(2353, 0, 0))
        End Function

        Public Shared Function 퀭큪() As String
            Return If(kz(2354), la(2354, 0, 0))
        End Function

        Public Shared Function 퀭퀽() As String
            Return If(kz(2355), la(2355, 0, 0))
        End Function

        Public Shared Function 퀭큈() As String
            Return If(kz(2356), la(2356, 0, 0))
        End Function

        Public Shared Function 퀭큘() As String
            Return If(kz(2357), la(2357, 0, 0))
        End Function

        Public Shared Function 퀭큢() As String
            Return If(kz(2375), la(2375, 0, 0))
        End Function

        Public Shared Function 퀭쿽() As String
            Return If(kz(2411), la(2411, 0, 0))
        End Function

        Public Shared Function 퀲큎() As String
            ' Returns "fn2467" while the entry is Nothing. Like all accessors here, it neither
            ' signals nor throws for an unset entry, so a caller cannot tell an unset entry from
            ' one that holds the text "fn2467".
            Return If(kz(2467), la(2467, 0, 0))
        End Function

        Public Shared Function 퀲퀛() As String
            Return If(kz(2497), la(2497, 0, 0))
        End Function

        Public Shared Function 퀲쿻() As String
            Return If(kz(2541), la(2541, 0, 0))
        End Function

        Public Shared Function 퀲큒() As String
            Return If(kz(2542), la(2542, 0, 0))
        End Function

        Public Shared Function 퀲퀇() As String
            Return If(kz(2543), la(2543, 0, 0))
        End Function

        Public Shared Function 퀷큠() As String
            ' Yields "fn2598" when kz(2598) is Nothing. Each Return does exactly one array read
            ' and at most one la call, so the cost per call is the same whatever the index.
            Return If(kz(2598), la(2598, 0, 0))
        End Function

        Public Shared Function 퀷퀤() As String
            Return If(kz(2624), la(2624, 0, 0))
        End Function

        Public Shared Function 퀷퀻() As String
            Return If(kz(2634), la(2634, 0, 0))
        End Function

        Public Shared Function 퀷퀄() As String
            Return If(kz(2637), la(2637, 0, 0))
        End Function

        Public Shared Function 퀷큯() As String
            Return If(kz(2638), la(2638, 0, 0))
        End Function

        Public Shared Function 퀷큇() As String
            Return If(kz(2639), la(2639, 0, 0))
        End Function

        Public Shared Function 퀷퀊() As String
            Return If(kz(2660), la(2660, 0, 0))
        End Function

        Public Shared Function 큨큡() As String
            ' Slots 2736 through 2738 are adjacent. This one gives "fn2736" for an unset entry.
            Return If(kz(2736), la(2736, 0, 0))
        End Function

        Public Shared Function 큨큳() As String
            Return If(kz(2737), la(2737, 0, 0))
        End Function

        Public Shared Function 큨큪() As String
            Return If(kz(2738), la(2738, 0, 0))
        End Function

        Public Shared Function 큨퀜() As String
            Return If(kz(2746), la(2746, 0, 0))
        End Function

        Public Shared Function 큨큚() As String
            Return If(kz(2776), la(2776, 0, 0))
        End Function

        Public Shared Function 큜큪() As String
            ' Adjacent slots 2866 through 2869; this one reads kz(2866) and falls back to
            ' "fn2866".
            Return If(kz(2866), la(2866, 0, 0))
        End Function

        Public Shared Function 큜퀽() As String
            Return If(kz(2867), la(2867, 0, 0))
        End Function

        Public Shared Function 큜큈() As String
            Return If(kz(2868), la(2868, 0, 0))
        End Function

        Public Shared Function 큜큘() As String
            Return If(kz(2869), la(2869, 0, 0))
        End Function

        Public Shared Function 큜큹() As String
            Return If(kz(2875), la(2875, 0, 0))
        End Function

        Public Shared Function 큜큚() As String
            Return If(kz(2904), la(2904, 0, 0))
        End Function

        Public Shared Function 퀰큣() As String
            ' Returns "fn2953" while its entry is Nothing. The four-digit index makes the fallback
            ' six characters long.
            Return If(kz(2953), la(2953, 0, 0))
        End Function

        Public Shared Function 퀰퀗() As String
            Return If(kz(3010), la(3010, 0, 0))
        End Function

        Public Shared Function 퀰퀖() As String
            Return If(kz(3016), la(3016, 0, 0))
        End Function

        Public Shared Function 퀰퀱() As String
            Return If(kz(3020), la(3020, 0, 0))
        End Function

        Public Shared Function 퀰퀮() As String
            Return If(kz(3028), la(3028, 0, 0))
        End Function

        Public Shared Function 퀰퀺() As String
            Return If(kz(3061), la(3061, 0, 0))
        End Function

        Public Shared Function 퀰큦() As String
            Return If(kz(3064), la(3064, 0, 0))
        End Function

        Public Shared Function 퀰큁() As String
            Return If(kz(3065), la(3065, 0, 0))
        End Function

        Public Shared Function 퀰퀅() As String
            Return If(kz(3067), la(3067, 0, 0))
        End Function

        Public Shared Function 큊퀂() As String
            ' Index 3078, fallback "fn3078". Storing a string into kz(3078) would change this
            ' accessor's result from then on, because the If is evaluated again on every call
            ' rather than fixed at first use.
            Return If(kz(3078), la(3078, 0, 0))
        End Function

        Public Shared Function 큊퀏() As String
            Return If(kz(3086), la(3086, 0, 0))
        End Function

        Public Shared Function 큊퀐() As String
            Return If(kz(3087), la(3087, 0, 0))
        End Function

        Public Shared Function 큊큺() As String
            Return If(kz(3088), la(3088, 0, 0))
        End Function

        Public Shared Function 큊퀛() As String
            Return If(kz(3137), la(3137, 0, 0))
        End Function

        Public Shared Function 큊큂() As String
            Return If(kz(3139), la(3139, 0, 0))
        End Function

        Public Shared Function 큊퀧() As String
            Return If(kz(3140), la(3140, 0, 0))
        End Function

        Public Shared Function 큊큖() As String
            Return If(kz(3141), la(3141, 0, 0))
        End Function

        Public Shared Function 큊퀁() As String
            Return If(kz(3142), la(3142, 0, 0))
        End Function

        Public Shared Function 큊큢() As String
            Return If(kz(3143), la(3143, 0, 0))
        End Function

        Public Shared Function 큊퀖() As String
            Return If(kz(3144), la(3144, 0, 0))
        End Function

        Public Shared Function 큊큍() As String
            Return If(kz(3153), la(3153, 0, 0))
        End Function

        Public Shared Function 큊퀶() As String
            Return If(kz(3154), la(3154, 0, 0))
        End Function

        Public Shared Function 큊퀣() As String
            Return If(kz(3155), la(3155, 0, 0))
        End Function

        Public Shared Function 큊퀮() As String
            Return If(kz(3156), la(3156, 0, 0))
        End Function

        Public Shared Function 큊큩() As String
            Return If(kz(3157), la(3157, 0, 0))
        End Function

        Public Shared Function 큊큄() As String
            Return If(kz(3158), la(3158, 0, 0))
        End Function

        Public Shared Function 큊큏() As String
            Return If(kz(3159), la(3159, 0, 0))
        End Function

        Public Shared Function 큊큚() As String
            Return If(kz(3160), la(3160, 0, 0))
        End Function

        Public Shared Function 큊퀃() As String
            ' Slots 3153 through 3232 are read by eighty consecutive accessors. This one, at 3161,
            ' returns "fn3161" when its entry is Nothing.
            Return If(kz(3161), la(3161, 0, 0))
        End Function

        Public Shared Function 큊퀼() As String
            Return If(kz(3162), la(3162, 0, 0))
        End Function

        Public Shared Function 큊큀() As String
            Return If(kz(3163), la(3163, 0, 0))
        End Function

        Public Shared Function 큊퀑() As String
            Return If(kz(3164), la(3164, 0, 0))
        End Function

        Public Shared Function 큊큷() As String
            Return If(kz(3165), la(3165, 0, 0))
        End Function

        Public Shared Function 큊큑() As String
            Return If(kz(3166), la(3166, 0, 0))
        End Function

        Public Shared Function 큊퀩() As String
            Return If(kz(3167), la(3167, 0, 0))
        End Function

        Public Shared Function 큊큧() As String
            Return If(kz(3168), la(3168, 0, 0))
        End Function

        Public Shared Function 큊큫() As String
            Return If(kz(3169), la(3169, 0, 0))
        End Function

        Public Shared Function 큊퀪() As String
            Return If(kz(3170), la(3170, 0, 0))
        End Function

        Public Shared Function 큊퀢() As String
            Return If(kz(3171), la(3171, 0, 0))
        End Function

        Public Shared Function 큊퀊() As String
            Return If(kz(3172), la(3172, 0, 0))
        End Function

        Public Shared Function 큊퀥() As String
            Return If(kz(3173), la(3173, 0, 0))
        End Function

        Public Shared Function 큊퀨() As String
            Return If(kz(3174), la(3174, 0, 0))
        End Function

        Public Shared Function 큊퀾() As String
            Return If(kz(3175), la(3175, 0, 0))
        End Function

        Public Shared Function 큊큥() As String
            Return If(kz(3176), la(3176, 0, 0))
        End Function

        Public Shared Function 큊큔() As String
            Return If(kz(3177), la(3177, 0, 0))
        End Function

        Public Shared Function 큊퀳() As String
            Return If(kz(3178), la(3178, 0, 0))
        End Function

        Public Shared Function 큊쿽() As String
            Return If(kz(3179), la(3179, 0, 0))
        End Function

        Public Shared Function 큊크() As String
            Return If(kz(3180), la(3180, 0, 0))
        End Function

        Public Shared Function 큊쿻() As String
            Return If(kz(3181), la(3181, 0, 0))
        End Function

        Public Shared Function 큊큒() As String
            Return If(kz(3182), la(3182, 0, 0))
        End Function

        Public Shared Function 큊퀇() As String
            Return If(kz(3183), la(3183, 0, 0))
        End Function

        Public Shared Function 큊퀋() As String
            Return If(kz(3184), la(3184, 0, 0))
        End Function

        Public Shared Function 큊큗() As String
            Return If(kz(3185), la(3185, 0, 0))
        End Function

        Public Shared Function 큊큅() As String
            Return If(kz(3186), la(3186, 0, 0))
        End Function

        Public Shared Function 큊퀞() As String
            Return If(kz(3187), la(3187, 0, 0))
        End Function

        Public Shared Function 큊쿿() As String
            Return If(kz(3188), la(3188, 0, 0))
        End Function

        Public Shared Function 큊퀺() As String
            Return If(kz(3189), la(3189, 0, 0))
        End Function

        Public Shared Function 큊큮() As String
            Return If(kz(3190), la(3190, 0, 0))
        End Function

        Public Shared Function 큊퀉() As String
            Return If(kz(3191), la(3191, 0, 0))
        End Function

        Public Shared Function 큊큦() As String
            Return If(kz(3192), la(3192, 0, 0))
        End Function

        Public Shared Function 큊큁() As String
            Return If(kz(3193), la(3193, 0, 0))
        End Function

        Public Shared Function 큊퀬() As String
            Return If(kz(3194), la(3194, 0, 0))
        End Function

        Public Shared Function 큊퀅() As String
            Return If(kz(3195), la(3195, 0, 0))
        End Function

        Public Shared Function 큊큌() As String
            Return If(kz(3196), la(3196, 0, 0))
        End Function

        Public Shared Function 큊큉() As String
            Return If(kz(3197), la(3197, 0, 0))
        End Function

        Public Shared Function 큊큝() As String
            Return If(kz(3198), la(3198, 0, 0))
        End Function

        Public Shared Function 큊큭() As String
            Return If(kz(3199), la(3199, 0, 0))
        End Function

        Public Shared Function 큰큕() As String
            ' Index 3200 continues that run, with fallback "fn3200". Because CStr writes the full
            ' number, neighbouring slots can give texts that differ in several characters, as
            ' "fn3199" and "fn3200" do.
            Return If(kz(3200), la(3200, 0, 0))
        End Function

        Public Shared Function 큰퀫() As String
            Return If(kz(3201), la(3201, 0, 0))
        End Function

        Public Shared Function 큰퀘() As String
            Return If(kz(3202), la(3202, 0, 0))
        End Function

        Public Shared Function 큰퀈() As String
            Return If(kz(3203), la(3203, 0, 0))
        End Function

        Public Shared Function 큰퀀() As String
            Return If(kz(3204), la(3204, 0, 0))
        End Function

        Public Shared Function 큰큓() As String
            Return If(kz(3205), la(3205, 0, 0))
        End Function

        Public Shared Function 큰퀂() As String
            Return If(kz(3206), la(3206, 0, 0))
        End Function

        Public Shared Function 큰클() As String
            Return If(kz(3207), la(3207, 0, 0))
        End Function

        Public Shared Function 큰큞() As String
            Return If(kz(3208), la(3208, 0, 0))
        End Function

        Public Shared Function 큰큣() As String
            Return If(kz(3209), la(3209, 0, 0))
        End Function

        Public Shared Function 큰쿼() As String
            Return If(kz(3210), la(3210, 0, 0))
        End Function

        Public Shared Function 큰큵() As String
            Return If(kz(3211), la(3211, 0, 0))
        End Function

        Public Shared Function 큰큃() As String
            Return If(kz(3212), la(3212, 0, 0))
        End Function

        Public Shared Function 큰퀵() As String
            Return If(kz(3213), la(3213, 0, 0))
        End Function

        Public Shared Function 큰퀏() As String
            Return If(kz(3214), la(3214, 0, 0))
        End Function

        Public Shared Function 큰퀐() As String
            Return If(kz(3215), la(3215, 0, 0))
        End Function

        Public Shared Function 큰큺() As String
            Return If(kz(3216), la(3216, 0, 0))
        End Function

        Public Shared Function 큰큲() As String
            Return If(kz(3217), la(3217, 0, 0))
        End Function

        Public Shared Function 큰퀭() As String
            Return If(kz(3218), la(3218, 0, 0))
        End Function

        Public Shared Function 큰퀲() As String
            Return If(kz(3219), la(3219, 0, 0))
        End Function

        Public Shared Function 큰퀷() As String
            Return If(kz(3220), la(3220, 0, 0))
        End Function

        Public Shared Function 큰큨() As String
            Return If(kz(3221), la(3221, 0, 0))
        End Function

        Public Shared Function 큰큜() As String
            Return If(kz(3222), la(3222, 0, 0))
        End Function

        Public Shared Function 큰퀰() As String
            Return If(kz(3223), la(3223, 0, 0))
        End Function

        Public Shared Function 큰큊() As String
            Return If(kz(3224), la(3224, 0, 0))
        End Function

        Public Shared Function 큰큰() As String
            Return If(kz(3225), la(3225, 0, 0))
        End Function

        Public Shared Function 큰퀯() As String
            Return If(kz(3226), la(3226, 0, 0))
        End Function

        Public Shared Function 큰큸() As String
            Return If(kz(3227), la(3227, 0, 0))
        End Function

        Public Shared Function 큰큱() As String
            Return If(kz(3228), la(3228, 0, 0))
        End Function

        Public Shared Function 큰퀟() As String
            Return If(kz(3229), la(3229, 0, 0))
        End Function

        Public Shared Function 큰큶() As String
            Return If(kz(3230), la(3230, 0, 0))
        End Function

        Public Shared Function 큰퀹() As String
            Return If(kz(3231), la(3231, 0, 0))
        End Function

        Public Shared Function 큰퀌() As String
            Return If(kz(3232), la(3232, 0, 0))
        End Function

        Public Shared Function 큰큡() As String
            ' Returns "fn3248" for an unset entry. 3248 follows 3232, the end of the
            ' eighty-accessor run above.
            Return If(kz(3248), la(3248, 0, 0))
        End Function

        Public Shared Function 큰큯() As String
            Return If(kz(3278), la(3278, 0, 0))
        End Function

        Public Shared Function 큰큇() As String
            Return If(kz(3279), la(3279, 0, 0))
        End Function

        Public Shared Function 큰퀸() As String
            Return If(kz(3280), la(3280, 0, 0))
        End Function

        Public Shared Function 큰큚() As String
            Return If(kz(3288), la(3288, 0, 0))
        End Function

        Public Shared Function 큰퀊() As String
            Return If(kz(3300), la(3300, 0, 0))
        End Function

        Public Shared Function 큰퀥() As String
            Return If(kz(3301), la(3301, 0, 0))
        End Function

        Public Shared Function 큰퀨() As String
            Return If(kz(3302), la(3302, 0, 0))
        End Function

        Public Shared Function 큰퀾() As String
            Return If(kz(3303), la(3303, 0, 0))
        End Function

        Public Shared Function 퀯큘() As String
            ' Yields "fn3381" while kz(3381) is Nothing. No accessor in this file has side
            ' effects, so a call costs one array read and at most one concatenation.
            Return If(kz(3381), la(3381, 0, 0))
        End Function

        Public Shared Function 퀯큯() As String
            Return If(kz(3406), la(3406, 0, 0))
        End Function

        Public Shared Function 퀯큚() As String
            Return If(kz(3416), la(3416, 0, 0))
        End Function

        Public Shared Function 큸퀭() As String
            ' Slots 3474 through 3526 form a run of fifty-three consecutive accessors. This first
            ' one gives "fn3474" for an unset entry.
            Return If(kz(3474), la(3474, 0, 0))
        End Function

        Public Shared Function 큸퀲() As String
            Return If(kz(3475), la(3475, 0, 0))
        End Function

        Public Shared Function 큸퀷() As String
            Return If(kz(3476), la(3476, 0, 0))
        End Function

        Public Shared Function 큸큨() As String
            Return If(kz(3477), la(3477, 0, 0))
        End Function

        Public Shared Function 큸큜() As String
            Return If(kz(3478), la(3478, 0, 0))
        End Function

        Public Shared Function 큸퀰() As String
            Return If(kz(3479), la(3479, 0, 0))
        End Function

        Public Shared Function 큸큊() As String
            Return If(kz(3480), la(3480, 0, 0))
        End Function

        Public Shared Function 큸큰() As String
            Return If(kz(3481), la(3481, 0, 0))
        End Function

        Public Shared Function 큸퀯() As String
            Return If(kz(3482), la(3482, 0, 0))
        End Function

        Public Shared Function 큸큸() As String
            Return If(kz(3483), la(3483, 0, 0))
        End Function

        Public Shared Function 큸큱() As String
            Return If(kz(3484), la(3484, 0, 0))
        End Function

        Public Shared Function 큸퀟() As String
            Return If(kz(3485), la(3485, 0, 0))
        End Function

        Public Shared Function 큸큶() As String
            Return If(kz(3486), la(3486, 0, 0))
        End Function

        Public Shared Function 큸퀹() As String
            Return If(kz(3487), la(3487, 0, 0))
        End Function

        Public Shared Function 큸퀌() As String
            Return If(kz(3488), la(3488, 0, 0))
        End Function

        Public Shared Function 큸퀍() As String
            Return If(kz(3489), la(3489, 0, 0))
        End Function

        Public Shared Function 큸퀦() As String
            Return If(kz(3490), la(3490, 0, 0))
        End Function

        Public Shared Function 큸큎() As String
            Return If(kz(3491), la(3491, 0, 0))
        End Function

        Public Shared Function 큸퀓() As String
            Return If(kz(3492), la(3492, 0, 0))
        End Function

        Public Shared Function 큸퀆() As String
            Return If(kz(3493), la(3493, 0, 0))
        End Function

        Public Shared Function 큸큠() As String
            Return If(kz(3494), la(3494, 0, 0))
        End Function

        Public Shared Function 큸쿾() As String
            Return If(kz(3495), la(3495, 0, 0))
        End Function

        Public Shared Function 큸퀔() As String
            Return If(kz(3496), la(3496, 0, 0))
        End Function

        Public Shared Function 큸퀚() As String
            Return If(kz(3497), la(3497, 0, 0))
        End Function

        Public Shared Function 큸퀎() As String
            Return If(kz(3498), la(3498, 0, 0))
        End Function

        Public Shared Function 큸퀿() As String
            Return If(kz(3499), la(3499, 0, 0))
        End Function

        Public Shared Function 큸큆() As String
            Return If(kz(3500), la(3500, 0, 0))
        End Function

        Public Shared Function 큸큤() As String
            Return If(kz(3501), la(3501, 0, 0))
        End Function

        Public Shared Function 큸퀙() As String
            Return If(kz(3502), la(3502, 0, 0))
        End Function

        Public Shared Function 큸큙() As String
            Return If(kz(3503), la(3503, 0, 0))
        End Function

        Public Shared Function 큸큡() As String
            Return If(kz(3504), la(3504, 0, 0))
        End Function

        Public Shared Function 큸큳() As String
            Return If(kz(3505), la(3505, 0, 0))
        End Function

        Public Shared Function 큸큪() As String
            Return If(kz(3506), la(3506, 0, 0))
        End Function

        Public Shared Function 큸퀽() As String
            Return If(kz(3507), la(3507, 0, 0))
        End Function

        Public Shared Function 큸큈() As String
            Return If(kz(3508), la(3508, 0, 0))
        End Function

        Public Shared Function 큸큘() As String
            Return If(kz(3509), la(3509, 0, 0))
        End Function

        Public Shared Function 큸퀕() As String
            Return If(kz(3510), la(3510, 0, 0))
        End Function

        Public Shared Function 큸퀡() As String
            Return If(kz(3511), la(3511, 0, 0))
        End Function

        Public Shared Function 큸퀴() As String
            Return If(kz(3512), la(3512, 0, 0))
        End Function

        Public Shared Function 큸큛() As String
            Return If(kz(3513), la(3513, 0, 0))
        End Function

        Public Shared Function 큸퀜() As String
            Return If(kz(3514), la(3514, 0, 0))
        End Function

        Public Shared Function 큸큹() As String
            Return If(kz(3515), la(3515, 0, 0))
        End Function

        Public Shared Function 큸퀒() As String
            Return If(kz(3516), la(3516, 0, 0))
        End Function

        Public Shared Function 큸퀝() As String
            Return If(kz(3517), la(3517, 0, 0))
        End Function

        Public Shared Function 큸퀠() As String
            Return If(kz(3518), la(3518, 0, 0))
        End Function

        Public Shared Function 큸큐() As String
            ' Index 3519 in that run; with kz(3519) Nothing, the result is "fn3519".
            Return If(kz(3519), la(3519, 0, 0))
        End Function

        Public Shared Function 큸퀤() As String
            Return If(kz(3520), la(3520, 0, 0))
        End Function

        Public Shared Function 큸퀛() As String
            Return If(kz(3521), la(3521, 0, 0))
        End Function

        Public Shared Function 큸퀗() As String
            Return If(kz(3522), la(3522, 0, 0))
        End Function

        Public Shared Function 큸큂() As String
            Return If(kz(3523), la(3523, 0, 0))
        End Function

        Public Shared Function 큸퀧() As String
            Return If(kz(3524), la(3524, 0, 0))
        End Function

        Public Shared Function 큸큖() As String
            Return If(kz(3525), la(3525, 0, 0))
        End Function

        Public Shared Function 큸퀁() As String
            Return If(kz(3526), la(3526, 0, 0))
        End Function

        Public Shared Function 큸큚() As String
            Return If(kz(3544), la(3544, 0, 0))
        End Function

        Public Shared Function 큸퀊() As String
            Return If(kz(3556), la(3556, 0, 0))
        End Function

        Public Shared Function 큸큥() As String
            Return If(kz(3560), la(3560, 0, 0))
        End Function

        Public Shared Function 큸쿽() As String
            Return If(kz(3563), la(3563, 0, 0))
        End Function

        Public Shared Function 큸쿻() As String
            Return If(kz(3565), la(3565, 0, 0))
        End Function

        Public Shared Function 큸큒() As String
            Return If(kz(3566), la(3566, 0, 0))
        End Function

        Public Shared Function 큸큅() As String
            Return If(kz(3570), la(3570, 0, 0))
        End Function

        Public Shared Function 큱퀭() As String
            ' Returns "fn3602" unless its entry holds a string. The next accessor jumps to 3612,
            ' which starts a run of forty-five consecutive slots ending at 3656.
            Return If(kz(3602), la(3602, 0, 0))
        End Function

        Public Shared Function 큱큱() As String
            Return If(kz(3612), la(3612, 0, 0))
        End Function

        Public Shared Function 큱퀟() As String
            Return If(kz(3613), la(3613, 0, 0))
        End Function

        Public Shared Function 큱큶() As String
            Return If(kz(3614), la(3614, 0, 0))
        End Function

        Public Shared Function 큱퀹() As String
            Return If(kz(3615), la(3615, 0, 0))
        End Function

        Public Shared Function 큱퀌() As String
            Return If(kz(3616), la(3616, 0, 0))
        End Function

        Public Shared Function 큱퀍() As String
            Return If(kz(3617), la(3617, 0, 0))
        End Function

        Public Shared Function 큱퀦() As String
            Return If(kz(3618), la(3618, 0, 0))
        End Function

        Public Shared Function 큱큎() As String
            Return If(kz(3619), la(3619, 0, 0))
        End Function

        Public Shared Function 큱퀓() As String
            Return If(kz(3620), la(3620, 0, 0))
        End Function

        Public Shared Function 큱퀆() As String
            Return If(kz(3621), la(3621, 0, 0))
        End Function

        Public Shared Function 큱큠() As String
            Return If(kz(3622), la(3622, 0, 0))
        End Function

        Public Shared Function 큱쿾() As String
            Return If(kz(3623), la(3623, 0, 0))
        End Function

        Public Shared Function 큱퀔() As String
            Return If(kz(3624), la(3624, 0, 0))
        End Function

        Public Shared Function 큱퀚() As String
            Return If(kz(3625), la(3625, 0, 0))
        End Function

        Public Shared Function 큱퀎() As String
            Return If(kz(3626), la(3626, 0, 0))
        End Function

        Public Shared Function 큱퀿() As String
            Return If(kz(3627), la(3627, 0, 0))
        End Function

        Public Shared Function 큱큆() As String
            Return If(kz(3628), la(3628, 0, 0))
        End Function

        Public Shared Function 큱큤() As String
            Return If(kz(3629), la(3629, 0, 0))
        End Function

        Public Shared Function 큱퀙() As String
            Return If(kz(3630), la(3630, 0, 0))
        End Function

        Public Shared Function 큱큙() As String
            Return If(kz(3631), la(3631, 0, 0))
        End Function

        Public Shared Function 큱큡() As String
            Return If(kz(3632), la(3632, 0, 0))
        End Function

        Public Shared Function 큱큳() As String
            Return If(kz(3633), la(3633, 0, 0))
        End Function

        Public Shared Function 큱큪() As String
            Return If(kz(3634), la(3634, 0, 0))
        End Function

        Public Shared Function 큱퀽() As String
            Return If(kz(3635), la(3635, 0, 0))
        End Function

        Public Shared Function 큱큈() As String
            Return If(kz(3636), la(3636, 0, 0))
        End Function

        Public Shared Function 큱큘() As String
            Return If(kz(3637), la(3637, 0, 0))
        End Function

        Public Shared Function 큱퀕() As String
            Return If(kz(3638), la(3638, 0, 0))
        End Function

        Public Shared Function 큱퀡() As String
            Return If(kz(3639), la(3639, 0, 0))
        End Function

        Public Shared Function 큱퀴() As String
            Return If(kz(3640), la(3640, 0, 0))
        End Function

        Public Shared Function 큱큛() As String
            Return If(kz(3641), la(3641, 0, 0))
        End Function

        Public Shared Function 큱퀜() As String
            Return If(kz(3642), la(3642, 0, 0))
        End Function

        Public Shared Function 큱큹() As String
            Return If(kz(3643), la(3643, 0, 0))
        End Function

        Public Shared Function 큱퀒() As String
            Return If(kz(3644), la(3644, 0, 0))
        End Function

        Public Shared Function 큱퀝() As String
            Return If(kz(3645), la(3645, 0, 0))
        End Function

        Public Shared Function 큱퀠() As String
            Return If(kz(3646), la(3646, 0, 0))
        End Function

        Public Shared Function 큱큐() As String
            Return If(kz(3647), la(3647, 0, 0))
        End Function

        Public Shared Function 큱퀤() As String
            Return If(kz(3648), la(3648, 0, 0))
        End Function

        Public Shared Function 큱퀛() As String
            Return If(kz(3649), la(3649, 0, 0))
        End Function

        Public Shared Function 큱퀗() As String
            Return If(kz(3650), la(3650, 0, 0))
        End Function

        Public Shared Function 큱큂() As String
            Return If(kz(3651), la(3651, 0, 0))
        End Function

        Public Shared Function 큱퀧() As String
            Return If(kz(3652), la(3652, 0, 0))
        End Function

        Public Shared Function 큱큖() As String
            Return If(kz(3653), la(3653, 0, 0))
        End Function

        Public Shared Function 큱퀁() As String
            Return If(kz(3654), la(3654, 0, 0))
        End Function

        Public Shared Function 큱큢() As String
            Return If(kz(3655), la(3655, 0, 0))
        End Function

        Public Shared Function 큱퀖() As String
            Return If(kz(3656), la(3656, 0, 0))
        End Function

        Public Shared Function 큱퀮() As String
            ' Yields "fn3668" for an unset entry. No accessor here reads 3669, so the next result,
            ' from 3670, is "fn3670".
            Return If(kz(3668), la(3668, 0, 0))
        End Function

        Public Shared Function 큱큄() As String
            Return If(kz(3670), la(3670, 0, 0))
        End Function

        Public Shared Function 큱큏() As String
            Return If(kz(3671), la(3671, 0, 0))
        End Function

        Public Shared Function 큱큚() As String
            Return If(kz(3672), la(3672, 0, 0))
        End Function

        Public Shared Function 큱퀼() As String
            Return If(kz(3674), la(3674, 0, 0))
        End Function

        Public Shared Function 큱퀪() As String
            Return If(kz(3682), la(3682, 0, 0))
        End Function

        Public Shared Function 큱큉() As String
            Return If(kz(3709), la(3709, 0, 0))
        End Function

        Public Shared Function 퀟큛() As String
            ' Returns "fn3769" while kz(3769) is Nothing. The index must be below SlotCount for
            ' the read to succeed.
            Return If(kz(3769), la(3769, 0, 0))
        End Function

        Public Shared Function 퀟퀛() As String
            Return If(kz(3777), la(3777, 0, 0))
        End Function

        Public Shared Function 퀟퀻() As String
            Return If(kz(3786), la(3786, 0, 0))
        End Function

        Public Shared Function 퀟큟() As String
            Return If(kz(3787), la(3787, 0, 0))
        End Function

        Public Shared Function 퀟퀱() As String
            Return If(kz(3788), la(3788, 0, 0))
        End Function

        Public Shared Function 퀟퀇() As String
            Return If(kz(3823), la(3823, 0, 0))
        End Function

        Public Shared Function 큶큃() As String
            ' Fallback "fn3852" for slot 3852. The accessors for 3932 through 3934 follow, each
            ' reading its own entry.
            Return If(kz(3852), la(3852, 0, 0))
        End Function

        Public Shared Function 큶퀑() As String
            Return If(kz(3932), la(3932, 0, 0))
        End Function

        Public Shared Function 큶큷() As String
            Return If(kz(3933), la(3933, 0, 0))
        End Function

        Public Shared Function 큶큑() As String
            Return If(kz(3934), la(3934, 0, 0))
        End Function

        Public Shared Function 퀍쿻() As String
            ' Slots 4333 through 4414 are read by eighty-two consecutive accessors. This first one
            ' yields "fn4333" while its entry is Nothing.
            Return If(kz(4333), la(4333, 0, 0))
        End Function

        Public Shared Function 퀍큒() As String
            Return If(kz(4334), la(4334, 0, 0))
        End Function

        Public Shared Function 퀍퀇() As String
            Return If(kz(4335), la(4335, 0, 0))
        End Function

        Public Shared Function 퀍퀋() As String
            Return If(kz(4336), la(4336, 0, 0))
        End Function

        Public Shared Function 퀍큗() As String
            Return If(kz(4337), la(4337, 0, 0))
        End Function

        Public Shared Function 퀍큅() As String
            Return If(kz(4338), la(4338, 0, 0))
        End Function

        Public Shared Function 퀍퀞() As String
            Return If(kz(4339), la(4339, 0, 0))
        End Function

        Public Shared Function 퀍쿿() As String
            Return If(kz(4340), la(4340, 0, 0))
        End Function

        Public Shared Function 퀍퀺() As String
            Return If(kz(4341), la(4341, 0, 0))
        End Function

        Public Shared Function 퀍큮() As String
            Return If(kz(4342), la(4342, 0, 0))
        End Function

        Public Shared Function 퀍퀉() As String
            Return If(kz(4343), la(4343, 0, 0))
        End Function

        Public Shared Function 퀍큦() As String
            Return If(kz(4344), la(4344, 0, 0))
        End Function

        Public Shared Function 퀍큁() As String
            Return If(kz(4345), la(4345, 0, 0))
        End Function

        Public Shared Function 퀍퀬() As String
            Return If(kz(4346), la(4346, 0, 0))
        End Function

        Public Shared Function 퀍퀅() As String
            Return If(kz(4347), la(4347, 0, 0))
        End Function

        Public Shared Function 퀍큌() As String
            Return If(kz(4348), la(4348, 0, 0))
        End Function

        Public Shared Function 퀍큉() As String
            Return If(kz(4349), la(4349, 0, 0))
        End Function

        Public Shared Function 퀍큝() As String
            Return If(kz(4350), la(4350, 0, 0))
        End Function

        Public Shared Function 퀍큭() As String
            Return If(kz(4351), la(4351, 0, 0))
        End Function

        Public Shared Function 퀦큕() As String
            ' Index 4352 inside that run; kz(4352) Nothing gives "fn4352".
            Return If(kz(4352), la(4352, 0, 0))
        End Function

        Public Shared Function 퀦퀫() As String
            Return If(kz(4353), la(4353, 0, 0))
        End Function

        Public Shared Function 퀦퀘() As String
            Return If(kz(4354), la(4354, 0, 0))
        End Function

        Public Shared Function 퀦퀈() As String
            Return If(kz(4355), la(4355, 0, 0))
        End Function

        Public Shared Function 퀦퀀() As String
            Return If(kz(4356), la(4356, 0, 0))
        End Function

        Public Shared Function 퀦큓() As String
            Return If(kz(4357), la(4357, 0, 0))
        End Function

        Public Shared Function 퀦퀂() As String
            Return If(kz(4358), la(4358, 0, 0))
        End Function

        Public Shared Function 퀦클() As String
            Return If(kz(4359), la(4359, 0, 0))
        End Function

        Public Shared Function 퀦큞() As String
            Return If(kz(4360), la(4360, 0, 0))
        End Function

        Public Shared Function 퀦큣() As String
            Return If(kz(4361), la(4361, 0, 0))
        End Function

        Public Shared Function 퀦쿼() As String
            Return If(kz(4362), la(4362, 0, 0))
        End Function

        Public Shared Function 퀦큵() As String
            Return If(kz(4363), la(4363, 0, 0))
        End Function

        Public Shared Function 퀦큃() As String
            Return If(kz(4364), la(4364, 0, 0))
        End Function

        Public Shared Function 퀦퀵() As String
            Return If(kz(4365), la(4365, 0, 0))
        End Function

        Public Shared Function 퀦퀏() As String
            Return If(kz(4366), la(4366, 0, 0))
        End Function

        Public Shared Function 퀦퀐() As String
            Return If(kz(4367), la(4367, 0, 0))
        End Function

        Public Shared Function 퀦큺() As String
            Return If(kz(4368), la(4368, 0, 0))
        End Function

        Public Shared Function 퀦큲() As String
            Return If(kz(4369), la(4369, 0, 0))
        End Function

        Public Shared Function 퀦퀭() As String
            Return If(kz(4370), la(4370, 0, 0))
        End Function

        Public Shared Function 퀦퀲() As String
            Return If(kz(4371), la(4371, 0, 0))
        End Function

        Public Shared Function 퀦퀷() As String
            Return If(kz(4372), la(4372, 0, 0))
        End Function

        Public Shared Function 퀦큨() As String
            Return If(kz(4373), la(4373, 0, 0))
        End Function

        Public Shared Function 퀦큜() As String
            Return If(kz(4374), la(4374, 0, 0))
        End Function

        Public Shared Function 퀦퀰() As String
            Return If(kz(4375), la(4375, 0, 0))
        End Function

        Public Shared Function 퀦큊() As String
            Return If(kz(4376), la(4376, 0, 0))
        End Function

        Public Shared Function 퀦큰() As String
            Return If(kz(4377), la(4377, 0, 0))
        End Function

        Public Shared Function 퀦퀯() As String
            Return If(kz(4378), la(4378, 0, 0))
        End Function

        Public Shared Function 퀦큸() As String
            Return If(kz(4379), la(4379, 0, 0))
        End Function

        Public Shared Function 퀦큱() As String
            Return If(kz(4380), la(4380, 0, 0))
        End Function

        Public Shared Function 퀦퀟() As String
            Return If(kz(4381), la(4381, 0, 0))
        End Function

        Public Shared Function 퀦큶() As String
            Return If(kz(4382), la(4382, 0, 0))
        End Function

        Public Shared Function 퀦퀹() As String
            Return If(kz(4383), la(4383, 0, 0))
        End Function

        Public Shared Function 퀦퀌() As String
            Return If(kz(4384), la(4384, 0, 0))
        End Function

        Public Shared Function 퀦퀍() As String
            Return If(kz(4385), la(4385, 0, 0))
        End Function

        Public Shared Function 퀦퀦() As String
            Return If(kz(4386), la(4386, 0, 0))
        End Function

        Public Shared Function 퀦큎() As String
            Return If(kz(4387), la(4387, 0, 0))
        End Function

        Public Shared Function 퀦퀓() As String
            Return If(kz(4388), la(4388, 0, 0))
        End Function

        Public Shared Function 퀦퀆() As String
            Return If(kz(4389), la(4389, 0, 0))
        End Function

        Public Shared Function 퀦큠() As String
            Return If(kz(4390), la(4390, 0, 0))
        End Function

        Public Shared Function 퀦쿾() As String
            Return If(kz(4391), la(4391, 0, 0))
        End Function

        Public Shared Function 퀦퀔() As String
            Return If(kz(4392), la(4392, 0, 0))
        End Function

        Public Shared Function 퀦퀚() As String
            Return If(kz(4393), la(4393, 0, 0))
        End Function

        Public Shared Function 퀦퀎() As String
            Return If(kz(4394), la(4394, 0, 0))
        End Function

        Public Shared Function 퀦퀿() As String
            Return If(kz(4395), la(4395, 0, 0))
        End Function

        Public Shared Function 퀦큆() As String
            Return If(kz(4396), la(4396, 0, 0))
        End Function

        Public Shared Function 퀦큤() As String
            Return If(kz(4397), la(4397, 0, 0))
        End Function

        Public Shared Function 퀦퀙() As String
            Return If(kz(4398), la(4398, 0, 0))
        End Function

        Public Shared Function 퀦큙() As String
            Return If(kz(4399), la(4399, 0, 0))
        End Function

        Public Shared Function 퀦큡() As String
            Return If(kz(4400), la(4400, 0, 0))
        End Function

        Public Shared Function 퀦큳() As String
            Return If(kz(4401), la(4401, 0, 0))
        End Function

        Public Shared Function 퀦큪() As String
            Return If(kz(4402), la(4402, 0, 0))
        End Function

        Public Shared Function 퀦퀽() As String
            Return If(kz(4403), la(4403, 0, 0))
        End Function

        Public Shared Function 퀦큈() As String
            Return If(kz(4404), la(4404, 0, 0))
        End Function

        Public Shared Function 퀦큘() As String
            Return If(kz(4405), la(4405, 0, 0))
        End Function

        Public Shared Function 퀦퀕() As String
            Return If(kz(4406), la(4406, 0, 0))
        End Function

        Public Shared Function 퀦퀡() As String
            Return If(kz(4407), la(4407, 0, 0))
        End Function

        Public Shared Function 퀦퀴() As String
            Return If(kz(4408), la(4408, 0, 0))
        End Function

        Public Shared Function 퀦큛() As String
            Return If(kz(4409), la(4409, 0, 0))
        End Function

        Public Shared Function 퀦퀜() As String
            Return If(kz(4410), la(4410, 0, 0))
        End Function

        Public Shared Function 퀦큹() As String
            Return If(kz(4411), la(4411, 0, 0))
        End Function

        Public Shared Function 퀦퀒() As String
            Return If(kz(4412), la(4412, 0, 0))
        End Function

        Public Shared Function 퀦퀝() As String
            Return If(kz(4413), la(4413, 0, 0))
        End Function

        Public Shared Function 퀦퀠() As String
            Return If(kz(4414), la(4414, 0, 0))
        End Function

        Public Shared Function 퀦큂() As String
            ' Returns "fn4419" for an unset entry. It comes after the run that ended at 4414.
            Return If(kz(4419), la(4419, 0, 0))
        End Function

        Public Shared Function 퀦큟() As String
            Return If(kz(4427), la(4427, 0, 0))
        End Function

        Public Shared Function 퀦퀥() As String
            Return If(kz(4453), la(4453, 0, 0))
        End Function

        Public Shared Function 퀦큥() As String
            Return If(kz(4456), la(4456, 0, 0))
        End Function

        Public Shared Function 퀦쿻() As String
            Return If(kz(4461), la(4461, 0, 0))
        End Function

        Public Shared Function 퀦큒() As String
            Return If(kz(4462), la(4462, 0, 0))
        End Function

        Public Shared Function 퀦퀇() As String
            Return If(kz(4463), la(4463, 0, 0))
        End Function

        Public Shared Function 퀦쿿() As String
            Return If(kz(4468), la(4468, 0, 0))
        End Function

        Public Shared Function 퀦퀺() As String
            Return If(kz(4469), la(4469, 0, 0))
        End Function

        Public Shared Function 큎큓() As String
            ' Yields "fn4485" while its entry is Nothing. Slots 4525 through 4558, a run of
            ' thirty-four, follow shortly below.
            Return If(kz(4485), la(4485, 0, 0))
        End Function

        Public Shared Function 큎큵() As String
            Return If(kz(4491), la(4491, 0, 0))
        End Function

        Public Shared Function 큎퀵() As String
            Return If(kz(4493), la(4493, 0, 0))
        End Function

        Public Shared Function 큎큤() As String
            Return If(kz(4525), la(4525, 0, 0))
        End Function

        Public Shared Function 큎퀙() As String
            Return If(kz(4526), la(4526, 0, 0))
        End Function

        Public Shared Function 큎큙() As String
            Return If(kz(4527), la(4527, 0, 0))
        End Function

        Public Shared Function 큎큡() As String
            Return If(kz(4528), la(4528, 0, 0))
        End Function

        Public Shared Function 큎큳() As String
            Return If(kz(4529), la(4529, 0, 0))
        End Function

        Public Shared Function 큎큪() As String
            Return If(kz(4530), la(4530, 0, 0))
        End Function

        Public Shared Function 큎퀽() As String
            Return If(kz(4531), la(4531, 0, 0))
        End Function

        Public Shared Function 큎큈() As String
            Return If(kz(4532), la(4532, 0, 0))
        End Function

        Public Shared Function 큎큘() As String
            Return If(kz(4533), la(4533, 0, 0))
        End Function

        Public Shared Function 큎퀕() As String
            Return If(kz(4534), la(4534, 0, 0))
        End Function

        Public Shared Function 큎퀡() As String
            Return If(kz(4535), la(4535, 0, 0))
        End Function

        Public Shared Function 큎퀴() As String
            Return If(kz(4536), la(4536, 0, 0))
        End Function

        Public Shared Function 큎큛() As String
            Return If(kz(4537), la(4537, 0, 0))
        End Function

        Public Shared Function 큎퀜() As String
            Return If(kz(4538), la(4538, 0, 0))
        End Function

        Public Shared Function 큎큹() As String
            Return If(kz(4539), la(4539, 0, 0))
        End Function

        Public Shared Function 큎퀒() As String
            Return If(kz(4540), la(4540, 0, 0))
        End Function

        Public Shared Function 큎퀝() As String
            Return If(kz(4541), la(4541, 0, 0))
        End Function

        Public Shared Function 큎퀠() As String
            Return If(kz(4542), la(4542, 0, 0))
        End Function

        Public Shared Function 큎큐() As String
            Return If(kz(4543), la(4543, 0, 0))
        End Function

        Public Shared Function 큎퀤() As String
            Return If(kz(4544), la(4544, 0, 0))
        End Function

        Public Shared Function 큎퀛() As String
            Return If(kz(4545), la(4545, 0, 0))
        End Function

        Public Shared Function 큎퀗() As String
            Return If(kz(4546), la(4546, 0, 0))
        End Function

        Public Shared Function 큎큂() As String
            Return If(kz(4547), la(4547, 0, 0))
        End Function

        Public Shared Function 큎퀧() As String
            Return If(kz(4548), la(4548, 0, 0))
        End Function

        Public Shared Function 큎큖() As String
            Return If(kz(4549), la(4549, 0, 0))
        End Function

        Public Shared Function 큎퀁() As String
            Return If(kz(4550), la(4550, 0, 0))
        End Function

        Public Shared Function 큎큢() As String
            Return If(kz(4551), la(4551, 0, 0))
        End Function

        Public Shared Function 큎퀖() As String
            Return If(kz(4552), la(4552, 0, 0))
        End Function

        Public Shared Function 큎큋() As String
            Return If(kz(4553), la(4553, 0, 0))
        End Function

        Public Shared Function 큎퀻() As String
            Return If(kz(4554), la(4554, 0, 0))
        End Function

        Public Shared Function 큎큟() As String
            Return If(kz(4555), la(4555, 0, 0))
        End Function

        Public Shared Function 큎퀱() As String
            Return If(kz(4556), la(4556, 0, 0))
        End Function

        Public Shared Function 큎퀄() As String
            Return If(kz(4557), la(4557, 0, 0))
        End Function

        Public Shared Function 큎큯() As String
            Return If(kz(4558), la(4558, 0, 0))
        End Function

        Public Shared Function 퀆큙() As String
            ' Returns "fn4783" when kz(4783) is Nothing. The accessors from here down read widely
            ' spread entries, so SlotCount must reach past the highest of them, 10861, for all of
            ' them to work.
            Return If(kz(4783), la(4783, 0, 0))
        End Function

        Public Shared Function 퀆큳() As String
            Return If(kz(4785), la(4785, 0, 0))
        End Function

        Public Shared Function 퀆퀴() As String
            Return If(kz(4792), la(4792, 0, 0))
        End Function

        Public Shared Function 퀆큛() As String
            Return If(kz(4793), la(4793, 0, 0))
        End Function

        Public Shared Function 퀆퀜() As String
            Return If(kz(4794), la(4794, 0, 0))
        End Function

        Public Shared Function 큠퀳() As String
            ' Index 4970, fallback "fn4970". The result does not change with how many times the
            ' accessor is called.
            Return If(kz(4970), la(4970, 0, 0))
        End Function

        Public Shared Function 퀔큙() As String
            ' Index 5167 yields "fn5167" while its entry is Nothing. Nothing in the accessor
            ' depends on the entries around it.
            Return If(kz(5167), la(5167, 0, 0))
        End Function

        Public Shared Function 퀎퀢() As String
            ' Index 5475 yields "fn5475". The next accessors, 5690 through 5698, cover nine
            ' consecutive slots.
            Return If(kz(5475), la(5475, 0, 0))
        End Function

        Public Shared Function 큆퀜() As String
            Return If(kz(5690), la(5690, 0, 0))
        End Function

        Public Shared Function 큆큹() As String
            Return If(kz(5691), la(5691, 0, 0))
        End Function

        Public Shared Function 큆퀒() As String
            Return If(kz(5692), la(5692, 0, 0))
        End Function

        Public Shared Function 큆퀝() As String
            Return If(kz(5693), la(5693, 0, 0))
        End Function

        Public Shared Function 큆퀠() As String
            Return If(kz(5694), la(5694, 0, 0))
        End Function

        Public Shared Function 큆큐() As String
            Return If(kz(5695), la(5695, 0, 0))
        End Function

        Public Shared Function 큆퀤() As String
            Return If(kz(5696), la(5696, 0, 0))
        End Function

        Public Shared Function 큆퀛() As String
            Return If(kz(5697), la(5697, 0, 0))
        End Function

        Public Shared Function 큆퀗() As String
            Return If(kz(5698), la(5698, 0, 0))
        End Function

        Public Shared Function 큤퀦() As String
            ' Slots 5794 to 5796 are adjacent. This one gives "fn5794" when unset.
            Return If(kz(5794), la(5794, 0, 0))
        End Function

        Public Shared Function 큤큎() As String
            Return If(kz(5795), la(5795, 0, 0))
        End Function

        Public Shared Function 큤퀓() As String
            Return If(kz(5796), la(5796, 0, 0))
        End Function

        Public Shared Function 큙퀟() As String
            ' Returns "fn6045" while kz(6045) is Nothing. The accessors for 6047 and 6049 follow,
            ' each with its own entry.
            Return If(kz(6045), la(6045, 0, 0))
        End Function

        Public Shared Function 큙퀹() As String
            Return If(kz(6047), la(6047, 0, 0))
        End Function

        Public Shared Function 큙퀍() As String
            Return If(kz(6049), la(6049, 0, 0))
        End Function

        Public Shared Function 큙큳() As String
            Return If(kz(6065), la(6065, 0, 0))
        End Function

        Public Shared Function 큈큕() As String
            ' Slots 6656 through 6664 are nine consecutive accessors. This first one returns
            ' "fn6656" while its entry is unset.
            Return If(kz(6656), la(6656, 0, 0))
        End Function

        Public Shared Function 큈퀫() As String
            Return If(kz(6657), la(6657, 0, 0))
        End Function

        Public Shared Function 큈퀘() As String
            Return If(kz(6658), la(6658, 0, 0))
        End Function

        Public Shared Function 큈퀈() As String
            Return If(kz(6659), la(6659, 0, 0))
        End Function

        Public Shared Function 큈퀀() As String
            Return If(kz(6660), la(6660, 0, 0))
        End Function

        Public Shared Function 큈큓() As String
            Return If(kz(6661), la(6661, 0, 0))
        End Function

        Public Shared Function 큈퀂() As String
            Return If(kz(6662), la(6662, 0, 0))
        End Function

        Public Shared Function 큈클() As String
            Return If(kz(6663), la(6663, 0, 0))
        End Function

        Public Shared Function 큈큞() As String
            Return If(kz(6664), la(6664, 0, 0))
        End Function

        Public Shared Function 큈퀁() As String
            ' Slots 6726 through 6741 form a run of sixteen. This first one yields "fn6726".
            Return If(kz(6726), la(6726, 0, 0))
        End Function

        Public Shared Function 큈큢() As String
            Return If(kz(6727), la(6727, 0, 0))
        End Function

        Public Shared Function 큈퀖() As String
            Return If(kz(6728), la(6728, 0, 0))
        End Function

        Public Shared Function 큈큋() As String
            Return If(kz(6729), la(6729, 0, 0))
        End Function

        Public Shared Function 큈퀻() As String
            Return If(kz(6730), la(6730, 0, 0))
        End Function

        Public Shared Function 큈큟() As String
            Return If(kz(6731), la(6731, 0, 0))
        End Function

        Public Shared Function 큈퀱() As String
            Return If(kz(6732), la(6732, 0, 0))
        End Function

        Public Shared Function 큈퀄() As String
            Return If(kz(6733), la(6733, 0, 0))
        End Function

        Public Shared Function 큈큯() As String
            Return If(kz(6734), la(6734, 0, 0))
        End Function

        Public Shared Function 큈큇() As String
            Return If(kz(6735), la(6735, 0, 0))
        End Function

        Public Shared Function 큈퀸() As String
            Return If(kz(6736), la(6736, 0, 0))
        End Function

        Public Shared Function 큈큍() As String
            Return If(kz(6737), la(6737, 0, 0))
        End Function

        Public Shared Function 큈퀶() As String
            Return If(kz(6738), la(6738, 0, 0))
        End Function

        Public Shared Function 큈퀣() As String
            Return If(kz(6739), la(6739, 0, 0))
        End Function

        Public Shared Function 큈퀮() As String
            Return If(kz(6740), la(6740, 0, 0))
        End Function

        Public Shared Function 큈큩() As String
            Return If(kz(6741), la(6741, 0, 0))
        End Function

        Public Shared Function 큘큑() As String
            ' Slots 6878 through 6931 form a run of fifty-four consecutive accessors. This first
            ' one returns "fn6878" while kz(6878) is Nothing.
            Return If(kz(6878), la(6878, 0, 0))
        End Function

        Public Shared Function 큘퀩() As String
            Return If(kz(6879), la(6879, 0, 0))
        End Function

        Public Shared Function 큘큧() As String
            Return If(kz(6880), la(6880, 0, 0))
        End Function

        Public Shared Function 큘큫() As String
            Return If(kz(6881), la(6881, 0, 0))
        End Function

        Public Shared Function 큘퀪() As String
            Return If(kz(6882), la(6882, 0, 0))
        End Function

        Public Shared Function 큘퀢() As String
            Return If(kz(6883), la(6883, 0, 0))
        End Function

        Public Shared Function 큘퀊() As String
            Return If(kz(6884), la(6884, 0, 0))
        End Function

        Public Shared Function 큘퀥() As String
            Return If(kz(6885), la(6885, 0, 0))
        End Function

        Public Shared Function 큘퀨() As String
            Return If(kz(6886), la(6886, 0, 0))
        End Function

        Public Shared Function 큘퀾() As String
            Return If(kz(6887), la(6887, 0, 0))
        End Function

        Public Shared Function 큘큥() As String
            Return If(kz(6888), la(6888, 0, 0))
        End Function

        Public Shared Function 큘큔() As String
            Return If(kz(6889), la(6889, 0, 0))
        End Function

        Public Shared Function 큘퀳() As String
            Return If(kz(6890), la(6890, 0, 0))
        End Function

        Public Shared Function 큘쿽() As String
            Return If(kz(6891), la(6891, 0, 0))
        End Function

        Public Shared Function 큘크() As String
            Return If(kz(6892), la(6892, 0, 0))
        End Function

        Public Shared Function 큘쿻() As String
            Return If(kz(6893), la(6893, 0, 0))
        End Function

        Public Shared Function 큘큒() As String
            Return If(kz(6894), la(6894, 0, 0))
        End Function

        Public Shared Function 큘퀇() As String
            Return If(kz(6895), la(6895, 0, 0))
        End Function

        Public Shared Function 큘퀋() As String
            Return If(kz(6896), la(6896, 0, 0))
        End Function

        Public Shared Function 큘큗() As String
            Return If(kz(6897), la(6897, 0, 0))
        End Function

        Public Shared Function 큘큅() As String
            Return If(kz(6898), la(6898, 0, 0))
        End Function

        Public Shared Function 큘퀞() As String
            Return If(kz(6899), la(6899, 0, 0))
        End Function

        Public Shared Function 큘쿿() As String
            Return If(kz(6900), la(6900, 0, 0))
        End Function

        Public Shared Function 큘퀺() As String
            Return If(kz(6901), la(6901, 0, 0))
        End Function

        Public Shared Function 큘큮() As String
            Return If(kz(6902), la(6902, 0, 0))
        End Function

        Public Shared Function 큘퀉() As String
            Return If(kz(6903), la(6903, 0, 0))
        End Function

        Public Shared Function 큘큦() As String
            Return If(kz(6904), la(6904, 0, 0))
        End Function

        Public Shared Function 큘큁() As String
            Return If(kz(6905), la(6905, 0, 0))
        End Function

        Public Shared Function 큘퀬() As String
            Return If(kz(6906), la(6906, 0, 0))
        End Function

        Public Shared Function 큘퀅() As String
            Return If(kz(6907), la(6907, 0, 0))
        End Function

        Public Shared Function 큘큌() As String
            Return If(kz(6908), la(6908, 0, 0))
        End Function

        Public Shared Function 큘큉() As String
            Return If(kz(6909), la(6909, 0, 0))
        End Function

        Public Shared Function 큘큝() As String
            Return If(kz(6910), la(6910, 0, 0))
        End Function

        Public Shared Function 큘큭() As String
            Return If(kz(6911), la(6911, 0, 0))
        End Function

        Public Shared Function 퀕큕() As String
            ' Index 6912 inside that run; its fallback is "fn6912".
            Return If(kz(6912), la(6912, 0, 0))
        End Function

        Public Shared Function 퀕퀫() As String
            Return If(kz(6913), la(6913, 0, 0))
        End Function

        Public Shared Function 퀕퀘() As String
            Return If(kz(6914), la(6914, 0, 0))
        End Function

        Public Shared Function 퀕퀈() As String
            Return If(kz(6915), la(6915, 0, 0))
        End Function

        Public Shared Function 퀕퀀() As String
            Return If(kz(6916), la(6916, 0, 0))
        End Function

        Public Shared Function 퀕큓() As String
            Return If(kz(6917), la(6917, 0, 0))
        End Function

        Public Shared Function 퀕퀂() As String
            Return If(kz(6918), la(6918, 0, 0))
        End Function

        Public Shared Function 퀕클() As String
            Return If(kz(6919), la(6919, 0, 0))
        End Function

        Public Shared Function 퀕큞() As String
            Return If(kz(6920), la(6920, 0, 0))
        End Function

        Public Shared Function 퀕큣() As String
            Return If(kz(6921), la(6921, 0, 0))
        End Function

        Public Shared Function 퀕쿼() As String
            Return If(kz(6922), la(6922, 0, 0))
        End Function

        Public Shared Function 퀕큵() As String
            Return If(kz(6923), la(6923, 0, 0))
        End Function

        Public Shared Function 퀕큃() As String
            Return If(kz(6924), la(6924, 0, 0))
        End Function

        Public Shared Function 퀕퀵() As String
            Return If(kz(6925), la(6925, 0, 0))
        End Function

        Public Shared Function 퀕퀏() As String
            Return If(kz(6926), la(6926, 0, 0))
        End Function

        Public Shared Function 퀕퀐() As String
            Return If(kz(6927), la(6927, 0, 0))
        End Function

        Public Shared Function 퀕큺() As String
            Return If(kz(6928), la(6928, 0, 0))
        End Function

        Public Shared Function 퀕큲() As String
            Return If(kz(6929), la(6929, 0, 0))
        End Function

        Public Shared Function 퀕퀭() As String
            Return If(kz(6930), la(6930, 0, 0))
        End Function

        Public Shared Function 퀕퀲() As String
            Return If(kz(6931), la(6931, 0, 0))
        End Function

        Public Shared Function 퀕큯() As String
            ' Returns "fn6990" for an unset entry. Slots 6990 to 6992 are adjacent, followed by
            ' 6994 and 6996.
            Return If(kz(6990), la(6990, 0, 0))
        End Function

        Public Shared Function 퀕큇() As String
            Return If(kz(6991), la(6991, 0, 0))
        End Function

        Public Shared Function 퀕퀸() As String
            Return If(kz(6992), la(6992, 0, 0))
        End Function

        Public Shared Function 퀕퀶() As String
            Return If(kz(6994), la(6994, 0, 0))
        End Function

        Public Shared Function 퀕퀮() As String
            Return If(kz(6996), la(6996, 0, 0))
        End Function

        Public Shared Function 퀕큧() As String
            ' Slots 7008 through 7015 are eight consecutive accessors. This one returns "fn7008"
            ' when its entry is Nothing.
            Return If(kz(7008), la(7008, 0, 0))
        End Function

        Public Shared Function 퀕큫() As String
            Return If(kz(7009), la(7009, 0, 0))
        End Function

        Public Shared Function 퀕퀪() As String
            Return If(kz(7010), la(7010, 0, 0))
        End Function

        Public Shared Function 퀕퀢() As String
            Return If(kz(7011), la(7011, 0, 0))
        End Function

        Public Shared Function 퀕퀊() As String
            Return If(kz(7012), la(7012, 0, 0))
        End Function

        Public Shared Function 퀕퀥() As String
            Return If(kz(7013), la(7013, 0, 0))
        End Function

        Public Shared Function 퀕퀨() As String
            Return If(kz(7014), la(7014, 0, 0))
        End Function

        Public Shared Function 퀕퀾() As String
            Return If(kz(7015), la(7015, 0, 0))
        End Function

        Public Shared Function 퀕퀋() As String
            Return If(kz(7024), la(7024, 0, 0))
        End Function

        Public Shared Function 퀡퀓() As String
            ' Yields "fn7076" while its entry is Nothing. The accessors for 7098 through 7105 that
            ' follow are spread out rather than consecutive.
            Return If(kz(7076), la(7076, 0, 0))
        End Function

        Public Shared Function 퀡퀜() As String
            Return If(kz(7098), la(7098, 0, 0))
        End Function

        Public Shared Function 퀡퀝() As String
            Return If(kz(7101), la(7101, 0, 0))
        End Function

        Public Shared Function 퀡큐() As String
            Return If(kz(7103), la(7103, 0, 0))
        End Function

        Public Shared Function 퀡퀛() As String
            Return If(kz(7105), la(7105, 0, 0))
        End Function

        Public Shared Function 퀝큜() As String
            ' Returns "fn7830" for an unset entry. Slots 7881 through 7914, a run of thirty-four,
            ' follow below.
            Return If(kz(7830), la(7830, 0, 0))
        End Function

        Public Shared Function 퀝큊() As String
            Return If(kz(7832), la(7832, 0, 0))
        End Function

        Public Shared Function 퀝퀽() As String
            Return If(kz(7859), la(7859, 0, 0))
        End Function

        Public Shared Function 퀝큈() As String
            Return If(kz(7860), la(7860, 0, 0))
        End Function

        Public Shared Function 퀝퀠() As String
            Return If(kz(7870), la(7870, 0, 0))
        End Function

        Public Shared Function 퀝큋() As String
            Return If(kz(7881), la(7881, 0, 0))
        End Function

        Public Shared Function 퀝퀻() As String
            Return If(kz(7882), la(7882, 0, 0))
        End Function

        Public Shared Function 퀝큟() As String
            Return If(kz(7883), la(7883, 0, 0))
        End Function

        Public Shared Function 퀝퀱() As String
            Return If(kz(7884), la(7884, 0, 0))
        End Function

        Public Shared Function 퀝퀄() As String
            Return If(kz(7885), la(7885, 0, 0))
        End Function

        Public Shared Function 퀝큯() As String
            Return If(kz(7886), la(7886, 0, 0))
        End Function

        Public Shared Function 퀝큇() As String
            Return If(kz(7887), la(7887, 0, 0))
        End Function

        Public Shared Function 퀝퀸() As String
            Return If(kz(7888), la(7888, 0, 0))
        End Function

        Public Shared Function 퀝큍() As String
            Return If(kz(7889), la(7889, 0, 0))
        End Function

        Public Shared Function 퀝퀶() As String
            Return If(kz(7890), la(7890, 0, 0))
        End Function

        Public Shared Function 퀝퀣() As String
            Return If(kz(7891), la(7891, 0, 0))
        End Function

        Public Shared Function 퀝퀮() As String
            Return If(kz(7892), la(7892, 0, 0))
        End Function

        Public Shared Function 퀝큩() As String
            Return If(kz(7893), la(7893, 0, 0))
        End Function

        Public Shared Function 퀝큄() As String
            Return If(kz(7894), la(7894, 0, 0))
        End Function

        Public Shared Function 퀝큏() As String
            Return If(kz(7895), la(7895, 0, 0))
        End Function

        Public Shared Function 퀝큚() As String
            Return If(kz(7896), la(7896, 0, 0))
        End Function

        Public Shared Function 퀝퀃() As String
            Return If(kz(7897), la(7897, 0, 0))
        End Function

        Public Shared Function 퀝퀼() As String
            Return If(kz(7898), la(7898, 0, 0))
        End Function

        Public Shared Function 퀝큀() As String
            Return If(kz(7899), la(7899, 0, 0))
        End Function

        Public Shared Function 퀝퀑() As String
            Return If(kz(7900), la(7900, 0, 0))
        End Function

        Public Shared Function 퀝큷() As String
            Return If(kz(7901), la(7901, 0, 0))
        End Function

        Public Shared Function 퀝큑() As String
            Return If(kz(7902), la(7902, 0, 0))
        End Function

        Public Shared Function 퀝퀩() As String
            Return If(kz(7903), la(7903, 0, 0))
        End Function

        Public Shared Function 퀝큧() As String
            Return If(kz(7904), la(7904, 0, 0))
        End Function

        Public Shared Function 퀝큫() As String
            Return If(kz(7905), la(7905, 0, 0))
        End Function

        Public Shared Function 퀝퀪() As String
            Return If(kz(7906), la(7906, 0, 0))
        End Function

        Public Shared Function 퀝퀢() As String
            Return If(kz(7907), la(7907, 0, 0))
        End Function

        Public Shared Function 퀝퀊() As String
            Return If(kz(7908), la(7908, 0, 0))
        End Function

        Public Shared Function 퀝퀥() As String
            Return If(kz(7909), la(7909, 0, 0))
        End Function

        Public Shared Function 퀝퀨() As String
            Return If(kz(7910), la(7910, 0, 0))
        End Function

        Public Shared Function 퀝퀾() As String
            Return If(kz(7911), la(7911, 0, 0))
        End Function

        Public Shared Function 퀝큥() As String
            Return If(kz(7912), la(7912, 0, 0))
        End Function

        Public Shared Function 퀝큔() As String
            Return If(kz(7913), la(7913, 0, 0))
        End Function

        Public Shared Function 퀝퀳() As String
            Return If(kz(7914), la(7914, 0, 0))
        End Function

        Public Shared Function 퀠큆() As String
            ' Index 7980 gives "fn7980". The next accessor reads 9069, far above it, so the shared
            ' array must cover both.
            Return If(kz(7980), la(7980, 0, 0))
        End Function

        Public Shared Function 퀁쿻() As String
            ' Slots 9069 through 9084 are sixteen consecutive accessors. This first one returns
            ' "fn9069" while kz(9069) is Nothing.
            Return If(kz(9069), la(9069, 0, 0))
        End Function

        Public Shared Function 퀁큒() As String
            Return If(kz(9070), la(9070, 0, 0))
        End Function

        Public Shared Function 퀁퀇() As String
            Return If(kz(9071), la(9071, 0, 0))
        End Function

        Public Shared Function 퀁퀋() As String
            Return If(kz(9072), la(9072, 0, 0))
        End Function

        Public Shared Function 퀁큗() As String
            Return If(kz(9073), la(9073, 0, 0))
        End Function

        Public Shared Function 퀁큅() As String
            Return If(kz(9074), la(9074, 0, 0))
        End Function

        Public Shared Function 퀁퀞() As String
            Return If(kz(9075), la(9075, 0, 0))
        End Function

        Public Shared Function 퀁쿿() As String
            Return If(kz(9076), la(9076, 0, 0))
        End Function

        Public Shared Function 퀁퀺() As String
            Return If(kz(9077), la(9077, 0, 0))
        End Function

        Public Shared Function 퀁큮() As String
            Return If(kz(9078), la(9078, 0, 0))
        End Function

        Public Shared Function 퀁퀉() As String
            Return If(kz(9079), la(9079, 0, 0))
        End Function

        Public Shared Function 퀁큦() As String
            Return If(kz(9080), la(9080, 0, 0))
        End Function

        Public Shared Function 퀁큁() As String
            Return If(kz(9081), la(9081, 0, 0))
        End Function

        Public Shared Function 퀁퀬() As String
            Return If(kz(9082), la(9082, 0, 0))
        End Function

        Public Shared Function 퀁퀅() As String
            Return If(kz(9083), la(9083, 0, 0))
        End Function

        Public Shared Function 퀁큌() As String
            Return If(kz(9084), la(9084, 0, 0))
        End Function

        Public Shared Function 퀁큝() As String
            Return If(kz(9086), la(9086, 0, 0))
        End Function

        Public Shared Function 퀁큭() As String
            Return If(kz(9087), la(9087, 0, 0))
        End Function

        Public Shared Function 큢큕() As String
            ' Index 9088 gives "fn9088" when unset; 9088 through 9093 are adjacent.
            Return If(kz(9088), la(9088, 0, 0))
        End Function

        Public Shared Function 큢퀫() As String
            Return If(kz(9089), la(9089, 0, 0))
        End Function

        Public Shared Function 큢퀘() As String
            Return If(kz(9090), la(9090, 0, 0))
        End Function

        Public Shared Function 큢퀈() As String
            Return If(kz(9091), la(9091, 0, 0))
        End Function

        Public Shared Function 큢퀀() As String
            Return If(kz(9092), la(9092, 0, 0))
        End Function

        Public Shared Function 큢큓() As String
            Return If(kz(9093), la(9093, 0, 0))
        End Function

        Public Shared Function 큢큞() As String
            Return If(kz(9096), la(9096, 0, 0))
        End Function

        Public Shared Function 큢큣() As String
            Return If(kz(9097), la(9097, 0, 0))
        End Function

        Public Shared Function 큢퀉() As String
            ' Returns "fn9207" for an unset entry.
            Return If(kz(9207), la(9207, 0, 0))
        End Function

        Public Shared Function 퀖퀟() As String
            ' Yields "fn9245" while kz(9245) is Nothing. The accessors for 9265 to 9267 and 9269
            ' to 9272 follow.
            Return If(kz(9245), la(9245, 0, 0))
        End Function

        Public Shared Function 퀖큳() As String
            Return If(kz(9265), la(9265, 0, 0))
        End Function

        Public Shared Function 퀖큪() As String
            Return If(kz(9266), la(9266, 0, 0))
        End Function

        Public Shared Function 퀖퀽() As String
            Return If(kz(9267), la(9267, 0, 0))
        End Function

        Public Shared Function 퀖큘() As String
            Return If(kz(9269), la(9269, 0, 0))
        End Function

        Public Shared Function 퀖퀕() As String
            Return If(kz(9270), la(9270, 0, 0))
        End Function

        Public Shared Function 퀖퀡() As String
            Return If(kz(9271), la(9271, 0, 0))
        End Function

        Public Shared Function 퀖퀴() As String
            Return If(kz(9272), la(9272, 0, 0))
        End Function

        Public Shared Function 퀖큹() As String
            Return If(kz(9275), la(9275, 0, 0))
        End Function

        Public Shared Function 퀖큷() As String
            Return If(kz(9309), la(9309, 0, 0))
        End Function

        Public Shared Function 퀖퀾() As String
            Return If(kz(9319), la(9319, 0, 0))
        End Function

        Public Shared Function 큋퀔() As String
            ' Slots 9384 through 9388 are adjacent. This first one returns "fn9384".
            Return If(kz(9384), la(9384, 0, 0))
        End Function

        Public Shared Function 큋퀚() As String
            Return If(kz(9385), la(9385, 0, 0))
        End Function

        Public Shared Function 큋퀎() As String
            Return If(kz(9386), la(9386, 0, 0))
        End Function

        Public Shared Function 큋퀿() As String
            Return If(kz(9387), la(9387, 0, 0))
        End Function

        Public Shared Function 큋큆() As String
            Return If(kz(9388), la(9388, 0, 0))
        End Function

        Public Shared Function 큋큘() As String
            Return If(kz(9397), la(9397, 0, 0))
        End Function

        Public Shared Function 큋퀒() As String
            Return If(kz(9404), la(9404, 0, 0))
        End Function

        Public Shared Function 큋퀝() As String
            Return If(kz(9405), la(9405, 0, 0))
        End Function

        Public Shared Function 큋퀠() As String
            Return If(kz(9406), la(9406, 0, 0))
        End Function

        Public Shared Function 큋큐() As String
            Return If(kz(9407), la(9407, 0, 0))
        End Function

        Public Shared Function 큋퀤() As String
            Return If(kz(9408), la(9408, 0, 0))
        End Function

        Public Shared Function 큋퀛() As String
            Return If(kz(9409), la(9409, 0, 0))
        End Function

        Public Shared Function 큋퀗() As String
            Return If(kz(9410), la(9410, 0, 0))
        End Function

        Public Shared Function 큋큂() As String
            Return If(kz(9411), la(9411, 0, 0))
        End Function

        Public Shared Function 큋퀧() As String
            Return If(kz(9412), la(9412, 0, 0))
        End Function

        Public Shared Function 큋큖() As String
            Return If(kz(9413), la(9413, 0, 0))
        End Function

        Public Shared Function 큋퀁() As String
            Return If(kz(9414), la(9414, 0, 0))
        End Function

        Public Shared Function 큋큑() As String
            ' Index 9438 gives "fn9438" when unset.
            Return If(kz(9438), la(9438, 0, 0))
        End Function

        Public Shared Function 큋큧() As String
            Return If(kz(9440), la(9440, 0, 0))
        End Function

        Public Shared Function 큋퀪() As String
            Return If(kz(9442), la(9442, 0, 0))
        End Function

        Public Shared Function 큋퀢() As String
            Return If(kz(9443), la(9443, 0, 0))
        End Function

        Public Shared Function 큋퀊() As String
            Return If(kz(9444), la(9444, 0, 0))
        End Function

        Public Shared Function 큋퀺() As String
            Return If(kz(9461), la(9461, 0, 0))
        End Function

        Public Shared Function 큋큮() As String
            Return If(kz(9462), la(9462, 0, 0))
        End Function

        Public Shared Function 큋큝() As String
            Return If(kz(9470), la(9470, 0, 0))
        End Function

        Public Shared Function 큋큭() As String
            Return If(kz(9471), la(9471, 0, 0))
        End Function

        Public Shared Function 퀻큕() As String
            ' Slots 9472 through 9478 are consecutive, followed by 9487 through 9512. This first
            ' one yields "fn9472".
            Return If(kz(9472), la(9472, 0, 0))
        End Function

        Public Shared Function 퀻퀫() As String
            Return If(kz(9473), la(9473, 0, 0))
        End Function

        Public Shared Function 퀻퀘() As String
            Return If(kz(9474), la(9474, 0, 0))
        End Function

        Public Shared Function 퀻퀈() As String
            Return If(kz(9475), la(9475, 0, 0))
        End Function

        Public Shared Function 퀻퀀() As String
            Return If(kz(9476), la(9476, 0, 0))
        End Function

        Public Shared Function 퀻큓() As String
            Return If(kz(9477), la(9477, 0, 0))
        End Function

        Public Shared Function 퀻퀂() As String
            Return If(kz(9478), la(9478, 0, 0))
        End Function

        Public Shared Function 퀻퀐() As String
            Return If(kz(9487), la(9487, 0, 0))
        End Function

        Public Shared Function 퀻큺() As String
            Return If(kz(9488), la(9488, 0, 0))
        End Function

        Public Shared Function 퀻큲() As String
            Return If(kz(9489), la(9489, 0, 0))
        End Function

        Public Shared Function 퀻퀭() As String
            Return If(kz(9490), la(9490, 0, 0))
        End Function

        Public Shared Function 퀻퀲() As String
            Return If(kz(9491), la(9491, 0, 0))
        End Function

        Public Shared Function 퀻퀷() As String
            Return If(kz(9492), la(9492, 0, 0))
        End Function

        Public Shared Function 퀻큨() As String
            Return If(kz(9493), la(9493, 0, 0))
        End Function

        Public Shared Function 퀻큜() As String
            Return If(kz(9494), la(9494, 0, 0))
        End Function

        Public Shared Function 퀻퀰() As String
            Return If(kz(9495), la(9495, 0, 0))
        End Function

        Public Shared Function 퀻큊() As String
            Return If(kz(9496), la(9496, 0, 0))
        End Function

        Public Shared Function 퀻큰() As String
            Return If(kz(9497), la(9497, 0, 0))
        End Function

        Public Shared Function 퀻퀯() As String
            Return If(kz(9498), la(9498, 0, 0))
        End Function

        Public Shared Function 퀻큸() As String
            Return If(kz(9499), la(9499, 0, 0))
        End Function

        Public Shared Function 퀻큱() As String
            Return If(kz(9500), la(9500, 0, 0))
        End Function

        Public Shared Function 퀻퀟() As String
            Return If(kz(9501), la(9501, 0, 0))
        End Function

        Public Shared Function 퀻큶() As String
            Return If(kz(9502), la(9502, 0, 0))
        End Function

        Public Shared Function 퀻퀹() As String
            Return If(kz(9503), la(9503, 0, 0))
        End Function

        Public Shared Function 퀻퀌() As String
            Return If(kz(9504), la(9504, 0, 0))
        End Function

        Public Shared Function 퀻퀍() As String
            Return If(kz(9505), la(9505, 0, 0))
        End Function

        Public Shared Function 퀻퀦() As String
            Return If(kz(9506), la(9506, 0, 0))
        End Function

        Public Shared Function 퀻큎() As String
            Return If(kz(9507), la(9507, 0, 0))
        End Function

        Public Shared Function 퀻퀓() As String
            Return If(kz(9508), la(9508, 0, 0))
        End Function

        Public Shared Function 퀻퀆() As String
            Return If(kz(9509), la(9509, 0, 0))
        End Function

        Public Shared Function 퀻큠() As String
            Return If(kz(9510), la(9510, 0, 0))
        End Function

        Public Shared Function 퀻쿾() As String
            Return If(kz(9511), la(9511, 0, 0))
        End Function

        Public Shared Function 퀻퀔() As String
            Return If(kz(9512), la(9512, 0, 0))
        End Function

        Public Shared Function 큟큡() As String
            ' Slots 9648 through 9659 form a run of twelve. This first one returns "fn9648" while
            ' its entry is Nothing.
            Return If(kz(9648), la(9648, 0, 0))
        End Function

        Public Shared Function 큟큳() As String
            Return If(kz(9649), la(9649, 0, 0))
        End Function

        Public Shared Function 큟큪() As String
            Return If(kz(9650), la(9650, 0, 0))
        End Function

        Public Shared Function 큟퀽() As String
            Return If(kz(9651), la(9651, 0, 0))
        End Function

        Public Shared Function 큟큈() As String
            Return If(kz(9652), la(9652, 0, 0))
        End Function

        Public Shared Function 큟큘() As String
            Return If(kz(9653), la(9653, 0, 0))
        End Function

        Public Shared Function 큟퀕() As String
            Return If(kz(9654), la(9654, 0, 0))
        End Function

        Public Shared Function 큟퀡() As String
            Return If(kz(9655), la(9655, 0, 0))
        End Function

        Public Shared Function 큟퀴() As String
            Return If(kz(9656), la(9656, 0, 0))
        End Function

        Public Shared Function 큟큛() As String
            Return If(kz(9657), la(9657, 0, 0))
        End Function

        Public Shared Function 큟퀜() As String
            Return If(kz(9658), la(9658, 0, 0))
        End Function

        Public Shared Function 큟큹() As String
            Return If(kz(9659), la(9659, 0, 0))
        End Function

        Public Shared Function 큟큒() As String
            ' Returns "fn9710" for an unset entry. After it, 9712 through 9817 are read by 106
            ' consecutive accessors.
            Return If(kz(9710), la(9710, 0, 0))
        End Function

        Public Shared Function 큟퀋() As String
            Return If(kz(9712), la(9712, 0, 0))
        End Function

        Public Shared Function 큟큗() As String
            Return If(kz(9713), la(9713, 0, 0))
        End Function

        Public Shared Function 큟큅() As String
            Return If(kz(9714), la(9714, 0, 0))
        End Function

        Public Shared Function 큟퀞() As String
            Return If(kz(9715), la(9715, 0, 0))
        End Function

        Public Shared Function 큟쿿() As String
            Return If(kz(9716), la(9716, 0, 0))
        End Function

        Public Shared Function 큟퀺() As String
            Return If(kz(9717), la(9717, 0, 0))
        End Function

        Public Shared Function 큟큮() As String
            Return If(kz(9718), la(9718, 0, 0))
        End Function

        Public Shared Function 큟퀉() As String
            Return If(kz(9719), la(9719, 0, 0))
        End Function

        Public Shared Function 큟큦() As String
            Return If(kz(9720), la(9720, 0, 0))
        End Function

        Public Shared Function 큟큁() As String
            Return If(kz(9721), la(9721, 0, 0))
        End Function

        Public Shared Function 큟퀬() As String
            Return If(kz(9722), la(9722, 0, 0))
        End Function

        Public Shared Function 큟퀅() As String
            Return If(kz(9723), la(9723, 0, 0))
        End Function

        Public Shared Function 큟큌() As String
            Return If(kz(9724), la(9724, 0, 0))
        End Function

        Public Shared Function 큟큉() As String
            Return If(kz(9725), la(9725, 0, 0))
        End Function

        Public Shared Function 큟큝() As String
            Return If(kz(9726), la(9726, 0, 0))
        End Function

        Public Shared Function 큟큭() As String
            Return If(kz(9727), la(9727, 0, 0))
        End Function

        Public Shared Function 퀱큕() As String
            ' Index 9728 inside that run; its fallback is "fn9728".
            Return If(kz(9728), la(9728, 0, 0))
        End Function

        Public Shared Function 퀱퀫() As String
            Return If(kz(9729), la(9729, 0, 0))
        End Function

        Public Shared Function 퀱퀘() As String
            Return If(kz(9730), la(9730, 0, 0))
        End Function

        Public Shared Function 퀱퀈() As String
            Return If(kz(9731), la(9731, 0, 0))
        End Function

        Public Shared Function 퀱퀀() As String
            Return If(kz(9732), la(9732, 0, 0))
        End Function

        Public Shared Function 퀱큓() As String
            Return If(kz(9733), la(9733, 0, 0))
        End Function

        Public Shared Function 퀱퀂() As String
            Return If(kz(9734), la(9734, 0, 0))
        End Function

        Public Shared Function 퀱클() As String
            Return If(kz(9735), la(9735, 0, 0))
        End Function

        Public Shared Function 퀱큞() As String
            Return If(kz(9736), la(9736, 0, 0))
        End Function

        Public Shared Function 퀱큣() As String
            Return If(kz(9737), la(9737, 0, 0))
        End Function

        Public Shared Function 퀱쿼() As String
            Return If(kz(9738), la(9738, 0, 0))
        End Function

        Public Shared Function 퀱큵() As String
            Return If(kz(9739), la(9739, 0, 0))
        End Function

        Public Shared Function 퀱큃() As String
            Return If(kz(9740), la(9740, 0, 0))
        End Function

        Public Shared Function 퀱퀵() As String
            Return If(kz(9741), la(9741, 0, 0))
        End Function

        Public Shared Function 퀱퀏() As String
            Return If(kz(9742), la(9742, 0, 0))
        End Function

        Public Shared Function 퀱퀐() As String
            Return If(kz(9743), la(9743, 0, 0))
        End Function

        Public Shared Function 퀱큺() As String
            Return If(kz(9744), la(9744, 0, 0))
        End Function

        Public Shared Function 퀱큲() As String
            Return If(kz(9745), la(9745, 0, 0))
        End Function

        Public Shared Function 퀱퀭() As String
            Return If(kz(9746), la(9746, 0, 0))
        End Function

        Public Shared Function 퀱퀲() As String
            Return If(kz(9747), la(9747, 0, 0))
        End Function

        Public Shared Function 퀱퀷() As String
            Return If(kz(9748), la(9748, 0, 0))
        End Function

        Public Shared Function 퀱큨() As String
            Return If(kz(9749), la(9749, 0, 0))
        End Function

        Public Shared Function 퀱큜() As String
            Return If(kz(9750), la(9750, 0, 0))
        End Function

        Public Shared Function 퀱퀰() As String
            Return If(kz(9751), la(9751, 0, 0))
        End Function

        Public Shared Function 퀱큊() As String
            Return If(kz(9752), la(9752, 0, 0))
        End Function

        Public Shared Function 퀱큰() As String
            Return If(kz(9753), la(9753, 0, 0))
        End Function

        Public Shared Function 퀱퀯() As String
            Return If(kz(9754), la(9754, 0, 0))
        End Function

        Public Shared Function 퀱큸() As String
            Return If(kz(9755), la(9755, 0, 0))
        End Function

        Public Shared Function 퀱큱() As String
            Return If(kz(9756), la(9756, 0, 0))
        End Function

        Public Shared Function 퀱퀟() As String
            Return If(kz(9757), la(9757, 0, 0))
        End Function

        Public Shared Function 퀱큶() As String
            Return If(kz(9758), la(9758, 0, 0))
        End Function

        Public Shared Function 퀱퀹() As String
            Return If(kz(9759), la(9759, 0, 0))
        End Function

        Public Shared Function 퀱퀌() As String
            Return If(kz(9760), la(9760, 0, 0))
        End Function

        Public Shared Function 퀱퀍() As String
            Return If(kz(9761), la(9761, 0, 0))
        End Function

        Public Shared Function 퀱퀦() As String
            Return If(kz(9762), la(9762, 0, 0))
        End Function

        Public Shared Function 퀱큎() As String
            Return If(kz(9763), la(9763, 0, 0))
        End Function

        Public Shared Function 퀱퀓() As String
            Return If(kz(9764), la(9764, 0, 0))
        End Function

        Public Shared Function 퀱퀆() As String
            Return If(kz(9765), la(9765, 0, 0))
        End Function

        Public Shared Function 퀱큠() As String
            Return If(kz(9766), la(9766, 0, 0))
        End Function

        Public Shared Function 퀱쿾() As String
            Return If(kz(9767), la(9767, 0, 0))
        End Function

        Public Shared Function 퀱퀔() As String
            Return If(kz(9768), la(9768, 0, 0))
        End Function

        Public Shared Function 퀱퀚() As String
            Return If(kz(9769), la(9769, 0, 0))
        End Function

        Public Shared Function 퀱퀎() As String
            Return If(kz(9770), la(9770, 0, 0))
        End Function

        Public Shared Function 퀱퀿() As String
            Return If(kz(9771), la(9771, 0, 0))
        End Function

        Public Shared Function 퀱큆() As String
            Return If(kz(9772), la(9772, 0, 0))
        End Function

        Public Shared Function 퀱큤() As String
            Return If(kz(9773), la(9773, 0, 0))
        End Function

        Public Shared Function 퀱퀙() As String
            Return If(kz(9774), la(9774, 0, 0))
        End Function

        Public Shared Function 퀱큙() As String
            Return If(kz(9775), la(9775, 0, 0))
        End Function

        Public Shared Function 퀱큡() As String
            Return If(kz(9776), la(9776, 0, 0))
        End Function

        Public Shared Function 퀱큳() As String
            Return If(kz(9777), la(9777, 0, 0))
        End Function

        Public Shared Function 퀱큪() As String
            Return If(kz(9778), la(9778, 0, 0))
        End Function

        Public Shared Function 퀱퀽() As String
            Return If(kz(9779), la(9779, 0, 0))
        End Function

        Public Shared Function 퀱큈() As String
            Return If(kz(9780), la(9780, 0, 0))
        End Function

        Public Shared Function 퀱큘() As String
            Return If(kz(9781), la(9781, 0, 0))
        End Function

        Public Shared Function 퀱퀕() As String
            Return If(kz(9782), la(9782, 0, 0))
        End Function

        Public Shared Function 퀱퀡() As String
            Return If(kz(9783), la(9783, 0, 0))
        End Function

        Public Shared Function 퀱퀴() As String
            Return If(kz(9784), la(9784, 0, 0))
        End Function

        Public Shared Function 퀱큛() As String
            Return If(kz(9785), la(9785, 0, 0))
        End Function

        Public Shared Function 퀱퀜() As String
            Return If(kz(9786), la(9786, 0, 0))
        End Function

        Public Shared Function 퀱큹() As String
            Return If(kz(9787), la(9787, 0, 0))
        End Function

        Public Shared Function 퀱퀒() As String
            Return If(kz(9788), la(9788, 0, 0))
        End Function

        Public Shared Function 퀱퀝() As String
            Return If(kz(9789), la(9789, 0, 0))
        End Function

        Public Shared Function 퀱퀠() As String
            Return If(kz(9790), la(9790, 0, 0))
        End Function

        Public Shared Function 퀱큐() As String
            Return If(kz(9791), la(9791, 0, 0))
        End Function

        Public Shared Function 퀱퀤() As String
            Return If(kz(9792), la(9792, 0, 0))
        End Function

        Public Shared Function 퀱퀛() As String
            Return If(kz(9793), la(9793, 0, 0))
        End Function

        Public Shared Function 퀱퀗() As String
            Return If(kz(9794), la(9794, 0, 0))
        End Function

        Public Shared Function 퀱큂() As String
            Return If(kz(9795), la(9795, 0, 0))
        End Function

        Public Shared Function 퀱퀧() As String
            Return If(kz(9796), la(9796, 0, 0))
        End Function

        Public Shared Function 퀱큖() As String
            Return If(kz(9797), la(9797, 0, 0))
        End Function

        Public Shared Function 퀱퀁() As String
            Return If(kz(9798), la(9798, 0, 0))
        End Function

        Public Shared Function 퀱큢() As String
            Return If(kz(9799), la(9799, 0, 0))
        End Function

        Public Shared Function 퀱퀖() As String
            Return If(kz(9800), la(9800, 0, 0))
        End Function

        Public Shared Function 퀱큋() As String
            Return If(kz(9801), la(9801, 0, 0))
        End Function

        Public Shared Function 퀱퀻() As String
            Return If(kz(9802), la(9802, 0, 0))
        End Function

        Public Shared Function 퀱큟() As String
            Return If(kz(9803), la(9803, 0, 0))
        End Function

        Public Shared Function 퀱퀱() As String
            Return If(kz(9804), la(9804, 0, 0))
        End Function

        Public Shared Function 퀱퀄() As String
            Return If(kz(9805), la(9805, 0, 0))
        End Function

        Public Shared Function 퀱큯() As String
            Return If(kz(9806), la(9806, 0, 0))
        End Function

        Public Shared Function 퀱큇() As String
            Return If(kz(9807), la(9807, 0, 0))
        End Function

        Public Shared Function 퀱퀸() As String
            Return If(kz(9808), la(9808, 0, 0))
        End Function

        Public Shared Function 퀱큍() As String
            Return If(kz(9809), la(9809, 0, 0))
        End Function

        Public Shared Function 퀱퀶() As String
            Return If(kz(9810), la(9810, 0, 0))
        End Function

        Public Shared Function 퀱퀣() As String
            Return If(kz(9811), la(9811, 0, 0))
        End Function

        Public Shared Function 퀱퀮() As String
            Return If(kz(9812), la(9812, 0, 0))
        End Function

        Public Shared Function 퀱큩() As String
            Return If(kz(9813), la(9813, 0, 0))
        End Function

        Public Shared Function 퀱큄() As String
            Return If(kz(9814), la(9814, 0, 0))
        End Function

        Public Shared Function 퀱큏() As String
            Return If(kz(9815), la(9815, 0, 0))
        End Function

        Public Shared Function 퀱큚() As String
            Return If(kz(9816), la(9816, 0, 0))
        End Function

        Public Shared Function 퀱퀃() As String
            ' Index 9817 ends the 106-accessor run; its fallback is "fn9817".
            Return If(kz(9817), la(9817, 0, 0))
        End Function

        Public Shared Function 큇큨() As String
            ' Index 10133 is the first five-digit slot here, so its fallback "fn10133" has seven
            ' characters, the longest text any accessor in this file gets from la.
            Return If(kz(10133), la(10133, 0, 0))
        End Function

        Public Shared Function 퀸퀏() As String
            ' Returns "fn10254" while kz(10254) is Nothing.
            Return If(kz(10254), la(10254, 0, 0))
        End Function

        Public Shared Function 퀶퀆() As String
            ' Slots 10533 through 10549 form a run of seventeen. This first one yields "fn10533".
            Return If(kz(10533), la(10533, 0, 0))
        End Function

        Public Shared Function 퀶큠() As String
            Return If(kz(10534), la(10534, 0, 0))
        End Function

        Public Shared Function 퀶쿾() As String
            Return If(kz(10535), la(10535, 0, 0))
        End Function

        Public Shared Function 퀶퀔() As String
            Return If(kz(10536), la(10536, 0, 0))
        End Function

        Public Shared Function 퀶퀚() As String
            Return If(kz(10537), la(10537, 0, 0))
        End Function

        Public Shared Function 퀶퀎() As String
            Return If(kz(10538), la(10538, 0, 0))
        End Function

        Public Shared Function 퀶퀿() As String
            Return If(kz(10539), la(10539, 0, 0))
        End Function

        Public Shared Function 퀶큆() As String
            Return If(kz(10540), la(10540, 0, 0))
        End Function

        Public Shared Function 퀶큤() As String
            Return If(kz(10541), la(10541, 0, 0))
        End Function

        Public Shared Function 퀶퀙() As String
            Return If(kz(10542), la(10542, 0, 0))
        End Function

        Public Shared Function 퀶큙() As String
            Return If(kz(10543), la(10543, 0, 0))
        End Function

        Public Shared Function 퀶큡() As String
            Return If(kz(10544), la(10544, 0, 0))
        End Function

        Public Shared Function 퀶큳() As String
            Return If(kz(10545), la(10545, 0, 0))
        End Function

        Public Shared Function 퀶큪() As String
            Return If(kz(10546), la(10546, 0, 0))
        End Function

        Public Shared Function 퀶퀽() As String
            Return If(kz(10547), la(10547, 0, 0))
        End Function

        Public Shared Function 퀶큈() As String
            Return If(kz(10548), la(10548, 0, 0))
        End Function

        Public Shared Function 퀶큘() As String
            Return If(kz(10549), la(10549, 0, 0))
        End Function

        Public Shared Function 퀣큥() As String
            ' Slots 10728 through 10753 form a run of twenty-six. This one returns "fn10728" when
            ' unset.
            Return If(kz(10728), la(10728, 0, 0))
        End Function

        Public Shared Function 퀣큔() As String
            Return If(kz(10729), la(10729, 0, 0))
        End Function

        Public Shared Function 퀣퀳() As String
            Return If(kz(10730), la(10730, 0, 0))
        End Function

        Public Shared Function 퀣쿽() As String
            Return If(kz(10731), la(10731, 0, 0))
        End Function

        Public Shared Function 퀣크() As String
            Return If(kz(10732), la(10732, 0, 0))
        End Function

        Public Shared Function 퀣쿻() As String
            Return If(kz(10733), la(10733, 0, 0))
        End Function

        Public Shared Function 퀣큒() As String
            Return If(kz(10734), la(10734, 0, 0))
        End Function

        Public Shared Function 퀣퀇() As String
            Return If(kz(10735), la(10735, 0, 0))
        End Function

        Public Shared Function 퀣퀋() As String
            Return If(kz(10736), la(10736, 0, 0))
        End Function

        Public Shared Function 퀣큗() As String
            Return If(kz(10737), la(10737, 0, 0))
        End Function

        Public Shared Function 퀣큅() As String
            Return If(kz(10738), la(10738, 0, 0))
        End Function

        Public Shared Function 퀣퀞() As String
            Return If(kz(10739), la(10739, 0, 0))
        End Function

        Public Shared Function 퀣쿿() As String
            Return If(kz(10740), la(10740, 0, 0))
        End Function

        Public Shared Function 퀣퀺() As String
            Return If(kz(10741), la(10741, 0, 0))
        End Function

        Public Shared Function 퀣큮() As String
            Return If(kz(10742), la(10742, 0, 0))
        End Function

        Public Shared Function 퀣퀉() As String
            Return If(kz(10743), la(10743, 0, 0))
        End Function

        Public Shared Function 퀣큦() As String
            Return If(kz(10744), la(10744, 0, 0))
        End Function

        Public Shared Function 퀣큁() As String
            Return If(kz(10745), la(10745, 0, 0))
        End Function

        Public Shared Function 퀣퀬() As String
            Return If(kz(10746), la(10746, 0, 0))
        End Function

        Public Shared Function 퀣퀅() As String
            Return If(kz(10747), la(10747, 0, 0))
        End Function

        Public Shared Function 퀣큌() As String
            Return If(kz(10748), la(10748, 0, 0))
        End Function

        Public Shared Function 퀣큉() As String
            Return If(kz(10749), la(10749, 0, 0))
        End Function

        Public Shared Function 퀣큝() As String
            Return If(kz(10750), la(10750, 0, 0))
        End Function

        Public Shared Function 퀣큭() As String
            Return If(kz(10751), la(10751, 0, 0))
        End Function

        Public Shared Function 퀮큕() As String
            ' Index 10752 within that run; its fallback is "fn10752".
            Return If(kz(10752), la(10752, 0, 0))
        End Function

        Public Shared Function 퀮퀫() As String
            Return If(kz(10753), la(10753, 0, 0))
        End Function

        Public Shared Function 퀮퀯() As String
            ' Returns "fn10778" for an unset entry.
            Return If(kz(10778), la(10778, 0, 0))
        End Function

        Public Shared Function 퀮큸() As String
            Return If(kz(10779), la(10779, 0, 0))
        End Function

        Public Shared Function 퀮퀦() As String
            Return If(kz(10786), la(10786, 0, 0))
        End Function

        Public Shared Function 퀮쿾() As String
            Return If(kz(10791), la(10791, 0, 0))
        End Function

        Public Shared Function 퀮퀿() As String
            Return If(kz(10795), la(10795, 0, 0))
        End Function

        Public Shared Function 퀮큆() As String
            Return If(kz(10796), la(10796, 0, 0))
        End Function

        Public Shared Function 퀮퀱() As String
            ' Slots 10828 through 10833 are adjacent, followed by 10839 through 10854. This first
            ' one yields "fn10828".
            Return If(kz(10828), la(10828, 0, 0))
        End Function

        Public Shared Function 퀮퀄() As String
            Return If(kz(10829), la(10829, 0, 0))
        End Function

        Public Shared Function 퀮큯() As String
            Return If(kz(10830), la(10830, 0, 0))
        End Function

        Public Shared Function 퀮큇() As String
            Return If(kz(10831), la(10831, 0, 0))
        End Function

        Public Shared Function 퀮퀸() As String
            Return If(kz(10832), la(10832, 0, 0))
        End Function

        Public Shared Function 퀮큍() As String
            Return If(kz(10833), la(10833, 0, 0))
        End Function

        Public Shared Function 퀮큏() As String
            Return If(kz(10839), la(10839, 0, 0))
        End Function

        Public Shared Function 퀮큚() As String
            Return If(kz(10840), la(10840, 0, 0))
        End Function

        Public Shared Function 퀮퀃() As String
            Return If(kz(10841), la(10841, 0, 0))
        End Function

        Public Shared Function 퀮퀼() As String
            Return If(kz(10842), la(10842, 0, 0))
        End Function

        Public Shared Function 퀮큀() As String
            Return If(kz(10843), la(10843, 0, 0))
        End Function

        Public Shared Function 퀮퀑() As String
            Return If(kz(10844), la(10844, 0, 0))
        End Function

        Public Shared Function 퀮큷() As String
            Return If(kz(10845), la(10845, 0, 0))
        End Function

        Public Shared Function 퀮큑() As String
            Return If(kz(10846), la(10846, 0, 0))
        End Function

        Public Shared Function 퀮퀩() As String
            Return If(kz(10847), la(10847, 0, 0))
        End Function

        Public Shared Function 퀮큧() As String
            Return If(kz(10848), la(10848, 0, 0))
        End Function

        Public Shared Function 퀮큫() As String
            Return If(kz(10849), la(10849, 0, 0))
        End Function

        Public Shared Function 퀮퀪() As String
            Return If(kz(10850), la(10850, 0, 0))
        End Function

        Public Shared Function 퀮퀢() As String
            Return If(kz(10851), la(10851, 0, 0))
        End Function

        Public Shared Function 퀮퀊() As String
            Return If(kz(10852), la(10852, 0, 0))
        End Function

        Public Shared Function 퀮퀥() As String
            Return If(kz(10853), la(10853, 0, 0))
        End Function

        Public Shared Function 퀮퀨() As String
            Return If(kz(10854), la(10854, 0, 0))
        End Function

        Public Shared Function 퀮큥() As String
            ' Slots 10856 through 10861 end the file. This first one returns "fn10856".
            Return If(kz(10856), la(10856, 0, 0))
        End Function

        Public Shared Function 퀮큔() As String
            Return If(kz(10857), la(10857, 0, 0))
        End Function

        Public Shared Function 퀮퀳() As String
            Return If(kz(10858), la(10858, 0, 0))
        End Function

        Public Shared Function 퀮쿽() As String
            Return If(kz(10859), la(10859, 0, 0))
        End Function

        Public Shared Function 퀮크() As String
            Return If(kz(10860), la(10860, 0, 0))
        End Function

        Public Shared Function 퀮쿻() As String
            ' Index 10861 is the highest any accessor in this file reads. For every accessor here
            ' to return, kz needs at least 10862 entries, which the shared constructor gives only
            ' when SlotCount is 10862 or more. With the entry unset, the result is "fn10861".
            Return If(kz(10861), la(10861, 0, 0))
        End Function

    End Class
End Namespace
