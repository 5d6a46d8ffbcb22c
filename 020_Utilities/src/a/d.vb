' Stand-in for the string table a.d, whose data and decoder are missing: each member returns a
' fixed placeholder made from its own name, the same on every call (see the project's rules on
' hidden strings). EntryTable and the search control (033) read it.
Namespace Global.a
    ''' <summary>
    ''' The class holds only parameterless shared functions that return strings and no fields, so
    ''' calls share no state and may come in any order.
    ''' </summary>
    Public NotInheritable Class d
        ''' <summary>
        ''' Friend limits this member to code in the same assembly, as it does every member here
        ''' except the last.
        ''' </summary>
        Friend Shared Function 폹() As String
            ' The literal begins with "d." followed by the member's own name, so the result is
            ' never Nothing or empty. Because it is a string literal, .NET interns it and each
            ' call returns the same string object.
            Return "d.폹"
        End Function
        Friend Shared Function 폺() As String
            Return "d.폺"
        End Function
        Friend Shared Function 폻() As String
            Return "d.폻"
        End Function
        Friend Shared Function 폼() As String
            Return "d.폼"
        End Function
        Friend Shared Function 폽() As String
            Return "d.폽"
        End Function
        Friend Shared Function 폾() As String
            Return "d.폾"
        End Function
        Friend Shared Function 폿() As String
            Return "d.폿"
        End Function
        Friend Shared Function 퐀() As String
            Return "d.퐀"
        End Function
        Friend Shared Function 퐂() As String
            Return "d.퐂"
        End Function
        Friend Shared Function 퐃() As String
            Return "d.퐃"
        End Function
        Friend Shared Function 퐄() As String
            Return "d.퐄"
        End Function
        Friend Shared Function 퐅() As String
            Return "d.퐅"
        End Function
        Friend Shared Function 퐆() As String
            Return "d.퐆"
        End Function
        Friend Shared Function 퐇() As String
            Return "d.퐇"
        End Function
        Friend Shared Function 퐈() As String
            Return "d.퐈"
        End Function
        Friend Shared Function 퐉() As String
            Return "d.퐉"
        End Function
        Friend Shared Function 퐊() As String
            Return "d.퐊"
        End Function
        Friend Shared Function 퐋() As String
            Return "d.퐋"
        End Function
        Friend Shared Function 퐌() As String
            Return "d.퐌"
        End Function
        Friend Shared Function 퐍() As String
            Return "d.퐍"
        End Function
        Friend Shared Function 퐎() As String
            Return "d.퐎"
        End Function
        Friend Shared Function 퐏() As String
            Return "d.퐏"
        End Function
        Friend Shared Function 퐐() As String
            Return "d.퐐"
        End Function
        Friend Shared Function 퐑() As String
            Return "d.퐑"
        End Function
        Friend Shared Function 퐒() As String
            Return "d.퐒"
        End Function
        Friend Shared Function 퐓() As String
            Return "d.퐓"
        End Function
        Friend Shared Function 퐔() As String
            Return "d.퐔"
        End Function
        Friend Shared Function 퐕() As String
            Return "d.퐕"
        End Function
        Friend Shared Function 퐖() As String
            Return "d.퐖"
        End Function
        Friend Shared Function 퐗() As String
            Return "d.퐗"
        End Function
        Friend Shared Function 퐘() As String
            Return "d.퐘"
        End Function
        Friend Shared Function 퐙() As String
            Return "d.퐙"
        End Function
        Friend Shared Function 퐚() As String
            Return "d.퐚"
        End Function
        ''' <summary>
        ''' This member's name starts with the name of an earlier member but is a separate function.
        ''' Its result is the whole name with the prefix, so it never equals the result of the
        ''' shorter member.
        ''' </summary>
        Friend Shared Function 퐚폺() As String
            Return "d.퐚폺"
        End Function
        Friend Shared Function 퐚폻() As String
            Return "d.퐚폻"
        End Function
        Friend Shared Function 퐚폽() As String
            Return "d.퐚폽"
        End Function
        Friend Shared Function 퐚퐀() As String
            Return "d.퐚퐀"
        End Function
        Friend Shared Function 퐚퐁() As String
            Return "d.퐚퐁"
        End Function
        Friend Shared Function 퐚퐂() As String
            Return "d.퐚퐂"
        End Function
        Friend Shared Function 퐚퐃() As String
            Return "d.퐚퐃"
        End Function
        Friend Shared Function 퐚퐆() As String
            Return "d.퐚퐆"
        End Function
        Friend Shared Function 퐚퐇() As String
            Return "d.퐚퐇"
        End Function
        Friend Shared Function 퐚퐈() As String
            Return "d.퐚퐈"
        End Function
        Friend Shared Function 퐚퐉() As String
            Return "d.퐚퐉"
        End Function
        Friend Shared Function 퐚퐊() As String
            Return "d.퐚퐊"
        End Function
        Friend Shared Function 퐚퐋() As String
            Return "d.퐚퐋"
        End Function
        Friend Shared Function 퐚퐌() As String
            Return "d.퐚퐌"
        End Function
        Friend Shared Function 퐚퐍() As String
            Return "d.퐚퐍"
        End Function
        Friend Shared Function 퐚퐎() As String
            Return "d.퐚퐎"
        End Function
        Friend Shared Function 퐚퐒() As String
            Return "d.퐚퐒"
        End Function
        Friend Shared Function 퐚퐖() As String
            Return "d.퐚퐖"
        End Function
        Friend Shared Function 퐚퐗() As String
            Return "d.퐚퐗"
        End Function
        Friend Shared Function 퐚퐘() As String
            Return "d.퐚퐘"
        End Function
        Friend Shared Function 퐚퐚() As String
            Return "d.퐚퐚"
        End Function
        Friend Shared Function 퐚퐛() As String
            Return "d.퐚퐛"
        End Function
        Friend Shared Function 퐚퐝() As String
            Return "d.퐚퐝"
        End Function
        Friend Shared Function 퐚퐞() As String
            Return "d.퐚퐞"
        End Function
        Friend Shared Function 퐚퐟() As String
            Return "d.퐚퐟"
        End Function
        Friend Shared Function 퐚퐡() As String
            Return "d.퐚퐡"
        End Function
        Friend Shared Function 퐚퐤() As String
            Return "d.퐚퐤"
        End Function
        Friend Shared Function 퐚퐨() As String
            Return "d.퐚퐨"
        End Function
        Friend Shared Function 퐚퐩() As String
            Return "d.퐚퐩"
        End Function
        Friend Shared Function 퐚퐬() As String
            Return "d.퐚퐬"
        End Function
        Friend Shared Function 퐚퐮() As String
            Return "d.퐚퐮"
        End Function
        Friend Shared Function 퐚퐳() As String
            Return "d.퐚퐳"
        End Function
        Friend Shared Function 퐚퐵() As String
            Return "d.퐚퐵"
        End Function
        Friend Shared Function 퐚퐶() As String
            Return "d.퐚퐶"
        End Function
        Friend Shared Function 퐚퐸() As String
            Return "d.퐚퐸"
        End Function
        Friend Shared Function 퐚퐻() As String
            Return "d.퐚퐻"
        End Function
        Friend Shared Function 퐚퐾() As String
            Return "d.퐚퐾"
        End Function
        Friend Shared Function 퐚퐿() As String
            Return "d.퐚퐿"
        End Function
        Friend Shared Function 퐚푀() As String
            Return "d.퐚푀"
        End Function
        Friend Shared Function 퐚푁() As String
            Return "d.퐚푁"
        End Function
        Friend Shared Function 퐚푂() As String
            Return "d.퐚푂"
        End Function
        Friend Shared Function 퐚푃() As String
            Return "d.퐚푃"
        End Function
        Friend Shared Function 퐚푄() As String
            Return "d.퐚푄"
        End Function
        Friend Shared Function 퐚푉() As String
            Return "d.퐚푉"
        End Function
        Friend Shared Function 퐚푊() As String
            Return "d.퐚푊"
        End Function
        Friend Shared Function 퐚푋() As String
            Return "d.퐚푋"
        End Function
        Friend Shared Function 퐚푍() As String
            Return "d.퐚푍"
        End Function
        Friend Shared Function 퐚푏() As String
            Return "d.퐚푏"
        End Function
        Friend Shared Function 퐚푐() As String
            Return "d.퐚푐"
        End Function
        Friend Shared Function 퐚푒() As String
            Return "d.퐚푒"
        End Function
        Friend Shared Function 퐚푓() As String
            Return "d.퐚푓"
        End Function
        Friend Shared Function 퐚푕() As String
            Return "d.퐚푕"
        End Function
        Friend Shared Function 퐚푗() As String
            Return "d.퐚푗"
        End Function
        Friend Shared Function 퐚푙() As String
            Return "d.퐚푙"
        End Function
        Friend Shared Function 퐚푚() As String
            Return "d.퐚푚"
        End Function
        Friend Shared Function 퐚푛() As String
            Return "d.퐚푛"
        End Function
        Friend Shared Function 퐚표() As String
            Return "d.퐚표"
        End Function
        Friend Shared Function 퐚푟() As String
            Return "d.퐚푟"
        End Function
        Friend Shared Function 퐚푡() As String
            Return "d.퐚푡"
        End Function
        Friend Shared Function 퐚푢() As String
            Return "d.퐚푢"
        End Function
        Friend Shared Function 퐚푧() As String
            Return "d.퐚푧"
        End Function
        Friend Shared Function 퐚푨() As String
            Return "d.퐚푨"
        End Function
        Friend Shared Function 퐚푮() As String
            Return "d.퐚푮"
        End Function
        Friend Shared Function 퐚푯() As String
            Return "d.퐚푯"
        End Function
        Friend Shared Function 퐚푰() As String
            Return "d.퐚푰"
        End Function
        Friend Shared Function 퐚푱() As String
            Return "d.퐚푱"
        End Function
        Friend Shared Function 퐚푷() As String
            Return "d.퐚푷"
        End Function
        Friend Shared Function 퐚푸() As String
            Return "d.퐚푸"
        End Function
        Friend Shared Function 퐛() As String
            Return "d.퐛"
        End Function
        Friend Shared Function 퐜() As String
            Return "d.퐜"
        End Function
        Friend Shared Function 퐝() As String
            Return "d.퐝"
        End Function
        Friend Shared Function 퐞() As String
            Return "d.퐞"
        End Function
        Friend Shared Function 퐟() As String
            Return "d.퐟"
        End Function
        Friend Shared Function 퐠() As String
            Return "d.퐠"
        End Function
        Friend Shared Function 퐡() As String
            Return "d.퐡"
        End Function
        Friend Shared Function 퐢() As String
            Return "d.퐢"
        End Function
        Friend Shared Function 퐣() As String
            Return "d.퐣"
        End Function
        Friend Shared Function 퐤() As String
            Return "d.퐤"
        End Function
        Friend Shared Function 퐥() As String
            Return "d.퐥"
        End Function
        Friend Shared Function 퐦() As String
            Return "d.퐦"
        End Function
        Friend Shared Function 퐧() As String
            Return "d.퐧"
        End Function
        Friend Shared Function 퐨() As String
            Return "d.퐨"
        End Function
        Friend Shared Function 퐩() As String
            Return "d.퐩"
        End Function
        Friend Shared Function 퐪() As String
            Return "d.퐪"
        End Function
        Friend Shared Function 퐫() As String
            Return "d.퐫"
        End Function
        Friend Shared Function 퐬() As String
            Return "d.퐬"
        End Function
        Friend Shared Function 퐭() As String
            Return "d.퐭"
        End Function
        Friend Shared Function 퐮() As String
            Return "d.퐮"
        End Function
        Friend Shared Function 퐯() As String
            Return "d.퐯"
        End Function
        Friend Shared Function 퐰() As String
            Return "d.퐰"
        End Function
        Friend Shared Function 퐱() As String
            Return "d.퐱"
        End Function
        Friend Shared Function 퐲() As String
            Return "d.퐲"
        End Function
        Friend Shared Function 퐳() As String
            Return "d.퐳"
        End Function
        Friend Shared Function 퐴() As String
            Return "d.퐴"
        End Function
        Friend Shared Function 퐵() As String
            Return "d.퐵"
        End Function
        Friend Shared Function 퐶() As String
            Return "d.퐶"
        End Function
        Friend Shared Function 퐷() As String
            Return "d.퐷"
        End Function
        Friend Shared Function 퐸() As String
            Return "d.퐸"
        End Function
        Friend Shared Function 퐹() As String
            Return "d.퐹"
        End Function
        Friend Shared Function 퐺() As String
            Return "d.퐺"
        End Function
        Friend Shared Function 퐻() As String
            Return "d.퐻"
        End Function
        Friend Shared Function 퐼() As String
            Return "d.퐼"
        End Function
        Friend Shared Function 퐽() As String
            Return "d.퐽"
        End Function
        Friend Shared Function 퐾() As String
            Return "d.퐾"
        End Function
        Friend Shared Function 퐿() As String
            Return "d.퐿"
        End Function
        Friend Shared Function 푀() As String
            Return "d.푀"
        End Function
        Friend Shared Function 푁() As String
            Return "d.푁"
        End Function
        Friend Shared Function 푂() As String
            Return "d.푂"
        End Function
        Friend Shared Function 푃() As String
            Return "d.푃"
        End Function
        Friend Shared Function 푄() As String
            Return "d.푄"
        End Function
        ''' <summary>
        ''' The members that follow carry a longer name built on this one, and each still returns
        ''' its own full name after "d.".
        ''' </summary>
        Friend Shared Function 푄폹() As String
            Return "d.푄폹"
        End Function
        Friend Shared Function 푄폺() As String
            Return "d.푄폺"
        End Function
        Friend Shared Function 푄폻() As String
            Return "d.푄폻"
        End Function
        Friend Shared Function 푄폼() As String
            Return "d.푄폼"
        End Function
        Friend Shared Function 푄폽() As String
            Return "d.푄폽"
        End Function
        Friend Shared Function 푄폾() As String
            Return "d.푄폾"
        End Function
        Friend Shared Function 푄폿() As String
            Return "d.푄폿"
        End Function
        Friend Shared Function 푄퐀() As String
            Return "d.푄퐀"
        End Function
        Friend Shared Function 푄퐁() As String
            Return "d.푄퐁"
        End Function
        Friend Shared Function 푄퐂() As String
            Return "d.푄퐂"
        End Function
        Friend Shared Function 푄퐃() As String
            Return "d.푄퐃"
        End Function
        Friend Shared Function 푄퐄() As String
            Return "d.푄퐄"
        End Function
        Friend Shared Function 푄퐅() As String
            Return "d.푄퐅"
        End Function
        Friend Shared Function 푄퐆() As String
            Return "d.푄퐆"
        End Function
        Friend Shared Function 푄퐇() As String
            Return "d.푄퐇"
        End Function
        Friend Shared Function 푄퐈() As String
            Return "d.푄퐈"
        End Function
        Friend Shared Function 푄퐉() As String
            Return "d.푄퐉"
        End Function
        Friend Shared Function 푄퐊() As String
            Return "d.푄퐊"
        End Function
        Friend Shared Function 푄퐋() As String
            Return "d.푄퐋"
        End Function
        Friend Shared Function 푄퐌() As String
            Return "d.푄퐌"
        End Function
        Friend Shared Function 푄퐍() As String
            Return "d.푄퐍"
        End Function
        Friend Shared Function 푄퐎() As String
            Return "d.푄퐎"
        End Function
        Friend Shared Function 푄퐏() As String
            Return "d.푄퐏"
        End Function
        Friend Shared Function 푄퐐() As String
            Return "d.푄퐐"
        End Function
        Friend Shared Function 푄퐑() As String
            Return "d.푄퐑"
        End Function
        Friend Shared Function 푄퐒() As String
            Return "d.푄퐒"
        End Function
        Friend Shared Function 푄퐓() As String
            Return "d.푄퐓"
        End Function
        Friend Shared Function 푄퐔() As String
            Return "d.푄퐔"
        End Function
        Friend Shared Function 푄퐕() As String
            Return "d.푄퐕"
        End Function
        Friend Shared Function 푄퐖() As String
            Return "d.푄퐖"
        End Function
        Friend Shared Function 푄퐗() As String
            Return "d.푄퐗"
        End Function
        Friend Shared Function 푄퐘() As String
            Return "d.푄퐘"
        End Function
        Friend Shared Function 푄퐙() As String
            Return "d.푄퐙"
        End Function
        Friend Shared Function 푄퐚() As String
            Return "d.푄퐚"
        End Function
        Friend Shared Function 푄퐛() As String
            Return "d.푄퐛"
        End Function
        Friend Shared Function 푄퐜() As String
            Return "d.푄퐜"
        End Function
        Friend Shared Function 푄퐝() As String
            Return "d.푄퐝"
        End Function
        Friend Shared Function 푄퐞() As String
            Return "d.푄퐞"
        End Function
        Friend Shared Function 푄퐟() As String
            Return "d.푄퐟"
        End Function
        Friend Shared Function 푄퐠() As String
            Return "d.푄퐠"
        End Function
        Friend Shared Function 푄퐡() As String
            Return "d.푄퐡"
        End Function
        Friend Shared Function 푄퐢() As String
            Return "d.푄퐢"
        End Function
        Friend Shared Function 푄퐣() As String
            Return "d.푄퐣"
        End Function
        Friend Shared Function 푄퐤() As String
            Return "d.푄퐤"
        End Function
        Friend Shared Function 푄퐥() As String
            Return "d.푄퐥"
        End Function
        Friend Shared Function 푄퐦() As String
            Return "d.푄퐦"
        End Function
        Friend Shared Function 푄퐧() As String
            Return "d.푄퐧"
        End Function
        Friend Shared Function 푄퐨() As String
            Return "d.푄퐨"
        End Function
        Friend Shared Function 푄퐩() As String
            Return "d.푄퐩"
        End Function
        Friend Shared Function 푄퐪() As String
            Return "d.푄퐪"
        End Function
        Friend Shared Function 푄퐫() As String
            Return "d.푄퐫"
        End Function
        Friend Shared Function 푄퐬() As String
            Return "d.푄퐬"
        End Function
        Friend Shared Function 푄퐭() As String
            Return "d.푄퐭"
        End Function
        Friend Shared Function 푄퐮() As String
            Return "d.푄퐮"
        End Function
        Friend Shared Function 푄퐯() As String
            Return "d.푄퐯"
        End Function
        Friend Shared Function 푄퐰() As String
            Return "d.푄퐰"
        End Function
        Friend Shared Function 푄퐱() As String
            Return "d.푄퐱"
        End Function
        Friend Shared Function 푄퐲() As String
            Return "d.푄퐲"
        End Function
        Friend Shared Function 푄퐳() As String
            Return "d.푄퐳"
        End Function
        Friend Shared Function 푄퐴() As String
            Return "d.푄퐴"
        End Function
        Friend Shared Function 푄퐵() As String
            Return "d.푄퐵"
        End Function
        Friend Shared Function 푄퐶() As String
            Return "d.푄퐶"
        End Function
        Friend Shared Function 푄퐷() As String
            Return "d.푄퐷"
        End Function
        Friend Shared Function 푄퐸() As String
            Return "d.푄퐸"
        End Function
        Friend Shared Function 푄퐹() As String
            Return "d.푄퐹"
        End Function
        Friend Shared Function 푄퐺() As String
            Return "d.푄퐺"
        End Function
        Friend Shared Function 푄퐻() As String
            Return "d.푄퐻"
        End Function
        Friend Shared Function 푄퐼() As String
            Return "d.푄퐼"
        End Function
        Friend Shared Function 푄퐽() As String
            Return "d.푄퐽"
        End Function
        Friend Shared Function 푄퐾() As String
            Return "d.푄퐾"
        End Function
        Friend Shared Function 푄퐿() As String
            Return "d.푄퐿"
        End Function
        Friend Shared Function 푄푀() As String
            Return "d.푄푀"
        End Function
        Friend Shared Function 푄푁() As String
            Return "d.푄푁"
        End Function
        Friend Shared Function 푄푂() As String
            Return "d.푄푂"
        End Function
        Friend Shared Function 푄푃() As String
            Return "d.푄푃"
        End Function
        Friend Shared Function 푄푄() As String
            Return "d.푄푄"
        End Function
        Friend Shared Function 푄푅() As String
            Return "d.푄푅"
        End Function
        Friend Shared Function 푄푆() As String
            Return "d.푄푆"
        End Function
        Friend Shared Function 푄푇() As String
            Return "d.푄푇"
        End Function
        Friend Shared Function 푄푈() As String
            Return "d.푄푈"
        End Function
        Friend Shared Function 푄푉() As String
            Return "d.푄푉"
        End Function
        Friend Shared Function 푄푊() As String
            Return "d.푄푊"
        End Function
        Friend Shared Function 푄푋() As String
            Return "d.푄푋"
        End Function
        Friend Shared Function 푄푌() As String
            Return "d.푄푌"
        End Function
        Friend Shared Function 푄푍() As String
            Return "d.푄푍"
        End Function
        Friend Shared Function 푄푎() As String
            Return "d.푄푎"
        End Function
        Friend Shared Function 푄푏() As String
            Return "d.푄푏"
        End Function
        Friend Shared Function 푄푐() As String
            Return "d.푄푐"
        End Function
        Friend Shared Function 푄푑() As String
            Return "d.푄푑"
        End Function
        Friend Shared Function 푄푒() As String
            Return "d.푄푒"
        End Function
        Friend Shared Function 푄푓() As String
            Return "d.푄푓"
        End Function
        Friend Shared Function 푄푔() As String
            Return "d.푄푔"
        End Function
        Friend Shared Function 푄푕() As String
            Return "d.푄푕"
        End Function
        Friend Shared Function 푄푖() As String
            Return "d.푄푖"
        End Function
        Friend Shared Function 푄푗() As String
            Return "d.푄푗"
        End Function
        Friend Shared Function 푄푘() As String
            Return "d.푄푘"
        End Function
        Friend Shared Function 푄푙() As String
            Return "d.푄푙"
        End Function
        Friend Shared Function 푄푚() As String
            Return "d.푄푚"
        End Function
        Friend Shared Function 푄푛() As String
            Return "d.푄푛"
        End Function
        Friend Shared Function 푄표() As String
            Return "d.푄표"
        End Function
        Friend Shared Function 푄푝() As String
            Return "d.푄푝"
        End Function
        Friend Shared Function 푄푞() As String
            Return "d.푄푞"
        End Function
        Friend Shared Function 푄푟() As String
            Return "d.푄푟"
        End Function
        Friend Shared Function 푄푠() As String
            Return "d.푄푠"
        End Function
        Friend Shared Function 푄푡() As String
            Return "d.푄푡"
        End Function
        Friend Shared Function 푄푢() As String
            Return "d.푄푢"
        End Function
        Friend Shared Function 푄푣() As String
            Return "d.푄푣"
        End Function
        Friend Shared Function 푄푤() As String
            Return "d.푄푤"
        End Function
        Friend Shared Function 푄푥() As String
            Return "d.푄푥"
        End Function
        Friend Shared Function 푄푦() As String
            Return "d.푄푦"
        End Function
        Friend Shared Function 푄푧() As String
            Return "d.푄푧"
        End Function
        Friend Shared Function 푄푨() As String
            Return "d.푄푨"
        End Function
        Friend Shared Function 푄푩() As String
            Return "d.푄푩"
        End Function
        Friend Shared Function 푄푪() As String
            Return "d.푄푪"
        End Function
        Friend Shared Function 푄푫() As String
            Return "d.푄푫"
        End Function
        Friend Shared Function 푄푬() As String
            Return "d.푄푬"
        End Function
        Friend Shared Function 푄푭() As String
            Return "d.푄푭"
        End Function
        Friend Shared Function 푄푮() As String
            Return "d.푄푮"
        End Function
        Friend Shared Function 푄푯() As String
            Return "d.푄푯"
        End Function
        Friend Shared Function 푄푰() As String
            Return "d.푄푰"
        End Function
        Friend Shared Function 푄푱() As String
            Return "d.푄푱"
        End Function
        Friend Shared Function 푄푲() As String
            Return "d.푄푲"
        End Function
        Friend Shared Function 푄푳() As String
            Return "d.푄푳"
        End Function
        Friend Shared Function 푄푴() As String
            Return "d.푄푴"
        End Function
        Friend Shared Function 푄푵() As String
            Return "d.푄푵"
        End Function
        Friend Shared Function 푄푶() As String
            Return "d.푄푶"
        End Function
        Friend Shared Function 푄푷() As String
            Return "d.푄푷"
        End Function
        Friend Shared Function 푄푸() As String
            Return "d.푄푸"
        End Function
        ''' <summary>
        ''' Member names in a class are unique, and each function returns "d." with its own name, so
        ''' no two members return equal text. Comparing a result is therefore enough to tell which
        ''' member produced it.
        ''' </summary>
        Friend Shared Function 푅() As String
            Return "d.푅"
        End Function
        Friend Shared Function 푆() As String
            Return "d.푆"
        End Function
        Friend Shared Function 푇() As String
            Return "d.푇"
        End Function
        Friend Shared Function 푈() As String
            Return "d.푈"
        End Function
        Friend Shared Function 푉() As String
            Return "d.푉"
        End Function
        Friend Shared Function 푊() As String
            Return "d.푊"
        End Function
        Friend Shared Function 푋() As String
            Return "d.푋"
        End Function
        Friend Shared Function 푌() As String
            Return "d.푌"
        End Function
        Friend Shared Function 푍() As String
            Return "d.푍"
        End Function
        Friend Shared Function 푎() As String
            Return "d.푎"
        End Function
        Friend Shared Function 푏() As String
            Return "d.푏"
        End Function
        Friend Shared Function 푐() As String
            Return "d.푐"
        End Function
        Friend Shared Function 푑() As String
            Return "d.푑"
        End Function
        Friend Shared Function 푒() As String
            Return "d.푒"
        End Function
        Friend Shared Function 푓() As String
            Return "d.푓"
        End Function
        Friend Shared Function 푔() As String
            Return "d.푔"
        End Function
        Friend Shared Function 푕() As String
            Return "d.푕"
        End Function
        Friend Shared Function 푖() As String
            Return "d.푖"
        End Function
        Friend Shared Function 푗() As String
            Return "d.푗"
        End Function
        Friend Shared Function 푘() As String
            Return "d.푘"
        End Function
        Friend Shared Function 푙() As String
            Return "d.푙"
        End Function
        Friend Shared Function 푚() As String
            Return "d.푚"
        End Function
        Friend Shared Function 푛() As String
            Return "d.푛"
        End Function
        Friend Shared Function 표() As String
            Return "d.표"
        End Function
        Friend Shared Function 푝() As String
            Return "d.푝"
        End Function
        Friend Shared Function 푞() As String
            Return "d.푞"
        End Function
        Friend Shared Function 푟() As String
            Return "d.푟"
        End Function
        Friend Shared Function 푠() As String
            Return "d.푠"
        End Function
        Friend Shared Function 푡() As String
            Return "d.푡"
        End Function
        Friend Shared Function 푢() As String
            Return "d.푢"
        End Function
        ''' <summary>
        ''' From here the members share this leading character in their names, and each one's result
        ''' again differs from every other member's.
        ''' </summary>
        Friend Shared Function 푢폹() As String
            Return "d.푢폹"
        End Function
        Friend Shared Function 푢폺() As String
            Return "d.푢폺"
        End Function
        Friend Shared Function 푢폻() As String
            Return "d.푢폻"
        End Function
        Friend Shared Function 푢폼() As String
            Return "d.푢폼"
        End Function
        Friend Shared Function 푢폽() As String
            Return "d.푢폽"
        End Function
        Friend Shared Function 푢폾() As String
            Return "d.푢폾"
        End Function
        Friend Shared Function 푢폿() As String
            Return "d.푢폿"
        End Function
        Friend Shared Function 푢퐀() As String
            Return "d.푢퐀"
        End Function
        Friend Shared Function 푢퐁() As String
            Return "d.푢퐁"
        End Function
        Friend Shared Function 푢퐂() As String
            Return "d.푢퐂"
        End Function
        Friend Shared Function 푢퐃() As String
            Return "d.푢퐃"
        End Function
        Friend Shared Function 푢퐄() As String
            Return "d.푢퐄"
        End Function
        Friend Shared Function 푢퐅() As String
            Return "d.푢퐅"
        End Function
        Friend Shared Function 푢퐆() As String
            Return "d.푢퐆"
        End Function
        Friend Shared Function 푢퐇() As String
            Return "d.푢퐇"
        End Function
        Friend Shared Function 푢퐈() As String
            Return "d.푢퐈"
        End Function
        Friend Shared Function 푢퐉() As String
            Return "d.푢퐉"
        End Function
        Friend Shared Function 푢퐊() As String
            Return "d.푢퐊"
        End Function
        Friend Shared Function 푢퐋() As String
            Return "d.푢퐋"
        End Function
        Friend Shared Function 푢퐌() As String
            Return "d.푢퐌"
        End Function
        Friend Shared Function 푢퐍() As String
            Return "d.푢퐍"
        End Function
        Friend Shared Function 푢퐎() As String
            Return "d.푢퐎"
        End Function
        Friend Shared Function 푢퐏() As String
            Return "d.푢퐏"
        End Function
        Friend Shared Function 푢퐐() As String
            Return "d.푢퐐"
        End Function
        Friend Shared Function 푢퐑() As String
            Return "d.푢퐑"
        End Function
        Friend Shared Function 푢퐒() As String
            Return "d.푢퐒"
        End Function
        Friend Shared Function 푢퐓() As String
            Return "d.푢퐓"
        End Function
        Friend Shared Function 푢퐔() As String
            Return "d.푢퐔"
        End Function
        Friend Shared Function 푢퐕() As String
            Return "d.푢퐕"
        End Function
        Friend Shared Function 푢퐖() As String
            Return "d.푢퐖"
        End Function
        Friend Shared Function 푢퐗() As String
            Return "d.푢퐗"
        End Function
        Friend Shared Function 푢퐘() As String
            Return "d.푢퐘"
        End Function
        Friend Shared Function 푢퐙() As String
            Return "d.푢퐙"
        End Function
        Friend Shared Function 푢퐚() As String
            Return "d.푢퐚"
        End Function
        Friend Shared Function 푢퐛() As String
            Return "d.푢퐛"
        End Function
        Friend Shared Function 푢퐜() As String
            Return "d.푢퐜"
        End Function
        Friend Shared Function 푢퐝() As String
            Return "d.푢퐝"
        End Function
        Friend Shared Function 푢퐞() As String
            Return "d.푢퐞"
        End Function
        Friend Shared Function 푢퐟() As String
            Return "d.푢퐟"
        End Function
        Friend Shared Function 푢퐠() As String
            Return "d.푢퐠"
        End Function
        Friend Shared Function 푢퐡() As String
            Return "d.푢퐡"
        End Function
        Friend Shared Function 푢퐢() As String
            Return "d.푢퐢"
        End Function
        Friend Shared Function 푢퐣() As String
            Return "d.푢퐣"
        End Function
        Friend Shared Function 푢퐤() As String
            Return "d.푢퐤"
        End Function
        Friend Shared Function 푢퐥() As String
            Return "d.푢퐥"
        End Function
        Friend Shared Function 푢퐦() As String
            Return "d.푢퐦"
        End Function
        Friend Shared Function 푢퐧() As String
            Return "d.푢퐧"
        End Function
        Friend Shared Function 푢퐨() As String
            Return "d.푢퐨"
        End Function
        Friend Shared Function 푢퐩() As String
            Return "d.푢퐩"
        End Function
        Friend Shared Function 푢퐪() As String
            Return "d.푢퐪"
        End Function
        Friend Shared Function 푢퐫() As String
            Return "d.푢퐫"
        End Function
        Friend Shared Function 푢퐬() As String
            Return "d.푢퐬"
        End Function
        Friend Shared Function 푢퐭() As String
            Return "d.푢퐭"
        End Function
        Friend Shared Function 푢퐮() As String
            Return "d.푢퐮"
        End Function
        Friend Shared Function 푢퐯() As String
            Return "d.푢퐯"
        End Function
        Friend Shared Function 푢퐰() As String
            Return "d.푢퐰"
        End Function
        Friend Shared Function 푢퐱() As String
            Return "d.푢퐱"
        End Function
        Friend Shared Function 푢퐲() As String
            Return "d.푢퐲"
        End Function
        Friend Shared Function 푢퐳() As String
            Return "d.푢퐳"
        End Function
        Friend Shared Function 푢퐴() As String
            Return "d.푢퐴"
        End Function
        Friend Shared Function 푢퐵() As String
            Return "d.푢퐵"
        End Function
        Friend Shared Function 푢퐶() As String
            Return "d.푢퐶"
        End Function
        Friend Shared Function 푢퐷() As String
            Return "d.푢퐷"
        End Function
        Friend Shared Function 푢퐸() As String
            Return "d.푢퐸"
        End Function
        Friend Shared Function 푢퐹() As String
            Return "d.푢퐹"
        End Function
        Friend Shared Function 푢퐺() As String
            Return "d.푢퐺"
        End Function
        Friend Shared Function 푢퐻() As String
            Return "d.푢퐻"
        End Function
        Friend Shared Function 푢퐼() As String
            Return "d.푢퐼"
        End Function
        Friend Shared Function 푢퐽() As String
            Return "d.푢퐽"
        End Function
        Friend Shared Function 푢퐾() As String
            Return "d.푢퐾"
        End Function
        Friend Shared Function 푢퐿() As String
            Return "d.푢퐿"
        End Function
        Friend Shared Function 푢푀() As String
            Return "d.푢푀"
        End Function
        Friend Shared Function 푢푁() As String
            Return "d.푢푁"
        End Function
        Friend Shared Function 푢푂() As String
            Return "d.푢푂"
        End Function
        Friend Shared Function 푢푃() As String
            Return "d.푢푃"
        End Function
        Friend Shared Function 푢푄() As String
            Return "d.푢푄"
        End Function
        Friend Shared Function 푢푅() As String
            Return "d.푢푅"
        End Function
        Friend Shared Function 푢푆() As String
            Return "d.푢푆"
        End Function
        Friend Shared Function 푢푇() As String
            Return "d.푢푇"
        End Function
        Friend Shared Function 푢푈() As String
            Return "d.푢푈"
        End Function
        Friend Shared Function 푢푉() As String
            Return "d.푢푉"
        End Function
        Friend Shared Function 푢푊() As String
            Return "d.푢푊"
        End Function
        Friend Shared Function 푢푋() As String
            Return "d.푢푋"
        End Function
        Friend Shared Function 푢푌() As String
            Return "d.푢푌"
        End Function
        Friend Shared Function 푢푍() As String
            Return "d.푢푍"
        End Function
        Friend Shared Function 푢푎() As String
            Return "d.푢푎"
        End Function
        Friend Shared Function 푢푏() As String
            Return "d.푢푏"
        End Function
        Friend Shared Function 푢푐() As String
            Return "d.푢푐"
        End Function
        Friend Shared Function 푢푑() As String
            Return "d.푢푑"
        End Function
        Friend Shared Function 푢푒() As String
            Return "d.푢푒"
        End Function
        Friend Shared Function 푢푓() As String
            Return "d.푢푓"
        End Function
        Friend Shared Function 푢푔() As String
            Return "d.푢푔"
        End Function
        Friend Shared Function 푢푕() As String
            Return "d.푢푕"
        End Function
        Friend Shared Function 푢푖() As String
            Return "d.푢푖"
        End Function
        Friend Shared Function 푢푗() As String
            Return "d.푢푗"
        End Function
        Friend Shared Function 푢푘() As String
            Return "d.푢푘"
        End Function
        Friend Shared Function 푢푙() As String
            Return "d.푢푙"
        End Function
        Friend Shared Function 푢푚() As String
            Return "d.푢푚"
        End Function
        Friend Shared Function 푢푛() As String
            Return "d.푢푛"
        End Function
        Friend Shared Function 푢표() As String
            Return "d.푢표"
        End Function
        Friend Shared Function 푢푝() As String
            Return "d.푢푝"
        End Function
        Friend Shared Function 푢푞() As String
            Return "d.푢푞"
        End Function
        Friend Shared Function 푢푟() As String
            Return "d.푢푟"
        End Function
        Friend Shared Function 푢푠() As String
            Return "d.푢푠"
        End Function
        Friend Shared Function 푢푡() As String
            Return "d.푢푡"
        End Function
        Friend Shared Function 푢푢() As String
            Return "d.푢푢"
        End Function
        Friend Shared Function 푢푣() As String
            Return "d.푢푣"
        End Function
        Friend Shared Function 푢푤() As String
            Return "d.푢푤"
        End Function
        Friend Shared Function 푢푥() As String
            Return "d.푢푥"
        End Function
        Friend Shared Function 푢푦() As String
            Return "d.푢푦"
        End Function
        Friend Shared Function 푢푧() As String
            Return "d.푢푧"
        End Function
        Friend Shared Function 푢푨() As String
            Return "d.푢푨"
        End Function
        Friend Shared Function 푢푩() As String
            Return "d.푢푩"
        End Function
        Friend Shared Function 푢푪() As String
            Return "d.푢푪"
        End Function
        Friend Shared Function 푢푫() As String
            Return "d.푢푫"
        End Function
        Friend Shared Function 푢푬() As String
            Return "d.푢푬"
        End Function
        Friend Shared Function 푢푭() As String
            Return "d.푢푭"
        End Function
        Friend Shared Function 푢푮() As String
            Return "d.푢푮"
        End Function
        Friend Shared Function 푢푯() As String
            Return "d.푢푯"
        End Function
        Friend Shared Function 푢푰() As String
            Return "d.푢푰"
        End Function
        Friend Shared Function 푢푱() As String
            Return "d.푢푱"
        End Function
        Friend Shared Function 푢푲() As String
            Return "d.푢푲"
        End Function
        Friend Shared Function 푢푳() As String
            Return "d.푢푳"
        End Function
        Friend Shared Function 푢푴() As String
            Return "d.푢푴"
        End Function
        Friend Shared Function 푢푵() As String
            Return "d.푢푵"
        End Function
        Friend Shared Function 푢푶() As String
            Return "d.푢푶"
        End Function
        Friend Shared Function 푢푷() As String
            Return "d.푢푷"
        End Function
        Friend Shared Function 푢푸() As String
            Return "d.푢푸"
        End Function
        Friend Shared Function 푣() As String
            Return "d.푣"
        End Function
        Friend Shared Function 푤() As String
            Return "d.푤"
        End Function
        Friend Shared Function 푥() As String
            Return "d.푥"
        End Function
        Friend Shared Function 푦() As String
            Return "d.푦"
        End Function
        Friend Shared Function 푧() As String
            Return "d.푧"
        End Function
        Friend Shared Function 푨() As String
            Return "d.푨"
        End Function
        Friend Shared Function 푩() As String
            Return "d.푩"
        End Function
        Friend Shared Function 푪() As String
            Return "d.푪"
        End Function
        Friend Shared Function 푫() As String
            Return "d.푫"
        End Function
        Friend Shared Function 푬() As String
            Return "d.푬"
        End Function
        Friend Shared Function 푭() As String
            Return "d.푭"
        End Function
        Friend Shared Function 푮() As String
            Return "d.푮"
        End Function
        Friend Shared Function 푯() As String
            Return "d.푯"
        End Function
        Friend Shared Function 푰() As String
            Return "d.푰"
        End Function
        Friend Shared Function 푲() As String
            Return "d.푲"
        End Function
        Friend Shared Function 푳() As String
            Return "d.푳"
        End Function
        Friend Shared Function 푴() As String
            Return "d.푴"
        End Function
        Friend Shared Function 푵() As String
            Return "d.푵"
        End Function
        Friend Shared Function 푶() As String
            Return "d.푶"
        End Function
        Friend Shared Function 푷() As String
            Return "d.푷"
        End Function
        ''' <summary>
        ''' This is the only Public member, so it can also be called from other assemblies.
        ''' </summary>
        Public Shared Function 먼() As String
            Return "d.먼"
        End Function
    End Class
End Namespace
