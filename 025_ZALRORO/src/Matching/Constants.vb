Namespace Matching
''' <summary>
''' Enum for valid match qty methods
''' </summary>
Friend Enum MatchQtyMethod As Integer
    Method1 = 1
    Method2 = 2
    Method3 = 3
    Method4 = 4
    Method5 = 5
    Method6 = 6
    Method7 = 7
    Method8 = 8
    ''' <summary>
    ''' Same value as Method8, so both names compare equal and converting 8 to text may give either
    ''' name.
    ''' </summary>
    Method8Alternate = 8

End Enum


''' <summary>
''' Enum for valid match share calculations
''' </summary>
Friend Enum MatchShareCalculation As Integer
    Calculation1 = 1
    Calculation2 = 2
    Calculation3 = 3
    Calculation4 = 4
    Calculation5 = 5
    Calculation6 = 6
    Calculation7 = 7
    ''' <summary>
    ''' Same value 7 as Calculation7, so the two are interchangeable.
    ''' </summary>
    Calculation7Alternate = 7
End Enum


End Namespace
