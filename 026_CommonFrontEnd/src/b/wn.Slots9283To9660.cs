/*
 * Gives 378 static accessors, GetString9283 through GetString9660, each tied to one fixed slot
 * number. Each accessor reads yj at its slot and returns that element when it is non-null. Only
 * when the element is null does it call yk with three integer constants and return yk's result.
 * The first constant always repeats the slot number. The second constant of each call equals the
 * previous call's second plus third constants, so the calls form one unbroken, strictly rising
 * chain from 241061 to 251230. No accessor writes to yj or calls another, so the order of calls
 * does not matter here.
 */
namespace b;

internal partial class wn
{
	/// <summary>
	/// Every accessor below follows this pattern. yj is indexed with 9283, and when that element is
	/// non-null it is returned at once. Because ?? short-circuits, yk is not called on that path
	/// and its three arguments are never used.
	/// </summary>
	public static string GetString9283()
	{
		// Any exception from the yj indexer or from yk reaches the caller unchanged. The ?? also
		// passes yk's result through untouched, so a null from yk comes back to the caller as
		// null. The chain of second arguments starts here at 241061.
		return yj[9283] ?? yk(9283, 241061, 9);
	}

	/// <summary>
	/// This shows one link of the chain. GetString9283 passes 241061 and 9, and 241061 + 9 =
	/// 241070, which is this call's second argument.
	/// </summary>
	public static string GetString9284()
	{
		return yj[9284] ?? yk(9284, 241070, 8);
	}

	/// <summary>
	/// Nothing in this method stores into yj. Whether a later call skips yk therefore depends only
	/// on the value held at yj[9285] when that call runs.
	/// </summary>
	public static string GetString9285()
	{
		return yj[9285] ?? yk(9285, 241078, 17);
	}

	/// <summary>
	/// The third arguments from GetString9283 through GetString9303 repeat 9, 8, 17 for seven
	/// rounds. Each round moves the second argument on by 34. For example, 241061 + 34 gives the
	/// 241095 used here.
	/// </summary>
	public static string GetString9286()
	{
		return yj[9286] ?? yk(9286, 241095, 9);
	}

	public static string GetString9287()
	{
		return yj[9287] ?? yk(9287, 241104, 8);
	}

	public static string GetString9288()
	{
		return yj[9288] ?? yk(9288, 241112, 17);
	}

	public static string GetString9289()
	{
		return yj[9289] ?? yk(9289, 241129, 9);
	}

	public static string GetString9290()
	{
		return yj[9290] ?? yk(9290, 241138, 8);
	}

	public static string GetString9291()
	{
		return yj[9291] ?? yk(9291, 241146, 17);
	}

	/// <summary>
	/// This call is the fourth round of the 9, 8, 17 pattern. It lands on 241061 + 3 × 34 = 241163,
	/// which matches the constant passed here.
	/// </summary>
	public static string GetString9292()
	{
		return yj[9292] ?? yk(9292, 241163, 9);
	}

	public static string GetString9293()
	{
		return yj[9293] ?? yk(9293, 241172, 8);
	}

	public static string GetString9294()
	{
		return yj[9294] ?? yk(9294, 241180, 17);
	}

	public static string GetString9295()
	{
		return yj[9295] ?? yk(9295, 241197, 9);
	}

	public static string GetString9296()
	{
		return yj[9296] ?? yk(9296, 241206, 8);
	}

	public static string GetString9297()
	{
		return yj[9297] ?? yk(9297, 241214, 17);
	}

	public static string GetString9298()
	{
		return yj[9298] ?? yk(9298, 241231, 9);
	}

	public static string GetString9299()
	{
		return yj[9299] ?? yk(9299, 241240, 8);
	}

	public static string GetString9300()
	{
		return yj[9300] ?? yk(9300, 241248, 17);
	}

	public static string GetString9301()
	{
		return yj[9301] ?? yk(9301, 241265, 9);
	}

	public static string GetString9302()
	{
		return yj[9302] ?? yk(9302, 241274, 8);
	}

	/// <summary>
	/// This call closes the seven rounds: 241061 + 6 × 34 = 241265 for GetString9301, then +9 and
	/// +8 reach 241282 here. With its 17 added, the next call starts at 241299.
	/// </summary>
	public static string GetString9303()
	{
		return yj[9303] ?? yk(9303, 241282, 17);
	}

	/// <summary>
	/// This is the first call outside the repeating rounds. 241282 + 17 = 241299, and the 30 passed
	/// here moves the next call to 241329.
	/// </summary>
	public static string GetString9304()
	{
		return yj[9304] ?? yk(9304, 241299, 30);
	}

	/// <summary>
	/// The slot number appears twice in every body, as the yj index and as yk's first argument. In
	/// every method shown the two are equal, so an edit to one should be matched in the other to
	/// keep that equality.
	/// </summary>
	public static string GetString9305()
	{
		return yj[9305] ?? yk(9305, 241329, 10);
	}

	public static string GetString9306()
	{
		return yj[9306] ?? yk(9306, 241339, 35);
	}

	/// <summary>
	/// This call passes a larger third argument of 55. It lifts the chain from 241374 to 241429,
	/// which GetString9308 uses.
	/// </summary>
	public static string GetString9307()
	{
		return yj[9307] ?? yk(9307, 241374, 55);
	}

	public static string GetString9308()
	{
		return yj[9308] ?? yk(9308, 241429, 32);
	}

	public static string GetString9309()
	{
		return yj[9309] ?? yk(9309, 241461, 8);
	}

	/// <summary>
	/// A third argument of 3 still follows the rule: 241469 + 3 = 241472 for GetString9311.
	/// </summary>
	public static string GetString9310()
	{
		return yj[9310] ?? yk(9310, 241469, 3);
	}

	public static string GetString9311()
	{
		return yj[9311] ?? yk(9311, 241472, 11);
	}

	public static string GetString9312()
	{
		return yj[9312] ?? yk(9312, 241483, 40);
	}

	/// <summary>
	/// Two small steps in a row follow here. 241523 + 3 gives 241526 for GetString9314, and its 2
	/// gives 241528 for GetString9315.
	/// </summary>
	public static string GetString9313()
	{
		return yj[9313] ?? yk(9313, 241523, 3);
	}

	public static string GetString9314()
	{
		return yj[9314] ?? yk(9314, 241526, 2);
	}

	public static string GetString9315()
	{
		return yj[9315] ?? yk(9315, 241528, 6);
	}

	public static string GetString9316()
	{
		return yj[9316] ?? yk(9316, 241534, 6);
	}

	public static string GetString9317()
	{
		return yj[9317] ?? yk(9317, 241540, 6);
	}

	public static string GetString9318()
	{
		return yj[9318] ?? yk(9318, 241546, 2);
	}

	public static string GetString9319()
	{
		return yj[9319] ?? yk(9319, 241548, 32);
	}

	public static string GetString9320()
	{
		return yj[9320] ?? yk(9320, 241580, 7);
	}

	public static string GetString9321()
	{
		return yj[9321] ?? yk(9321, 241587, 7);
	}

	public static string GetString9322()
	{
		return yj[9322] ?? yk(9322, 241594, 35);
	}

	public static string GetString9323()
	{
		return yj[9323] ?? yk(9323, 241629, 6);
	}

	public static string GetString9324()
	{
		return yj[9324] ?? yk(9324, 241635, 6);
	}

	public static string GetString9325()
	{
		return yj[9325] ?? yk(9325, 241641, 33);
	}

	public static string GetString9326()
	{
		return yj[9326] ?? yk(9326, 241674, 27);
	}

	public static string GetString9327()
	{
		return yj[9327] ?? yk(9327, 241701, 6);
	}

	public static string GetString9328()
	{
		return yj[9328] ?? yk(9328, 241707, 26);
	}

	public static string GetString9329()
	{
		return yj[9329] ?? yk(9329, 241733, 16);
	}

	/// <summary>
	/// GetString9330, GetString9331 and GetString9332 all pass 8. Their second arguments step
	/// evenly through 241749, 241757 and 241765, reaching 241773 for GetString9333.
	/// </summary>
	public static string GetString9330()
	{
		return yj[9330] ?? yk(9330, 241749, 8);
	}

	public static string GetString9331()
	{
		return yj[9331] ?? yk(9331, 241757, 8);
	}

	public static string GetString9332()
	{
		return yj[9332] ?? yk(9332, 241765, 8);
	}

	public static string GetString9333()
	{
		return yj[9333] ?? yk(9333, 241773, 12);
	}

	public static string GetString9334()
	{
		return yj[9334] ?? yk(9334, 241785, 9);
	}

	public static string GetString9335()
	{
		return yj[9335] ?? yk(9335, 241794, 9);
	}

	public static string GetString9336()
	{
		return yj[9336] ?? yk(9336, 241803, 18);
	}

	public static string GetString9337()
	{
		return yj[9337] ?? yk(9337, 241821, 27);
	}

	public static string GetString9338()
	{
		return yj[9338] ?? yk(9338, 241848, 21);
	}

	public static string GetString9339()
	{
		return yj[9339] ?? yk(9339, 241869, 30);
	}

	public static string GetString9340()
	{
		return yj[9340] ?? yk(9340, 241899, 33);
	}

	public static string GetString9341()
	{
		return yj[9341] ?? yk(9341, 241932, 13);
	}

	public static string GetString9342()
	{
		return yj[9342] ?? yk(9342, 241945, 11);
	}

	public static string GetString9343()
	{
		return yj[9343] ?? yk(9343, 241956, 15);
	}

	/// <summary>
	/// A third argument of 58 moves the chain from 241971 to 242029, the value GetString9345
	/// passes.
	/// </summary>
	public static string GetString9344()
	{
		return yj[9344] ?? yk(9344, 241971, 58);
	}

	public static string GetString9345()
	{
		return yj[9345] ?? yk(9345, 242029, 29);
	}

	public static string GetString9346()
	{
		return yj[9346] ?? yk(9346, 242058, 10);
	}

	public static string GetString9347()
	{
		return yj[9347] ?? yk(9347, 242068, 8);
	}

	public static string GetString9348()
	{
		return yj[9348] ?? yk(9348, 242076, 14);
	}

	/// <summary>
	/// 242090 + 43 = 242133, the second argument of GetString9350.
	/// </summary>
	public static string GetString9349()
	{
		return yj[9349] ?? yk(9349, 242090, 43);
	}

	public static string GetString9350()
	{
		return yj[9350] ?? yk(9350, 242133, 26);
	}

	public static string GetString9351()
	{
		return yj[9351] ?? yk(9351, 242159, 13);
	}

	public static string GetString9352()
	{
		return yj[9352] ?? yk(9352, 242172, 16);
	}

	public static string GetString9353()
	{
		return yj[9353] ?? yk(9353, 242188, 33);
	}

	public static string GetString9354()
	{
		return yj[9354] ?? yk(9354, 242221, 29);
	}

	public static string GetString9355()
	{
		return yj[9355] ?? yk(9355, 242250, 23);
	}

	public static string GetString9356()
	{
		return yj[9356] ?? yk(9356, 242273, 29);
	}

	public static string GetString9357()
	{
		return yj[9357] ?? yk(9357, 242302, 18);
	}

	public static string GetString9358()
	{
		return yj[9358] ?? yk(9358, 242320, 20);
	}

	public static string GetString9359()
	{
		return yj[9359] ?? yk(9359, 242340, 21);
	}

	public static string GetString9360()
	{
		return yj[9360] ?? yk(9360, 242361, 29);
	}

	public static string GetString9361()
	{
		return yj[9361] ?? yk(9361, 242390, 17);
	}

	public static string GetString9362()
	{
		return yj[9362] ?? yk(9362, 242407, 26);
	}

	public static string GetString9363()
	{
		return yj[9363] ?? yk(9363, 242433, 27);
	}

	/// <summary>
	/// A third argument of 4 advances the chain only from 242460 to 242464 for GetString9365.
	/// </summary>
	public static string GetString9364()
	{
		return yj[9364] ?? yk(9364, 242460, 4);
	}

	public static string GetString9365()
	{
		return yj[9365] ?? yk(9365, 242464, 22);
	}

	public static string GetString9366()
	{
		return yj[9366] ?? yk(9366, 242486, 25);
	}

	public static string GetString9367()
	{
		return yj[9367] ?? yk(9367, 242511, 33);
	}

	public static string GetString9368()
	{
		return yj[9368] ?? yk(9368, 242544, 17);
	}

	public static string GetString9369()
	{
		return yj[9369] ?? yk(9369, 242561, 16);
	}

	/// <summary>
	/// 242577 + 3 gives 242580 for GetString9371. Short steps like this sit between longer ones
	/// such as the 24 that follows.
	/// </summary>
	public static string GetString9370()
	{
		return yj[9370] ?? yk(9370, 242577, 3);
	}

	public static string GetString9371()
	{
		return yj[9371] ?? yk(9371, 242580, 24);
	}

	public static string GetString9372()
	{
		return yj[9372] ?? yk(9372, 242604, 18);
	}

	public static string GetString9373()
	{
		return yj[9373] ?? yk(9373, 242622, 11);
	}

	public static string GetString9374()
	{
		return yj[9374] ?? yk(9374, 242633, 13);
	}

	public static string GetString9375()
	{
		return yj[9375] ?? yk(9375, 242646, 11);
	}

	public static string GetString9376()
	{
		return yj[9376] ?? yk(9376, 242657, 10);
	}

	public static string GetString9377()
	{
		return yj[9377] ?? yk(9377, 242667, 17);
	}

	public static string GetString9378()
	{
		return yj[9378] ?? yk(9378, 242684, 19);
	}

	public static string GetString9379()
	{
		return yj[9379] ?? yk(9379, 242703, 21);
	}

	public static string GetString9380()
	{
		return yj[9380] ?? yk(9380, 242724, 21);
	}

	public static string GetString9381()
	{
		return yj[9381] ?? yk(9381, 242745, 13);
	}

	public static string GetString9382()
	{
		return yj[9382] ?? yk(9382, 242758, 14);
	}

	public static string GetString9383()
	{
		return yj[9383] ?? yk(9383, 242772, 16);
	}

	/// <summary>
	/// GetString9384 and GetString9385 each pass 9. The chain goes 242788, 242797 and then 242806
	/// for GetString9386.
	/// </summary>
	public static string GetString9384()
	{
		return yj[9384] ?? yk(9384, 242788, 9);
	}

	public static string GetString9385()
	{
		return yj[9385] ?? yk(9385, 242797, 9);
	}

	public static string GetString9386()
	{
		return yj[9386] ?? yk(9386, 242806, 13);
	}

	public static string GetString9387()
	{
		return yj[9387] ?? yk(9387, 242819, 20);
	}

	public static string GetString9388()
	{
		return yj[9388] ?? yk(9388, 242839, 22);
	}

	public static string GetString9389()
	{
		return yj[9389] ?? yk(9389, 242861, 24);
	}

	public static string GetString9390()
	{
		return yj[9390] ?? yk(9390, 242885, 18);
	}

	public static string GetString9391()
	{
		return yj[9391] ?? yk(9391, 242903, 13);
	}

	public static string GetString9392()
	{
		return yj[9392] ?? yk(9392, 242916, 19);
	}

	public static string GetString9393()
	{
		return yj[9393] ?? yk(9393, 242935, 17);
	}

	public static string GetString9394()
	{
		return yj[9394] ?? yk(9394, 242952, 25);
	}

	public static string GetString9395()
	{
		return yj[9395] ?? yk(9395, 242977, 25);
	}

	public static string GetString9396()
	{
		return yj[9396] ?? yk(9396, 243002, 13);
	}

	public static string GetString9397()
	{
		return yj[9397] ?? yk(9397, 243015, 30);
	}

	public static string GetString9398()
	{
		return yj[9398] ?? yk(9398, 243045, 20);
	}

	public static string GetString9399()
	{
		return yj[9399] ?? yk(9399, 243065, 18);
	}

	public static string GetString9400()
	{
		return yj[9400] ?? yk(9400, 243083, 21);
	}

	public static string GetString9401()
	{
		return yj[9401] ?? yk(9401, 243104, 21);
	}

	public static string GetString9402()
	{
		return yj[9402] ?? yk(9402, 243125, 28);
	}

	public static string GetString9403()
	{
		return yj[9403] ?? yk(9403, 243153, 19);
	}

	public static string GetString9404()
	{
		return yj[9404] ?? yk(9404, 243172, 23);
	}

	public static string GetString9405()
	{
		return yj[9405] ?? yk(9405, 243195, 16);
	}

	public static string GetString9406()
	{
		return yj[9406] ?? yk(9406, 243211, 15);
	}

	public static string GetString9407()
	{
		return yj[9407] ?? yk(9407, 243226, 10);
	}

	public static string GetString9408()
	{
		return yj[9408] ?? yk(9408, 243236, 13);
	}

	public static string GetString9409()
	{
		return yj[9409] ?? yk(9409, 243249, 15);
	}

	public static string GetString9410()
	{
		return yj[9410] ?? yk(9410, 243264, 18);
	}

	public static string GetString9411()
	{
		return yj[9411] ?? yk(9411, 243282, 16);
	}

	public static string GetString9412()
	{
		return yj[9412] ?? yk(9412, 243298, 18);
	}

	public static string GetString9413()
	{
		return yj[9413] ?? yk(9413, 243316, 13);
	}

	/// <summary>
	/// 243329 + 5 = 243334 for GetString9415.
	/// </summary>
	public static string GetString9414()
	{
		return yj[9414] ?? yk(9414, 243329, 5);
	}

	public static string GetString9415()
	{
		return yj[9415] ?? yk(9415, 243334, 28);
	}

	public static string GetString9416()
	{
		return yj[9416] ?? yk(9416, 243362, 16);
	}

	/// <summary>
	/// The smallest third argument here is 1, and the chain moves by exactly that much: from 243378
	/// to 243379 for GetString9418. No third argument in this range is zero, so no two calls share
	/// a second argument.
	/// </summary>
	public static string GetString9417()
	{
		return yj[9417] ?? yk(9417, 243378, 1);
	}

	public static string GetString9418()
	{
		return yj[9418] ?? yk(9418, 243379, 23);
	}

	public static string GetString9419()
	{
		return yj[9419] ?? yk(9419, 243402, 24);
	}

	public static string GetString9420()
	{
		return yj[9420] ?? yk(9420, 243426, 19);
	}

	public static string GetString9421()
	{
		return yj[9421] ?? yk(9421, 243445, 19);
	}

	public static string GetString9422()
	{
		return yj[9422] ?? yk(9422, 243464, 19);
	}

	public static string GetString9423()
	{
		return yj[9423] ?? yk(9423, 243483, 6);
	}

	public static string GetString9424()
	{
		return yj[9424] ?? yk(9424, 243489, 7);
	}

	public static string GetString9425()
	{
		return yj[9425] ?? yk(9425, 243496, 26);
	}

	/// <summary>
	/// A third argument of 62 moves the chain from 243522 to 243584 for GetString9427.
	/// </summary>
	public static string GetString9426()
	{
		return yj[9426] ?? yk(9426, 243522, 62);
	}

	public static string GetString9427()
	{
		return yj[9427] ?? yk(9427, 243584, 30);
	}

	public static string GetString9428()
	{
		return yj[9428] ?? yk(9428, 243614, 38);
	}

	public static string GetString9429()
	{
		return yj[9429] ?? yk(9429, 243652, 6);
	}

	public static string GetString9430()
	{
		return yj[9430] ?? yk(9430, 243658, 20);
	}

	public static string GetString9431()
	{
		return yj[9431] ?? yk(9431, 243678, 19);
	}

	/// <summary>
	/// 243697 + 51 = 243748 for GetString9433.
	/// </summary>
	public static string GetString9432()
	{
		return yj[9432] ?? yk(9432, 243697, 51);
	}

	public static string GetString9433()
	{
		return yj[9433] ?? yk(9433, 243748, 10);
	}

	public static string GetString9434()
	{
		return yj[9434] ?? yk(9434, 243758, 13);
	}

	public static string GetString9435()
	{
		return yj[9435] ?? yk(9435, 243771, 34);
	}

	public static string GetString9436()
	{
		return yj[9436] ?? yk(9436, 243805, 18);
	}

	public static string GetString9437()
	{
		return yj[9437] ?? yk(9437, 243823, 17);
	}

	/// <summary>
	/// This call opens a group of four calls with third arguments 184, 183, 156 and 152. Together
	/// they take the chain from 243840 to 244515 (a total of 675). The same shape appears again at
	/// GetString9453 and GetString9468, with each value 4 lower than in the group before.
	/// </summary>
	public static string GetString9438()
	{
		return yj[9438] ?? yk(9438, 243840, 184);
	}

	public static string GetString9439()
	{
		return yj[9439] ?? yk(9439, 244024, 183);
	}

	public static string GetString9440()
	{
		return yj[9440] ?? yk(9440, 244207, 156);
	}

	public static string GetString9441()
	{
		return yj[9441] ?? yk(9441, 244363, 152);
	}

	public static string GetString9442()
	{
		return yj[9442] ?? yk(9442, 244515, 16);
	}

	public static string GetString9443()
	{
		return yj[9443] ?? yk(9443, 244531, 17);
	}

	public static string GetString9444()
	{
		return yj[9444] ?? yk(9444, 244548, 10);
	}

	public static string GetString9445()
	{
		return yj[9445] ?? yk(9445, 244558, 29);
	}

	public static string GetString9446()
	{
		return yj[9446] ?? yk(9446, 244587, 22);
	}

	public static string GetString9447()
	{
		return yj[9447] ?? yk(9447, 244609, 25);
	}

	public static string GetString9448()
	{
		return yj[9448] ?? yk(9448, 244634, 21);
	}

	public static string GetString9449()
	{
		return yj[9449] ?? yk(9449, 244655, 19);
	}

	public static string GetString9450()
	{
		return yj[9450] ?? yk(9450, 244674, 21);
	}

	/// <summary>
	/// 244695 + 67 gives 244762 for GetString9452. That is the call just before the second
	/// four-call group.
	/// </summary>
	public static string GetString9451()
	{
		return yj[9451] ?? yk(9451, 244695, 67);
	}

	public static string GetString9452()
	{
		return yj[9452] ?? yk(9452, 244762, 28);
	}

	/// <summary>
	/// This is the second four-call group, with third arguments 180, 179, 152 and 148. They add up
	/// to 659, which moves the chain from 244790 to 245449 for GetString9457.
	/// </summary>
	public static string GetString9453()
	{
		return yj[9453] ?? yk(9453, 244790, 180);
	}

	public static string GetString9454()
	{
		return yj[9454] ?? yk(9454, 244970, 179);
	}

	public static string GetString9455()
	{
		return yj[9455] ?? yk(9455, 245149, 152);
	}

	public static string GetString9456()
	{
		return yj[9456] ?? yk(9456, 245301, 148);
	}

	public static string GetString9457()
	{
		return yj[9457] ?? yk(9457, 245449, 21);
	}

	/// <summary>
	/// 245470 + 65 = 245535 for GetString9459.
	/// </summary>
	public static string GetString9458()
	{
		return yj[9458] ?? yk(9458, 245470, 65);
	}

	public static string GetString9459()
	{
		return yj[9459] ?? yk(9459, 245535, 31);
	}

	public static string GetString9460()
	{
		return yj[9460] ?? yk(9460, 245566, 35);
	}

	public static string GetString9461()
	{
		return yj[9461] ?? yk(9461, 245601, 11);
	}

	public static string GetString9462()
	{
		return yj[9462] ?? yk(9462, 245612, 26);
	}

	public static string GetString9463()
	{
		return yj[9463] ?? yk(9463, 245638, 14);
	}

	public static string GetString9464()
	{
		return yj[9464] ?? yk(9464, 245652, 6);
	}

	/// <summary>
	/// A third argument of 91 takes the chain from 245658 to 245749. GetString9466 then starts at
	/// 245749 with a step of only 3.
	/// </summary>
	public static string GetString9465()
	{
		return yj[9465] ?? yk(9465, 245658, 91);
	}

	public static string GetString9466()
	{
		return yj[9466] ?? yk(9466, 245749, 3);
	}

	public static string GetString9467()
	{
		return yj[9467] ?? yk(9467, 245752, 30);
	}

	/// <summary>
	/// This is the last four-call group, with third arguments 176, 175, 148 and 144. They add up to
	/// 643, which moves the chain from 245782 to 246425 for GetString9472.
	/// </summary>
	public static string GetString9468()
	{
		return yj[9468] ?? yk(9468, 245782, 176);
	}

	public static string GetString9469()
	{
		return yj[9469] ?? yk(9469, 245958, 175);
	}

	public static string GetString9470()
	{
		return yj[9470] ?? yk(9470, 246133, 148);
	}

	public static string GetString9471()
	{
		return yj[9471] ?? yk(9471, 246281, 144);
	}

	public static string GetString9472()
	{
		return yj[9472] ?? yk(9472, 246425, 28);
	}

	public static string GetString9473()
	{
		return yj[9473] ?? yk(9473, 246453, 35);
	}

	public static string GetString9474()
	{
		return yj[9474] ?? yk(9474, 246488, 18);
	}

	public static string GetString9475()
	{
		return yj[9475] ?? yk(9475, 246506, 17);
	}

	public static string GetString9476()
	{
		return yj[9476] ?? yk(9476, 246523, 18);
	}

	public static string GetString9477()
	{
		return yj[9477] ?? yk(9477, 246541, 33);
	}

	public static string GetString9478()
	{
		return yj[9478] ?? yk(9478, 246574, 42);
	}

	public static string GetString9479()
	{
		return yj[9479] ?? yk(9479, 246616, 24);
	}

	public static string GetString9480()
	{
		return yj[9480] ?? yk(9480, 246640, 20);
	}

	public static string GetString9481()
	{
		return yj[9481] ?? yk(9481, 246660, 31);
	}

	public static string GetString9482()
	{
		return yj[9482] ?? yk(9482, 246691, 24);
	}

	public static string GetString9483()
	{
		return yj[9483] ?? yk(9483, 246715, 25);
	}

	public static string GetString9484()
	{
		return yj[9484] ?? yk(9484, 246740, 24);
	}

	public static string GetString9485()
	{
		return yj[9485] ?? yk(9485, 246764, 17);
	}

	public static string GetString9486()
	{
		return yj[9486] ?? yk(9486, 246781, 25);
	}

	public static string GetString9487()
	{
		return yj[9487] ?? yk(9487, 246806, 22);
	}

	public static string GetString9488()
	{
		return yj[9488] ?? yk(9488, 246828, 17);
	}

	public static string GetString9489()
	{
		return yj[9489] ?? yk(9489, 246845, 16);
	}

	public static string GetString9490()
	{
		return yj[9490] ?? yk(9490, 246861, 11);
	}

	public static string GetString9491()
	{
		return yj[9491] ?? yk(9491, 246872, 23);
	}

	public static string GetString9492()
	{
		return yj[9492] ?? yk(9492, 246895, 21);
	}

	public static string GetString9493()
	{
		return yj[9493] ?? yk(9493, 246916, 23);
	}

	public static string GetString9494()
	{
		return yj[9494] ?? yk(9494, 246939, 26);
	}

	public static string GetString9495()
	{
		return yj[9495] ?? yk(9495, 246965, 14);
	}

	public static string GetString9496()
	{
		return yj[9496] ?? yk(9496, 246979, 11);
	}

	public static string GetString9497()
	{
		return yj[9497] ?? yk(9497, 246990, 18);
	}

	public static string GetString9498()
	{
		return yj[9498] ?? yk(9498, 247008, 16);
	}

	public static string GetString9499()
	{
		return yj[9499] ?? yk(9499, 247024, 18);
	}

	public static string GetString9500()
	{
		return yj[9500] ?? yk(9500, 247042, 11);
	}

	/// <summary>
	/// GetString9501 and GetString9502 each pass 5. The chain goes 247053, 247058 and then 247063.
	/// </summary>
	public static string GetString9501()
	{
		return yj[9501] ?? yk(9501, 247053, 5);
	}

	public static string GetString9502()
	{
		return yj[9502] ?? yk(9502, 247058, 5);
	}

	public static string GetString9503()
	{
		return yj[9503] ?? yk(9503, 247063, 13);
	}

	public static string GetString9504()
	{
		return yj[9504] ?? yk(9504, 247076, 12);
	}

	public static string GetString9505()
	{
		return yj[9505] ?? yk(9505, 247088, 13);
	}

	public static string GetString9506()
	{
		return yj[9506] ?? yk(9506, 247101, 13);
	}

	public static string GetString9507()
	{
		return yj[9507] ?? yk(9507, 247114, 6);
	}

	public static string GetString9508()
	{
		return yj[9508] ?? yk(9508, 247120, 15);
	}

	public static string GetString9509()
	{
		return yj[9509] ?? yk(9509, 247135, 16);
	}

	public static string GetString9510()
	{
		return yj[9510] ?? yk(9510, 247151, 18);
	}

	public static string GetString9511()
	{
		return yj[9511] ?? yk(9511, 247169, 16);
	}

	public static string GetString9512()
	{
		return yj[9512] ?? yk(9512, 247185, 13);
	}

	public static string GetString9513()
	{
		return yj[9513] ?? yk(9513, 247198, 10);
	}

	public static string GetString9514()
	{
		return yj[9514] ?? yk(9514, 247208, 11);
	}

	public static string GetString9515()
	{
		return yj[9515] ?? yk(9515, 247219, 17);
	}

	public static string GetString9516()
	{
		return yj[9516] ?? yk(9516, 247236, 6);
	}

	public static string GetString9517()
	{
		return yj[9517] ?? yk(9517, 247242, 9);
	}

	public static string GetString9518()
	{
		return yj[9518] ?? yk(9518, 247251, 17);
	}

	public static string GetString9519()
	{
		return yj[9519] ?? yk(9519, 247268, 12);
	}

	public static string GetString9520()
	{
		return yj[9520] ?? yk(9520, 247280, 10);
	}

	public static string GetString9521()
	{
		return yj[9521] ?? yk(9521, 247290, 25);
	}

	/// <summary>
	/// A run of large steps starts here: 64, 61, 64, 65, 77, 38 and 74. Together they add 443,
	/// taking the chain from 247315 to 247758 for GetString9529.
	/// </summary>
	public static string GetString9522()
	{
		return yj[9522] ?? yk(9522, 247315, 64);
	}

	public static string GetString9523()
	{
		return yj[9523] ?? yk(9523, 247379, 61);
	}

	public static string GetString9524()
	{
		return yj[9524] ?? yk(9524, 247440, 64);
	}

	public static string GetString9525()
	{
		return yj[9525] ?? yk(9525, 247504, 65);
	}

	public static string GetString9526()
	{
		return yj[9526] ?? yk(9526, 247569, 77);
	}

	public static string GetString9527()
	{
		return yj[9527] ?? yk(9527, 247646, 38);
	}

	public static string GetString9528()
	{
		return yj[9528] ?? yk(9528, 247684, 74);
	}

	public static string GetString9529()
	{
		return yj[9529] ?? yk(9529, 247758, 21);
	}

	/// <summary>
	/// The third arguments alternate 7, 19, 7, 19 from GetString9530 to GetString9533. The chain
	/// goes 247779, 247786, 247805 and 247812, then reaches 247831.
	/// </summary>
	public static string GetString9530()
	{
		return yj[9530] ?? yk(9530, 247779, 7);
	}

	public static string GetString9531()
	{
		return yj[9531] ?? yk(9531, 247786, 19);
	}

	public static string GetString9532()
	{
		return yj[9532] ?? yk(9532, 247805, 7);
	}

	public static string GetString9533()
	{
		return yj[9533] ?? yk(9533, 247812, 19);
	}

	public static string GetString9534()
	{
		return yj[9534] ?? yk(9534, 247831, 55);
	}

	public static string GetString9535()
	{
		return yj[9535] ?? yk(9535, 247886, 7);
	}

	public static string GetString9536()
	{
		return yj[9536] ?? yk(9536, 247893, 10);
	}

	public static string GetString9537()
	{
		return yj[9537] ?? yk(9537, 247903, 26);
	}

	public static string GetString9538()
	{
		return yj[9538] ?? yk(9538, 247929, 11);
	}

	public static string GetString9539()
	{
		return yj[9539] ?? yk(9539, 247940, 14);
	}

	public static string GetString9540()
	{
		return yj[9540] ?? yk(9540, 247954, 28);
	}

	public static string GetString9541()
	{
		return yj[9541] ?? yk(9541, 247982, 36);
	}

	public static string GetString9542()
	{
		return yj[9542] ?? yk(9542, 248018, 17);
	}

	public static string GetString9543()
	{
		return yj[9543] ?? yk(9543, 248035, 22);
	}

	public static string GetString9544()
	{
		return yj[9544] ?? yk(9544, 248057, 22);
	}

	public static string GetString9545()
	{
		return yj[9545] ?? yk(9545, 248079, 25);
	}

	public static string GetString9546()
	{
		return yj[9546] ?? yk(9546, 248104, 16);
	}

	public static string GetString9547()
	{
		return yj[9547] ?? yk(9547, 248120, 36);
	}

	public static string GetString9548()
	{
		return yj[9548] ?? yk(9548, 248156, 40);
	}

	/// <summary>
	/// 248196 + 121 = 248317, the value GetString9550 passes.
	/// </summary>
	public static string GetString9549()
	{
		return yj[9549] ?? yk(9549, 248196, 121);
	}

	/// <summary>
	/// Five accessors in a row, GetString9550 to GetString9554, all pass 7. Their second arguments
	/// step evenly from 248317 to 248345, and GetString9555 starts at 248352.
	/// </summary>
	public static string GetString9550()
	{
		return yj[9550] ?? yk(9550, 248317, 7);
	}

	public static string GetString9551()
	{
		return yj[9551] ?? yk(9551, 248324, 7);
	}

	public static string GetString9552()
	{
		return yj[9552] ?? yk(9552, 248331, 7);
	}

	public static string GetString9553()
	{
		return yj[9553] ?? yk(9553, 248338, 7);
	}

	public static string GetString9554()
	{
		return yj[9554] ?? yk(9554, 248345, 7);
	}

	public static string GetString9555()
	{
		return yj[9555] ?? yk(9555, 248352, 34);
	}

	/// <summary>
	/// 248386 + 88 = 248474 for GetString9557.
	/// </summary>
	public static string GetString9556()
	{
		return yj[9556] ?? yk(9556, 248386, 88);
	}

	public static string GetString9557()
	{
		return yj[9557] ?? yk(9557, 248474, 30);
	}

	public static string GetString9558()
	{
		return yj[9558] ?? yk(9558, 248504, 45);
	}

	public static string GetString9559()
	{
		return yj[9559] ?? yk(9559, 248549, 15);
	}

	public static string GetString9560()
	{
		return yj[9560] ?? yk(9560, 248564, 5);
	}

	public static string GetString9561()
	{
		return yj[9561] ?? yk(9561, 248569, 16);
	}

	/// <summary>
	/// This call has the largest third argument in the range, 279. It moves the chain from 248585
	/// to 248864 for GetString9563.
	/// </summary>
	public static string GetString9562()
	{
		return yj[9562] ?? yk(9562, 248585, 279);
	}

	public static string GetString9563()
	{
		return yj[9563] ?? yk(9563, 248864, 6);
	}

	public static string GetString9564()
	{
		return yj[9564] ?? yk(9564, 248870, 7);
	}

	public static string GetString9565()
	{
		return yj[9565] ?? yk(9565, 248877, 6);
	}

	public static string GetString9566()
	{
		return yj[9566] ?? yk(9566, 248883, 28);
	}

	public static string GetString9567()
	{
		return yj[9567] ?? yk(9567, 248911, 17);
	}

	/// <summary>
	/// GetString9568 and GetString9569 each pass 31. The chain goes 248928, 248959 and then 248990.
	/// </summary>
	public static string GetString9568()
	{
		return yj[9568] ?? yk(9568, 248928, 31);
	}

	public static string GetString9569()
	{
		return yj[9569] ?? yk(9569, 248959, 31);
	}

	public static string GetString9570()
	{
		return yj[9570] ?? yk(9570, 248990, 23);
	}

	public static string GetString9571()
	{
		return yj[9571] ?? yk(9571, 249013, 31);
	}

	public static string GetString9572()
	{
		return yj[9572] ?? yk(9572, 249044, 27);
	}

	public static string GetString9573()
	{
		return yj[9573] ?? yk(9573, 249071, 26);
	}

	public static string GetString9574()
	{
		return yj[9574] ?? yk(9574, 249097, 19);
	}

	public static string GetString9575()
	{
		return yj[9575] ?? yk(9575, 249116, 25);
	}

	public static string GetString9576()
	{
		return yj[9576] ?? yk(9576, 249141, 17);
	}

	public static string GetString9577()
	{
		return yj[9577] ?? yk(9577, 249158, 7);
	}

	public static string GetString9578()
	{
		return yj[9578] ?? yk(9578, 249165, 30);
	}

	public static string GetString9579()
	{
		return yj[9579] ?? yk(9579, 249195, 33);
	}

	public static string GetString9580()
	{
		return yj[9580] ?? yk(9580, 249228, 22);
	}

	public static string GetString9581()
	{
		return yj[9581] ?? yk(9581, 249250, 36);
	}

	public static string GetString9582()
	{
		return yj[9582] ?? yk(9582, 249286, 31);
	}

	public static string GetString9583()
	{
		return yj[9583] ?? yk(9583, 249317, 35);
	}

	public static string GetString9584()
	{
		return yj[9584] ?? yk(9584, 249352, 19);
	}

	public static string GetString9585()
	{
		return yj[9585] ?? yk(9585, 249371, 20);
	}

	public static string GetString9586()
	{
		return yj[9586] ?? yk(9586, 249391, 55);
	}

	public static string GetString9587()
	{
		return yj[9587] ?? yk(9587, 249446, 28);
	}

	public static string GetString9588()
	{
		return yj[9588] ?? yk(9588, 249474, 36);
	}

	public static string GetString9589()
	{
		return yj[9589] ?? yk(9589, 249510, 37);
	}

	public static string GetString9590()
	{
		return yj[9590] ?? yk(9590, 249547, 18);
	}

	public static string GetString9591()
	{
		return yj[9591] ?? yk(9591, 249565, 25);
	}

	public static string GetString9592()
	{
		return yj[9592] ?? yk(9592, 249590, 42);
	}

	public static string GetString9593()
	{
		return yj[9593] ?? yk(9593, 249632, 18);
	}

	public static string GetString9594()
	{
		return yj[9594] ?? yk(9594, 249650, 31);
	}

	public static string GetString9595()
	{
		return yj[9595] ?? yk(9595, 249681, 28);
	}

	public static string GetString9596()
	{
		return yj[9596] ?? yk(9596, 249709, 54);
	}

	public static string GetString9597()
	{
		return yj[9597] ?? yk(9597, 249763, 33);
	}

	public static string GetString9598()
	{
		return yj[9598] ?? yk(9598, 249796, 26);
	}

	public static string GetString9599()
	{
		return yj[9599] ?? yk(9599, 249822, 37);
	}

	public static string GetString9600()
	{
		return yj[9600] ?? yk(9600, 249859, 27);
	}

	public static string GetString9601()
	{
		return yj[9601] ?? yk(9601, 249886, 36);
	}

	public static string GetString9602()
	{
		return yj[9602] ?? yk(9602, 249922, 26);
	}

	public static string GetString9603()
	{
		return yj[9603] ?? yk(9603, 249948, 28);
	}

	public static string GetString9604()
	{
		return yj[9604] ?? yk(9604, 249976, 44);
	}

	public static string GetString9605()
	{
		return yj[9605] ?? yk(9605, 250020, 27);
	}

	public static string GetString9606()
	{
		return yj[9606] ?? yk(9606, 250047, 36);
	}

	public static string GetString9607()
	{
		return yj[9607] ?? yk(9607, 250083, 18);
	}

	public static string GetString9608()
	{
		return yj[9608] ?? yk(9608, 250101, 28);
	}

	/// <summary>
	/// GetString9609 and GetString9610 each pass 44. The chain goes 250129, 250173 and then 250217.
	/// </summary>
	public static string GetString9609()
	{
		return yj[9609] ?? yk(9609, 250129, 44);
	}

	public static string GetString9610()
	{
		return yj[9610] ?? yk(9610, 250173, 44);
	}

	public static string GetString9611()
	{
		return yj[9611] ?? yk(9611, 250217, 19);
	}

	public static string GetString9612()
	{
		return yj[9612] ?? yk(9612, 250236, 47);
	}

	public static string GetString9613()
	{
		return yj[9613] ?? yk(9613, 250283, 26);
	}

	/// <summary>
	/// 250309 + 68 = 250377 for GetString9615.
	/// </summary>
	public static string GetString9614()
	{
		return yj[9614] ?? yk(9614, 250309, 68);
	}

	public static string GetString9615()
	{
		return yj[9615] ?? yk(9615, 250377, 30);
	}

	public static string GetString9616()
	{
		return yj[9616] ?? yk(9616, 250407, 16);
	}

	public static string GetString9617()
	{
		return yj[9617] ?? yk(9617, 250423, 16);
	}

	public static string GetString9618()
	{
		return yj[9618] ?? yk(9618, 250439, 26);
	}

	public static string GetString9619()
	{
		return yj[9619] ?? yk(9619, 250465, 10);
	}

	/// <summary>
	/// Eight accessors, GetString9620 to GetString9627, each pass 14, for 8 × 14 = 112 in total.
	/// The chain goes from 250475 to 250587, where GetString9628 begins.
	/// </summary>
	public static string GetString9620()
	{
		return yj[9620] ?? yk(9620, 250475, 14);
	}

	public static string GetString9621()
	{
		return yj[9621] ?? yk(9621, 250489, 14);
	}

	public static string GetString9622()
	{
		return yj[9622] ?? yk(9622, 250503, 14);
	}

	public static string GetString9623()
	{
		return yj[9623] ?? yk(9623, 250517, 14);
	}

	public static string GetString9624()
	{
		return yj[9624] ?? yk(9624, 250531, 14);
	}

	public static string GetString9625()
	{
		return yj[9625] ?? yk(9625, 250545, 14);
	}

	public static string GetString9626()
	{
		return yj[9626] ?? yk(9626, 250559, 14);
	}

	public static string GetString9627()
	{
		return yj[9627] ?? yk(9627, 250573, 14);
	}

	/// <summary>
	/// Six accessors, GetString9628 to GetString9633, each pass 17, for 6 × 17 = 102 in total. The
	/// chain goes from 250587 to 250689.
	/// </summary>
	public static string GetString9628()
	{
		return yj[9628] ?? yk(9628, 250587, 17);
	}

	public static string GetString9629()
	{
		return yj[9629] ?? yk(9629, 250604, 17);
	}

	public static string GetString9630()
	{
		return yj[9630] ?? yk(9630, 250621, 17);
	}

	public static string GetString9631()
	{
		return yj[9631] ?? yk(9631, 250638, 17);
	}

	public static string GetString9632()
	{
		return yj[9632] ?? yk(9632, 250655, 17);
	}

	public static string GetString9633()
	{
		return yj[9633] ?? yk(9633, 250672, 17);
	}

	/// <summary>
	/// GetString9634 to GetString9636 return to a third argument of 14. Three steps of 14 take the
	/// chain from 250689 to 250731.
	/// </summary>
	public static string GetString9634()
	{
		return yj[9634] ?? yk(9634, 250689, 14);
	}

	public static string GetString9635()
	{
		return yj[9635] ?? yk(9635, 250703, 14);
	}

	public static string GetString9636()
	{
		return yj[9636] ?? yk(9636, 250717, 14);
	}

	public static string GetString9637()
	{
		return yj[9637] ?? yk(9637, 250731, 16);
	}

	public static string GetString9638()
	{
		return yj[9638] ?? yk(9638, 250747, 13);
	}

	public static string GetString9639()
	{
		return yj[9639] ?? yk(9639, 250760, 15);
	}

	public static string GetString9640()
	{
		return yj[9640] ?? yk(9640, 250775, 19);
	}

	public static string GetString9641()
	{
		return yj[9641] ?? yk(9641, 250794, 11);
	}

	public static string GetString9642()
	{
		return yj[9642] ?? yk(9642, 250805, 11);
	}

	public static string GetString9643()
	{
		return yj[9643] ?? yk(9643, 250816, 12);
	}

	public static string GetString9644()
	{
		return yj[9644] ?? yk(9644, 250828, 9);
	}

	public static string GetString9645()
	{
		return yj[9645] ?? yk(9645, 250837, 20);
	}

	public static string GetString9646()
	{
		return yj[9646] ?? yk(9646, 250857, 13);
	}

	public static string GetString9647()
	{
		return yj[9647] ?? yk(9647, 250870, 33);
	}

	public static string GetString9648()
	{
		return yj[9648] ?? yk(9648, 250903, 26);
	}

	public static string GetString9649()
	{
		return yj[9649] ?? yk(9649, 250929, 8);
	}

	public static string GetString9650()
	{
		return yj[9650] ?? yk(9650, 250937, 10);
	}

	public static string GetString9651()
	{
		return yj[9651] ?? yk(9651, 250947, 29);
	}

	public static string GetString9652()
	{
		return yj[9652] ?? yk(9652, 250976, 10);
	}

	public static string GetString9653()
	{
		return yj[9653] ?? yk(9653, 250986, 21);
	}

	public static string GetString9654()
	{
		return yj[9654] ?? yk(9654, 251007, 12);
	}

	public static string GetString9655()
	{
		return yj[9655] ?? yk(9655, 251019, 28);
	}

	/// <summary>
	/// 251047 + 62 = 251109 for GetString9657.
	/// </summary>
	public static string GetString9656()
	{
		return yj[9656] ?? yk(9656, 251047, 62);
	}

	public static string GetString9657()
	{
		return yj[9657] ?? yk(9657, 251109, 10);
	}

	public static string GetString9658()
	{
		return yj[9658] ?? yk(9658, 251119, 13);
	}

	public static string GetString9659()
	{
		return yj[9659] ?? yk(9659, 251132, 37);
	}

	/// <summary>
	/// The chain ends here. 251169 + 61 = 251230, so the whole range of second arguments runs
	/// 251230 − 241061 = 10169, which equals the sum of every third argument passed in this class
	/// part. Changing any second or third argument would break continuity with later calls unless
	/// every following second argument is shifted by the same amount.
	/// </summary>
	public static string GetString9660()
	{
		return yj[9660] ?? yk(9660, 251169, 61);
	}
}
