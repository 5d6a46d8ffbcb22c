' Hands out texts by fixed position. Each accessor reads its own slot of the shared String array
' kz and returns that value when it is not Nothing. Otherwise it returns whatever la gives back
' for the slot number together with a fixed start and length. The accessors share kz and la but no
' other state, and none calls another, so each can be edited alone as long as its slot and start
' stay in step with its neighbours. The names fall into four prefix groups, 큡, 큳, 큪 and 퀽; in the
' last three the second syllables repeat in one fixed order of 128, so the same syllable under the
' next prefix reads a slot 128 higher.
Namespace a
Partial Friend Class fn

    ''' <summary>
    ''' Every accessor in this part reads this shared array, at slots 6266 through 6655. Any caller
    ''' anywhere in the process can reach it. It must be allocated before the first accessor runs,
    ''' with a length of at least 6656. Otherwise the index throws NullReferenceException or
    ''' IndexOutOfRangeException, and la is never reached.
    ''' </summary>
    Friend Shared kz As String()

    ''' <summary>
    ''' Every accessor follows one pattern. A fixed slot in kz is paired with three fixed arguments
    ''' to la: the same slot index, a start, and a length. The slot indexes run from 6266 to 6655
    ''' with no gap or repeat, one per accessor. That makes 390 accessors.
    ''' </summary>
    Public Shared Function 큡퀬() As String
        ' The two-argument If evaluates la only when kz(6266) is Nothing, so a filled slot skips
        ' the call entirely. Nothing on this line writes to kz, so any later filling of the slot
        ' depends on la. No lock is taken here. Two threads that both find the slot empty will
        ' each evaluate la.
        Return If(kz(6266), la(6266, 118141, 26))
    End Function

    ''' <summary>
    ''' These accessors are declared Public, but fn itself is Friend, so they can be called only
    ''' from code in the same assembly, and a rename here affects only callers there.
    ''' </summary>
    Public Shared Function 큡퀅() As String
        ' The start arguments form a chain. Each one equals the previous start plus the previous
        ' length. For example, 118141 + 26 = 118167 here, and 118167 + 19 = 118186 for the next
        ' accessor. If any length changes and the later starts are not shifted by the same amount,
        ' neighbouring spans overlap or leave a gap.
        Return If(kz(6267), la(6267, 118167, 19))
    End Function

    ''' <summary>
    ''' The six 큡 accessors use the second syllables 퀬, 퀅, 큌, 큉, 큝 and 큭, the last six of the
    ''' 128-syllable order that each later prefix group repeats. Each sits exactly 128 slots below
    ''' its 큳 namesake, so 큡큌 reads 6268 while 큳큌 reads 6396.
    ''' </summary>
    Public Shared Function 큡큌() As String
        ' The span here ends at 118186 + 11 = 118197, the start the next accessor passes. The two
        ' numbers are written out separately and must be kept equal by hand.
        Return If(kz(6268), la(6268, 118186, 11))
    End Function

    Public Shared Function 큡큉() As String
        ' The six 큡 spans are 26, 19, 11, 9, 13 and 9 long, 87 units in all, so they run from
        ' 118141 to 118228, where the first 큳 start lies.
        Return If(kz(6269), la(6269, 118197, 9))
    End Function

    Public Shared Function 큡큝() As String
        ' Only Nothing counts as empty here. If kz(6270) holds an empty string, the two-argument
        ' If returns that empty string and la is not called.
        Return If(kz(6270), la(6270, 118206, 13))
    End Function

    Public Shared Function 큡큭() As String
        ' Slot 6271 closes the 큡 group, and 6271 + 1 = 6272 = 49 × 128. Each later prefix group
        ' likewise begins on a multiple of 128, at 6400 and 6528.
        Return If(kz(6271), la(6271, 118219, 9))
    End Function

    ''' <summary>
    ''' The 큳 group holds 128 accessors, slots 6272 to 6399, with starts running from 118228 up to
    ''' 121598, so its spans add up to 3370 units.
    ''' </summary>
    Public Shared Function 큳큕() As String
        ' The first syllable of the name changes here, but the slot and start still continue from
        ' the previous accessor: 6271 becomes 6272, and 118219 + 9 = 118228. The name prefix plays
        ' no part in the numbering.
        Return If(kz(6272), la(6272, 118228, 20))
    End Function

    Public Shared Function 큳퀫() As String
        ' Between neighbours the slot rises by 1 while the start rises by the previous length, so
        ' neither number can be computed from the other. A change to one leaves the other to be
        ' checked separately.
        Return If(kz(6273), la(6273, 118248, 18))
    End Function

    Public Shared Function 큳퀘() As String
        Return If(kz(6274), la(6274, 118266, 14))
    End Function

    Public Shared Function 큳퀈() As String
        ' This span and the next both have length 20, so the starts step 118280, 118300, 118320.
        ' Equal lengths in a row still each carry their own written start.
        Return If(kz(6275), la(6275, 118280, 20))
    End Function

    Public Shared Function 큳퀀() As String
        Return If(kz(6276), la(6276, 118300, 20))
    End Function

    Public Shared Function 큳큓() As String
        ' Slot 6277 is five past the 큳 base 6272, so 큓 is sixth in the shared syllable order. 큪큓
        ' reads 6405 and 퀽큓 reads 6533, each another 128 on.
        Return If(kz(6277), la(6277, 118320, 17))
    End Function

    Public Shared Function 큳퀂() As String
        Return If(kz(6278), la(6278, 118337, 22))
    End Function

    Public Shared Function 큳클() As String
        Return If(kz(6279), la(6279, 118359, 13))
    End Function

    Public Shared Function 큳큞() As String
        ' A length of 8 moves the chain only from 118372 to 118380. Changing any length by some
        ' amount shifts every later start in this part by that same amount.
        Return If(kz(6280), la(6280, 118372, 8))
    End Function

    Public Shared Function 큳큣() As String
        Return If(kz(6281), la(6281, 118380, 13))
    End Function

    Public Shared Function 큳쿼() As String
        ' As a stretch check, the ten 큳 lengths from slot 6272 to 6281 are 20, 18, 14, 20, 20, 17,
        ' 22, 13, 8 and 13. They sum to 165, and 118228 + 165 = 118393 is the start written here.
        Return If(kz(6282), la(6282, 118393, 12))
    End Function

    Public Shared Function 큳큵() As String
        Return If(kz(6283), la(6283, 118405, 12))
    End Function

    Public Shared Function 큳큃() As String
        Return If(kz(6284), la(6284, 118417, 10))
    End Function

    Public Shared Function 큳퀵() As String
        Return If(kz(6285), la(6285, 118427, 7))
    End Function

    Public Shared Function 큳퀏() As String
        ' Length 4 at start 118434 gives 118438 for the next accessor. Short spans follow the same
        ' chain rule as long ones.
        Return If(kz(6286), la(6286, 118434, 4))
    End Function

    Public Shared Function 큳퀐() As String
        Return If(kz(6287), la(6287, 118438, 10))
    End Function

    Public Shared Function 큳큺() As String
        Return If(kz(6288), la(6288, 118448, 24))
    End Function

    Public Shared Function 큳큲() As String
        ' Like slots 6275 and 6276, slots 6288 and 6289 share a length, 24 here, so 118448 + 24 =
        ' 118472 and 118472 + 24 = 118496.
        Return If(kz(6289), la(6289, 118472, 24))
    End Function

    Public Shared Function 큳퀭() As String
        Return If(kz(6290), la(6290, 118496, 10))
    End Function

    Public Shared Function 큳퀲() As String
        ' Because the If returns as soon as kz(6291) is not Nothing, the start 118506 and length
        ' 29 take effect only on a call that finds the slot empty.
        Return If(kz(6291), la(6291, 118506, 29))
    End Function

    Public Shared Function 큳퀷() As String
        Return If(kz(6292), la(6292, 118535, 21))
    End Function

    Public Shared Function 큳큨() As String
        Return If(kz(6293), la(6293, 118556, 11))
    End Function

    Public Shared Function 큳큜() As String
        ' The two-argument If evaluates kz(6294) once, so the branch this call takes is fixed by
        ' that single read, even if the slot changes before the return.
        Return If(kz(6294), la(6294, 118567, 21))
    End Function

    Public Shared Function 큳퀰() As String
        Return If(kz(6295), la(6295, 118588, 11))
    End Function

    Public Shared Function 큳큊() As String
        Return If(kz(6296), la(6296, 118599, 20))
    End Function

    Public Shared Function 큳큰() As String
        Return If(kz(6297), la(6297, 118619, 15))
    End Function

    Public Shared Function 큳퀯() As String
        Return If(kz(6298), la(6298, 118634, 30))
    End Function

    Public Shared Function 큳큸() As String
        ' The spans at 6298 and 6299 are 30 and 36 long, 66 together, so 118634 + 66 = 118700 is
        ' the start at slot 6300.
        Return If(kz(6299), la(6299, 118664, 36))
    End Function

    Public Shared Function 큳큱() As String
        ' Slot 6300 is 28 past the 큳 base 6272, so 큱 is 29th in the shared order. 큪큱 reads 6428
        ' and 퀽큱 reads 6556.
        Return If(kz(6300), la(6300, 118700, 22))
    End Function

    Public Shared Function 큳퀟() As String
        Return If(kz(6301), la(6301, 118722, 28))
    End Function

    Public Shared Function 큳큶() As String
        Return If(kz(6302), la(6302, 118750, 15))
    End Function

    Public Shared Function 큳퀹() As String
        Return If(kz(6303), la(6303, 118765, 21))
    End Function

    Public Shared Function 큳퀌() As String
        Return If(kz(6304), la(6304, 118786, 14))
    End Function

    Public Shared Function 큳퀍() As String
        ' The index 6305 appears twice in this line, once for kz and once for la. Editing only one
        ' of them makes the Nothing test and the la call refer to different slots.
        Return If(kz(6305), la(6305, 118800, 28))
    End Function

    Public Shared Function 큳퀦() As String
        Return If(kz(6306), la(6306, 118828, 17))
    End Function

    Public Shared Function 큳큎() As String
        Return If(kz(6307), la(6307, 118845, 21))
    End Function

    Public Shared Function 큳퀓() As String
        Return If(kz(6308), la(6308, 118866, 24))
    End Function

    Public Shared Function 큳퀆() As String
        ' The accessor takes no arguments, so the slot, start and length it uses can change only
        ' by editing the three literals in this body, not from a caller.
        Return If(kz(6309), la(6309, 118890, 18))
    End Function

    Public Shared Function 큳큠() As String
        Return If(kz(6310), la(6310, 118908, 20))
    End Function

    Public Shared Function 큳쿾() As String
        Return If(kz(6311), la(6311, 118928, 23))
    End Function

    Public Shared Function 큳퀔() As String
        Return If(kz(6312), la(6312, 118951, 12))
    End Function

    Public Shared Function 큳퀚() As String
        Return If(kz(6313), la(6313, 118963, 12))
    End Function

    Public Shared Function 큳퀎() As String
        Return If(kz(6314), la(6314, 118975, 11))
    End Function

    Public Shared Function 큳퀿() As String
        Return If(kz(6315), la(6315, 118986, 17))
    End Function

    Public Shared Function 큳큆() As String
        ' Member order in a class has no effect in Visual Basic, so moving this accessor elsewhere
        ' in the source changes nothing. Only its literals tie it to slot 6316 and start 119003.
        Return If(kz(6316), la(6316, 119003, 31))
    End Function

    Public Shared Function 큳큤() As String
        Return If(kz(6317), la(6317, 119034, 17))
    End Function

    Public Shared Function 큳퀙() As String
        Return If(kz(6318), la(6318, 119051, 36))
    End Function

    Public Shared Function 큳큙() As String
        Return If(kz(6319), la(6319, 119087, 20))
    End Function

    Public Shared Function 큳큡() As String
        ' As another stretch check, slots 6310 to 6319 have lengths 20, 23, 12, 12, 11, 17, 31,
        ' 17, 36 and 20. They sum to 199, and 118908 + 199 = 119107, the start written here.
        Return If(kz(6320), la(6320, 119107, 34))
    End Function

    Public Shared Function 큳큳() As String
        ' 큳큳 repeats its prefix as the second syllable and reads slot 6321, 49 past its base. 큪큪
        ' at 6450 and 퀽퀽 at 6579 sit 50 and 51 past their bases, because each doubled name uses a
        ' different syllable.
        Return If(kz(6321), la(6321, 119141, 17))
    End Function

    Public Shared Function 큳큪() As String
        Return If(kz(6322), la(6322, 119158, 23))
    End Function

    Public Shared Function 큳퀽() As String
        Return If(kz(6323), la(6323, 119181, 17))
    End Function

    Public Shared Function 큳큈() As String
        Return If(kz(6324), la(6324, 119198, 23))
    End Function

    Public Shared Function 큳큘() As String
        Return If(kz(6325), la(6325, 119221, 21))
    End Function

    Public Shared Function 큳퀕() As String
        ' Length 31 gives 119242 + 31 = 119273, the start at slot 6327.
        Return If(kz(6326), la(6326, 119242, 31))
    End Function

    Public Shared Function 큳퀡() As String
        Return If(kz(6327), la(6327, 119273, 25))
    End Function

    Public Shared Function 큳퀴() As String
        Return If(kz(6328), la(6328, 119298, 29))
    End Function

    Public Shared Function 큳큛() As String
        Return If(kz(6329), la(6329, 119327, 24))
    End Function

    Public Shared Function 큳퀜() As String
        Return If(kz(6330), la(6330, 119351, 32))
    End Function

    Public Shared Function 큳큹() As String
        Return If(kz(6331), la(6331, 119383, 31))
    End Function

    Public Shared Function 큳퀒() As String
        ' Length 40 takes the chain from 119414 to 119454, the next start.
        Return If(kz(6332), la(6332, 119414, 40))
    End Function

    Public Shared Function 큳퀝() As String
        Return If(kz(6333), la(6333, 119454, 27))
    End Function

    Public Shared Function 큳퀠() As String
        Return If(kz(6334), la(6334, 119481, 15))
    End Function

    Public Shared Function 큳큐() As String
        Return If(kz(6335), la(6335, 119496, 22))
    End Function

    Public Shared Function 큳퀤() As String
        Return If(kz(6336), la(6336, 119518, 15))
    End Function

    Public Shared Function 큳퀛() As String
        Return If(kz(6337), la(6337, 119533, 22))
    End Function

    Public Shared Function 큳퀗() As String
        ' Renaming an accessor leaves its slot and span untouched, but a caller picks a text only
        ' by the name, so every call site must be renamed with it.
        Return If(kz(6338), la(6338, 119555, 13))
    End Function

    Public Shared Function 큳큂() As String
        Return If(kz(6339), la(6339, 119568, 15))
    End Function

    Public Shared Function 큳퀧() As String
        Return If(kz(6340), la(6340, 119583, 36))
    End Function

    Public Shared Function 큳큖() As String
        ' This is the first of three spans of length 64 in the 큳 group, at slots 6341, 6354 and
        ' 6366. Here 119619 + 64 = 119683.
        Return If(kz(6341), la(6341, 119619, 64))
    End Function

    Public Shared Function 큳퀁() As String
        Return If(kz(6342), la(6342, 119683, 29))
    End Function

    Public Shared Function 큳큢() As String
        ' This is the shortest span, with a length of 1. The chain still holds: 119683 + 29 =
        ' 119712 for this start, and 119712 + 1 = 119713 for the next one.
        Return If(kz(6343), la(6343, 119712, 1))
    End Function

    Public Shared Function 큳퀖() As String
        Return If(kz(6344), la(6344, 119713, 24))
    End Function

    Public Shared Function 큳큋() As String
        Return If(kz(6345), la(6345, 119737, 29))
    End Function

    Public Shared Function 큳퀻() As String
        Return If(kz(6346), la(6346, 119766, 33))
    End Function

    Public Shared Function 큳큟() As String
        Return If(kz(6347), la(6347, 119799, 37))
    End Function

    Public Shared Function 큳퀱() As String
        ' At length 82 this span covers 119836 up to 119918, where slot 6349 starts.
        Return If(kz(6348), la(6348, 119836, 82))
    End Function

    Public Shared Function 큳퀄() As String
        Return If(kz(6349), la(6349, 119918, 10))
    End Function

    Public Shared Function 큳큯() As String
        Return If(kz(6350), la(6350, 119928, 8))
    End Function

    Public Shared Function 큳큇() As String
        Return If(kz(6351), la(6351, 119936, 5))
    End Function

    Public Shared Function 큳퀸() As String
        Return If(kz(6352), la(6352, 119941, 9))
    End Function

    Public Shared Function 큳큍() As String
        Return If(kz(6353), la(6353, 119950, 9))
    End Function

    Public Shared Function 큳퀶() As String
        ' This is the second span of length 64: 119959 + 64 = 120023, the start at slot 6355.
        Return If(kz(6354), la(6354, 119959, 64))
    End Function

    Public Shared Function 큳퀣() As String
        Return If(kz(6355), la(6355, 120023, 10))
    End Function

    Public Shared Function 큳퀮() As String
        Return If(kz(6356), la(6356, 120033, 10))
    End Function

    Public Shared Function 큳큩() As String
        Return If(kz(6357), la(6357, 120043, 9))
    End Function

    Public Shared Function 큳큄() As String
        Return If(kz(6358), la(6358, 120052, 9))
    End Function

    Public Shared Function 큳큏() As String
        ' This span ends at 120061 + 22 = 120083, exactly where the 425-long span of slot 6360
        ' begins.
        Return If(kz(6359), la(6359, 120061, 22))
    End Function

    Public Shared Function 큳큚() As String
        ' This is the longest span in this part, with a length of 425. The next start is 120083 +
        ' 425 = 120508.
        Return If(kz(6360), la(6360, 120083, 425))
    End Function

    Public Shared Function 큳퀃() As String
        ' If the length at slot 6360 changed, this start 120508 and every later start up to 127459
        ' would need the same shift to keep the spans adjacent.
        Return If(kz(6361), la(6361, 120508, 26))
    End Function

    Public Shared Function 큳퀼() As String
        Return If(kz(6362), la(6362, 120534, 34))
    End Function

    Public Shared Function 큳큀() As String
        Return If(kz(6363), la(6363, 120568, 27))
    End Function

    Public Shared Function 큳퀑() As String
        Return If(kz(6364), la(6364, 120595, 22))
    End Function

    Public Shared Function 큳큷() As String
        Return If(kz(6365), la(6365, 120617, 7))
    End Function

    Public Shared Function 큳큑() As String
        ' This is the third span of length 64: 120624 + 64 = 120688, the start at slot 6367.
        Return If(kz(6366), la(6366, 120624, 64))
    End Function

    Public Shared Function 큳퀩() As String
        Return If(kz(6367), la(6367, 120688, 51))
    End Function

    Public Shared Function 큳큧() As String
        Return If(kz(6368), la(6368, 120739, 9))
    End Function

    Public Shared Function 큳큫() As String
        ' Length 60 gives 120748 + 60 = 120808 for slot 6370.
        Return If(kz(6369), la(6369, 120748, 60))
    End Function

    Public Shared Function 큳퀪() As String
        Return If(kz(6370), la(6370, 120808, 14))
    End Function

    Public Shared Function 큳퀢() As String
        Return If(kz(6371), la(6371, 120822, 43))
    End Function

    Public Shared Function 큳퀊() As String
        Return If(kz(6372), la(6372, 120865, 39))
    End Function

    Public Shared Function 큳퀥() As String
        ' Slots 6372 and 6373 both have length 39, so the starts run 120865, 120904 and then
        ' 120943, where the 131-long span begins.
        Return If(kz(6373), la(6373, 120904, 39))
    End Function

    Public Shared Function 큳퀨() As String
        ' The span has a length of 131. The next start is 120943 + 131 = 121074.
        Return If(kz(6374), la(6374, 120943, 131))
    End Function

    Public Shared Function 큳퀾() As String
        Return If(kz(6375), la(6375, 121074, 7))
    End Function

    Public Shared Function 큳큥() As String
        ' Lengths 7 and 3 at slots 6375 and 6376 take the chain from 121074 through 121081 to
        ' 121084.
        Return If(kz(6376), la(6376, 121081, 3))
    End Function

    Public Shared Function 큳큔() As String
        Return If(kz(6377), la(6377, 121084, 10))
    End Function

    Public Shared Function 큳퀳() As String
        Return If(kz(6378), la(6378, 121094, 49))
    End Function

    Public Shared Function 큳쿽() As String
        Return If(kz(6379), la(6379, 121143, 30))
    End Function

    Public Shared Function 큳크() As String
        ' Slots 6379 and 6380 both have length 30: 121143, 121173, then 121203 for slot 6381.
        Return If(kz(6380), la(6380, 121173, 30))
    End Function

    Public Shared Function 큳쿻() As String
        Return If(kz(6381), la(6381, 121203, 38))
    End Function

    Public Shared Function 큳큒() As String
        Return If(kz(6382), la(6382, 121241, 37))
    End Function

    Public Shared Function 큳퀇() As String
        Return If(kz(6383), la(6383, 121278, 8))
    End Function

    Public Shared Function 큳퀋() As String
        Return If(kz(6384), la(6384, 121286, 37))
    End Function

    Public Shared Function 큳큗() As String
        Return If(kz(6385), la(6385, 121323, 19))
    End Function

    Public Shared Function 큳큅() As String
        ' Length 65 gives 121342 + 65 = 121407, the start at slot 6387.
        Return If(kz(6386), la(6386, 121342, 65))
    End Function

    Public Shared Function 큳퀞() As String
        Return If(kz(6387), la(6387, 121407, 13))
    End Function

    Public Shared Function 큳쿿() As String
        Return If(kz(6388), la(6388, 121420, 16))
    End Function

    Public Shared Function 큳퀺() As String
        Return If(kz(6389), la(6389, 121436, 37))
    End Function

    Public Shared Function 큳큮() As String
        Return If(kz(6390), la(6390, 121473, 49))
    End Function

    Public Shared Function 큳퀉() As String
        Return If(kz(6391), la(6391, 121522, 4))
    End Function

    Public Shared Function 큳큦() As String
        ' Two short spans come in a row: 121522 + 4 = 121526 and 121526 + 3 = 121529.
        Return If(kz(6392), la(6392, 121526, 3))
    End Function

    Public Shared Function 큳큁() As String
        ' Slot 6393 is 121 past the 큳 base, the last 큳 slot before the six syllables the 큡 group
        ' also uses. From 6394 to 6399 the 큳 names repeat the 큡 syllables 128 slots higher.
        Return If(kz(6393), la(6393, 121529, 10))
    End Function

    ''' <summary>
    ''' This name shares its second syllable with 큡퀬 but is a separate member. It reads slot 6394,
    ''' not 6266, and a different span. Calling one in place of the other returns a different text
    ''' without any error.
    ''' </summary>
    Public Shared Function 큳퀬() As String
        ' This span and the next both have length 3, so the starts step 121539, 121542, 121545.
        Return If(kz(6394), la(6394, 121539, 3))
    End Function

    Public Shared Function 큳퀅() As String
        Return If(kz(6395), la(6395, 121542, 3))
    End Function

    Public Shared Function 큳큌() As String
        ' 큳큌 at 6396 is 128 above 큡큌 at 6268 and 128 below 큪큌 at 6524.
        Return If(kz(6396), la(6396, 121545, 4))
    End Function

    Public Shared Function 큳큉() As String
        Return If(kz(6397), la(6397, 121549, 3))
    End Function

    Public Shared Function 큳큝() As String
        Return If(kz(6398), la(6398, 121552, 28))
    End Function

    Public Shared Function 큳큭() As String
        ' Slot 6399 closes the 큳 group, and 6399 + 1 = 6400 = 50 × 128 is where the 큪 slots begin.
        Return If(kz(6399), la(6399, 121580, 18))
    End Function

    ''' <summary>
    ''' A new name prefix begins at slot 6400. The chain carries straight across the change: 121580
    ''' + 18 = 121598.
    ''' </summary>
    Public Shared Function 큪큕() As String
        ' Slot 6400 is exactly 128 above 큳큕 at 6272, so 큕 is first in both groups.
        Return If(kz(6400), la(6400, 121598, 14))
    End Function

    Public Shared Function 큪퀫() As String
        ' The 큪 group holds 128 accessors, slots 6400 to 6527, and its starts run from 121598 to
        ' 124635, 3037 units in all.
        Return If(kz(6401), la(6401, 121612, 18))
    End Function

    Public Shared Function 큪퀘() As String
        Return If(kz(6402), la(6402, 121630, 17))
    End Function

    Public Shared Function 큪퀈() As String
        Return If(kz(6403), la(6403, 121647, 17))
    End Function

    Public Shared Function 큪퀀() As String
        Return If(kz(6404), la(6404, 121664, 11))
    End Function

    Public Shared Function 큪큓() As String
        Return If(kz(6405), la(6405, 121675, 9))
    End Function

    Public Shared Function 큪퀂() As String
        Return If(kz(6406), la(6406, 121684, 19))
    End Function

    Public Shared Function 큪클() As String
        Return If(kz(6407), la(6407, 121703, 19))
    End Function

    Public Shared Function 큪큞() As String
        Return If(kz(6408), la(6408, 121722, 13))
    End Function

    Public Shared Function 큪큣() As String
        Return If(kz(6409), la(6409, 121735, 19))
    End Function

    Public Shared Function 큪쿼() As String
        ' As a stretch check for 큪, slots 6400 to 6409 have lengths 14, 18, 17, 17, 11, 9, 19, 19,
        ' 13 and 19. They sum to 156, and 121598 + 156 = 121754, the start here.
        Return If(kz(6410), la(6410, 121754, 17))
    End Function

    Public Shared Function 큪큵() As String
        Return If(kz(6411), la(6411, 121771, 13))
    End Function

    Public Shared Function 큪큃() As String
        Return If(kz(6412), la(6412, 121784, 15))
    End Function

    Public Shared Function 큪퀵() As String
        Return If(kz(6413), la(6413, 121799, 14))
    End Function

    Public Shared Function 큪퀏() As String
        Return If(kz(6414), la(6414, 121813, 12))
    End Function

    Public Shared Function 큪퀐() As String
        Return If(kz(6415), la(6415, 121825, 11))
    End Function

    Public Shared Function 큪큺() As String
        Return If(kz(6416), la(6416, 121836, 19))
    End Function

    Public Shared Function 큪큲() As String
        Return If(kz(6417), la(6417, 121855, 19))
    End Function

    Public Shared Function 큪퀭() As String
        Return If(kz(6418), la(6418, 121874, 15))
    End Function

    Public Shared Function 큪퀲() As String
        Return If(kz(6419), la(6419, 121889, 8))
    End Function

    Public Shared Function 큪퀷() As String
        Return If(kz(6420), la(6420, 121897, 15))
    End Function

    Public Shared Function 큪큨() As String
        Return If(kz(6421), la(6421, 121912, 11))
    End Function

    Public Shared Function 큪큜() As String
        Return If(kz(6422), la(6422, 121923, 15))
    End Function

    Public Shared Function 큪퀰() As String
        Return If(kz(6423), la(6423, 121938, 17))
    End Function

    Public Shared Function 큪큊() As String
        ' Like slot 6343, this span has length 1, so the next start 121956 is just 121955 + 1.
        Return If(kz(6424), la(6424, 121955, 1))
    End Function

    Public Shared Function 큪큰() As String
        Return If(kz(6425), la(6425, 121956, 39))
    End Function

    Public Shared Function 큪퀯() As String
        Return If(kz(6426), la(6426, 121995, 9))
    End Function

    Public Shared Function 큪큸() As String
        Return If(kz(6427), la(6427, 122004, 10))
    End Function

    Public Shared Function 큪큱() As String
        Return If(kz(6428), la(6428, 122014, 10))
    End Function

    Public Shared Function 큪퀟() As String
        Return If(kz(6429), la(6429, 122024, 21))
    End Function

    Public Shared Function 큪큶() As String
        Return If(kz(6430), la(6430, 122045, 20))
    End Function

    Public Shared Function 큪퀹() As String
        Return If(kz(6431), la(6431, 122065, 14))
    End Function

    Public Shared Function 큪퀌() As String
        Return If(kz(6432), la(6432, 122079, 12))
    End Function

    Public Shared Function 큪퀍() As String
        Return If(kz(6433), la(6433, 122091, 13))
    End Function

    Public Shared Function 큪퀦() As String
        ' Length 3 gives 122104 + 3 = 122107 for slot 6435.
        Return If(kz(6434), la(6434, 122104, 3))
    End Function

    Public Shared Function 큪큎() As String
        Return If(kz(6435), la(6435, 122107, 15))
    End Function

    Public Shared Function 큪퀓() As String
        Return If(kz(6436), la(6436, 122122, 18))
    End Function

    Public Shared Function 큪퀆() As String
        Return If(kz(6437), la(6437, 122140, 16))
    End Function

    Public Shared Function 큪큠() As String
        Return If(kz(6438), la(6438, 122156, 18))
    End Function

    Public Shared Function 큪쿾() As String
        ' Three consecutive spans have lengths of 2, 2 and 3. Their starts still step exactly by
        ' those lengths: 122174, 122176, 122178.
        Return If(kz(6439), la(6439, 122174, 2))
    End Function

    Public Shared Function 큪퀔() As String
        Return If(kz(6440), la(6440, 122176, 2))
    End Function

    Public Shared Function 큪퀚() As String
        Return If(kz(6441), la(6441, 122178, 3))
    End Function

    Public Shared Function 큪퀎() As String
        ' Length 53 takes the chain from 122181 to 122234.
        Return If(kz(6442), la(6442, 122181, 53))
    End Function

    Public Shared Function 큪퀿() As String
        Return If(kz(6443), la(6443, 122234, 2))
    End Function

    Public Shared Function 큪큆() As String
        ' After a length-2 span at 6443 comes one of 48: 122236 + 48 = 122284, the start at slot
        ' 6445.
        Return If(kz(6444), la(6444, 122236, 48))
    End Function

    Public Shared Function 큪큤() As String
        Return If(kz(6445), la(6445, 122284, 6))
    End Function

    Public Shared Function 큪퀙() As String
        ' Slots 6445 and 6446 both have length 6: 122284, 122290, then 122296.
        Return If(kz(6446), la(6446, 122290, 6))
    End Function

    Public Shared Function 큪큙() As String
        Return If(kz(6447), la(6447, 122296, 2))
    End Function

    Public Shared Function 큪큡() As String
        Return If(kz(6448), la(6448, 122298, 2))
    End Function

    Public Shared Function 큪큳() As String
        ' Slots 6447, 6448 and 6449 each have length 2, three equal spans at 122296, 122298 and
        ' 122300. The run ends at 122302.
        Return If(kz(6449), la(6449, 122300, 2))
    End Function

    Public Shared Function 큪큪() As String
        Return If(kz(6450), la(6450, 122302, 28))
    End Function

    Public Shared Function 큪퀽() As String
        Return If(kz(6451), la(6451, 122330, 21))
    End Function

    Public Shared Function 큪큈() As String
        Return If(kz(6452), la(6452, 122351, 11))
    End Function

    Public Shared Function 큪큘() As String
        Return If(kz(6453), la(6453, 122362, 26))
    End Function

    Public Shared Function 큪퀕() As String
        Return If(kz(6454), la(6454, 122388, 8))
    End Function

    Public Shared Function 큪퀡() As String
        Return If(kz(6455), la(6455, 122396, 32))
    End Function

    Public Shared Function 큪퀴() As String
        Return If(kz(6456), la(6456, 122428, 37))
    End Function

    Public Shared Function 큪큛() As String
        ' Length 52 gives 122465 + 52 = 122517.
        Return If(kz(6457), la(6457, 122465, 52))
    End Function

    Public Shared Function 큪퀜() As String
        Return If(kz(6458), la(6458, 122517, 14))
    End Function

    Public Shared Function 큪큹() As String
        Return If(kz(6459), la(6459, 122531, 12))
    End Function

    Public Shared Function 큪퀒() As String
        ' At length 78 this span runs from 122543 to 122621, where a length-2 span follows.
        Return If(kz(6460), la(6460, 122543, 78))
    End Function

    Public Shared Function 큪퀝() As String
        Return If(kz(6461), la(6461, 122621, 2))
    End Function

    Public Shared Function 큪퀠() As String
        Return If(kz(6462), la(6462, 122623, 26))
    End Function

    Public Shared Function 큪큐() As String
        Return If(kz(6463), la(6463, 122649, 34))
    End Function

    Public Shared Function 큪퀤() As String
        Return If(kz(6464), la(6464, 122683, 39))
    End Function

    Public Shared Function 큪퀛() As String
        ' Length 77 gives 122722 + 77 = 122799 for slot 6466.
        Return If(kz(6465), la(6465, 122722, 77))
    End Function

    Public Shared Function 큪퀗() As String
        Return If(kz(6466), la(6466, 122799, 32))
    End Function

    Public Shared Function 큪큂() As String
        Return If(kz(6467), la(6467, 122831, 38))
    End Function

    Public Shared Function 큪퀧() As String
        Return If(kz(6468), la(6468, 122869, 30))
    End Function

    Public Shared Function 큪큖() As String
        Return If(kz(6469), la(6469, 122899, 39))
    End Function

    Public Shared Function 큪퀁() As String
        Return If(kz(6470), la(6470, 122938, 30))
    End Function

    Public Shared Function 큪큢() As String
        Return If(kz(6471), la(6471, 122968, 39))
    End Function

    Public Shared Function 큪퀖() As String
        Return If(kz(6472), la(6472, 123007, 7))
    End Function

    Public Shared Function 큪큋() As String
        ' Length 115 gives 123014 + 115 = 123129, the start at slot 6474.
        Return If(kz(6473), la(6473, 123014, 115))
    End Function

    Public Shared Function 큪퀻() As String
        Return If(kz(6474), la(6474, 123129, 23))
    End Function

    Public Shared Function 큪큟() As String
        Return If(kz(6475), la(6475, 123152, 13))
    End Function

    Public Shared Function 큪퀱() As String
        Return If(kz(6476), la(6476, 123165, 11))
    End Function

    Public Shared Function 큪퀄() As String
        Return If(kz(6477), la(6477, 123176, 7))
    End Function

    Public Shared Function 큪큯() As String
        Return If(kz(6478), la(6478, 123183, 20))
    End Function

    Public Shared Function 큪큇() As String
        Return If(kz(6479), la(6479, 123203, 7))
    End Function

    Public Shared Function 큪퀸() As String
        Return If(kz(6480), la(6480, 123210, 9))
    End Function

    Public Shared Function 큪큍() As String
        Return If(kz(6481), la(6481, 123219, 7))
    End Function

    Public Shared Function 큪퀶() As String
        Return If(kz(6482), la(6482, 123226, 8))
    End Function

    Public Shared Function 큪퀣() As String
        Return If(kz(6483), la(6483, 123234, 3))
    End Function

    Public Shared Function 큪퀮() As String
        ' As a stretch check, slots 6474 to 6484 have lengths 23, 13, 11, 7, 20, 7, 9, 7, 8, 3 and
        ' 18. They sum to 126, and 123129 + 126 = 123255, where the 193-long span at 6485 begins.
        Return If(kz(6484), la(6484, 123237, 18))
    End Function

    Public Shared Function 큪큩() As String
        ' The span has a length of 193. The next start is 123255 + 193 = 123448.
        Return If(kz(6485), la(6485, 123255, 193))
    End Function

    Public Shared Function 큪큄() As String
        Return If(kz(6486), la(6486, 123448, 7))
    End Function

    Public Shared Function 큪큏() As String
        Return If(kz(6487), la(6487, 123455, 52))
    End Function

    Public Shared Function 큪큚() As String
        ' Length 2 gives 123507 + 2 = 123509.
        Return If(kz(6488), la(6488, 123507, 2))
    End Function

    Public Shared Function 큪퀃() As String
        Return If(kz(6489), la(6489, 123509, 9))
    End Function

    Public Shared Function 큪퀼() As String
        Return If(kz(6490), la(6490, 123518, 9))
    End Function

    Public Shared Function 큪큀() As String
        ' Slots 6489, 6490 and 6491 each have length 9, at 123509, 123518 and 123527. The run ends
        ' at 123536.
        Return If(kz(6491), la(6491, 123527, 9))
    End Function

    Public Shared Function 큪퀑() As String
        Return If(kz(6492), la(6492, 123536, 11))
    End Function

    Public Shared Function 큪큷() As String
        Return If(kz(6493), la(6493, 123547, 7))
    End Function

    Public Shared Function 큪큑() As String
        Return If(kz(6494), la(6494, 123554, 10))
    End Function

    Public Shared Function 큪퀩() As String
        Return If(kz(6495), la(6495, 123564, 9))
    End Function

    Public Shared Function 큪큧() As String
        Return If(kz(6496), la(6496, 123573, 8))
    End Function

    Public Shared Function 큪큫() As String
        Return If(kz(6497), la(6497, 123581, 30))
    End Function

    Public Shared Function 큪퀪() As String
        Return If(kz(6498), la(6498, 123611, 20))
    End Function

    Public Shared Function 큪퀢() As String
        ' Slots 6498 and 6499 both have length 20: 123611, 123631, then 123651 for slot 6500.
        Return If(kz(6499), la(6499, 123631, 20))
    End Function

    Public Shared Function 큪퀊() As String
        Return If(kz(6500), la(6500, 123651, 41))
    End Function

    Public Shared Function 큪퀥() As String
        Return If(kz(6501), la(6501, 123692, 36))
    End Function

    Public Shared Function 큪퀨() As String
        Return If(kz(6502), la(6502, 123728, 34))
    End Function

    Public Shared Function 큪퀾() As String
        Return If(kz(6503), la(6503, 123762, 37))
    End Function

    Public Shared Function 큪큥() As String
        Return If(kz(6504), la(6504, 123799, 41))
    End Function

    Public Shared Function 큪큔() As String
        Return If(kz(6505), la(6505, 123840, 28))
    End Function

    Public Shared Function 큪퀳() As String
        Return If(kz(6506), la(6506, 123868, 54))
    End Function

    Public Shared Function 큪쿽() As String
        ' Length 101 gives 123922 + 101 = 124023. The spans over 100 in this part are 425 at 6360,
        ' 131 at 6374, 115 at 6473, 193 at 6485 and this one.
        Return If(kz(6507), la(6507, 123922, 101))
    End Function

    Public Shared Function 큪크() As String
        Return If(kz(6508), la(6508, 124023, 41))
    End Function

    Public Shared Function 큪쿻() As String
        ' Length 90 gives 124064 + 90 = 124154.
        Return If(kz(6509), la(6509, 124064, 90))
    End Function

    Public Shared Function 큪큒() As String
        ' Length 69 gives 124154 + 69 = 124223 for slot 6511.
        Return If(kz(6510), la(6510, 124154, 69))
    End Function

    Public Shared Function 큪퀇() As String
        Return If(kz(6511), la(6511, 124223, 21))
    End Function

    Public Shared Function 큪퀋() As String
        Return If(kz(6512), la(6512, 124244, 33))
    End Function

    Public Shared Function 큪큗() As String
        Return If(kz(6513), la(6513, 124277, 7))
    End Function

    Public Shared Function 큪큅() As String
        ' Slots 6513 and 6514 both have length 7: 124277, 124284, then 124291.
        Return If(kz(6514), la(6514, 124284, 7))
    End Function

    Public Shared Function 큪퀞() As String
        Return If(kz(6515), la(6515, 124291, 38))
    End Function

    Public Shared Function 큪쿿() As String
        Return If(kz(6516), la(6516, 124329, 7))
    End Function

    Public Shared Function 큪퀺() As String
        Return If(kz(6517), la(6517, 124336, 8))
    End Function

    Public Shared Function 큪큮() As String
        Return If(kz(6518), la(6518, 124344, 11))
    End Function

    Public Shared Function 큪퀉() As String
        Return If(kz(6519), la(6519, 124355, 4))
    End Function

    Public Shared Function 큪큦() As String
        ' Length 62 gives 124359 + 62 = 124421.
        Return If(kz(6520), la(6520, 124359, 62))
    End Function

    Public Shared Function 큪큁() As String
        Return If(kz(6521), la(6521, 124421, 43))
    End Function

    Public Shared Function 큪퀬() As String
        ' 큪퀬 reads 6522 = 6266 + 2 × 128, the same syllable position as 큡퀬 and 큳퀬, two groups and
        ' one group back.
        Return If(kz(6522), la(6522, 124464, 36))
    End Function

    Public Shared Function 큪퀅() As String
        Return If(kz(6523), la(6523, 124500, 37))
    End Function

    Public Shared Function 큪큌() As String
        Return If(kz(6524), la(6524, 124537, 41))
    End Function

    Public Shared Function 큪큉() As String
        Return If(kz(6525), la(6525, 124578, 18))
    End Function

    Public Shared Function 큪큝() As String
        Return If(kz(6526), la(6526, 124596, 20))
    End Function

    Public Shared Function 큪큭() As String
        ' Slot 6527 closes the 큪 group, and 6527 + 1 = 6528 = 51 × 128, the first 퀽 slot.
        Return If(kz(6527), la(6527, 124616, 19))
    End Function

    ''' <summary>
    ''' A new name prefix begins at slot 6528. The chain again carries across: 124616 + 19 = 124635.
    ''' </summary>
    Public Shared Function 퀽큕() As String
        ' The 퀽 group holds 128 accessors, slots 6528 to 6655, with starts running from 124635 to
        ' 127500. That is 2865 units, fewer than 3370 for 큳 and 3037 for 큪.
        Return If(kz(6528), la(6528, 124635, 21))
    End Function

    Public Shared Function 퀽퀫() As String
        Return If(kz(6529), la(6529, 124656, 26))
    End Function

    Public Shared Function 퀽퀘() As String
        Return If(kz(6530), la(6530, 124682, 34))
    End Function

    Public Shared Function 퀽퀈() As String
        Return If(kz(6531), la(6531, 124716, 38))
    End Function

    Public Shared Function 퀽퀀() As String
        Return If(kz(6532), la(6532, 124754, 32))
    End Function

    Public Shared Function 퀽큓() As String
        Return If(kz(6533), la(6533, 124786, 35))
    End Function

    Public Shared Function 퀽퀂() As String
        Return If(kz(6534), la(6534, 124821, 13))
    End Function

    Public Shared Function 퀽클() As String
        Return If(kz(6535), la(6535, 124834, 4))
    End Function

    Public Shared Function 퀽큞() As String
        Return If(kz(6536), la(6536, 124838, 6))
    End Function

    Public Shared Function 퀽큣() As String
        Return If(kz(6537), la(6537, 124844, 7))
    End Function

    Public Shared Function 퀽쿼() As String
        Return If(kz(6538), la(6538, 124851, 13))
    End Function

    Public Shared Function 퀽큵() As String
        Return If(kz(6539), la(6539, 124864, 13))
    End Function

    Public Shared Function 퀽큃() As String
        Return If(kz(6540), la(6540, 124877, 22))
    End Function

    Public Shared Function 퀽퀵() As String
        Return If(kz(6541), la(6541, 124899, 11))
    End Function

    Public Shared Function 퀽퀏() As String
        ' Length 44 gives 124910 + 44 = 124954.
        Return If(kz(6542), la(6542, 124910, 44))
    End Function

    Public Shared Function 퀽퀐() As String
        Return If(kz(6543), la(6543, 124954, 29))
    End Function

    Public Shared Function 퀽큺() As String
        Return If(kz(6544), la(6544, 124983, 16))
    End Function

    Public Shared Function 퀽큲() As String
        Return If(kz(6545), la(6545, 124999, 14))
    End Function

    Public Shared Function 퀽퀭() As String
        Return If(kz(6546), la(6546, 125013, 7))
    End Function

    Public Shared Function 퀽퀲() As String
        Return If(kz(6547), la(6547, 125020, 35))
    End Function

    Public Shared Function 퀽퀷() As String
        ' Length 2 gives 125055 + 2 = 125057.
        Return If(kz(6548), la(6548, 125055, 2))
    End Function

    Public Shared Function 퀽큨() As String
        Return If(kz(6549), la(6549, 125057, 15))
    End Function

    Public Shared Function 퀽큜() As String
        Return If(kz(6550), la(6550, 125072, 9))
    End Function

    Public Shared Function 퀽퀰() As String
        Return If(kz(6551), la(6551, 125081, 32))
    End Function

    Public Shared Function 퀽큊() As String
        Return If(kz(6552), la(6552, 125113, 53))
    End Function

    Public Shared Function 퀽큰() As String
        ' Lengths 53 and 57 sit at slots 6552 and 6553: 125113 + 53 = 125166 and 125166 + 57 =
        ' 125223.
        Return If(kz(6553), la(6553, 125166, 57))
    End Function

    Public Shared Function 퀽퀯() As String
        Return If(kz(6554), la(6554, 125223, 37))
    End Function

    Public Shared Function 퀽큸() As String
        Return If(kz(6555), la(6555, 125260, 3))
    End Function

    Public Shared Function 퀽큱() As String
        Return If(kz(6556), la(6556, 125263, 5))
    End Function

    Public Shared Function 퀽퀟() As String
        Return If(kz(6557), la(6557, 125268, 29))
    End Function

    Public Shared Function 퀽큶() As String
        Return If(kz(6558), la(6558, 125297, 14))
    End Function

    Public Shared Function 퀽퀹() As String
        Return If(kz(6559), la(6559, 125311, 26))
    End Function

    Public Shared Function 퀽퀌() As String
        ' Length 91 gives 125337 + 91 = 125428.
        Return If(kz(6560), la(6560, 125337, 91))
    End Function

    Public Shared Function 퀽퀍() As String
        Return If(kz(6561), la(6561, 125428, 27))
    End Function

    Public Shared Function 퀽퀦() As String
        ' Length 90 gives 125455 + 90 = 125545, the start at slot 6563.
        Return If(kz(6562), la(6562, 125455, 90))
    End Function

    Public Shared Function 퀽큎() As String
        Return If(kz(6563), la(6563, 125545, 19))
    End Function

    Public Shared Function 퀽퀓() As String
        Return If(kz(6564), la(6564, 125564, 18))
    End Function

    Public Shared Function 퀽퀆() As String
        Return If(kz(6565), la(6565, 125582, 17))
    End Function

    Public Shared Function 퀽큠() As String
        Return If(kz(6566), la(6566, 125599, 16))
    End Function

    Public Shared Function 퀽쿾() As String
        Return If(kz(6567), la(6567, 125615, 17))
    End Function

    Public Shared Function 퀽퀔() As String
        Return If(kz(6568), la(6568, 125632, 9))
    End Function

    Public Shared Function 퀽퀚() As String
        Return If(kz(6569), la(6569, 125641, 10))
    End Function

    Public Shared Function 퀽퀎() As String
        Return If(kz(6570), la(6570, 125651, 31))
    End Function

    Public Shared Function 퀽퀿() As String
        Return If(kz(6571), la(6571, 125682, 5))
    End Function

    Public Shared Function 퀽큆() As String
        Return If(kz(6572), la(6572, 125687, 7))
    End Function

    Public Shared Function 퀽큤() As String
        Return If(kz(6573), la(6573, 125694, 8))
    End Function

    Public Shared Function 퀽퀙() As String
        Return If(kz(6574), la(6574, 125702, 6))
    End Function

    Public Shared Function 퀽큙() As String
        Return If(kz(6575), la(6575, 125708, 5))
    End Function

    Public Shared Function 퀽큡() As String
        ' As a stretch check for 퀽, slots 6566 to 6575 have lengths 16, 17, 9, 10, 31, 5, 7, 8, 6
        ' and 5. They sum to 114, and 125599 + 114 = 125713, the start here.
        Return If(kz(6576), la(6576, 125713, 58))
    End Function

    Public Shared Function 퀽큳() As String
        Return If(kz(6577), la(6577, 125771, 13))
    End Function

    Public Shared Function 퀽큪() As String
        Return If(kz(6578), la(6578, 125784, 15))
    End Function

    Public Shared Function 퀽퀽() As String
        ' 퀽퀽 reads 6579, 51 past the 퀽 base 6528. 큳퀽 at 6323 and 큪퀽 at 6451 sit 51 past their own
        ' bases too.
        Return If(kz(6579), la(6579, 125799, 45))
    End Function

    Public Shared Function 퀽큈() As String
        Return If(kz(6580), la(6580, 125844, 30))
    End Function

    Public Shared Function 퀽큘() As String
        Return If(kz(6581), la(6581, 125874, 5))
    End Function

    Public Shared Function 퀽퀕() As String
        Return If(kz(6582), la(6582, 125879, 14))
    End Function

    Public Shared Function 퀽퀡() As String
        Return If(kz(6583), la(6583, 125893, 7))
    End Function

    Public Shared Function 퀽퀴() As String
        Return If(kz(6584), la(6584, 125900, 2))
    End Function

    Public Shared Function 퀽큛() As String
        Return If(kz(6585), la(6585, 125902, 33))
    End Function

    Public Shared Function 퀽퀜() As String
        Return If(kz(6586), la(6586, 125935, 38))
    End Function

    Public Shared Function 퀽큹() As String
        Return If(kz(6587), la(6587, 125973, 5))
    End Function

    Public Shared Function 퀽퀒() As String
        Return If(kz(6588), la(6588, 125978, 11))
    End Function

    Public Shared Function 퀽퀝() As String
        Return If(kz(6589), la(6589, 125989, 22))
    End Function

    Public Shared Function 퀽퀠() As String
        Return If(kz(6590), la(6590, 126011, 33))
    End Function

    Public Shared Function 퀽큐() As String
        Return If(kz(6591), la(6591, 126044, 7))
    End Function

    Public Shared Function 퀽퀤() As String
        Return If(kz(6592), la(6592, 126051, 9))
    End Function

    Public Shared Function 퀽퀛() As String
        Return If(kz(6593), la(6593, 126060, 6))
    End Function

    Public Shared Function 퀽퀗() As String
        Return If(kz(6594), la(6594, 126066, 6))
    End Function

    Public Shared Function 퀽큂() As String
        ' Length 3 gives 126072 + 3 = 126075.
        Return If(kz(6595), la(6595, 126072, 3))
    End Function

    Public Shared Function 퀽퀧() As String
        Return If(kz(6596), la(6596, 126075, 12))
    End Function

    Public Shared Function 퀽큖() As String
        Return If(kz(6597), la(6597, 126087, 51))
    End Function

    Public Shared Function 퀽퀁() As String
        ' Lengths 51 and 56 sit at slots 6597 and 6598: 126087 + 51 = 126138 and 126138 + 56 =
        ' 126194.
        Return If(kz(6598), la(6598, 126138, 56))
    End Function

    Public Shared Function 퀽큢() As String
        Return If(kz(6599), la(6599, 126194, 9))
    End Function

    Public Shared Function 퀽퀖() As String
        Return If(kz(6600), la(6600, 126203, 6))
    End Function

    Public Shared Function 퀽큋() As String
        Return If(kz(6601), la(6601, 126209, 10))
    End Function

    Public Shared Function 퀽퀻() As String
        Return If(kz(6602), la(6602, 126219, 6))
    End Function

    Public Shared Function 퀽큟() As String
        ' Length 62 gives 126225 + 62 = 126287.
        Return If(kz(6603), la(6603, 126225, 62))
    End Function

    Public Shared Function 퀽퀱() As String
        Return If(kz(6604), la(6604, 126287, 4))
    End Function

    Public Shared Function 퀽퀄() As String
        Return If(kz(6605), la(6605, 126291, 21))
    End Function

    Public Shared Function 퀽큯() As String
        Return If(kz(6606), la(6606, 126312, 6))
    End Function

    Public Shared Function 퀽큇() As String
        Return If(kz(6607), la(6607, 126318, 16))
    End Function

    Public Shared Function 퀽퀸() As String
        Return If(kz(6608), la(6608, 126334, 6))
    End Function

    Public Shared Function 퀽큍() As String
        Return If(kz(6609), la(6609, 126340, 9))
    End Function

    Public Shared Function 퀽퀶() As String
        Return If(kz(6610), la(6610, 126349, 56))
    End Function

    Public Shared Function 퀽퀣() As String
        ' Lengths 56 and 46 sit at slots 6610 and 6611: 126349 + 56 = 126405 and 126405 + 46 =
        ' 126451.
        Return If(kz(6611), la(6611, 126405, 46))
    End Function

    Public Shared Function 퀽퀮() As String
        Return If(kz(6612), la(6612, 126451, 9))
    End Function

    Public Shared Function 퀽큩() As String
        Return If(kz(6613), la(6613, 126460, 7))
    End Function

    Public Shared Function 퀽큄() As String
        Return If(kz(6614), la(6614, 126467, 19))
    End Function

    Public Shared Function 퀽큏() As String
        Return If(kz(6615), la(6615, 126486, 21))
    End Function

    Public Shared Function 퀽큚() As String
        Return If(kz(6616), la(6616, 126507, 9))
    End Function

    Public Shared Function 퀽퀃() As String
        Return If(kz(6617), la(6617, 126516, 28))
    End Function

    Public Shared Function 퀽퀼() As String
        Return If(kz(6618), la(6618, 126544, 20))
    End Function

    Public Shared Function 퀽큀() As String
        Return If(kz(6619), la(6619, 126564, 12))
    End Function

    Public Shared Function 퀽퀑() As String
        Return If(kz(6620), la(6620, 126576, 8))
    End Function

    Public Shared Function 퀽큷() As String
        Return If(kz(6621), la(6621, 126584, 27))
    End Function

    Public Shared Function 퀽큑() As String
        Return If(kz(6622), la(6622, 126611, 25))
    End Function

    Public Shared Function 퀽퀩() As String
        Return If(kz(6623), la(6623, 126636, 45))
    End Function

    Public Shared Function 퀽큧() As String
        Return If(kz(6624), la(6624, 126681, 38))
    End Function

    Public Shared Function 퀽큫() As String
        Return If(kz(6625), la(6625, 126719, 21))
    End Function

    Public Shared Function 퀽퀪() As String
        ' Length 2 gives 126740 + 2 = 126742.
        Return If(kz(6626), la(6626, 126740, 2))
    End Function

    Public Shared Function 퀽퀢() As String
        Return If(kz(6627), la(6627, 126742, 38))
    End Function

    Public Shared Function 퀽퀊() As String
        Return If(kz(6628), la(6628, 126780, 27))
    End Function

    Public Shared Function 퀽퀥() As String
        Return If(kz(6629), la(6629, 126807, 16))
    End Function

    Public Shared Function 퀽퀨() As String
        Return If(kz(6630), la(6630, 126823, 9))
    End Function

    Public Shared Function 퀽퀾() As String
        Return If(kz(6631), la(6631, 126832, 10))
    End Function

    Public Shared Function 퀽큥() As String
        Return If(kz(6632), la(6632, 126842, 18))
    End Function

    Public Shared Function 퀽큔() As String
        Return If(kz(6633), la(6633, 126860, 13))
    End Function

    Public Shared Function 퀽퀳() As String
        Return If(kz(6634), la(6634, 126873, 38))
    End Function

    Public Shared Function 퀽쿽() As String
        ' Length 45 gives 126911 + 45 = 126956.
        Return If(kz(6635), la(6635, 126911, 45))
    End Function

    Public Shared Function 퀽크() As String
        Return If(kz(6636), la(6636, 126956, 21))
    End Function

    Public Shared Function 퀽쿻() As String
        Return If(kz(6637), la(6637, 126977, 31))
    End Function

    Public Shared Function 퀽큒() As String
        Return If(kz(6638), la(6638, 127008, 26))
    End Function

    Public Shared Function 퀽퀇() As String
        Return If(kz(6639), la(6639, 127034, 45))
    End Function

    Public Shared Function 퀽퀋() As String
        Return If(kz(6640), la(6640, 127079, 33))
    End Function

    Public Shared Function 퀽큗() As String
        Return If(kz(6641), la(6641, 127112, 27))
    End Function

    Public Shared Function 퀽큅() As String
        Return If(kz(6642), la(6642, 127139, 30))
    End Function

    Public Shared Function 퀽퀞() As String
        Return If(kz(6643), la(6643, 127169, 23))
    End Function

    Public Shared Function 퀽쿿() As String
        ' Length 51 gives 127192 + 51 = 127243.
        Return If(kz(6644), la(6644, 127192, 51))
    End Function

    Public Shared Function 퀽퀺() As String
        Return If(kz(6645), la(6645, 127243, 24))
    End Function

    Public Shared Function 퀽큮() As String
        Return If(kz(6646), la(6646, 127267, 29))
    End Function

    Public Shared Function 퀽퀉() As String
        Return If(kz(6647), la(6647, 127296, 18))
    End Function

    Public Shared Function 퀽큦() As String
        Return If(kz(6648), la(6648, 127314, 3))
    End Function

    Public Shared Function 퀽큁() As String
        ' Slots 6648 and 6649 both have length 3: 127314, 127317, then 127320.
        Return If(kz(6649), la(6649, 127317, 3))
    End Function

    Public Shared Function 퀽퀬() As String
        ' 퀽퀬 at 6650 is the fourth accessor whose second syllable is 퀬, after 6266, 6394 and 6522,
        ' each 128 apart.
        Return If(kz(6650), la(6650, 127320, 31))
    End Function

    Public Shared Function 퀽퀅() As String
        Return If(kz(6651), la(6651, 127351, 27))
    End Function

    Public Shared Function 퀽큌() As String
        Return If(kz(6652), la(6652, 127378, 13))
    End Function

    Public Shared Function 퀽큉() As String
        Return If(kz(6653), la(6653, 127391, 30))
    End Function

    Public Shared Function 퀽큝() As String
        ' Length 38 gives 127421 + 38 = 127459, the start of the last span.
        Return If(kz(6654), la(6654, 127421, 38))
    End Function

    ''' <summary>
    ''' 6655 + 1 = 6656 = 52 × 128, so the 퀽 group ends on a 128 boundary, just as the 큡, 큳 and 큪
    ''' groups do.
    ''' </summary>
    Public Shared Function 퀽큭() As String
        ' This is the last accessor in this part. Its span ends at 127459 + 41 = 127500. All spans
        ' here together cover 127500 - 118141 = 9359 units, starting at 118141. An accessor added
        ' after this one would start at 127500 and use slot 6656, so kz would need a length of at
        ' least 6657.
        Return If(kz(6655), la(6655, 127459, 41))
    End Function

End Class
End Namespace
