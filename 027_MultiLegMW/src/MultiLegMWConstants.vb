''' <summary>
''' The formula builder's pieces: the operators it inserts (the expression engine's own), the
''' bracket and variable marks, the mark around a saved formula's name, and its messages.
''' </summary>
Public NotInheritable Class MultiLegMWConstants
    ''' <summary>
    ''' Shared ReadOnly, not Const, so these four are read from Constants when MultiLegMWConstants
    ''' is first touched, and no Const can be built from them. The two brackets below are Const,
    ''' which compiles only because the Constants members they take are Const as well.
    ''' </summary>
    Public Shared ReadOnly cADD_OPERATOR As String = Constants.PLUS_OPERATOR
    Public Shared ReadOnly cSUBTRACT_OPERATOR As String = Constants.MINUS_OPERATOR
    Public Shared ReadOnly cMULTIPLY_OPERATOR As String = Constants.MULT_OPERATOR
    Public Shared ReadOnly cDIVIDE_OPERATOR As String = Constants.DIV_OPERATOR
    Public Const cOPEN_BRACKET As String = Constants.COMMA_OPERATOR
    Public Const cCLOSE_BRACKET As String = Constants.RIGHTBRACE_OPERATOR
    ''' <summary>Between a variable's leg index and its column name, e.g. "0$ZONE" (the key the builder lets through).</summary>
    Public Const cVARIABLE_SYMBOL As String = "$"
    ''' <summary>
    ''' A plain literal, unlike the round brackets above, so it does not follow a change to the
    ''' expression engine's Constants.
    ''' </summary>
    Public Const cOPEN_SQUAREBRACKET As String = "["
    Public Const cNONE As String = ""
    Public Const cFORMULA_NAME_ALRDYEXIST As String = "A formula of this name exists already."
End Class

''' <summary>
''' Two members end in ": " so that a name can be appended, and the last two are the halves of one
''' bracketed message.
''' </summary>
Public NotInheritable Class MultiLegMWErrors
    Public Const ErrorNameNotEntered As String = "Enter the formula's name."
    ''' <summary>
    ''' Followed by the column part that could not be matched; for example, "RATEX" gives "The
    ''' formula names no such column: RATEX". The next member's name differs from this one by a
    ''' single letter, so choose between them by message.
    ''' </summary>
    Public Const cErrExpressionForVariable As String = "The formula names no such column: "
    Public Const cErrorExpressiionForVariable As String = "The formula has a variable that is not leg~column: "
    ''' <summary>
    ''' Opening half of a message whose closing half is cErrorPeriodFormulaFrom. With X between them
    ''' it reads "The formula could not be read (X).", so using one without the other leaves the
    ''' bracket unmatched.
    ''' </summary>
    Public Const cErrorloadExistingData As String = "The formula could not be read ("
    Public Const cErrorPeriodFormulaFrom As String = ")."
End Class

''' <summary>
''' The names of the broadcast fields a formula can use (its variables' column part), one word
''' each, as the expression engine reads a variable.
''' </summary>
Public NotInheritable Class LinesConstants
    ''' <summary>
    ''' A variable is the leg index, then cVARIABLE_SYMBOL, then one of these words, so leg 1's rate
    ''' is "1" &amp; "$" &amp; cRATE = "1$RATE". Every value here is upper case with no spaces.
    ''' </summary>
    Public Const cZONE As String = "ZONE"
    Public Const cSECURITY As String = "SECURITY"
    Public Const cSTYPE As String = "STYPE"
    Public Const cCODE As String = "CODE"
    ''' <summary>
    ''' Its display text is GUIConstants.cPREMIUM_RATE, and GUIConstants has no cRATE, so pairing
    ''' the two classes by member name misses this field.
    ''' </summary>
    Public Const cRATE As String = "RATE"
    Public Const cSIGN As String = "SIGN"
    Public Const cOPTION_TYPE As String = "OPTION_TYPE"
    Public Const cSTRIKEPRICE As String = "STRIKEPRICE"
    Public Const cSETT_NO As String = "SETT_NO"
    Public Const cSETT_TYPE As String = "SETT_TYPE"
    Public Const cEXPIRY_DT As String = "EXPIRY_DT"
    Public Const cAUCTION_PART As String = "AUCTION_PART"
    Public Const cBOOK_TYPE As String = "BOOK_TYPE"
    Public Const cSeries As String = "SERIES"
    Public Const cINSTRUMENT As String = "INSTRUMENT"
    Public Const cPLACE As String = "PLACE"
    Public Const cAUCTION_NO As String = "AUCTION_NO"
    Public Const cPO_QUANTITY As String = "PO_QUANTITY"
    Public Const cPDC_QUANTITY As String = "PDC_QUANTITY"
    Public Const cORDER_NO As String = "ORDER_NO"
    Public Const cOPEN_QUANTITY As String = "OPEN_QUANTITY"
    Public Const cLIMIT_RATE As String = "LIMIT_RATE"
    Public Const cDISCQTY_REMAIN As String = "DISCQTY_REMAIN"
    Public Const cTRIGGER_PRICE As String = "TRIGGER_PRICE"
    Public Const cSPREAD As String = "SPREAD"
    Public Const cPlZSTATUS As String = "PLZSTATUS"
    Public Const cPOSITION As String = "POSITION"
    Public Const cNETPOSITION As String = "NETPOSITION"
    Public Const cADVOLUME As String = "ADVOLUME"
    ''' <summary>
    ''' Spelt without an underscore, while its display member is GUIConstants.cSPREAD_BID; SPREADASK
    ''' and cSPREAD_ASK differ in the same way.
    ''' </summary>
    Public Const cSPREADBID As String = "SPREADBID"
    Public Const cSPREADASK As String = "SPREADASK"
    Public Const cLegRATIO As String = "LEGRATIO"
    ''' <summary>
    ''' This member and cCHG_IN_OI have no counterpart in GUIConstants, so no display text is
    ''' declared for either.
    ''' </summary>
    Public Const cOPEN_INTEREST As String = "OPEN_INTEREST"
    Public Const cCHG_IN_OI As String = "CHG_IN_OI"
End Class

''' <summary>The texts the formula builder shows for the fields, and the property it shows.</summary>
Public NotInheritable Class GUIConstants
    ''' <summary>The display member of the builder's lists: a Column's text.</summary>
    Public Const cTEXT As String = "text"
    ''' <summary>
    ''' Each text pairs with the LinesConstants member of mostly the same name. The texts hold
    ''' spaces and mixed case, so they cannot stand in a formula as the variable's one-word column
    ''' part.
    ''' </summary>
    Public Const cZONE As String = "Zone"
    Public Const cSECURITY As String = "Security"
    Public Const cSTYPE As String = "S Type"
    Public Const cCODE As String = "Code"
    Public Const cPREMIUM_RATE As String = "Premium Rate"
    Public Const cSIGN As String = "Sign"
    Public Const cOPTION_TYPE As String = "Option Type"
    Public Const cSTRIKEPRICE As String = "Strike Price"
    Public Const cSETT_NO As String = "Sett No"
    Public Const cSETT_TYPE As String = "Sett Type"
    Public Const cEXPIRY_DT As String = "Expiry Date"
    Public Const cAUCTION_PART As String = "Auction Part"
    Public Const cBOOK_TYPE As String = "Book Type"
    Public Const cSeries As String = "Series"
    Public Const cINSTRUMENT As String = "Instrument"
    Public Const cPLACE As String = "Place"
    Public Const cAUCTION_NO As String = "Auction No"
    Public Const cPO_QUANTITY As String = "PO Quantity"
    Public Const cPDC_QUANTITY As String = "PDC Quantity"
    Public Const cORDER_NO As String = "Order No"
    Public Const cOPEN_QUANTITY As String = "Open Quantity"
    Public Const cLIMIT_RATE As String = "Limit Rate"
    Public Const cDISCQTY_REMAIN As String = "Disc Qty Remaining"
    Public Const cTRIGGER_PRICE As String = "Trigger Price"
    Public Const cSPREAD As String = "Spread"
    Public Const cPlZSTATUS As String = "PLZ Status"
    Public Const cPOSITION As String = "Position"
    Public Const cNETPOSITION As String = "Net Position"
    Public Const cADVOLUME As String = "AD Volume"
    Public Const cSPREAD_BID As String = "Spread Bid"
    Public Const cSPREAD_ASK As String = "Spread Ask"
    Public Const cLegRATIO As String = "Leg Ratio"
End Class
