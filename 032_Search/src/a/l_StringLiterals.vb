' Returns strings for the indexes 1943 through 2039, with one shared accessor per index. Each
' accessor reads its own slot of the shared array fz. When that slot is Nothing, it passes the
' same index, a start offset and a length to ga and returns what ga gives. The offsets cover one
' run of positions from 35235 up to 37210 with no gaps or overlaps, so the lengths of all 97
' accessors add up to 37211 − 35235 = 1976. Besides fz, the accessors read no shared state and
' take no arguments.
Imports Search
Namespace Global.a
Partial Friend Class l
  ''' <summary>
  ''' Shared table indexed by the number in each accessor's name. It must be assigned and hold at
  ''' least 2040 slots before any accessor runs. If it is Nothing, every accessor throws
  ''' NullReferenceException, and a shorter array throws IndexOutOfRangeException.
  ''' </summary>
  Friend Shared fz As String()

  ''' <summary>
  ''' This first accessor opens the run at 35235. Each accessor uses its own number twice, once as
  ''' the fz index and once as the first argument to ga. Keeping the two equal keeps each slot
  ''' paired with the range passed alongside it, so slot 1943 goes with the single position at
  ''' 35235.
  ''' </summary>
  Public Shared Function String1943() As String
    ' The two-argument If returns fz(1943) unless it is Nothing, and evaluates ga only in that
    ' case. While the slot stays Nothing, every call reaches ga again. Nothing here locks, so
    ' concurrent first calls can each reach ga.
    Return If(fz(1943), ga(1943, 35235, 1))
  End Function

  Public Shared Function String1944() As String
    ' Ranges are laid end to end: each start equals the previous start plus the previous length.
    ' For example, 35235 + 1 = 35236 here, and 35236 + 8 = 35244 for the next accessor. Changing
    ' one length or inserting an entry shifts every later start by the same amount, so all
    ' following calls must be updated together.
    Return If(fz(1944), ga(1944, 35236, 8))
  End Function

  ''' <summary>
  ''' Equal lengths never mean shared positions. String1944 covers 35236 to 35243 and this accessor
  ''' covers 35244 to 35251, each 8 long, and the next begins at 35252.
  ''' </summary>
  Public Shared Function String1945() As String
    Return If(fz(1945), ga(1945, 35244, 8))
  End Function

  ''' <summary>
  ''' Whatever ga returns, including Nothing, is returned unchanged, because the two-argument If
  ''' yields its second operand as it is. This range runs from 35252 to 35284, ending where 35252 +
  ''' 33 = 35285 starts the next.
  ''' </summary>
  Public Shared Function String1946() As String
    Return If(fz(1946), ga(1946, 35252, 33))
  End Function

  ''' <summary>
  ''' These accessors are declared Public, but they can be reached only inside the assembly because
  ''' the enclosing class l is Friend.
  ''' </summary>
  Public Shared Function String1947() As String
    Return If(fz(1947), ga(1947, 35285, 26))
  End Function

  Public Shared Function String1948() As String
    Return If(fz(1948), ga(1948, 35311, 27))
  End Function

  Public Shared Function String1949() As String
    Return If(fz(1949), ga(1949, 35338, 30))
  End Function

  Public Shared Function String1950() As String
    Return If(fz(1950), ga(1950, 35368, 4))
  End Function

  Public Shared Function String1951() As String
    Return If(fz(1951), ga(1951, 35372, 16))
  End Function

  Public Shared Function String1952() As String
    Return If(fz(1952), ga(1952, 35388, 11))
  End Function

  Public Shared Function String1953() As String
    Return If(fz(1953), ga(1953, 35399, 12))
  End Function

  Public Shared Function String1954() As String
    Return If(fz(1954), ga(1954, 35411, 6))
  End Function

  Public Shared Function String1955() As String
    Return If(fz(1955), ga(1955, 35417, 6))
  End Function

  ''' <summary>
  ''' With 52 positions, 35423 through 35474, this is one of the longer ranges. 35423 + 52 = 35475
  ''' is the start passed by String1957.
  ''' </summary>
  Public Shared Function String1956() As String
    Return If(fz(1956), ga(1956, 35423, 52))
  End Function

  Public Shared Function String1957() As String
    Return If(fz(1957), ga(1957, 35475, 7))
  End Function

  Public Shared Function String1958() As String
    Return If(fz(1958), ga(1958, 35482, 16))
  End Function

  Public Shared Function String1959() As String
    ' A length of 1 still needs its own slot. The next start, 35499, is 35498 + 1, so no range
    ' overlaps even for the shortest entries.
    Return If(fz(1959), ga(1959, 35498, 1))
  End Function

  Public Shared Function String1960() As String
    Return If(fz(1960), ga(1960, 35499, 2))
  End Function

  Public Shared Function String1961() As String
    Return If(fz(1961), ga(1961, 35501, 23))
  End Function

  Public Shared Function String1962() As String
    Return If(fz(1962), ga(1962, 35524, 22))
  End Function

  Public Shared Function String1963() As String
    Return If(fz(1963), ga(1963, 35546, 7))
  End Function

  Public Shared Function String1964() As String
    Return If(fz(1964), ga(1964, 35553, 21))
  End Function

  Public Shared Function String1965() As String
    Return If(fz(1965), ga(1965, 35574, 7))
  End Function

  Public Shared Function String1966() As String
    Return If(fz(1966), ga(1966, 35581, 20))
  End Function

  Public Shared Function String1967() As String
    Return If(fz(1967), ga(1967, 35601, 16))
  End Function

  Public Shared Function String1968() As String
    Return If(fz(1968), ga(1968, 35617, 26))
  End Function

  Public Shared Function String1969() As String
    Return If(fz(1969), ga(1969, 35643, 15))
  End Function

  Public Shared Function String1970() As String
    Return If(fz(1970), ga(1970, 35658, 15))
  End Function

  Public Shared Function String1971() As String
    Return If(fz(1971), ga(1971, 35673, 26))
  End Function

  Public Shared Function String1972() As String
    Return If(fz(1972), ga(1972, 35699, 18))
  End Function

  Public Shared Function String1973() As String
    Return If(fz(1973), ga(1973, 35717, 13))
  End Function

  Public Shared Function String1974() As String
    Return If(fz(1974), ga(1974, 35730, 22))
  End Function

  ''' <summary>
  ''' A length of 2 covers two adjacent positions, here 35752 and 35753, so String1976 starts at
  ''' 35754.
  ''' </summary>
  Public Shared Function String1975() As String
    Return If(fz(1975), ga(1975, 35752, 2))
  End Function

  Public Shared Function String1976() As String
    Return If(fz(1976), ga(1976, 35754, 27))
  End Function

  ''' <summary>
  ''' Five accessors in this file pass a length of 1: numbers 1943, 1959, 1977, 1979 and 2014. This
  ''' one covers only 35781, and String1978 starts at 35782.
  ''' </summary>
  Public Shared Function String1977() As String
    Return If(fz(1977), ga(1977, 35781, 1))
  End Function

  Public Shared Function String1978() As String
    Return If(fz(1978), ga(1978, 35782, 24))
  End Function

  ''' <summary>
  ''' This is a single position, 35806, which is exactly where String1978 ends its 24 positions from
  ''' 35782.
  ''' </summary>
  Public Shared Function String1979() As String
    Return If(fz(1979), ga(1979, 35806, 1))
  End Function

  Public Shared Function String1980() As String
    Return If(fz(1980), ga(1980, 35807, 19))
  End Function

  Public Shared Function String1981() As String
    Return If(fz(1981), ga(1981, 35826, 2))
  End Function

  Public Shared Function String1982() As String
    Return If(fz(1982), ga(1982, 35828, 27))
  End Function

  Public Shared Function String1983() As String
    Return If(fz(1983), ga(1983, 35855, 17))
  End Function

  Public Shared Function String1984() As String
    Return If(fz(1984), ga(1984, 35872, 21))
  End Function

  Public Shared Function String1985() As String
    Return If(fz(1985), ga(1985, 35893, 21))
  End Function

  Public Shared Function String1986() As String
    Return If(fz(1986), ga(1986, 35914, 19))
  End Function

  Public Shared Function String1987() As String
    Return If(fz(1987), ga(1987, 35933, 20))
  End Function

  Public Shared Function String1988() As String
    Return If(fz(1988), ga(1988, 35953, 9))
  End Function

  Public Shared Function String1989() As String
    Return If(fz(1989), ga(1989, 35962, 20))
  End Function

  ''' <summary>
  ''' The start 35982 follows from String1989, which takes 20 positions from 35962.
  ''' </summary>
  Public Shared Function String1990() As String
    Return If(fz(1990), ga(1990, 35982, 14))
  End Function

  Public Shared Function String1991() As String
    Return If(fz(1991), ga(1991, 35996, 12))
  End Function

  Public Shared Function String1992() As String
    Return If(fz(1992), ga(1992, 36008, 14))
  End Function

  Public Shared Function String1993() As String
    Return If(fz(1993), ga(1993, 36022, 21))
  End Function

  Public Shared Function String1994() As String
    Return If(fz(1994), ga(1994, 36043, 30))
  End Function

  ''' <summary>
  ''' With 38 positions, 36073 through 36110, the next start is 36111.
  ''' </summary>
  Public Shared Function String1995() As String
    Return If(fz(1995), ga(1995, 36073, 38))
  End Function

  Public Shared Function String1996() As String
    Return If(fz(1996), ga(1996, 36111, 21))
  End Function

  Public Shared Function String1997() As String
    Return If(fz(1997), ga(1997, 36132, 23))
  End Function

  Public Shared Function String1998() As String
    Return If(fz(1998), ga(1998, 36155, 15))
  End Function

  Public Shared Function String1999() As String
    Return If(fz(1999), ga(1999, 36170, 4))
  End Function

  ''' <summary>
  ''' As a midway check, 36174 − 35235 = 939 positions are used by the 57 accessors before this one,
  ''' numbers 1943 through 1999.
  ''' </summary>
  Public Shared Function String2000() As String
    Return If(fz(2000), ga(2000, 36174, 34))
  End Function

  Public Shared Function String2001() As String
    Return If(fz(2001), ga(2001, 36208, 22))
  End Function

  Public Shared Function String2002() As String
    Return If(fz(2002), ga(2002, 36230, 43))
  End Function

  Public Shared Function String2003() As String
    Return If(fz(2003), ga(2003, 36273, 44))
  End Function

  Public Shared Function String2004() As String
    Return If(fz(2004), ga(2004, 36317, 38))
  End Function

  Public Shared Function String2005() As String
    Return If(fz(2005), ga(2005, 36355, 49))
  End Function

  ''' <summary>
  ''' At 53 positions, 36404 through 36456, this is the third longest range here, after 104 and 59.
  ''' </summary>
  Public Shared Function String2006() As String
    Return If(fz(2006), ga(2006, 36404, 53))
  End Function

  Public Shared Function String2007() As String
    Return If(fz(2007), ga(2007, 36457, 29))
  End Function

  Public Shared Function String2008() As String
    Return If(fz(2008), ga(2008, 36486, 31))
  End Function

  Public Shared Function String2009() As String
    Return If(fz(2009), ga(2009, 36517, 7))
  End Function

  Public Shared Function String2010() As String
    Return If(fz(2010), ga(2010, 36524, 12))
  End Function

  Public Shared Function String2011() As String
    Return If(fz(2011), ga(2011, 36536, 43))
  End Function

  Public Shared Function String2012() As String
    Return If(fz(2012), ga(2012, 36579, 46))
  End Function

  ''' <summary>
  ''' At 59 positions, 36625 through 36683, this is the second longest range in this block, after
  ''' the 104 of String2032.
  ''' </summary>
  Public Shared Function String2013() As String
    Return If(fz(2013), ga(2013, 36625, 59))
  End Function

  ''' <summary>
  ''' This covers the single position 36684, directly after 36625 + 59.
  ''' </summary>
  Public Shared Function String2014() As String
    Return If(fz(2014), ga(2014, 36684, 1))
  End Function

  Public Shared Function String2015() As String
    Return If(fz(2015), ga(2015, 36685, 6))
  End Function

  Public Shared Function String2016() As String
    Return If(fz(2016), ga(2016, 36691, 9))
  End Function

  Public Shared Function String2017() As String
    Return If(fz(2017), ga(2017, 36700, 7))
  End Function

  Public Shared Function String2018() As String
    Return If(fz(2018), ga(2018, 36707, 8))
  End Function

  Public Shared Function String2019() As String
    Return If(fz(2019), ga(2019, 36715, 9))
  End Function

  Public Shared Function String2020() As String
    Return If(fz(2020), ga(2020, 36724, 15))
  End Function

  Public Shared Function String2021() As String
    Return If(fz(2021), ga(2021, 36739, 7))
  End Function

  Public Shared Function String2022() As String
    Return If(fz(2022), ga(2022, 36746, 10))
  End Function

  ''' <summary>
  ''' A length of 5 covers 36756 through 36760, and String2024 starts at 36761.
  ''' </summary>
  Public Shared Function String2023() As String
    Return If(fz(2023), ga(2023, 36756, 5))
  End Function

  Public Shared Function String2024() As String
    Return If(fz(2024), ga(2024, 36761, 15))
  End Function

  Public Shared Function String2025() As String
    Return If(fz(2025), ga(2025, 36776, 14))
  End Function

  Public Shared Function String2026() As String
    Return If(fz(2026), ga(2026, 36790, 7))
  End Function

  Public Shared Function String2027() As String
    Return If(fz(2027), ga(2027, 36797, 10))
  End Function

  Public Shared Function String2028() As String
    Return If(fz(2028), ga(2028, 36807, 8))
  End Function

  Public Shared Function String2029() As String
    Return If(fz(2029), ga(2029, 36815, 5))
  End Function

  Public Shared Function String2030() As String
    Return If(fz(2030), ga(2030, 36820, 11))
  End Function

  Public Shared Function String2031() As String
    Return If(fz(2031), ga(2031, 36831, 13))
  End Function

  Public Shared Function String2032() As String
    ' This is the longest range in this block. It covers 36844 through 36947, and 36844 + 104 =
    ' 36948 is where the next accessor starts.
    Return If(fz(2032), ga(2032, 36844, 104))
  End Function

  Public Shared Function String2033() As String
    Return If(fz(2033), ga(2033, 36948, 34))
  End Function

  Public Shared Function String2034() As String
    Return If(fz(2034), ga(2034, 36982, 44))
  End Function

  ''' <summary>
  ''' The start 37026 equals 36982 + 44 from String2034, and this range ends at 37073.
  ''' </summary>
  Public Shared Function String2035() As String
    Return If(fz(2035), ga(2035, 37026, 48))
  End Function

  Public Shared Function String2036() As String
    Return If(fz(2036), ga(2036, 37074, 35))
  End Function

  Public Shared Function String2037() As String
    Return If(fz(2037), ga(2037, 37109, 31))
  End Function

  ''' <summary>
  ''' Only String2039 follows, and it starts at 37140 + 30 = 37170.
  ''' </summary>
  Public Shared Function String2038() As String
    Return If(fz(2038), ga(2038, 37140, 30))
  End Function

  Public Shared Function String2039() As String
    ' This is the last range in this block. It ends just before 37170 + 41 = 37211, so any
    ' accessor added after it would start at 37211 and use slot 2040, which requires fz to hold at
    ' least 2041 elements.
    Return If(fz(2039), ga(2039, 37170, 41))
  End Function

End Class
End Namespace
