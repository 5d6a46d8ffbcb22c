Public Enum BrushNo
    ReadB = 1
    NewB = 2
    OldB = 3
End Enum

Public Enum SearchEngineEnum
    ''' <summary>
    ''' ALL is 0, so an unset SearchEngineEnum means ALL.
    ''' </summary>
    ALL = 0
    Google = 1
    Bing = 2
    Yahoo = 3
End Enum
