' Maps each string-table accessor of fn to a fixed numeric slot and returns the text found for
' that slot. Every accessor evaluates kz at its slot literal and, only when that gives Nothing,
' evaluates la with the same slot and two zero arguments, returning whichever value the
' two-argument If picks. The 459 named accessors hold slots 10948 to 11406 in one run without
' gaps, GetValue turns an index into a slot from 11407 upward, and the nested
' Constants.showProfiles reads slot 11500. No accessor calls another, and apart from the SlotCount
' constant the file keeps no state, since every member is Shared and takes its number from a
' literal or from its argument.
Namespace a
    Partial Friend Class fn

        ''' <summary>
        ''' The accessors in this file are called under names that carry no slot of their own, so
        ''' each was given the next free slot after the highest one used (10947), one per accessor,
        ''' in the order of their names. GetValue and Constants.showProfiles come last.
        ''' </summary>
        Public Shared Function a() As String
            ' The two-argument If returns kz(10948) unchanged whenever it is not Nothing, and
            ' evaluates la(10948, 0, 0) only when it is, so la is never reached for a slot that kz
            ' already answers. A String that is empty but not Nothing still counts as an answer
            ' and is returned as it is, without going on to la.
            Return If(kz(10948), la(10948, 0, 0))
        End Function

        ''' <summary>
        ''' AccountNumberColumn holds slot 10949, one above a. The run is ordered with case ignored,
        ''' which is why the single lower-case a sorts ahead of AccountNumberColumn and ACE even
        ''' though an ordinal comparison would put every capital letter first.
        ''' </summary>
        Public Shared Function AccountNumberColumn() As String
            ' The slot literal is the accessor's only input, and the method name plays no part in
            ' the lookup. Renaming AccountNumberColumn therefore keeps the text it returns, while
            ' changing 10949 hands it the text of another slot.
            Return If(kz(10949), la(10949, 0, 0))
        End Function

        ''' <summary>
        ''' An accessor's place in the run is its slot minus 10948. For ACE that is 10950 − 10948 =
        ''' 2, so it is the third accessor, after a at 0 and AccountNumberColumn at 1.
        ''' </summary>
        Public Shared Function ACE() As String
            ' Both literals on the line must be equal. If kz and la were given different numbers,
            ' a Nothing from kz(10950) would be answered with the text of an unrelated slot.
            Return If(kz(10950), la(10950, 0, 0))
        End Function

        ''' <summary>
        ''' ACT follows ACE at 10951 because the two names first differ at their third letter, and E
        ''' sorts before T.
        ''' </summary>
        Public Shared Function ACT() As String
            Return If(kz(10951), la(10951, 0, 0))
        End Function

        ''' <summary>
        ''' The first of many names ending in _FormName. They are spread through the alphabet among
        ''' the other names instead of standing in one block, so each takes the slot its own name's
        ''' position gives, here 10952.
        ''' </summary>
        Public Shared Function AdminMarginSummaryForm_FormName() As String
            Return If(kz(10952), la(10952, 0, 0))
        End Function

        ''' <summary>
        ''' ALL reads 10953. Like every accessor it takes no arguments, so each caller gets the text
        ''' of the same slot.
        ''' </summary>
        Public Shared Function ALL() As String
            Return If(kz(10953), la(10953, 0, 0))
        End Function

        Public Shared Function AmountText() As String
            Return If(kz(10954), la(10954, 0, 0))
        End Function

        ''' <summary>
        ''' AndOperator builds no text of its own. Like every operator or separator name in the run,
        ''' it returns only what kz or la yields for its slot, here 10955.
        ''' </summary>
        Public Shared Function AndOperator() As String
            Return If(kz(10955), la(10955, 0, 0))
        End Function

        Public Shared Function ApplyCheckName() As String
            Return If(kz(10956), la(10956, 0, 0))
        End Function

        Public Shared Function ApproverDetails() As String
            Return If(kz(10957), la(10957, 0, 0))
        End Function

        Public Shared Function AssociatedUsersColumnHeader() As String
            Return If(kz(10958), la(10958, 0, 0))
        End Function

        Public Shared Function AssociatedUsersParameter() As String
            Return If(kz(10959), la(10959, 0, 0))
        End Function

        ''' <summary>
        ''' AT_THE_RATE sits at 10960 after AssociatedUsersParameter at 10959: folded to lower case,
        ''' as and at differ at their second letter, and s sorts before t.
        ''' </summary>
        Public Shared Function AT_THE_RATE() As String
            Return If(kz(10960), la(10960, 0, 0))
        End Function

        ''' <summary>
        ''' BACK_OFFICE_ID_PRO holds 10961, ahead of BackOfficeIdCriteria at 10962. In lower case
        ''' back_ and backo differ at the fifth character, and the underscore, code 95, sorts below
        ''' o, code 111; the same rule places every underscore name in the run before the letter-led
        ''' names sharing its stem.
        ''' </summary>
        Public Shared Function BACK_OFFICE_ID_PRO() As String
            Return If(kz(10961), la(10961, 0, 0))
        End Function

        ''' <summary>
        ''' BackOfficeIdCriteria and BackOfficeIdText sit side by side at 10962 and 10963; Criteria
        ''' comes first because c sorts before t.
        ''' </summary>
        Public Shared Function BackOfficeIdCriteria() As String
            Return If(kz(10962), la(10962, 0, 0))
        End Function

        Public Shared Function BackOfficeIdText() As String
            Return If(kz(10963), la(10963, 0, 0))
        End Function

        ''' <summary>
        ''' BFFN is used as it stands. Its result comes from slot 10964 alone, 16 places after a.
        ''' </summary>
        Public Shared Function BFFN() As String
            Return If(kz(10964), la(10964, 0, 0))
        End Function

        Public Shared Function BGColorTag() As String
            Return If(kz(10965), la(10965, 0, 0))
        End Function

        ''' <summary>
        ''' Blank, BlankText, BlankValue and BlankVolume each read their own slot, 10966 to 10969,
        ''' and none reads another's number, so changing the literal of one leaves the other three
        ''' where they are.
        ''' </summary>
        Public Shared Function Blank() As String
            Return If(kz(10966), la(10966, 0, 0))
        End Function

        Public Shared Function BlankText() As String
            Return If(kz(10967), la(10967, 0, 0))
        End Function

        Public Shared Function BlankValue() As String
            Return If(kz(10968), la(10968, 0, 0))
        End Function

        Public Shared Function BlankVolume() As String
            Return If(kz(10969), la(10969, 0, 0))
        End Function

        ''' <summary>
        ''' BracketEnd holds 10970, below BracketStart at 10971, only because End sorts before
        ''' Start; the pair is adjacent through the sort, not through any link in the code.
        ''' </summary>
        Public Shared Function BracketEnd() As String
            Return If(kz(10970), la(10970, 0, 0))
        End Function

        Public Shared Function BracketStart() As String
            Return If(kz(10971), la(10971, 0, 0))
        End Function

        Public Shared Function BranchCode() As String
            Return If(kz(10972), la(10972, 0, 0))
        End Function

        ''' <summary>
        ''' BroadcastCountPrefix reads 10973. The other names ending in CountPrefix or
        ''' CounterPrefix, at 11111, 11177 and 11352, are spread through the run by their first
        ''' words.
        ''' </summary>
        Public Shared Function BroadcastCountPrefix() As String
            Return If(kz(10973), la(10973, 0, 0))
        End Function

        Public Shared Function BrokerageAndMargin() As String
            Return If(kz(10974), la(10974, 0, 0))
        End Function

        ''' <summary>
        ''' From here to BtnSearchUsersForEditText, slots 10975 to 10996, the Btn names come in
        ''' eleven Name and Text pairs. Name sorts before Text, so in each pair the Name accessor
        ''' holds the odd slot and the Text accessor the even slot just above it.
        ''' </summary>
        Public Shared Function BtnAddAllName() As String
            Return If(kz(10975), la(10975, 0, 0))
        End Function

        Public Shared Function BtnAddAllText() As String
            Return If(kz(10976), la(10976, 0, 0))
        End Function

        ''' <summary>
        ''' BtnAddAUserName at 10977 comes after both BtnAddAll names: in lower case btnaddal and
        ''' btnaddau first differ at the eighth character, where l sorts before u.
        ''' </summary>
        Public Shared Function BtnAddAUserName() As String
            Return If(kz(10977), la(10977, 0, 0))
        End Function

        Public Shared Function BtnAddAUserText() As String
            Return If(kz(10978), la(10978, 0, 0))
        End Function

        ''' <summary>
        ''' BtnAddName at 10979 follows the BtnAddAUser pair: the seventh characters are a and n, so
        ''' every BtnAddA name comes before it.
        ''' </summary>
        Public Shared Function BtnAddName() As String
            Return If(kz(10979), la(10979, 0, 0))
        End Function

        Public Shared Function BtnAddText() As String
            Return If(kz(10980), la(10980, 0, 0))
        End Function

        Public Shared Function BtnCancelName() As String
            Return If(kz(10981), la(10981, 0, 0))
        End Function

        Public Shared Function BtnCancelText() As String
            Return If(kz(10982), la(10982, 0, 0))
        End Function

        Public Shared Function BtnExitName() As String
            Return If(kz(10983), la(10983, 0, 0))
        End Function

        Public Shared Function BtnExitText() As String
            Return If(kz(10984), la(10984, 0, 0))
        End Function

        Public Shared Function BtnFindRolesName() As String
            Return If(kz(10985), la(10985, 0, 0))
        End Function

        Public Shared Function BtnFindRolesText() As String
            Return If(kz(10986), la(10986, 0, 0))
        End Function

        Public Shared Function BtnFindUserForRoleName() As String
            Return If(kz(10987), la(10987, 0, 0))
        End Function

        Public Shared Function BtnFindUserForRoleText() As String
            Return If(kz(10988), la(10988, 0, 0))
        End Function

        Public Shared Function BtnRemoveAllName() As String
            Return If(kz(10989), la(10989, 0, 0))
        End Function

        Public Shared Function BtnRemoveAllText() As String
            Return If(kz(10990), la(10990, 0, 0))
        End Function

        Public Shared Function BtnRemoveName() As String
            Return If(kz(10991), la(10991, 0, 0))
        End Function

        Public Shared Function BtnRemoveText() As String
            Return If(kz(10992), la(10992, 0, 0))
        End Function

        ''' <summary>
        ''' Worked position: 10993 − 10948 = 45, so BtnSaveName is the 46th accessor of the run, and
        ''' its Text partner BtnSaveText is the 47th at 10994.
        ''' </summary>
        Public Shared Function BtnSaveName() As String
            Return If(kz(10993), la(10993, 0, 0))
        End Function

        Public Shared Function BtnSaveText() As String
            Return If(kz(10994), la(10994, 0, 0))
        End Function

        Public Shared Function BtnSearchUsersForEditName() As String
            Return If(kz(10995), la(10995, 0, 0))
        End Function

        Public Shared Function BtnSearchUsersForEditText() As String
            Return If(kz(10996), la(10996, 0, 0))
        End Function

        ''' <summary>
        ''' BUY_PRICE_RANGE reads 10997, while SELL_PRICE_RANGE further down reads 11306, 309 slots
        ''' higher; the two share no slot.
        ''' </summary>
        Public Shared Function BUY_PRICE_RANGE() As String
            Return If(kz(10997), la(10997, 0, 0))
        End Function

        ''' <summary>
        ''' The square brackets only escape the identifier in this declaration. The member is named
        ''' CALL, sorts as CALL between BUY_PRICE_RANGE and CALLTXT, and reads slot 10998.
        ''' </summary>
        Public Shared Function [CALL]() As String
            Return If(kz(10998), la(10998, 0, 0))
        End Function

        ''' <summary>
        ''' CALLTXT sits at 10999 right after CALL, because a name that is a prefix of a longer one
        ''' sorts first.
        ''' </summary>
        Public Shared Function CALLTXT() As String
            Return If(kz(10999), la(10999, 0, 0))
        End Function

        ''' <summary>
        ''' CASH at 11000 comes before cdsTrdGtd at 11001 since case is ignored: cas and cds differ
        ''' at the second letter, and a sorts before d.
        ''' </summary>
        Public Shared Function CASH() As String
            Return If(kz(11000), la(11000, 0, 0))
        End Function

        Public Shared Function cdsTrdGtd() As String
            Return If(kz(11001), la(11001, 0, 0))
        End Function

        ''' <summary>
        ''' CellSelectBGColorTag reads 11002. The other ColorTag names, BGColorTag at 10965,
        ''' FGColorTag at 11073, RowSelectBGColorTag at 11290 and ScripAlertBGColorTag at 11300,
        ''' each hold a separate slot placed by their leading word.
        ''' </summary>
        Public Shared Function CellSelectBGColorTag() As String
            Return If(kz(11002), la(11002, 0, 0))
        End Function

        Public Shared Function CertificateErrorPrefix() As String
            Return If(kz(11003), la(11003, 0, 0))
        End Function

        Public Shared Function ClauseEnd() As String
            Return If(kz(11004), la(11004, 0, 0))
        End Function

        Public Shared Function ClientCode() As String
            Return If(kz(11005), la(11005, 0, 0))
        End Function

        Public Shared Function ClientProID() As String
            Return If(kz(11006), la(11006, 0, 0))
        End Function

        Public Shared Function CmdFindName() As String
            Return If(kz(11007), la(11007, 0, 0))
        End Function

        Public Shared Function CmdFindText() As String
            Return If(kz(11008), la(11008, 0, 0))
        End Function

        ''' <summary>
        ''' ColorRecordHeader reads 11009, while RecordHeader reads 11272; the shared ending does
        ''' not make them share a slot.
        ''' </summary>
        Public Shared Function ColorRecordHeader() As String
            Return If(kz(11009), la(11009, 0, 0))
        End Function

        Public Shared Function ColorSaveError() As String
            Return If(kz(11010), la(11010, 0, 0))
        End Function

        Public Shared Function ColorSettingsNotFound() As String
            Return If(kz(11011), la(11011, 0, 0))
        End Function

        ''' <summary>
        ''' ColTotalOrder heads four names with that stem, 11012 to 11015. As the prefix of the
        ''' other three it sorts first, and Count, Name and Quantity follow in letter order.
        ''' </summary>
        Public Shared Function ColTotalOrder() As String
            Return If(kz(11012), la(11012, 0, 0))
        End Function

        Public Shared Function ColTotalOrderCount() As String
            Return If(kz(11013), la(11013, 0, 0))
        End Function

        Public Shared Function ColTotalOrderName() As String
            Return If(kz(11014), la(11014, 0, 0))
        End Function

        Public Shared Function ColTotalOrderQuantity() As String
            Return If(kz(11015), la(11015, 0, 0))
        End Function

        ''' <summary>
        ''' The ten CONST_ names fill 11016 to 11025 in one block because they share that prefix,
        ''' with the bare CONST_ZERO ahead of CONST_ZERO_ACTIVE and CONST_ZERO_POINT.
        ''' </summary>
        Public Shared Function CONST_ACTIVE() As String
            Return If(kz(11016), la(11016, 0, 0))
        End Function

        Public Shared Function CONST_BLANK() As String
            Return If(kz(11017), la(11017, 0, 0))
        End Function

        Public Shared Function CONST_DEFAULT_ADDRESS_TYPE() As String
            Return If(kz(11018), la(11018, 0, 0))
        End Function

        Public Shared Function CONST_DEFAULT_SECONDARY_TYPE() As String
            Return If(kz(11019), la(11019, 0, 0))
        End Function

        Public Shared Function CONST_LAST_UPDATED_DATE_USER() As String
            Return If(kz(11020), la(11020, 0, 0))
        End Function

        Public Shared Function CONST_QUESTION() As String
            Return If(kz(11021), la(11021, 0, 0))
        End Function

        Public Shared Function CONST_RESTRICTED_LOGIN() As String
            Return If(kz(11022), la(11022, 0, 0))
        End Function

        ''' <summary>
        ''' CONST_ZERO reads 11023 and the ZERO accessor further down reads 11389. Nothing in this
        ''' code ties the two texts together.
        ''' </summary>
        Public Shared Function CONST_ZERO() As String
            Return If(kz(11023), la(11023, 0, 0))
        End Function

        Public Shared Function CONST_ZERO_ACTIVE() As String
            Return If(kz(11024), la(11024, 0, 0))
        End Function

        Public Shared Function CONST_ZERO_POINT() As String
            Return If(kz(11025), la(11025, 0, 0))
        End Function

        Public Shared Function CounterPartyDetails() As String
            Return If(kz(11026), la(11026, 0, 0))
        End Function

        Public Shared Function CPCode() As String
            Return If(kz(11027), la(11027, 0, 0))
        End Function

        Public Shared Function CtlInheritedListName() As String
            Return If(kz(11028), la(11028, 0, 0))
        End Function

        Public Shared Function CtlSearchControlName() As String
            Return If(kz(11029), la(11029, 0, 0))
        End Function

        ''' <summary>
        ''' d reads slot 11030 and sorts ahead of D3 and D4 because, with case ignored, it is a
        ''' prefix of both.
        ''' </summary>
        Public Shared Function d() As String
            Return If(kz(11030), la(11030, 0, 0))
        End Function

        ''' <summary>
        ''' D3 and D4 take 11031 and 11032. Their digits order them and play no part in the slot
        ''' numbers beyond that.
        ''' </summary>
        Public Shared Function D3() As String
            Return If(kz(11031), la(11031, 0, 0))
        End Function

        Public Shared Function D4() As String
            Return If(kz(11032), la(11032, 0, 0))
        End Function

        ''' <summary>
        ''' dateFormat takes no argument and reads slot 11033. The returned String is whatever kz or
        ''' la gives for that number, with no culture or date applied here.
        ''' </summary>
        Public Shared Function dateFormat() As String
            Return If(kz(11033), la(11033, 0, 0))
        End Function

        Public Shared Function DefaultColorSettings() As String
            Return If(kz(11034), la(11034, 0, 0))
        End Function

        Public Shared Function DefaultFontName() As String
            Return If(kz(11035), la(11035, 0, 0))
        End Function

        Public Shared Function DefaultIdText() As String
            Return If(kz(11036), la(11036, 0, 0))
        End Function

        Public Shared Function DefaultInfoValue() As String
            Return If(kz(11037), la(11037, 0, 0))
        End Function

        Public Shared Function DefaultPrice() As String
            Return If(kz(11038), la(11038, 0, 0))
        End Function

        Public Shared Function DefaultValue() As String
            Return If(kz(11039), la(11039, 0, 0))
        End Function

        ''' <summary>
        ''' Delimiter at 11040, S_Delimeter at 11294 and SubDelimiter at 11351 each read their own
        ''' number. S_Delimeter keeps its own spelling as a name, and that spelling decides where it
        ''' sorts.
        ''' </summary>
        Public Shared Function Delimiter() As String
            Return If(kz(11040), la(11040, 0, 0))
        End Function

        ''' <summary>
        ''' The four Deposit names take 11041 to 11044. DepositCheckName precedes
        ''' DepositLimitCheckName because c sorts before l, and the plain DepositName comes last
        ''' since n sorts after l.
        ''' </summary>
        Public Shared Function DepositCheckName() As String
            Return If(kz(11041), la(11041, 0, 0))
        End Function

        Public Shared Function DepositLimitCheckName() As String
            Return If(kz(11042), la(11042, 0, 0))
        End Function

        Public Shared Function DepositLimitName() As String
            Return If(kz(11043), la(11043, 0, 0))
        End Function

        Public Shared Function DepositName() As String
            Return If(kz(11044), la(11044, 0, 0))
        End Function

        Public Shared Function DetailListName() As String
            Return If(kz(11045), la(11045, 0, 0))
        End Function

        Public Shared Function DetailListScreenId() As String
            Return If(kz(11046), la(11046, 0, 0))
        End Function

        Public Shared Function DetailPanelName() As String
            Return If(kz(11047), la(11047, 0, 0))
        End Function

        ''' <summary>
        ''' DIRTY_SPECIAL reads 11048 and DOT 11049; di sorts before do at the second letter
        ''' regardless of the underscore later in the name.
        ''' </summary>
        Public Shared Function DIRTY_SPECIAL() As String
            Return If(kz(11048), la(11048, 0, 0))
        End Function

        Public Shared Function DOT() As String
            Return If(kz(11049), la(11049, 0, 0))
        End Function

        Public Shared Function dPART_OF_AMOUNT() As String
            Return If(kz(11050), la(11050, 0, 0))
        End Function

        Public Shared Function DpBranchCode() As String
            Return If(kz(11051), la(11051, 0, 0))
        End Function

        ''' <summary>
        ''' E reads 11052. As a single letter it is a prefix of every E name and therefore comes
        ''' first among them.
        ''' </summary>
        Public Shared Function E() As String
            Return If(kz(11052), la(11052, 0, 0))
        End Function

        ''' <summary>
        ''' EMPTY_STRING opens seven Empty names at 11053 to 11059. The Empty member declared
        ''' elsewhere in fn has no slot at all: it returns a fixed literal and never reaches kz or
        ''' la, and getNone, getAdd and getEdit behave the same way.
        ''' </summary>
        Public Shared Function EMPTY_STRING() As String
            Return If(kz(11053), la(11053, 0, 0))
        End Function

        ''' <summary>
        ''' EmptyField at 11054 precedes EmptyFieldsNotAllowed at 11055 as its prefix; both read
        ''' distinct slots.
        ''' </summary>
        Public Shared Function EmptyField() As String
            Return If(kz(11054), la(11054, 0, 0))
        End Function

        Public Shared Function EmptyFieldsNotAllowed() As String
            Return If(kz(11055), la(11055, 0, 0))
        End Function

        Public Shared Function EmptyLink() As String
            Return If(kz(11056), la(11056, 0, 0))
        End Function

        ''' <summary>
        ''' EmptyString at 11057 and EMPTY_STRING at 11053 differ only by an underscore and by case.
        ''' VB compares identifiers without regard to case, but the underscore keeps the two names
        ''' apart, so both exist and read four slots apart.
        ''' </summary>
        Public Shared Function EmptyString() As String
            Return If(kz(11057), la(11057, 0, 0))
        End Function

        Public Shared Function EmptyText() As String
            Return If(kz(11058), la(11058, 0, 0))
        End Function

        Public Shared Function EmptyTitle() As String
            Return If(kz(11059), la(11059, 0, 0))
        End Function

        Public Shared Function EnterUserCriteriaMessage() As String
            Return If(kz(11060), la(11060, 0, 0))
        End Function

        ''' <summary>
        ''' EQS reads 11061 and EQSReplacement reads 11062 as the next name with that prefix.
        ''' </summary>
        Public Shared Function EQS() As String
            Return If(kz(11061), la(11061, 0, 0))
        End Function

        Public Shared Function EQSReplacement() As String
            Return If(kz(11062), la(11062, 0, 0))
        End Function

        Public Shared Function equityHoldingLock() As String
            Return If(kz(11063), la(11063, 0, 0))
        End Function

        Public Shared Function EXC() As String
            Return If(kz(11064), la(11064, 0, 0))
        End Function

        ''' <summary>
        ''' The four broker exception names differ in spelling, and the sort follows the spelling.
        ''' exceptionw precedes exceptw at the seventh character, i before w, and exceptw precedes
        ''' excepw at the sixth, t before w, giving 11065 to 11068.
        ''' </summary>
        Public Shared Function ExceptionWhileGetNamesCashForBroker() As String
            Return If(kz(11065), la(11065, 0, 0))
        End Function

        Public Shared Function ExceptionWhileGetNamesContractForBroker() As String
            Return If(kz(11066), la(11066, 0, 0))
        End Function

        Public Shared Function ExceptWhileGetValuesContractForBroker() As String
            Return If(kz(11067), la(11067, 0, 0))
        End Function

        Public Shared Function ExcepWhileGetValuesCashForBroker() As String
            Return If(kz(11068), la(11068, 0, 0))
        End Function

        Public Shared Function ExposureCheckName() As String
            Return If(kz(11069), la(11069, 0, 0))
        End Function

        Public Shared Function ExposureName() As String
            Return If(kz(11070), la(11070, 0, 0))
        End Function

        ''' <summary>
        ''' f reads slot 11071, one below FangratelbLBl at 11072, since a single letter sorts ahead
        ''' of every longer name it starts.
        ''' </summary>
        Public Shared Function f() As String
            Return If(kz(11071), la(11071, 0, 0))
        End Function

        Public Shared Function FangratelbLBl() As String
            Return If(kz(11072), la(11072, 0, 0))
        End Function

        Public Shared Function FGColorTag() As String
            Return If(kz(11073), la(11073, 0, 0))
        End Function

        Public Shared Function FileOpenError() As String
            Return If(kz(11074), la(11074, 0, 0))
        End Function

        Public Shared Function FilterComboName() As String
            Return If(kz(11075), la(11075, 0, 0))
        End Function

        Public Shared Function FilterLabelName() As String
            Return If(kz(11076), la(11076, 0, 0))
        End Function

        Public Shared Function FilterLabelText() As String
            Return If(kz(11077), la(11077, 0, 0))
        End Function

        Public Shared Function FilterTableName() As String
            Return If(kz(11078), la(11078, 0, 0))
        End Function

        Public Shared Function FirstNameCriteria() As String
            Return If(kz(11079), la(11079, 0, 0))
        End Function

        Public Shared Function FirstNameText() As String
            Return If(kz(11080), la(11080, 0, 0))
        End Function

        Public Shared Function fnoHoldings() As String
            Return If(kz(11081), la(11081, 0, 0))
        End Function

        Public Shared Function FontName() As String
            Return If(kz(11082), la(11082, 0, 0))
        End Function

        Public Shared Function FontSeparator() As String
            Return If(kz(11083), la(11083, 0, 0))
        End Function

        Public Shared Function FontSizeNotSupported() As String
            Return If(kz(11084), la(11084, 0, 0))
        End Function

        Public Shared Function FormFontName() As String
            Return If(kz(11085), la(11085, 0, 0))
        End Function

        Public Shared Function FormName() As String
            Return If(kz(11086), la(11086, 0, 0))
        End Function

        Public Shared Function FormTitle() As String
            Return If(kz(11087), la(11087, 0, 0))
        End Function

        Public Shared Function FrmRoleUsersName() As String
            Return If(kz(11088), la(11088, 0, 0))
        End Function

        Public Shared Function FSLH() As String
            Return If(kz(11089), la(11089, 0, 0))
        End Function

        Public Shared Function FXDL() As String
            Return If(kz(11090), la(11090, 0, 0))
        End Function

        ''' <summary>
        ''' Despite its name, GetIniFilePath computes no path and opens nothing; it returns only
        ''' what kz or la yields for slot 11091.
        ''' </summary>
        Public Shared Function GetIniFilePath() As String
            Return If(kz(11091), la(11091, 0, 0))
        End Function

        ''' <summary>
        ''' GetIntAppBankDetType likewise takes no input and reads slot 11092, the same as any other
        ''' accessor in the run.
        ''' </summary>
        Public Shared Function GetIntAppBankDetType() As String
            Return If(kz(11092), la(11092, 0, 0))
        End Function

        Public Shared Function GetMarketStatusSecCode() As String
            Return If(kz(11093), la(11093, 0, 0))
        End Function

        ''' <summary>
        ''' GetPrivilegeValueFromControl has no parameter and so reads no control; its result
        ''' depends only on slot 11094.
        ''' </summary>
        Public Shared Function GetPrivilegeValueFromControl() As String
            Return If(kz(11094), la(11094, 0, 0))
        End Function

        ''' <summary>
        ''' GoodTillDay at 11095 and ImmediateOrCancel at 11108 are separate slots, 13 apart, placed
        ''' by their first letters.
        ''' </summary>
        Public Shared Function GoodTillDay() As String
            Return If(kz(11095), la(11095, 0, 0))
        End Function

        Public Shared Function GrpAddRemoveName() As String
            Return If(kz(11096), la(11096, 0, 0))
        End Function

        ''' <summary>
        ''' grpPersonalDetails at 11097 sits among the Grp names despite its lower-case g, because
        ''' case is ignored; grpa, grpp and grpr order the group.
        ''' </summary>
        Public Shared Function grpPersonalDetails() As String
            Return If(kz(11097), la(11097, 0, 0))
        End Function

        Public Shared Function grpPrivilege() As String
            Return If(kz(11098), la(11098, 0, 0))
        End Function

        Public Shared Function GrpRoleUsersName() As String
            Return If(kz(11099), la(11099, 0, 0))
        End Function

        Public Shared Function GrpSearchMultipleUsersName() As String
            Return If(kz(11100), la(11100, 0, 0))
        End Function

        Public Shared Function GrpSearchMultipleUsersText() As String
            Return If(kz(11101), la(11101, 0, 0))
        End Function

        Public Shared Function GrpSelectRoleName() As String
            Return If(kz(11102), la(11102, 0, 0))
        End Function

        Public Shared Function GrpSelectRoleText() As String
            Return If(kz(11103), la(11103, 0, 0))
        End Function

        Public Shared Function GrpSelectUserName() As String
            Return If(kz(11104), la(11104, 0, 0))
        End Function

        Public Shared Function GrpSelectUserText() As String
            Return If(kz(11105), la(11105, 0, 0))
        End Function

        Public Shared Function GrpUpdateName() As String
            Return If(kz(11106), la(11106, 0, 0))
        End Function

        ''' <summary>
        ''' h reads 11107 and comes directly after GrpUpdateName at 11106, the last of the Grp
        ''' names.
        ''' </summary>
        Public Shared Function h() As String
            Return If(kz(11107), la(11107, 0, 0))
        End Function

        Public Shared Function ImmediateOrCancel() As String
            Return If(kz(11108), la(11108, 0, 0))
        End Function

        ''' <summary>
        ''' INDIVIDUAL reads 11109 and INSTITUTIONAL 11110. Related words such as JOINT at 11115,
        ''' LIMITED at 11146, PARTNERSHIP at 11244, PRIVATE_LIMITED at 11252 and TRUST at 11372 are
        ''' scattered by their first letters.
        ''' </summary>
        Public Shared Function INDIVIDUAL() As String
            Return If(kz(11109), la(11109, 0, 0))
        End Function

        Public Shared Function INSTITUTIONAL() As String
            Return If(kz(11110), la(11110, 0, 0))
        End Function

        Public Shared Function InteractiveCountPrefix() As String
            Return If(kz(11111), la(11111, 0, 0))
        End Function

        Public Shared Function InvalidEntityId() As String
            Return If(kz(11112), la(11112, 0, 0))
        End Function

        Public Shared Function InvalidZipCode() As String
            Return If(kz(11113), la(11113, 0, 0))
        End Function

        ''' <summary>
        ''' IO reads 11114 and sorts after InvalidZipCode because, with case ignored, inv sorts
        ''' before io.
        ''' </summary>
        Public Shared Function IO() As String
            Return If(kz(11114), la(11114, 0, 0))
        End Function

        Public Shared Function JOINT() As String
            Return If(kz(11115), la(11115, 0, 0))
        End Function

        ''' <summary>
        ''' k reads 11116. As the lone letter it precedes the Key names that start at 11117.
        ''' </summary>
        Public Shared Function k() As String
            Return If(kz(11116), la(11116, 0, 0))
        End Function

        ''' <summary>
        ''' Eleven Key names fill 11117 to 11127, from KeyExecutedPrice to KeyValueSeparator. A new
        ''' Key name would sort inside this block and, under the rule that slots run in name order,
        ''' could not take a number inside it without moving another accessor.
        ''' </summary>
        Public Shared Function KeyExecutedPrice() As String
            Return If(kz(11117), la(11117, 0, 0))
        End Function

        Public Shared Function KeyExecutedQty() As String
            Return If(kz(11118), la(11118, 0, 0))
        End Function

        Public Shared Function KeyMarketID() As String
            Return If(kz(11119), la(11119, 0, 0))
        End Function

        Public Shared Function KeyOrderBookID() As String
            Return If(kz(11120), la(11120, 0, 0))
        End Function

        Public Shared Function KeyOrderNo() As String
            Return If(kz(11121), la(11121, 0, 0))
        End Function

        Public Shared Function KeyOrderTime() As String
            Return If(kz(11122), la(11122, 0, 0))
        End Function

        Public Shared Function KeyPrice() As String
            Return If(kz(11123), la(11123, 0, 0))
        End Function

        Public Shared Function KeyTerminalID() As String
            Return If(kz(11124), la(11124, 0, 0))
        End Function

        Public Shared Function KeyTradeTime() As String
            Return If(kz(11125), la(11125, 0, 0))
        End Function

        Public Shared Function KeyUserID() As String
            Return If(kz(11126), la(11126, 0, 0))
        End Function

        ''' <summary>
        ''' KeyValueSeparator closes the Key block at 11127. NameSeparator at 11214, RefSeparator at
        ''' 11279 and ValueSeparator at 11382 each read their own slot.
        ''' </summary>
        Public Shared Function KeyValueSeparator() As String
            Return If(kz(11127), la(11127, 0, 0))
        End Function

        Public Shared Function LabelTypeName() As String
            Return If(kz(11128), la(11128, 0, 0))
        End Function

        ''' <summary>
        ''' LAL_FormName at 11129 precedes LAL_RunTimeUpdate_FormName at 11130 because f sorts
        ''' before r at the first differing character after the underscore.
        ''' </summary>
        Public Shared Function LAL_FormName() As String
            Return If(kz(11129), la(11129, 0, 0))
        End Function

        Public Shared Function LAL_RunTimeUpdate_FormName() As String
            Return If(kz(11130), la(11130, 0, 0))
        End Function

        Public Shared Function LblFrmNameName() As String
            Return If(kz(11131), la(11131, 0, 0))
        End Function

        Public Shared Function LblNoteName() As String
            Return If(kz(11132), la(11132, 0, 0))
        End Function

        Public Shared Function LblNoteText() As String
            Return If(kz(11133), la(11133, 0, 0))
        End Function

        Public Shared Function LblRoleNameName() As String
            Return If(kz(11134), la(11134, 0, 0))
        End Function

        Public Shared Function LblRoleNameText() As String
            Return If(kz(11135), la(11135, 0, 0))
        End Function

        Public Shared Function LblSearchMultipleUsersName() As String
            Return If(kz(11136), la(11136, 0, 0))
        End Function

        Public Shared Function LblSearchMultipleUsersText() As String
            Return If(kz(11137), la(11137, 0, 0))
        End Function

        Public Shared Function LeftPanelName() As String
            Return If(kz(11138), la(11138, 0, 0))
        End Function

        ''' <summary>
        ''' The three LETTER_ names take 11139 to 11141, while the TEXT_ names that follow a similar
        ''' pattern sit at 11358 to 11362.
        ''' </summary>
        Public Shared Function LETTER_OFFICE() As String
            Return If(kz(11139), la(11139, 0, 0))
        End Function

        Public Shared Function LETTER_OTHER() As String
            Return If(kz(11140), la(11140, 0, 0))
        End Function

        Public Shared Function LETTER_SECONDARY() As String
            Return If(kz(11141), la(11141, 0, 0))
        End Function

        Public Shared Function LevelCaption() As String
            Return If(kz(11142), la(11142, 0, 0))
        End Function

        Public Shared Function LevelIdsName() As String
            Return If(kz(11143), la(11143, 0, 0))
        End Function

        Public Shared Function LevelLabelName() As String
            Return If(kz(11144), la(11144, 0, 0))
        End Function

        Public Shared Function LikeOperator() As String
            Return If(kz(11145), la(11145, 0, 0))
        End Function

        ''' <summary>
        ''' LIMITED reads 11146; PRIVATE_LIMITED, which ends the same way, reads 11252, since names
        ''' sort by their first letters.
        ''' </summary>
        Public Shared Function LIMITED() As String
            Return If(kz(11146), la(11146, 0, 0))
        End Function

        Public Shared Function LinkClickErrorPrefix() As String
            Return If(kz(11147), la(11147, 0, 0))
        End Function

        Public Shared Function LinkEndMarker() As String
            Return If(kz(11148), la(11148, 0, 0))
        End Function

        Public Shared Function LinkStartMarker() As String
            Return If(kz(11149), la(11149, 0, 0))
        End Function

        Public Shared Function LIST_TRADES_W() As String
            Return If(kz(11150), la(11150, 0, 0))
        End Function

        Public Shared Function ListFontName() As String
            Return If(kz(11151), la(11151, 0, 0))
        End Function

        Public Shared Function ListPanelName() As String
            Return If(kz(11152), la(11152, 0, 0))
        End Function

        Public Shared Function ListScreenId() As String
            Return If(kz(11153), la(11153, 0, 0))
        End Function

        Public Shared Function ListSetMessageMethod() As String
            Return If(kz(11154), la(11154, 0, 0))
        End Function

        ''' <summary>
        ''' LNP_FormName to LNPR_FormName, 11155 to 11158, shows the underscore rule twice: lnp_
        ''' sorts before lnpr, and refresh_ before refreshn, so LNP_Refresh_FormName precedes
        ''' LNP_RefreshNetBook_FormName.
        ''' </summary>
        Public Shared Function LNP_FormName() As String
            Return If(kz(11155), la(11155, 0, 0))
        End Function

        Public Shared Function LNP_Refresh_FormName() As String
            Return If(kz(11156), la(11156, 0, 0))
        End Function

        Public Shared Function LNP_RefreshNetBook_FormName() As String
            Return If(kz(11157), la(11157, 0, 0))
        End Function

        Public Shared Function LNPR_FormName() As String
            Return If(kz(11158), la(11158, 0, 0))
        End Function

        Public Shared Function LoadErrorPrefix() As String
            Return If(kz(11159), la(11159, 0, 0))
        End Function

        Public Shared Function LoginIdCriteria() As String
            Return If(kz(11160), la(11160, 0, 0))
        End Function

        Public Shared Function LoginIdText() As String
            Return If(kz(11161), la(11161, 0, 0))
        End Function

        Public Shared Function LogPrefix() As String
            Return If(kz(11162), la(11162, 0, 0))
        End Function

        ''' <summary>
        ''' The LOR names repeat that pattern at 11163 to 11166: LOR_FormName, the two LOR_Refresh
        ''' names, then LORR_FormName.
        ''' </summary>
        Public Shared Function LOR_FormName() As String
            Return If(kz(11163), la(11163, 0, 0))
        End Function

        Public Shared Function LOR_RefreshForm_FormName() As String
            Return If(kz(11164), la(11164, 0, 0))
        End Function

        Public Shared Function LOR_RefreshOrderBook_FormName() As String
            Return If(kz(11165), la(11165, 0, 0))
        End Function

        Public Shared Function LORR_FormName() As String
            Return If(kz(11166), la(11166, 0, 0))
        End Function

        ''' <summary>
        ''' LT_FindTrades_FormName at 11167 precedes LT_FormName at 11168 because findtrades and
        ''' formname differ at the second letter, i before o.
        ''' </summary>
        Public Shared Function LT_FindTrades_FormName() As String
            Return If(kz(11167), la(11167, 0, 0))
        End Function

        Public Shared Function LT_FormName() As String
            Return If(kz(11168), la(11168, 0, 0))
        End Function

        Public Shared Function LTR_FormName() As String
            Return If(kz(11169), la(11169, 0, 0))
        End Function

        Public Shared Function LTR_Refresh_FormName() As String
            Return If(kz(11170), la(11170, 0, 0))
        End Function

        Public Shared Function LvwAssociatedUsersName() As String
            Return If(kz(11171), la(11171, 0, 0))
        End Function

        Public Shared Function LvwSelectedRolesName() As String
            Return If(kz(11172), la(11172, 0, 0))
        End Function

        Public Shared Function LvwSelectedUsersName() As String
            Return If(kz(11173), la(11173, 0, 0))
        End Function

        ''' <summary>
        ''' m reads 11174 and sorts ahead of MainListName at 11175 as the single-letter prefix of
        ''' every M name.
        ''' </summary>
        Public Shared Function m() As String
            Return If(kz(11174), la(11174, 0, 0))
        End Function

        Public Shared Function MainListName() As String
            Return If(kz(11175), la(11175, 0, 0))
        End Function

        Public Shared Function MainListScreenId() As String
            Return If(kz(11176), la(11176, 0, 0))
        End Function

        ''' <summary>
        ''' MarketWatchCounterPrefix reads 11177; its slot is independent of the other prefix names
        ''' despite the similar ending.
        ''' </summary>
        Public Shared Function MarketWatchCounterPrefix() As String
            Return If(kz(11177), la(11177, 0, 0))
        End Function

        Public Shared Function MaxAmountName() As String
            Return If(kz(11178), la(11178, 0, 0))
        End Function

        Public Shared Function MC() As String
            Return If(kz(11179), la(11179, 0, 0))
        End Function

        Public Shared Function mcxComm() As String
            Return If(kz(11180), la(11180, 0, 0))
        End Function

        Public Shared Function MDSRemarks() As String
            Return If(kz(11181), la(11181, 0, 0))
        End Function

        Public Shared Function MF() As String
            Return If(kz(11182), la(11182, 0, 0))
        End Function

        Public Shared Function MILD_CORRECTION() As String
            Return If(kz(11183), la(11183, 0, 0))
        End Function

        Public Shared Function MINUS_SIGH_NEGATIVE() As String
            Return If(kz(11184), la(11184, 0, 0))
        End Function

        Public Shared Function MKT() As String
            Return If(kz(11185), la(11185, 0, 0))
        End Function

        Public Shared Function ModifyTradingId() As String
            Return If(kz(11186), la(11186, 0, 0))
        End Function

        ''' <summary>
        ''' Twelve MSG_ names fill 11187 to 11198, then MsgBoardFontRead_Error takes 11199. Folded
        ''' to lower case, msg_ sorts before msgb, so every underscore form comes first even when
        ''' the rest of its name is in mixed case.
        ''' </summary>
        Public Shared Function MSG_ADDRESS_NUMBER() As String
            Return If(kz(11187), la(11187, 0, 0))
        End Function

        Public Shared Function MSG_BACKOFFICE_ID() As String
            Return If(kz(11188), la(11188, 0, 0))
        End Function

        ''' <summary>
        ''' MSG_INVAILD_LOGIN_ID keeps its spelling as its name and sorts by it: invai precedes
        ''' inval, so it holds 11189, just before MSG_INVALID_ADDRESS_NAME at 11190.
        ''' </summary>
        Public Shared Function MSG_INVAILD_LOGIN_ID() As String
            Return If(kz(11189), la(11189, 0, 0))
        End Function

        Public Shared Function MSG_INVALID_ADDRESS_NAME() As String
            Return If(kz(11190), la(11190, 0, 0))
        End Function

        Public Shared Function MSG_INVALID_PHONE_NUMBER() As String
            Return If(kz(11191), la(11191, 0, 0))
        End Function

        Public Shared Function MSG_INVALID_TELEPHONE() As String
            Return If(kz(11192), la(11192, 0, 0))
        End Function

        Public Shared Function MSG_LOGIN_PASSWORD_MATCH() As String
            Return If(kz(11193), la(11193, 0, 0))
        End Function

        Public Shared Function MSG_MAIL_PASSWORD() As String
            Return If(kz(11194), la(11194, 0, 0))
        End Function

        Public Shared Function MSG_TIMER_START() As String
            Return If(kz(11195), la(11195, 0, 0))
        End Function

        Public Shared Function MSG_UPDATE_USER_STATUS() As String
            Return If(kz(11196), la(11196, 0, 0))
        End Function

        Public Shared Function MSG_User_NOT_ACTIVE() As String
            Return If(kz(11197), la(11197, 0, 0))
        End Function

        ''' <summary>
        ''' MSG_Zero_NOT_ACTIVE ends the MSG_ block at 11198; its mixed case does not affect its
        ''' place, since case is ignored.
        ''' </summary>
        Public Shared Function MSG_Zero_NOT_ACTIVE() As String
            Return If(kz(11198), la(11198, 0, 0))
        End Function

        ''' <summary>
        ''' MsgBoardFontRead_Error at 11199 starts the mixed-case Msg names, which run to
        ''' MsgUpdateNewError at 11211.
        ''' </summary>
        Public Shared Function MsgBoardFontRead_Error() As String
            Return If(kz(11199), la(11199, 0, 0))
        End Function

        Public Shared Function MsgCancelWithoutOrder() As String
            Return If(kz(11200), la(11200, 0, 0))
        End Function

        Public Shared Function MsgFirstRecordInserted() As String
            Return If(kz(11201), la(11201, 0, 0))
        End Function

        Public Shared Function MsgFullFillError() As String
            Return If(kz(11202), la(11202, 0, 0))
        End Function

        Public Shared Function MsgInsertError() As String
            Return If(kz(11203), la(11203, 0, 0))
        End Function

        Public Shared Function MsgInsertRow() As String
            Return If(kz(11204), la(11204, 0, 0))
        End Function

        Public Shared Function MsgItemCount() As String
            Return If(kz(11205), la(11205, 0, 0))
        End Function

        Public Shared Function MsgOrderNo() As String
            Return If(kz(11206), la(11206, 0, 0))
        End Function

        Public Shared Function MsgPartialFillError() As String
            Return If(kz(11207), la(11207, 0, 0))
        End Function

        Public Shared Function MsgReadRowError() As String
            Return If(kz(11208), la(11208, 0, 0))
        End Function

        Public Shared Function MsgRowNotMatched() As String
            Return If(kz(11209), la(11209, 0, 0))
        End Function

        Public Shared Function MsgSymbolNotFound() As String
            Return If(kz(11210), la(11210, 0, 0))
        End Function

        Public Shared Function MsgUpdateNewError() As String
            Return If(kz(11211), la(11211, 0, 0))
        End Function

        Public Shared Function MultiplierName() As String
            Return If(kz(11212), la(11212, 0, 0))
        End Function

        Public Shared Function MWTickStyleTag() As String
            Return If(kz(11213), la(11213, 0, 0))
        End Function

        Public Shared Function NameSeparator() As String
            Return If(kz(11214), la(11214, 0, 0))
        End Function

        ''' <summary>
        ''' NEGATIVE_ONE_STRING reads 11215 and One reads 11232; nothing here ties one text to the
        ''' other.
        ''' </summary>
        Public Shared Function NEGATIVE_ONE_STRING() As String
            Return If(kz(11215), la(11215, 0, 0))
        End Function

        ''' <summary>
        ''' The trailing underscore is part of the identifier NEW_AO_, which reads slot 11216.
        ''' </summary>
        Public Shared Function NEW_AO_() As String
            Return If(kz(11216), la(11216, 0, 0))
        End Function

        Public Shared Function NewRowState() As String
            Return If(kz(11217), la(11217, 0, 0))
        End Function

        Public Shared Function NoAssociatedUsersCriteriaMessage() As String
            Return If(kz(11218), la(11218, 0, 0))
        End Function

        Public Shared Function NoAssociatedUsersMessage() As String
            Return If(kz(11219), la(11219, 0, 0))
        End Function

        Public Shared Function NoAssociatedUsersSearchByMessage() As String
            Return If(kz(11220), la(11220, 0, 0))
        End Function

        Public Shared Function NoticeLabelName() As String
            Return If(kz(11221), la(11221, 0, 0))
        End Function

        Public Shared Function NoticeLabelText() As String
            Return If(kz(11222), la(11222, 0, 0))
        End Function

        Public Shared Function NoUsersFoundCriteriaMessage() As String
            Return If(kz(11223), la(11223, 0, 0))
        End Function

        Public Shared Function NoUsersFoundMessage() As String
            Return If(kz(11224), la(11224, 0, 0))
        End Function

        Public Shared Function NSE() As String
            Return If(kz(11225), la(11225, 0, 0))
        End Function

        Public Shared Function nseCash() As String
            Return If(kz(11226), la(11226, 0, 0))
        End Function

        ''' <summary>
        ''' The brackets only escape the identifier; the member is named Null and reads 11227.
        ''' NULL_STRING at 11228 and NullString at 11229 read the next two slots, each its own.
        ''' </summary>
        Public Shared Function [Null]() As String
            Return If(kz(11227), la(11227, 0, 0))
        End Function

        Public Shared Function NULL_STRING() As String
            Return If(kz(11228), la(11228, 0, 0))
        End Function

        Public Shared Function NullString() As String
            Return If(kz(11229), la(11229, 0, 0))
        End Function

        ''' <summary>
        ''' The two OFS names take 11230 and 11231. OFSBulkOrderModBook sorts first because modb and
        ''' modi differ at the fourth letter, b before i.
        ''' </summary>
        Public Shared Function OFSBulkOrderModBook_Refresh_FormName() As String
            Return If(kz(11230), la(11230, 0, 0))
        End Function

        Public Shared Function OFSBulkOrderModificationBook_FormName() As String
            Return If(kz(11231), la(11231, 0, 0))
        End Function

        ''' <summary>
        ''' One reads 11232 and sorts after the OFS names because of precedes on at the second
        ''' letter.
        ''' </summary>
        Public Shared Function One() As String
            Return If(kz(11232), la(11232, 0, 0))
        End Function

        ''' <summary>
        ''' OptionACheckName, OptionBCheckName and OptionCCheckName take 11233 to 11235, ordered by
        ''' the single letter that differs.
        ''' </summary>
        Public Shared Function OptionACheckName() As String
            Return If(kz(11233), la(11233, 0, 0))
        End Function

        Public Shared Function OptionBCheckName() As String
            Return If(kz(11234), la(11234, 0, 0))
        End Function

        Public Shared Function OptionCCheckName() As String
            Return If(kz(11235), la(11235, 0, 0))
        End Function

        Public Shared Function ORD_SET_DEF() As String
            Return If(kz(11236), la(11236, 0, 0))
        End Function

        Public Shared Function OrderExecutionSummary_FormName() As String
            Return If(kz(11237), la(11237, 0, 0))
        End Function

        Public Shared Function OrderExecutionSummary_Refresh_FormName() As String
            Return If(kz(11238), la(11238, 0, 0))
        End Function

        Public Shared Function OrderPartcodelbl() As String
            Return If(kz(11239), la(11239, 0, 0))
        End Function

        Public Shared Function OrderRefNo() As String
            Return If(kz(11240), la(11240, 0, 0))
        End Function

        Public Shared Function orderSend() As String
            Return If(kz(11241), la(11241, 0, 0))
        End Function

        ''' <summary>
        ''' The brackets only escape the identifier; the member is named OUT, reads 11242, and
        ''' precedes OuterPanelName at 11243 as its prefix.
        ''' </summary>
        Public Shared Function [OUT]() As String
            Return If(kz(11242), la(11242, 0, 0))
        End Function

        Public Shared Function OuterPanelName() As String
            Return If(kz(11243), la(11243, 0, 0))
        End Function

        Public Shared Function PARTNERSHIP() As String
            Return If(kz(11244), la(11244, 0, 0))
        End Function

        Public Shared Function Paymentcodelbl() As String
            Return If(kz(11245), la(11245, 0, 0))
        End Function

        ''' <summary>
        ''' PERCENTAGE_TEXT at 11246 and PercentName at 11247 are adjacent because percenta sorts
        ''' before percentn; SinglePercent at 11315 reads another slot.
        ''' </summary>
        Public Shared Function PERCENTAGE_TEXT() As String
            Return If(kz(11246), la(11246, 0, 0))
        End Function

        Public Shared Function PercentName() As String
            Return If(kz(11247), la(11247, 0, 0))
        End Function

        Public Shared Function PnlExtraControlsName() As String
            Return If(kz(11248), la(11248, 0, 0))
        End Function

        Public Shared Function PnlOrderName() As String
            Return If(kz(11249), la(11249, 0, 0))
        End Function

        Public Shared Function PnlSearchName() As String
            Return If(kz(11250), la(11250, 0, 0))
        End Function

        Public Shared Function PnlSearchResultName() As String
            Return If(kz(11251), la(11251, 0, 0))
        End Function

        Public Shared Function PRIVATE_LIMITED() As String
            Return If(kz(11252), la(11252, 0, 0))
        End Function

        Public Shared Function ProClientCode() As String
            Return If(kz(11253), la(11253, 0, 0))
        End Function

        Public Shared Function ProOnly() As String
            Return If(kz(11254), la(11254, 0, 0))
        End Function

        Public Shared Function ProPlus() As String
            Return If(kz(11255), la(11255, 0, 0))
        End Function

        Public Shared Function PUT() As String
            Return If(kz(11256), la(11256, 0, 0))
        End Function

        Public Shared Function PUTTXT() As String
            Return If(kz(11257), la(11257, 0, 0))
        End Function

        ''' <summary>
        ''' q reads 11258, between PUTTXT at 11257 and QSTG_FormName at 11259.
        ''' </summary>
        Public Shared Function q() As String
            Return If(kz(11258), la(11258, 0, 0))
        End Function

        Public Shared Function QSTG_FormName() As String
            Return If(kz(11259), la(11259, 0, 0))
        End Function

        Public Shared Function QuantityFieldName() As String
            Return If(kz(11260), la(11260, 0, 0))
        End Function

        Public Shared Function QuitButtonName() As String
            Return If(kz(11261), la(11261, 0, 0))
        End Function

        Public Shared Function QuitButtonText() As String
            Return If(kz(11262), la(11262, 0, 0))
        End Function

        ''' <summary>
        ''' r reads 11263 and precedes the six Rad names at 11264 to 11269.
        ''' </summary>
        Public Shared Function r() As String
            Return If(kz(11263), la(11263, 0, 0))
        End Function

        ''' <summary>
        ''' The Rad names take 11264 to 11269: three plain forms, then three with User after Rad,
        ''' since radb, radf and radl all sort before radu.
        ''' </summary>
        Public Shared Function RadBackOfficeIdName() As String
            Return If(kz(11264), la(11264, 0, 0))
        End Function

        Public Shared Function RadFirstNameName() As String
            Return If(kz(11265), la(11265, 0, 0))
        End Function

        Public Shared Function RadLoginIdName() As String
            Return If(kz(11266), la(11266, 0, 0))
        End Function

        Public Shared Function RadUserBackOfficeIdName() As String
            Return If(kz(11267), la(11267, 0, 0))
        End Function

        Public Shared Function RadUserFirstNameName() As String
            Return If(kz(11268), la(11268, 0, 0))
        End Function

        Public Shared Function RadUserLoginIdName() As String
            Return If(kz(11269), la(11269, 0, 0))
        End Function

        Public Shared Function RAMS_RefreshForm_FormName() As String
            Return If(kz(11270), la(11270, 0, 0))
        End Function

        Public Shared Function RealTransaction() As String
            Return If(kz(11271), la(11271, 0, 0))
        End Function

        ''' <summary>
        ''' RecordHeader at 11272 and RecordTrailer at 11273 are adjacent by the sort alone.
        ''' </summary>
        Public Shared Function RecordHeader() As String
            Return If(kz(11272), la(11272, 0, 0))
        End Function

        Public Shared Function RecordTrailer() As String
            Return If(kz(11273), la(11273, 0, 0))
        End Function

        Public Shared Function RedrawButtonName() As String
            Return If(kz(11274), la(11274, 0, 0))
        End Function

        Public Shared Function RedrawButtonText() As String
            Return If(kz(11275), la(11275, 0, 0))
        End Function

        Public Shared Function RefreshButtonName() As String
            Return If(kz(11276), la(11276, 0, 0))
        End Function

        Public Shared Function RefreshButtonText() As String
            Return If(kz(11277), la(11277, 0, 0))
        End Function

        Public Shared Function RefreshOnPosConv_FormName() As String
            Return If(kz(11278), la(11278, 0, 0))
        End Function

        Public Shared Function RefSeparator() As String
            Return If(kz(11279), la(11279, 0, 0))
        End Function

        ''' <summary>
        ''' REGULAR_EXPRESSION_PATTERN reads 11280 and compiles or checks nothing; any use of the
        ''' returned text lies with its caller.
        ''' </summary>
        Public Shared Function REGULAR_EXPRESSION_PATTERN() As String
            Return If(kz(11280), la(11280, 0, 0))
        End Function

        ''' <summary>
        ''' ReleaseDateKey reads 11281 and VersionNumberKey reads 11383; the two are placed apart by
        ''' their first letters.
        ''' </summary>
        Public Shared Function ReleaseDateKey() As String
            Return If(kz(11281), la(11281, 0, 0))
        End Function

        Public Shared Function RemovedUsersParameter() As String
            Return If(kz(11282), la(11282, 0, 0))
        End Function

        Public Shared Function requestCASHAccount() As String
            Return If(kz(11283), la(11283, 0, 0))
        End Function

        Public Shared Function RequestResponseErrorPrefix() As String
            Return If(kz(11284), la(11284, 0, 0))
        End Function

        Public Shared Function Retail() As String
            Return If(kz(11285), la(11285, 0, 0))
        End Function

        Public Shared Function RoleIdParameter() As String
            Return If(kz(11286), la(11286, 0, 0))
        End Function

        Public Shared Function RoleNameParameter() As String
            Return If(kz(11287), la(11287, 0, 0))
        End Function

        Public Shared Function RolesColumnHeader() As String
            Return If(kz(11288), la(11288, 0, 0))
        End Function

        Public Shared Function RoleUsersTitle() As String
            Return If(kz(11289), la(11289, 0, 0))
        End Function

        Public Shared Function RowSelectBGColorTag() As String
            Return If(kz(11290), la(11290, 0, 0))
        End Function

        ''' <summary>
        ''' s reads 11291 and precedes the S_ names, since a single letter sorts ahead of every
        ''' longer name it starts.
        ''' </summary>
        Public Shared Function s() As String
            Return If(kz(11291), la(11291, 0, 0))
        End Function

        ''' <summary>
        ''' S_At opens five S_ names at 11292 to 11296. Folded to lower case, s_ sorts before sa, so
        ''' all of them come before SaveSuccessMessage.
        ''' </summary>
        Public Shared Function S_At() As String
            Return If(kz(11292), la(11292, 0, 0))
        End Function

        Public Shared Function S_Column() As String
            Return If(kz(11293), la(11293, 0, 0))
        End Function

        Public Shared Function S_Delimeter() As String
            Return If(kz(11294), la(11294, 0, 0))
        End Function

        Public Shared Function S_Special() As String
            Return If(kz(11295), la(11295, 0, 0))
        End Function

        ''' <summary>
        ''' S_Star ends the S_ group at 11296, and SaveSuccessMessage follows at 11297.
        ''' </summary>
        Public Shared Function S_Star() As String
            Return If(kz(11296), la(11296, 0, 0))
        End Function

        Public Shared Function SaveSuccessMessage() As String
            Return If(kz(11297), la(11297, 0, 0))
        End Function

        Public Shared Function SbpExecQtyName() As String
            Return If(kz(11298), la(11298, 0, 0))
        End Function

        Public Shared Function SbpPendingQtyName() As String
            Return If(kz(11299), la(11299, 0, 0))
        End Function

        Public Shared Function ScripAlertBGColorTag() As String
            Return If(kz(11300), la(11300, 0, 0))
        End Function

        Public Shared Function SearchControlName() As String
            Return If(kz(11301), la(11301, 0, 0))
        End Function

        Public Shared Function SearchedUsersColumnHeader() As String
            Return If(kz(11302), la(11302, 0, 0))
        End Function

        Public Shared Function SearchFormCloseMethod() As String
            Return If(kz(11303), la(11303, 0, 0))
        End Function

        Public Shared Function SearchInnerPanelName() As String
            Return If(kz(11304), la(11304, 0, 0))
        End Function

        Public Shared Function SelectSearchCriteriaMessage() As String
            Return If(kz(11305), la(11305, 0, 0))
        End Function

        ''' <summary>
        ''' SELL_PRICE_RANGE reads 11306; the buy counterpart reads 10997, near the start of the
        ''' run.
        ''' </summary>
        Public Shared Function SELL_PRICE_RANGE() As String
            Return If(kz(11306), la(11306, 0, 0))
        End Function

        ''' <summary>
        ''' The four ServerSortBy names take 11307 to 11310, while the five SortBy names take 11321
        ''' to 11325; a shared ending does not group them.
        ''' </summary>
        Public Shared Function ServerSortByCreatedTime() As String
            Return If(kz(11307), la(11307, 0, 0))
        End Function

        Public Shared Function ServerSortByDate() As String
            Return If(kz(11308), la(11308, 0, 0))
        End Function

        Public Shared Function ServerSortById() As String
            Return If(kz(11309), la(11309, 0, 0))
        End Function

        Public Shared Function ServerSortByName() As String
            Return If(kz(11310), la(11310, 0, 0))
        End Function

        Public Shared Function Setl_description() As String
            Return If(kz(11311), la(11311, 0, 0))
        End Function

        Public Shared Function SetMessageMethod() As String
            Return If(kz(11312), la(11312, 0, 0))
        End Function

        Public Shared Function SetPrivilegeControl() As String
            Return If(kz(11313), la(11313, 0, 0))
        End Function

        ''' <summary>
        ''' SingleEqual, SinglePercent and SingleQuote take 11314 to 11316 in letter order of their
        ''' second word.
        ''' </summary>
        Public Shared Function SingleEqual() As String
            Return If(kz(11314), la(11314, 0, 0))
        End Function

        Public Shared Function SinglePercent() As String
            Return If(kz(11315), la(11315, 0, 0))
        End Function

        Public Shared Function SingleQuote() As String
            Return If(kz(11316), la(11316, 0, 0))
        End Function

        Public Shared Function SLBRefreshSLBTrade_FormName() As String
            Return If(kz(11317), la(11317, 0, 0))
        End Function

        Public Shared Function SLBTradeBook_FormName() As String
            Return If(kz(11318), la(11318, 0, 0))
        End Function

        Public Shared Function SLBTradeBook_Refresh_FormName() As String
            Return If(kz(11319), la(11319, 0, 0))
        End Function

        Public Shared Function SLMkt() As String
            Return If(kz(11320), la(11320, 0, 0))
        End Function

        ''' <summary>
        ''' SortByCreatedTime opens the SortBy names at 11321. SortByLastModified, which has no
        ''' server form, sits at 11324 between SortById and SortByName.
        ''' </summary>
        Public Shared Function SortByCreatedTime() As String
            Return If(kz(11321), la(11321, 0, 0))
        End Function

        Public Shared Function SortByDate() As String
            Return If(kz(11322), la(11322, 0, 0))
        End Function

        Public Shared Function SortById() As String
            Return If(kz(11323), la(11323, 0, 0))
        End Function

        Public Shared Function SortByLastModified() As String
            Return If(kz(11324), la(11324, 0, 0))
        End Function

        Public Shared Function SortByName() As String
            Return If(kz(11325), la(11325, 0, 0))
        End Function

        Public Shared Function SortingLabelName() As String
            Return If(kz(11326), la(11326, 0, 0))
        End Function

        Public Shared Function SortingPanelName() As String
            Return If(kz(11327), la(11327, 0, 0))
        End Function

        Public Shared Function spanExpo() As String
            Return If(kz(11328), la(11328, 0, 0))
        End Function

        Public Shared Function SPECIAL() As String
            Return If(kz(11329), la(11329, 0, 0))
        End Function

        Public Shared Function SpecialClient() As String
            Return If(kz(11330), la(11330, 0, 0))
        End Function

        Public Shared Function SplitterName() As String
            Return If(kz(11331), la(11331, 0, 0))
        End Function

        ''' <summary>
        ''' Eight Sql names fill 11332 to 11339. SqlBracketEnd again precedes SqlBracketStart, and
        ''' SqlInStart precedes SqlOperator and SqlOrClause because i sorts before o.
        ''' </summary>
        Public Shared Function SqlBracketEnd() As String
            Return If(kz(11332), la(11332, 0, 0))
        End Function

        Public Shared Function SqlBracketStart() As String
            Return If(kz(11333), la(11333, 0, 0))
        End Function

        Public Shared Function SqlInStart() As String
            Return If(kz(11334), la(11334, 0, 0))
        End Function

        Public Shared Function SqlOperator() As String
            Return If(kz(11335), la(11335, 0, 0))
        End Function

        Public Shared Function SqlOrClause() As String
            Return If(kz(11336), la(11336, 0, 0))
        End Function

        Public Shared Function SqlSelectFrom() As String
            Return If(kz(11337), la(11337, 0, 0))
        End Function

        Public Shared Function SqlSeparator() As String
            Return If(kz(11338), la(11338, 0, 0))
        End Function

        Public Shared Function SqlWhere() As String
            Return If(kz(11339), la(11339, 0, 0))
        End Function

        ''' <summary>
        ''' StatusFilled reads 11340, and the five StatusPanel names follow at 11341 to 11345. Their
        ''' digits only order them, so StatusPanel3Name is at 11342, not at a number derived from 3.
        ''' </summary>
        Public Shared Function StatusFilled() As String
            Return If(kz(11340), la(11340, 0, 0))
        End Function

        Public Shared Function StatusPanel1Name() As String
            Return If(kz(11341), la(11341, 0, 0))
        End Function

        Public Shared Function StatusPanel3Name() As String
            Return If(kz(11342), la(11342, 0, 0))
        End Function

        Public Shared Function StatusPanel4Name() As String
            Return If(kz(11343), la(11343, 0, 0))
        End Function

        Public Shared Function StatusPanel5Name() As String
            Return If(kz(11344), la(11344, 0, 0))
        End Function

        Public Shared Function StatusPanel6Name() As String
            Return If(kz(11345), la(11345, 0, 0))
        End Function

        ''' <summary>
        ''' StatusPartiallyFilled at 11346 comes after the StatusPanel names because pan sorts
        ''' before par.
        ''' </summary>
        Public Shared Function StatusPartiallyFilled() As String
            Return If(kz(11346), la(11346, 0, 0))
        End Function

        Public Shared Function StatusUpdated() As String
            Return If(kz(11347), la(11347, 0, 0))
        End Function

        Public Shared Function StrDefault() As String
            Return If(kz(11348), la(11348, 0, 0))
        End Function

        Public Shared Function strGeneralToolTipMsg() As String
            Return If(kz(11349), la(11349, 0, 0))
        End Function

        Public Shared Function strSetValuesToControlCash() As String
            Return If(kz(11350), la(11350, 0, 0))
        End Function

        ''' <summary>
        ''' SubDelimiter reads 11351 and SubscribeQueueCountPrefix 11352, ordered by subd before
        ''' subs.
        ''' </summary>
        Public Shared Function SubDelimiter() As String
            Return If(kz(11351), la(11351, 0, 0))
        End Function

        Public Shared Function SubscribeQueueCountPrefix() As String
            Return If(kz(11352), la(11352, 0, 0))
        End Function

        Public Shared Function SUM_AGGREGATE() As String
            Return If(kz(11353), la(11353, 0, 0))
        End Function

        Public Shared Function SystemError() As String
            Return If(kz(11354), la(11354, 0, 0))
        End Function

        ''' <summary>
        ''' Tab reads 11355 like any other accessor; the text it returns is whatever kz or la gives
        ''' for that slot.
        ''' </summary>
        Public Shared Function Tab() As String
            Return If(kz(11355), la(11355, 0, 0))
        End Function

        Public Shared Function TabPageRoleUsersName() As String
            Return If(kz(11356), la(11356, 0, 0))
        End Function

        Public Shared Function TabRoleUsersName() As String
            Return If(kz(11357), la(11357, 0, 0))
        End Function

        ''' <summary>
        ''' The five TEXT_ names take 11358 to 11362, sorted by the word after the underscore.
        ''' </summary>
        Public Shared Function TEXT_HOME() As String
            Return If(kz(11358), la(11358, 0, 0))
        End Function

        Public Shared Function TEXT_OFFICE() As String
            Return If(kz(11359), la(11359, 0, 0))
        End Function

        Public Shared Function TEXT_OFFICE_ADDRESS() As String
            Return If(kz(11360), la(11360, 0, 0))
        End Function

        Public Shared Function TEXT_OTHER() As String
            Return If(kz(11361), la(11361, 0, 0))
        End Function

        Public Shared Function TEXT_SECONDARY() As String
            Return If(kz(11362), la(11362, 0, 0))
        End Function

        Public Shared Function TitleLabelName() As String
            Return If(kz(11363), la(11363, 0, 0))
        End Function

        Public Shared Function TitleText() As String
            Return If(kz(11364), la(11364, 0, 0))
        End Function

        Public Shared Function TopPanelName() As String
            Return If(kz(11365), la(11365, 0, 0))
        End Function

        Public Shared Function TotalCaption() As String
            Return If(kz(11366), la(11366, 0, 0))
        End Function

        ''' <summary>
        ''' TRADE_TODAY_SO at 11367 precedes tradeLimitCash at 11368 because trade_ sorts before
        ''' tradel.
        ''' </summary>
        Public Shared Function TRADE_TODAY_SO() As String
            Return If(kz(11367), la(11367, 0, 0))
        End Function

        Public Shared Function tradeLimitCash() As String
            Return If(kz(11368), la(11368, 0, 0))
        End Function

        Public Shared Function TradeWise_LNP_FormName() As String
            Return If(kz(11369), la(11369, 0, 0))
        End Function

        Public Shared Function TradeWiseNetPos_FormName() As String
            Return If(kz(11370), la(11370, 0, 0))
        End Function

        Public Shared Function TradingId() As String
            Return If(kz(11371), la(11371, 0, 0))
        End Function

        ''' <summary>
        ''' TRUST reads 11372, after TradingId at 11371, since tra sorts before tru.
        ''' </summary>
        Public Shared Function TRUST() As String
            Return If(kz(11372), la(11372, 0, 0))
        End Function

        Public Shared Function TurnoverName() As String
            Return If(kz(11373), la(11373, 0, 0))
        End Function

        Public Shared Function TxtFindRolesName() As String
            Return If(kz(11374), la(11374, 0, 0))
        End Function

        Public Shared Function TxtSearchUserForSelectedRoleName() As String
            Return If(kz(11375), la(11375, 0, 0))
        End Function

        Public Shared Function TxtSearchUsersForEditName() As String
            Return If(kz(11376), la(11376, 0, 0))
        End Function

        Public Shared Function UpadateTradeWiseMTM_FormName() As String
            Return If(kz(11377), la(11377, 0, 0))
        End Function

        Public Shared Function UpdMTMP_FormName() As String
            Return If(kz(11378), la(11378, 0, 0))
        End Function

        Public Shared Function UserGroup_FormName() As String
            Return If(kz(11379), la(11379, 0, 0))
        End Function

        Public Shared Function UserIdSeparator() As String
            Return If(kz(11380), la(11380, 0, 0))
        End Function

        Public Shared Function utilisedLimitCash() As String
            Return If(kz(11381), la(11381, 0, 0))
        End Function

        Public Shared Function ValueSeparator() As String
            Return If(kz(11382), la(11382, 0, 0))
        End Function

        ''' <summary>
        ''' VersionNumberKey reads 11383 and returns only that slot's text; it reads no version from
        ''' anywhere else.
        ''' </summary>
        Public Shared Function VersionNumberKey() As String
            Return If(kz(11383), la(11383, 0, 0))
        End Function

        Public Shared Function WHITE_SPACE() As String
            Return If(kz(11384), la(11384, 0, 0))
        End Function

        ''' <summary>
        ''' z reads 11385 and is the last single Latin letter in the run.
        ''' </summary>
        Public Shared Function z() As String
            Return If(kz(11385), la(11385, 0, 0))
        End Function

        ''' <summary>
        ''' zalroroLock at 11386 comes before ZALVITRO at 11387 because zalr sorts before zalv.
        ''' </summary>
        Public Shared Function zalroroLock() As String
            Return If(kz(11386), la(11386, 0, 0))
        End Function

        Public Shared Function ZALVITRO() As String
            Return If(kz(11387), la(11387, 0, 0))
        End Function

        ''' <summary>
        ''' zalvitroCashRMSX at 11388 follows ZALVITRO as a longer name with the same letters at the
        ''' front, case being ignored.
        ''' </summary>
        Public Shared Function zalvitroCashRMSX() As String
            Return If(kz(11388), la(11388, 0, 0))
        End Function

        ''' <summary>
        ''' ZERO at 11389, ZeroQuantity at 11390 and ZeroVolume at 11391 close the Latin names in
        ''' prefix-then-letter order.
        ''' </summary>
        Public Shared Function ZERO() As String
            Return If(kz(11389), la(11389, 0, 0))
        End Function

        Public Shared Function ZeroQuantity() As String
            Return If(kz(11390), la(11390, 0, 0))
        End Function

        ''' <summary>
        ''' ZeroVolume at 11391 is the last Latin name; worked position: 11391 − 10948 = 443.
        ''' </summary>
        Public Shared Function ZeroVolume() As String
            Return If(kz(11391), la(11391, 0, 0))
        End Function

        ''' <summary>
        ''' The Hangul names start here at 11392 and sort after every Latin name, in line with their
        ''' higher code points. They are used as they stand and, like the rest, read only their
        ''' slot.
        ''' </summary>
        Public Shared Function 뀜뀞() As String
            Return If(kz(11392), la(11392, 0, 0))
        End Function

        Public Shared Function 넇뤦() As String
            Return If(kz(11393), la(11393, 0, 0))
        End Function

        Public Shared Function 뙘밒() As String
            Return If(kz(11394), la(11394, 0, 0))
        End Function

        Public Shared Function 뙚밆() As String
            Return If(kz(11395), la(11395, 0, 0))
        End Function

        Public Shared Function 뫤퀖() As String
            Return If(kz(11396), la(11396, 0, 0))
        End Function

        Public Shared Function 밎뀖() As String
            Return If(kz(11397), la(11397, 0, 0))
        End Function

        Public Shared Function 밎밊() As String
            Return If(kz(11398), la(11398, 0, 0))
        End Function

        Public Shared Function 벞앐() As String
            Return If(kz(11399), la(11399, 0, 0))
        End Function

        ''' <summary>
        ''' 웄 reads 11400, between 벞앐 at 11399 and 챴 at 11401. A one-character name sorts with the
        ''' others by its code point, not by its length.
        ''' </summary>
        Public Shared Function 웄() As String
            Return If(kz(11400), la(11400, 0, 0))
        End Function

        Public Shared Function 챴() As String
            Return If(kz(11401), la(11401, 0, 0))
        End Function

        Public Shared Function 콾콴() As String
            Return If(kz(11402), la(11402, 0, 0))
        End Function

        Public Shared Function 쿄() As String
            Return If(kz(11403), la(11403, 0, 0))
        End Function

        Public Shared Function 툪룆() As String
            Return If(kz(11404), la(11404, 0, 0))
        End Function

        Public Shared Function 파() As String
            Return If(kz(11405), la(11405, 0, 0))
        End Function

        ''' <summary>
        ''' 프 reads 11406, the last slot of the named run: 11406 − 10948 = 458, so the run holds 459
        ''' accessors, and the next number, 11407, is where GetValue begins.
        ''' </summary>
        Public Shared Function 프() As String
            Return If(kz(11406), la(11406, 0, 0))
        End Function

        ''' <summary>
        ''' frmUserRoles reads its captions by number, 0 to 92: entry n has slot 11407 + n.
        ''' </summary>
        Public Shared Function GetValue(ByVal index As Integer) As String
            ' The index is added to 11407 and the sum goes to both kz and la. Index 0 reads 11407
            ' and index 92 reads 11499, one below showProfiles. The sum is passed on unchecked, so
            ' index 93 would read 11500, the same slot as Constants.showProfiles, index −1 would
            ' read 11406, the slot of 프, and index 94 would read 11501, equal to SlotCount.
            Return If(kz(11407 + index), la(11407 + index, 0, 0))
        End Function

        ''' <summary>
        ''' frmListTradingRights reads fn.Constants.showProfiles.
        ''' </summary>
        Friend Class Constants
            ''' <summary>
            ''' Constants.showProfiles takes its slot just past GetValue's range: 11407 + 93 =
            ''' 11500, the number SlotCount's 11501 sits one above.
            ''' </summary>
            Public Shared Function showProfiles() As String
                ' Constants is nested in fn and declares neither kz nor la, so the unqualified
                ' names are looked up through the enclosing fn, just as in the accessors above,
                ' and the same If fallback applies to slot 11500.
                Return If(kz(11500), la(11500, 0, 0))
            End Function
        End Class

        ''' <summary>
        ''' One more than the highest slot of the class.
        ''' </summary>
        Private Const SlotCount As Integer = 11501
    End Class
End Namespace
