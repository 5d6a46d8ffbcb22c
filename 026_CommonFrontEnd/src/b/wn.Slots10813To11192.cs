/*
 * Exposes 380 parameterless static string getters on the partial class wn, numbered 10813 to
 * 11192. Each getter reads the yj slot whose index equals its own number and returns it when
 * non-null; only when that slot is null does it call yk with that same number and two more
 * integers, and it returns whatever yk gives. Below, the second yk argument is called the start
 * and the third the step. Every getter's start equals the previous getter's start plus step, so
 * together the ranges run from 289940 up to 296830 with no gap or overlap. Nothing here requires
 * calls in any particular order.
 */
namespace b;

internal partial class wn
{
    /// <summary>
    /// First getter of the run; its start, 289940, is the lowest start among all 380 getters, so
    /// the chain of ranges begins here.
    /// </summary>
    public static string String10813()
    {
        // Because ?? evaluates its right side only when the left is null, yk runs only when
        // yj[10813] is null; if yk also yields null, the caller receives null.
        return yj[10813] ?? yk(10813, 289940, 7);
    }

    /// <summary>
    /// Start 289947 is 289940 + 7 from String10813, and 289947 + 25 gives 289972, the start
    /// String10815 passes; every neighbouring pair in this file is linked the same way.
    /// </summary>
    public static string String10814()
    {
        return yj[10814] ?? yk(10814, 289947, 25);
    }

    /// <summary>
    /// The yj index, the first yk argument and the number in the name are all 10815; every getter
    /// here keeps those three equal, so a copied getter needs all three edited together.
    /// </summary>
    public static string String10815()
    {
        return yj[10815] ?? yk(10815, 289972, 12);
    }

    public static string String10816()
    {
        return yj[10816] ?? yk(10816, 289984, 13);
    }

    /// <summary>
    /// 289997 + 7 = 290004, the start String10818 uses; changing a step here without moving every
    /// later start would leave a gap or overlap between neighbouring ranges.
    /// </summary>
    public static string String10817()
    {
        return yj[10817] ?? yk(10817, 289997, 7);
    }

    public static string String10818()
    {
        return yj[10818] ?? yk(10818, 290004, 6);
    }

    public static string String10819()
    {
        return yj[10819] ?? yk(10819, 290010, 10);
    }

    public static string String10820()
    {
        return yj[10820] ?? yk(10820, 290020, 9);
    }

    /// <summary>
    /// With step 12 here and 12 again in String10822, the starts move 290029, 290041, 290053 in
    /// equal strides.
    /// </summary>
    public static string String10821()
    {
        return yj[10821] ?? yk(10821, 290029, 12);
    }

    public static string String10822()
    {
        return yj[10822] ?? yk(10822, 290041, 12);
    }

    public static string String10823()
    {
        return yj[10823] ?? yk(10823, 290053, 14);
    }

    public static string String10824()
    {
        return yj[10824] ?? yk(10824, 290067, 11);
    }

    /// <summary>
    /// 290078 + 15 = 290093, which is exactly the start String10826 passes on.
    /// </summary>
    public static string String10825()
    {
        return yj[10825] ?? yk(10825, 290078, 15);
    }

    public static string String10826()
    {
        return yj[10826] ?? yk(10826, 290093, 14);
    }

    public static string String10827()
    {
        return yj[10827] ?? yk(10827, 290107, 16);
    }

    /// <summary>
    /// Step 18 carries the chain from 290123 to 290141, the start of String10829.
    /// </summary>
    public static string String10828()
    {
        return yj[10828] ?? yk(10828, 290123, 18);
    }

    public static string String10829()
    {
        return yj[10829] ?? yk(10829, 290141, 13);
    }

    public static string String10830()
    {
        return yj[10830] ?? yk(10830, 290154, 16);
    }

    /// <summary>
    /// 290170 + 11 = 290181, the next getter's start.
    /// </summary>
    public static string String10831()
    {
        return yj[10831] ?? yk(10831, 290170, 11);
    }

    public static string String10832()
    {
        return yj[10832] ?? yk(10832, 290181, 18);
    }

    public static string String10833()
    {
        return yj[10833] ?? yk(10833, 290199, 9);
    }

    public static string String10834()
    {
        return yj[10834] ?? yk(10834, 290208, 16);
    }

    /// <summary>
    /// Step 22, the largest so far in the run, moves the chain from 290224 to 290246.
    /// </summary>
    public static string String10835()
    {
        return yj[10835] ?? yk(10835, 290224, 22);
    }

    public static string String10836()
    {
        return yj[10836] ?? yk(10836, 290246, 19);
    }

    public static string String10837()
    {
        return yj[10837] ?? yk(10837, 290265, 15);
    }

    /// <summary>
    /// 290280 + 27 = 290307; String10839 then uses step 31, briefly the largest, reaching 290338.
    /// </summary>
    public static string String10838()
    {
        return yj[10838] ?? yk(10838, 290280, 27);
    }

    public static string String10839()
    {
        return yj[10839] ?? yk(10839, 290307, 31);
    }

    public static string String10840()
    {
        return yj[10840] ?? yk(10840, 290338, 26);
    }

    /// <summary>
    /// Step 5 here, so 290364 + 5 = 290369 is where String10842 begins.
    /// </summary>
    public static string String10841()
    {
        return yj[10841] ?? yk(10841, 290364, 5);
    }

    public static string String10842()
    {
        return yj[10842] ?? yk(10842, 290369, 27);
    }

    public static string String10843()
    {
        return yj[10843] ?? yk(10843, 290396, 25);
    }

    /// <summary>
    /// 290421 + 13 = 290434, handed on to String10845.
    /// </summary>
    public static string String10844()
    {
        return yj[10844] ?? yk(10844, 290421, 13);
    }

    public static string String10845()
    {
        return yj[10845] ?? yk(10845, 290434, 12);
    }

    public static string String10846()
    {
        return yj[10846] ?? yk(10846, 290446, 13);
    }

    public static string String10847()
    {
        return yj[10847] ?? yk(10847, 290459, 9);
    }

    /// <summary>
    /// 290468 + 7 = 290475, the start of the following getter.
    /// </summary>
    public static string String10848()
    {
        return yj[10848] ?? yk(10848, 290468, 7);
    }

    /// <summary>
    /// Step 3 is the smallest so far; 290475 + 3 = 290478 feeds String10850.
    /// </summary>
    public static string String10849()
    {
        return yj[10849] ?? yk(10849, 290475, 3);
    }

    public static string String10850()
    {
        return yj[10850] ?? yk(10850, 290478, 6);
    }

    public static string String10851()
    {
        return yj[10851] ?? yk(10851, 290484, 5);
    }

    public static string String10852()
    {
        return yj[10852] ?? yk(10852, 290489, 5);
    }

    public static string String10853()
    {
        return yj[10853] ?? yk(10853, 290494, 6);
    }

    public static string String10854()
    {
        return yj[10854] ?? yk(10854, 290500, 6);
    }

    /// <summary>
    /// String10855 through String10858 each use step 4, giving starts 290506, 290510, 290514 and
    /// 290518 and ending at 290522, where String10859 begins.
    /// </summary>
    public static string String10855()
    {
        return yj[10855] ?? yk(10855, 290506, 4);
    }

    public static string String10856()
    {
        return yj[10856] ?? yk(10856, 290510, 4);
    }

    public static string String10857()
    {
        return yj[10857] ?? yk(10857, 290514, 4);
    }

    public static string String10858()
    {
        return yj[10858] ?? yk(10858, 290518, 4);
    }

    /// <summary>
    /// 290522 + 6 = 290528, so this range directly follows the four step-4 ranges above it.
    /// </summary>
    public static string String10859()
    {
        return yj[10859] ?? yk(10859, 290522, 6);
    }

    public static string String10860()
    {
        return yj[10860] ?? yk(10860, 290528, 6);
    }

    public static string String10861()
    {
        return yj[10861] ?? yk(10861, 290534, 5);
    }

    public static string String10862()
    {
        return yj[10862] ?? yk(10862, 290539, 5);
    }

    public static string String10863()
    {
        return yj[10863] ?? yk(10863, 290544, 6);
    }

    public static string String10864()
    {
        return yj[10864] ?? yk(10864, 290550, 6);
    }

    /// <summary>
    /// Step 3 again: 290556 + 3 = 290559, the start of String10866.
    /// </summary>
    public static string String10865()
    {
        return yj[10865] ?? yk(10865, 290556, 3);
    }

    /// <summary>
    /// 290559 + 13 = 290572, continuing the unbroken chain.
    /// </summary>
    public static string String10866()
    {
        return yj[10866] ?? yk(10866, 290559, 13);
    }

    public static string String10867()
    {
        return yj[10867] ?? yk(10867, 290572, 12);
    }

    public static string String10868()
    {
        return yj[10868] ?? yk(10868, 290584, 8);
    }

    public static string String10869()
    {
        return yj[10869] ?? yk(10869, 290592, 8);
    }

    /// <summary>
    /// Step 18 moves 290600 to 290618; String10871 then adds 20 to reach 290638.
    /// </summary>
    public static string String10870()
    {
        return yj[10870] ?? yk(10870, 290600, 18);
    }

    public static string String10871()
    {
        return yj[10871] ?? yk(10871, 290618, 20);
    }

    public static string String10872()
    {
        return yj[10872] ?? yk(10872, 290638, 18);
    }

    /// <summary>
    /// 290656 + 22 = 290678, the start passed by String10874.
    /// </summary>
    public static string String10873()
    {
        return yj[10873] ?? yk(10873, 290656, 22);
    }

    public static string String10874()
    {
        return yj[10874] ?? yk(10874, 290678, 17);
    }

    public static string String10875()
    {
        return yj[10875] ?? yk(10875, 290695, 23);
    }

    public static string String10876()
    {
        return yj[10876] ?? yk(10876, 290718, 20);
    }

    public static string String10877()
    {
        return yj[10877] ?? yk(10877, 290738, 16);
    }

    /// <summary>
    /// Step 31 takes 290754 to 290785, matching the start of String10879.
    /// </summary>
    public static string String10878()
    {
        return yj[10878] ?? yk(10878, 290754, 31);
    }

    public static string String10879()
    {
        return yj[10879] ?? yk(10879, 290785, 27);
    }

    /// <summary>
    /// 290812 + 30 = 290842, where String10881 starts.
    /// </summary>
    public static string String10880()
    {
        return yj[10880] ?? yk(10880, 290812, 30);
    }

    public static string String10881()
    {
        return yj[10881] ?? yk(10881, 290842, 26);
    }

    /// <summary>
    /// 290868 + 12 = 290880, the next start in the sequence.
    /// </summary>
    public static string String10882()
    {
        return yj[10882] ?? yk(10882, 290868, 12);
    }

    public static string String10883()
    {
        return yj[10883] ?? yk(10883, 290880, 10);
    }

    public static string String10884()
    {
        return yj[10884] ?? yk(10884, 290890, 17);
    }

    public static string String10885()
    {
        return yj[10885] ?? yk(10885, 290907, 17);
    }

    /// <summary>
    /// String10886 and String10887 both use step 16, so starts go 290924, 290940, 290956.
    /// </summary>
    public static string String10886()
    {
        return yj[10886] ?? yk(10886, 290924, 16);
    }

    public static string String10887()
    {
        return yj[10887] ?? yk(10887, 290940, 16);
    }

    public static string String10888()
    {
        return yj[10888] ?? yk(10888, 290956, 17);
    }

    public static string String10889()
    {
        return yj[10889] ?? yk(10889, 290973, 19);
    }

    public static string String10890()
    {
        return yj[10890] ?? yk(10890, 290992, 14);
    }

    /// <summary>
    /// 291006 + 25 = 291031, then 26 more in String10892 gives 291057.
    /// </summary>
    public static string String10891()
    {
        return yj[10891] ?? yk(10891, 291006, 25);
    }

    public static string String10892()
    {
        return yj[10892] ?? yk(10892, 291031, 26);
    }

    /// <summary>
    /// Step 31 again here: 291057 + 31 = 291088.
    /// </summary>
    public static string String10893()
    {
        return yj[10893] ?? yk(10893, 291057, 31);
    }

    /// <summary>
    /// Starts at 291088, the previous getter's end, and adds 9 to reach 291097.
    /// </summary>
    public static string String10894()
    {
        return yj[10894] ?? yk(10894, 291088, 9);
    }

    public static string String10895()
    {
        return yj[10895] ?? yk(10895, 291097, 15);
    }

    public static string String10896()
    {
        return yj[10896] ?? yk(10896, 291112, 16);
    }

    public static string String10897()
    {
        return yj[10897] ?? yk(10897, 291128, 10);
    }

    /// <summary>
    /// 291138 + 8 = 291146, carried into String10899.
    /// </summary>
    public static string String10898()
    {
        return yj[10898] ?? yk(10898, 291138, 8);
    }

    public static string String10899()
    {
        return yj[10899] ?? yk(10899, 291146, 16);
    }

    public static string String10900()
    {
        return yj[10900] ?? yk(10900, 291162, 13);
    }

    public static string String10901()
    {
        return yj[10901] ?? yk(10901, 291175, 15);
    }

    /// <summary>
    /// Step 19 takes 291190 to 291209.
    /// </summary>
    public static string String10902()
    {
        return yj[10902] ?? yk(10902, 291190, 19);
    }

    public static string String10903()
    {
        return yj[10903] ?? yk(10903, 291209, 16);
    }

    public static string String10904()
    {
        return yj[10904] ?? yk(10904, 291225, 9);
    }

    public static string String10905()
    {
        return yj[10905] ?? yk(10905, 291234, 20);
    }

    /// <summary>
    /// String10906 through String10909 all use step 15, giving starts 291254, 291269, 291284 and
    /// 291299 and ending at 291314.
    /// </summary>
    public static string String10906()
    {
        return yj[10906] ?? yk(10906, 291254, 15);
    }

    public static string String10907()
    {
        return yj[10907] ?? yk(10907, 291269, 15);
    }

    public static string String10908()
    {
        return yj[10908] ?? yk(10908, 291284, 15);
    }

    public static string String10909()
    {
        return yj[10909] ?? yk(10909, 291299, 15);
    }

    public static string String10910()
    {
        return yj[10910] ?? yk(10910, 291314, 13);
    }

    /// <summary>
    /// String10911 through String10914 each use step 10: starts 291327, 291337, 291347, 291357,
    /// ending at 291367.
    /// </summary>
    public static string String10911()
    {
        return yj[10911] ?? yk(10911, 291327, 10);
    }

    public static string String10912()
    {
        return yj[10912] ?? yk(10912, 291337, 10);
    }

    public static string String10913()
    {
        return yj[10913] ?? yk(10913, 291347, 10);
    }

    public static string String10914()
    {
        return yj[10914] ?? yk(10914, 291357, 10);
    }

    /// <summary>
    /// 291367 + 11 = 291378, so this follows the four step-10 ranges exactly.
    /// </summary>
    public static string String10915()
    {
        return yj[10915] ?? yk(10915, 291367, 11);
    }

    public static string String10916()
    {
        return yj[10916] ?? yk(10916, 291378, 10);
    }

    /// <summary>
    /// Step 22 moves 291388 to 291410.
    /// </summary>
    public static string String10917()
    {
        return yj[10917] ?? yk(10917, 291388, 22);
    }

    public static string String10918()
    {
        return yj[10918] ?? yk(10918, 291410, 12);
    }

    public static string String10919()
    {
        return yj[10919] ?? yk(10919, 291422, 12);
    }

    public static string String10920()
    {
        return yj[10920] ?? yk(10920, 291434, 11);
    }

    public static string String10921()
    {
        return yj[10921] ?? yk(10921, 291445, 20);
    }

    /// <summary>
    /// 291465 + 7 = 291472, the start of String10923.
    /// </summary>
    public static string String10922()
    {
        return yj[10922] ?? yk(10922, 291465, 7);
    }

    public static string String10923()
    {
        return yj[10923] ?? yk(10923, 291472, 11);
    }

    public static string String10924()
    {
        return yj[10924] ?? yk(10924, 291483, 11);
    }

    public static string String10925()
    {
        return yj[10925] ?? yk(10925, 291494, 17);
    }

    /// <summary>
    /// 291511 + 13 = 291524, passed on to String10927.
    /// </summary>
    public static string String10926()
    {
        return yj[10926] ?? yk(10926, 291511, 13);
    }

    public static string String10927()
    {
        return yj[10927] ?? yk(10927, 291524, 16);
    }

    public static string String10928()
    {
        return yj[10928] ?? yk(10928, 291540, 10);
    }

    public static string String10929()
    {
        return yj[10929] ?? yk(10929, 291550, 12);
    }

    public static string String10930()
    {
        return yj[10930] ?? yk(10930, 291562, 14);
    }

    /// <summary>
    /// Step 21 takes 291576 to 291597.
    /// </summary>
    public static string String10931()
    {
        return yj[10931] ?? yk(10931, 291576, 21);
    }

    public static string String10932()
    {
        return yj[10932] ?? yk(10932, 291597, 13);
    }

    public static string String10933()
    {
        return yj[10933] ?? yk(10933, 291610, 14);
    }

    public static string String10934()
    {
        return yj[10934] ?? yk(10934, 291624, 19);
    }

    public static string String10935()
    {
        return yj[10935] ?? yk(10935, 291643, 10);
    }

    public static string String10936()
    {
        return yj[10936] ?? yk(10936, 291653, 12);
    }

    /// <summary>
    /// 291665 + 7 = 291672, where String10938 begins.
    /// </summary>
    public static string String10937()
    {
        return yj[10937] ?? yk(10937, 291665, 7);
    }

    public static string String10938()
    {
        return yj[10938] ?? yk(10938, 291672, 15);
    }

    public static string String10939()
    {
        return yj[10939] ?? yk(10939, 291687, 11);
    }

    /// <summary>
    /// 291698 + 22 = 291720, then String10941 adds 19 to reach 291739.
    /// </summary>
    public static string String10940()
    {
        return yj[10940] ?? yk(10940, 291698, 22);
    }

    public static string String10941()
    {
        return yj[10941] ?? yk(10941, 291720, 19);
    }

    /// <summary>
    /// Step 33 is the largest up to this point: 291739 + 33 = 291772.
    /// </summary>
    public static string String10942()
    {
        return yj[10942] ?? yk(10942, 291739, 33);
    }

    public static string String10943()
    {
        return yj[10943] ?? yk(10943, 291772, 17);
    }

    public static string String10944()
    {
        return yj[10944] ?? yk(10944, 291789, 15);
    }

    public static string String10945()
    {
        return yj[10945] ?? yk(10945, 291804, 16);
    }

    /// <summary>
    /// 291820 + 16 = 291836, the start passed by String10947.
    /// </summary>
    public static string String10946()
    {
        return yj[10946] ?? yk(10946, 291820, 16);
    }

    public static string String10947()
    {
        return yj[10947] ?? yk(10947, 291836, 17);
    }

    public static string String10948()
    {
        return yj[10948] ?? yk(10948, 291853, 15);
    }

    public static string String10949()
    {
        return yj[10949] ?? yk(10949, 291868, 17);
    }

    /// <summary>
    /// Step 23 moves 291885 to 291908.
    /// </summary>
    public static string String10950()
    {
        return yj[10950] ?? yk(10950, 291885, 23);
    }

    public static string String10951()
    {
        return yj[10951] ?? yk(10951, 291908, 21);
    }

    public static string String10952()
    {
        return yj[10952] ?? yk(10952, 291929, 27);
    }

    public static string String10953()
    {
        return yj[10953] ?? yk(10953, 291956, 25);
    }

    /// <summary>
    /// 291981 + 29 = 292010, the start of String10955.
    /// </summary>
    public static string String10954()
    {
        return yj[10954] ?? yk(10954, 291981, 29);
    }

    public static string String10955()
    {
        return yj[10955] ?? yk(10955, 292010, 12);
    }

    public static string String10956()
    {
        return yj[10956] ?? yk(10956, 292022, 22);
    }

    public static string String10957()
    {
        return yj[10957] ?? yk(10957, 292044, 26);
    }

    /// <summary>
    /// 292070 + 28 = 292098, carried to String10959.
    /// </summary>
    public static string String10958()
    {
        return yj[10958] ?? yk(10958, 292070, 28);
    }

    public static string String10959()
    {
        return yj[10959] ?? yk(10959, 292098, 18);
    }

    public static string String10960()
    {
        return yj[10960] ?? yk(10960, 292116, 16);
    }

    public static string String10961()
    {
        return yj[10961] ?? yk(10961, 292132, 27);
    }

    public static string String10962()
    {
        return yj[10962] ?? yk(10962, 292159, 18);
    }

    /// <summary>
    /// 292177 + 16 = 292193, the next start.
    /// </summary>
    public static string String10963()
    {
        return yj[10963] ?? yk(10963, 292177, 16);
    }

    public static string String10964()
    {
        return yj[10964] ?? yk(10964, 292193, 12);
    }

    public static string String10965()
    {
        return yj[10965] ?? yk(10965, 292205, 23);
    }

    public static string String10966()
    {
        return yj[10966] ?? yk(10966, 292228, 16);
    }

    /// <summary>
    /// Step 10 takes 292244 to 292254.
    /// </summary>
    public static string String10967()
    {
        return yj[10967] ?? yk(10967, 292244, 10);
    }

    public static string String10968()
    {
        return yj[10968] ?? yk(10968, 292254, 18);
    }

    public static string String10969()
    {
        return yj[10969] ?? yk(10969, 292272, 13);
    }

    /// <summary>
    /// 292285 + 21 = 292306, where String10971 begins.
    /// </summary>
    public static string String10970()
    {
        return yj[10970] ?? yk(10970, 292285, 21);
    }

    public static string String10971()
    {
        return yj[10971] ?? yk(10971, 292306, 14);
    }

    public static string String10972()
    {
        return yj[10972] ?? yk(10972, 292320, 21);
    }

    /// <summary>
    /// String10973 through String10975 each use step 15: 292341, 292356, 292371, ending at 292386.
    /// </summary>
    public static string String10973()
    {
        return yj[10973] ?? yk(10973, 292341, 15);
    }

    public static string String10974()
    {
        return yj[10974] ?? yk(10974, 292356, 15);
    }

    public static string String10975()
    {
        return yj[10975] ?? yk(10975, 292371, 15);
    }

    /// <summary>
    /// String10976 through String10979 each use step 14: 292386, 292400, 292414, 292428, ending at
    /// 292442.
    /// </summary>
    public static string String10976()
    {
        return yj[10976] ?? yk(10976, 292386, 14);
    }

    public static string String10977()
    {
        return yj[10977] ?? yk(10977, 292400, 14);
    }

    public static string String10978()
    {
        return yj[10978] ?? yk(10978, 292414, 14);
    }

    public static string String10979()
    {
        return yj[10979] ?? yk(10979, 292428, 14);
    }

    /// <summary>
    /// 292442 + 10 = 292452, picking up right after the step-14 group.
    /// </summary>
    public static string String10980()
    {
        return yj[10980] ?? yk(10980, 292442, 10);
    }

    public static string String10981()
    {
        return yj[10981] ?? yk(10981, 292452, 16);
    }

    public static string String10982()
    {
        return yj[10982] ?? yk(10982, 292468, 17);
    }

    public static string String10983()
    {
        return yj[10983] ?? yk(10983, 292485, 16);
    }

    /// <summary>
    /// Step 22 moves 292501 to 292523.
    /// </summary>
    public static string String10984()
    {
        return yj[10984] ?? yk(10984, 292501, 22);
    }

    public static string String10985()
    {
        return yj[10985] ?? yk(10985, 292523, 21);
    }

    public static string String10986()
    {
        return yj[10986] ?? yk(10986, 292544, 23);
    }

    public static string String10987()
    {
        return yj[10987] ?? yk(10987, 292567, 11);
    }

    public static string String10988()
    {
        return yj[10988] ?? yk(10988, 292578, 20);
    }

    public static string String10989()
    {
        return yj[10989] ?? yk(10989, 292598, 24);
    }

    /// <summary>
    /// 292622 + 28 = 292650, the start of String10991.
    /// </summary>
    public static string String10990()
    {
        return yj[10990] ?? yk(10990, 292622, 28);
    }

    public static string String10991()
    {
        return yj[10991] ?? yk(10991, 292650, 21);
    }

    public static string String10992()
    {
        return yj[10992] ?? yk(10992, 292671, 25);
    }

    /// <summary>
    /// 292696 + 8 = 292704, passed to String10994.
    /// </summary>
    public static string String10993()
    {
        return yj[10993] ?? yk(10993, 292696, 8);
    }

    public static string String10994()
    {
        return yj[10994] ?? yk(10994, 292704, 19);
    }

    public static string String10995()
    {
        return yj[10995] ?? yk(10995, 292723, 9);
    }

    public static string String10996()
    {
        return yj[10996] ?? yk(10996, 292732, 10);
    }

    public static string String10997()
    {
        return yj[10997] ?? yk(10997, 292742, 11);
    }

    public static string String10998()
    {
        return yj[10998] ?? yk(10998, 292753, 14);
    }

    /// <summary>
    /// Step 20 takes 292767 to 292787, the start String11000 uses.
    /// </summary>
    public static string String10999()
    {
        return yj[10999] ?? yk(10999, 292767, 20);
    }

    /// <summary>
    /// The names and indexes reach five digits here with no change in form: 292787 + 11 = 292798.
    /// </summary>
    public static string String11000()
    {
        return yj[11000] ?? yk(11000, 292787, 11);
    }

    public static string String11001()
    {
        return yj[11001] ?? yk(11001, 292798, 12);
    }

    public static string String11002()
    {
        return yj[11002] ?? yk(11002, 292810, 13);
    }

    public static string String11003()
    {
        return yj[11003] ?? yk(11003, 292823, 10);
    }

    public static string String11004()
    {
        return yj[11004] ?? yk(11004, 292833, 10);
    }

    /// <summary>
    /// 292843 + 6 = 292849, where String11006 begins.
    /// </summary>
    public static string String11005()
    {
        return yj[11005] ?? yk(11005, 292843, 6);
    }

    public static string String11006()
    {
        return yj[11006] ?? yk(11006, 292849, 20);
    }

    public static string String11007()
    {
        return yj[11007] ?? yk(11007, 292869, 7);
    }

    public static string String11008()
    {
        return yj[11008] ?? yk(11008, 292876, 12);
    }

    public static string String11009()
    {
        return yj[11009] ?? yk(11009, 292888, 7);
    }

    public static string String11010()
    {
        return yj[11010] ?? yk(11010, 292895, 10);
    }

    /// <summary>
    /// Step 18 takes 292905 to 292923.
    /// </summary>
    public static string String11011()
    {
        return yj[11011] ?? yk(11011, 292905, 18);
    }

    public static string String11012()
    {
        return yj[11012] ?? yk(11012, 292923, 8);
    }

    public static string String11013()
    {
        return yj[11013] ?? yk(11013, 292931, 7);
    }

    public static string String11014()
    {
        return yj[11014] ?? yk(11014, 292938, 13);
    }

    public static string String11015()
    {
        return yj[11015] ?? yk(11015, 292951, 22);
    }

    /// <summary>
    /// 292973 + 6 = 292979, the next start.
    /// </summary>
    public static string String11016()
    {
        return yj[11016] ?? yk(11016, 292973, 6);
    }

    public static string String11017()
    {
        return yj[11017] ?? yk(11017, 292979, 10);
    }

    public static string String11018()
    {
        return yj[11018] ?? yk(11018, 292989, 12);
    }

    public static string String11019()
    {
        return yj[11019] ?? yk(11019, 293001, 11);
    }

    public static string String11020()
    {
        return yj[11020] ?? yk(11020, 293012, 13);
    }

    public static string String11021()
    {
        return yj[11021] ?? yk(11021, 293025, 16);
    }

    /// <summary>
    /// 293041 + 6 = 293047, carried into String11023.
    /// </summary>
    public static string String11022()
    {
        return yj[11022] ?? yk(11022, 293041, 6);
    }

    public static string String11023()
    {
        return yj[11023] ?? yk(11023, 293047, 10);
    }

    public static string String11024()
    {
        return yj[11024] ?? yk(11024, 293057, 17);
    }

    /// <summary>
    /// Step 25 moves 293074 to 293099.
    /// </summary>
    public static string String11025()
    {
        return yj[11025] ?? yk(11025, 293074, 25);
    }

    public static string String11026()
    {
        return yj[11026] ?? yk(11026, 293099, 17);
    }

    /// <summary>
    /// 293116 + 4 = 293120, where String11028 starts.
    /// </summary>
    public static string String11027()
    {
        return yj[11027] ?? yk(11027, 293116, 4);
    }

    public static string String11028()
    {
        return yj[11028] ?? yk(11028, 293120, 21);
    }

    public static string String11029()
    {
        return yj[11029] ?? yk(11029, 293141, 9);
    }

    public static string String11030()
    {
        return yj[11030] ?? yk(11030, 293150, 17);
    }

    /// <summary>
    /// 293167 + 9 = 293176, the following start.
    /// </summary>
    public static string String11031()
    {
        return yj[11031] ?? yk(11031, 293167, 9);
    }

    public static string String11032()
    {
        return yj[11032] ?? yk(11032, 293176, 10);
    }

    public static string String11033()
    {
        return yj[11033] ?? yk(11033, 293186, 11);
    }

    public static string String11034()
    {
        return yj[11034] ?? yk(11034, 293197, 9);
    }

    public static string String11035()
    {
        return yj[11035] ?? yk(11035, 293206, 6);
    }

    public static string String11036()
    {
        return yj[11036] ?? yk(11036, 293212, 8);
    }

    public static string String11037()
    {
        return yj[11037] ?? yk(11037, 293220, 9);
    }

    /// <summary>
    /// String11038 and String11039 both use step 5: 293229, then 293234, ending at 293239.
    /// </summary>
    public static string String11038()
    {
        return yj[11038] ?? yk(11038, 293229, 5);
    }

    public static string String11039()
    {
        return yj[11039] ?? yk(11039, 293234, 5);
    }

    public static string String11040()
    {
        return yj[11040] ?? yk(11040, 293239, 7);
    }

    public static string String11041()
    {
        return yj[11041] ?? yk(11041, 293246, 6);
    }

    public static string String11042()
    {
        return yj[11042] ?? yk(11042, 293252, 7);
    }

    public static string String11043()
    {
        return yj[11043] ?? yk(11043, 293259, 9);
    }

    public static string String11044()
    {
        return yj[11044] ?? yk(11044, 293268, 9);
    }

    /// <summary>
    /// String11045 and String11046 both use step 12: 293277, then 293289, ending at 293301.
    /// </summary>
    public static string String11045()
    {
        return yj[11045] ?? yk(11045, 293277, 12);
    }

    public static string String11046()
    {
        return yj[11046] ?? yk(11046, 293289, 12);
    }

    public static string String11047()
    {
        return yj[11047] ?? yk(11047, 293301, 9);
    }

    public static string String11048()
    {
        return yj[11048] ?? yk(11048, 293310, 9);
    }

    /// <summary>
    /// 293319 + 12 = 293331, the start of String11050.
    /// </summary>
    public static string String11049()
    {
        return yj[11049] ?? yk(11049, 293319, 12);
    }

    public static string String11050()
    {
        return yj[11050] ?? yk(11050, 293331, 8);
    }

    public static string String11051()
    {
        return yj[11051] ?? yk(11051, 293339, 9);
    }

    /// <summary>
    /// Step 19 takes 293348 to 293367.
    /// </summary>
    public static string String11052()
    {
        return yj[11052] ?? yk(11052, 293348, 19);
    }

    public static string String11053()
    {
        return yj[11053] ?? yk(11053, 293367, 15);
    }

    public static string String11054()
    {
        return yj[11054] ?? yk(11054, 293382, 16);
    }

    /// <summary>
    /// 293398 + 6 = 293404, then String11056 and String11057 each add 19.
    /// </summary>
    public static string String11055()
    {
        return yj[11055] ?? yk(11055, 293398, 6);
    }

    public static string String11056()
    {
        return yj[11056] ?? yk(11056, 293404, 19);
    }

    public static string String11057()
    {
        return yj[11057] ?? yk(11057, 293423, 19);
    }

    public static string String11058()
    {
        return yj[11058] ?? yk(11058, 293442, 8);
    }

    /// <summary>
    /// 293450 + 20 = 293470, where String11060 begins.
    /// </summary>
    public static string String11059()
    {
        return yj[11059] ?? yk(11059, 293450, 20);
    }

    public static string String11060()
    {
        return yj[11060] ?? yk(11060, 293470, 21);
    }

    public static string String11061()
    {
        return yj[11061] ?? yk(11061, 293491, 19);
    }

    public static string String11062()
    {
        return yj[11062] ?? yk(11062, 293510, 11);
    }

    public static string String11063()
    {
        return yj[11063] ?? yk(11063, 293521, 16);
    }

    /// <summary>
    /// 293537 + 6 = 293543, the next start.
    /// </summary>
    public static string String11064()
    {
        return yj[11064] ?? yk(11064, 293537, 6);
    }

    public static string String11065()
    {
        return yj[11065] ?? yk(11065, 293543, 18);
    }

    public static string String11066()
    {
        return yj[11066] ?? yk(11066, 293561, 9);
    }

    public static string String11067()
    {
        return yj[11067] ?? yk(11067, 293570, 20);
    }

    public static string String11068()
    {
        return yj[11068] ?? yk(11068, 293590, 10);
    }

    /// <summary>
    /// String11069 and String11070 each use step 3: 293600, then 293603, ending at 293606.
    /// </summary>
    public static string String11069()
    {
        return yj[11069] ?? yk(11069, 293600, 3);
    }

    public static string String11070()
    {
        return yj[11070] ?? yk(11070, 293603, 3);
    }

    public static string String11071()
    {
        return yj[11071] ?? yk(11071, 293606, 6);
    }

    /// <summary>
    /// Step 15 moves 293612 to 293627.
    /// </summary>
    public static string String11072()
    {
        return yj[11072] ?? yk(11072, 293612, 15);
    }

    public static string String11073()
    {
        return yj[11073] ?? yk(11073, 293627, 13);
    }

    public static string String11074()
    {
        return yj[11074] ?? yk(11074, 293640, 8);
    }

    public static string String11075()
    {
        return yj[11075] ?? yk(11075, 293648, 6);
    }

    public static string String11076()
    {
        return yj[11076] ?? yk(11076, 293654, 8);
    }

    public static string String11077()
    {
        return yj[11077] ?? yk(11077, 293662, 12);
    }

    public static string String11078()
    {
        return yj[11078] ?? yk(11078, 293674, 14);
    }

    public static string String11079()
    {
        return yj[11079] ?? yk(11079, 293688, 10);
    }

    /// <summary>
    /// 293698 + 5 = 293703, where String11081 begins.
    /// </summary>
    public static string String11080()
    {
        return yj[11080] ?? yk(11080, 293698, 5);
    }

    public static string String11081()
    {
        return yj[11081] ?? yk(11081, 293703, 11);
    }

    /// <summary>
    /// Step 41 is the largest so far: 293714 + 41 = 293755.
    /// </summary>
    public static string String11082()
    {
        return yj[11082] ?? yk(11082, 293714, 41);
    }

    public static string String11083()
    {
        return yj[11083] ?? yk(11083, 293755, 26);
    }

    public static string String11084()
    {
        return yj[11084] ?? yk(11084, 293781, 21);
    }

    /// <summary>
    /// 293802 + 40 = 293842, carried into String11086.
    /// </summary>
    public static string String11085()
    {
        return yj[11085] ?? yk(11085, 293802, 40);
    }

    public static string String11086()
    {
        return yj[11086] ?? yk(11086, 293842, 25);
    }

    public static string String11087()
    {
        return yj[11087] ?? yk(11087, 293867, 13);
    }

    public static string String11088()
    {
        return yj[11088] ?? yk(11088, 293880, 6);
    }

    public static string String11089()
    {
        return yj[11089] ?? yk(11089, 293886, 12);
    }

    /// <summary>
    /// Step 82 doubles the previous largest: 293898 + 82 = 293980.
    /// </summary>
    public static string String11090()
    {
        return yj[11090] ?? yk(11090, 293898, 82);
    }

    public static string String11091()
    {
        return yj[11091] ?? yk(11091, 293980, 26);
    }

    /// <summary>
    /// Step 209 is the largest of all 380 getters: 294006 + 209 = 294215, the start of String11093.
    /// </summary>
    public static string String11092()
    {
        return yj[11092] ?? yk(11092, 294006, 209);
    }

    /// <summary>
    /// Picks up at 294215, just after the widest range, and adds 28 to reach 294243.
    /// </summary>
    public static string String11093()
    {
        return yj[11093] ?? yk(11093, 294215, 28);
    }

    public static string String11094()
    {
        return yj[11094] ?? yk(11094, 294243, 35);
    }

    public static string String11095()
    {
        return yj[11095] ?? yk(11095, 294278, 41);
    }

    public static string String11096()
    {
        return yj[11096] ?? yk(11096, 294319, 29);
    }

    /// <summary>
    /// Step 156 takes 294348 to 294504; String11098 then adds 143 to reach 294647.
    /// </summary>
    public static string String11097()
    {
        return yj[11097] ?? yk(11097, 294348, 156);
    }

    public static string String11098()
    {
        return yj[11098] ?? yk(11098, 294504, 143);
    }

    public static string String11099()
    {
        return yj[11099] ?? yk(11099, 294647, 28);
    }

    /// <summary>
    /// Step 109 moves 294675 to 294784; String11101 adds 110 to reach 294894.
    /// </summary>
    public static string String11100()
    {
        return yj[11100] ?? yk(11100, 294675, 109);
    }

    public static string String11101()
    {
        return yj[11101] ?? yk(11101, 294784, 110);
    }

    public static string String11102()
    {
        return yj[11102] ?? yk(11102, 294894, 41);
    }

    /// <summary>
    /// Same step 82 as String11090: 294935 + 82 = 295017.
    /// </summary>
    public static string String11103()
    {
        return yj[11103] ?? yk(11103, 294935, 82);
    }

    public static string String11104()
    {
        return yj[11104] ?? yk(11104, 295017, 14);
    }

    /// <summary>
    /// 295031 + 58 = 295089, the start of String11106.
    /// </summary>
    public static string String11105()
    {
        return yj[11105] ?? yk(11105, 295031, 58);
    }

    public static string String11106()
    {
        return yj[11106] ?? yk(11106, 295089, 12);
    }

    /// <summary>
    /// 295101 + 3 = 295104, then String11108 and String11109 each add 4.
    /// </summary>
    public static string String11107()
    {
        return yj[11107] ?? yk(11107, 295101, 3);
    }

    public static string String11108()
    {
        return yj[11108] ?? yk(11108, 295104, 4);
    }

    public static string String11109()
    {
        return yj[11109] ?? yk(11109, 295108, 4);
    }

    public static string String11110()
    {
        return yj[11110] ?? yk(11110, 295112, 20);
    }

    public static string String11111()
    {
        return yj[11111] ?? yk(11111, 295132, 22);
    }

    public static string String11112()
    {
        return yj[11112] ?? yk(11112, 295154, 4);
    }

    /// <summary>
    /// 295158 + 23 = 295181, where String11114 begins.
    /// </summary>
    public static string String11113()
    {
        return yj[11113] ?? yk(11113, 295158, 23);
    }

    /// <summary>
    /// Step 2 is the smallest in the file; 295181 + 2 = 295183.
    /// </summary>
    public static string String11114()
    {
        return yj[11114] ?? yk(11114, 295181, 2);
    }

    public static string String11115()
    {
        return yj[11115] ?? yk(11115, 295183, 3);
    }

    /// <summary>
    /// Step 69 takes 295186 to 295255.
    /// </summary>
    public static string String11116()
    {
        return yj[11116] ?? yk(11116, 295186, 69);
    }

    public static string String11117()
    {
        return yj[11117] ?? yk(11117, 295255, 63);
    }

    /// <summary>
    /// 295318 + 79 = 295397, then String11119 adds 60 to reach 295457.
    /// </summary>
    public static string String11118()
    {
        return yj[11118] ?? yk(11118, 295318, 79);
    }

    public static string String11119()
    {
        return yj[11119] ?? yk(11119, 295397, 60);
    }

    /// <summary>
    /// String11120 and String11121 both use step 9: 295457, then 295466.
    /// </summary>
    public static string String11120()
    {
        return yj[11120] ?? yk(11120, 295457, 9);
    }

    public static string String11121()
    {
        return yj[11121] ?? yk(11121, 295466, 9);
    }

    public static string String11122()
    {
        return yj[11122] ?? yk(11122, 295475, 7);
    }

    public static string String11123()
    {
        return yj[11123] ?? yk(11123, 295482, 9);
    }

    /// <summary>
    /// String11124 and String11125 each use step 30: 295491, then 295521, ending at 295551.
    /// </summary>
    public static string String11124()
    {
        return yj[11124] ?? yk(11124, 295491, 30);
    }

    public static string String11125()
    {
        return yj[11125] ?? yk(11125, 295521, 30);
    }

    /// <summary>
    /// Steps 40 then 38 take 295551 to 295591 and then 295629; the same 40, 38 pair recurs at
    /// String11129, String11133 and String11135.
    /// </summary>
    public static string String11126()
    {
        return yj[11126] ?? yk(11126, 295551, 40);
    }

    public static string String11127()
    {
        return yj[11127] ?? yk(11127, 295591, 38);
    }

    public static string String11128()
    {
        return yj[11128] ?? yk(11128, 295629, 30);
    }

    public static string String11129()
    {
        return yj[11129] ?? yk(11129, 295659, 40);
    }

    public static string String11130()
    {
        return yj[11130] ?? yk(11130, 295699, 38);
    }

    /// <summary>
    /// 295737 + 30 = 295767, and String11132 adds another 30.
    /// </summary>
    public static string String11131()
    {
        return yj[11131] ?? yk(11131, 295737, 30);
    }

    public static string String11132()
    {
        return yj[11132] ?? yk(11132, 295767, 30);
    }

    public static string String11133()
    {
        return yj[11133] ?? yk(11133, 295797, 40);
    }

    public static string String11134()
    {
        return yj[11134] ?? yk(11134, 295837, 38);
    }

    /// <summary>
    /// 295875 + 40 = 295915; String11136 adds 38 to end at 295953.
    /// </summary>
    public static string String11135()
    {
        return yj[11135] ?? yk(11135, 295875, 40);
    }

    public static string String11136()
    {
        return yj[11136] ?? yk(11136, 295915, 38);
    }

    /// <summary>
    /// 295953 + 12 = 295965, the start of String11138.
    /// </summary>
    public static string String11137()
    {
        return yj[11137] ?? yk(11137, 295953, 12);
    }

    /// <summary>
    /// Step 43 moves 295965 to 296008.
    /// </summary>
    public static string String11138()
    {
        return yj[11138] ?? yk(11138, 295965, 43);
    }

    public static string String11139()
    {
        return yj[11139] ?? yk(11139, 296008, 30);
    }

    public static string String11140()
    {
        return yj[11140] ?? yk(11140, 296038, 32);
    }

    public static string String11141()
    {
        return yj[11141] ?? yk(11141, 296070, 26);
    }

    /// <summary>
    /// 296096 + 47 = 296143, then String11143 adds 32.
    /// </summary>
    public static string String11142()
    {
        return yj[11142] ?? yk(11142, 296096, 47);
    }

    public static string String11143()
    {
        return yj[11143] ?? yk(11143, 296143, 32);
    }

    /// <summary>
    /// 296175 + 8 = 296183, where String11145 starts.
    /// </summary>
    public static string String11144()
    {
        return yj[11144] ?? yk(11144, 296175, 8);
    }

    public static string String11145()
    {
        return yj[11145] ?? yk(11145, 296183, 24);
    }

    public static string String11146()
    {
        return yj[11146] ?? yk(11146, 296207, 31);
    }

    public static string String11147()
    {
        return yj[11147] ?? yk(11147, 296238, 24);
    }

    public static string String11148()
    {
        return yj[11148] ?? yk(11148, 296262, 24);
    }

    /// <summary>
    /// 296286 + 25 = 296311, the next start.
    /// </summary>
    public static string String11149()
    {
        return yj[11149] ?? yk(11149, 296286, 25);
    }

    public static string String11150()
    {
        return yj[11150] ?? yk(11150, 296311, 32);
    }

    public static string String11151()
    {
        return yj[11151] ?? yk(11151, 296343, 25);
    }

    /// <summary>
    /// String11152 through String11155 alternate steps 9, 8, 9, 8: starts 296368, 296377, 296385,
    /// 296394, ending at 296402.
    /// </summary>
    public static string String11152()
    {
        return yj[11152] ?? yk(11152, 296368, 9);
    }

    public static string String11153()
    {
        return yj[11153] ?? yk(11153, 296377, 8);
    }

    public static string String11154()
    {
        return yj[11154] ?? yk(11154, 296385, 9);
    }

    public static string String11155()
    {
        return yj[11155] ?? yk(11155, 296394, 8);
    }

    /// <summary>
    /// From here to String11174 every step is 2 or 3; those 19 ranges together span 296402 to
    /// 296452, which is 50.
    /// </summary>
    public static string String11156()
    {
        return yj[11156] ?? yk(11156, 296402, 3);
    }

    public static string String11157()
    {
        return yj[11157] ?? yk(11157, 296405, 3);
    }

    /// <summary>
    /// 296408 + 2 = 296410, one of seven step-2 ranges in the run of short steps.
    /// </summary>
    public static string String11158()
    {
        return yj[11158] ?? yk(11158, 296408, 2);
    }

    public static string String11159()
    {
        return yj[11159] ?? yk(11159, 296410, 3);
    }

    public static string String11160()
    {
        return yj[11160] ?? yk(11160, 296413, 2);
    }

    public static string String11161()
    {
        return yj[11161] ?? yk(11161, 296415, 3);
    }

    public static string String11162()
    {
        return yj[11162] ?? yk(11162, 296418, 2);
    }

    public static string String11163()
    {
        return yj[11163] ?? yk(11163, 296420, 3);
    }

    public static string String11164()
    {
        return yj[11164] ?? yk(11164, 296423, 2);
    }

    public static string String11165()
    {
        return yj[11165] ?? yk(11165, 296425, 3);
    }

    /// <summary>
    /// Step 3 right after another step 3: 296428 + 3 = 296431.
    /// </summary>
    public static string String11166()
    {
        return yj[11166] ?? yk(11166, 296428, 3);
    }

    public static string String11167()
    {
        return yj[11167] ?? yk(11167, 296431, 2);
    }

    public static string String11168()
    {
        return yj[11168] ?? yk(11168, 296433, 3);
    }

    public static string String11169()
    {
        return yj[11169] ?? yk(11169, 296436, 2);
    }

    public static string String11170()
    {
        return yj[11170] ?? yk(11170, 296438, 3);
    }

    public static string String11171()
    {
        return yj[11171] ?? yk(11171, 296441, 2);
    }

    public static string String11172()
    {
        return yj[11172] ?? yk(11172, 296443, 3);
    }

    /// <summary>
    /// 296446 + 3 = 296449; String11174 then ends the run of short steps at 296452.
    /// </summary>
    public static string String11173()
    {
        return yj[11173] ?? yk(11173, 296446, 3);
    }

    public static string String11174()
    {
        return yj[11174] ?? yk(11174, 296449, 3);
    }

    /// <summary>
    /// 296452 + 6 = 296458, the first step above 3 after the short run.
    /// </summary>
    public static string String11175()
    {
        return yj[11175] ?? yk(11175, 296452, 6);
    }

    public static string String11176()
    {
        return yj[11176] ?? yk(11176, 296458, 22);
    }

    /// <summary>
    /// Step 41 takes 296480 to 296521.
    /// </summary>
    public static string String11177()
    {
        return yj[11177] ?? yk(11177, 296480, 41);
    }

    public static string String11178()
    {
        return yj[11178] ?? yk(11178, 296521, 11);
    }

    public static string String11179()
    {
        return yj[11179] ?? yk(11179, 296532, 7);
    }

    public static string String11180()
    {
        return yj[11180] ?? yk(11180, 296539, 15);
    }

    public static string String11181()
    {
        return yj[11181] ?? yk(11181, 296554, 16);
    }

    public static string String11182()
    {
        return yj[11182] ?? yk(11182, 296570, 24);
    }

    /// <summary>
    /// 296594 + 46 = 296640, where String11184 begins.
    /// </summary>
    public static string String11183()
    {
        return yj[11183] ?? yk(11183, 296594, 46);
    }

    public static string String11184()
    {
        return yj[11184] ?? yk(11184, 296640, 10);
    }

    public static string String11185()
    {
        return yj[11185] ?? yk(11185, 296650, 11);
    }

    public static string String11186()
    {
        return yj[11186] ?? yk(11186, 296661, 25);
    }

    /// <summary>
    /// Step 64 moves 296686 to 296750.
    /// </summary>
    public static string String11187()
    {
        return yj[11187] ?? yk(11187, 296686, 64);
    }

    public static string String11188()
    {
        return yj[11188] ?? yk(11188, 296750, 43);
    }

    public static string String11189()
    {
        return yj[11189] ?? yk(11189, 296793, 13);
    }

    /// <summary>
    /// 296806 + 18 = 296824, the start of String11191.
    /// </summary>
    public static string String11190()
    {
        return yj[11190] ?? yk(11190, 296806, 18);
    }

    /// <summary>
    /// 296824 + 2 = 296826, passed to the last getter.
    /// </summary>
    public static string String11191()
    {
        return yj[11191] ?? yk(11191, 296824, 2);
    }

    /// <summary>
    /// Last getter: 296826 + 4 = 296830 ends the chain, so the 380 ranges span 296830 − 289940 =
    /// 6890 in total.
    /// </summary>
    public static string String11192()
    {
        return yj[11192] ?? yk(11192, 296826, 4);
    }
}
