Imports Utilities
Namespace Global.푟
    ''' <summary>
    ''' Shared lookup of text sets. It is filled once when the class is first touched and only read
    ''' after that. Each set is a 퐘 built from two numbers and two texts, and its 퐂 maps upper-cased
    ''' keys to texts.
    ''' </summary>
    Friend Class EntryTable

        ''' <summary>
        ''' ReadOnly fixes only the reference, not the contents. Dictionary allows concurrent
        ''' readers only while nothing writes, so sets must not be added or removed after startup.
        ''' </summary>
        Friend Shared ReadOnly Entries As Dictionary(Of String, 퐘)
        ''' <summary>
        ''' The runtime runs this shared constructor once, before any member is used, and blocks
        ''' other threads until it ends. Readers therefore always see a fully filled table. If
        ''' anything in it throws, the runtime raises TypeInitializationException, and every later
        ''' use of the class fails the same way for the life of the process.
        ''' </summary>
        Shared Sub New()
            Entries = New Dictionary(Of String, 퐘)
            ' Filling happens inside the type initializer. Any duplicate key, or any null key
            ' text, stops the whole table from loading rather than just one set.
            LoadEntries()
        End Sub

        ''' <summary>
        ''' Builds every set in turn and stores each one under its 퐶 value. In each block, all the 퐂
        ''' adds happen before the set goes into Entries. The order of blocks does not matter for
        ''' lookups, but a throw part way through leaves no usable table at all.
        ''' </summary>
        Private Shared Sub LoadEntries()
            ' The first two arguments are the pair of numbers for the set. The two texts come from
            ' a.d and are passed through as they are.
            Dim entry As 퐘 = New 퐘(1, 1, a.d.퐨(), a.d.푋())
            ' ToUpper() with no argument uses the current culture. The stored key therefore
            ' depends on the culture active when this class first loads, for example the Turkish
            ' "i" upper-cases to a dotted capital I. A lookup that has to match must upper-case
            ' its key the same way. Calling ToUpper throws NullReferenceException if the a.d
            ' member returns Nothing.
            entry.퐂.Add(a.d.푟().ToUpper, a.d.푰())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.퐞())
            entry.퐂.Add(a.d.퐎().ToUpper, a.d.푡())
            entry.퐂.Add(a.d.퐌().ToUpper, a.d.푁())
            entry.퐂.Add(a.d.푄().ToUpper, a.d.퐃())

            ' The key and the value come from the same member. Only the key is upper-cased, so the
            ' stored text keeps its original casing.
            entry.퐂.Add(a.d.푢().ToUpper, a.d.푢())
            entry.퐂.Add(a.d.푃().ToUpper, a.d.푏())
            ' This value is the same text already used for another key in this set. Values may
            ' repeat freely. Keys may not, because Add throws ArgumentException on a key already
            ' present. Two key texts that differ only in case also collide once upper-cased.
            entry.퐂.Add(a.d.푮().ToUpper, a.d.푡())

            entry.퐂.Add(a.d.퐻().ToUpper, a.d.퐉())
            entry.퐂.Add(a.d.푧().ToUpper, a.d.푐())
            entry.퐂.Add(a.d.퐤().ToUpper, a.d.푉())
            entry.퐂.Add(a.d.퐶().ToUpper, a.d.퐶())
            entry.퐂.Add(a.d.푨().ToUpper, a.d.푨())
            entry.퐂.Add(a.d.퐊().ToUpper, a.d.퐾())
            entry.퐂.Add(a.d.푀().ToUpper, a.d.푀())
            ' Dictionary.Add throws ArgumentException if another set already stored the same 퐶
            ' value. Every block must therefore yield a distinct 퐶.
            Entries.Add(entry.퐶, entry)

            ' Reassigning entry to a New 퐘 starts a separate object. The set already stored above
            ' keeps its own 퐂, and adds below do not reach it.
            entry = New 퐘(1, 2, a.d.푚(), a.d.표())
            entry.퐂.Add(a.d.푟().ToUpper, a.d.푒())
            entry.퐂.Add(a.d.푄().ToUpper, a.d.퐂())
            entry.퐂.Add(a.d.퐀().ToUpper, a.d.폽())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.푓())
            entry.퐂.Add(a.d.퐘().ToUpper, a.d.푍())
            entry.퐂.Add(a.d.퐬().ToUpper, a.d.퐝())
            entry.퐂.Add(a.d.폺().ToUpper, a.d.퐗())
            entry.퐂.Add(a.d.푗().ToUpper, a.d.퐟())
            entry.퐂.Add(a.d.퐤().ToUpper, a.d.퐋())
            entry.퐂.Add(a.d.푧().ToUpper, a.d.폻())
            entry.퐂.Add(a.d.퐎().ToUpper, a.d.퐒())
            entry.퐂.Add(a.d.퐳().ToUpper, a.d.퐮())
            entry.퐂.Add(a.d.퐸().ToUpper, a.d.퐛())
            entry.퐂.Add(a.d.퐩().ToUpper, a.d.푷())
            entry.퐂.Add(a.d.퐌().ToUpper, a.d.퐆())
            entry.퐂.Add(a.d.퐻().ToUpper, a.d.푯())
            entry.퐂.Add(a.d.푲().ToUpper, a.d.푆())
            entry.퐂.Add(a.d.퐇().ToUpper, a.d.퐰())
            entry.퐂.Add(a.d.푖().ToUpper, a.d.푠())
            entry.퐂.Add(a.d.퐓().ToUpper, a.d.퐈())
            Entries.Add(entry.퐶, entry)

            entry = New 퐘(1, 3, a.d.퐔(), a.d.푫())
            entry.퐂.Add(a.d.푟().ToUpper, a.d.푣())
            entry.퐂.Add(a.d.푄().ToUpper, a.d.퐙())
            entry.퐂.Add(a.d.퐀().ToUpper, a.d.푦())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.퐑())
            entry.퐂.Add(a.d.퐘().ToUpper, a.d.퐼())
            entry.퐂.Add(a.d.퐬().ToUpper, a.d.퐜())

            entry.퐂.Add(a.d.폺().ToUpper, a.d.푵())
            entry.퐂.Add(a.d.푗().ToUpper, a.d.푎())
            entry.퐂.Add(a.d.퐤().ToUpper, a.d.푥())
            entry.퐂.Add(a.d.푧().ToUpper, a.d.폼())
            entry.퐂.Add(a.d.퐎().ToUpper, a.d.푴())
            entry.퐂.Add(a.d.퐳().ToUpper, a.d.푔())
            entry.퐂.Add(a.d.퐸().ToUpper, a.d.푪())
            entry.퐂.Add(a.d.퐌().ToUpper, a.d.퐺())
            entry.퐂.Add(a.d.퐣().ToUpper, a.d.푤())
            entry.퐂.Add(a.d.퐯().ToUpper, a.d.푝())
            entry.퐂.Add(a.d.푶().ToUpper, a.d.퐷())
            entry.퐂.Add(a.d.퐭().ToUpper, a.d.푪())
            entry.퐂.Add(a.d.퐄().ToUpper, a.d.푈())
            entry.퐂.Add(a.d.폾().ToUpper, a.d.퐴())
            entry.퐂.Add(a.d.푖().ToUpper, a.d.퐏())
            entry.퐂.Add(a.d.퐩().ToUpper, a.d.퐧())
            entry.퐂.Add(a.d.푕().ToUpper, a.d.푳())

            Entries.Add(entry.퐶, entry)

            entry = New 퐘(1, 4, a.d.퐕(), a.d.푌())
            entry.퐂.Add(a.d.푟().ToUpper, a.d.퐐())
            entry.퐂.Add(a.d.푄().ToUpper, a.d.퐹())
            entry.퐂.Add(a.d.푖().ToUpper, a.d.퐱())

            entry.퐂.Add(a.d.퐀().ToUpper, a.d.푑())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.푩())
            entry.퐂.Add(a.d.퐘().ToUpper, a.d.폹())
            entry.퐂.Add(a.d.퐬().ToUpper, a.d.퐢())
            entry.퐂.Add(a.d.폺().ToUpper, a.d.푞())
            entry.퐂.Add(a.d.푗().ToUpper, a.d.푇())
            entry.퐂.Add(a.d.퐤().ToUpper, a.d.퐲())
            entry.퐂.Add(a.d.푧().ToUpper, a.d.퐽())
            entry.퐂.Add(a.d.퐎().ToUpper, a.d.퐦())
            entry.퐂.Add(a.d.퐳().ToUpper, a.d.퐅())
            entry.퐂.Add(a.d.퐩().ToUpper, a.d.퐠())
            entry.퐂.Add(a.d.퐌().ToUpper, a.d.퐫())
            entry.퐂.Add(a.d.퐻().ToUpper, a.d.푘())
            entry.퐂.Add(a.d.퐪().ToUpper, a.d.퐥())
            Entries.Add(entry.퐶, entry)

            entry = New 퐘(1, 5, a.d.푭(), a.d.폿())
            entry.퐂.Add(a.d.푟().ToUpper, a.d.푅())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.푬())
            entry.퐂.Add(a.d.퐎().ToUpper, a.d.푄푟())
            entry.퐂.Add(a.d.푄().ToUpper, a.d.푄푄())
            entry.퐂.Add(a.d.푢().ToUpper, a.d.푄푢())
            entry.퐂.Add(a.d.푮().ToUpper, a.d.푄푟())
            entry.퐂.Add(a.d.퐻().ToUpper, a.d.푄퐚())
            entry.퐂.Add(a.d.푧().ToUpper, a.d.푄푃())
            entry.퐂.Add(a.d.퐤().ToUpper, a.d.푄퐻())
            Entries.Add(entry.퐶, entry)

            entry = New 퐘(1, 6, a.d.푄퐀(), a.d.푄퐘())
            entry.퐂.Add(a.d.푟().ToUpper, a.d.푰())
            entry.퐂.Add(a.d.푄().ToUpper, a.d.푄퐬())
            entry.퐂.Add(a.d.퐀().ToUpper, a.d.푄폺())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.푄푗())
            entry.퐂.Add(a.d.퐘().ToUpper, a.d.푄퐤())
            entry.퐂.Add(a.d.퐬().ToUpper, a.d.푄푧())
            entry.퐂.Add(a.d.폺().ToUpper, a.d.푄퐎())
            entry.퐂.Add(a.d.푗().ToUpper, a.d.푄푮())
            entry.퐂.Add(a.d.퐤().ToUpper, a.d.푄퐩())
            entry.퐂.Add(a.d.푧().ToUpper, a.d.푄퐌())
            entry.퐂.Add(a.d.퐎().ToUpper, a.d.푄퐁())
            entry.퐂.Add(a.d.퐿().ToUpper, a.d.푄퐿())
            entry.퐂.Add(a.d.퐌().ToUpper, a.d.푄퐡())
            entry.퐂.Add(a.d.푄푕().ToUpper, a.d.푄푕())
            entry.퐂.Add(a.d.퐡().ToUpper, a.d.퐡())
            Entries.Add(entry.퐶, entry)

            entry = New 퐘(1, 8, a.d.푄푒(), a.d.푄퐵())

            entry.퐂.Add(a.d.푟().ToUpper, a.d.푄퐇())
            entry.퐂.Add(a.d.푄().ToUpper, a.d.푄푂())
            entry.퐂.Add(a.d.퐀().ToUpper, a.d.푄퐖())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.푄푊())
            entry.퐂.Add(a.d.퐘().ToUpper, a.d.푄푛())
            entry.퐂.Add(a.d.퐬().ToUpper, a.d.푄푱())
            entry.퐂.Add(a.d.폺().ToUpper, a.d.푄퐍())
            entry.퐂.Add(a.d.푗().ToUpper, a.d.푄퐈())
            entry.퐂.Add(a.d.퐤().ToUpper, a.d.푄푙())
            entry.퐂.Add(a.d.푧().ToUpper, a.d.푄퐊())
            entry.퐂.Add(a.d.퐎().ToUpper, a.d.푄푊())
            entry.퐂.Add(a.d.푄푀().ToUpper, a.d.푄푸())
            entry.퐂.Add(a.d.퐖().ToUpper, a.d.푄퐨())
            entry.퐂.Add(a.d.푄푋().ToUpper, a.d.푄푰())
            entry.퐂.Add(a.d.푄퐞().ToUpper, a.d.푄푡())
            entry.퐂.Add(a.d.푄푁().ToUpper, a.d.푄퐃())
            entry.퐂.Add(a.d.푄푏().ToUpper, a.d.푄퐉())
            entry.퐂.Add(a.d.푢().ToUpper, a.d.푄푐())
            entry.퐂.Add(a.d.푄푉().ToUpper, a.d.푄퐶())
            entry.퐂.Add(a.d.푄푨().ToUpper, a.d.푄퐾())
            entry.퐂.Add(a.d.푄푚().ToUpper, a.d.푄표())
            entry.퐂.Add(a.d.푄퐂().ToUpper, a.d.푄폽())
            entry.퐂.Add(a.d.푄푓().ToUpper, a.d.푄푍())
            entry.퐂.Add(a.d.푄퐝().ToUpper, a.d.푄퐗())
            entry.퐂.Add(a.d.푄퐟().ToUpper, a.d.푄퐋())
            entry.퐂.Add(a.d.푄폻().ToUpper, a.d.푄퐒())
            entry.퐂.Add(a.d.푄퐳().ToUpper, a.d.푄퐮())
            entry.퐂.Add(a.d.푄퐸().ToUpper, a.d.푄퐸())
            entry.퐂.Add(a.d.푄퐛().ToUpper, a.d.푄푷())
            entry.퐂.Add(a.d.푄퐆().ToUpper, a.d.푄푯())
            entry.퐂.Add(a.d.푄푲().ToUpper, a.d.푄푆())
            entry.퐂.Add(a.d.푄퐰().ToUpper, a.d.푄푖())
            entry.퐂.Add(a.d.푄푠().ToUpper, a.d.푄퐓())
            entry.퐂.Add(a.d.푄퐔().ToUpper, a.d.푄푫())
            entry.퐂.Add(a.d.푄푣().ToUpper, a.d.푄퐙())
            entry.퐂.Add(a.d.푄푦().ToUpper, a.d.푄퐑())
            entry.퐂.Add(a.d.푄퐼().ToUpper, a.d.푄퐜())
            entry.퐂.Add(a.d.푄푵().ToUpper, a.d.푄푎())
            Entries.Add(entry.퐶, entry)

            entry = New 퐘(1, 9, a.d.푄푥(), a.d.푄폼())
            entry.퐂.Add(a.d.푟().ToUpper, a.d.푄푴())
            entry.퐂.Add(a.d.푄().ToUpper, a.d.푄푔())
            entry.퐂.Add(a.d.퐀().ToUpper, a.d.푄푪())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.푄퐺())
            entry.퐂.Add(a.d.퐘().ToUpper, a.d.푄퐣())
            entry.퐂.Add(a.d.폺().ToUpper, a.d.푄푪())
            entry.퐂.Add(a.d.푗().ToUpper, a.d.푄푤())
            entry.퐂.Add(a.d.퐤().ToUpper, a.d.푄퐯())
            entry.퐂.Add(a.d.푧().ToUpper, a.d.푄푝())
            entry.퐂.Add(a.d.퐎().ToUpper, a.d.푄퐺())
            entry.퐂.Add(a.d.푄푶().ToUpper, a.d.푄퐷())
            entry.퐂.Add(a.d.푊().ToUpper, a.d.푄퐭())
            entry.퐂.Add(a.d.푛().ToUpper, a.d.푄퐄())
            entry.퐂.Add(a.d.푄푈().ToUpper, a.d.푄폾())
            entry.퐂.Add(a.d.푄퐴().ToUpper, a.d.푄퐏())
            entry.퐂.Add(a.d.푄퐧().ToUpper, a.d.푄푳())
            entry.퐂.Add(a.d.푂().ToUpper, a.d.푄퐕())
            entry.퐂.Add(a.d.퐖().ToUpper, a.d.푄푌())
            entry.퐂.Add(a.d.폾().ToUpper, a.d.푄퐐())
            entry.퐂.Add(a.d.퐍().ToUpper, a.d.푄푤())
            Entries.Add(entry.퐶, entry)

            entry = New 퐘(1, 10, a.d.푄퐹(), a.d.푄퐱())
            entry.퐂.Add(a.d.푟().ToUpper, a.d.푄푑())
            entry.퐂.Add(a.d.푄().ToUpper, a.d.푄푩())
            entry.퐂.Add(a.d.퐀().ToUpper, a.d.푄폹())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.푄퐢())
            entry.퐂.Add(a.d.퐘().ToUpper, a.d.푄푞())
            entry.퐂.Add(a.d.퐬().ToUpper, a.d.푄푇())
            entry.퐂.Add(a.d.폺().ToUpper, a.d.푄퐲())
            entry.퐂.Add(a.d.퐻().ToUpper, a.d.푄퐽())
            entry.퐂.Add(a.d.푗().ToUpper, a.d.푄퐦())
            entry.퐂.Add(a.d.퐤().ToUpper, a.d.푄퐅())
            entry.퐂.Add(a.d.푧().ToUpper, a.d.푄퐠())
            entry.퐂.Add(a.d.퐎().ToUpper, a.d.푄퐫())
            entry.퐂.Add(a.d.퐌().ToUpper, a.d.푄푘())
            Entries.Add(entry.퐶, entry)

            ' Both text arguments here are the same a.d member. This set's keys are a different
            ' mix from the numbered sets above, and several keys map to their own text.
            entry = New 퐘(100, 100, a.d.푄퐪(), a.d.푄퐪())
            entry.퐂.Add(a.d.퐌().ToUpper, a.d.푄퐥())

            entry.퐂.Add(a.d.푄푭().ToUpper, a.d.푄폿())
            entry.퐂.Add(a.d.푄푅().ToUpper, a.d.푄푅())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.푄푬())

            ' In these lines the key and value come from the same member, so a lookup returns the
            ' text with its original casing.
            entry.퐂.Add(a.d.푢푟().ToUpper, a.d.푢푟())
            entry.퐂.Add(a.d.푢푄().ToUpper, a.d.푢푄())
            entry.퐂.Add(a.d.푢푢().ToUpper, a.d.푢푢())
            entry.퐂.Add(a.d.푢퐚().ToUpper, a.d.푢퐚())
            entry.퐂.Add(a.d.푢푃().ToUpper, a.d.푢푃())
            entry.퐂.Add(a.d.푄().ToUpper, a.d.푢퐻())
            entry.퐂.Add(a.d.푢퐀().ToUpper, a.d.푢퐀())
            entry.퐂.Add(a.d.푢퐘().ToUpper, a.d.푢퐘())
            entry.퐂.Add(a.d.퐎().ToUpper, a.d.푢퐬())
            entry.퐂.Add(a.d.푢폺().ToUpper, a.d.푢폺())
            entry.퐂.Add(a.d.푒().ToUpper, a.d.푢푗())
            entry.퐂.Add(a.d.퐵().ToUpper, a.d.푢퐤())
            Entries.Add(entry.퐶, entry)

            ' This set passes the same fourth argument as set (1, 1) and repeats many of its
            ' key/value pairs. It is still a separate 퐘 with its own 퐂, so changing one set's
            ' pairs here does not change the other.
            entry = New 퐘(2, 1, a.d.푢푧(), a.d.푋())
            entry.퐂.Add(a.d.푟().ToUpper, a.d.푰())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.퐞())
            entry.퐂.Add(a.d.퐎().ToUpper, a.d.푡())
            entry.퐂.Add(a.d.퐌().ToUpper, a.d.푁())
            entry.퐂.Add(a.d.푄().ToUpper, a.d.푢퐎())
            entry.퐂.Add(a.d.푢().ToUpper, a.d.푢())
            entry.퐂.Add(a.d.푃().ToUpper, a.d.푏())
            entry.퐂.Add(a.d.푮().ToUpper, a.d.푡())
            entry.퐂.Add(a.d.푧().ToUpper, a.d.푢푮())
            entry.퐂.Add(a.d.퐤().ToUpper, a.d.푢퐩())
            entry.퐂.Add(a.d.푢퐌().ToUpper, a.d.퐶())
            entry.퐂.Add(a.d.푀().ToUpper, a.d.푀())
            entry.퐂.Add(a.d.퐊().ToUpper, a.d.퐾())
            entry.퐂.Add(a.d.푨().ToUpper, a.d.푨())
            Entries.Add(entry.퐶, entry)


            ' The key/value pairs differ from set (1, 2) even where the same key members are used.
            ' The first number is part of what distinguishes the sets.
            entry = New 퐘(2, 2, a.d.푢퐁(), a.d.푢퐿())
            entry.퐂.Add(a.d.푟().ToUpper, a.d.퐵())
            entry.퐂.Add(a.d.푄().ToUpper, a.d.푢퐡())
            entry.퐂.Add(a.d.퐀().ToUpper, a.d.푢푕())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.푢푒())
            entry.퐂.Add(a.d.퐘().ToUpper, a.d.푢퐵())
            entry.퐂.Add(a.d.퐬().ToUpper, a.d.푢퐇())
            entry.퐂.Add(a.d.폺().ToUpper, a.d.푢푂())
            entry.퐂.Add(a.d.푗().ToUpper, a.d.푗())
            entry.퐂.Add(a.d.퐤().ToUpper, a.d.푢퐖())
            entry.퐂.Add(a.d.푧().ToUpper, a.d.푢푊())
            entry.퐂.Add(a.d.퐎().ToUpper, a.d.푢푛())
            entry.퐂.Add(a.d.퐌().ToUpper, a.d.푢푱())
            entry.퐂.Add(a.d.퐩().ToUpper, a.d.푢퐍())
            entry.퐂.Add(a.d.퐓().ToUpper, a.d.푙())
            Entries.Add(entry.퐶, entry)

            entry = New 퐘(2, 3, a.d.푢퐈(), a.d.푢푙())

            entry.퐂.Add(a.d.푟().ToUpper, a.d.푢퐊())
            entry.퐂.Add(a.d.푄().ToUpper, a.d.푢푀())
            entry.퐂.Add(a.d.퐀().ToUpper, a.d.푢푸())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.푢퐨())
            entry.퐂.Add(a.d.퐘().ToUpper, a.d.푢푋())
            entry.퐂.Add(a.d.퐬().ToUpper, a.d.푢푰())
            entry.퐂.Add(a.d.폺().ToUpper, a.d.푢퐞())
            entry.퐂.Add(a.d.푗().ToUpper, a.d.푢푡())
            entry.퐂.Add(a.d.퐤().ToUpper, a.d.푢푁())
            entry.퐂.Add(a.d.푧().ToUpper, a.d.푢퐃())
            entry.퐂.Add(a.d.퐎().ToUpper, a.d.푢푏())
            entry.퐂.Add(a.d.퐭().ToUpper, a.d.푢퐉())
            entry.퐂.Add(a.d.푶().ToUpper, a.d.푢푐())
            entry.퐂.Add(a.d.푢푉().ToUpper, a.d.푢퐶())
            entry.퐂.Add(a.d.퐄().ToUpper, a.d.푢퐉())
            entry.퐂.Add(a.d.폾().ToUpper, a.d.푢푨())
            entry.퐂.Add(a.d.푕().ToUpper, a.d.푢퐾())
            Entries.Add(entry.퐶, entry)

            ' Several keys in this set map to the same texts as set (2, 3), such as the ones from
            ' 퐚 and 퐎. Sharing a value between sets has no effect on either dictionary.
            entry = New 퐘(2, 4, a.d.푢푚(), a.d.푢표())

            entry.퐂.Add(a.d.푟().ToUpper, a.d.푢퐊())
            entry.퐂.Add(a.d.푄().ToUpper, a.d.푢퐂())
            entry.퐂.Add(a.d.퐀().ToUpper, a.d.푢폽())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.푢퐨())
            entry.퐂.Add(a.d.퐘().ToUpper, a.d.푢푋())
            entry.퐂.Add(a.d.퐬().ToUpper, a.d.푢푰())
            entry.퐂.Add(a.d.폺().ToUpper, a.d.푢퐞())
            entry.퐂.Add(a.d.푗().ToUpper, a.d.푢푡())

            entry.퐂.Add(a.d.퐤().ToUpper, a.d.푢푓())
            entry.퐂.Add(a.d.푧().ToUpper, a.d.푢푍())

            entry.퐂.Add(a.d.퐎().ToUpper, a.d.푢퐨())
            entry.퐂.Add(a.d.퐌().ToUpper, a.d.푢퐝())
            entry.퐂.Add(a.d.퐪().ToUpper, a.d.푢퐗())
            Entries.Add(entry.퐶, entry)

            entry = New 퐘(3, 3, a.d.푢퐟(), a.d.푢퐋())

            entry.퐂.Add(a.d.푟().ToUpper, a.d.푢폻())
            entry.퐂.Add(a.d.푄().ToUpper, a.d.푢퐒())
            entry.퐂.Add(a.d.퐀().ToUpper, a.d.푢퐳())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.푢퐮())
            entry.퐂.Add(a.d.퐘().ToUpper, a.d.푢퐸())
            entry.퐂.Add(a.d.퐬().ToUpper, a.d.푢퐛())
            entry.퐂.Add(a.d.폺().ToUpper, a.d.푢푷())
            entry.퐂.Add(a.d.푗().ToUpper, a.d.푢퐆())
            entry.퐂.Add(a.d.퐤().ToUpper, a.d.푢푯())
            entry.퐂.Add(a.d.푧().ToUpper, a.d.푢푲())
            entry.퐂.Add(a.d.퐎().ToUpper, a.d.푢푆())
            entry.퐂.Add(a.d.퐌().ToUpper, a.d.푢퐰())
            entry.퐂.Add(a.d.퐣().ToUpper, a.d.푢푖())
            entry.퐂.Add(a.d.퐯().ToUpper, a.d.푢푠())
            entry.퐂.Add(a.d.푕().ToUpper, a.d.푢퐓())

            Entries.Add(entry.퐶, entry)

            entry = New 퐘(4, 3, a.d.푢퐔(), a.d.푢푫())
            entry.퐂.Add(a.d.푟().ToUpper, a.d.푢푣())
            entry.퐂.Add(a.d.푄().ToUpper, a.d.푢퐙())
            entry.퐂.Add(a.d.퐀().ToUpper, a.d.푢푦())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.푢퐑())
            entry.퐂.Add(a.d.퐘().ToUpper, a.d.푢퐼())
            entry.퐂.Add(a.d.퐬().ToUpper, a.d.푢퐜())
            entry.퐂.Add(a.d.폺().ToUpper, a.d.푢푵())
            entry.퐂.Add(a.d.푗().ToUpper, a.d.푢푎())
            entry.퐂.Add(a.d.퐤().ToUpper, a.d.푢푥())
            entry.퐂.Add(a.d.푧().ToUpper, a.d.푢폼())
            entry.퐂.Add(a.d.퐎().ToUpper, a.d.푢푴())
            entry.퐂.Add(a.d.퐳().ToUpper, a.d.푢푔())
            entry.퐂.Add(a.d.퐸().ToUpper, a.d.푢푪())
            entry.퐂.Add(a.d.퐌().ToUpper, a.d.푢퐺())
            Entries.Add(entry.퐶, entry)

            entry = New 퐘(5, 3, a.d.푢퐣(), a.d.푢푤())

            entry.퐂.Add(a.d.푟().ToUpper, a.d.푢퐯())
            entry.퐂.Add(a.d.푄().ToUpper, a.d.푢푝())
            entry.퐂.Add(a.d.퐀().ToUpper, a.d.푢푶())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.푢퐷())
            entry.퐂.Add(a.d.퐘().ToUpper, a.d.푢퐭())
            entry.퐂.Add(a.d.퐬().ToUpper, a.d.푢퐄())
            entry.퐂.Add(a.d.폺().ToUpper, a.d.푢푈())
            entry.퐂.Add(a.d.푗().ToUpper, a.d.푢폾())
            entry.퐂.Add(a.d.퐤().ToUpper, a.d.푢퐴())
            entry.퐂.Add(a.d.푧().ToUpper, a.d.푢퐏())
            entry.퐂.Add(a.d.퐎().ToUpper, a.d.푢퐧())
            entry.퐂.Add(a.d.퐳().ToUpper, a.d.푢푳())
            entry.퐂.Add(a.d.퐸().ToUpper, a.d.푢퐕())
            entry.퐂.Add(a.d.퐌().ToUpper, a.d.푢푌())
            entry.퐂.Add(a.d.퐣().ToUpper, a.d.푢퐐())
            entry.퐂.Add(a.d.퐯().ToUpper, a.d.푢퐹())
            entry.퐂.Add(a.d.푶().ToUpper, a.d.푢퐱())
            entry.퐂.Add(a.d.퐭().ToUpper, a.d.푢푑())
            entry.퐂.Add(a.d.퐄().ToUpper, a.d.푢푩())
            entry.퐂.Add(a.d.푕().ToUpper, a.d.푢폹())
            Entries.Add(entry.퐶, entry)

            entry = New 퐘(5, 4, a.d.푢퐢(), a.d.푢푞())
            entry.퐂.Add(a.d.푟().ToUpper, a.d.푢푇())
            entry.퐂.Add(a.d.푄().ToUpper, a.d.푢퐲())
            entry.퐂.Add(a.d.퐀().ToUpper, a.d.푢퐽())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.푢퐦())
            entry.퐂.Add(a.d.퐘().ToUpper, a.d.푢퐅())
            entry.퐂.Add(a.d.퐬().ToUpper, a.d.푢퐠())
            entry.퐂.Add(a.d.폺().ToUpper, a.d.푢퐫())
            entry.퐂.Add(a.d.푗().ToUpper, a.d.푢푘())
            entry.퐂.Add(a.d.퐤().ToUpper, a.d.푢퐪())
            entry.퐂.Add(a.d.푧().ToUpper, a.d.푢퐥())
            entry.퐂.Add(a.d.퐎().ToUpper, a.d.푢푭())
            entry.퐂.Add(a.d.퐳().ToUpper, a.d.푢폿())
            entry.퐂.Add(a.d.퐌().ToUpper, a.d.푢푅())
            Entries.Add(entry.퐶, entry)


            entry = New 퐘(8, 3, a.d.푢푬(), a.d.퐚푟())
            entry.퐂.Add(a.d.푟().ToUpper, a.d.퐚푄())
            entry.퐂.Add(a.d.푄().ToUpper, a.d.퐚푢())
            entry.퐂.Add(a.d.퐀().ToUpper, a.d.퐚퐚())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.퐚푃())
            entry.퐂.Add(a.d.퐘().ToUpper, a.d.퐚퐻())
            entry.퐂.Add(a.d.퐬().ToUpper, a.d.퐚퐀())
            entry.퐂.Add(a.d.폺().ToUpper, a.d.퐚퐘())
            entry.퐂.Add(a.d.푗().ToUpper, a.d.퐚퐬())
            entry.퐂.Add(a.d.퐤().ToUpper, a.d.퐚폺())
            entry.퐂.Add(a.d.푧().ToUpper, a.d.퐚푗())
            entry.퐂.Add(a.d.퐎().ToUpper, a.d.퐚퐤())
            entry.퐂.Add(a.d.퐌().ToUpper, a.d.퐚푧())
            Entries.Add(entry.퐶, entry)

            ' Sets (2, 200) and (2, 400) use the same key members from 퐚푂 onward. Each set has its
            ' own 퐂, so those keys appear once per set without clashing.
            entry = New 퐘(2, 200, a.d.퐚퐎(), a.d.퐚푮())
            entry.퐂.Add(a.d.푟().ToUpper, a.d.퐚퐩())
            entry.퐂.Add(a.d.푄().ToUpper, a.d.퐚퐌())
            entry.퐂.Add(a.d.퐀().ToUpper, a.d.퐚퐁())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.퐚퐿())
            entry.퐂.Add(a.d.퐘().ToUpper, a.d.퐚퐡())
            entry.퐂.Add(a.d.퐬().ToUpper, a.d.퐚푕())
            entry.퐂.Add(a.d.폺().ToUpper, a.d.퐚푒())
            entry.퐂.Add(a.d.푗().ToUpper, a.d.퐚퐵())
            entry.퐂.Add(a.d.퐤().ToUpper, a.d.퐚퐇())
            entry.퐂.Add(a.d.퐎().ToUpper, a.d.퐚퐿())
            entry.퐂.Add(a.d.퐚푂().ToUpper, a.d.퐚퐖())
            entry.퐂.Add(a.d.퐚푊().ToUpper, a.d.퐚푛())
            entry.퐂.Add(a.d.퐚푱().ToUpper, a.d.퐚퐍())
            entry.퐂.Add(a.d.퐚퐈().ToUpper, a.d.퐚푙())

            entry.퐂.Add(a.d.퐚퐊().ToUpper, a.d.퐚푀())
            entry.퐂.Add(a.d.퐚푸().ToUpper, a.d.퐚퐨())
            entry.퐂.Add(a.d.퐚푋().ToUpper, a.d.퐚푰())

            ' The key and value share a member here, so the stored text keeps its case while the
            ' key is upper-cased.
            entry.퐂.Add(a.d.퐚퐞().ToUpper, a.d.퐚퐞())
            entry.퐂.Add(a.d.퐚푡().ToUpper, a.d.퐚푁())
            entry.퐂.Add(a.d.퐚퐃().ToUpper, a.d.퐚퐃())
            entry.퐂.Add(a.d.퐚푏().ToUpper, a.d.퐚푏())
            entry.퐂.Add(a.d.퐚퐉().ToUpper, a.d.퐚푐())
            entry.퐂.Add(a.d.퐚푉().ToUpper, a.d.퐚퐶())
            Entries.Add(entry.퐶, entry)

            ' Both text arguments are the same a.d member, as in set (100, 100).
            entry = New 퐘(2, 400, a.d.퐚푨(), a.d.퐚푨())
            entry.퐂.Add(a.d.푟().ToUpper, a.d.퐚퐾())
            entry.퐂.Add(a.d.푄().ToUpper, a.d.퐚푚())
            entry.퐂.Add(a.d.퐀().ToUpper, a.d.퐚표())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.퐚퐂())
            entry.퐂.Add(a.d.퐘().ToUpper, a.d.퐚폽())
            entry.퐂.Add(a.d.퐬().ToUpper, a.d.퐚푓())
            entry.퐂.Add(a.d.폺().ToUpper, a.d.퐚푍())
            entry.퐂.Add(a.d.푗().ToUpper, a.d.퐚퐵())
            entry.퐂.Add(a.d.퐤().ToUpper, a.d.퐚퐝())
            entry.퐂.Add(a.d.퐎().ToUpper, a.d.퐚퐂())
            entry.퐂.Add(a.d.퐚푂().ToUpper, a.d.퐚퐗())
            entry.퐂.Add(a.d.퐚푊().ToUpper, a.d.퐚퐟())
            entry.퐂.Add(a.d.퐚푱().ToUpper, a.d.퐚퐋())
            entry.퐂.Add(a.d.퐚퐈().ToUpper, a.d.퐚폻())
            entry.퐂.Add(a.d.퐚퐊().ToUpper, a.d.퐚퐒())
            entry.퐂.Add(a.d.퐚푸().ToUpper, a.d.퐚퐳())
            entry.퐂.Add(a.d.퐚푋().ToUpper, a.d.퐚퐮())

            entry.퐂.Add(a.d.퐚퐞().ToUpper, a.d.퐚퐞())
            entry.퐂.Add(a.d.퐚푡().ToUpper, a.d.퐚퐸())
            entry.퐂.Add(a.d.퐚퐃().ToUpper, a.d.퐚퐛())
            entry.퐂.Add(a.d.퐚푏().ToUpper, a.d.퐚푷())
            entry.퐂.Add(a.d.퐚퐉().ToUpper, a.d.퐚퐆())
            entry.퐂.Add(a.d.퐚푉().ToUpper, a.d.퐚푯())
            Entries.Add(entry.퐶, entry)

            ' Every key added to set (-1, -1) maps to the same text, and both constructor texts
            ' are that same text too. Whatever key from this list is looked up, the result is
            ' identical.
            entry = New 퐘(-1, -1, a.d.푄푪(), a.d.푄푪())

            entry.퐂.Add(a.d.푟().ToUpper, a.d.푄푪())

            entry.퐂.Add(a.d.푄().ToUpper, a.d.푄푪())
            entry.퐂.Add(a.d.퐀().ToUpper, a.d.푄푪())
            entry.퐂.Add(a.d.퐚().ToUpper, a.d.푄푪())
            ' 푃 appears as a key here and in sets (1, 1) and (2, 1), but not in most numbered
            ' sets. A lookup with this key finds nothing in sets that never added it.
            entry.퐂.Add(a.d.푃().ToUpper, a.d.푄푪())


            entry.퐂.Add(a.d.퐘().ToUpper, a.d.푄푪())
            entry.퐂.Add(a.d.퐬().ToUpper, a.d.푄푪())
            entry.퐂.Add(a.d.폺().ToUpper, a.d.푄푪())
            entry.퐂.Add(a.d.푗().ToUpper, a.d.푄푪())
            entry.퐂.Add(a.d.퐤().ToUpper, a.d.푄푪())
            entry.퐂.Add(a.d.푧().ToUpper, a.d.푄푪())
            entry.퐂.Add(a.d.퐎().ToUpper, a.d.푄푪())
            entry.퐂.Add(a.d.퐌().ToUpper, a.d.푄푪())
            ' This is the last set stored. After this the shared constructor returns, and Entries
            ' is complete for every reader.
            Entries.Add(entry.퐶, entry)

        End Sub


    End Class



End Namespace
