#Region "Imports"

#End Region
Namespace 큕
    ''' <summary>
    ''' Values start at 3, so an integer below 3 or above 7 cast to this enum matches no named
    ''' member.
    ''' </summary>
    Friend Enum 큵
        퀲퀎 = 3
        퀲퀿 = 4
        퀲큆 = 5
        퀲큤 = 6
        퀲퀙 = 7

    End Enum

    Friend Enum 큣
        큺큨 = 0
        큺큜 = 1
        큺퀰 = 2
    End Enum

    Friend Enum 퀲
        퀽퀎 = 1
        퀽퀿 = 2
    End Enum

    Friend Enum 쿼
        퀲쿾 = 0
        퀲퀔 = 1
        퀲퀚 = 2
    End Enum

    Friend Enum 퀵
        퀲퀜 = 0
        퀲큹 = 1
        퀲퀒 = 2
        퀲퀝 = 3
        퀲퀠 = 4
        퀲큐 = 5
        퀲퀤 = 6

    End Enum

    ''' <summary>
    ''' Each member is the UTF-16 code of a character through AscW, so it compares directly with
    ''' AscW of a character read from text.
    ''' </summary>
    Friend Enum 큃


        퀲큙 = AscW(CChar(vbVerticalTab))

        퀲큡 = AscW(CChar(vbFormFeed))

        퀲큳 = AscW(CChar(","))

        퀲큪 = AscW(CChar(":"))

        퀲퀽 = AscW(CChar("."))

        퀲큈 = AscW(CChar("-"))

        퀲큘 = AscW(CChar("+"))

        퀲퀕 = AscW(CChar("/"))

        퀲퀡 = 157

        퀲퀴 = AscW(CChar("|"))

        퀲큛 = CInt(AscW(CChar(vbBack)))


    End Enum
    ''' <summary>
    ''' Handler of the string messages that the helper classes of this namespace raise.
    ''' </summary>
    Friend Delegate Sub eq(ByVal e As String)

    ''' <summary>
    ''' Type of the two nested item slots that Globals keeps; nothing reads them.
    ''' </summary>
    Friend Class ej
    End Class
End Namespace
