' Stand-in for the string table s of the list's SQL Server screen settings, whose data and
' decoder are missing: each member returns a fixed placeholder made from its own name, the same
' on every call (see the project's rules on hidden strings). Only LocalDb.ScreenSQL reads it.
Friend NotInheritable Class s
    ''' <summary>
    ''' Each function takes no arguments and touches no shared state, so the number and order of
    ''' calls never change what any of them returns. Every result starts with "s." and is followed
    ''' by the member's own name, so it is never Nothing or empty. Because no two members share a
    ''' name, no two return the same text, and callers can tell the results apart or use them as
    ''' keys without a clash.
    ''' </summary>
    Friend Shared Function 슢슫() As String
        Return "s.슢슫"
    End Function
    Friend Shared Function 슢싰() As String
        Return "s.슢싰"
    End Function
    Friend Shared Function 슢싷() As String
        Return "s.슢싷"
    End Function
    Friend Shared Function 슢쌒() As String
        Return "s.슢쌒"
    End Function
    Friend Shared Function 슢쌕() As String
        Return "s.슢쌕"
    End Function
    Friend Shared Function 슢쌖() As String
        Return "s.슢쌖"
    End Function
    Friend Shared Function 스() As String
        Return "s.스"
    End Function
    Friend Shared Function 슳() As String
        Return "s.슳"
    End Function
    Friend Shared Function 슴슣() As String
        Return "s.슴슣"
    End Function
    Friend Shared Function 슴슻() As String
        Return "s.슴슻"
    End Function
    Friend Shared Function 슴슽() As String
        Return "s.슴슽"
    End Function
    Friend Shared Function 슴싈() As String
        Return "s.슴싈"
    End Function
    Friend Shared Function 슴싖() As String
        Return "s.슴싖"
    End Function
    Friend Shared Function 슴싶() As String
        Return "s.슴싶"
    End Function
    Friend Shared Function 슴쌁() As String
        Return "s.슴쌁"
    End Function
    Friend Shared Function 싪() As String
        Return "s.싪"
    End Function
    Friend Shared Function 싯슣() As String
        Return "s.싯슣"
    End Function
    Friend Shared Function 싯슥() As String
        Return "s.싯슥"
    End Function
    Friend Shared Function 싯슦() As String
        Return "s.싯슦"
    End Function
    Friend Shared Function 싯슧() As String
        Return "s.싯슧"
    End Function
    Friend Shared Function 싯슨() As String
        Return "s.싯슨"
    End Function
    Friend Shared Function 싯슩() As String
        Return "s.싯슩"
    End Function
    Friend Shared Function 싯슪() As String
        Return "s.싯슪"
    End Function
    Friend Shared Function 싯슬() As String
        Return "s.싯슬"
    End Function
    Friend Shared Function 싯슭() As String
        Return "s.싯슭"
    End Function
    Friend Shared Function 싯슯() As String
        Return "s.싯슯"
    End Function
    Friend Shared Function 싯슱() As String
        Return "s.싯슱"
    End Function
    Friend Shared Function 싯슲() As String
        Return "s.싯슲"
    End Function
    Friend Shared Function 싯슳() As String
        Return "s.싯슳"
    End Function
    Friend Shared Function 싯습() As String
        Return "s.싯습"
    End Function
    Friend Shared Function 싯슶() As String
        Return "s.싯슶"
    End Function
    Friend Shared Function 싯슸() As String
        Return "s.싯슸"
    End Function
    Friend Shared Function 싯승() As String
        Return "s.싯승"
    End Function
    Friend Shared Function 싯슺() As String
        Return "s.싯슺"
    End Function
    Friend Shared Function 싯슼() As String
        Return "s.싯슼"
    End Function
    Friend Shared Function 싯슽() As String
        Return "s.싯슽"
    End Function
    Friend Shared Function 싯싀() As String
        Return "s.싯싀"
    End Function
    Friend Shared Function 싯싃() As String
        Return "s.싯싃"
    End Function
    Friend Shared Function 싯싅() As String
        Return "s.싯싅"
    End Function
    Friend Shared Function 싯싆() As String
        Return "s.싯싆"
    End Function
    Friend Shared Function 싯싉() As String
        Return "s.싯싉"
    End Function
    Friend Shared Function 싯싊() As String
        Return "s.싯싊"
    End Function
    Friend Shared Function 싯싍() As String
        Return "s.싯싍"
    End Function
    Friend Shared Function 싯싎() As String
        Return "s.싯싎"
    End Function
    Friend Shared Function 싯싐() As String
        Return "s.싯싐"
    End Function
    Friend Shared Function 싯싓() As String
        Return "s.싯싓"
    End Function
    Friend Shared Function 싯싔() As String
        Return "s.싯싔"
    End Function
    Friend Shared Function 싯싖() As String
        Return "s.싯싖"
    End Function
    Friend Shared Function 싯싗() As String
        Return "s.싯싗"
    End Function
    Friend Shared Function 싯싙() As String
        Return "s.싯싙"
    End Function
    Friend Shared Function 싯싛() As String
        Return "s.싯싛"
    End Function
    Friend Shared Function 싯시() As String
        Return "s.싯시"
    End Function
    Friend Shared Function 싯식() As String
        Return "s.싯식"
    End Function
    Friend Shared Function 싯싞() As String
        Return "s.싯싞"
    End Function
    Friend Shared Function 싯싟() As String
        Return "s.싯싟"
    End Function
    Friend Shared Function 싯신() As String
        Return "s.싯신"
    End Function
    Friend Shared Function 싯싢() As String
        Return "s.싯싢"
    End Function
    Friend Shared Function 싯싣() As String
        Return "s.싯싣"
    End Function
    Friend Shared Function 싯실() As String
        Return "s.싯실"
    End Function
    Friend Shared Function 싯싥() As String
        Return "s.싯싥"
    End Function
    Friend Shared Function 싯싦() As String
        Return "s.싯싦"
    End Function
    Friend Shared Function 싯싧() As String
        Return "s.싯싧"
    End Function
    Friend Shared Function 싯싩() As String
        Return "s.싯싩"
    End Function
    Friend Shared Function 싯싫() As String
        Return "s.싯싫"
    End Function
    Friend Shared Function 싯십() As String
        Return "s.싯십"
    End Function
    Friend Shared Function 싯싮() As String
        Return "s.싯싮"
    End Function
    Friend Shared Function 싯싯() As String
        Return "s.싯싯"
    End Function
    Friend Shared Function 싯싱() As String
        Return "s.싯싱"
    End Function
    Friend Shared Function 싯싲() As String
        Return "s.싯싲"
    End Function
    Friend Shared Function 싯싴() As String
        Return "s.싯싴"
    End Function
    Friend Shared Function 싯싵() As String
        Return "s.싯싵"
    End Function
    Friend Shared Function 싯싶() As String
        Return "s.싯싶"
    End Function
    Friend Shared Function 싯싸() As String
        Return "s.싯싸"
    End Function
    Friend Shared Function 싯싹() As String
        Return "s.싯싹"
    End Function
    Friend Shared Function 싯싺() As String
        Return "s.싯싺"
    End Function
    Friend Shared Function 싯싼() As String
        Return "s.싯싼"
    End Function
    Friend Shared Function 싯싿() As String
        Return "s.싯싿"
    End Function
    Friend Shared Function 싯쌀() As String
        Return "s.싯쌀"
    End Function
    Friend Shared Function 싯쌂() As String
        Return "s.싯쌂"
    End Function
    Friend Shared Function 싯쌃() As String
        Return "s.싯쌃"
    End Function
    Friend Shared Function 싯쌇() As String
        Return "s.싯쌇"
    End Function
    Friend Shared Function 싯쌈() As String
        Return "s.싯쌈"
    End Function
    Friend Shared Function 싯쌉() As String
        Return "s.싯쌉"
    End Function
    Friend Shared Function 싯쌊() As String
        Return "s.싯쌊"
    End Function
    Friend Shared Function 싯쌌() As String
        Return "s.싯쌌"
    End Function
    Friend Shared Function 싯쌍() As String
        Return "s.싯쌍"
    End Function
    Friend Shared Function 싯쌎() As String
        Return "s.싯쌎"
    End Function
    Friend Shared Function 싯쌏() As String
        Return "s.싯쌏"
    End Function
    Friend Shared Function 싯쌐() As String
        Return "s.싯쌐"
    End Function
    Friend Shared Function 싯쌑() As String
        Return "s.싯쌑"
    End Function
    Friend Shared Function 싯쌓() As String
        Return "s.싯쌓"
    End Function
    Friend Shared Function 싯쌘() As String
        Return "s.싯쌘"
    End Function
    Friend Shared Function 싯쌙() As String
        Return "s.싯쌙"
    End Function
    Friend Shared Function 싯쌛() As String
        Return "s.싯쌛"
    End Function
    Friend Shared Function 싯쌜() As String
        Return "s.싯쌜"
    End Function
    Friend Shared Function 싯쌝() As String
        Return "s.싯쌝"
    End Function
    Friend Shared Function 싯쌞() As String
        Return "s.싯쌞"
    End Function
    Friend Shared Function 싯쌟() As String
        Return "s.싯쌟"
    End Function
    Friend Shared Function 싯쌠() As String
        Return "s.싯쌠"
    End Function
    Friend Shared Function 싲() As String
        Return "s.싲"
    End Function
    Friend Shared Function 싻() As String
        Return "s.싻"
    End Function
    ''' <summary>
    ''' A new member follows the same pattern: it returns "s." followed by its own name. Give it a
    ''' name not already used here, so that every result stays distinct from the others.
    ''' </summary>
    Friend Shared Function 쌂() As String
        Return "s.쌂"
    End Function
End Class
