' Forty-one shared accessors each return the String held in kz at a fixed index, or the result of
' la when that entry is Nothing. The indexes run from 10907 to 10947, one per accessor, and la
' always receives the same index as its first argument. The second and third arguments form one
' unbroken run that starts at 221294 and ends at 222854, a span of 1560. Nothing in this file
' keeps state of its own or requires the accessors to be called in any particular order.
#Region "Imports"



#End Region

Namespace a
    Partial Class fn

#Region "Trout"

        ''' <summary>
        ''' la is called only when the kz entry is Nothing; any other entry is returned unchanged.
        ''' Every accessor below follows this pattern.
        ''' </summary>
        Public Shared Function 큩큸() As String
            ' la's first argument repeats the kz index in every accessor here, so a new accessor
            ' should keep the two numbers equal to match this pattern.
            Return If(kz(10907), la(10907, 221294, 17))
        End Function


        ''' <summary>
        ''' The second la argument equals the previous accessor's second plus third argument, e.g.
        ''' 221294 + 17 = 221311, so the pairs chain without gap or overlap.
        ''' </summary>
        Public Shared Function 큩큱() As String
            Return If(kz(10908), la(10908, 221311, 23))
        End Function


        ''' <summary>
        ''' Changing any third argument means shifting the second argument of every later accessor
        ''' by the same amount to keep that chain.
        ''' </summary>
        Public Shared Function 큩퀟() As String
            Return If(kz(10909), la(10909, 221334, 79))
        End Function


        Public Shared Function 큩큶() As String
            ' Worked from the accessor above: 221334 + 79 = 221413. That 79 is the largest third
            ' argument in the region.
            Return If(kz(10910), la(10910, 221413, 19))
        End Function


        Public Shared Function 큩퀹() As String
            Return If(kz(10911), la(10911, 221432, 37))
        End Function


        Public Shared Function 큩퀌() As String
            Return If(kz(10912), la(10912, 221469, 35))
        End Function


        Public Shared Function 큩퀍() As String
            ' The next accessor starts at 221504 + 66 = 221570, following the same chaining rule.
            Return If(kz(10913), la(10913, 221504, 66))
        End Function


        Public Shared Function 큩퀦() As String
            Return If(kz(10914), la(10914, 221570, 47))
        End Function


        Public Shared Function 큩큎() As String
            Return If(kz(10915), la(10915, 221617, 50))
        End Function


        Public Shared Function 큩퀓() As String
            Return If(kz(10916), la(10916, 221667, 47))
        End Function


        Public Shared Function 큩퀆() As String
            Return If(kz(10917), la(10917, 221714, 35))
        End Function


        Public Shared Function 큩큠() As String
            Return If(kz(10918), la(10918, 221749, 41))
        End Function


        Public Shared Function 큩쿾() As String
            Return If(kz(10919), la(10919, 221790, 57))
        End Function


        Public Shared Function 큩퀔() As String
            Return If(kz(10920), la(10920, 221847, 34))
        End Function


        Public Shared Function 큩퀚() As String
            Return If(kz(10921), la(10921, 221881, 24))
        End Function


        Public Shared Function 큩퀎() As String
            ' With index 10922 the run stands at 221905; adding 39 gives the 221944 used by the
            ' next accessor.
            Return If(kz(10922), la(10922, 221905, 39))
        End Function


        Public Shared Function 큩퀿() As String
            ' Third argument 64 carries the run past 222000: 221944 + 64 = 222008.
            Return If(kz(10923), la(10923, 221944, 64))
        End Function


        Public Shared Function 큩큆() As String
            ' Index 10924 begins the run's 222xxx part at 222008, and its 40 moves the next start
            ' to 222048.
            Return If(kz(10924), la(10924, 222008, 40))
        End Function


        Public Shared Function 큩큤() As String
            Return If(kz(10925), la(10925, 222048, 34))
        End Function


        Public Shared Function 큩퀙() As String
            Return If(kz(10926), la(10926, 222082, 36))
        End Function


        Public Shared Function 큩큙() As String
            Return If(kz(10927), la(10927, 222118, 42))
        End Function


        Public Shared Function 큩큡() As String
            Return If(kz(10928), la(10928, 222160, 29))
        End Function


        Public Shared Function 큩큳() As String
            Return If(kz(10929), la(10929, 222189, 24))
        End Function


        Public Shared Function 큩큪() As String
            Return If(kz(10930), la(10930, 222213, 45))
        End Function


        Public Shared Function 큩퀽() As String
            Return If(kz(10931), la(10931, 222258, 46))
        End Function


        Public Shared Function 큩큈() As String
            Return If(kz(10932), la(10932, 222304, 47))
        End Function


        Public Shared Function 큩큘() As String
            ' Lengths of 15 and 16 cluster from here to index 10938. For example, 222351 + 16 =
            ' 222367.
            Return If(kz(10933), la(10933, 222351, 16))
        End Function


        Public Shared Function 큩퀕() As String
            Return If(kz(10934), la(10934, 222367, 51))
        End Function


        Public Shared Function 큩퀡() As String
            Return If(kz(10935), la(10935, 222418, 18))
        End Function


        Public Shared Function 큩퀴() As String
            ' Third argument 15 is the second smallest in the region, after the 5 at index 10942.
            Return If(kz(10936), la(10936, 222436, 15))
        End Function


        Public Shared Function 큩큛() As String
            Return If(kz(10937), la(10937, 222451, 16))
        End Function


        Public Shared Function 큩퀜() As String
            ' Two adjacent accessors can share a third argument. Both this one and the one above
            ' use 16, so the starts step 222451, 222467, 222483.
            Return If(kz(10938), la(10938, 222467, 16))
        End Function


        Public Shared Function 큩큹() As String
            Return If(kz(10939), la(10939, 222483, 24))
        End Function


        Public Shared Function 큩퀒() As String
            Return If(kz(10940), la(10940, 222507, 54))
        End Function


        Public Shared Function 큩퀝() As String
            ' 222561 + 35 = 222596 gives the start of the accessor with the smallest third
            ' argument.
            Return If(kz(10941), la(10941, 222561, 35))
        End Function


        ''' <summary>
        ''' This third argument, 5, is the smallest in the region; the next second argument is
        ''' 222596 + 5 = 222601.
        ''' </summary>
        Public Shared Function 큩퀠() As String
            Return If(kz(10942), la(10942, 222596, 5))
        End Function


        Public Shared Function 큩큐() As String
            ' Because the preceding third argument is only 5, this start of 222601 sits just five
            ' above the one before it.
            Return If(kz(10943), la(10943, 222601, 37))
        End Function


        Public Shared Function 큩퀤() As String
            Return If(kz(10944), la(10944, 222638, 52))
        End Function


        Public Shared Function 큩퀛() As String
            Return If(kz(10945), la(10945, 222690, 53))
        End Function


        Public Shared Function 큩퀗() As String
            ' 222743 + 54 = 222797, the start of the final accessor.
            Return If(kz(10946), la(10946, 222743, 54))
        End Function


        ''' <summary>
        ''' Last in the chain: 222797 + 57 = 222854, and 10947 is the highest kz index read here.
        ''' </summary>
        Public Shared Function 큩큂() As String
            ' Across all 41 accessors the third arguments sum to 1560, which equals 222854 −
            ' 221294.
            Return If(kz(10947), la(10947, 222797, 57))
        End Function

#End Region

    End Class

End Namespace
