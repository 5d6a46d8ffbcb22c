' Turns a fixed table of contract field mappings into one MyContractFieldName object for each
' exchange and market pair. The constructor first runs InitializeMyContractFieldCollection, which
' fills the flat mobjContractColl list with rows. Each row holds two numbers, a common name and a
' column name or literal. GetValues then walks that list and, for each row's ExchangeID and
' MarketID, asks GetValuesNew to build the object by reflection. GetValuesNew matches property
' names to common names without regard to case. The finished objects go into
' mobjMyContractInfoNameColl, which callers read through MyContractInfoNameColl or
' GetMyContractFieldNames.
Imports System.Diagnostics
Imports Finisar.SQLite
Imports System.Linq


''' <summary>
''' The attribute covers both fields, so MyContractFieldNameColl and ContractField must also be
''' serializable for a binary serialization of this controller to succeed.
''' </summary>
<Serializable()>
Public Class MyContractFieldController

    ''' <summary>
    ''' Holds the MyContractFieldName objects that GetValues adds under their exchange and market
    ''' ids. The shown code fills it only during construction and only reads it after that.
    ''' </summary>
    Private mobjMyContractInfoNameColl As New MyContractFieldNameColl
    ''' <summary>
    ''' Public, so outside code can change the rows. A change made after construction does not reach
    ''' the MyContractFieldName objects already built from it.
    ''' </summary>
    Public mobjContractColl As List(Of ContractField)
    ''' <summary>
    ''' The order matters. GetValues reads mobjContractColl, which stays Nothing until
    ''' InitializeMyContractFieldCollection assigns it. With the calls swapped, GetValues would find
    ''' no list and the name collection would stay empty.
    ''' </summary>
    Sub New()
        InitializeMyContractFieldCollection()
        GetValues()
    End Sub

    ''' <summary>
    ''' Runs the same two steps, in the same order, as the parameterless constructor, so both
    ''' constructors produce identical mappings.
    ''' </summary>
    Sub New(ByVal pobjConn As SQLiteConnection)
        InitializeMyContractFieldCollection()
        GetValues()
    End Sub

    ''' <summary>
    ''' Returns the field's own collection object, not a copy, so callers see every entry GetValues
    ''' added and share it with GetMyContractFieldNames.
    ''' </summary>
    Public ReadOnly Property MyContractInfoNameColl() As MyContractFieldNameColl
        Get
            Return mobjMyContractInfoNameColl
        End Get
    End Property

    ''' <summary>
    ''' Projects each row of mobjContractColl to its ExchangeID and MarketID and asks GetValuesNew
    ''' to build the object for that pair. One Try covers the whole loop, so an exception from the
    ''' query or from Add stops the pairs still to come. Entries added before that point stay in the
    ''' collection.
    ''' </summary>
    Private Sub GetValues()
        ' Declared without a type so it can hold the anonymous-type element of the query. Its
        ' ExchangeId and MarketId members are resolved when the loop runs.
        Dim objExcMktId
        Dim lobjFieldName As MyContractFieldName
        Try
            If mobjContractColl IsNot Nothing Then
                ' Each element carries only the two ids. GetValuesNew rebuilds the full group of
                ' rows from mobjContractColl, not from this element.
                For Each objExcMktId In (From lobjExcMkt In mobjContractColl Select New With {lobjExcMkt.ExchangeID, lobjExcMkt.MarketID}).Distinct
                    lobjFieldName = GetValuesNew(objExcMktId.ExchangeId, objExcMktId.MarketId)
                    ' Nothing here means GetValuesNew found no rows for the pair or caught an
                    ' error while building it. Such pairs get no entry, and a later lookup for
                    ' them goes to MyContractFieldNameColl.Item with nothing stored.
                    If lobjFieldName IsNot Nothing Then
                        mobjMyContractInfoNameColl.Add(objExcMktId.ExchangeId, objExcMktId.MarketId, lobjFieldName)
                    End If
                Next
            End If
        Catch ex As Exception
            ' Only the message reaches the trace. The exception is not rethrown, so the
            ' constructor still completes.
            Trace.WriteLine("Error While GetValues For MyContractFieldNameColl : " + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one MyContractFieldName for a single pair. It first gathers the pair's rows into a
    ''' table keyed by upper-cased CommonName. It then sets each property of the new object to the
    ''' ActualName whose key equals the upper-cased property name. Returns Nothing when no row has
    ''' the pair, or when an error outside the per-property Try is caught.
    ''' </summary>
    Private Function GetValuesNew(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As MyContractFieldName
        Try
            ' The query is deferred: the Where runs only when the For Each below enumerates it. An
            ' error in the filter therefore surfaces inside that loop and lands in the outer
            ' Catch.
            Dim lcolcontractField As IEnumerable(Of ContractField) = _
            From cust In mobjContractColl _
            Where cust.ExchangeID = pintExchangeId And cust.MarketID = pintMarketId _
            Select cust
            If lcolcontractField IsNot Nothing Then
                ' Created before it is known whether any row matched. It is thrown away below when
                ' none did.
                Dim lobjconfnameVal As MyContractFieldName = New MyContractFieldName
                ' Keys are upper-cased common names and values are the column names or literals.
                ' For the (2,2) rows, key TABLENAME maps to Contracts and key SERIES maps to 0.
                Dim List As New Hashtable
                ' Records whether the pair had at least one row. This flag is what separates an
                ' empty group from a filled one further down.
                Dim lblnfilled As Boolean = False
                ' Asks for static and instance, public and non-public properties, so hidden or
                ' shared properties of MyContractFieldName are candidates for assignment as well
                ' as public instance ones.
                Dim objListProperties() As Reflection.PropertyInfo = lobjconfnameVal.GetType.GetProperties(Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public)
                For Each Val As ContractField In lcolcontractField
                    ' Hashtable.Add throws on a repeated key, and upper-casing makes Name and NAME
                    ' the same key. Two rows in one group whose common names differ only in case
                    ' would send control to the outer Catch, and the group would yield Nothing.
                    ' Repeated values are fine: the (2,4) rows map both Symbol and Name to the
                    ' same column.
                    List.Add(UCase(Val.CommonName), Val.ActualName)
                    lblnfilled = True
                Next
                ' A pair with no rows returns Nothing rather than an object whose properties were
                ' never set, and GetValues then leaves it out.
                If lblnfilled Then
                    For lintCount As Integer = 0 To objListProperties.Length - 1
                        ' Each assignment has its own Try. A property that cannot take the value,
                        ' such as a read-only one or one of a non-matching type, is logged and
                        ' skipped while the remaining properties are still set.
                        Try
                            Dim objListProperty As Reflection.PropertyInfo = objListProperties(lintCount)
                            ' The Hashtable indexer returns Nothing for a missing key, so a
                            ' property with no matching common name is set to Nothing rather than
                            ' skipped. A property named Series picks up the SERIES row because
                            ' both sides are upper-cased. For the groups built by the last loop of
                            ' InitializeMyContractFieldCollection, InstrumentName, ExpiryDate and
                            ' OptionType find no key and receive Nothing this way.
                            objListProperty.SetValue(lobjconfnameVal, List(UCase(objListProperty.Name)), Nothing)
                        Catch ex As Exception
                            ' The trace line gives the exception message but not the property
                            ' name, so the failing property has to be found from the message
                            ' alone.
                            Trace.WriteLine("Error in GetValues : " & ex.Message)
                        End Try
                    Next
                    ' Set after the loop, so anything the reflection pass wrote to properties with
                    ' these names is replaced by the actual pair being built.
                    lobjconfnameVal.ExchangeId = pintExchangeId
                    lobjconfnameVal.MarketId = pintMarketId
                Else
                    lobjconfnameVal = Nothing
                End If
                Return lobjconfnameVal
            End If
        Catch ex As Exception
            ' Failures outside the per-property Try end here, such as a repeated key at List.Add
            ' or an error while enumerating the query. Control then falls through to the Return
            ' Nothing below.
            Trace.WriteLine("Error while GetValuesNew: " & ex.Message)
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Looks the pair up in the collection built at construction, so the result reflects
    ''' mobjContractColl as it stood then. What comes back for a pair that was never added is
    ''' decided by MyContractFieldNameColl.Item.
    ''' </summary>
    Public Function GetMyContractFieldNames(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As MyContractFieldName
        Return mobjMyContractInfoNameColl.Item(pintExchangeId, pintMarketId)
    End Function

    ''' <summary>
    ''' Replaces mobjContractColl with a new list and fills it with hard-coded rows, one block per
    ''' pair of leading numbers. Within a block, each common name must appear once, because
    ''' GetValuesNew keys them in a Hashtable. A new common name has an effect only if
    ''' MyContractFieldName has a property of the same name, ignoring case.
    ''' </summary>
    Private Sub InitializeMyContractFieldCollection()
        Try
            ' Assigned before any Add, so if a later Add throws, GetValues still finds the rows
            ' added so far instead of Nothing.
            mobjContractColl = New List(Of ContractField)

            ' Each block from here through the (1,10) block lists the same eighteen common names
            ' in this order, from TableName to Denominator. The (1,8) and (1,9) blocks add a
            ' nineteenth, Standard.
            mobjContractColl.Add(New ContractField(2, 2, "TableName", "Contracts"))
            mobjContractColl.Add(New ContractField(2, 2, "ID", "NCNID"))
            mobjContractColl.Add(New ContractField(2, 2, "Token", "NCNTOKEN"))
            mobjContractColl.Add(New ContractField(2, 2, "InstrumentName", "NCNINSTRUMENTNAME"))
            mobjContractColl.Add(New ContractField(2, 2, "Symbol", "NCNSYMBOL"))
            mobjContractColl.Add(New ContractField(2, 2, "ExpiryDate", "NCNEXPIRYDATE"))
            mobjContractColl.Add(New ContractField(2, 2, "StrikePrice", "NCNSTRIKEPRICE"))
            mobjContractColl.Add(New ContractField(2, 2, "OptionType", "NCNOPTIONTYPE"))
            ' Some rows carry a literal such as 0 or -999 instead of a column name. GetValuesNew
            ' copies that string onto the property unchanged, with no special handling.
            mobjContractColl.Add(New ContractField(2, 2, "SERIES", "0"))
            mobjContractColl.Add(New ContractField(2, 2, "DisplayExpiryDate", "DisplayExpiryDate"))
            mobjContractColl.Add(New ContractField(2, 2, "BoardLotQuantity", "NCNBoardLotQuantity"))
            mobjContractColl.Add(New ContractField(2, 2, "TickSize", "NCNTickSize"))
            mobjContractColl.Add(New ContractField(2, 2, "Name", "NCNName"))
            mobjContractColl.Add(New ContractField(2, 2, "PQFactor", "0"))
            mobjContractColl.Add(New ContractField(2, 2, "TradingUnit", "0"))
            mobjContractColl.Add(New ContractField(2, 2, "SequenceId", "NCNSequenceId"))
            mobjContractColl.Add(New ContractField(2, 2, "Numerator", "-999"))
            mobjContractColl.Add(New ContractField(2, 2, "Denominator", "-999"))

            ' A block may repeat a common name used by other blocks. Only the pair of leading
            ' numbers separates the groups when GetValuesNew filters.
            mobjContractColl.Add(New ContractField(1, 2, "TableName", "ZalvitroContracts"))
            mobjContractColl.Add(New ContractField(1, 2, "ID", "BCNID"))
            mobjContractColl.Add(New ContractField(1, 2, "Token", "BCNTOKEN"))
            mobjContractColl.Add(New ContractField(1, 2, "InstrumentName", "BCNINSTRUMENTTYPE"))
            mobjContractColl.Add(New ContractField(1, 2, "Symbol", "BCNASSETCODE"))
            mobjContractColl.Add(New ContractField(1, 2, "ExpiryDate", "BCNEXPIRYDATE"))
            mobjContractColl.Add(New ContractField(1, 2, "StrikePrice", "BCNSTRIKEPRICE"))
            mobjContractColl.Add(New ContractField(1, 2, "OptionType", "BCNOPTIONSTYLE"))
            mobjContractColl.Add(New ContractField(1, 2, "SERIES", "BCNSERIESNAME "))
            mobjContractColl.Add(New ContractField(1, 2, "DisplayExpiryDate", "BCNDisplayExpiryDate"))
            mobjContractColl.Add(New ContractField(1, 2, "BoardLotQuantity", "BCNMarketLot"))
            mobjContractColl.Add(New ContractField(1, 2, "TickSize", "BCNTickSize"))
            mobjContractColl.Add(New ContractField(1, 2, "Name", "BCNSeriesName"))
            mobjContractColl.Add(New ContractField(1, 2, "PQFactor", "BCNPQFactor"))
            mobjContractColl.Add(New ContractField(1, 2, "TradingUnit", "BCNPRODUCTTYPE"))
            mobjContractColl.Add(New ContractField(1, 2, "SequenceId", "BCNSequenceId"))
            mobjContractColl.Add(New ContractField(1, 2, "Numerator", "-999"))
            mobjContractColl.Add(New ContractField(1, 2, "Denominator", "-999"))

            mobjContractColl.Add(New ContractField(1, 4, "TableName", "NTACurrencyContracts"))
            mobjContractColl.Add(New ContractField(1, 4, "ID", "NTACCID"))
            mobjContractColl.Add(New ContractField(1, 4, "Token", "NTACCTOKEN"))
            mobjContractColl.Add(New ContractField(1, 4, "InstrumentName", "NTACCINSTRUMENTTYPE"))
            mobjContractColl.Add(New ContractField(1, 4, "Symbol", "NTACCASSETCODE"))
            mobjContractColl.Add(New ContractField(1, 4, "ExpiryDate", "NTACCEXPIRYDATE"))
            mobjContractColl.Add(New ContractField(1, 4, "StrikePrice", "NTACCSTRIKEPRICE"))
            mobjContractColl.Add(New ContractField(1, 4, "OptionType", "NTACCOPTIONSTYLE"))
            mobjContractColl.Add(New ContractField(1, 4, "SERIES", "NTACCSERIESNAME "))
            mobjContractColl.Add(New ContractField(1, 4, "DisplayExpiryDate", "NTACCDisplayExpiryDate"))
            mobjContractColl.Add(New ContractField(1, 4, "BoardLotQuantity", "NTACCMarketLot"))
            mobjContractColl.Add(New ContractField(1, 4, "TickSize", "NTACCTickSize"))
            mobjContractColl.Add(New ContractField(1, 4, "Name", "NTACCSeriesName"))
            mobjContractColl.Add(New ContractField(1, 4, "PQFactor", "NTACCPQFactor"))
            mobjContractColl.Add(New ContractField(1, 4, "TradingUnit", "NTACCPRODUCTTYPE"))
            mobjContractColl.Add(New ContractField(1, 4, "SequenceId", "NTACCSequenceId"))
            mobjContractColl.Add(New ContractField(1, 4, "Numerator", "-999"))
            mobjContractColl.Add(New ContractField(1, 4, "Denominator", "-999"))

            ' The blank line below does not split the block; rows are grouped only by their
            ' leading numbers, not by position in the list.
            mobjContractColl.Add(New ContractField(5, 3, "TableName", "MCXContracts"))
            mobjContractColl.Add(New ContractField(5, 3, "ID", "MCID"))
            mobjContractColl.Add(New ContractField(5, 3, "Token", "MCTOKEN"))

            mobjContractColl.Add(New ContractField(5, 3, "InstrumentName", "MCINSTRUMENTNAME"))
            mobjContractColl.Add(New ContractField(5, 3, "Symbol", "MCCONTRACTCODE"))
            mobjContractColl.Add(New ContractField(5, 3, "ExpiryDate", "MCEXPIRYDATE"))
            mobjContractColl.Add(New ContractField(5, 3, "StrikePrice", "MCSTRIKEPRICE"))
            mobjContractColl.Add(New ContractField(5, 3, "OptionType", "MCOPTIONTYPE"))
            mobjContractColl.Add(New ContractField(5, 3, "SERIES", "0"))
            mobjContractColl.Add(New ContractField(5, 3, "DisplayExpiryDate", "MCDisplayExpiryDate"))
            mobjContractColl.Add(New ContractField(5, 3, "BoardLotQuantity", "MCBoardLot"))
            mobjContractColl.Add(New ContractField(5, 3, "TickSize", "MCPriceTick"))
            mobjContractColl.Add(New ContractField(5, 3, "Name", "MCContractCode"))
            mobjContractColl.Add(New ContractField(5, 3, "PQFactor", "MCPQFactor"))
            mobjContractColl.Add(New ContractField(5, 3, "TradingUnit", "MCTradingUnit"))
            mobjContractColl.Add(New ContractField(5, 3, "SequenceId", "MCSequenceId"))
            mobjContractColl.Add(New ContractField(5, 3, "Numerator", "MCGeneralNumerator"))
            mobjContractColl.Add(New ContractField(5, 3, "Denominator", "MCGeneralDenominator"))

            mobjContractColl.Add(New ContractField(5, 4, "TableName", "MCXCurrencyContracts"))
            mobjContractColl.Add(New ContractField(5, 4, "ID", "MCCID"))
            mobjContractColl.Add(New ContractField(5, 4, "Token", "MCCTOKEN"))

            mobjContractColl.Add(New ContractField(5, 4, "InstrumentName", "MCCINSTRUMENTNAME"))
            mobjContractColl.Add(New ContractField(5, 4, "Symbol", "MCCCONTRACTCODE"))
            mobjContractColl.Add(New ContractField(5, 4, "ExpiryDate", "MCCEXPIRYDATE"))
            mobjContractColl.Add(New ContractField(5, 4, "StrikePrice", "MCCSTRIKEPRICE"))
            mobjContractColl.Add(New ContractField(5, 4, "OptionType", "MCCOPTIONTYPE"))
            mobjContractColl.Add(New ContractField(5, 4, "SERIES", "0"))
            mobjContractColl.Add(New ContractField(5, 4, "DisplayExpiryDate", "MCCDisplayExpiryDate"))
            mobjContractColl.Add(New ContractField(5, 4, "BoardLotQuantity", "MCCBoardLot"))
            mobjContractColl.Add(New ContractField(5, 4, "TickSize", "MCCPriceTick"))
            mobjContractColl.Add(New ContractField(5, 4, "Name", "MCCContractCode"))
            mobjContractColl.Add(New ContractField(5, 4, "PQFactor", "MCCPQFactor"))
            mobjContractColl.Add(New ContractField(5, 4, "TradingUnit", "0"))
            mobjContractColl.Add(New ContractField(5, 4, "SequenceId", "MCCSequenceId"))
            mobjContractColl.Add(New ContractField(5, 4, "Numerator", "-999"))
            mobjContractColl.Add(New ContractField(5, 4, "Denominator", "-999"))

            mobjContractColl.Add(New ContractField(3, 3, "TableName", "NCDEXContracts"))
            mobjContractColl.Add(New ContractField(3, 3, "ID", "NCDID"))
            mobjContractColl.Add(New ContractField(3, 3, "Token", "NCDTOKEN"))
            mobjContractColl.Add(New ContractField(3, 3, "InstrumentName", "NCDINSTRUMENTNAME"))
            mobjContractColl.Add(New ContractField(3, 3, "Symbol", "NCDSYMBOL"))
            mobjContractColl.Add(New ContractField(3, 3, "ExpiryDate", "NCDEXPIRYDATE"))
            mobjContractColl.Add(New ContractField(3, 3, "StrikePrice", "NCDSTRIKEPRICE"))
            mobjContractColl.Add(New ContractField(3, 3, "OptionType", "NCDOPTIONTYPE"))
            mobjContractColl.Add(New ContractField(3, 3, "SERIES", "0"))
            mobjContractColl.Add(New ContractField(3, 3, "DisplayExpiryDate", "NCDDisplayExpiryDate"))
            mobjContractColl.Add(New ContractField(3, 3, "BoardLotQuantity", "NCDBoardLotQuantity"))
            mobjContractColl.Add(New ContractField(3, 3, "TickSize", "NCDTickSize"))
            mobjContractColl.Add(New ContractField(3, 3, "Name", "NCDName"))
            mobjContractColl.Add(New ContractField(3, 3, "PQFactor", "0"))
            mobjContractColl.Add(New ContractField(3, 3, "TradingUnit", "0"))
            mobjContractColl.Add(New ContractField(3, 3, "SequenceId", "NCDSequenceId"))
            mobjContractColl.Add(New ContractField(3, 3, "Numerator", "NCDPriceNumerator"))
            mobjContractColl.Add(New ContractField(3, 3, "Denominator", "NCDPriceDenominator"))

            mobjContractColl.Add(New ContractField(4, 3, "TableName", "NMCEContracts"))
            mobjContractColl.Add(New ContractField(4, 3, "ID", "NMID"))
            mobjContractColl.Add(New ContractField(4, 3, "Token", "NMTOKEN"))
            mobjContractColl.Add(New ContractField(4, 3, "InstrumentName", "NMINSTRUMENTTYPE"))
            mobjContractColl.Add(New ContractField(4, 3, "Symbol", "NMASSETCODE"))
            mobjContractColl.Add(New ContractField(4, 3, "ExpiryDate", "NMEXPIRYDATE"))
            mobjContractColl.Add(New ContractField(4, 3, "StrikePrice", "NMSTRIKEPRICE"))
            mobjContractColl.Add(New ContractField(4, 3, "OptionType", "NMOPTIONSTYLE"))
            mobjContractColl.Add(New ContractField(4, 3, "SERIES", "0"))
            mobjContractColl.Add(New ContractField(4, 3, "DisplayExpiryDate", "NMDisplayExpiryDate"))
            mobjContractColl.Add(New ContractField(4, 3, "BoardLotQuantity", "NMMarketLot"))
            mobjContractColl.Add(New ContractField(4, 3, "TickSize", "NMTickSize"))
            mobjContractColl.Add(New ContractField(4, 3, "Name", "NMSeriesName"))
            mobjContractColl.Add(New ContractField(4, 3, "PQFactor", "NMPQFactor"))
            mobjContractColl.Add(New ContractField(4, 3, "TradingUnit", "NMTradingUnit"))
            mobjContractColl.Add(New ContractField(4, 3, "SequenceId", "NMSequenceId"))
            mobjContractColl.Add(New ContractField(4, 3, "Numerator", "-999"))
            mobjContractColl.Add(New ContractField(4, 3, "Denominator", "-999"))

            mobjContractColl.Add(New ContractField(2, 4, "TableName", "NseCurrencyContracts"))
            mobjContractColl.Add(New ContractField(2, 4, "ID", "NCCID"))
            mobjContractColl.Add(New ContractField(2, 4, "Token", "NCCCONTRACTTOKEN"))
            mobjContractColl.Add(New ContractField(2, 4, "InstrumentName", "NCCINSTRUMENT"))
            mobjContractColl.Add(New ContractField(2, 4, "Symbol", "NCCSYMBOL"))
            mobjContractColl.Add(New ContractField(2, 4, "ExpiryDate", "NCCEXPIRYDATE"))
            mobjContractColl.Add(New ContractField(2, 4, "StrikePrice", "NCCSTRIKEPRICE"))
            mobjContractColl.Add(New ContractField(2, 4, "OptionType", "NCCOPTIONTYPE"))
            mobjContractColl.Add(New ContractField(2, 4, "SERIES", "0"))
            mobjContractColl.Add(New ContractField(2, 4, "DisplayExpiryDate", "NCCDisplayExpiryDate"))
            mobjContractColl.Add(New ContractField(2, 4, "BoardLotQuantity", "NCCBoardLotQty"))
            mobjContractColl.Add(New ContractField(2, 4, "TickSize", "NCCTICKSIZE"))
            mobjContractColl.Add(New ContractField(2, 4, "Name", "NCCSYMBOL"))
            mobjContractColl.Add(New ContractField(2, 4, "PQFactor", "0"))
            mobjContractColl.Add(New ContractField(2, 4, "TradingUnit", "0"))
            mobjContractColl.Add(New ContractField(2, 4, "SequenceId", "NCCSequenceId"))
            mobjContractColl.Add(New ContractField(2, 4, "Numerator", "-999"))
            mobjContractColl.Add(New ContractField(2, 4, "Denominator", "-999"))

            mobjContractColl.Add(New ContractField(8, 3, "TableName", "DGCXContracts"))
            mobjContractColl.Add(New ContractField(8, 3, "ID", "DGCXID"))
            mobjContractColl.Add(New ContractField(8, 3, "Token", "DGCXOrderbookId"))
            mobjContractColl.Add(New ContractField(8, 3, "InstrumentName", "DGCXInstrument"))
            mobjContractColl.Add(New ContractField(8, 3, "Symbol", "DGCXContractIdentifire"))
            mobjContractColl.Add(New ContractField(8, 3, "ExpiryDate", "DGCXIntExpiryDate"))
            mobjContractColl.Add(New ContractField(8, 3, "StrikePrice", "DGCXStrikePrice"))
            mobjContractColl.Add(New ContractField(8, 3, "OptionType", "DGCXOptionType"))
            mobjContractColl.Add(New ContractField(8, 3, "SERIES", "0"))
            mobjContractColl.Add(New ContractField(8, 3, "DisplayExpiryDate", "DGCXDisplayExpiryDate"))
            mobjContractColl.Add(New ContractField(8, 3, "BoardLotQuantity", "DGCXTradablelot"))
            mobjContractColl.Add(New ContractField(8, 3, "TickSize", "DGCXPriceTick"))
            mobjContractColl.Add(New ContractField(8, 3, "Name", "DGCXSegmentName"))
            mobjContractColl.Add(New ContractField(8, 3, "PQFactor", "0"))
            mobjContractColl.Add(New ContractField(8, 3, "TradingUnit", "0"))
            mobjContractColl.Add(New ContractField(8, 3, "SequenceId", "DGCXSequenceId"))
            mobjContractColl.Add(New ContractField(8, 3, "Numerator", "-999"))
            mobjContractColl.Add(New ContractField(8, 3, "Denominator", "-999"))

            mobjContractColl.Add(New ContractField(7, 4, "TableName", "ZalvitroCurrencyContracts"))
            mobjContractColl.Add(New ContractField(7, 4, "ID", "BCCID"))
            mobjContractColl.Add(New ContractField(7, 4, "Token", "BCCTOKEN"))
            mobjContractColl.Add(New ContractField(7, 4, "InstrumentName", "BCCINSTRUMENTTYPE"))
            mobjContractColl.Add(New ContractField(7, 4, "Symbol", "BCCASSETCODE"))
            mobjContractColl.Add(New ContractField(7, 4, "ExpiryDate", "BCCEXPIRYDATE"))
            mobjContractColl.Add(New ContractField(7, 4, "StrikePrice", "BCCSTRIKEPRICE"))
            mobjContractColl.Add(New ContractField(7, 4, "OptionType", "BCCOPTIONSTYLE"))
            mobjContractColl.Add(New ContractField(7, 4, "SERIES", "BCCSERIESNAME "))
            mobjContractColl.Add(New ContractField(7, 4, "DisplayExpiryDate", "BCCDisplayExpiryDate"))
            mobjContractColl.Add(New ContractField(7, 4, "BoardLotQuantity", "BCCMarketLot"))
            mobjContractColl.Add(New ContractField(7, 4, "TickSize", "BCCTickSize"))
            mobjContractColl.Add(New ContractField(7, 4, "Name", "BCCSeriesName"))
            mobjContractColl.Add(New ContractField(7, 4, "PQFactor", "BCCPQFactor"))
            mobjContractColl.Add(New ContractField(7, 4, "TradingUnit", "0"))
            mobjContractColl.Add(New ContractField(7, 4, "SequenceId", "BCCSequenceId"))
            mobjContractColl.Add(New ContractField(7, 4, "Numerator", "-999"))
            mobjContractColl.Add(New ContractField(7, 4, "Denominator", "-999"))

            mobjContractColl.Add(New ContractField(1, 6, "TableName", "SLBContracts"))
            mobjContractColl.Add(New ContractField(1, 6, "ID", "SCID"))
            mobjContractColl.Add(New ContractField(1, 6, "Token", "SCScripCode"))
            mobjContractColl.Add(New ContractField(1, 6, "InstrumentName", "SCInstrumentName"))
            mobjContractColl.Add(New ContractField(1, 6, "Symbol", "SCScripId"))
            mobjContractColl.Add(New ContractField(1, 6, "ExpiryDate", "SCLongExpiryDate"))
            mobjContractColl.Add(New ContractField(1, 6, "StrikePrice", "SCStrikePrice"))
            mobjContractColl.Add(New ContractField(1, 6, "OptionType", "SCOptionType"))
            mobjContractColl.Add(New ContractField(1, 6, "SERIES", "SCScripStatus"))
            mobjContractColl.Add(New ContractField(1, 6, "DisplayExpiryDate", "SCDisplayExpiryDate"))
            mobjContractColl.Add(New ContractField(1, 6, "BoardLotQuantity", "SCMarketLot"))
            mobjContractColl.Add(New ContractField(1, 6, "TickSize", "SCTickSize"))
            mobjContractColl.Add(New ContractField(1, 6, "Name", "SCProductCode"))
            mobjContractColl.Add(New ContractField(1, 6, "PQFactor", "SCNoOfDays"))
            mobjContractColl.Add(New ContractField(1, 6, "TradingUnit", "0"))
            mobjContractColl.Add(New ContractField(1, 6, "SequenceId", "SCProductId"))
            mobjContractColl.Add(New ContractField(1, 6, "Numerator", "-999"))
            mobjContractColl.Add(New ContractField(1, 6, "Denominator", "-999"))
            '******WDM address mapping
            mobjContractColl.Add(New ContractField(1, 8, "TableName", "WDMContracts"))
            ' Token and SequenceId both map to the same column here, as do Symbol and Name. Only
            ' keys have to be unique within a group, not values.
            mobjContractColl.Add(New ContractField(1, 8, "ID", "WDMID"))
            mobjContractColl.Add(New ContractField(1, 8, "Token", "WDMScriptCode"))
            mobjContractColl.Add(New ContractField(1, 8, "InstrumentName", "WDMInstrumentName"))
            mobjContractColl.Add(New ContractField(1, 8, "Symbol", "WDMSymbol"))
            mobjContractColl.Add(New ContractField(1, 8, "ExpiryDate", "WDMLongExpiryDate"))
            mobjContractColl.Add(New ContractField(1, 8, "StrikePrice", "WDMStrikePrice"))
            mobjContractColl.Add(New ContractField(1, 8, "OptionType", "WDMOptionType"))
            mobjContractColl.Add(New ContractField(1, 8, "SERIES", "SCSegment"))
            mobjContractColl.Add(New ContractField(1, 8, "DisplayExpiryDate", "WDMDisplayExpiryDate"))
            mobjContractColl.Add(New ContractField(1, 8, "BoardLotQuantity", "WDMMarketLot"))
            mobjContractColl.Add(New ContractField(1, 8, "TickSize", "WDMTickSize"))
            mobjContractColl.Add(New ContractField(1, 8, "Name", "WDMSymbol"))
            mobjContractColl.Add(New ContractField(1, 8, "PQFactor", "WDMAccruedIntrest"))
            mobjContractColl.Add(New ContractField(1, 8, "TradingUnit", "WDMFaceValue"))
            mobjContractColl.Add(New ContractField(1, 8, "SequenceId", "WDMScriptCode"))
            mobjContractColl.Add(New ContractField(1, 8, "Numerator", "-999"))
            mobjContractColl.Add(New ContractField(1, 8, "Denominator", "-999"))
            ' Only this block and the (1,9) block add a Standard row. Only their
            ' MyContractFieldName objects get a value for a property of that name; every other
            ' group has it set to Nothing.
            mobjContractColl.Add(New ContractField(1, 8, "Standard", "WDMStandard"))

            '******WDM address mapping
            mobjContractColl.Add(New ContractField(1, 9, "TableName", "WDMContractsT0"))
            ' Matches the (1,8) block row for row except for TableName, so both groups resolve to
            ' the same column names apart from the table.
            mobjContractColl.Add(New ContractField(1, 9, "ID", "WDMID"))
            mobjContractColl.Add(New ContractField(1, 9, "Token", "WDMScriptCode"))
            mobjContractColl.Add(New ContractField(1, 9, "InstrumentName", "WDMInstrumentName"))
            mobjContractColl.Add(New ContractField(1, 9, "Symbol", "WDMSymbol"))
            mobjContractColl.Add(New ContractField(1, 9, "ExpiryDate", "WDMLongExpiryDate"))
            mobjContractColl.Add(New ContractField(1, 9, "StrikePrice", "WDMStrikePrice"))
            mobjContractColl.Add(New ContractField(1, 9, "OptionType", "WDMOptionType"))
            mobjContractColl.Add(New ContractField(1, 9, "SERIES", "SCSegment"))
            mobjContractColl.Add(New ContractField(1, 9, "DisplayExpiryDate", "WDMDisplayExpiryDate"))
            mobjContractColl.Add(New ContractField(1, 9, "BoardLotQuantity", "WDMMarketLot"))
            mobjContractColl.Add(New ContractField(1, 9, "TickSize", "WDMTickSize"))
            mobjContractColl.Add(New ContractField(1, 9, "Name", "WDMSymbol"))
            mobjContractColl.Add(New ContractField(1, 9, "PQFactor", "WDMAccruedIntrest"))
            mobjContractColl.Add(New ContractField(1, 9, "TradingUnit", "WDMFaceValue"))
            mobjContractColl.Add(New ContractField(1, 9, "SequenceId", "WDMScriptCode"))
            mobjContractColl.Add(New ContractField(1, 9, "Numerator", "-999"))
            mobjContractColl.Add(New ContractField(1, 9, "Denominator", "-999"))
            mobjContractColl.Add(New ContractField(1, 9, "Standard", "WDMStandard"))


            'ITP Changes

            mobjContractColl.Add(New ContractField(1, 10, "TableName", "ITPContracts"))
            ' A standard eighteen-row block with no Standard row, so this group's Standard
            ' property, if present, is set to Nothing.
            mobjContractColl.Add(New ContractField(1, 10, "ID", "ITPID"))
            mobjContractColl.Add(New ContractField(1, 10, "Token", "ITPScripCode"))
            mobjContractColl.Add(New ContractField(1, 10, "InstrumentName", "ITPInstrumenName"))
            mobjContractColl.Add(New ContractField(1, 10, "Symbol", "ITPScripID"))
            mobjContractColl.Add(New ContractField(1, 10, "ExpiryDate", "ITPExpiryDate"))
            mobjContractColl.Add(New ContractField(1, 10, "StrikePrice", "ITPStrikePrice"))
            mobjContractColl.Add(New ContractField(1, 10, "OptionType", "ITPOptionType"))
            mobjContractColl.Add(New ContractField(1, 10, "SERIES", "ITPGroupName"))
            mobjContractColl.Add(New ContractField(1, 10, "DisplayExpiryDate", "ITPDisplayExpiryDate"))
            mobjContractColl.Add(New ContractField(1, 10, "BoardLotQuantity", "ITPMarketLot"))
            mobjContractColl.Add(New ContractField(1, 10, "TickSize", "ITPTickSize"))
            mobjContractColl.Add(New ContractField(1, 10, "Name", "ITPScripName"))
            mobjContractColl.Add(New ContractField(1, 10, "PQFactor", "0"))
            mobjContractColl.Add(New ContractField(1, 10, "TradingUnit", "0"))
            mobjContractColl.Add(New ContractField(1, 10, "SequenceId", "ITPSequenceID"))
            mobjContractColl.Add(New ContractField(1, 10, "Numerator", "-999"))
            mobjContractColl.Add(New ContractField(1, 10, "Denominator", "-999"))
            'End ITP Changes

            ' The equity securities of ZALVITRO and NSE stand in one table, Securities (the columns
            ' of SecurityBean), with the ZALVITRO scrip code and the NSE token in their own columns.
            For Each lobjEquity As KeyValuePair(Of Integer, String) In {New KeyValuePair(Of Integer, String)(1, Constants.SearchConstants.PARAMSCRIPTCODE), New KeyValuePair(Of Integer, String)(2, Constants.NSESecurityBean.f_Token)}
                ' Runs once for each of the two pairs in the array, producing groups (1,1) and
                ' (2,1). The two groups differ only in the Token column. Just eight common names
                ' are added, so the other properties of these MyContractFieldName objects are left
                ' for GetValuesNew to set to Nothing.
                mobjContractColl.Add(New ContractField(lobjEquity.Key, 1, "TableName", "Securities"))
                ' Column names here come from Constants rather than from literals, so renaming a
                ' constant there changes these mappings as well.
                mobjContractColl.Add(New ContractField(lobjEquity.Key, 1, "ID", Constants.SecurityBean.f_Id))
                mobjContractColl.Add(New ContractField(lobjEquity.Key, 1, "Token", lobjEquity.Value))
                mobjContractColl.Add(New ContractField(lobjEquity.Key, 1, "Symbol", Constants.SecurityBean.f_Symbol))
                mobjContractColl.Add(New ContractField(lobjEquity.Key, 1, "SERIES", Constants.SecurityBean.f_Series))
                mobjContractColl.Add(New ContractField(lobjEquity.Key, 1, "Name", Constants.SecurityBean.f_CompanyName))
                mobjContractColl.Add(New ContractField(lobjEquity.Key, 1, "BoardLotQuantity", Constants.NSESecurityBean.f_BoardLotQuantity))
                mobjContractColl.Add(New ContractField(lobjEquity.Key, 1, "TickSize", Constants.NSESecurityBean.f_TickSize))
            Next

        Catch ex As Exception
            ' A throw part-way through leaves the rows added so far in mobjContractColl. The
            ' constructor still goes on to GetValues, which builds objects only from that partial
            ' list.
            Trace.WriteLine("Error in Initialize MyContractFieldCollection : " + ex.Message)
        End Try
    End Sub

End Class
