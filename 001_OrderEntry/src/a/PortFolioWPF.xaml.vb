' Supplies 383 string values on demand, one Shared accessor for each slot index from 3950 to 4332.
' Each accessor reads slot kz at its index. It returns that value unchanged when it is not
' Nothing, and otherwise returns whatever la yields for the index, a start and a count; nothing is
' stored here. The start and count pairs form one unbroken run that begins at 71379 and, adding
' the last count, ends at 80156. No accessor calls another. The only state they touch is kz, read
' slot by slot.
Namespace a
Partial Friend Class fn

    ''' <summary>
    ''' Every accessor below works the same way. The If operator returns kz at a fixed index when
    ''' that slot is not Nothing, and only then is la skipped. When the slot is Nothing, la is
    ''' evaluated with that same index, a start value and a count. A slot holding an empty string
    ''' counts as filled and is returned unchanged, so la is not called for it. The accessor itself
    ''' never writes to kz. Whether a later call reaches la again depends only on whether the slot
    ''' still holds Nothing at that moment.
    ''' </summary>
    Public Shared Function 큶큒() As String
        ' The second and third arguments to la form an unbroken chain. Each call's start value
        ' equals the previous call's start plus its count. Here 71379 + 15 = 71394, which is the
        ' start passed for index 3951. The chain holds for every accessor in this file. Changing
        ' one count without shifting every later start would break it.
        Return If(kz(3950), la(3950, 71379, 15))
    End Function
    ''' <summary>
    ''' Its count of 14 gives 71394 + 14 = 71408, which is the start that index 3952 receives.
    ''' </summary>
    Public Shared Function 큶퀇() As String
        ' Kz is read only once here. When it yields a String, the call la(3951, ...) is never
        ' evaluated, so any cost or side effect of la occurs only while this slot holds Nothing.
        Return If(kz(3951), la(3951, 71394, 14))
    End Function
    ''' <summary>
    ''' The second character of each name steps through a fixed cycle of 128 characters. The cycle
    ''' restarts when the index reaches a multiple of 128: 3968, 4096 and 4224 are 31, 32 and 33
    ''' times 128, and the first character changes at exactly those indexes. Index 3950 is 110 past
    ''' 3840 (30 × 128), so the same second characters seen from 큶큒 onward reappear from 퀹큒, index
    ''' 4078 = 3968 + 110.
    ''' </summary>
    Public Shared Function 큶퀋() As String
        ' If la returns Nothing for index 3952, the accessor returns Nothing as well, because the
        ' two-operand If hands back its second operand as it is.
        Return If(kz(3952), la(3952, 71408, 14))
    End Function
    Public Shared Function 큶큗() As String
        ' 71422 + 16 = 71438 for index 3954. Neighbouring counts differ, so the starts do not
        ' advance in a fixed step. Each start must be computed from the one before it.
        Return If(kz(3953), la(3953, 71422, 16))
    End Function
    Public Shared Function 큶큅() As String
        ' Count 10 is the smallest among the eighteen accessors of the first prefix (indexes 3950
        ' to 3967): 71438 + 10 = 71448.
        Return If(kz(3954), la(3954, 71438, 10))
    End Function
    Public Shared Function 큶퀞() As String
        ' This count and the next are both 16, so the starts step evenly: 71448, 71464, then 71480
        ' for index 3957.
        Return If(kz(3955), la(3955, 71448, 16))
    End Function
    Public Shared Function 큶쿿() As String
        Return If(kz(3956), la(3956, 71464, 16))
    End Function
    Public Shared Function 큶퀺() As String
        ' 71480 + 17 = 71497 for index 3958.
        Return If(kz(3957), la(3957, 71480, 17))
    End Function
    Public Shared Function 큶큮() As String
        Return If(kz(3958), la(3958, 71497, 13))
    End Function
    Public Shared Function 큶퀉() As String
        ' Two counts of 17 in a row here and in the next accessor: 71510, then 71527, then 71544.
        Return If(kz(3959), la(3959, 71510, 17))
    End Function
    Public Shared Function 큶큦() As String
        Return If(kz(3960), la(3960, 71527, 17))
    End Function
    Public Shared Function 큶큁() As String
        ' Count 18 is the largest in the first prefix group, shared with indexes 3963 and 3964:
        ' 71544 + 18 = 71562.
        Return If(kz(3961), la(3961, 71544, 18))
    End Function
    Public Shared Function 큶퀬() As String
        Return If(kz(3962), la(3962, 71562, 14))
    End Function
    Public Shared Function 큶퀅() As String
        ' Back-to-back counts of 18 give 71576, 71594, then 71612 for index 3965.
        Return If(kz(3963), la(3963, 71576, 18))
    End Function
    Public Shared Function 큶큌() As String
        Return If(kz(3964), la(3964, 71594, 18))
    End Function
    Public Shared Function 큶큉() As String
        Return If(kz(3965), la(3965, 71612, 17))
    End Function
    Public Shared Function 큶큝() As String
        ' 71629 + 13 = 71642 for index 3967.
        Return If(kz(3966), la(3966, 71629, 13))
    End Function
    Public Shared Function 큶큭() As String
        ' Last accessor under the first prefix. Index 3967 sits one below 3968 = 31 × 128, so the
        ' next index starts the second prefix. 71642 + 17 = 71659.
        Return If(kz(3967), la(3967, 71642, 17))
    End Function
    ''' <summary>
    ''' The index sequence continues at 3968 with no gap, even though the leading character of the
    ''' name changes here. Indexes run from 3950 through 4332, one per accessor, in declaration
    ''' order. The kz index and the first argument to la always match within a line, so keep them
    ''' paired when editing.
    ''' </summary>
    Public Shared Function 퀹큕() As String
        ' First of the 128 accessors sharing this prefix, indexes 3968 to 4095. Its count of 17
        ' takes 71659 to 71676.
        Return If(kz(3968), la(3968, 71659, 17))
    End Function
    Public Shared Function 퀹퀫() As String
        ' Three counts of 21 run from here: 71676, 71697, 71718, then 71739 for index 3972.
        Return If(kz(3969), la(3969, 71676, 21))
    End Function
    Public Shared Function 퀹퀘() As String
        Return If(kz(3970), la(3970, 71697, 21))
    End Function
    Public Shared Function 퀹퀈() As String
        Return If(kz(3971), la(3971, 71718, 21))
    End Function
    Public Shared Function 퀹퀀() As String
        Return If(kz(3972), la(3972, 71739, 17))
    End Function
    Public Shared Function 퀹큓() As String
        ' Three counts of 12 run from here: 71756, 71768, 71780, then 71792 for index 3976.
        Return If(kz(3973), la(3973, 71756, 12))
    End Function
    Public Shared Function 퀹퀂() As String
        Return If(kz(3974), la(3974, 71768, 12))
    End Function
    Public Shared Function 퀹클() As String
        Return If(kz(3975), la(3975, 71780, 12))
    End Function
    Public Shared Function 퀹큞() As String
        Return If(kz(3976), la(3976, 71792, 15))
    End Function
    Public Shared Function 퀹큣() As String
        ' 71807 + 17 = 71824 is the start that index 3978 and its count of 40 receive.
        Return If(kz(3977), la(3977, 71807, 17))
    End Function
    Public Shared Function 퀹쿼() As String
        ' A longer count still advances the chain by exactly its size: 71824 + 40 = 71864, the
        ' start for index 3979.
        Return If(kz(3978), la(3978, 71824, 40))
    End Function
    Public Shared Function 퀹큵() As String
        ' After the count of 40, the chain continues with 71864 + 18 = 71882.
        Return If(kz(3979), la(3979, 71864, 18))
    End Function
    Public Shared Function 퀹큃() As String
        ' 71882 + 26 = 71908 for index 3981.
        Return If(kz(3980), la(3980, 71882, 26))
    End Function
    Public Shared Function 퀹퀵() As String
        Return If(kz(3981), la(3981, 71908, 15))
    End Function
    Public Shared Function 퀹퀏() As String
        Return If(kz(3982), la(3982, 71923, 10))
    End Function
    Public Shared Function 퀹퀐() As String
        ' 71933 + 22 = 71955 for index 3984.
        Return If(kz(3983), la(3983, 71933, 22))
    End Function
    Public Shared Function 퀹큺() As String
        Return If(kz(3984), la(3984, 71955, 24))
    End Function
    Public Shared Function 퀹큲() As String
        Return If(kz(3985), la(3985, 71979, 17))
    End Function
    Public Shared Function 퀹퀭() As String
        Return If(kz(3986), la(3986, 71996, 12))
    End Function
    Public Shared Function 퀹퀲() As String
        ' 72008 + 19 = 72027 for index 3988.
        Return If(kz(3987), la(3987, 72008, 19))
    End Function
    Public Shared Function 퀹퀷() As String
        Return If(kz(3988), la(3988, 72027, 15))
    End Function
    Public Shared Function 퀹큨() As String
        ' 72042 + 10 = 72052 is the start of the count-4 entry at index 3990.
        Return If(kz(3989), la(3989, 72042, 10))
    End Function
    Public Shared Function 퀹큜() As String
        ' Very short counts follow the same rule: 72052 + 4 = 72056, the start for index 3991.
        Return If(kz(3990), la(3990, 72052, 4))
    End Function
    Public Shared Function 퀹퀰() As String
        ' Two counts of 28 in a row: 72056, 72084, then 72112 for index 3993.
        Return If(kz(3991), la(3991, 72056, 28))
    End Function
    Public Shared Function 퀹큊() As String
        Return If(kz(3992), la(3992, 72084, 28))
    End Function
    Public Shared Function 퀹큰() As String
        Return If(kz(3993), la(3993, 72112, 26))
    End Function
    Public Shared Function 퀹퀯() As String
        Return If(kz(3994), la(3994, 72138, 15))
    End Function
    Public Shared Function 퀹큸() As String
        ' 72153 + 43 = 72196 for index 3996.
        Return If(kz(3995), la(3995, 72153, 43))
    End Function
    Public Shared Function 퀹큱() As String
        Return If(kz(3996), la(3996, 72196, 16))
    End Function
    Public Shared Function 퀹퀟() As String
        Return If(kz(3997), la(3997, 72212, 25))
    End Function
    Public Shared Function 퀹큶() As String
        Return If(kz(3998), la(3998, 72237, 26))
    End Function
    Public Shared Function 퀹퀹() As String
        Return If(kz(3999), la(3999, 72263, 20))
    End Function
    Public Shared Function 퀹퀌() As String
        Return If(kz(4000), la(4000, 72283, 24))
    End Function
    Public Shared Function 퀹퀍() As String
        Return If(kz(4001), la(4001, 72307, 18))
    End Function
    Public Shared Function 퀹퀦() As String
        ' 72325 + 31 = 72356 for index 4003.
        Return If(kz(4002), la(4002, 72325, 31))
    End Function
    Public Shared Function 퀹큎() As String
        Return If(kz(4003), la(4003, 72356, 18))
    End Function
    Public Shared Function 퀹퀓() As String
        Return If(kz(4004), la(4004, 72374, 27))
    End Function
    Public Shared Function 퀹퀆() As String
        Return If(kz(4005), la(4005, 72401, 22))
    End Function
    Public Shared Function 퀹큠() As String
        ' The counts 53 here and 54 at index 4013 are the largest under this prefix: 72423 + 53 =
        ' 72476.
        Return If(kz(4006), la(4006, 72423, 53))
    End Function
    Public Shared Function 퀹쿾() As String
        Return If(kz(4007), la(4007, 72476, 22))
    End Function
    Public Shared Function 퀹퀔() As String
        Return If(kz(4008), la(4008, 72498, 25))
    End Function
    Public Shared Function 퀹퀚() As String
        Return If(kz(4009), la(4009, 72523, 23))
    End Function
    Public Shared Function 퀹퀎() As String
        Return If(kz(4010), la(4010, 72546, 18))
    End Function
    Public Shared Function 퀹퀿() As String
        Return If(kz(4011), la(4011, 72564, 20))
    End Function
    Public Shared Function 퀹큆() As String
        Return If(kz(4012), la(4012, 72584, 18))
    End Function
    Public Shared Function 퀹큤() As String
        ' 72602 + 54 = 72656 for index 4014.
        Return If(kz(4013), la(4013, 72602, 54))
    End Function
    Public Shared Function 퀹퀙() As String
        Return If(kz(4014), la(4014, 72656, 18))
    End Function
    Public Shared Function 퀹큙() As String
        Return If(kz(4015), la(4015, 72674, 12))
    End Function
    Public Shared Function 퀹큡() As String
        Return If(kz(4016), la(4016, 72686, 16))
    End Function
    Public Shared Function 퀹큳() As String
        Return If(kz(4017), la(4017, 72702, 16))
    End Function
    Public Shared Function 퀹큪() As String
        Return If(kz(4018), la(4018, 72718, 13))
    End Function
    Public Shared Function 퀹퀽() As String
        ' Two counts of 11: 72731, 72742, then 72753 for index 4021.
        Return If(kz(4019), la(4019, 72731, 11))
    End Function
    Public Shared Function 퀹큈() As String
        Return If(kz(4020), la(4020, 72742, 11))
    End Function
    Public Shared Function 퀹큘() As String
        ' 72753 + 18 = 72771 is the start of the first count-2 entry, index 4022.
        Return If(kz(4021), la(4021, 72753, 18))
    End Function
    Public Shared Function 퀹퀕() As String
        ' A count of 2 moves the start by 2: 72771 + 2 = 72773 for index 4023.
        Return If(kz(4022), la(4022, 72771, 2))
    End Function
    Public Shared Function 퀹퀡() As String
        ' Between the two count-2 entries, 72773 + 16 = 72789 gives the start for index 4024.
        Return If(kz(4023), la(4023, 72773, 16))
    End Function
    Public Shared Function 퀹퀴() As String
        ' 72789 + 2 = 72791 for index 4025.
        Return If(kz(4024), la(4024, 72789, 2))
    End Function
    Public Shared Function 퀹큛() As String
        ' 72791 + 16 = 72807 for index 4026.
        Return If(kz(4025), la(4025, 72791, 16))
    End Function
    Public Shared Function 퀹퀜() As String
        Return If(kz(4026), la(4026, 72807, 12))
    End Function
    Public Shared Function 퀹큹() As String
        Return If(kz(4027), la(4027, 72819, 11))
    End Function
    Public Shared Function 퀹퀒() As String
        Return If(kz(4028), la(4028, 72830, 11))
    End Function
    Public Shared Function 퀹퀝() As String
        Return If(kz(4029), la(4029, 72841, 13))
    End Function
    Public Shared Function 퀹퀠() As String
        Return If(kz(4030), la(4030, 72854, 20))
    End Function
    Public Shared Function 퀹큐() As String
        Return If(kz(4031), la(4031, 72874, 18))
    End Function
    Public Shared Function 퀹퀤() As String
        Return If(kz(4032), la(4032, 72892, 14))
    End Function
    Public Shared Function 퀹퀛() As String
        Return If(kz(4033), la(4033, 72906, 13))
    End Function
    Public Shared Function 퀹퀗() As String
        Return If(kz(4034), la(4034, 72919, 16))
    End Function
    Public Shared Function 퀹큂() As String
        Return If(kz(4035), la(4035, 72935, 12))
    End Function
    Public Shared Function 퀹퀧() As String
        Return If(kz(4036), la(4036, 72947, 11))
    End Function
    Public Shared Function 퀹큖() As String
        ' 72958 + 19 = 72977, and the count of 5 at index 4038 then moves it to 72982.
        Return If(kz(4037), la(4037, 72958, 19))
    End Function
    Public Shared Function 퀹퀁() As String
        Return If(kz(4038), la(4038, 72977, 5))
    End Function
    Public Shared Function 퀹큢() As String
        Return If(kz(4039), la(4039, 72982, 17))
    End Function
    Public Shared Function 퀹퀖() As String
        Return If(kz(4040), la(4040, 72999, 17))
    End Function
    Public Shared Function 퀹큋() As String
        Return If(kz(4041), la(4041, 73016, 12))
    End Function
    Public Shared Function 퀹퀻() As String
        Return If(kz(4042), la(4042, 73028, 28))
    End Function
    Public Shared Function 퀹큟() As String
        Return If(kz(4043), la(4043, 73056, 21))
    End Function
    Public Shared Function 퀹퀱() As String
        ' Counts 5 and 7 here and in the next accessor: 73077, 73082, then 73089.
        Return If(kz(4044), la(4044, 73077, 5))
    End Function
    Public Shared Function 퀹퀄() As String
        Return If(kz(4045), la(4045, 73082, 7))
    End Function
    Public Shared Function 퀹큯() As String
        Return If(kz(4046), la(4046, 73089, 20))
    End Function
    Public Shared Function 퀹큇() As String
        ' 73109 + 33 = 73142 is the start of the count-3 entry at index 4048.
        Return If(kz(4047), la(4047, 73109, 33))
    End Function
    Public Shared Function 퀹퀸() As String
        ' 73142 + 3 = 73145 for index 4049.
        Return If(kz(4048), la(4048, 73142, 3))
    End Function
    Public Shared Function 퀹큍() As String
        ' 73145 + 32 = 73177 for index 4050.
        Return If(kz(4049), la(4049, 73145, 32))
    End Function
    Public Shared Function 퀹퀶() As String
        ' Counts 6, 6 and 2 from here give 73177, 73183, 73189, then 73191.
        Return If(kz(4050), la(4050, 73177, 6))
    End Function
    Public Shared Function 퀹퀣() As String
        Return If(kz(4051), la(4051, 73183, 6))
    End Function
    Public Shared Function 퀹퀮() As String
        Return If(kz(4052), la(4052, 73189, 2))
    End Function
    Public Shared Function 퀹큩() As String
        ' Counts 42 and 44 in a row: 73191, 73233, then 73277 for index 4055.
        Return If(kz(4053), la(4053, 73191, 42))
    End Function
    Public Shared Function 퀹큄() As String
        Return If(kz(4054), la(4054, 73233, 44))
    End Function
    Public Shared Function 퀹큏() As String
        Return If(kz(4055), la(4055, 73277, 25))
    End Function
    Public Shared Function 퀹큚() As String
        Return If(kz(4056), la(4056, 73302, 24))
    End Function
    Public Shared Function 퀹퀃() As String
        Return If(kz(4057), la(4057, 73326, 13))
    End Function
    Public Shared Function 퀹퀼() As String
        Return If(kz(4058), la(4058, 73339, 12))
    End Function
    Public Shared Function 퀹큀() As String
        Return If(kz(4059), la(4059, 73351, 34))
    End Function
    Public Shared Function 퀹퀑() As String
        Return If(kz(4060), la(4060, 73385, 39))
    End Function
    Public Shared Function 퀹큷() As String
        Return If(kz(4061), la(4061, 73424, 35))
    End Function
    Public Shared Function 퀹큑() As String
        ' Two counts of 40: 73459, 73499, then 73539 for index 4064.
        Return If(kz(4062), la(4062, 73459, 40))
    End Function
    Public Shared Function 퀹퀩() As String
        Return If(kz(4063), la(4063, 73499, 40))
    End Function
    Public Shared Function 퀹큧() As String
        Return If(kz(4064), la(4064, 73539, 12))
    End Function
    Public Shared Function 퀹큫() As String
        Return If(kz(4065), la(4065, 73551, 11))
    End Function
    Public Shared Function 퀹퀪() As String
        Return If(kz(4066), la(4066, 73562, 11))
    End Function
    Public Shared Function 퀹퀢() As String
        Return If(kz(4067), la(4067, 73573, 10))
    End Function
    Public Shared Function 퀹퀊() As String
        Return If(kz(4068), la(4068, 73583, 12))
    End Function
    Public Shared Function 퀹퀥() As String
        Return If(kz(4069), la(4069, 73595, 11))
    End Function
    Public Shared Function 퀹퀨() As String
        Return If(kz(4070), la(4070, 73606, 10))
    End Function
    Public Shared Function 퀹퀾() As String
        ' 73616 + 9 = 73625 for index 4072.
        Return If(kz(4071), la(4071, 73616, 9))
    End Function
    Public Shared Function 퀹큥() As String
        Return If(kz(4072), la(4072, 73625, 16))
    End Function
    Public Shared Function 퀹큔() As String
        Return If(kz(4073), la(4073, 73641, 36))
    End Function
    Public Shared Function 퀹퀳() As String
        Return If(kz(4074), la(4074, 73677, 33))
    End Function
    Public Shared Function 퀹쿽() As String
        Return If(kz(4075), la(4075, 73710, 38))
    End Function
    Public Shared Function 퀹크() As String
        ' Counts 45 and 46 in a row: 73748, 73793, then 73839 for index 4078.
        Return If(kz(4076), la(4076, 73748, 45))
    End Function
    Public Shared Function 퀹쿻() As String
        Return If(kz(4077), la(4077, 73793, 46))
    End Function
    Public Shared Function 퀹큒() As String
        Return If(kz(4078), la(4078, 73839, 23))
    End Function
    Public Shared Function 퀹퀇() As String
        Return If(kz(4079), la(4079, 73862, 23))
    End Function
    Public Shared Function 퀹퀋() As String
        Return If(kz(4080), la(4080, 73885, 38))
    End Function
    Public Shared Function 퀹큗() As String
        Return If(kz(4081), la(4081, 73923, 31))
    End Function
    Public Shared Function 퀹큅() As String
        Return If(kz(4082), la(4082, 73954, 38))
    End Function
    Public Shared Function 퀹퀞() As String
        Return If(kz(4083), la(4083, 73992, 17))
    End Function
    Public Shared Function 퀹쿿() As String
        Return If(kz(4084), la(4084, 74009, 15))
    End Function
    Public Shared Function 퀹퀺() As String
        ' A count of 3 moves the start from 74024 to 74027.
        Return If(kz(4085), la(4085, 74024, 3))
    End Function
    Public Shared Function 퀹큮() As String
        Return If(kz(4086), la(4086, 74027, 20))
    End Function
    Public Shared Function 퀹퀉() As String
        Return If(kz(4087), la(4087, 74047, 16))
    End Function
    Public Shared Function 퀹큦() As String
        Return If(kz(4088), la(4088, 74063, 14))
    End Function
    Public Shared Function 퀹큁() As String
        Return If(kz(4089), la(4089, 74077, 17))
    End Function
    Public Shared Function 퀹퀬() As String
        ' Two counts of 9: 74094, 74103, then 74112 for index 4092.
        Return If(kz(4090), la(4090, 74094, 9))
    End Function
    Public Shared Function 퀹퀅() As String
        Return If(kz(4091), la(4091, 74103, 9))
    End Function
    Public Shared Function 퀹큌() As String
        Return If(kz(4092), la(4092, 74112, 15))
    End Function
    Public Shared Function 퀹큉() As String
        Return If(kz(4093), la(4093, 74127, 10))
    End Function
    Public Shared Function 퀹큝() As String
        Return If(kz(4094), la(4094, 74137, 12))
    End Function
    Public Shared Function 퀹큭() As String
        ' Last index under the second prefix, since 4095 = 32 × 128 − 1.
        Return If(kz(4095), la(4095, 74149, 27))
    End Function
    ''' <summary>
    ''' The chain carries across the change in name prefix: 74149 + 27 = 74176, the start for index
    ''' 4096.
    ''' </summary>
    Public Shared Function 퀌큕() As String
        ' First of the third prefix, at index 4096 = 32 × 128. 74176 + 11 = 74187 is the start of
        ' the count-3 entry that follows.
        Return If(kz(4096), la(4096, 74176, 11))
    End Function
    Public Shared Function 퀌퀫() As String
        ' Counts of 3 here and in the next accessor: 74187 + 3 = 74190, then 74190 + 3 = 74193.
        Return If(kz(4097), la(4097, 74187, 3))
    End Function
    Public Shared Function 퀌퀘() As String
        Return If(kz(4098), la(4098, 74190, 3))
    End Function
    Public Shared Function 퀌퀈() As String
        ' 74193 + 6 = 74199, then a count of 3 at index 4100 moves it to 74202.
        Return If(kz(4099), la(4099, 74193, 6))
    End Function
    Public Shared Function 퀌퀀() As String
        Return If(kz(4100), la(4100, 74199, 3))
    End Function
    Public Shared Function 퀌큓() As String
        ' Raising this count from 12 to 13 would require index 4102 to start at 74215 instead of
        ' 74214, and every later start to grow by one, ending at 80130 for index 4332.
        Return If(kz(4101), la(4101, 74202, 12))
    End Function
    Public Shared Function 퀌퀂() As String
        Return If(kz(4102), la(4102, 74214, 19))
    End Function
    Public Shared Function 퀌클() As String
        Return If(kz(4103), la(4103, 74233, 12))
    End Function
    Public Shared Function 퀌큞() As String
        Return If(kz(4104), la(4104, 74245, 10))
    End Function
    Public Shared Function 퀌큣() As String
        Return If(kz(4105), la(4105, 74255, 5))
    End Function
    Public Shared Function 퀌쿼() As String
        Return If(kz(4106), la(4106, 74260, 9))
    End Function
    Public Shared Function 퀌큵() As String
        Return If(kz(4107), la(4107, 74269, 12))
    End Function
    Public Shared Function 퀌큃() As String
        Return If(kz(4108), la(4108, 74281, 15))
    End Function
    Public Shared Function 퀌퀵() As String
        Return If(kz(4109), la(4109, 74296, 9))
    End Function
    Public Shared Function 퀌퀏() As String
        Return If(kz(4110), la(4110, 74305, 13))
    End Function
    Public Shared Function 퀌퀐() As String
        ' 74318 + 15 = 74333 for index 4112.
        Return If(kz(4111), la(4111, 74318, 15))
    End Function
    Public Shared Function 퀌큺() As String
        Return If(kz(4112), la(4112, 74333, 9))
    End Function
    Public Shared Function 퀌큲() As String
        Return If(kz(4113), la(4113, 74342, 12))
    End Function
    Public Shared Function 퀌퀭() As String
        Return If(kz(4114), la(4114, 74354, 7))
    End Function
    Public Shared Function 퀌퀲() As String
        Return If(kz(4115), la(4115, 74361, 11))
    End Function
    Public Shared Function 퀌퀷() As String
        Return If(kz(4116), la(4116, 74372, 12))
    End Function
    Public Shared Function 퀌큨() As String
        Return If(kz(4117), la(4117, 74384, 9))
    End Function
    Public Shared Function 퀌큜() As String
        Return If(kz(4118), la(4118, 74393, 11))
    End Function
    Public Shared Function 퀌퀰() As String
        Return If(kz(4119), la(4119, 74404, 14))
    End Function
    Public Shared Function 퀌큊() As String
        Return If(kz(4120), la(4120, 74418, 18))
    End Function
    Public Shared Function 퀌큰() As String
        ' 74436 + 5 = 74441 for index 4122.
        Return If(kz(4121), la(4121, 74436, 5))
    End Function
    Public Shared Function 퀌퀯() As String
        Return If(kz(4122), la(4122, 74441, 18))
    End Function
    Public Shared Function 퀌큸() As String
        Return If(kz(4123), la(4123, 74459, 10))
    End Function
    Public Shared Function 퀌큱() As String
        Return If(kz(4124), la(4124, 74469, 7))
    End Function
    Public Shared Function 퀌퀟() As String
        Return If(kz(4125), la(4125, 74476, 15))
    End Function
    Public Shared Function 퀌큶() As String
        Return If(kz(4126), la(4126, 74491, 7))
    End Function
    Public Shared Function 퀌퀹() As String
        ' 74498 + 4 = 74502 for index 4128.
        Return If(kz(4127), la(4127, 74498, 4))
    End Function
    Public Shared Function 퀌퀌() As String
        Return If(kz(4128), la(4128, 74502, 19))
    End Function
    Public Shared Function 퀌퀍() As String
        Return If(kz(4129), la(4129, 74521, 19))
    End Function
    Public Shared Function 퀌퀦() As String
        Return If(kz(4130), la(4130, 74540, 21))
    End Function
    Public Shared Function 퀌큎() As String
        Return If(kz(4131), la(4131, 74561, 15))
    End Function
    Public Shared Function 퀌퀓() As String
        Return If(kz(4132), la(4132, 74576, 10))
    End Function
    Public Shared Function 퀌퀆() As String
        Return If(kz(4133), la(4133, 74586, 14))
    End Function
    Public Shared Function 퀌큠() As String
        Return If(kz(4134), la(4134, 74600, 12))
    End Function
    Public Shared Function 퀌쿾() As String
        Return If(kz(4135), la(4135, 74612, 9))
    End Function
    Public Shared Function 퀌퀔() As String
        Return If(kz(4136), la(4136, 74621, 12))
    End Function
    Public Shared Function 퀌퀚() As String
        Return If(kz(4137), la(4137, 74633, 12))
    End Function
    Public Shared Function 퀌퀎() As String
        Return If(kz(4138), la(4138, 74645, 10))
    End Function
    Public Shared Function 퀌퀿() As String
        ' Three counts of 14 run from here: 74655, 74669, 74683, then 74697.
        Return If(kz(4139), la(4139, 74655, 14))
    End Function
    Public Shared Function 퀌큆() As String
        Return If(kz(4140), la(4140, 74669, 14))
    End Function
    Public Shared Function 퀌큤() As String
        Return If(kz(4141), la(4141, 74683, 14))
    End Function
    Public Shared Function 퀌퀙() As String
        Return If(kz(4142), la(4142, 74697, 13))
    End Function
    Public Shared Function 퀌큙() As String
        Return If(kz(4143), la(4143, 74710, 13))
    End Function
    Public Shared Function 퀌큡() As String
        Return If(kz(4144), la(4144, 74723, 9))
    End Function
    Public Shared Function 퀌큳() As String
        Return If(kz(4145), la(4145, 74732, 13))
    End Function
    Public Shared Function 퀌큪() As String
        Return If(kz(4146), la(4146, 74745, 13))
    End Function
    Public Shared Function 퀌퀽() As String
        Return If(kz(4147), la(4147, 74758, 7))
    End Function
    Public Shared Function 퀌큈() As String
        Return If(kz(4148), la(4148, 74765, 17))
    End Function
    Public Shared Function 퀌큘() As String
        Return If(kz(4149), la(4149, 74782, 10))
    End Function
    Public Shared Function 퀌퀕() As String
        Return If(kz(4150), la(4150, 74792, 8))
    End Function
    Public Shared Function 퀌퀡() As String
        Return If(kz(4151), la(4151, 74800, 12))
    End Function
    Public Shared Function 퀌퀴() As String
        Return If(kz(4152), la(4152, 74812, 10))
    End Function
    Public Shared Function 퀌큛() As String
        Return If(kz(4153), la(4153, 74822, 8))
    End Function
    Public Shared Function 퀌퀜() As String
        Return If(kz(4154), la(4154, 74830, 6))
    End Function
    Public Shared Function 퀌큹() As String
        Return If(kz(4155), la(4155, 74836, 7))
    End Function
    Public Shared Function 퀌퀒() As String
        ' 74843 + 4 = 74847 for index 4157.
        Return If(kz(4156), la(4156, 74843, 4))
    End Function
    Public Shared Function 퀌퀝() As String
        Return If(kz(4157), la(4157, 74847, 8))
    End Function
    Public Shared Function 퀌퀠() As String
        Return If(kz(4158), la(4158, 74855, 5))
    End Function
    Public Shared Function 퀌큐() As String
        Return If(kz(4159), la(4159, 74860, 15))
    End Function
    Public Shared Function 퀌퀤() As String
        Return If(kz(4160), la(4160, 74875, 13))
    End Function
    Public Shared Function 퀌퀛() As String
        Return If(kz(4161), la(4161, 74888, 15))
    End Function
    Public Shared Function 퀌퀗() As String
        ' Counts 54, 47 and 59 from here give 74903, 74957, 75004, then 75063.
        Return If(kz(4162), la(4162, 74903, 54))
    End Function
    Public Shared Function 퀌큂() As String
        Return If(kz(4163), la(4163, 74957, 47))
    End Function
    Public Shared Function 퀌퀧() As String
        Return If(kz(4164), la(4164, 75004, 59))
    End Function
    Public Shared Function 퀌큖() As String
        Return If(kz(4165), la(4165, 75063, 8))
    End Function
    Public Shared Function 퀌퀁() As String
        Return If(kz(4166), la(4166, 75071, 6))
    End Function
    Public Shared Function 퀌큢() As String
        Return If(kz(4167), la(4167, 75077, 7))
    End Function
    Public Shared Function 퀌퀖() As String
        Return If(kz(4168), la(4168, 75084, 46))
    End Function
    Public Shared Function 퀌큋() As String
        ' 75130 + 55 = 75185 is the start of the count-73 entry at index 4170.
        Return If(kz(4169), la(4169, 75130, 55))
    End Function
    Public Shared Function 퀌퀻() As String
        ' 75185 + 73 = 75258 gives the start for index 4171, whose count is 3.
        Return If(kz(4170), la(4170, 75185, 73))
    End Function
    Public Shared Function 퀌큟() As String
        ' 75258 + 3 = 75261 for index 4172.
        Return If(kz(4171), la(4171, 75258, 3))
    End Function
    Public Shared Function 퀌퀱() As String
        Return If(kz(4172), la(4172, 75261, 27))
    End Function
    Public Shared Function 퀌퀄() As String
        Return If(kz(4173), la(4173, 75288, 4))
    End Function
    Public Shared Function 퀌큯() As String
        Return If(kz(4174), la(4174, 75292, 15))
    End Function
    Public Shared Function 퀌큇() As String
        Return If(kz(4175), la(4175, 75307, 17))
    End Function
    Public Shared Function 퀌퀸() As String
        ' Counts 46, 44 and 44 from here give 75324, 75370, 75414, then 75458.
        Return If(kz(4176), la(4176, 75324, 46))
    End Function
    Public Shared Function 퀌큍() As String
        Return If(kz(4177), la(4177, 75370, 44))
    End Function
    Public Shared Function 퀌퀶() As String
        Return If(kz(4178), la(4178, 75414, 44))
    End Function
    Public Shared Function 퀌퀣() As String
        Return If(kz(4179), la(4179, 75458, 52))
    End Function
    Public Shared Function 퀌퀮() As String
        Return If(kz(4180), la(4180, 75510, 48))
    End Function
    Public Shared Function 퀌큩() As String
        Return If(kz(4181), la(4181, 75558, 48))
    End Function
    Public Shared Function 퀌큄() As String
        Return If(kz(4182), la(4182, 75606, 45))
    End Function
    Public Shared Function 퀌큏() As String
        ' 75651 + 65 = 75716 for index 4184.
        Return If(kz(4183), la(4183, 75651, 65))
    End Function
    Public Shared Function 퀌큚() As String
        Return If(kz(4184), la(4184, 75716, 55))
    End Function
    Public Shared Function 퀌퀃() As String
        Return If(kz(4185), la(4185, 75771, 58))
    End Function
    Public Shared Function 퀌퀼() As String
        Return If(kz(4186), la(4186, 75829, 48))
    End Function
    Public Shared Function 퀌큀() As String
        Return If(kz(4187), la(4187, 75877, 48))
    End Function
    Public Shared Function 퀌퀑() As String
        Return If(kz(4188), la(4188, 75925, 51))
    End Function
    Public Shared Function 퀌큷() As String
        Return If(kz(4189), la(4189, 75976, 44))
    End Function
    Public Shared Function 퀌큑() As String
        Return If(kz(4190), la(4190, 76020, 47))
    End Function
    Public Shared Function 퀌퀩() As String
        Return If(kz(4191), la(4191, 76067, 58))
    End Function
    Public Shared Function 퀌큧() As String
        Return If(kz(4192), la(4192, 76125, 64))
    End Function
    Public Shared Function 퀌큫() As String
        Return If(kz(4193), la(4193, 76189, 64))
    End Function
    Public Shared Function 퀌퀪() As String
        ' 76253 + 70 = 76323 for index 4195.
        Return If(kz(4194), la(4194, 76253, 70))
    End Function
    Public Shared Function 퀌퀢() As String
        Return If(kz(4195), la(4195, 76323, 60))
    End Function
    Public Shared Function 퀌퀊() As String
        Return If(kz(4196), la(4196, 76383, 55))
    End Function
    Public Shared Function 퀌퀥() As String
        ' 76438 + 18 = 76456 is the start of the count-87 entry at index 4198.
        Return If(kz(4197), la(4197, 76438, 18))
    End Function
    Public Shared Function 퀌퀨() As String
        ' 76456 + 87 = 76543 gives the start for index 4199.
        Return If(kz(4198), la(4198, 76456, 87))
    End Function
    Public Shared Function 퀌퀾() As String
        ' 76543 + 8 = 76551 for index 4200.
        Return If(kz(4199), la(4199, 76543, 8))
    End Function
    Public Shared Function 퀌큥() As String
        Return If(kz(4200), la(4200, 76551, 30))
    End Function
    Public Shared Function 퀌큔() As String
        Return If(kz(4201), la(4201, 76581, 19))
    End Function
    Public Shared Function 퀌퀳() As String
        Return If(kz(4202), la(4202, 76600, 19))
    End Function
    Public Shared Function 퀌쿽() As String
        Return If(kz(4203), la(4203, 76619, 38))
    End Function
    Public Shared Function 퀌크() As String
        Return If(kz(4204), la(4204, 76657, 12))
    End Function
    Public Shared Function 퀌쿻() As String
        Return If(kz(4205), la(4205, 76669, 14))
    End Function
    Public Shared Function 퀌큒() As String
        Return If(kz(4206), la(4206, 76683, 24))
    End Function
    Public Shared Function 퀌퀇() As String
        ' 76707 + 5 = 76712 is the start of the count-184 entry at index 4208.
        Return If(kz(4207), la(4207, 76707, 5))
    End Function
    Public Shared Function 퀌퀋() As String
        ' This is the largest count in the file. 76712 + 184 = 76896, which is the start passed
        ' for index 4209.
        Return If(kz(4208), la(4208, 76712, 184))
    End Function
    Public Shared Function 퀌큗() As String
        ' Two counts of 97 in a row: 76896, 76993, then 77090 for index 4211.
        Return If(kz(4209), la(4209, 76896, 97))
    End Function
    Public Shared Function 퀌큅() As String
        Return If(kz(4210), la(4210, 76993, 97))
    End Function
    Public Shared Function 퀌퀞() As String
        Return If(kz(4211), la(4211, 77090, 63))
    End Function
    Public Shared Function 퀌쿿() As String
        ' 77153 + 50 = 77203 is the start of the count-127 entry at index 4213.
        Return If(kz(4212), la(4212, 77153, 50))
    End Function
    Public Shared Function 퀌퀺() As String
        ' 77203 + 127 = 77330 gives the start for index 4214.
        Return If(kz(4213), la(4213, 77203, 127))
    End Function
    Public Shared Function 퀌큮() As String
        Return If(kz(4214), la(4214, 77330, 61))
    End Function
    Public Shared Function 퀌퀉() As String
        Return If(kz(4215), la(4215, 77391, 33))
    End Function
    Public Shared Function 퀌큦() As String
        Return If(kz(4216), la(4216, 77424, 9))
    End Function
    Public Shared Function 퀌큁() As String
        Return If(kz(4217), la(4217, 77433, 6))
    End Function
    Public Shared Function 퀌퀬() As String
        ' 77439 + 107 = 77546 for index 4219.
        Return If(kz(4218), la(4218, 77439, 107))
    End Function
    Public Shared Function 퀌퀅() As String
        Return If(kz(4219), la(4219, 77546, 53))
    End Function
    Public Shared Function 퀌큌() As String
        Return If(kz(4220), la(4220, 77599, 36))
    End Function
    Public Shared Function 퀌큉() As String
        Return If(kz(4221), la(4221, 77635, 6))
    End Function
    Public Shared Function 퀌큝() As String
        Return If(kz(4222), la(4222, 77641, 21))
    End Function
    Public Shared Function 퀌큭() As String
        ' Last under the third prefix, since 4223 = 33 × 128 − 1.
        Return If(kz(4223), la(4223, 77662, 41))
    End Function
    ''' <summary>
    ''' The chain carries across here too: 77662 + 41 = 77703, the start for index 4224.
    ''' </summary>
    Public Shared Function 퀍큕() As String
        ' The counts here and in the next accessor are both 90. Their starts differ by exactly 90:
        ' 77703 and 77793.
        Return If(kz(4224), la(4224, 77703, 90))
    End Function
    Public Shared Function 퀍퀫() As String
        Return If(kz(4225), la(4225, 77793, 90))
    End Function
    Public Shared Function 퀍퀘() As String
        ' The counts here and in the next accessor are both 83. Their starts are 77883 and 77966.
        Return If(kz(4226), la(4226, 77883, 83))
    End Function
    Public Shared Function 퀍퀈() As String
        ' 77966 + 83 = 78049 for index 4228.
        Return If(kz(4227), la(4227, 77966, 83))
    End Function
    Public Shared Function 퀍퀀() As String
        Return If(kz(4228), la(4228, 78049, 28))
    End Function
    Public Shared Function 퀍큓() As String
        Return If(kz(4229), la(4229, 78077, 22))
    End Function
    Public Shared Function 퀍퀂() As String
        Return If(kz(4230), la(4230, 78099, 51))
    End Function
    Public Shared Function 퀍클() As String
        Return If(kz(4231), la(4231, 78150, 49))
    End Function
    Public Shared Function 퀍큞() As String
        Return If(kz(4232), la(4232, 78199, 36))
    End Function
    Public Shared Function 퀍큣() As String
        Return If(kz(4233), la(4233, 78235, 49))
    End Function
    Public Shared Function 퀍쿼() As String
        Return If(kz(4234), la(4234, 78284, 30))
    End Function
    Public Shared Function 퀍큵() As String
        Return If(kz(4235), la(4235, 78314, 47))
    End Function
    Public Shared Function 퀍큃() As String
        Return If(kz(4236), la(4236, 78361, 17))
    End Function
    Public Shared Function 퀍퀵() As String
        Return If(kz(4237), la(4237, 78378, 18))
    End Function
    Public Shared Function 퀍퀏() As String
        ' 78396 + 9 = 78405 for index 4239.
        Return If(kz(4238), la(4238, 78396, 9))
    End Function
    Public Shared Function 퀍퀐() As String
        Return If(kz(4239), la(4239, 78405, 18))
    End Function
    Public Shared Function 퀍큺() As String
        Return If(kz(4240), la(4240, 78423, 17))
    End Function
    Public Shared Function 퀍큲() As String
        Return If(kz(4241), la(4241, 78440, 13))
    End Function
    Public Shared Function 퀍퀭() As String
        Return If(kz(4242), la(4242, 78453, 13))
    End Function
    Public Shared Function 퀍퀲() As String
        Return If(kz(4243), la(4243, 78466, 11))
    End Function
    Public Shared Function 퀍퀷() As String
        Return If(kz(4244), la(4244, 78477, 13))
    End Function
    Public Shared Function 퀍큨() As String
        Return If(kz(4245), la(4245, 78490, 12))
    End Function
    Public Shared Function 퀍큜() As String
        Return If(kz(4246), la(4246, 78502, 10))
    End Function
    Public Shared Function 퀍퀰() As String
        Return If(kz(4247), la(4247, 78512, 12))
    End Function
    Public Shared Function 퀍큊() As String
        Return If(kz(4248), la(4248, 78524, 8))
    End Function
    Public Shared Function 퀍큰() As String
        Return If(kz(4249), la(4249, 78532, 14))
    End Function
    Public Shared Function 퀍퀯() As String
        ' Three counts of 14 run from index 4249: 78532, 78546, 78560, then 78574.
        Return If(kz(4250), la(4250, 78546, 14))
    End Function
    Public Shared Function 퀍큸() As String
        Return If(kz(4251), la(4251, 78560, 14))
    End Function
    Public Shared Function 퀍큱() As String
        Return If(kz(4252), la(4252, 78574, 7))
    End Function
    Public Shared Function 퀍퀟() As String
        ' 78581 + 11 = 78592 is the start of the first of two count-2 entries.
        Return If(kz(4253), la(4253, 78581, 11))
    End Function
    Public Shared Function 퀍큶() As String
        ' Two consecutive counts of 2 here and in the next accessor give starts 78592, 78594 and
        ' then 78596.
        Return If(kz(4254), la(4254, 78592, 2))
    End Function
    Public Shared Function 퀍퀹() As String
        Return If(kz(4255), la(4255, 78594, 2))
    End Function
    Public Shared Function 퀍퀌() As String
        ' Five entries of count 9 run in a row from here. Their starts step by 9 each: 78596,
        ' 78605, 78614, 78623, 78632.
        Return If(kz(4256), la(4256, 78596, 9))
    End Function
    Public Shared Function 퀍퀍() As String
        Return If(kz(4257), la(4257, 78605, 9))
    End Function
    Public Shared Function 퀍퀦() As String
        Return If(kz(4258), la(4258, 78614, 9))
    End Function
    Public Shared Function 퀍큎() As String
        Return If(kz(4259), la(4259, 78623, 9))
    End Function
    Public Shared Function 퀍퀓() As String
        ' The last of the five count-9 entries: 78632 + 9 = 78641.
        Return If(kz(4260), la(4260, 78632, 9))
    End Function
    Public Shared Function 퀍퀆() As String
        Return If(kz(4261), la(4261, 78641, 6))
    End Function
    Public Shared Function 퀍큠() As String
        Return If(kz(4262), la(4262, 78647, 20))
    End Function
    Public Shared Function 퀍쿾() As String
        Return If(kz(4263), la(4263, 78667, 43))
    End Function
    Public Shared Function 퀍퀔() As String
        Return If(kz(4264), la(4264, 78710, 23))
    End Function
    Public Shared Function 퀍퀚() As String
        Return If(kz(4265), la(4265, 78733, 21))
    End Function
    Public Shared Function 퀍퀎() As String
        Return If(kz(4266), la(4266, 78754, 14))
    End Function
    Public Shared Function 퀍퀿() As String
        Return If(kz(4267), la(4267, 78768, 23))
    End Function
    Public Shared Function 퀍큆() As String
        Return If(kz(4268), la(4268, 78791, 16))
    End Function
    Public Shared Function 퀍큤() As String
        Return If(kz(4269), la(4269, 78807, 32))
    End Function
    Public Shared Function 퀍퀙() As String
        Return If(kz(4270), la(4270, 78839, 27))
    End Function
    Public Shared Function 퀍큙() As String
        Return If(kz(4271), la(4271, 78866, 30))
    End Function
    Public Shared Function 퀍큡() As String
        Return If(kz(4272), la(4272, 78896, 40))
    End Function
    Public Shared Function 퀍큳() As String
        Return If(kz(4273), la(4273, 78936, 56))
    End Function
    Public Shared Function 퀍큪() As String
        Return If(kz(4274), la(4274, 78992, 25))
    End Function
    Public Shared Function 퀍퀽() As String
        Return If(kz(4275), la(4275, 79017, 15))
    End Function
    Public Shared Function 퀍큈() As String
        Return If(kz(4276), la(4276, 79032, 11))
    End Function
    Public Shared Function 퀍큘() As String
        Return If(kz(4277), la(4277, 79043, 15))
    End Function
    Public Shared Function 퀍퀕() As String
        Return If(kz(4278), la(4278, 79058, 50))
    End Function
    Public Shared Function 퀍퀡() As String
        Return If(kz(4279), la(4279, 79108, 31))
    End Function
    Public Shared Function 퀍퀴() As String
        Return If(kz(4280), la(4280, 79139, 49))
    End Function
    Public Shared Function 퀍큛() As String
        Return If(kz(4281), la(4281, 79188, 14))
    End Function
    Public Shared Function 퀍퀜() As String
        Return If(kz(4282), la(4282, 79202, 40))
    End Function
    Public Shared Function 퀍큹() As String
        Return If(kz(4283), la(4283, 79242, 17))
    End Function
    Public Shared Function 퀍퀒() As String
        Return If(kz(4284), la(4284, 79259, 26))
    End Function
    Public Shared Function 퀍퀝() As String
        Return If(kz(4285), la(4285, 79285, 38))
    End Function
    Public Shared Function 퀍퀠() As String
        Return If(kz(4286), la(4286, 79323, 39))
    End Function
    Public Shared Function 퀍큐() As String
        Return If(kz(4287), la(4287, 79362, 11))
    End Function
    Public Shared Function 퀍퀤() As String
        Return If(kz(4288), la(4288, 79373, 9))
    End Function
    Public Shared Function 퀍퀛() As String
        ' 79382 + 84 = 79466 for index 4290.
        Return If(kz(4289), la(4289, 79382, 84))
    End Function
    Public Shared Function 퀍퀗() As String
        Return If(kz(4290), la(4290, 79466, 12))
    End Function
    Public Shared Function 퀍큂() As String
        Return If(kz(4291), la(4291, 79478, 10))
    End Function
    Public Shared Function 퀍퀧() As String
        ' 79488 + 85 = 79573 for index 4293.
        Return If(kz(4292), la(4292, 79488, 85))
    End Function
    Public Shared Function 퀍큖() As String
        Return If(kz(4293), la(4293, 79573, 16))
    End Function
    Public Shared Function 퀍퀁() As String
        Return If(kz(4294), la(4294, 79589, 20))
    End Function
    Public Shared Function 퀍큢() As String
        Return If(kz(4295), la(4295, 79609, 19))
    End Function
    Public Shared Function 퀍퀖() As String
        Return If(kz(4296), la(4296, 79628, 15))
    End Function
    Public Shared Function 퀍큋() As String
        ' 79643 + 5 = 79648 for index 4298.
        Return If(kz(4297), la(4297, 79643, 5))
    End Function
    Public Shared Function 퀍퀻() As String
        Return If(kz(4298), la(4298, 79648, 14))
    End Function
    Public Shared Function 퀍큟() As String
        Return If(kz(4299), la(4299, 79662, 12))
    End Function
    Public Shared Function 퀍퀱() As String
        Return If(kz(4300), la(4300, 79674, 14))
    End Function
    Public Shared Function 퀍퀄() As String
        Return If(kz(4301), la(4301, 79688, 11))
    End Function
    Public Shared Function 퀍큯() As String
        Return If(kz(4302), la(4302, 79699, 17))
    End Function
    Public Shared Function 퀍큇() As String
        Return If(kz(4303), la(4303, 79716, 10))
    End Function
    Public Shared Function 퀍퀸() As String
        Return If(kz(4304), la(4304, 79726, 15))
    End Function
    Public Shared Function 퀍큍() As String
        Return If(kz(4305), la(4305, 79741, 21))
    End Function
    Public Shared Function 퀍퀶() As String
        Return If(kz(4306), la(4306, 79762, 17))
    End Function
    Public Shared Function 퀍퀣() As String
        Return If(kz(4307), la(4307, 79779, 13))
    End Function
    Public Shared Function 퀍퀮() As String
        Return If(kz(4308), la(4308, 79792, 10))
    End Function
    Public Shared Function 퀍큩() As String
        Return If(kz(4309), la(4309, 79802, 13))
    End Function
    Public Shared Function 퀍큄() As String
        Return If(kz(4310), la(4310, 79815, 16))
    End Function
    Public Shared Function 퀍큏() As String
        Return If(kz(4311), la(4311, 79831, 14))
    End Function
    Public Shared Function 퀍큚() As String
        Return If(kz(4312), la(4312, 79845, 16))
    End Function
    Public Shared Function 퀍퀃() As String
        Return If(kz(4313), la(4313, 79861, 16))
    End Function
    Public Shared Function 퀍퀼() As String
        Return If(kz(4314), la(4314, 79877, 9))
    End Function
    Public Shared Function 퀍큀() As String
        Return If(kz(4315), la(4315, 79886, 11))
    End Function
    Public Shared Function 퀍퀑() As String
        ' Two counts of 9: 79897, 79906, then 79915 for index 4318.
        Return If(kz(4316), la(4316, 79897, 9))
    End Function
    Public Shared Function 퀍큷() As String
        Return If(kz(4317), la(4317, 79906, 9))
    End Function
    Public Shared Function 퀍큑() As String
        Return If(kz(4318), la(4318, 79915, 13))
    End Function
    Public Shared Function 퀍퀩() As String
        Return If(kz(4319), la(4319, 79928, 12))
    End Function
    Public Shared Function 퀍큧() As String
        Return If(kz(4320), la(4320, 79940, 11))
    End Function
    Public Shared Function 퀍큫() As String
        ' 79951 + 7 = 79958 for index 4322.
        Return If(kz(4321), la(4321, 79951, 7))
    End Function
    Public Shared Function 퀍퀪() As String
        Return If(kz(4322), la(4322, 79958, 13))
    End Function
    Public Shared Function 퀍퀢() As String
        Return If(kz(4323), la(4323, 79971, 19))
    End Function
    Public Shared Function 퀍퀊() As String
        Return If(kz(4324), la(4324, 79990, 14))
    End Function
    Public Shared Function 퀍퀥() As String
        Return If(kz(4325), la(4325, 80004, 21))
    End Function
    Public Shared Function 퀍퀨() As String
        Return If(kz(4326), la(4326, 80025, 17))
    End Function
    Public Shared Function 퀍퀾() As String
        Return If(kz(4327), la(4327, 80042, 20))
    End Function
    Public Shared Function 퀍큥() As String
        Return If(kz(4328), la(4328, 80062, 16))
    End Function
    Public Shared Function 퀍큔() As String
        Return If(kz(4329), la(4329, 80078, 19))
    End Function
    Public Shared Function 퀍퀳() As String
        ' 80097 + 15 = 80112 for index 4331.
        Return If(kz(4330), la(4330, 80097, 15))
    End Function
    Public Shared Function 퀍쿽() As String
        ' 80112 + 17 = 80129 is the start that the final index 4332 receives. Checked through the
        ' whole file, no count is below 2, so the starts rise strictly with the index.
        Return If(kz(4331), la(4331, 80112, 17))
    End Function
    ''' <summary>
    ''' This is the highest index in the file. By the chain rule, an entry added after it would take
    ''' index 4333 and start at 80129 + 27 = 80156.
    ''' </summary>
    Public Shared Function 퀍크() As String
        ' Across all 383 accessors, the counts sum to 80156 − 71379 = 8777, an average of about 23
        ' per slot.
        Return If(kz(4332), la(4332, 80129, 27))
    End Function
End Class
End Namespace
