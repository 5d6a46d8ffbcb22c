/*
 * Maps slots 8901 through 9282 of the partial class wn to 382 static, parameterless string
 * accessors, one per slot in ascending order. Each accessor returns the element of yj at its own
 * slot when that element is not null, and otherwise returns whatever yk gives for the slot number
 * and two more integers. The two extra integers form one unbroken chain across the file: each
 * call's second argument equals the previous call's second plus its third. The chain starts at
 * 226570 and ends at 241061, a span of 14491.
 */
namespace b
{
    internal partial class wn
    {
        /// <summary>
        /// Slot 8901 opens the chain: yk receives 8901, 226570 and 11, and 226570 + 11 = 226581 is
        /// exactly the second argument of the next accessor. Because of the ?? operator, yk is
        /// reached only when yj[8901] evaluates to null; a non-null element is returned directly
        /// without calling yk.
        /// </summary>
        public static string 쌉쌉() => yj[8901] ?? yk(8901, 226570, 11);
        
        /// <summary>
        /// The slot number appears twice in every accessor, as the yj index and as yk's first
        /// argument, and the two always match (8902 and 8902 here). Editing one without the other
        /// would make the null test and the fallback refer to different slots.
        /// </summary>
        public static string 쌉싍() => yj[8902] ?? yk(8902, 226581, 8);
        
        /// <summary>
        /// A third argument of 3 is among the smallest in the file, and the chain still advances by
        /// it: 226589 + 3 gives 226592 for slot 8904. Only slots 9016 and 9101, which pass 2, go
        /// lower.
        /// </summary>
        public static string 쌉싸() => yj[8903] ?? yk(8903, 226589, 3);
        
        public static string 쌉쌝() => yj[8904] ?? yk(8904, 226592, 11);
        
        public static string 쌉쌇() => yj[8905] ?? yk(8905, 226603, 12);
        
        public static string 쌉슿() => yj[8906] ?? yk(8906, 226615, 11);
        
        public static string 쌉쌎() => yj[8907] ?? yk(8907, 226626, 10);
        
        public static string 쌉싷() => yj[8908] ?? yk(8908, 226636, 9);
        
        public static string 쌉승() => yj[8909] ?? yk(8909, 226645, 12);
        
        public static string 쌉쌂() => yj[8910] ?? yk(8910, 226657, 11);
        
        public static string 쌉싞() => yj[8911] ?? yk(8911, 226668, 11);
        
        public static string 쌉싵() => yj[8912] ?? yk(8912, 226679, 10);
        
        public static string 쌉싲() => yj[8913] ?? yk(8913, 226689, 9);
        
        public static string 쌉싄() => yj[8914] ?? yk(8914, 226698, 15);
        
        public static string 쌉쌏() => yj[8915] ?? yk(8915, 226713, 13);
        
        public static string 쌉싥() => yj[8916] ?? yk(8916, 226726, 18);
        
        public static string 쌉쌐() => yj[8917] ?? yk(8917, 226744, 21);
        
        public static string 쌉슾() => yj[8918] ?? yk(8918, 226765, 18);
        
        public static string 쌉쌣() => yj[8919] ?? yk(8919, 226783, 10);
        
        public static string 쌉싔() => yj[8920] ?? yk(8920, 226793, 23);
        
        public static string 쌉슼() => yj[8921] ?? yk(8921, 226816, 28);
        
        public static string 쌉슷() => yj[8922] ?? yk(8922, 226844, 29);
        
        /// <summary>
        /// From slot 8923 the third arguments jump to 182, 182, 155 and 151. With 226873 + 182 =
        /// 227055 and 227055 + 182 = 227237, two equal counts in a row still move the second
        /// argument forward by the full count each time.
        /// </summary>
        public static string 쌉쌊() => yj[8923] ?? yk(8923, 226873, 182);
        
        public static string 쌉쌌() => yj[8924] ?? yk(8924, 227055, 182);
        
        public static string 쌉쌍() => yj[8925] ?? yk(8925, 227237, 155);
        
        public static string 쌉싼() => yj[8926] ?? yk(8926, 227392, 151);
        
        public static string 쌉스() => yj[8927] ?? yk(8927, 227543, 17);
        
        public static string 쌉슸() => yj[8928] ?? yk(8928, 227560, 136);
        
        public static string 쌉쌟() => yj[8929] ?? yk(8929, 227696, 44);
        
        public static string 쌉싌() => yj[8930] ?? yk(8930, 227740, 26);
        
        public static string 쌉싫() => yj[8931] ?? yk(8931, 227766, 137);
        
        public static string 쌉십() => yj[8932] ?? yk(8932, 227903, 47);
        
        public static string 쌉싹() => yj[8933] ?? yk(8933, 227950, 29);
        
        public static string 쌉쌑() => yj[8934] ?? yk(8934, 227979, 41);
        
        public static string 쌉슰() => yj[8935] ?? yk(8935, 228020, 23);
        
        public static string 쌉싑() => yj[8936] ?? yk(8936, 228043, 136);
        
        public static string 쌉싓() => yj[8937] ?? yk(8937, 228179, 49);
        
        public static string 쌉싒() => yj[8938] ?? yk(8938, 228228, 30);
        
        public static string 쌉싢() => yj[8939] ?? yk(8939, 228258, 37);
        
        /// <summary>
        /// Slot 8940 passes 228295 and 128, and adding them gives 228423, the value slot 8941 uses.
        /// The third argument is therefore the distance to the next accessor's second argument, not
        /// an absolute position.
        /// </summary>
        public static string 쌉쌖() => yj[8940] ?? yk(8940, 228295, 128);
        
        public static string 쌉쌓() => yj[8941] ?? yk(8941, 228423, 38);
        
        public static string 쌉습() => yj[8942] ?? yk(8942, 228461, 46);
        
        public static string 쌉싾() => yj[8943] ?? yk(8943, 228507, 28);
        
        public static string 쌉슲() => yj[8944] ?? yk(8944, 228535, 15);
        
        public static string 쌉쌙() => yj[8945] ?? yk(8945, 228550, 13);
        
        public static string 쌉싚() => yj[8946] ?? yk(8946, 228563, 13);
        
        public static string 쌉쌠() => yj[8947] ?? yk(8947, 228576, 20);
        
        public static string 쌉싖() => yj[8948] ?? yk(8948, 228596, 13);
        
        public static string 쌉쌅() => yj[8949] ?? yk(8949, 228609, 23);
        
        public static string 쌉싀() => yj[8950] ?? yk(8950, 228632, 15);
        
        public static string 쌉싛() => yj[8951] ?? yk(8951, 228647, 9);
        
        public static string 쌉쌀() => yj[8952] ?? yk(8952, 228656, 16);
        
        public static string 쌉슽() => yj[8953] ?? yk(8953, 228672, 16);
        
        public static string 쌉쌘() => yj[8954] ?? yk(8954, 228688, 25);
        
        public static string 쌉슩() => yj[8955] ?? yk(8955, 228713, 11);
        
        public static string 쌉쌔() => yj[8956] ?? yk(8956, 228724, 9);
        
        public static string 쌉슧() => yj[8957] ?? yk(8957, 228733, 7);
        
        public static string 쌉싐() => yj[8958] ?? yk(8958, 228740, 11);
        
        /// <summary>
        /// Slot 8959 closes the run of names beginning with 쌉, which covers only 59 slots here. Its
        /// call ends at 228751 + 8 = 228759, which is where slot 8960 picks up.
        /// </summary>
        public static string 쌉쌈() => yj[8959] ?? yk(8959, 228751, 8);
        
        /// <summary>
        /// The first syllable of the names changes at slot 8960, then again at 9088 and 9216. These
        /// slots are 70, 71 and 72 times 128, so a full run of one first syllable covers 128
        /// consecutive slots, as the 싍 and 싸 runs do.
        /// </summary>
        public static string 싍슥() => yj[8960] ?? yk(8960, 228759, 18);
        
        public static string 싍싟() => yj[8961] ?? yk(8961, 228777, 10);
        
        public static string 싍신() => yj[8962] ?? yk(8962, 228787, 16);
        
        public static string 싍쌋() => yj[8963] ?? yk(8963, 228803, 16);
        
        public static string 싍쌢() => yj[8964] ?? yk(8964, 228819, 15);
        
        public static string 싍싧() => yj[8965] ?? yk(8965, 228834, 14);
        
        public static string 싍슻() => yj[8966] ?? yk(8966, 228848, 16);
        
        public static string 싍싉() => yj[8967] ?? yk(8967, 228864, 16);
        
        public static string 싍싡() => yj[8968] ?? yk(8968, 228880, 18);
        
        public static string 싍싁() => yj[8969] ?? yk(8969, 228898, 16);
        
        public static string 싍싎() => yj[8970] ?? yk(8970, 228914, 17);
        
        public static string 싍싰() => yj[8971] ?? yk(8971, 228931, 16);
        
        public static string 싍슶() => yj[8972] ?? yk(8972, 228947, 18);
        
        /// <summary>
        /// Slot 8973 takes 6 from 228965, so slot 8974 starts at 228971. Short and long counts sit
        /// side by side in the chain, and each accessor's constants are written out in full rather
        /// than computed from its neighbours.
        /// </summary>
        public static string 싍슴() => yj[8973] ?? yk(8973, 228965, 6);
        
        public static string 싍쌜() => yj[8974] ?? yk(8974, 228971, 9);
        
        public static string 싍싿() => yj[8975] ?? yk(8975, 228980, 19);
        
        public static string 싍쌚() => yj[8976] ?? yk(8976, 228999, 15);
        
        public static string 싍슭() => yj[8977] ?? yk(8977, 229014, 22);
        
        public static string 싍슱() => yj[8978] ?? yk(8978, 229036, 23);
        
        public static string 싍시() => yj[8979] ?? yk(8979, 229059, 13);
        
        public static string 싍슪() => yj[8980] ?? yk(8980, 229072, 18);
        
        /// <summary>
        /// Slot 8981 passes 144 after a run of counts below 25, giving 229090 + 144 = 229234 for
        /// slot 8982. Large and small counts go through the identical expression, and nothing in
        /// the accessor branches on the count.
        /// </summary>
        public static string 싍쌄() => yj[8981] ?? yk(8981, 229090, 144);
        
        public static string 싍싴() => yj[8982] ?? yk(8982, 229234, 13);
        
        public static string 싍싦() => yj[8983] ?? yk(8983, 229247, 19);
        
        /// <summary>
        /// Slots 8984 to 8986 pass 175, 175 and 148, moving the chain from 229266 through 229441
        /// and 229616 to 229764. The three counts sum to 498, the same as 229764 − 229266.
        /// </summary>
        public static string 싍싃() => yj[8984] ?? yk(8984, 229266, 175);
        
        public static string 싍싯() => yj[8985] ?? yk(8985, 229441, 175);
        
        public static string 싍싗() => yj[8986] ?? yk(8986, 229616, 148);
        
        public static string 싍싮() => yj[8987] ?? yk(8987, 229764, 23);
        
        public static string 싍쌛() => yj[8988] ?? yk(8988, 229787, 14);
        
        public static string 싍싂() => yj[8989] ?? yk(8989, 229801, 20);
        
        public static string 싍쌒() => yj[8990] ?? yk(8990, 229821, 31);
        
        /// <summary>
        /// Slots 8991 to 8994 pass 56, 57, 64 and 63, which together add 240 and move the second
        /// argument from 229852 to 230092 at slot 8995.
        /// </summary>
        public static string 싍식() => yj[8991] ?? yk(8991, 229852, 56);
        
        public static string 싍싣() => yj[8992] ?? yk(8992, 229908, 57);
        
        public static string 싍싈() => yj[8993] ?? yk(8993, 229965, 64);
        
        public static string 싍실() => yj[8994] ?? yk(8994, 230029, 63);
        
        public static string 싍싩() => yj[8995] ?? yk(8995, 230092, 20);
        
        public static string 싍싘() => yj[8996] ?? yk(8996, 230112, 41);
        
        public static string 싍슺() => yj[8997] ?? yk(8997, 230153, 20);
        
        public static string 싍쌁() => yj[8998] ?? yk(8998, 230173, 39);
        
        public static string 싍싊() => yj[8999] ?? yk(8999, 230212, 14);
        
        public static string 싍심() => yj[9000] ?? yk(9000, 230226, 38);
        
        public static string 싍싽() => yj[9001] ?? yk(9001, 230264, 19);
        
        public static string 싍슮() => yj[9002] ?? yk(9002, 230283, 25);
        
        public static string 싍쌕() => yj[9003] ?? yk(9003, 230308, 23);
        
        public static string 싍슨() => yj[9004] ?? yk(9004, 230331, 47);
        
        public static string 싍쌃() => yj[9005] ?? yk(9005, 230378, 33);
        
        public static string 싍쌆() => yj[9006] ?? yk(9006, 230411, 23);
        
        public static string 싍싏() => yj[9007] ?? yk(9007, 230434, 25);
        
        public static string 싍싙() => yj[9008] ?? yk(9008, 230459, 59);
        
        public static string 싍쌞() => yj[9009] ?? yk(9009, 230518, 46);
        
        public static string 싍싆() => yj[9010] ?? yk(9010, 230564, 42);
        
        public static string 싍싪() => yj[9011] ?? yk(9011, 230606, 9);
        
        /// <summary>
        /// Slot 9012 passes 407, the second largest third argument in the file, so slot 9013 starts
        /// at 230615 + 407 = 231022.
        /// </summary>
        public static string 싍쌗() => yj[9012] ?? yk(9012, 230615, 407);
        
        public static string 싍싇() => yj[9013] ?? yk(9013, 231022, 13);
        
        public static string 싍슳() => yj[9014] ?? yk(9014, 231035, 25);
        
        public static string 싍싕() => yj[9015] ?? yk(9015, 231060, 159);
        
        /// <summary>
        /// Slot 9016 passes 2, the smallest third argument shown, and the chain advances from
        /// 231219 to 231221. No third argument in this file is zero or negative, so every step
        /// strictly increases the second argument.
        /// </summary>
        public static string 싍싅() => yj[9016] ?? yk(9016, 231219, 2);
        
        public static string 싍슬() => yj[9017] ?? yk(9017, 231221, 30);
        
        public static string 싍싱() => yj[9018] ?? yk(9018, 231251, 30);
        
        public static string 싍싳() => yj[9019] ?? yk(9019, 231281, 16);
        
        public static string 싍슦() => yj[9020] ?? yk(9020, 231297, 31);
        
        public static string 싍싺() => yj[9021] ?? yk(9021, 231328, 50);
        
        public static string 싍싋() => yj[9022] ?? yk(9022, 231378, 38);
        
        public static string 싍싨() => yj[9023] ?? yk(9023, 231416, 23);
        
        public static string 싍싻() => yj[9024] ?? yk(9024, 231439, 16);
        
        public static string 싍쌡() => yj[9025] ?? yk(9025, 231455, 15);
        
        public static string 싍싶() => yj[9026] ?? yk(9026, 231470, 13);
        
        public static string 싍슫() => yj[9027] ?? yk(9027, 231483, 9);
        
        public static string 싍슯() => yj[9028] ?? yk(9028, 231492, 11);
        
        public static string 싍쌉() => yj[9029] ?? yk(9029, 231503, 19);
        
        public static string 싍싍() => yj[9030] ?? yk(9030, 231522, 14);
        
        public static string 싍싸() => yj[9031] ?? yk(9031, 231536, 9);
        
        public static string 싍쌝() => yj[9032] ?? yk(9032, 231545, 8);
        
        /// <summary>
        /// Slots 9033 to 9036 pass 178, 177, 150 and 146, advancing the chain by 651 from 231553 to
        /// 232204. The same four counts appear again at slots 9085 to 9088 and 9164 to 9167.
        /// </summary>
        public static string 싍쌇() => yj[9033] ?? yk(9033, 231553, 178);
        
        public static string 싍슿() => yj[9034] ?? yk(9034, 231731, 177);
        
        public static string 싍쌎() => yj[9035] ?? yk(9035, 231908, 150);
        
        public static string 싍싷() => yj[9036] ?? yk(9036, 232058, 146);
        
        public static string 싍승() => yj[9037] ?? yk(9037, 232204, 16);
        
        public static string 싍쌂() => yj[9038] ?? yk(9038, 232220, 8);
        
        public static string 싍싞() => yj[9039] ?? yk(9039, 232228, 17);
        
        public static string 싍싵() => yj[9040] ?? yk(9040, 232245, 16);
        
        public static string 싍싲() => yj[9041] ?? yk(9041, 232261, 31);
        
        public static string 싍싄() => yj[9042] ?? yk(9042, 232292, 43);
        
        public static string 싍쌏() => yj[9043] ?? yk(9043, 232335, 30);
        
        public static string 싍싥() => yj[9044] ?? yk(9044, 232365, 14);
        
        public static string 싍쌐() => yj[9045] ?? yk(9045, 232379, 15);
        
        public static string 싍슾() => yj[9046] ?? yk(9046, 232394, 20);
        
        public static string 싍쌣() => yj[9047] ?? yk(9047, 232414, 16);
        
        public static string 싍싔() => yj[9048] ?? yk(9048, 232430, 45);
        
        public static string 싍슼() => yj[9049] ?? yk(9049, 232475, 34);
        
        public static string 싍슷() => yj[9050] ?? yk(9050, 232509, 88);
        
        public static string 싍쌊() => yj[9051] ?? yk(9051, 232597, 30);
        
        public static string 싍쌌() => yj[9052] ?? yk(9052, 232627, 35);
        
        public static string 싍쌍() => yj[9053] ?? yk(9053, 232662, 29);
        
        public static string 싍싼() => yj[9054] ?? yk(9054, 232691, 81);
        
        /// <summary>
        /// Slot 9055 passes 2108, by far the largest third argument here. That single step moves
        /// the chain from 232772 to 234880, about one seventh of the file's whole span of 14491.
        /// </summary>
        public static string 싍스() => yj[9055] ?? yk(9055, 232772, 2108);
        
        /// <summary>
        /// The accessor after the large step returns to ordinary counts, and 234880 + 140 = 235020
        /// matches slot 9057. The chain continues from the large entry's end rather than
        /// restarting.
        /// </summary>
        public static string 싍슸() => yj[9056] ?? yk(9056, 234880, 140);
        
        public static string 싍쌟() => yj[9057] ?? yk(9057, 235020, 36);
        
        public static string 싍싌() => yj[9058] ?? yk(9058, 235056, 56);
        
        public static string 싍싫() => yj[9059] ?? yk(9059, 235112, 15);
        
        public static string 싍십() => yj[9060] ?? yk(9060, 235127, 27);
        
        public static string 싍싹() => yj[9061] ?? yk(9061, 235154, 50);
        
        public static string 싍쌑() => yj[9062] ?? yk(9062, 235204, 23);
        
        public static string 싍슰() => yj[9063] ?? yk(9063, 235227, 55);
        
        public static string 싍싑() => yj[9064] ?? yk(9064, 235282, 31);
        
        /// <summary>
        /// Slot 9065 passes 183, the largest value among the 9060s, giving 235313 + 183 = 235496
        /// for slot 9066.
        /// </summary>
        public static string 싍싓() => yj[9065] ?? yk(9065, 235313, 183);
        
        public static string 싍싒() => yj[9066] ?? yk(9066, 235496, 33);
        
        public static string 싍싢() => yj[9067] ?? yk(9067, 235529, 64);
        
        public static string 싍쌖() => yj[9068] ?? yk(9068, 235593, 7);
        
        public static string 싍쌓() => yj[9069] ?? yk(9069, 235600, 41);
        
        public static string 싍습() => yj[9070] ?? yk(9070, 235641, 43);
        
        public static string 싍싾() => yj[9071] ?? yk(9071, 235684, 35);
        
        public static string 싍슲() => yj[9072] ?? yk(9072, 235719, 37);
        
        public static string 싍쌙() => yj[9073] ?? yk(9073, 235756, 43);
        
        public static string 싍싚() => yj[9074] ?? yk(9074, 235799, 40);
        
        public static string 싍쌠() => yj[9075] ?? yk(9075, 235839, 42);
        
        /// <summary>
        /// Slot 9076 passes 181 while its neighbours pass 40 to 44. The sum 235881 + 181 = 236062
        /// is slot 9077's second argument.
        /// </summary>
        public static string 싍싖() => yj[9076] ?? yk(9076, 235881, 181);
        
        public static string 싍쌅() => yj[9077] ?? yk(9077, 236062, 44);
        
        public static string 싍싀() => yj[9078] ?? yk(9078, 236106, 40);
        
        public static string 싍싛() => yj[9079] ?? yk(9079, 236146, 42);
        
        public static string 싍쌀() => yj[9080] ?? yk(9080, 236188, 31);
        
        public static string 싍슽() => yj[9081] ?? yk(9081, 236219, 27);
        
        public static string 싍쌘() => yj[9082] ?? yk(9082, 236246, 112);
        
        public static string 싍슩() => yj[9083] ?? yk(9083, 236358, 40);
        
        public static string 싍쌔() => yj[9084] ?? yk(9084, 236398, 78);
        
        /// <summary>
        /// This accessor opens the second 178, 177, 150, 146 block, slots 9085 to 9088. The block
        /// advances from 236476 to 237127, the same 651 as at slots 9033 to 9036 but from a
        /// different starting value.
        /// </summary>
        public static string 싍슧() => yj[9085] ?? yk(9085, 236476, 178);
        
        public static string 싍싐() => yj[9086] ?? yk(9086, 236654, 177);
        
        public static string 싍쌈() => yj[9087] ?? yk(9087, 236831, 150);
        
        /// <summary>
        /// Slot 9088 is the first name beginning with 싸 and the last slot of the repeated
        /// four-count block. Its call ends at 236981 + 146 = 237127, where slot 9089 begins.
        /// </summary>
        public static string 싸슥() => yj[9088] ?? yk(9088, 236981, 146);
        
        public static string 싸싟() => yj[9089] ?? yk(9089, 237127, 23);
        
        public static string 싸신() => yj[9090] ?? yk(9090, 237150, 10);
        
        public static string 싸쌋() => yj[9091] ?? yk(9091, 237160, 13);
        
        public static string 싸쌢() => yj[9092] ?? yk(9092, 237173, 16);
        
        public static string 싸싧() => yj[9093] ?? yk(9093, 237189, 11);
        
        public static string 싸슻() => yj[9094] ?? yk(9094, 237200, 17);
        
        public static string 싸싉() => yj[9095] ?? yk(9095, 237217, 17);
        
        /// <summary>
        /// Slot 9096 passes 3 and slot 9097 passes 6, so three consecutive second arguments are
        /// 237234, 237237 and 237243.
        /// </summary>
        public static string 싸싡() => yj[9096] ?? yk(9096, 237234, 3);
        
        public static string 싸싁() => yj[9097] ?? yk(9097, 237237, 6);
        
        public static string 싸싎() => yj[9098] ?? yk(9098, 237243, 34);
        
        public static string 싸싰() => yj[9099] ?? yk(9099, 237277, 9);
        
        public static string 싸슶() => yj[9100] ?? yk(9100, 237286, 8);
        
        /// <summary>
        /// Slot 9101 passes 2, the file's smallest third argument, which otherwise appears only at
        /// slot 9016. Slot 9102 picks up at 237296.
        /// </summary>
        public static string 싸슴() => yj[9101] ?? yk(9101, 237294, 2);
        
        public static string 싸쌜() => yj[9102] ?? yk(9102, 237296, 8);
        
        public static string 싸싿() => yj[9103] ?? yk(9103, 237304, 21);
        
        public static string 싸쌚() => yj[9104] ?? yk(9104, 237325, 15);
        
        public static string 싸슭() => yj[9105] ?? yk(9105, 237340, 16);
        
        public static string 싸슱() => yj[9106] ?? yk(9106, 237356, 14);
        
        public static string 싸시() => yj[9107] ?? yk(9107, 237370, 18);
        
        public static string 싸슪() => yj[9108] ?? yk(9108, 237388, 11);
        
        public static string 싸쌄() => yj[9109] ?? yk(9109, 237399, 23);
        
        public static string 싸싴() => yj[9110] ?? yk(9110, 237422, 20);
        
        public static string 싸싦() => yj[9111] ?? yk(9111, 237442, 17);
        
        public static string 싸싃() => yj[9112] ?? yk(9112, 237459, 21);
        
        public static string 싸싯() => yj[9113] ?? yk(9113, 237480, 11);
        
        public static string 싸싗() => yj[9114] ?? yk(9114, 237491, 10);
        
        public static string 싸싮() => yj[9115] ?? yk(9115, 237501, 10);
        
        public static string 싸쌛() => yj[9116] ?? yk(9116, 237511, 24);
        
        public static string 싸싂() => yj[9117] ?? yk(9117, 237535, 19);
        
        public static string 싸쌒() => yj[9118] ?? yk(9118, 237554, 10);
        
        public static string 싸식() => yj[9119] ?? yk(9119, 237564, 16);
        
        public static string 싸싣() => yj[9120] ?? yk(9120, 237580, 9);
        
        public static string 싸싈() => yj[9121] ?? yk(9121, 237589, 18);
        
        public static string 싸실() => yj[9122] ?? yk(9122, 237607, 15);
        
        public static string 싸싩() => yj[9123] ?? yk(9123, 237622, 15);
        
        public static string 싸싘() => yj[9124] ?? yk(9124, 237637, 21);
        
        public static string 싸슺() => yj[9125] ?? yk(9125, 237658, 15);
        
        public static string 싸쌁() => yj[9126] ?? yk(9126, 237673, 14);
        
        public static string 싸싊() => yj[9127] ?? yk(9127, 237687, 21);
        
        public static string 싸심() => yj[9128] ?? yk(9128, 237708, 17);
        
        public static string 싸싽() => yj[9129] ?? yk(9129, 237725, 13);
        
        public static string 싸슮() => yj[9130] ?? yk(9130, 237738, 14);
        
        public static string 싸쌕() => yj[9131] ?? yk(9131, 237752, 19);
        
        public static string 싸슨() => yj[9132] ?? yk(9132, 237771, 20);
        
        public static string 싸쌃() => yj[9133] ?? yk(9133, 237791, 40);
        
        public static string 싸쌆() => yj[9134] ?? yk(9134, 237831, 13);
        
        public static string 싸싏() => yj[9135] ?? yk(9135, 237844, 8);
        
        /// <summary>
        /// Slots 9136 and 9137 pass 54 and 53, stepping the second argument from 237852 to 237906
        /// and then to 237959.
        /// </summary>
        public static string 싸싙() => yj[9136] ?? yk(9136, 237852, 54);
        
        public static string 싸쌞() => yj[9137] ?? yk(9137, 237906, 53);
        
        public static string 싸싆() => yj[9138] ?? yk(9138, 237959, 28);
        
        public static string 싸싪() => yj[9139] ?? yk(9139, 237987, 33);
        
        public static string 싸쌗() => yj[9140] ?? yk(9140, 238020, 10);
        
        public static string 싸싇() => yj[9141] ?? yk(9141, 238030, 7);
        
        /// <summary>
        /// Slot 9142 passes 144, the same count as slot 8981. Equal counts at different slots still
        /// give different second arguments: 238037 here against 229090 there.
        /// </summary>
        public static string 싸슳() => yj[9142] ?? yk(9142, 238037, 144);
        
        public static string 싸싕() => yj[9143] ?? yk(9143, 238181, 31);
        
        public static string 싸싅() => yj[9144] ?? yk(9144, 238212, 66);
        
        public static string 싸슬() => yj[9145] ?? yk(9145, 238278, 27);
        
        public static string 싸싱() => yj[9146] ?? yk(9146, 238305, 18);
        
        public static string 싸싳() => yj[9147] ?? yk(9147, 238323, 14);
        
        public static string 싸슦() => yj[9148] ?? yk(9148, 238337, 18);
        
        public static string 싸싺() => yj[9149] ?? yk(9149, 238355, 15);
        
        public static string 싸싋() => yj[9150] ?? yk(9150, 238370, 45);
        
        public static string 싸싨() => yj[9151] ?? yk(9151, 238415, 25);
        
        public static string 싸싻() => yj[9152] ?? yk(9152, 238440, 9);
        
        public static string 싸쌡() => yj[9153] ?? yk(9153, 238449, 36);
        
        public static string 싸싶() => yj[9154] ?? yk(9154, 238485, 30);
        
        public static string 싸슫() => yj[9155] ?? yk(9155, 238515, 8);
        
        public static string 싸슯() => yj[9156] ?? yk(9156, 238523, 29);
        
        public static string 싸쌉() => yj[9157] ?? yk(9157, 238552, 18);
        
        public static string 싸싍() => yj[9158] ?? yk(9158, 238570, 13);
        
        public static string 싸싸() => yj[9159] ?? yk(9159, 238583, 31);
        
        public static string 싸쌝() => yj[9160] ?? yk(9160, 238614, 54);
        
        public static string 싸쌇() => yj[9161] ?? yk(9161, 238668, 31);
        
        public static string 싸슿() => yj[9162] ?? yk(9162, 238699, 15);
        
        public static string 싸쌎() => yj[9163] ?? yk(9163, 238714, 16);
        
        /// <summary>
        /// This accessor opens the third and last 178, 177, 150, 146 block, slots 9164 to 9167,
        /// which runs from 238730 to 239381.
        /// </summary>
        public static string 싸싷() => yj[9164] ?? yk(9164, 238730, 178);
        
        public static string 싸승() => yj[9165] ?? yk(9165, 238908, 177);
        
        public static string 싸쌂() => yj[9166] ?? yk(9166, 239085, 150);
        
        public static string 싸싞() => yj[9167] ?? yk(9167, 239235, 146);
        
        public static string 싸싵() => yj[9168] ?? yk(9168, 239381, 52);
        
        public static string 싸싲() => yj[9169] ?? yk(9169, 239433, 27);
        
        public static string 싸싄() => yj[9170] ?? yk(9170, 239460, 13);
        
        public static string 싸쌏() => yj[9171] ?? yk(9171, 239473, 40);
        
        public static string 싸싥() => yj[9172] ?? yk(9172, 239513, 33);
        
        /// <summary>
        /// Slots 9173 to 9175 each pass 12, giving second arguments 239546, 239558 and 239570, and
        /// then 239582 for slot 9176.
        /// </summary>
        public static string 싸쌐() => yj[9173] ?? yk(9173, 239546, 12);
        
        public static string 싸슾() => yj[9174] ?? yk(9174, 239558, 12);
        
        public static string 싸쌣() => yj[9175] ?? yk(9175, 239570, 12);
        
        public static string 싸싔() => yj[9176] ?? yk(9176, 239582, 10);
        
        public static string 싸슼() => yj[9177] ?? yk(9177, 239592, 17);
        
        public static string 싸슷() => yj[9178] ?? yk(9178, 239609, 15);
        
        public static string 싸쌊() => yj[9179] ?? yk(9179, 239624, 14);
        
        public static string 싸쌌() => yj[9180] ?? yk(9180, 239638, 18);
        
        public static string 싸쌍() => yj[9181] ?? yk(9181, 239656, 12);
        
        public static string 싸싼() => yj[9182] ?? yk(9182, 239668, 13);
        
        public static string 싸스() => yj[9183] ?? yk(9183, 239681, 10);
        
        public static string 싸슸() => yj[9184] ?? yk(9184, 239691, 11);
        
        public static string 싸쌟() => yj[9185] ?? yk(9185, 239702, 13);
        
        public static string 싸싌() => yj[9186] ?? yk(9186, 239715, 7);
        
        public static string 싸싫() => yj[9187] ?? yk(9187, 239722, 7);
        
        public static string 싸십() => yj[9188] ?? yk(9188, 239729, 18);
        
        /// <summary>
        /// Slots 9189 to 9193 each pass 6, then slot 9194 passes 5. The second arguments step
        /// through 239747, 239753, 239759, 239765, 239771 and 239777, reaching 239782 for slot
        /// 9195.
        /// </summary>
        public static string 싸싹() => yj[9189] ?? yk(9189, 239747, 6);
        
        public static string 싸쌑() => yj[9190] ?? yk(9190, 239753, 6);
        
        public static string 싸슰() => yj[9191] ?? yk(9191, 239759, 6);
        
        public static string 싸싑() => yj[9192] ?? yk(9192, 239765, 6);
        
        public static string 싸싓() => yj[9193] ?? yk(9193, 239771, 6);
        
        public static string 싸싒() => yj[9194] ?? yk(9194, 239777, 5);
        
        /// <summary>
        /// Slots 9195 and 9196 pass 77 and 78, moving the chain from 239782 to 239937 before the
        /// counts drop back to single digits.
        /// </summary>
        public static string 싸싢() => yj[9195] ?? yk(9195, 239782, 77);
        
        public static string 싸쌖() => yj[9196] ?? yk(9196, 239859, 78);
        
        public static string 싸쌓() => yj[9197] ?? yk(9197, 239937, 9);
        
        public static string 싸습() => yj[9198] ?? yk(9198, 239946, 11);
        
        public static string 싸싾() => yj[9199] ?? yk(9199, 239957, 3);
        
        public static string 싸슲() => yj[9200] ?? yk(9200, 239960, 22);
        
        public static string 싸쌙() => yj[9201] ?? yk(9201, 239982, 20);
        
        public static string 싸싚() => yj[9202] ?? yk(9202, 240002, 11);
        
        public static string 싸쌠() => yj[9203] ?? yk(9203, 240013, 13);
        
        public static string 싸싖() => yj[9204] ?? yk(9204, 240026, 7);
        
        public static string 싸쌅() => yj[9205] ?? yk(9205, 240033, 9);
        
        public static string 싸싀() => yj[9206] ?? yk(9206, 240042, 7);
        
        public static string 싸싛() => yj[9207] ?? yk(9207, 240049, 9);
        
        public static string 싸쌀() => yj[9208] ?? yk(9208, 240058, 7);
        
        public static string 싸슽() => yj[9209] ?? yk(9209, 240065, 18);
        
        public static string 싸쌘() => yj[9210] ?? yk(9210, 240083, 40);
        
        public static string 싸슩() => yj[9211] ?? yk(9211, 240123, 27);
        
        public static string 싸쌔() => yj[9212] ?? yk(9212, 240150, 7);
        
        public static string 싸슧() => yj[9213] ?? yk(9213, 240157, 8);
        
        public static string 싸싐() => yj[9214] ?? yk(9214, 240165, 8);
        
        /// <summary>
        /// Slot 9215 ends the 싸 run with 240173 + 3 = 240176. That is the second argument of slot
        /// 9216, the first 쌝 name.
        /// </summary>
        public static string 싸쌈() => yj[9215] ?? yk(9215, 240173, 3);
        
        /// <summary>
        /// The 쌝 run covers slots 9216 to 9282, 67 accessors, fewer than the full 128 of the 싍 and
        /// 싸 runs.
        /// </summary>
        public static string 쌝슥() => yj[9216] ?? yk(9216, 240176, 28);
        
        public static string 쌝싟() => yj[9217] ?? yk(9217, 240204, 25);
        
        public static string 쌝신() => yj[9218] ?? yk(9218, 240229, 29);
        
        public static string 쌝쌋() => yj[9219] ?? yk(9219, 240258, 26);
        
        public static string 쌝쌢() => yj[9220] ?? yk(9220, 240284, 21);
        
        public static string 쌝싧() => yj[9221] ?? yk(9221, 240305, 23);
        
        public static string 쌝슻() => yj[9222] ?? yk(9222, 240328, 21);
        
        public static string 쌝싉() => yj[9223] ?? yk(9223, 240349, 25);
        
        public static string 쌝싡() => yj[9224] ?? yk(9224, 240374, 23);
        
        public static string 쌝싁() => yj[9225] ?? yk(9225, 240397, 15);
        
        public static string 쌝싎() => yj[9226] ?? yk(9226, 240412, 13);
        
        public static string 쌝싰() => yj[9227] ?? yk(9227, 240425, 12);
        
        public static string 쌝슶() => yj[9228] ?? yk(9228, 240437, 20);
        
        public static string 쌝슴() => yj[9229] ?? yk(9229, 240457, 19);
        
        public static string 쌝쌜() => yj[9230] ?? yk(9230, 240476, 8);
        
        /// <summary>
        /// From slot 9231 the counts fall into a repeating pattern. Slot 9231 and every third slot
        /// after it, up to 9282, pass 17, and the two slots in between pass either 6 and 8 or 9 and
        /// 8. Each three-slot step therefore advances the chain by 31 or by 34.
        /// </summary>
        public static string 쌝싿() => yj[9231] ?? yk(9231, 240484, 17);
        
        /// <summary>
        /// Slot 9232 starts the first 6-and-8 pair: 240501 + 6 = 240507, then + 8 = 240515, then +
        /// 17 = 240532 at slot 9235.
        /// </summary>
        public static string 쌝쌚() => yj[9232] ?? yk(9232, 240501, 6);
        
        public static string 쌝슭() => yj[9233] ?? yk(9233, 240507, 8);
        
        public static string 쌝슱() => yj[9234] ?? yk(9234, 240515, 17);
        
        public static string 쌝시() => yj[9235] ?? yk(9235, 240532, 6);
        
        public static string 쌝슪() => yj[9236] ?? yk(9236, 240538, 8);
        
        public static string 쌝쌄() => yj[9237] ?? yk(9237, 240546, 17);
        
        public static string 쌝싴() => yj[9238] ?? yk(9238, 240563, 6);
        
        public static string 쌝싦() => yj[9239] ?? yk(9239, 240569, 8);
        
        public static string 쌝싃() => yj[9240] ?? yk(9240, 240577, 17);
        
        /// <summary>
        /// Slot 9241 changes the first count of the pair from 6 to 9. Then 240594 + 9 + 8 + 17 =
        /// 240628 for slot 9244, a step of 34 rather than 31.
        /// </summary>
        public static string 쌝싯() => yj[9241] ?? yk(9241, 240594, 9);
        
        public static string 쌝싗() => yj[9242] ?? yk(9242, 240603, 8);
        
        public static string 쌝싮() => yj[9243] ?? yk(9243, 240611, 17);
        
        public static string 쌝쌛() => yj[9244] ?? yk(9244, 240628, 9);
        
        public static string 쌝싂() => yj[9245] ?? yk(9245, 240637, 8);
        
        public static string 쌝쌒() => yj[9246] ?? yk(9246, 240645, 17);
        
        public static string 쌝식() => yj[9247] ?? yk(9247, 240662, 9);
        
        public static string 쌝싣() => yj[9248] ?? yk(9248, 240671, 8);
        
        public static string 쌝싈() => yj[9249] ?? yk(9249, 240679, 17);
        
        public static string 쌝실() => yj[9250] ?? yk(9250, 240696, 9);
        
        public static string 쌝싩() => yj[9251] ?? yk(9251, 240705, 8);
        
        public static string 쌝싘() => yj[9252] ?? yk(9252, 240713, 17);
        
        public static string 쌝슺() => yj[9253] ?? yk(9253, 240730, 9);
        
        public static string 쌝쌁() => yj[9254] ?? yk(9254, 240739, 8);
        
        public static string 쌝싊() => yj[9255] ?? yk(9255, 240747, 17);
        
        public static string 쌝심() => yj[9256] ?? yk(9256, 240764, 9);
        
        public static string 쌝싽() => yj[9257] ?? yk(9257, 240773, 8);
        
        public static string 쌝슮() => yj[9258] ?? yk(9258, 240781, 17);
        
        /// <summary>
        /// Slot 9259 goes back to 6 for the first count of the pair, so 240798 + 6 + 8 + 17 =
        /// 240829 for slot 9262.
        /// </summary>
        public static string 쌝쌕() => yj[9259] ?? yk(9259, 240798, 6);
        
        public static string 쌝슨() => yj[9260] ?? yk(9260, 240804, 8);
        
        public static string 쌝쌃() => yj[9261] ?? yk(9261, 240812, 17);
        
        public static string 쌝쌆() => yj[9262] ?? yk(9262, 240829, 6);
        
        public static string 쌝싏() => yj[9263] ?? yk(9263, 240835, 8);
        
        public static string 쌝싙() => yj[9264] ?? yk(9264, 240843, 17);
        
        public static string 쌝쌞() => yj[9265] ?? yk(9265, 240860, 6);
        
        public static string 쌝싆() => yj[9266] ?? yk(9266, 240866, 8);
        
        public static string 쌝싪() => yj[9267] ?? yk(9267, 240874, 17);
        
        /// <summary>
        /// Slot 9268 switches back to 9, and the 9, 8, 17 triple then repeats unchanged through
        /// slot 9282.
        /// </summary>
        public static string 쌝쌗() => yj[9268] ?? yk(9268, 240891, 9);
        
        public static string 쌝싇() => yj[9269] ?? yk(9269, 240900, 8);
        
        public static string 쌝슳() => yj[9270] ?? yk(9270, 240908, 17);
        
        public static string 쌝싕() => yj[9271] ?? yk(9271, 240925, 9);
        
        public static string 쌝싅() => yj[9272] ?? yk(9272, 240934, 8);
        
        public static string 쌝슬() => yj[9273] ?? yk(9273, 240942, 17);
        
        public static string 쌝싱() => yj[9274] ?? yk(9274, 240959, 9);
        
        public static string 쌝싳() => yj[9275] ?? yk(9275, 240968, 8);
        
        public static string 쌝슦() => yj[9276] ?? yk(9276, 240976, 17);
        
        public static string 쌝싺() => yj[9277] ?? yk(9277, 240993, 9);
        
        public static string 쌝싋() => yj[9278] ?? yk(9278, 241002, 8);
        
        public static string 쌝싨() => yj[9279] ?? yk(9279, 241010, 17);
        
        public static string 쌝싻() => yj[9280] ?? yk(9280, 241027, 9);
        
        public static string 쌝쌡() => yj[9281] ?? yk(9281, 241036, 8);
        
        /// <summary>
        /// Slot 9282 is the last accessor; its call covers 241044 + 17 = 241061, the end of this
        /// file's chain. By the ?? operator it returns null only when both yj[9282] is null and yk
        /// returns null.
        /// </summary>
        public static string 쌝싶() => yj[9282] ?? yk(9282, 241044, 17);
    }
}
