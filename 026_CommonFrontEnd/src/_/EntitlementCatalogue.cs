/*
 * Builds, once, a static lookup table of eighteen 싧 entries, each stored under its own 싃 value.
 * The static constructor creates the empty table and then calls Initialize. For each entry,
 * Initialize passes a pair of integers and two wn results to the 싧 constructor, fills the entry's
 * 싂 through Add with pairs whose keys are uppercased wn results, and then stores the entry in the
 * table. All content comes from parameterless wn calls, so the table is fixed by wn and by the
 * current culture's uppercasing rules. Nothing in this class reads or changes the table after it
 * is built; other code in the assembly reaches it through the internal field 식.
 */
using 슥;

using System;
using System.Collections.Generic;



using System.Runtime.CompilerServices;


using Finisar.SQLite;


using wn = b.wn;

namespace 슥
{
	class 슻
	{
		/// <summary>
		/// Uses the default Dictionary comparer, so lookups by 싃 are ordinal and case-sensitive,
		/// unlike the uppercased keys placed in each 싂. Because Dictionary.Add is used, two entries
		/// whose 싃 values are equal would throw an ArgumentException during type initialization.
		/// </summary>
		internal static Dictionary<string, 싧> 식;
        /// <summary>
        /// The runtime runs this once, before the first use of any static member of 슻. If
        /// Initialize throws, every later access to the type fails with TypeInitializationException
        /// rather than finding a half-filled table.
        /// </summary>
        static 슻()
        {
            // Must come before Initialize, because each block there calls 식.Add; if the order were
            // swapped, the first Add would hit a null field.
            식 = new Dictionary<string, 싧>();
			Initialize();
        }
        /// <summary>
        /// Runs as one long sequence of self-contained blocks, one per entry. Each block creates an
        /// entry, adds its 싂 pairs, and then calls 식.Add. Adding a new entry means copying that
        /// pattern with its own integer pair and wn calls.
        /// </summary>
        private static void Initialize()
		{

            // Reused by every block. Each block assigns a new 싧 to it, so reassigning the variable
            // does not alter entries already stored in 식, which keep their own references.
            싧 entry = null;

            // The two integers take the values 1 to 5, 8 and -1, with the second running from 1 to
            // 10. The pairs are not all distinct in either part: for example, 1 appears with nine
            // different second values, and 3 appears with four different first values.
            entry = new 싧(1, 1, wn.슪(), wn.쌄());
            // Only the key is passed through ToUpper; the value is stored exactly as wn returns
            // it. ToUpper() without arguments follows the current culture, so the resulting keys
            // can differ between machines with different culture settings. Two wn results that
            // differ only in letter case would produce the same key.
            entry.싂.Add(wn.싟().ToUpper(), wn.싴());
            entry.싂.Add(wn.쌢().ToUpper(), wn.싦());
            entry.싂.Add(wn.쌜().ToUpper(), wn.싃());
            entry.싂.Add(wn.슭().ToUpper(), wn.싯());
            entry.싂.Add(wn.신().ToUpper(), wn.싗());
            entry.싂.Add(wn.쌋().ToUpper(), wn.쌋());
            entry.싂.Add(wn.싧().ToUpper(), wn.싮());
            entry.싂.Add(wn.싿().ToUpper(), wn.싃());
            entry.싂.Add(wn.슻().ToUpper(), wn.쌛());
            entry.싂.Add(wn.슴().ToUpper(), wn.싂());
            entry.싂.Add(wn.슶().ToUpper(), wn.쌒());
            entry.싂.Add(wn.식().ToUpper(), wn.식());
            // Stores the finished entry. Its 싂 is filled before it goes into the table, so any
            // code that reads the table finds complete entries.
            식.Add(entry.싃, entry);

            // The keys from wn.싟, 신, 쌢, 슶, 슴, 쌜, 슭 and 슻 recur in many blocks, but their values
            // change from entry to entry. Each block pairs a shared set of keys with values of its
            // own.
            entry = new 싧(1, 2, wn.싣(), wn.싈());
            entry.싂.Add(wn.싟().ToUpper(), wn.실());
            entry.싂.Add(wn.신().ToUpper(), wn.싩());
            entry.싂.Add(wn.싉().ToUpper(), wn.싘());
            entry.싂.Add(wn.쌢().ToUpper(), wn.슺());
            entry.싂.Add(wn.싡().ToUpper(), wn.쌁());
            entry.싂.Add(wn.싁().ToUpper(), wn.싊());
            entry.싂.Add(wn.싎().ToUpper(), wn.심());
            entry.싂.Add(wn.싰().ToUpper(), wn.싽());
            entry.싂.Add(wn.슶().ToUpper(), wn.슮());
            entry.싂.Add(wn.슴().ToUpper(), wn.쌕());
            entry.싂.Add(wn.쌜().ToUpper(), wn.슨());
            entry.싂.Add(wn.쌃().ToUpper(), wn.쌆());
            entry.싂.Add(wn.싏().ToUpper(), wn.싙());
            entry.싂.Add(wn.쌚().ToUpper(), wn.쌞());
            entry.싂.Add(wn.슭().ToUpper(), wn.싆());
            entry.싂.Add(wn.슻().ToUpper(), wn.싪());
            entry.싂.Add(wn.쌗().ToUpper(), wn.싇());
            entry.싂.Add(wn.슳().ToUpper(), wn.싕());
            식.Add(entry.싃, entry);

            // Follows the same shape as the (1, 2) block. It reuses most of that block's key
            // calls, adds keys from wn.쌝 and 슿, and uses a different value call for every key.
            entry = new 싧(1, 3, wn.싅(), wn.슬());
            entry.싂.Add(wn.싟().ToUpper(), wn.싱());
            entry.싂.Add(wn.신().ToUpper(), wn.싳());
            entry.싂.Add(wn.싉().ToUpper(), wn.슦());
            entry.싂.Add(wn.쌢().ToUpper(), wn.싺());
            entry.싂.Add(wn.싡().ToUpper(), wn.싋());
            entry.싂.Add(wn.싁().ToUpper(), wn.싨());
            entry.싂.Add(wn.싎().ToUpper(), wn.싻());
            entry.싂.Add(wn.싰().ToUpper(), wn.쌡());
            entry.싂.Add(wn.슶().ToUpper(), wn.싶());
            entry.싂.Add(wn.슴().ToUpper(), wn.슫());
            entry.싂.Add(wn.쌜().ToUpper(), wn.슯());
            entry.싂.Add(wn.쌃().ToUpper(), wn.쌉());
            entry.싂.Add(wn.싏().ToUpper(), wn.싍());
            entry.싂.Add(wn.슭().ToUpper(), wn.싸());
            entry.싂.Add(wn.쌝().ToUpper(), wn.쌇());
            entry.싂.Add(wn.슿().ToUpper(), wn.쌎());
            식.Add(entry.싃, entry);

            // The key from wn.스 appears only here and in the (2, 4) block. Each of these two
            // blocks also adds a 싵 or 싐 pair that its neighbours lack.
            entry = new 싧(1, 4, wn.싷(), wn.승());
            entry.싂.Add(wn.싟().ToUpper(), wn.쌂());
            entry.싂.Add(wn.신().ToUpper(), wn.싞());
            entry.싂.Add(wn.싵().ToUpper(), wn.싲());
            entry.싂.Add(wn.싉().ToUpper(), wn.싄());
            entry.싂.Add(wn.쌢().ToUpper(), wn.쌏());
            entry.싂.Add(wn.싡().ToUpper(), wn.싥());
            entry.싂.Add(wn.싁().ToUpper(), wn.쌐());
            entry.싂.Add(wn.싎().ToUpper(), wn.슾());
            entry.싂.Add(wn.싰().ToUpper(), wn.쌣());
            entry.싂.Add(wn.슶().ToUpper(), wn.싔());
            entry.싂.Add(wn.슴().ToUpper(), wn.슼());
            entry.싂.Add(wn.쌜().ToUpper(), wn.슷());
            entry.싂.Add(wn.쌃().ToUpper(), wn.쌊());
            entry.싂.Add(wn.쌚().ToUpper(), wn.쌌());
            entry.싂.Add(wn.슭().ToUpper(), wn.쌍());
            entry.싂.Add(wn.슻().ToUpper(), wn.싼());
            entry.싂.Add(wn.스().ToUpper(), wn.슸());
            식.Add(entry.싃, entry);

            // Most pairs here use the same wn call for the key and the value, so the key is that
            // result in upper case and the value is the result as returned. Only the keys from
            // wn.신, 쌢 and 쌜 map to a different call.
            entry = new 싧(1, 5, wn.쌟(), wn.싌());
            entry.싂.Add(wn.신().ToUpper(), wn.싫());
            entry.싂.Add(wn.쌢().ToUpper(), wn.십());
            entry.싂.Add(wn.싹().ToUpper(), wn.싹());
            entry.싂.Add(wn.쌑().ToUpper(), wn.쌑());
            entry.싂.Add(wn.쌋().ToUpper(), wn.쌋());
            entry.싂.Add(wn.슰().ToUpper(), wn.슰());
            entry.싂.Add(wn.쌜().ToUpper(), wn.싑());
            entry.싂.Add(wn.싓().ToUpper(), wn.싓());
            entry.싂.Add(wn.싒().ToUpper(), wn.싒());
            entry.싂.Add(wn.싢().ToUpper(), wn.싢());
            entry.싂.Add(wn.쌖().ToUpper(), wn.쌖());
            entry.싂.Add(wn.쌓().ToUpper(), wn.쌓());
            entry.싂.Add(wn.습().ToUpper(), wn.습());
            entry.싂.Add(wn.싾().ToUpper(), wn.싾());
            entry.싂.Add(wn.슲().ToUpper(), wn.슲());
            entry.싂.Add(wn.쌙().ToUpper(), wn.쌙());
            entry.싂.Add(wn.싚().ToUpper(), wn.싚());
            entry.싂.Add(wn.쌠().ToUpper(), wn.쌠());
            entry.싂.Add(wn.싖().ToUpper(), wn.싖());
            entry.싂.Add(wn.쌅().ToUpper(), wn.쌅());
            entry.싂.Add(wn.싀().ToUpper(), wn.싀());
            entry.싂.Add(wn.싛().ToUpper(), wn.싛());
            entry.싂.Add(wn.쌀().ToUpper(), wn.쌀());
            entry.싂.Add(wn.슽().ToUpper(), wn.슽());
            entry.싂.Add(wn.쌘().ToUpper(), wn.쌘());
            entry.싂.Add(wn.슩().ToUpper(), wn.슩());
            entry.싂.Add(wn.쌔().ToUpper(), wn.쌔());
            entry.싂.Add(wn.슧().ToUpper(), wn.슧());
            entry.싂.Add(wn.싐().ToUpper(), wn.싐());
            식.Add(entry.싃, entry);

            // The value for the wn.싟 key is wn.싴(), which is also the value for that key in the
            // (1, 1) and (2, 1) blocks.
            entry = new 싧(1, 6, wn.쌈(), wn.싟슥());
            entry.싂.Add(wn.싟().ToUpper(), wn.싴());
            entry.싂.Add(wn.신().ToUpper(), wn.싟싟());
            entry.싂.Add(wn.싉().ToUpper(), wn.싟신());
            entry.싂.Add(wn.쌢().ToUpper(), wn.싟쌋());
            entry.싂.Add(wn.싡().ToUpper(), wn.싟쌢());
            entry.싂.Add(wn.싁().ToUpper(), wn.싟싧());
            entry.싂.Add(wn.싎().ToUpper(), wn.싟슻());
            entry.싂.Add(wn.싰().ToUpper(), wn.싟싉());
            entry.싂.Add(wn.슶().ToUpper(), wn.싟싡());
            entry.싂.Add(wn.슴().ToUpper(), wn.싟싁());
            entry.싂.Add(wn.쌜().ToUpper(), wn.싟싎());
            entry.싂.Add(wn.싟싰().ToUpper(), wn.싟슶());
            entry.싂.Add(wn.슭().ToUpper(), wn.싟슴());
            식.Add(entry.싃, entry);

            // This block and the (1, 9) block share the same third constructor argument and the
            // same 38 key/value pairs; only the integer pair and the fourth argument differ.
            // Within this block, the keys from wn.쌢 and wn.쌜 both map to wn.싟시().
            entry = new 싧(1, 8, wn.싟쌜(), wn.싟싿());
            entry.싂.Add(wn.싟().ToUpper(), wn.싟쌚());
            entry.싂.Add(wn.신().ToUpper(), wn.싟슭());
            entry.싂.Add(wn.싉().ToUpper(), wn.싟슱());
            entry.싂.Add(wn.쌢().ToUpper(), wn.싟시());
            entry.싂.Add(wn.싡().ToUpper(), wn.싟슪());
            entry.싂.Add(wn.싁().ToUpper(), wn.싟쌄());
            entry.싂.Add(wn.싎().ToUpper(), wn.싟싴());
            entry.싂.Add(wn.싰().ToUpper(), wn.싟싦());
            entry.싂.Add(wn.슶().ToUpper(), wn.싟싃());
            entry.싂.Add(wn.슴().ToUpper(), wn.싟싯());
            entry.싂.Add(wn.쌜().ToUpper(), wn.싟시());
            entry.싂.Add(wn.싟싗().ToUpper(), wn.싟싮());
            entry.싂.Add(wn.싟쌛().ToUpper(), wn.싟싂());
            entry.싂.Add(wn.싟쌒().ToUpper(), wn.싟식());
            entry.싂.Add(wn.싟싣().ToUpper(), wn.싟싈());
            entry.싂.Add(wn.싟실().ToUpper(), wn.싟싩());
            entry.싂.Add(wn.싟싘().ToUpper(), wn.싟슺());
            entry.싂.Add(wn.쌋().ToUpper(), wn.싟쌁());
            entry.싂.Add(wn.싟싊().ToUpper(), wn.싟심());
            entry.싂.Add(wn.싟싽().ToUpper(), wn.싟슮());
            entry.싂.Add(wn.싟쌕().ToUpper(), wn.싟슨());
            entry.싂.Add(wn.싟쌃().ToUpper(), wn.싟쌆());
            entry.싂.Add(wn.싟싏().ToUpper(), wn.싟싙());
            entry.싂.Add(wn.싟쌞().ToUpper(), wn.싟싆());
            entry.싂.Add(wn.싟싪().ToUpper(), wn.싟쌗());
            entry.싂.Add(wn.싟싇().ToUpper(), wn.싟슳());
            entry.싂.Add(wn.싟싕().ToUpper(), wn.싟싅());
            entry.싂.Add(wn.싟슬().ToUpper(), wn.싟슬());
            entry.싂.Add(wn.싟싱().ToUpper(), wn.싟싳());
            entry.싂.Add(wn.싟슦().ToUpper(), wn.싟싺());
            entry.싂.Add(wn.싟싋().ToUpper(), wn.싟싨());
            entry.싂.Add(wn.싟싻().ToUpper(), wn.싟쌡());
            entry.싂.Add(wn.싟싶().ToUpper(), wn.싟슫());
            entry.싂.Add(wn.싟슯().ToUpper(), wn.싟쌉());
            entry.싂.Add(wn.싟싍().ToUpper(), wn.싟싸());
            entry.싂.Add(wn.싟쌝().ToUpper(), wn.싟쌇());
            entry.싂.Add(wn.싟슿().ToUpper(), wn.싟쌎());
            entry.싂.Add(wn.싟싷().ToUpper(), wn.싟승());
            식.Add(entry.싃, entry);

            // Changing a pair here without making the same change in the (1, 8) block will make
            // the two entries differ in their 싂 contents as well.
            entry = new 싧(1, 9, wn.싟쌜(), wn.싟쌂());
            entry.싂.Add(wn.싟().ToUpper(), wn.싟쌚());
            entry.싂.Add(wn.신().ToUpper(), wn.싟슭());
            entry.싂.Add(wn.싉().ToUpper(), wn.싟슱());
            entry.싂.Add(wn.쌢().ToUpper(), wn.싟시());
            entry.싂.Add(wn.싡().ToUpper(), wn.싟슪());
            entry.싂.Add(wn.싁().ToUpper(), wn.싟쌄());
            entry.싂.Add(wn.싎().ToUpper(), wn.싟싴());
            entry.싂.Add(wn.싰().ToUpper(), wn.싟싦());
            entry.싂.Add(wn.슶().ToUpper(), wn.싟싃());
            entry.싂.Add(wn.슴().ToUpper(), wn.싟싯());
            entry.싂.Add(wn.쌜().ToUpper(), wn.싟시());
            entry.싂.Add(wn.싟싗().ToUpper(), wn.싟싮());
            entry.싂.Add(wn.싟쌛().ToUpper(), wn.싟싂());
            entry.싂.Add(wn.싟쌒().ToUpper(), wn.싟식());
            entry.싂.Add(wn.싟싣().ToUpper(), wn.싟싈());
            entry.싂.Add(wn.싟실().ToUpper(), wn.싟싩());
            entry.싂.Add(wn.싟싘().ToUpper(), wn.싟슺());
            entry.싂.Add(wn.쌋().ToUpper(), wn.싟쌁());
            entry.싂.Add(wn.싟싊().ToUpper(), wn.싟심());
            entry.싂.Add(wn.싟싽().ToUpper(), wn.싟슮());
            entry.싂.Add(wn.싟쌕().ToUpper(), wn.싟슨());
            entry.싂.Add(wn.싟쌃().ToUpper(), wn.싟쌆());
            entry.싂.Add(wn.싟싏().ToUpper(), wn.싟싙());
            entry.싂.Add(wn.싟쌞().ToUpper(), wn.싟싆());
            entry.싂.Add(wn.싟싪().ToUpper(), wn.싟쌗());
            entry.싂.Add(wn.싟싇().ToUpper(), wn.싟슳());
            entry.싂.Add(wn.싟싕().ToUpper(), wn.싟싅());
            entry.싂.Add(wn.싟슬().ToUpper(), wn.싟슬());
            entry.싂.Add(wn.싟싱().ToUpper(), wn.싟싳());
            entry.싂.Add(wn.싟슦().ToUpper(), wn.싟싺());
            entry.싂.Add(wn.싟싋().ToUpper(), wn.싟싨());
            entry.싂.Add(wn.싟싻().ToUpper(), wn.싟쌡());
            entry.싂.Add(wn.싟싶().ToUpper(), wn.싟슫());
            entry.싂.Add(wn.싟슯().ToUpper(), wn.싟쌉());
            entry.싂.Add(wn.싟싍().ToUpper(), wn.싟싸());
            entry.싂.Add(wn.싟쌝().ToUpper(), wn.싟쌇());
            entry.싂.Add(wn.싟슿().ToUpper(), wn.싟쌎());
            entry.싂.Add(wn.싟싷().ToUpper(), wn.싟승());
            식.Add(entry.싃, entry);

            // Takes its keys from wn calls shared with earlier blocks, and takes every value from
            // a call named with the 싟 prefix.
            entry = new 싧(1, 10, wn.싟싞(), wn.싟싵());
            entry.싂.Add(wn.싟().ToUpper(), wn.싟싲());
            entry.싂.Add(wn.신().ToUpper(), wn.싟싄());
            entry.싂.Add(wn.싉().ToUpper(), wn.싟쌏());
            entry.싂.Add(wn.쌢().ToUpper(), wn.싟싥());
            entry.싂.Add(wn.싡().ToUpper(), wn.싟쌐());
            entry.싂.Add(wn.싁().ToUpper(), wn.싟슾());
            entry.싂.Add(wn.싎().ToUpper(), wn.싟쌣());
            entry.싂.Add(wn.슻().ToUpper(), wn.싟싔());
            entry.싂.Add(wn.싰().ToUpper(), wn.싟슼());
            entry.싂.Add(wn.슶().ToUpper(), wn.싟슷());
            entry.싂.Add(wn.슴().ToUpper(), wn.싟쌊());
            entry.싂.Add(wn.쌜().ToUpper(), wn.싟쌌());
            entry.싂.Add(wn.슭().ToUpper(), wn.싟쌍());
            식.Add(entry.싃, entry);

            // Shares its fourth argument, wn.쌄(), with the (1, 1) block. Its first four 싂 pairs
            // are also the same as there. The differences appear at the keys from 신, 슴 and 슶, and
            // the key from wn.싟싌 replaces the key from wn.식.
            entry = new 싧(2, 1, wn.싟싼(), wn.쌄());
            entry.싂.Add(wn.싟().ToUpper(), wn.싴());
            entry.싂.Add(wn.쌢().ToUpper(), wn.싦());
            entry.싂.Add(wn.쌜().ToUpper(), wn.싃());
            entry.싂.Add(wn.슭().ToUpper(), wn.싯());
            entry.싂.Add(wn.신().ToUpper(), wn.싟스());
            entry.싂.Add(wn.쌋().ToUpper(), wn.쌋());
            entry.싂.Add(wn.싧().ToUpper(), wn.싮());
            entry.싂.Add(wn.싿().ToUpper(), wn.싃());
            entry.싂.Add(wn.슴().ToUpper(), wn.싟슸());
            entry.싂.Add(wn.슶().ToUpper(), wn.싟쌟());
            entry.싂.Add(wn.싟싌().ToUpper(), wn.식());
            식.Add(entry.싃, entry);

            // All values are 싟-prefixed calls except the value for the wn.싰 key, which uses the
            // same call as its key.
            entry = new 싧(2, 2, wn.싟싫(), wn.싟십());
            entry.싂.Add(wn.싟().ToUpper(), wn.싟싹());
            entry.싂.Add(wn.신().ToUpper(), wn.싟쌑());
            entry.싂.Add(wn.싉().ToUpper(), wn.싟슰());
            entry.싂.Add(wn.쌢().ToUpper(), wn.싟싑());
            entry.싂.Add(wn.싡().ToUpper(), wn.싟싓());
            entry.싂.Add(wn.싁().ToUpper(), wn.싟싒());
            entry.싂.Add(wn.싎().ToUpper(), wn.싟싢());
            entry.싂.Add(wn.싰().ToUpper(), wn.싰());
            entry.싂.Add(wn.슶().ToUpper(), wn.싟쌖());
            entry.싂.Add(wn.슴().ToUpper(), wn.싟쌓());
            entry.싂.Add(wn.쌜().ToUpper(), wn.싟습());
            entry.싂.Add(wn.슭().ToUpper(), wn.싟싾());
            entry.싂.Add(wn.쌚().ToUpper(), wn.싟슲());
            식.Add(entry.싃, entry);

            // Has the same thirteen key calls as the (1, 4) block's core keys plus the key from
            // wn.스, but every value is different. In this block, the keys from wn.쌢 and wn.쌜 both
            // map to wn.싟싀().
            entry = new 싧(2, 4, wn.싟쌙(), wn.싟싚());
            entry.싂.Add(wn.싟().ToUpper(), wn.싟쌠());
            entry.싂.Add(wn.신().ToUpper(), wn.싟싖());
            entry.싂.Add(wn.싉().ToUpper(), wn.싟쌅());
            entry.싂.Add(wn.쌢().ToUpper(), wn.싟싀());
            entry.싂.Add(wn.싡().ToUpper(), wn.싟싛());
            entry.싂.Add(wn.싁().ToUpper(), wn.싟쌀());
            entry.싂.Add(wn.싎().ToUpper(), wn.싟슽());
            entry.싂.Add(wn.싰().ToUpper(), wn.싟쌘());
            entry.싂.Add(wn.슶().ToUpper(), wn.싟슩());
            entry.싂.Add(wn.슴().ToUpper(), wn.싟쌔());
            entry.싂.Add(wn.쌜().ToUpper(), wn.싟싀());
            entry.싂.Add(wn.슭().ToUpper(), wn.싟슧());
            entry.싂.Add(wn.스().ToUpper(), wn.싟싐());
            식.Add(entry.싃, entry);

            // Its values come from calls named with the 신 prefix, as in every later block except
            // the last. Like the (1, 3) block, it ends with keys from wn.쌝 and wn.슿.
            entry = new 싧(3, 3, wn.싟쌈(), wn.신슥());
            entry.싂.Add(wn.싟().ToUpper(), wn.신싟());
            entry.싂.Add(wn.신().ToUpper(), wn.신신());
            entry.싂.Add(wn.싉().ToUpper(), wn.신쌋());
            entry.싂.Add(wn.쌢().ToUpper(), wn.신쌢());
            entry.싂.Add(wn.싡().ToUpper(), wn.신싧());
            entry.싂.Add(wn.싁().ToUpper(), wn.신슻());
            entry.싂.Add(wn.싎().ToUpper(), wn.신싉());
            entry.싂.Add(wn.싰().ToUpper(), wn.신싡());
            entry.싂.Add(wn.슶().ToUpper(), wn.신싁());
            entry.싂.Add(wn.슴().ToUpper(), wn.신싎());
            entry.싂.Add(wn.쌜().ToUpper(), wn.신싰());
            entry.싂.Add(wn.슭().ToUpper(), wn.신슶());
            entry.싂.Add(wn.쌝().ToUpper(), wn.신슴());
            entry.싂.Add(wn.슿().ToUpper(), wn.신쌜());
            식.Add(entry.싃, entry);

            // Adds the keys from wn.쌃 and wn.싏 on top of the shared core set, as the (1, 2) block
            // does.
            entry = new 싧(4, 3, wn.신싿(), wn.신쌚());
            entry.싂.Add(wn.싟().ToUpper(), wn.신슭());
            entry.싂.Add(wn.신().ToUpper(), wn.신슱());
            entry.싂.Add(wn.싉().ToUpper(), wn.신시());
            entry.싂.Add(wn.쌢().ToUpper(), wn.신슪());
            entry.싂.Add(wn.싡().ToUpper(), wn.신쌄());
            entry.싂.Add(wn.싁().ToUpper(), wn.신싴());
            entry.싂.Add(wn.싎().ToUpper(), wn.신싦());
            entry.싂.Add(wn.싰().ToUpper(), wn.신싃());
            entry.싂.Add(wn.슶().ToUpper(), wn.신싯());
            entry.싂.Add(wn.슴().ToUpper(), wn.신싗());
            entry.싂.Add(wn.쌜().ToUpper(), wn.신싮());
            entry.싂.Add(wn.쌃().ToUpper(), wn.신쌛());
            entry.싂.Add(wn.싏().ToUpper(), wn.신싂());
            entry.싂.Add(wn.슭().ToUpper(), wn.신쌒());
            식.Add(entry.싃, entry);

            // The largest of the 신-valued entries. After the core keys and the keys from 쌃, 싏, 쌝
            // and 슿, it takes three more keys from 신-prefixed calls that appear in no other block.
            entry = new 싧(5, 3, wn.신식(), wn.신싣());
            entry.싂.Add(wn.싟().ToUpper(), wn.신싈());
            entry.싂.Add(wn.신().ToUpper(), wn.신실());
            entry.싂.Add(wn.싉().ToUpper(), wn.신싩());
            entry.싂.Add(wn.쌢().ToUpper(), wn.신싘());
            entry.싂.Add(wn.싡().ToUpper(), wn.신슺());
            entry.싂.Add(wn.싁().ToUpper(), wn.신쌁());
            entry.싂.Add(wn.싎().ToUpper(), wn.신싊());
            entry.싂.Add(wn.싰().ToUpper(), wn.신심());
            entry.싂.Add(wn.슶().ToUpper(), wn.신싽());
            entry.싂.Add(wn.슴().ToUpper(), wn.신슮());
            entry.싂.Add(wn.쌜().ToUpper(), wn.신쌕());
            entry.싂.Add(wn.쌃().ToUpper(), wn.신슨());
            entry.싂.Add(wn.싏().ToUpper(), wn.신쌃());
            entry.싂.Add(wn.슭().ToUpper(), wn.신쌆());
            entry.싂.Add(wn.쌝().ToUpper(), wn.신싏());
            entry.싂.Add(wn.슿().ToUpper(), wn.신싙());
            entry.싂.Add(wn.신쌞().ToUpper(), wn.신싆());
            entry.싂.Add(wn.신싪().ToUpper(), wn.신쌗());
            entry.싂.Add(wn.신싇().ToUpper(), wn.신슳());
            식.Add(entry.싃, entry);

            // Shares the first integer, 5, with the previous block but has a smaller key set. It
            // has a key from wn.쌃 but none from wn.싏, wn.쌝 or wn.슿.
            entry = new 싧(5, 4, wn.신싕(), wn.신싅());
            entry.싂.Add(wn.싟().ToUpper(), wn.신슬());
            entry.싂.Add(wn.신().ToUpper(), wn.신싱());
            entry.싂.Add(wn.싉().ToUpper(), wn.신싳());
            entry.싂.Add(wn.쌢().ToUpper(), wn.신슦());
            entry.싂.Add(wn.싡().ToUpper(), wn.신싺());
            entry.싂.Add(wn.싁().ToUpper(), wn.신싋());
            entry.싂.Add(wn.싎().ToUpper(), wn.신싨());
            entry.싂.Add(wn.싰().ToUpper(), wn.신싻());
            entry.싂.Add(wn.슶().ToUpper(), wn.신쌡());
            entry.싂.Add(wn.슴().ToUpper(), wn.신싶());
            entry.싂.Add(wn.쌜().ToUpper(), wn.신슫());
            entry.싂.Add(wn.쌃().ToUpper(), wn.신슯());
            entry.싂.Add(wn.슭().ToUpper(), wn.신쌉());
            식.Add(entry.싃, entry);

            // Has the only first integer of 8. Its key set is the shared core alone, with no extra
            // keys.
            entry = new 싧(8, 3, wn.신싍(), wn.신싸());
            entry.싂.Add(wn.싟().ToUpper(), wn.신쌝());
            entry.싂.Add(wn.신().ToUpper(), wn.신쌇());
            entry.싂.Add(wn.싉().ToUpper(), wn.신슿());
            entry.싂.Add(wn.쌢().ToUpper(), wn.신쌎());
            entry.싂.Add(wn.싡().ToUpper(), wn.신싷());
            entry.싂.Add(wn.싁().ToUpper(), wn.신승());
            entry.싂.Add(wn.싎().ToUpper(), wn.신쌂());
            entry.싂.Add(wn.싰().ToUpper(), wn.신싞());
            entry.싂.Add(wn.슶().ToUpper(), wn.신싵());
            entry.싂.Add(wn.슴().ToUpper(), wn.신싲());
            entry.싂.Add(wn.쌜().ToUpper(), wn.신싄());
            entry.싂.Add(wn.슭().ToUpper(), wn.신쌏());
            식.Add(entry.싃, entry);

            // The only entry with negative integers. It passes the same wn.슱() result as both
            // constructor arguments and stores that result as the value for every key. Any key it
            // holds therefore yields wn.슱(), whichever key is used. Its key set includes the key
            // from wn.싧, which the other 신-era blocks do not use.
            entry = new 싧(-1, -1, wn.슱(), wn.슱());
            entry.싂.Add(wn.싟().ToUpper(), wn.슱());
            entry.싂.Add(wn.신().ToUpper(), wn.슱());
            entry.싂.Add(wn.싉().ToUpper(), wn.슱());
            entry.싂.Add(wn.쌢().ToUpper(), wn.슱());
            entry.싂.Add(wn.싧().ToUpper(), wn.슱());
            entry.싂.Add(wn.싡().ToUpper(), wn.슱());
            entry.싂.Add(wn.싁().ToUpper(), wn.슱());
            entry.싂.Add(wn.싎().ToUpper(), wn.슱());
            entry.싂.Add(wn.싰().ToUpper(), wn.슱());
            entry.싂.Add(wn.슶().ToUpper(), wn.슱());
            entry.싂.Add(wn.슴().ToUpper(), wn.슱());
            entry.싂.Add(wn.쌜().ToUpper(), wn.슱());
            entry.싂.Add(wn.슭().ToUpper(), wn.슱());
            // The last Add. Once it returns, the static constructor finishes and the table holds
            // exactly the eighteen entries built above.
            식.Add(entry.싃, entry);
        }
    }
}
