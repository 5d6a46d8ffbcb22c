/*
 * Provides 389 static string accessors, Text4293 through Text4681, each a single expression over
 * two members of wn, yj and yk. Each accessor reads wn.yj at its own slot number and returns that
 * value when it is not null. Only on null does it call wn.yk with the same slot number and two
 * more integers. Those integer pairs chain end to start: every call's second argument equals the
 * previous call's second argument plus the previous third argument. The run goes from 95668 to a
 * last pair of (99790, 19), so together the pairs cover 95668 up to 99809 with no gap or overlap.
 * The accessors share no state except yj, and nothing in them requires any call order.
 */
namespace b
{
	internal partial class wn
	{
		/// <summary>
		/// The ?? operator evaluates wn.yk only when wn.yj[4293] is null; any non-null entry is
		/// returned without calling yk. The first argument repeats the slot number 4293, so the yj
		/// read and the yk call are keyed by the same index. The accessor never writes to yj, so
		/// whether a repeat call skips yk depends entirely on code outside this expression.
		/// </summary>
		public static string Text4293() => wn.yj[4293] ?? wn.yk(4293, 95668, 11);

		/// <summary>
		/// The second argument 95679 is Text4293's 95668 plus its third argument 11, the link every
		/// later accessor keeps. Inserting or removing a slot would shift every later second
		/// argument by that slot's third argument.
		/// </summary>
		public static string Text4294() => wn.yj[4294] ?? wn.yk(4294, 95679, 11);

		/// <summary>
		/// There is no try or catch, so an exception thrown by wn.yj's indexer or by wn.yk
		/// propagates straight to whoever asked for slot 4295.
		/// </summary>
		public static string Text4295() => wn.yj[4295] ?? wn.yk(4295, 95690, 11);

		/// <summary>
		/// The third argument falls from 11 to 9 here, but the chain holds because 95690 + 11 gives
		/// exactly 95701.
		/// </summary>
		public static string Text4296() => wn.yj[4296] ?? wn.yk(4296, 95701, 9);

		public static string Text4297() => wn.yj[4297] ?? wn.yk(4297, 95710, 9);

		public static string Text4298() => wn.yj[4298] ?? wn.yk(4298, 95719, 9);

		/// <summary>
		/// Four slots, 4299 to 4302, each pass 8, so their second arguments step evenly through
		/// 95728, 95736, 95744 and 95752.
		/// </summary>
		public static string Text4299() => wn.yj[4299] ?? wn.yk(4299, 95728, 8);

		public static string Text4300() => wn.yj[4300] ?? wn.yk(4300, 95736, 8);

		public static string Text4301() => wn.yj[4301] ?? wn.yk(4301, 95744, 8);

		public static string Text4302() => wn.yj[4302] ?? wn.yk(4302, 95752, 8);

		/// <summary>
		/// Text4303 passes 15, so Text4304 begins at 95760 + 15 = 95775 rather than another 8
		/// further on.
		/// </summary>
		public static string Text4303() => wn.yj[4303] ?? wn.yk(4303, 95760, 15);

		public static string Text4304() => wn.yj[4304] ?? wn.yk(4304, 95775, 14);

		public static string Text4305() => wn.yj[4305] ?? wn.yk(4305, 95789, 11);

		public static string Text4306() => wn.yj[4306] ?? wn.yk(4306, 95800, 11);

		/// <summary>
		/// Nothing here synchronises the null check with the yk call, so two threads that both see
		/// a null wn.yj[4307] can each invoke wn.yk.
		/// </summary>
		public static string Text4307() => wn.yj[4307] ?? wn.yk(4307, 95811, 11);

		public static string Text4308() => wn.yj[4308] ?? wn.yk(4308, 95822, 12);

		public static string Text4309() => wn.yj[4309] ?? wn.yk(4309, 95834, 12);

		public static string Text4310() => wn.yj[4310] ?? wn.yk(4310, 95846, 12);

		/// <summary>
		/// Text4311 sits alone with 10 between a group of 12s and a group of 13s; 95858 + 10 =
		/// 95868 starts Text4312.
		/// </summary>
		public static string Text4311() => wn.yj[4311] ?? wn.yk(4311, 95858, 10);

		public static string Text4312() => wn.yj[4312] ?? wn.yk(4312, 95868, 13);

		public static string Text4313() => wn.yj[4313] ?? wn.yk(4313, 95881, 13);

		public static string Text4314() => wn.yj[4314] ?? wn.yk(4314, 95894, 13);

		public static string Text4315() => wn.yj[4315] ?? wn.yk(4315, 95907, 12);

		public static string Text4316() => wn.yj[4316] ?? wn.yk(4316, 95919, 12);

		public static string Text4317() => wn.yj[4317] ?? wn.yk(4317, 95931, 12);

		/// <summary>
		/// Text4318 at 95943 with 18 ends at 95961, exactly where Text4319 begins; Text4319 with 17
		/// then leads to 95978 for Text4320.
		/// </summary>
		public static string Text4318() => wn.yj[4318] ?? wn.yk(4318, 95943, 18);

		public static string Text4319() => wn.yj[4319] ?? wn.yk(4319, 95961, 17);

		public static string Text4320() => wn.yj[4320] ?? wn.yk(4320, 95978, 15);

		public static string Text4321() => wn.yj[4321] ?? wn.yk(4321, 95993, 9);

		public static string Text4322() => wn.yj[4322] ?? wn.yk(4322, 96002, 9);

		public static string Text4323() => wn.yj[4323] ?? wn.yk(4323, 96011, 9);

		/// <summary>
		/// Slots 4324 to 4326 each pass 6, so their second arguments go 96020, 96026, 96032, and
		/// the group ends at 96038.
		/// </summary>
		public static string Text4324() => wn.yj[4324] ?? wn.yk(4324, 96020, 6);

		public static string Text4325() => wn.yj[4325] ?? wn.yk(4325, 96026, 6);

		public static string Text4326() => wn.yj[4326] ?? wn.yk(4326, 96032, 6);

		/// <summary>
		/// Six slots in a row, 4327 to 4332, pass 7, advancing the second argument from 96038 to
		/// 96073 and handing 96080 to Text4333.
		/// </summary>
		public static string Text4327() => wn.yj[4327] ?? wn.yk(4327, 96038, 7);

		public static string Text4328() => wn.yj[4328] ?? wn.yk(4328, 96045, 7);

		public static string Text4329() => wn.yj[4329] ?? wn.yk(4329, 96052, 7);

		public static string Text4330() => wn.yj[4330] ?? wn.yk(4330, 96059, 7);

		public static string Text4331() => wn.yj[4331] ?? wn.yk(4331, 96066, 7);

		public static string Text4332() => wn.yj[4332] ?? wn.yk(4332, 96073, 7);

		public static string Text4333() => wn.yj[4333] ?? wn.yk(4333, 96080, 8);

		public static string Text4334() => wn.yj[4334] ?? wn.yk(4334, 96088, 8);

		public static string Text4335() => wn.yj[4335] ?? wn.yk(4335, 96096, 8);

		public static string Text4336() => wn.yj[4336] ?? wn.yk(4336, 96104, 10);

		public static string Text4337() => wn.yj[4337] ?? wn.yk(4337, 96114, 10);

		/// <summary>
		/// If wn.yk returns null, the accessor returns null too, because ?? is applied once and the
		/// yk result is not checked again.
		/// </summary>
		public static string Text4338() => wn.yj[4338] ?? wn.yk(4338, 96124, 10);

		public static string Text4339() => wn.yj[4339] ?? wn.yk(4339, 96134, 9);

		public static string Text4340() => wn.yj[4340] ?? wn.yk(4340, 96143, 9);

		public static string Text4341() => wn.yj[4341] ?? wn.yk(4341, 96152, 9);

		public static string Text4342() => wn.yj[4342] ?? wn.yk(4342, 96161, 13);

		public static string Text4343() => wn.yj[4343] ?? wn.yk(4343, 96174, 13);

		public static string Text4344() => wn.yj[4344] ?? wn.yk(4344, 96187, 13);

		/// <summary>
		/// Slots 4345 to 4348 pass 7 and slots 4349 to 4353 pass 10, so the second argument moves
		/// from 96200 to 96228 and then to 96278.
		/// </summary>
		public static string Text4345() => wn.yj[4345] ?? wn.yk(4345, 96200, 7);

		public static string Text4346() => wn.yj[4346] ?? wn.yk(4346, 96207, 7);

		public static string Text4347() => wn.yj[4347] ?? wn.yk(4347, 96214, 7);

		public static string Text4348() => wn.yj[4348] ?? wn.yk(4348, 96221, 7);

		public static string Text4349() => wn.yj[4349] ?? wn.yk(4349, 96228, 10);

		public static string Text4350() => wn.yj[4350] ?? wn.yk(4350, 96238, 10);

		public static string Text4351() => wn.yj[4351] ?? wn.yk(4351, 96248, 10);

		public static string Text4352() => wn.yj[4352] ?? wn.yk(4352, 96258, 10);

		public static string Text4353() => wn.yj[4353] ?? wn.yk(4353, 96268, 10);

		/// <summary>
		/// Text4354's pair (96278, 4) ends at 96282, which Text4355 takes as its second argument
		/// even though its third argument changes to 5.
		/// </summary>
		public static string Text4354() => wn.yj[4354] ?? wn.yk(4354, 96278, 4);

		public static string Text4355() => wn.yj[4355] ?? wn.yk(4355, 96282, 5);

		public static string Text4356() => wn.yj[4356] ?? wn.yk(4356, 96287, 5);

		public static string Text4357() => wn.yj[4357] ?? wn.yk(4357, 96292, 5);

		public static string Text4358() => wn.yj[4358] ?? wn.yk(4358, 96297, 4);

		/// <summary>
		/// Text4359 passes 3 from 96301, so Text4360 starts at 96304 even after a run of small
		/// values.
		/// </summary>
		public static string Text4359() => wn.yj[4359] ?? wn.yk(4359, 96301, 3);

		public static string Text4360() => wn.yj[4360] ?? wn.yk(4360, 96304, 9);

		public static string Text4361() => wn.yj[4361] ?? wn.yk(4361, 96313, 8);

		public static string Text4362() => wn.yj[4362] ?? wn.yk(4362, 96321, 12);

		public static string Text4363() => wn.yj[4363] ?? wn.yk(4363, 96333, 7);

		public static string Text4364() => wn.yj[4364] ?? wn.yk(4364, 96340, 9);

		public static string Text4365() => wn.yj[4365] ?? wn.yk(4365, 96349, 5);

		public static string Text4366() => wn.yj[4366] ?? wn.yk(4366, 96354, 3);

		public static string Text4367() => wn.yj[4367] ?? wn.yk(4367, 96357, 7);

		public static string Text4368() => wn.yj[4368] ?? wn.yk(4368, 96364, 8);

		public static string Text4369() => wn.yj[4369] ?? wn.yk(4369, 96372, 6);

		public static string Text4370() => wn.yj[4370] ?? wn.yk(4370, 96378, 8);

		public static string Text4371() => wn.yj[4371] ?? wn.yk(4371, 96386, 6);

		/// <summary>
		/// Text4372 and Text4373 pass 2, the smallest third argument in this file; 96392 + 2 =
		/// 96394 and 96394 + 2 = 96396 keep the chain unbroken.
		/// </summary>
		public static string Text4372() => wn.yj[4372] ?? wn.yk(4372, 96392, 2);

		public static string Text4373() => wn.yj[4373] ?? wn.yk(4373, 96394, 2);

		public static string Text4374() => wn.yj[4374] ?? wn.yk(4374, 96396, 6);

		public static string Text4375() => wn.yj[4375] ?? wn.yk(4375, 96402, 3);

		public static string Text4376() => wn.yj[4376] ?? wn.yk(4376, 96405, 3);

		public static string Text4377() => wn.yj[4377] ?? wn.yk(4377, 96408, 3);

		public static string Text4378() => wn.yj[4378] ?? wn.yk(4378, 96411, 3);

		/// <summary>
		/// Text4379 passes 9 between runs of 3, so the second argument jumps from 96414 to 96423
		/// for Text4380.
		/// </summary>
		public static string Text4379() => wn.yj[4379] ?? wn.yk(4379, 96414, 9);

		public static string Text4380() => wn.yj[4380] ?? wn.yk(4380, 96423, 3);

		public static string Text4381() => wn.yj[4381] ?? wn.yk(4381, 96426, 3);

		/// <summary>
		/// Ten slots, 4382 to 4391, all pass 4, so their second arguments climb from 96433 to 96469
		/// in steps of 4, and Text4392 starts at 96469.
		/// </summary>
		public static string Text4382() => wn.yj[4382] ?? wn.yk(4382, 96429, 4);

		public static string Text4383() => wn.yj[4383] ?? wn.yk(4383, 96433, 4);

		public static string Text4384() => wn.yj[4384] ?? wn.yk(4384, 96437, 4);

		public static string Text4385() => wn.yj[4385] ?? wn.yk(4385, 96441, 4);

		public static string Text4386() => wn.yj[4386] ?? wn.yk(4386, 96445, 4);

		public static string Text4387() => wn.yj[4387] ?? wn.yk(4387, 96449, 4);

		public static string Text4388() => wn.yj[4388] ?? wn.yk(4388, 96453, 4);

		public static string Text4389() => wn.yj[4389] ?? wn.yk(4389, 96457, 4);

		public static string Text4390() => wn.yj[4390] ?? wn.yk(4390, 96461, 4);

		public static string Text4391() => wn.yj[4391] ?? wn.yk(4391, 96465, 4);

		public static string Text4392() => wn.yj[4392] ?? wn.yk(4392, 96469, 6);

		public static string Text4393() => wn.yj[4393] ?? wn.yk(4393, 96475, 7);

		/// <summary>
		/// Text4394 passes 2 at 96482, so Text4395 starts at 96484; an off-by-one in either value
		/// would leave a gap or an overlap with its neighbours.
		/// </summary>
		public static string Text4394() => wn.yj[4394] ?? wn.yk(4394, 96482, 2);

		public static string Text4395() => wn.yj[4395] ?? wn.yk(4395, 96484, 3);

		public static string Text4396() => wn.yj[4396] ?? wn.yk(4396, 96487, 6);

		public static string Text4397() => wn.yj[4397] ?? wn.yk(4397, 96493, 7);

		public static string Text4398() => wn.yj[4398] ?? wn.yk(4398, 96500, 3);

		public static string Text4399() => wn.yj[4399] ?? wn.yk(4399, 96503, 5);

		public static string Text4400() => wn.yj[4400] ?? wn.yk(4400, 96508, 6);

		/// <summary>
		/// Text4401's 11 stands out among shorter neighbours; 96514 + 11 = 96525 becomes Text4402's
		/// second argument.
		/// </summary>
		public static string Text4401() => wn.yj[4401] ?? wn.yk(4401, 96514, 11);

		public static string Text4402() => wn.yj[4402] ?? wn.yk(4402, 96525, 6);

		public static string Text4403() => wn.yj[4403] ?? wn.yk(4403, 96531, 6);

		public static string Text4404() => wn.yj[4404] ?? wn.yk(4404, 96537, 10);

		public static string Text4405() => wn.yj[4405] ?? wn.yk(4405, 96547, 5);

		public static string Text4406() => wn.yj[4406] ?? wn.yk(4406, 96552, 7);

		public static string Text4407() => wn.yj[4407] ?? wn.yk(4407, 96559, 3);

		public static string Text4408() => wn.yj[4408] ?? wn.yk(4408, 96562, 7);

		public static string Text4409() => wn.yj[4409] ?? wn.yk(4409, 96569, 5);

		public static string Text4410() => wn.yj[4410] ?? wn.yk(4410, 96574, 6);

		public static string Text4411() => wn.yj[4411] ?? wn.yk(4411, 96580, 4);

		public static string Text4412() => wn.yj[4412] ?? wn.yk(4412, 96584, 6);

		/// <summary>
		/// From here the values regroup in threes, with 9, 13 and 12 each used by three consecutive
		/// slots, taking the second argument from 96590 to 96692.
		/// </summary>
		public static string Text4413() => wn.yj[4413] ?? wn.yk(4413, 96590, 9);

		public static string Text4414() => wn.yj[4414] ?? wn.yk(4414, 96599, 9);

		public static string Text4415() => wn.yj[4415] ?? wn.yk(4415, 96608, 9);

		public static string Text4416() => wn.yj[4416] ?? wn.yk(4416, 96617, 13);

		public static string Text4417() => wn.yj[4417] ?? wn.yk(4417, 96630, 13);

		public static string Text4418() => wn.yj[4418] ?? wn.yk(4418, 96643, 13);

		public static string Text4419() => wn.yj[4419] ?? wn.yk(4419, 96656, 12);

		public static string Text4420() => wn.yj[4420] ?? wn.yk(4420, 96668, 12);

		public static string Text4421() => wn.yj[4421] ?? wn.yk(4421, 96680, 12);

		/// <summary>
		/// Nine slots, 4422 to 4430, pass 8, so their second arguments run from 96692 to 96756, and
		/// the last ends at 96764, where Text4431 starts.
		/// </summary>
		public static string Text4422() => wn.yj[4422] ?? wn.yk(4422, 96692, 8);

		public static string Text4423() => wn.yj[4423] ?? wn.yk(4423, 96700, 8);

		public static string Text4424() => wn.yj[4424] ?? wn.yk(4424, 96708, 8);

		public static string Text4425() => wn.yj[4425] ?? wn.yk(4425, 96716, 8);

		public static string Text4426() => wn.yj[4426] ?? wn.yk(4426, 96724, 8);

		public static string Text4427() => wn.yj[4427] ?? wn.yk(4427, 96732, 8);

		public static string Text4428() => wn.yj[4428] ?? wn.yk(4428, 96740, 8);

		public static string Text4429() => wn.yj[4429] ?? wn.yk(4429, 96748, 8);

		public static string Text4430() => wn.yj[4430] ?? wn.yk(4430, 96756, 8);

		public static string Text4431() => wn.yj[4431] ?? wn.yk(4431, 96764, 13);

		public static string Text4432() => wn.yj[4432] ?? wn.yk(4432, 96777, 13);

		public static string Text4433() => wn.yj[4433] ?? wn.yk(4433, 96790, 13);

		public static string Text4434() => wn.yj[4434] ?? wn.yk(4434, 96803, 6);

		public static string Text4435() => wn.yj[4435] ?? wn.yk(4435, 96809, 5);

		/// <summary>
		/// Text4436 passes 14 from 96814 and Text4437 continues at 96828; after this point the
		/// third arguments vary from slot to slot instead of in groups.
		/// </summary>
		public static string Text4436() => wn.yj[4436] ?? wn.yk(4436, 96814, 14);

		public static string Text4437() => wn.yj[4437] ?? wn.yk(4437, 96828, 9);

		public static string Text4438() => wn.yj[4438] ?? wn.yk(4438, 96837, 15);

		public static string Text4439() => wn.yj[4439] ?? wn.yk(4439, 96852, 13);

		public static string Text4440() => wn.yj[4440] ?? wn.yk(4440, 96865, 14);

		public static string Text4441() => wn.yj[4441] ?? wn.yk(4441, 96879, 6);

		public static string Text4442() => wn.yj[4442] ?? wn.yk(4442, 96885, 10);

		public static string Text4443() => wn.yj[4443] ?? wn.yk(4443, 96895, 9);

		public static string Text4444() => wn.yj[4444] ?? wn.yk(4444, 96904, 10);

		public static string Text4445() => wn.yj[4445] ?? wn.yk(4445, 96914, 13);

		public static string Text4446() => wn.yj[4446] ?? wn.yk(4446, 96927, 18);

		public static string Text4447() => wn.yj[4447] ?? wn.yk(4447, 96945, 9);

		public static string Text4448() => wn.yj[4448] ?? wn.yk(4448, 96954, 10);

		public static string Text4449() => wn.yj[4449] ?? wn.yk(4449, 96964, 14);

		/// <summary>
		/// Text4450 passes 22, and 96978 + 22 = 97000, the second argument of Text4451.
		/// </summary>
		public static string Text4450() => wn.yj[4450] ?? wn.yk(4450, 96978, 22);

		public static string Text4451() => wn.yj[4451] ?? wn.yk(4451, 97000, 6);

		public static string Text4452() => wn.yj[4452] ?? wn.yk(4452, 97006, 7);

		public static string Text4453() => wn.yj[4453] ?? wn.yk(4453, 97013, 10);

		public static string Text4454() => wn.yj[4454] ?? wn.yk(4454, 97023, 8);

		public static string Text4455() => wn.yj[4455] ?? wn.yk(4455, 97031, 5);

		public static string Text4456() => wn.yj[4456] ?? wn.yk(4456, 97036, 8);

		public static string Text4457() => wn.yj[4457] ?? wn.yk(4457, 97044, 14);

		public static string Text4458() => wn.yj[4458] ?? wn.yk(4458, 97058, 15);

		public static string Text4459() => wn.yj[4459] ?? wn.yk(4459, 97073, 10);

		public static string Text4460() => wn.yj[4460] ?? wn.yk(4460, 97083, 7);

		public static string Text4461() => wn.yj[4461] ?? wn.yk(4461, 97090, 11);

		public static string Text4462() => wn.yj[4462] ?? wn.yk(4462, 97101, 7);

		public static string Text4463() => wn.yj[4463] ?? wn.yk(4463, 97108, 7);

		public static string Text4464() => wn.yj[4464] ?? wn.yk(4464, 97115, 8);

		public static string Text4465() => wn.yj[4465] ?? wn.yk(4465, 97123, 8);

		/// <summary>
		/// Text4466 passes 4 between values of 8 and 10, so its pair (97131, 4) hands 97135 to
		/// Text4467.
		/// </summary>
		public static string Text4466() => wn.yj[4466] ?? wn.yk(4466, 97131, 4);

		public static string Text4467() => wn.yj[4467] ?? wn.yk(4467, 97135, 10);

		public static string Text4468() => wn.yj[4468] ?? wn.yk(4468, 97145, 13);

		public static string Text4469() => wn.yj[4469] ?? wn.yk(4469, 97158, 14);

		public static string Text4470() => wn.yj[4470] ?? wn.yk(4470, 97172, 19);

		/// <summary>
		/// Text4471 passes 23 from 97191, reaching 97214 for Text4472, whose 15 leads on to 97229.
		/// </summary>
		public static string Text4471() => wn.yj[4471] ?? wn.yk(4471, 97191, 23);

		public static string Text4472() => wn.yj[4472] ?? wn.yk(4472, 97214, 15);

		public static string Text4473() => wn.yj[4473] ?? wn.yk(4473, 97229, 19);

		public static string Text4474() => wn.yj[4474] ?? wn.yk(4474, 97248, 8);

		public static string Text4475() => wn.yj[4475] ?? wn.yk(4475, 97256, 9);

		public static string Text4476() => wn.yj[4476] ?? wn.yk(4476, 97265, 5);

		public static string Text4477() => wn.yj[4477] ?? wn.yk(4477, 97270, 6);

		public static string Text4478() => wn.yj[4478] ?? wn.yk(4478, 97276, 8);

		public static string Text4479() => wn.yj[4479] ?? wn.yk(4479, 97284, 6);

		public static string Text4480() => wn.yj[4480] ?? wn.yk(4480, 97290, 10);

		public static string Text4481() => wn.yj[4481] ?? wn.yk(4481, 97300, 16);

		public static string Text4482() => wn.yj[4482] ?? wn.yk(4482, 97316, 14);

		/// <summary>
		/// Text4483 and Text4484 pass 29 and 27; 97330 + 29 = 97359 and 97359 + 27 = 97386 match
		/// the next two second arguments.
		/// </summary>
		public static string Text4483() => wn.yj[4483] ?? wn.yk(4483, 97330, 29);

		public static string Text4484() => wn.yj[4484] ?? wn.yk(4484, 97359, 27);

		public static string Text4485() => wn.yj[4485] ?? wn.yk(4485, 97386, 7);

		public static string Text4486() => wn.yj[4486] ?? wn.yk(4486, 97393, 11);

		public static string Text4487() => wn.yj[4487] ?? wn.yk(4487, 97404, 17);

		public static string Text4488() => wn.yj[4488] ?? wn.yk(4488, 97421, 15);

		/// <summary>
		/// Values of 30 and 28 in Text4489 and Text4490 take the run from 97436 through 97466 to
		/// 97494.
		/// </summary>
		public static string Text4489() => wn.yj[4489] ?? wn.yk(4489, 97436, 30);

		public static string Text4490() => wn.yj[4490] ?? wn.yk(4490, 97466, 28);

		public static string Text4491() => wn.yj[4491] ?? wn.yk(4491, 97494, 6);

		public static string Text4492() => wn.yj[4492] ?? wn.yk(4492, 97500, 7);

		public static string Text4493() => wn.yj[4493] ?? wn.yk(4493, 97507, 3);

		public static string Text4494() => wn.yj[4494] ?? wn.yk(4494, 97510, 12);

		public static string Text4495() => wn.yj[4495] ?? wn.yk(4495, 97522, 9);

		public static string Text4496() => wn.yj[4496] ?? wn.yk(4496, 97531, 7);

		/// <summary>
		/// Text4497 and Text4498 pass 33 and 34, reaching 97571 and then 97605, where Text4499
		/// begins with 20.
		/// </summary>
		public static string Text4497() => wn.yj[4497] ?? wn.yk(4497, 97538, 33);

		public static string Text4498() => wn.yj[4498] ?? wn.yk(4498, 97571, 34);

		public static string Text4499() => wn.yj[4499] ?? wn.yk(4499, 97605, 20);

		public static string Text4500() => wn.yj[4500] ?? wn.yk(4500, 97625, 21);

		public static string Text4501() => wn.yj[4501] ?? wn.yk(4501, 97646, 7);

		public static string Text4502() => wn.yj[4502] ?? wn.yk(4502, 97653, 10);

		public static string Text4503() => wn.yj[4503] ?? wn.yk(4503, 97663, 9);

		public static string Text4504() => wn.yj[4504] ?? wn.yk(4504, 97672, 12);

		public static string Text4505() => wn.yj[4505] ?? wn.yk(4505, 97684, 11);

		public static string Text4506() => wn.yj[4506] ?? wn.yk(4506, 97695, 15);

		public static string Text4507() => wn.yj[4507] ?? wn.yk(4507, 97710, 19);

		public static string Text4508() => wn.yj[4508] ?? wn.yk(4508, 97729, 14);

		public static string Text4509() => wn.yj[4509] ?? wn.yk(4509, 97743, 16);

		public static string Text4510() => wn.yj[4510] ?? wn.yk(4510, 97759, 13);

		public static string Text4511() => wn.yj[4511] ?? wn.yk(4511, 97772, 8);

		public static string Text4512() => wn.yj[4512] ?? wn.yk(4512, 97780, 12);

		public static string Text4513() => wn.yj[4513] ?? wn.yk(4513, 97792, 7);

		public static string Text4514() => wn.yj[4514] ?? wn.yk(4514, 97799, 10);

		public static string Text4515() => wn.yj[4515] ?? wn.yk(4515, 97809, 14);

		/// <summary>
		/// Like every accessor here, Text4516 reads yj before it considers yk, so a non-null entry
		/// at slot 4516 keeps its pair (97823, 16) from being used at all.
		/// </summary>
		public static string Text4516() => wn.yj[4516] ?? wn.yk(4516, 97823, 16);

		public static string Text4517() => wn.yj[4517] ?? wn.yk(4517, 97839, 14);

		public static string Text4518() => wn.yj[4518] ?? wn.yk(4518, 97853, 11);

		public static string Text4519() => wn.yj[4519] ?? wn.yk(4519, 97864, 7);

		public static string Text4520() => wn.yj[4520] ?? wn.yk(4520, 97871, 12);

		public static string Text4521() => wn.yj[4521] ?? wn.yk(4521, 97883, 7);

		public static string Text4522() => wn.yj[4522] ?? wn.yk(4522, 97890, 8);

		public static string Text4523() => wn.yj[4523] ?? wn.yk(4523, 97898, 8);

		public static string Text4524() => wn.yj[4524] ?? wn.yk(4524, 97906, 17);

		public static string Text4525() => wn.yj[4525] ?? wn.yk(4525, 97923, 6);

		public static string Text4526() => wn.yj[4526] ?? wn.yk(4526, 97929, 5);

		public static string Text4527() => wn.yj[4527] ?? wn.yk(4527, 97934, 9);

		public static string Text4528() => wn.yj[4528] ?? wn.yk(4528, 97943, 10);

		public static string Text4529() => wn.yj[4529] ?? wn.yk(4529, 97953, 6);

		public static string Text4530() => wn.yj[4530] ?? wn.yk(4530, 97959, 10);

		public static string Text4531() => wn.yj[4531] ?? wn.yk(4531, 97969, 11);

		public static string Text4532() => wn.yj[4532] ?? wn.yk(4532, 97980, 11);

		public static string Text4533() => wn.yj[4533] ?? wn.yk(4533, 97991, 8);

		public static string Text4534() => wn.yj[4534] ?? wn.yk(4534, 97999, 9);

		public static string Text4535() => wn.yj[4535] ?? wn.yk(4535, 98008, 5);

		public static string Text4536() => wn.yj[4536] ?? wn.yk(4536, 98013, 5);

		/// <summary>
		/// Text4537 passes 15 and Text4538 passes 21, so 98018 becomes 98033 and then 98054.
		/// </summary>
		public static string Text4537() => wn.yj[4537] ?? wn.yk(4537, 98018, 15);

		public static string Text4538() => wn.yj[4538] ?? wn.yk(4538, 98033, 21);

		public static string Text4539() => wn.yj[4539] ?? wn.yk(4539, 98054, 6);

		public static string Text4540() => wn.yj[4540] ?? wn.yk(4540, 98060, 6);

		public static string Text4541() => wn.yj[4541] ?? wn.yk(4541, 98066, 6);

		public static string Text4542() => wn.yj[4542] ?? wn.yk(4542, 98072, 8);

		/// <summary>
		/// Four slots, 4543 to 4546, pass 12, stepping from 98080 to 98116 and ending at 98128 for
		/// Text4547.
		/// </summary>
		public static string Text4543() => wn.yj[4543] ?? wn.yk(4543, 98080, 12);

		public static string Text4544() => wn.yj[4544] ?? wn.yk(4544, 98092, 12);

		public static string Text4545() => wn.yj[4545] ?? wn.yk(4545, 98104, 12);

		public static string Text4546() => wn.yj[4546] ?? wn.yk(4546, 98116, 12);

		public static string Text4547() => wn.yj[4547] ?? wn.yk(4547, 98128, 6);

		public static string Text4548() => wn.yj[4548] ?? wn.yk(4548, 98134, 6);

		public static string Text4549() => wn.yj[4549] ?? wn.yk(4549, 98140, 8);

		public static string Text4550() => wn.yj[4550] ?? wn.yk(4550, 98148, 12);

		public static string Text4551() => wn.yj[4551] ?? wn.yk(4551, 98160, 3);

		public static string Text4552() => wn.yj[4552] ?? wn.yk(4552, 98163, 6);

		public static string Text4553() => wn.yj[4553] ?? wn.yk(4553, 98169, 12);

		public static string Text4554() => wn.yj[4554] ?? wn.yk(4554, 98181, 15);

		public static string Text4555() => wn.yj[4555] ?? wn.yk(4555, 98196, 14);

		public static string Text4556() => wn.yj[4556] ?? wn.yk(4556, 98210, 9);

		public static string Text4557() => wn.yj[4557] ?? wn.yk(4557, 98219, 14);

		public static string Text4558() => wn.yj[4558] ?? wn.yk(4558, 98233, 19);

		/// <summary>
		/// Text4559 passes 30 at 98252 and hands 98282 to Text4560; the third arguments around it
		/// stay between 9 and 24.
		/// </summary>
		public static string Text4559() => wn.yj[4559] ?? wn.yk(4559, 98252, 30);

		public static string Text4560() => wn.yj[4560] ?? wn.yk(4560, 98282, 19);

		public static string Text4561() => wn.yj[4561] ?? wn.yk(4561, 98301, 22);

		public static string Text4562() => wn.yj[4562] ?? wn.yk(4562, 98323, 17);

		public static string Text4563() => wn.yj[4563] ?? wn.yk(4563, 98340, 16);

		public static string Text4564() => wn.yj[4564] ?? wn.yk(4564, 98356, 15);

		public static string Text4565() => wn.yj[4565] ?? wn.yk(4565, 98371, 9);

		public static string Text4566() => wn.yj[4566] ?? wn.yk(4566, 98380, 23);

		public static string Text4567() => wn.yj[4567] ?? wn.yk(4567, 98403, 9);

		public static string Text4568() => wn.yj[4568] ?? wn.yk(4568, 98412, 15);

		public static string Text4569() => wn.yj[4569] ?? wn.yk(4569, 98427, 24);

		public static string Text4570() => wn.yj[4570] ?? wn.yk(4570, 98451, 14);

		public static string Text4571() => wn.yj[4571] ?? wn.yk(4571, 98465, 11);

		public static string Text4572() => wn.yj[4572] ?? wn.yk(4572, 98476, 23);

		public static string Text4573() => wn.yj[4573] ?? wn.yk(4573, 98499, 7);

		/// <summary>
		/// Text4574 passes 23 from 98506, reaching 98529; Text4572 and Text4566 pass the same
		/// value, from 98476 and 98380.
		/// </summary>
		public static string Text4574() => wn.yj[4574] ?? wn.yk(4574, 98506, 23);

		public static string Text4575() => wn.yj[4575] ?? wn.yk(4575, 98529, 11);

		public static string Text4576() => wn.yj[4576] ?? wn.yk(4576, 98540, 10);

		public static string Text4577() => wn.yj[4577] ?? wn.yk(4577, 98550, 15);

		public static string Text4578() => wn.yj[4578] ?? wn.yk(4578, 98565, 15);

		public static string Text4579() => wn.yj[4579] ?? wn.yk(4579, 98580, 16);

		public static string Text4580() => wn.yj[4580] ?? wn.yk(4580, 98596, 16);

		public static string Text4581() => wn.yj[4581] ?? wn.yk(4581, 98612, 21);

		/// <summary>
		/// Text4582's 24 takes the run from 98633 to 98657, and Text4583's 21 carries it on to
		/// 98678.
		/// </summary>
		public static string Text4582() => wn.yj[4582] ?? wn.yk(4582, 98633, 24);

		public static string Text4583() => wn.yj[4583] ?? wn.yk(4583, 98657, 21);

		public static string Text4584() => wn.yj[4584] ?? wn.yk(4584, 98678, 8);

		public static string Text4585() => wn.yj[4585] ?? wn.yk(4585, 98686, 7);

		public static string Text4586() => wn.yj[4586] ?? wn.yk(4586, 98693, 12);

		public static string Text4587() => wn.yj[4587] ?? wn.yk(4587, 98705, 12);

		public static string Text4588() => wn.yj[4588] ?? wn.yk(4588, 98717, 13);

		public static string Text4589() => wn.yj[4589] ?? wn.yk(4589, 98730, 3);

		public static string Text4590() => wn.yj[4590] ?? wn.yk(4590, 98733, 8);

		public static string Text4591() => wn.yj[4591] ?? wn.yk(4591, 98741, 14);

		public static string Text4592() => wn.yj[4592] ?? wn.yk(4592, 98755, 12);

		public static string Text4593() => wn.yj[4593] ?? wn.yk(4593, 98767, 15);

		public static string Text4594() => wn.yj[4594] ?? wn.yk(4594, 98782, 12);

		public static string Text4595() => wn.yj[4595] ?? wn.yk(4595, 98794, 8);

		public static string Text4596() => wn.yj[4596] ?? wn.yk(4596, 98802, 3);

		/// <summary>
		/// Text4597 passes 36, which only Text4608 matches and only Text4620 exceeds; 98805 + 36 =
		/// 98841 starts Text4598.
		/// </summary>
		public static string Text4597() => wn.yj[4597] ?? wn.yk(4597, 98805, 36);

		public static string Text4598() => wn.yj[4598] ?? wn.yk(4598, 98841, 32);

		public static string Text4599() => wn.yj[4599] ?? wn.yk(4599, 98873, 8);

		public static string Text4600() => wn.yj[4600] ?? wn.yk(4600, 98881, 9);

		public static string Text4601() => wn.yj[4601] ?? wn.yk(4601, 98890, 11);

		public static string Text4602() => wn.yj[4602] ?? wn.yk(4602, 98901, 10);

		public static string Text4603() => wn.yj[4603] ?? wn.yk(4603, 98911, 9);

		public static string Text4604() => wn.yj[4604] ?? wn.yk(4604, 98920, 5);

		public static string Text4605() => wn.yj[4605] ?? wn.yk(4605, 98925, 2);

		public static string Text4606() => wn.yj[4606] ?? wn.yk(4606, 98927, 13);

		public static string Text4607() => wn.yj[4607] ?? wn.yk(4607, 98940, 12);

		/// <summary>
		/// Text4608 with 36 and Text4609 with 27 carry the run from 98952 to 98988 and then to
		/// 99015.
		/// </summary>
		public static string Text4608() => wn.yj[4608] ?? wn.yk(4608, 98952, 36);

		public static string Text4609() => wn.yj[4609] ?? wn.yk(4609, 98988, 27);

		public static string Text4610() => wn.yj[4610] ?? wn.yk(4610, 99015, 21);

		public static string Text4611() => wn.yj[4611] ?? wn.yk(4611, 99036, 10);

		public static string Text4612() => wn.yj[4612] ?? wn.yk(4612, 99046, 5);

		public static string Text4613() => wn.yj[4613] ?? wn.yk(4613, 99051, 15);

		public static string Text4614() => wn.yj[4614] ?? wn.yk(4614, 99066, 13);

		public static string Text4615() => wn.yj[4615] ?? wn.yk(4615, 99079, 10);

		public static string Text4616() => wn.yj[4616] ?? wn.yk(4616, 99089, 9);

		public static string Text4617() => wn.yj[4617] ?? wn.yk(4617, 99098, 7);

		public static string Text4618() => wn.yj[4618] ?? wn.yk(4618, 99105, 21);

		public static string Text4619() => wn.yj[4619] ?? wn.yk(4619, 99126, 20);

		/// <summary>
		/// Text4620 passes 50, the largest third argument in this file, so Text4621 starts at 99146
		/// + 50 = 99196.
		/// </summary>
		public static string Text4620() => wn.yj[4620] ?? wn.yk(4620, 99146, 50);

		public static string Text4621() => wn.yj[4621] ?? wn.yk(4621, 99196, 6);

		/// <summary>
		/// Text4622's 34 and Text4624's 28 move the second argument from 99202 to 99236 and from
		/// 99244 to 99272.
		/// </summary>
		public static string Text4622() => wn.yj[4622] ?? wn.yk(4622, 99202, 34);

		public static string Text4623() => wn.yj[4623] ?? wn.yk(4623, 99236, 8);

		public static string Text4624() => wn.yj[4624] ?? wn.yk(4624, 99244, 28);

		public static string Text4625() => wn.yj[4625] ?? wn.yk(4625, 99272, 4);

		public static string Text4626() => wn.yj[4626] ?? wn.yk(4626, 99276, 7);

		public static string Text4627() => wn.yj[4627] ?? wn.yk(4627, 99283, 25);

		public static string Text4628() => wn.yj[4628] ?? wn.yk(4628, 99308, 5);

		public static string Text4629() => wn.yj[4629] ?? wn.yk(4629, 99313, 17);

		/// <summary>
		/// Twelve slots, 4630 to 4641, all pass 2, stepping the second argument from 99330 to
		/// 99352; the last ends at 99354, where Text4642 begins with 4.
		/// </summary>
		public static string Text4630() => wn.yj[4630] ?? wn.yk(4630, 99330, 2);

		public static string Text4631() => wn.yj[4631] ?? wn.yk(4631, 99332, 2);

		public static string Text4632() => wn.yj[4632] ?? wn.yk(4632, 99334, 2);

		public static string Text4633() => wn.yj[4633] ?? wn.yk(4633, 99336, 2);

		public static string Text4634() => wn.yj[4634] ?? wn.yk(4634, 99338, 2);

		public static string Text4635() => wn.yj[4635] ?? wn.yk(4635, 99340, 2);

		public static string Text4636() => wn.yj[4636] ?? wn.yk(4636, 99342, 2);

		public static string Text4637() => wn.yj[4637] ?? wn.yk(4637, 99344, 2);

		public static string Text4638() => wn.yj[4638] ?? wn.yk(4638, 99346, 2);

		public static string Text4639() => wn.yj[4639] ?? wn.yk(4639, 99348, 2);

		public static string Text4640() => wn.yj[4640] ?? wn.yk(4640, 99350, 2);

		public static string Text4641() => wn.yj[4641] ?? wn.yk(4641, 99352, 2);

		public static string Text4642() => wn.yj[4642] ?? wn.yk(4642, 99354, 4);

		public static string Text4643() => wn.yj[4643] ?? wn.yk(4643, 99358, 11);

		public static string Text4644() => wn.yj[4644] ?? wn.yk(4644, 99369, 11);

		public static string Text4645() => wn.yj[4645] ?? wn.yk(4645, 99380, 8);

		public static string Text4646() => wn.yj[4646] ?? wn.yk(4646, 99388, 13);

		public static string Text4647() => wn.yj[4647] ?? wn.yk(4647, 99401, 8);

		public static string Text4648() => wn.yj[4648] ?? wn.yk(4648, 99409, 9);

		public static string Text4649() => wn.yj[4649] ?? wn.yk(4649, 99418, 10);

		public static string Text4650() => wn.yj[4650] ?? wn.yk(4650, 99428, 10);

		public static string Text4651() => wn.yj[4651] ?? wn.yk(4651, 99438, 7);

		public static string Text4652() => wn.yj[4652] ?? wn.yk(4652, 99445, 6);

		/// <summary>
		/// Text4653 passes 16 from 99451, so Text4654 starts at 99467 and its 8 reaches 99475.
		/// </summary>
		public static string Text4653() => wn.yj[4653] ?? wn.yk(4653, 99451, 16);

		public static string Text4654() => wn.yj[4654] ?? wn.yk(4654, 99467, 8);

		public static string Text4655() => wn.yj[4655] ?? wn.yk(4655, 99475, 6);

		public static string Text4656() => wn.yj[4656] ?? wn.yk(4656, 99481, 8);

		public static string Text4657() => wn.yj[4657] ?? wn.yk(4657, 99489, 7);

		public static string Text4658() => wn.yj[4658] ?? wn.yk(4658, 99496, 12);

		public static string Text4659() => wn.yj[4659] ?? wn.yk(4659, 99508, 13);

		public static string Text4660() => wn.yj[4660] ?? wn.yk(4660, 99521, 12);

		public static string Text4661() => wn.yj[4661] ?? wn.yk(4661, 99533, 13);

		public static string Text4662() => wn.yj[4662] ?? wn.yk(4662, 99546, 6);

		public static string Text4663() => wn.yj[4663] ?? wn.yk(4663, 99552, 11);

		public static string Text4664() => wn.yj[4664] ?? wn.yk(4664, 99563, 9);

		public static string Text4665() => wn.yj[4665] ?? wn.yk(4665, 99572, 11);

		/// <summary>
		/// Text4666's 17 carries the run from 99583 to 99600, after a short stretch of 11s and a 9.
		/// </summary>
		public static string Text4666() => wn.yj[4666] ?? wn.yk(4666, 99583, 17);

		public static string Text4667() => wn.yj[4667] ?? wn.yk(4667, 99600, 11);

		public static string Text4668() => wn.yj[4668] ?? wn.yk(4668, 99611, 12);

		public static string Text4669() => wn.yj[4669] ?? wn.yk(4669, 99623, 12);

		public static string Text4670() => wn.yj[4670] ?? wn.yk(4670, 99635, 6);

		public static string Text4671() => wn.yj[4671] ?? wn.yk(4671, 99641, 11);

		public static string Text4672() => wn.yj[4672] ?? wn.yk(4672, 99652, 14);

		public static string Text4673() => wn.yj[4673] ?? wn.yk(4673, 99666, 13);

		public static string Text4674() => wn.yj[4674] ?? wn.yk(4674, 99679, 10);

		public static string Text4675() => wn.yj[4675] ?? wn.yk(4675, 99689, 18);

		public static string Text4676() => wn.yj[4676] ?? wn.yk(4676, 99707, 8);

		public static string Text4677() => wn.yj[4677] ?? wn.yk(4677, 99715, 17);

		public static string Text4678() => wn.yj[4678] ?? wn.yk(4678, 99732, 17);

		/// <summary>
		/// Text4679 passes 26 from 99749, reaching 99775 for Text4680, whose 15 leads to Text4681's
		/// 99790.
		/// </summary>
		public static string Text4679() => wn.yj[4679] ?? wn.yk(4679, 99749, 26);

		public static string Text4680() => wn.yj[4680] ?? wn.yk(4680, 99775, 15);

		/// <summary>
		/// Text4681 is the highest slot here; its pair (99790, 19) ends at 99809. Keeping the chain
		/// unbroken would mean a following slot with a second argument of 99809, and yj's indexer
		/// must accept slot numbers up to 4681.
		/// </summary>
		public static string Text4681() => wn.yj[4681] ?? wn.yk(4681, 99790, 19);
	}
}
