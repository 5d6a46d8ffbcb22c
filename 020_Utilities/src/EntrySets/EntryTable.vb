' Builds a process-wide table of EntrySet objects the first time EntryTable is touched, keyed by
' each set's EntryKey. The shared constructor creates the Entries dictionary and then calls
' LoadEntries, which runs straight through 22 blocks in one fixed pattern: construct an EntrySet
' from two integers and two texts, add upper-cased keys with their texts to its TextsByKey, then
' store it in Entries. Every text comes from a call on a.d, so the table holds whatever those
' calls return at load time. Nothing in this class reads or changes the table after loading; other
' code in the assembly reaches it through the Friend field.
Imports Utilities
Namespace Global.EntrySets
    ''' <summary>
    ''' Shared lookup of text sets. It is filled once when the class is first touched and only read
    ''' after that. Each set is an EntrySet built from two numbers and two texts, and its TextsByKey maps upper-cased
    ''' keys to texts.
    ''' </summary>
    Friend Class EntryTable

        ''' <summary>
        ''' Friend and Shared, so one dictionary serves the whole assembly. ReadOnly only stops the
        ''' field from being pointed at another dictionary once the shared constructor ends; the
        ''' dictionary itself and each set's TextsByKey can still be changed by any code that
        ''' reaches them. Its String keys use the default comparer, which is ordinal and
        ''' case-sensitive, so a lookup must pass an EntryKey exactly as EntrySet produced it.
        ''' </summary>
        Friend Shared ReadOnly Entries As Dictionary(Of String, EntrySet)
        ''' <summary>
        ''' The runtime runs this shared constructor once, before the first access to any shared
        ''' member, and other threads wait for it to finish, so no caller sees a half-filled
        ''' Entries. If LoadEntries throws, the exception surfaces wrapped in a
        ''' TypeInitializationException, and later accesses to the class fail the same way rather
        ''' than retrying the load.
        ''' </summary>
        Shared Sub New()
            ' Must come before LoadEntries, because every block ends with Entries.Add; with these
            ' two lines swapped, the first Add would run on a field that is still Nothing and
            ' throw NullReferenceException.
            Entries = New Dictionary(Of String, EntrySet)
            LoadEntries()
        End Sub

        ''' <summary>
        ''' Builds every set in turn and stores each one under its EntryKey value. In each block, all the TextsByKey
        ''' adds happen before the set goes into Entries. The order of blocks does not matter for
        ''' lookups, but a throw part way through leaves no usable table at all.
        ''' </summary>
        Private Shared Sub LoadEntries()
            ' Only keys pass through ToUpper, and ToUpper with no argument uses the current
            ' culture, so code that looks keys up must upper-case them the same way; text
            ' upper-cased under another culture can differ for some letters and then miss. Values
            ' keep their case. Two keys in one set that differ only in case become the same key
            ' after this step.
            Dim entry As EntrySet = New EntrySet(1, 1, a.d.퐨(), a.d.푋())
            entry.TextsByKey.Add(a.d.푟().ToUpper, a.d.푰())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.퐞())
            ' This 퐎 key and the 푮 key below both map to the result of 푡; values may repeat within
            ' a set, and only keys have to differ.
            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.푡())
            entry.TextsByKey.Add(a.d.퐌().ToUpper, a.d.푁())
            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.퐃())

            ' Key and value come from the same member, so the set stores the text under its
            ' upper-cased form: a text ab would be stored with key AB and value ab. The later
            ' self-mapped lines in this set work the same way.
            entry.TextsByKey.Add(a.d.푢().ToUpper, a.d.푢())
            entry.TextsByKey.Add(a.d.푃().ToUpper, a.d.푏())
            entry.TextsByKey.Add(a.d.푮().ToUpper, a.d.푡())

            entry.TextsByKey.Add(a.d.퐻().ToUpper, a.d.퐉())
            entry.TextsByKey.Add(a.d.푧().ToUpper, a.d.푐())
            entry.TextsByKey.Add(a.d.퐤().ToUpper, a.d.푉())
            entry.TextsByKey.Add(a.d.퐶().ToUpper, a.d.퐶())
            entry.TextsByKey.Add(a.d.푨().ToUpper, a.d.푨())
            entry.TextsByKey.Add(a.d.퐊().ToUpper, a.d.퐾())
            entry.TextsByKey.Add(a.d.푀().ToUpper, a.d.푀())
            ' Dictionary.Add throws ArgumentException if another set already stored the same EntryKey
            ' value. Every block must therefore yield a distinct EntryKey.
            Entries.Add(entry.EntryKey, entry)

            ' Reassigning entry to a New EntrySet starts a separate object. The set already stored above
            ' keeps its own TextsByKey, and adds below do not reach it.
            entry = New EntrySet(1, 2, a.d.푚(), a.d.표())
            ' Set (1, 2) reuses 푟, 푄, 퐚, 퐎 and 퐌 as keys from set (1, 1) but maps them to other
            ' members' results. Each set's TextsByKey is looked up on its own, so one key can give
            ' different texts in different sets.
            entry.TextsByKey.Add(a.d.푟().ToUpper, a.d.푒())
            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.퐂())
            entry.TextsByKey.Add(a.d.퐀().ToUpper, a.d.폽())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.푓())
            entry.TextsByKey.Add(a.d.퐘().ToUpper, a.d.푍())
            entry.TextsByKey.Add(a.d.퐬().ToUpper, a.d.퐝())
            entry.TextsByKey.Add(a.d.폺().ToUpper, a.d.퐗())
            entry.TextsByKey.Add(a.d.푗().ToUpper, a.d.퐟())
            entry.TextsByKey.Add(a.d.퐤().ToUpper, a.d.퐋())
            entry.TextsByKey.Add(a.d.푧().ToUpper, a.d.폻())
            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.퐒())
            entry.TextsByKey.Add(a.d.퐳().ToUpper, a.d.퐮())
            entry.TextsByKey.Add(a.d.퐸().ToUpper, a.d.퐛())
            entry.TextsByKey.Add(a.d.퐩().ToUpper, a.d.푷())
            entry.TextsByKey.Add(a.d.퐌().ToUpper, a.d.퐆())
            entry.TextsByKey.Add(a.d.퐻().ToUpper, a.d.푯())
            entry.TextsByKey.Add(a.d.푲().ToUpper, a.d.푆())
            entry.TextsByKey.Add(a.d.퐇().ToUpper, a.d.퐰())
            entry.TextsByKey.Add(a.d.푖().ToUpper, a.d.푠())
            entry.TextsByKey.Add(a.d.퐓().ToUpper, a.d.퐈())
            Entries.Add(entry.EntryKey, entry)

            entry = New EntrySet(1, 3, a.d.퐔(), a.d.푫())
            entry.TextsByKey.Add(a.d.푟().ToUpper, a.d.푣())
            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.퐙())
            entry.TextsByKey.Add(a.d.퐀().ToUpper, a.d.푦())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.퐑())
            entry.TextsByKey.Add(a.d.퐘().ToUpper, a.d.퐼())
            entry.TextsByKey.Add(a.d.퐬().ToUpper, a.d.퐜())

            entry.TextsByKey.Add(a.d.폺().ToUpper, a.d.푵())
            entry.TextsByKey.Add(a.d.푗().ToUpper, a.d.푎())
            entry.TextsByKey.Add(a.d.퐤().ToUpper, a.d.푥())
            entry.TextsByKey.Add(a.d.푧().ToUpper, a.d.폼())
            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.푴())
            entry.TextsByKey.Add(a.d.퐳().ToUpper, a.d.푔())
            ' In set (1, 3) this 퐸 key and the 퐭 key further down both map to the result of 푪.
            entry.TextsByKey.Add(a.d.퐸().ToUpper, a.d.푪())
            entry.TextsByKey.Add(a.d.퐌().ToUpper, a.d.퐺())
            entry.TextsByKey.Add(a.d.퐣().ToUpper, a.d.푤())
            entry.TextsByKey.Add(a.d.퐯().ToUpper, a.d.푝())
            entry.TextsByKey.Add(a.d.푶().ToUpper, a.d.퐷())
            entry.TextsByKey.Add(a.d.퐭().ToUpper, a.d.푪())
            entry.TextsByKey.Add(a.d.퐄().ToUpper, a.d.푈())
            entry.TextsByKey.Add(a.d.폾().ToUpper, a.d.퐴())
            entry.TextsByKey.Add(a.d.푖().ToUpper, a.d.퐏())
            entry.TextsByKey.Add(a.d.퐩().ToUpper, a.d.퐧())
            entry.TextsByKey.Add(a.d.푕().ToUpper, a.d.푳())

            Entries.Add(entry.EntryKey, entry)

            entry = New EntrySet(1, 4, a.d.퐕(), a.d.푌())
            entry.TextsByKey.Add(a.d.푟().ToUpper, a.d.퐐())
            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.퐹())
            ' The 푖 key comes third here but later in other sets; the order of adds does not
            ' change lookups and only decides which Add fails first if two keys collide.
            entry.TextsByKey.Add(a.d.푖().ToUpper, a.d.퐱())

            entry.TextsByKey.Add(a.d.퐀().ToUpper, a.d.푑())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.푩())
            entry.TextsByKey.Add(a.d.퐘().ToUpper, a.d.폹())
            entry.TextsByKey.Add(a.d.퐬().ToUpper, a.d.퐢())
            entry.TextsByKey.Add(a.d.폺().ToUpper, a.d.푞())
            entry.TextsByKey.Add(a.d.푗().ToUpper, a.d.푇())
            entry.TextsByKey.Add(a.d.퐤().ToUpper, a.d.퐲())
            entry.TextsByKey.Add(a.d.푧().ToUpper, a.d.퐽())
            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.퐦())
            entry.TextsByKey.Add(a.d.퐳().ToUpper, a.d.퐅())
            entry.TextsByKey.Add(a.d.퐩().ToUpper, a.d.퐠())
            entry.TextsByKey.Add(a.d.퐌().ToUpper, a.d.퐫())
            entry.TextsByKey.Add(a.d.퐻().ToUpper, a.d.푘())
            entry.TextsByKey.Add(a.d.퐪().ToUpper, a.d.퐥())
            Entries.Add(entry.EntryKey, entry)

            ' Set (1, 5) is the first set whose values come from two-part members such as 푄푟; its
            ' 퐎 and 푮 keys both map to that same 푄푟 result.
            entry = New EntrySet(1, 5, a.d.푭(), a.d.폿())
            entry.TextsByKey.Add(a.d.푟().ToUpper, a.d.푅())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.푬())
            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.푄푟())
            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.푄푄())
            entry.TextsByKey.Add(a.d.푢().ToUpper, a.d.푄푢())
            entry.TextsByKey.Add(a.d.푮().ToUpper, a.d.푄푟())
            entry.TextsByKey.Add(a.d.퐻().ToUpper, a.d.푄퐚())
            entry.TextsByKey.Add(a.d.푧().ToUpper, a.d.푄푃())
            entry.TextsByKey.Add(a.d.퐤().ToUpper, a.d.푄퐻())
            Entries.Add(entry.EntryKey, entry)

            entry = New EntrySet(1, 6, a.d.푄퐀(), a.d.푄퐘())
            ' This 푟 key maps to the result of 푰, the same value set (1, 1) stores under its own 푟
            ' key; the last two adds of this set use one member as both key and value.
            entry.TextsByKey.Add(a.d.푟().ToUpper, a.d.푰())
            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.푄퐬())
            entry.TextsByKey.Add(a.d.퐀().ToUpper, a.d.푄폺())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.푄푗())
            entry.TextsByKey.Add(a.d.퐘().ToUpper, a.d.푄퐤())
            entry.TextsByKey.Add(a.d.퐬().ToUpper, a.d.푄푧())
            entry.TextsByKey.Add(a.d.폺().ToUpper, a.d.푄퐎())
            entry.TextsByKey.Add(a.d.푗().ToUpper, a.d.푄푮())
            entry.TextsByKey.Add(a.d.퐤().ToUpper, a.d.푄퐩())
            entry.TextsByKey.Add(a.d.푧().ToUpper, a.d.푄퐌())
            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.푄퐁())
            entry.TextsByKey.Add(a.d.퐿().ToUpper, a.d.푄퐿())
            entry.TextsByKey.Add(a.d.퐌().ToUpper, a.d.푄퐡())
            entry.TextsByKey.Add(a.d.푄푕().ToUpper, a.d.푄푕())
            entry.TextsByKey.Add(a.d.퐡().ToUpper, a.d.퐡())
            Entries.Add(entry.EntryKey, entry)

            ' Set (1, 8) is the largest, with 38 pairs, and it follows (1, 6) directly: no block
            ' in this table is built from the numbers (1, 7). Adding such a set means a new block
            ' whose EntryKey differs from every one above.
            entry = New EntrySet(1, 8, a.d.푄푒(), a.d.푄퐵())

            entry.TextsByKey.Add(a.d.푟().ToUpper, a.d.푄퐇())
            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.푄푂())
            entry.TextsByKey.Add(a.d.퐀().ToUpper, a.d.푄퐖())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.푄푊())
            entry.TextsByKey.Add(a.d.퐘().ToUpper, a.d.푄푛())
            entry.TextsByKey.Add(a.d.퐬().ToUpper, a.d.푄푱())
            entry.TextsByKey.Add(a.d.폺().ToUpper, a.d.푄퐍())
            entry.TextsByKey.Add(a.d.푗().ToUpper, a.d.푄퐈())
            entry.TextsByKey.Add(a.d.퐤().ToUpper, a.d.푄푙())
            entry.TextsByKey.Add(a.d.푧().ToUpper, a.d.푄퐊())
            ' 퐎 maps to the same 푄푊 result as the 퐚 key above.
            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.푄푊())
            ' From here most keys are two-part members that no other set uses as keys; 퐖 and 푢 are
            ' the exceptions and also appear as keys in other sets.
            entry.TextsByKey.Add(a.d.푄푀().ToUpper, a.d.푄푸())
            entry.TextsByKey.Add(a.d.퐖().ToUpper, a.d.푄퐨())
            entry.TextsByKey.Add(a.d.푄푋().ToUpper, a.d.푄푰())
            entry.TextsByKey.Add(a.d.푄퐞().ToUpper, a.d.푄푡())
            entry.TextsByKey.Add(a.d.푄푁().ToUpper, a.d.푄퐃())
            entry.TextsByKey.Add(a.d.푄푏().ToUpper, a.d.푄퐉())
            entry.TextsByKey.Add(a.d.푢().ToUpper, a.d.푄푐())
            entry.TextsByKey.Add(a.d.푄푉().ToUpper, a.d.푄퐶())
            entry.TextsByKey.Add(a.d.푄푨().ToUpper, a.d.푄퐾())
            entry.TextsByKey.Add(a.d.푄푚().ToUpper, a.d.푄표())
            entry.TextsByKey.Add(a.d.푄퐂().ToUpper, a.d.푄폽())
            entry.TextsByKey.Add(a.d.푄푓().ToUpper, a.d.푄푍())
            entry.TextsByKey.Add(a.d.푄퐝().ToUpper, a.d.푄퐗())
            entry.TextsByKey.Add(a.d.푄퐟().ToUpper, a.d.푄퐋())
            entry.TextsByKey.Add(a.d.푄폻().ToUpper, a.d.푄퐒())
            entry.TextsByKey.Add(a.d.푄퐳().ToUpper, a.d.푄퐮())
            entry.TextsByKey.Add(a.d.푄퐸().ToUpper, a.d.푄퐸())
            entry.TextsByKey.Add(a.d.푄퐛().ToUpper, a.d.푄푷())
            entry.TextsByKey.Add(a.d.푄퐆().ToUpper, a.d.푄푯())
            entry.TextsByKey.Add(a.d.푄푲().ToUpper, a.d.푄푆())
            entry.TextsByKey.Add(a.d.푄퐰().ToUpper, a.d.푄푖())
            entry.TextsByKey.Add(a.d.푄푠().ToUpper, a.d.푄퐓())
            entry.TextsByKey.Add(a.d.푄퐔().ToUpper, a.d.푄푫())
            entry.TextsByKey.Add(a.d.푄푣().ToUpper, a.d.푄퐙())
            entry.TextsByKey.Add(a.d.푄푦().ToUpper, a.d.푄퐑())
            entry.TextsByKey.Add(a.d.푄퐼().ToUpper, a.d.푄퐜())
            entry.TextsByKey.Add(a.d.푄푵().ToUpper, a.d.푄푎())
            Entries.Add(entry.EntryKey, entry)

            ' Set (1, 9) repeats three values: 퐀 and 폺 map to the result of 푄푪, 퐚 and 퐎 to that of
            ' 푄퐺, and 푗 and 퐍 to that of 푄푤. 푄푪 is also the one text used throughout set (-1, -1).
            entry = New EntrySet(1, 9, a.d.푄푥(), a.d.푄폼())
            entry.TextsByKey.Add(a.d.푟().ToUpper, a.d.푄푴())
            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.푄푔())
            entry.TextsByKey.Add(a.d.퐀().ToUpper, a.d.푄푪())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.푄퐺())
            entry.TextsByKey.Add(a.d.퐘().ToUpper, a.d.푄퐣())
            entry.TextsByKey.Add(a.d.폺().ToUpper, a.d.푄푪())
            entry.TextsByKey.Add(a.d.푗().ToUpper, a.d.푄푤())
            entry.TextsByKey.Add(a.d.퐤().ToUpper, a.d.푄퐯())
            entry.TextsByKey.Add(a.d.푧().ToUpper, a.d.푄푝())
            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.푄퐺())
            entry.TextsByKey.Add(a.d.푄푶().ToUpper, a.d.푄퐷())
            entry.TextsByKey.Add(a.d.푊().ToUpper, a.d.푄퐭())
            entry.TextsByKey.Add(a.d.푛().ToUpper, a.d.푄퐄())
            entry.TextsByKey.Add(a.d.푄푈().ToUpper, a.d.푄폾())
            entry.TextsByKey.Add(a.d.푄퐴().ToUpper, a.d.푄퐏())
            entry.TextsByKey.Add(a.d.푄퐧().ToUpper, a.d.푄푳())
            entry.TextsByKey.Add(a.d.푂().ToUpper, a.d.푄퐕())
            entry.TextsByKey.Add(a.d.퐖().ToUpper, a.d.푄푌())
            entry.TextsByKey.Add(a.d.폾().ToUpper, a.d.푄퐐())
            entry.TextsByKey.Add(a.d.퐍().ToUpper, a.d.푄푤())
            Entries.Add(entry.EntryKey, entry)

            ' Set (1, 10) has 13 keys, all from the group that earlier sets already use, with 퐻
            ' placed between 폺 and 푗.
            entry = New EntrySet(1, 10, a.d.푄퐹(), a.d.푄퐱())
            entry.TextsByKey.Add(a.d.푟().ToUpper, a.d.푄푑())
            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.푄푩())
            entry.TextsByKey.Add(a.d.퐀().ToUpper, a.d.푄폹())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.푄퐢())
            entry.TextsByKey.Add(a.d.퐘().ToUpper, a.d.푄푞())
            entry.TextsByKey.Add(a.d.퐬().ToUpper, a.d.푄푇())
            entry.TextsByKey.Add(a.d.폺().ToUpper, a.d.푄퐲())
            entry.TextsByKey.Add(a.d.퐻().ToUpper, a.d.푄퐽())
            entry.TextsByKey.Add(a.d.푗().ToUpper, a.d.푄퐦())
            entry.TextsByKey.Add(a.d.퐤().ToUpper, a.d.푄퐅())
            entry.TextsByKey.Add(a.d.푧().ToUpper, a.d.푄퐠())
            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.푄퐫())
            entry.TextsByKey.Add(a.d.퐌().ToUpper, a.d.푄푘())
            Entries.Add(entry.EntryKey, entry)

            ' Set (100, 100) passes the result of 푄퐪 as both texts. Nine of its 16 keys map to
            ' themselves, while 퐌, 푄푭, 퐚, 푄, 퐎, 푒 and 퐵 map to other members' results; 푒 and 퐵
            ' serve as values in other sets and as keys only here.
            entry = New EntrySet(100, 100, a.d.푄퐪(), a.d.푄퐪())
            entry.TextsByKey.Add(a.d.퐌().ToUpper, a.d.푄퐥())

            entry.TextsByKey.Add(a.d.푄푭().ToUpper, a.d.푄폿())
            entry.TextsByKey.Add(a.d.푄푅().ToUpper, a.d.푄푅())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.푄푬())

            entry.TextsByKey.Add(a.d.푢푟().ToUpper, a.d.푢푟())
            entry.TextsByKey.Add(a.d.푢푄().ToUpper, a.d.푢푄())
            entry.TextsByKey.Add(a.d.푢푢().ToUpper, a.d.푢푢())
            entry.TextsByKey.Add(a.d.푢퐚().ToUpper, a.d.푢퐚())
            entry.TextsByKey.Add(a.d.푢푃().ToUpper, a.d.푢푃())
            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.푢퐻())
            entry.TextsByKey.Add(a.d.푢퐀().ToUpper, a.d.푢퐀())
            entry.TextsByKey.Add(a.d.푢퐘().ToUpper, a.d.푢퐘())
            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.푢퐬())
            entry.TextsByKey.Add(a.d.푢폺().ToUpper, a.d.푢폺())
            entry.TextsByKey.Add(a.d.푒().ToUpper, a.d.푢푗())
            entry.TextsByKey.Add(a.d.퐵().ToUpper, a.d.푢퐤())
            Entries.Add(entry.EntryKey, entry)

            ' This set passes the same fourth argument as set (1, 1) and repeats many of its
            ' key/value pairs. It is still a separate EntrySet with its own TextsByKey, so changing one set's
            ' pairs here does not change the other.
            entry = New EntrySet(2, 1, a.d.푢푧(), a.d.푋())
            entry.TextsByKey.Add(a.d.푟().ToUpper, a.d.푰())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.퐞())
            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.푡())
            entry.TextsByKey.Add(a.d.퐌().ToUpper, a.d.푁())
            ' Set (2, 1) differs from (1, 1) in the values for 푄, 푧 and 퐤, has no 퐻 or 퐶 key, and
            ' instead maps a new 푢퐌 key to the result of 퐶.
            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.푢퐎())
            entry.TextsByKey.Add(a.d.푢().ToUpper, a.d.푢())
            entry.TextsByKey.Add(a.d.푃().ToUpper, a.d.푏())
            entry.TextsByKey.Add(a.d.푮().ToUpper, a.d.푡())
            entry.TextsByKey.Add(a.d.푧().ToUpper, a.d.푢푮())
            entry.TextsByKey.Add(a.d.퐤().ToUpper, a.d.푢퐩())
            entry.TextsByKey.Add(a.d.푢퐌().ToUpper, a.d.퐶())
            entry.TextsByKey.Add(a.d.푀().ToUpper, a.d.푀())
            entry.TextsByKey.Add(a.d.퐊().ToUpper, a.d.퐾())
            entry.TextsByKey.Add(a.d.푨().ToUpper, a.d.푨())
            Entries.Add(entry.EntryKey, entry)


            entry = New EntrySet(2, 2, a.d.푢퐁(), a.d.푢퐿())
            entry.TextsByKey.Add(a.d.푟().ToUpper, a.d.퐵())
            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.푢퐡())
            entry.TextsByKey.Add(a.d.퐀().ToUpper, a.d.푢푕())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.푢푒())
            entry.TextsByKey.Add(a.d.퐘().ToUpper, a.d.푢퐵())
            entry.TextsByKey.Add(a.d.퐬().ToUpper, a.d.푢퐇())
            entry.TextsByKey.Add(a.d.폺().ToUpper, a.d.푢푂())
            ' 푗 maps to its own member's result only in this set; every other set with a 푗 key
            ' maps it to another member.
            entry.TextsByKey.Add(a.d.푗().ToUpper, a.d.푗())
            entry.TextsByKey.Add(a.d.퐤().ToUpper, a.d.푢퐖())
            entry.TextsByKey.Add(a.d.푧().ToUpper, a.d.푢푊())
            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.푢푛())
            entry.TextsByKey.Add(a.d.퐌().ToUpper, a.d.푢푱())
            entry.TextsByKey.Add(a.d.퐩().ToUpper, a.d.푢퐍())
            entry.TextsByKey.Add(a.d.퐓().ToUpper, a.d.푙())
            Entries.Add(entry.EntryKey, entry)

            entry = New EntrySet(2, 3, a.d.푢퐈(), a.d.푢푙())

            entry.TextsByKey.Add(a.d.푟().ToUpper, a.d.푢퐊())
            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.푢푀())
            entry.TextsByKey.Add(a.d.퐀().ToUpper, a.d.푢푸())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.푢퐨())
            entry.TextsByKey.Add(a.d.퐘().ToUpper, a.d.푢푋())
            entry.TextsByKey.Add(a.d.퐬().ToUpper, a.d.푢푰())
            entry.TextsByKey.Add(a.d.폺().ToUpper, a.d.푢퐞())
            entry.TextsByKey.Add(a.d.푗().ToUpper, a.d.푢푡())
            entry.TextsByKey.Add(a.d.퐤().ToUpper, a.d.푢푁())
            entry.TextsByKey.Add(a.d.푧().ToUpper, a.d.푢퐃())
            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.푢푏())
            entry.TextsByKey.Add(a.d.퐭().ToUpper, a.d.푢퐉())
            entry.TextsByKey.Add(a.d.푶().ToUpper, a.d.푢푐())
            entry.TextsByKey.Add(a.d.푢푉().ToUpper, a.d.푢퐶())
            ' 퐄 maps to the same 푢퐉 result as the 퐭 key above.
            entry.TextsByKey.Add(a.d.퐄().ToUpper, a.d.푢퐉())
            entry.TextsByKey.Add(a.d.폾().ToUpper, a.d.푢푨())
            entry.TextsByKey.Add(a.d.푕().ToUpper, a.d.푢퐾())
            Entries.Add(entry.EntryKey, entry)

            ' Set (2, 4) gives 푟, 퐚, 퐘, 퐬, 폺 and 푗 the same values as set (2, 3), and its 퐎 key
            ' shares 퐚's 푢퐨 result; 푄, 퐀, 퐤, 푧 and 퐌 take new values, and 퐪 is a key that (2, 3)
            ' lacks.
            entry = New EntrySet(2, 4, a.d.푢푚(), a.d.푢표())

            entry.TextsByKey.Add(a.d.푟().ToUpper, a.d.푢퐊())
            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.푢퐂())
            entry.TextsByKey.Add(a.d.퐀().ToUpper, a.d.푢폽())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.푢퐨())
            entry.TextsByKey.Add(a.d.퐘().ToUpper, a.d.푢푋())
            entry.TextsByKey.Add(a.d.퐬().ToUpper, a.d.푢푰())
            entry.TextsByKey.Add(a.d.폺().ToUpper, a.d.푢퐞())
            entry.TextsByKey.Add(a.d.푗().ToUpper, a.d.푢푡())

            entry.TextsByKey.Add(a.d.퐤().ToUpper, a.d.푢푓())
            entry.TextsByKey.Add(a.d.푧().ToUpper, a.d.푢푍())

            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.푢퐨())
            entry.TextsByKey.Add(a.d.퐌().ToUpper, a.d.푢퐝())
            entry.TextsByKey.Add(a.d.퐪().ToUpper, a.d.푢퐗())
            Entries.Add(entry.EntryKey, entry)

            ' Sets (3, 3), (4, 3), (5, 3) and (8, 3) share the second number with (1, 3) and (2,
            ' 3) and differ only in the first.
            entry = New EntrySet(3, 3, a.d.푢퐟(), a.d.푢퐋())

            entry.TextsByKey.Add(a.d.푟().ToUpper, a.d.푢폻())
            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.푢퐒())
            entry.TextsByKey.Add(a.d.퐀().ToUpper, a.d.푢퐳())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.푢퐮())
            entry.TextsByKey.Add(a.d.퐘().ToUpper, a.d.푢퐸())
            entry.TextsByKey.Add(a.d.퐬().ToUpper, a.d.푢퐛())
            entry.TextsByKey.Add(a.d.폺().ToUpper, a.d.푢푷())
            entry.TextsByKey.Add(a.d.푗().ToUpper, a.d.푢퐆())
            entry.TextsByKey.Add(a.d.퐤().ToUpper, a.d.푢푯())
            entry.TextsByKey.Add(a.d.푧().ToUpper, a.d.푢푲())
            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.푢푆())
            entry.TextsByKey.Add(a.d.퐌().ToUpper, a.d.푢퐰())
            entry.TextsByKey.Add(a.d.퐣().ToUpper, a.d.푢푖())
            entry.TextsByKey.Add(a.d.퐯().ToUpper, a.d.푢푠())
            entry.TextsByKey.Add(a.d.푕().ToUpper, a.d.푢퐓())

            Entries.Add(entry.EntryKey, entry)

            ' Set (4, 3) uses the same 14 keys, in the same order, as the first 14 keys of set (1,
            ' 3), but takes its values from other members.
            entry = New EntrySet(4, 3, a.d.푢퐔(), a.d.푢푫())
            entry.TextsByKey.Add(a.d.푟().ToUpper, a.d.푢푣())
            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.푢퐙())
            entry.TextsByKey.Add(a.d.퐀().ToUpper, a.d.푢푦())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.푢퐑())
            entry.TextsByKey.Add(a.d.퐘().ToUpper, a.d.푢퐼())
            entry.TextsByKey.Add(a.d.퐬().ToUpper, a.d.푢퐜())
            entry.TextsByKey.Add(a.d.폺().ToUpper, a.d.푢푵())
            entry.TextsByKey.Add(a.d.푗().ToUpper, a.d.푢푎())
            entry.TextsByKey.Add(a.d.퐤().ToUpper, a.d.푢푥())
            entry.TextsByKey.Add(a.d.푧().ToUpper, a.d.푢폼())
            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.푢푴())
            entry.TextsByKey.Add(a.d.퐳().ToUpper, a.d.푢푔())
            entry.TextsByKey.Add(a.d.퐸().ToUpper, a.d.푢푪())
            entry.TextsByKey.Add(a.d.퐌().ToUpper, a.d.푢퐺())
            Entries.Add(entry.EntryKey, entry)

            ' Set (5, 3) has 20 pairs; besides the common keys it uses 퐣, 퐯, 푶, 퐭, 퐄 and 푕, all of
            ' which set (1, 3) also uses as keys.
            entry = New EntrySet(5, 3, a.d.푢퐣(), a.d.푢푤())

            entry.TextsByKey.Add(a.d.푟().ToUpper, a.d.푢퐯())
            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.푢푝())
            entry.TextsByKey.Add(a.d.퐀().ToUpper, a.d.푢푶())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.푢퐷())
            entry.TextsByKey.Add(a.d.퐘().ToUpper, a.d.푢퐭())
            entry.TextsByKey.Add(a.d.퐬().ToUpper, a.d.푢퐄())
            entry.TextsByKey.Add(a.d.폺().ToUpper, a.d.푢푈())
            entry.TextsByKey.Add(a.d.푗().ToUpper, a.d.푢폾())
            entry.TextsByKey.Add(a.d.퐤().ToUpper, a.d.푢퐴())
            entry.TextsByKey.Add(a.d.푧().ToUpper, a.d.푢퐏())
            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.푢퐧())
            entry.TextsByKey.Add(a.d.퐳().ToUpper, a.d.푢푳())
            entry.TextsByKey.Add(a.d.퐸().ToUpper, a.d.푢퐕())
            entry.TextsByKey.Add(a.d.퐌().ToUpper, a.d.푢푌())
            entry.TextsByKey.Add(a.d.퐣().ToUpper, a.d.푢퐐())
            entry.TextsByKey.Add(a.d.퐯().ToUpper, a.d.푢퐹())
            entry.TextsByKey.Add(a.d.푶().ToUpper, a.d.푢퐱())
            entry.TextsByKey.Add(a.d.퐭().ToUpper, a.d.푢푑())
            entry.TextsByKey.Add(a.d.퐄().ToUpper, a.d.푢푩())
            entry.TextsByKey.Add(a.d.푕().ToUpper, a.d.푢폹())
            Entries.Add(entry.EntryKey, entry)

            ' Set (5, 4) has 13 keys, all used by earlier sets, and unlike (1, 4) and (2, 4) it
            ' has no 퐪 key.
            entry = New EntrySet(5, 4, a.d.푢퐢(), a.d.푢푞())
            entry.TextsByKey.Add(a.d.푟().ToUpper, a.d.푢푇())
            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.푢퐲())
            entry.TextsByKey.Add(a.d.퐀().ToUpper, a.d.푢퐽())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.푢퐦())
            entry.TextsByKey.Add(a.d.퐘().ToUpper, a.d.푢퐅())
            entry.TextsByKey.Add(a.d.퐬().ToUpper, a.d.푢퐠())
            entry.TextsByKey.Add(a.d.폺().ToUpper, a.d.푢퐫())
            entry.TextsByKey.Add(a.d.푗().ToUpper, a.d.푢푘())
            entry.TextsByKey.Add(a.d.퐤().ToUpper, a.d.푢퐪())
            entry.TextsByKey.Add(a.d.푧().ToUpper, a.d.푢퐥())
            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.푢푭())
            entry.TextsByKey.Add(a.d.퐳().ToUpper, a.d.푢폿())
            entry.TextsByKey.Add(a.d.퐌().ToUpper, a.d.푢푅())
            Entries.Add(entry.EntryKey, entry)


            ' Set (8, 3) has 12 keys, all used by earlier sets, and takes every value from a
            ' two-part 퐚-prefixed member.
            entry = New EntrySet(8, 3, a.d.푢푬(), a.d.퐚푟())
            entry.TextsByKey.Add(a.d.푟().ToUpper, a.d.퐚푄())
            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.퐚푢())
            entry.TextsByKey.Add(a.d.퐀().ToUpper, a.d.퐚퐚())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.퐚푃())
            entry.TextsByKey.Add(a.d.퐘().ToUpper, a.d.퐚퐻())
            entry.TextsByKey.Add(a.d.퐬().ToUpper, a.d.퐚퐀())
            entry.TextsByKey.Add(a.d.폺().ToUpper, a.d.퐚퐘())
            entry.TextsByKey.Add(a.d.푗().ToUpper, a.d.퐚퐬())
            entry.TextsByKey.Add(a.d.퐤().ToUpper, a.d.퐚폺())
            entry.TextsByKey.Add(a.d.푧().ToUpper, a.d.퐚푗())
            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.퐚퐤())
            entry.TextsByKey.Add(a.d.퐌().ToUpper, a.d.퐚푧())
            Entries.Add(entry.EntryKey, entry)

            ' Sets (2, 200) and (2, 400) use the same key members from 퐚푂 onward. Each set has its
            ' own TextsByKey, so those keys appear once per set without clashing.
            entry = New EntrySet(2, 200, a.d.퐚퐎(), a.d.퐚푮())
            entry.TextsByKey.Add(a.d.푟().ToUpper, a.d.퐚퐩())
            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.퐚퐌())
            entry.TextsByKey.Add(a.d.퐀().ToUpper, a.d.퐚퐁())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.퐚퐿())
            entry.TextsByKey.Add(a.d.퐘().ToUpper, a.d.퐚퐡())
            entry.TextsByKey.Add(a.d.퐬().ToUpper, a.d.퐚푕())
            entry.TextsByKey.Add(a.d.폺().ToUpper, a.d.퐚푒())
            entry.TextsByKey.Add(a.d.푗().ToUpper, a.d.퐚퐵())
            entry.TextsByKey.Add(a.d.퐤().ToUpper, a.d.퐚퐇())
            ' 퐎 maps to the same 퐚퐿 result as the 퐚 key above; set (2, 400) pairs these two keys
            ' the same way with 퐚퐂.
            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.퐚퐿())
            entry.TextsByKey.Add(a.d.퐚푂().ToUpper, a.d.퐚퐖())
            entry.TextsByKey.Add(a.d.퐚푊().ToUpper, a.d.퐚푛())
            entry.TextsByKey.Add(a.d.퐚푱().ToUpper, a.d.퐚퐍())
            entry.TextsByKey.Add(a.d.퐚퐈().ToUpper, a.d.퐚푙())

            entry.TextsByKey.Add(a.d.퐚퐊().ToUpper, a.d.퐚푀())
            entry.TextsByKey.Add(a.d.퐚푸().ToUpper, a.d.퐚퐨())
            entry.TextsByKey.Add(a.d.퐚푋().ToUpper, a.d.퐚푰())

            ' 퐚퐞 maps to itself here and in set (2, 400), while 퐚퐃 and 퐚푏 map to themselves only
            ' in this set.
            entry.TextsByKey.Add(a.d.퐚퐞().ToUpper, a.d.퐚퐞())
            entry.TextsByKey.Add(a.d.퐚푡().ToUpper, a.d.퐚푁())
            entry.TextsByKey.Add(a.d.퐚퐃().ToUpper, a.d.퐚퐃())
            entry.TextsByKey.Add(a.d.퐚푏().ToUpper, a.d.퐚푏())
            entry.TextsByKey.Add(a.d.퐚퐉().ToUpper, a.d.퐚푐())
            entry.TextsByKey.Add(a.d.퐚푉().ToUpper, a.d.퐚퐶())
            Entries.Add(entry.EntryKey, entry)

            ' Set (2, 400) passes the result of 퐚푨 as both texts and has the same 23 keys in the
            ' same order as set (2, 200); like that set it has no 푧 key. Its 푗 key maps to the 퐚퐵
            ' result in both sets.
            entry = New EntrySet(2, 400, a.d.퐚푨(), a.d.퐚푨())
            entry.TextsByKey.Add(a.d.푟().ToUpper, a.d.퐚퐾())
            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.퐚푚())
            entry.TextsByKey.Add(a.d.퐀().ToUpper, a.d.퐚표())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.퐚퐂())
            entry.TextsByKey.Add(a.d.퐘().ToUpper, a.d.퐚폽())
            entry.TextsByKey.Add(a.d.퐬().ToUpper, a.d.퐚푓())
            entry.TextsByKey.Add(a.d.폺().ToUpper, a.d.퐚푍())
            entry.TextsByKey.Add(a.d.푗().ToUpper, a.d.퐚퐵())
            entry.TextsByKey.Add(a.d.퐤().ToUpper, a.d.퐚퐝())
            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.퐚퐂())
            entry.TextsByKey.Add(a.d.퐚푂().ToUpper, a.d.퐚퐗())
            entry.TextsByKey.Add(a.d.퐚푊().ToUpper, a.d.퐚퐟())
            entry.TextsByKey.Add(a.d.퐚푱().ToUpper, a.d.퐚퐋())
            entry.TextsByKey.Add(a.d.퐚퐈().ToUpper, a.d.퐚폻())
            entry.TextsByKey.Add(a.d.퐚퐊().ToUpper, a.d.퐚퐒())
            entry.TextsByKey.Add(a.d.퐚푸().ToUpper, a.d.퐚퐳())
            entry.TextsByKey.Add(a.d.퐚푋().ToUpper, a.d.퐚퐮())

            entry.TextsByKey.Add(a.d.퐚퐞().ToUpper, a.d.퐚퐞())
            entry.TextsByKey.Add(a.d.퐚푡().ToUpper, a.d.퐚퐸())
            entry.TextsByKey.Add(a.d.퐚퐃().ToUpper, a.d.퐚퐛())
            entry.TextsByKey.Add(a.d.퐚푏().ToUpper, a.d.퐚푷())
            entry.TextsByKey.Add(a.d.퐚퐉().ToUpper, a.d.퐚퐆())
            entry.TextsByKey.Add(a.d.퐚푉().ToUpper, a.d.퐚푯())
            Entries.Add(entry.EntryKey, entry)

            ' Set (-1, -1) is the only one with negative numbers. It passes the result of 푄푪 as
            ' both texts and maps each of its 13 keys to that same result, so whichever of these
            ' keys is looked up, this set returns one text.
            entry = New EntrySet(-1, -1, a.d.푄푪(), a.d.푄푪())

            entry.TextsByKey.Add(a.d.푟().ToUpper, a.d.푄푪())

            entry.TextsByKey.Add(a.d.푄().ToUpper, a.d.푄푪())
            entry.TextsByKey.Add(a.d.퐀().ToUpper, a.d.푄푪())
            entry.TextsByKey.Add(a.d.퐚().ToUpper, a.d.푄푪())
            entry.TextsByKey.Add(a.d.푃().ToUpper, a.d.푄푪())


            entry.TextsByKey.Add(a.d.퐘().ToUpper, a.d.푄푪())
            entry.TextsByKey.Add(a.d.퐬().ToUpper, a.d.푄푪())
            entry.TextsByKey.Add(a.d.폺().ToUpper, a.d.푄푪())
            entry.TextsByKey.Add(a.d.푗().ToUpper, a.d.푄푪())
            entry.TextsByKey.Add(a.d.퐤().ToUpper, a.d.푄푪())
            entry.TextsByKey.Add(a.d.푧().ToUpper, a.d.푄푪())
            entry.TextsByKey.Add(a.d.퐎().ToUpper, a.d.푄푪())
            entry.TextsByKey.Add(a.d.퐌().ToUpper, a.d.푄푪())
            ' After this last Add the shared constructor returns with 22 sets in Entries; nothing
            ' in this class adds or removes any set later.
            Entries.Add(entry.EntryKey, entry)

        End Sub


    End Class



End Namespace
