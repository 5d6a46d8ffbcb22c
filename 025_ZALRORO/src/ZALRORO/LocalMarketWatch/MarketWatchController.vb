' Keeps one user's market watch in step between its SQLite store and the in-memory collections a
' screen edits. The constructor takes or opens a connection and loads every watch. For an existing
' id it also loads that watch's saved fields, user formulas and tokens. It then builds the full
' per-leg field list from the arbitrage screen definition and lays the tokens into a row-by-leg
' grid. The add, edit, save and delete methods write these collections back through MarketWatch,
' MarketWatchField and MarketWatchToken, and the field list must be built before fields are
' written.
Imports Finisar.SQLite

Namespace ZALRORO.LocalMarketWatch
Public Class MarketWatchController
    Dim mlngUserId As Long
    Dim mintMarketWatchId As Integer
    Dim mobjConnection As SQLiteConnection
    Dim mobjMarketWatch As MarketWatch
    Dim mobjMarketWatchs As MarketWatchCollection
    Dim mobjMarketWatchFields As MarketWatchFieldsCollection
    Dim mobjMarketWatchSelectedFields As MarketWatchFieldsCollection
    Dim mobjMarketWatchSelectedFormulas As MarketWatchFieldsCollection
    Dim mobjMarketWatchUserFormulas As ArrayList
    Dim mobjMarketWatchTokens As MarketWatchTokensCollection
    ''' <summary>
    ''' Token grid indexed as (row)(leg), rebuilt by GenerateMarketWatchRowWise; until then it holds
    ''' one row that is Nothing.
    ''' </summary>
    Dim mobjMarketWatchTokensRowWise(0)() As MarketWatchToken
    ''' <summary>
    ''' Formulas appended to the current mobjMarketWatchFields since GenerateMWFieldList last
    ''' rebuilt it; the rebuild clears it.
    ''' </summary>
    Dim marrAppendedFormulas As New ArrayList

    Dim mobjMarketWatchScreen As LocalDb.Screen
    Dim mobjMarketWatchFormulaScreen As LocalDb.Screen
    ''' <summary>
    ''' Not assigned anywhere in this class, so both screens receive it as Nothing.
    ''' </summary>
    Dim mobjFormulaConnection As SQLiteConnection

    Dim mobjUserDetails As Utilities.UtilitiesHelper.UtilityLoginDetails

    Private mstrCommand As String
    Private marrFieldNames() As String

    Public Sub New(ByVal plngUserId As Long, ByVal pobjConnection As SQLiteConnection, Optional ByVal pintMarketWatchId As Integer = 0)
        mlngUserId = plngUserId
        mobjConnection = pobjConnection
        mintMarketWatchId = pintMarketWatchId
        mobjUserDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
        ' The arbitrage screen supplies the field definitions behind the field list; the
        ' formula-list screen is exposed only through FormulaScreenFieldsHash.
        mobjMarketWatchScreen = New LocalDb.Screen(mlngUserId, CInt(Constants.ScreenConstants.SCREEN_ARBITRAGE_MARKET_WATCH), mobjFormulaConnection, mobjConnection)
        mobjMarketWatchFormulaScreen = New LocalDb.Screen(mlngUserId, CInt(Constants.ScreenConstants.SCREEN_LIST_FORMULA), mobjFormulaConnection, mobjConnection)
        ' The user's screen-fields database is opened only when the caller passed no connection
        ' and the user id is positive.
        If mobjConnection Is Nothing AndAlso mlngUserId > 0 Then
            Utilities.LocalDbUtility.OpenUserSpecificDatabase(mobjConnection, mlngUserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
        End If
        mobjMarketWatchs = LocalMarketWatch.MarketWatch.GetMarketWatches(mobjConnection, -1)
        ' An existing watch is loaded only with a connection, a positive user id and a positive
        ' watch id; otherwise selected fields, user formulas and tokens stay Nothing.
        If Not mobjConnection Is Nothing AndAlso mlngUserId > 0 AndAlso mintMarketWatchId > 0 Then
            mobjMarketWatch = LocalMarketWatch.MarketWatch.GetMarketWatch(mobjConnection, mintMarketWatchId)


            ' GenerateMWFieldList later looks these saved fields up by leg and screen field id.
            mobjMarketWatchSelectedFields = MarketWatchField.GetFields(mobjConnection, mintMarketWatchId, mobjMarketWatchScreen.ScreenFieldsHash)
            Dim formulaObj As New FormulaLocal(mobjConnection, mobjUserDetails.UserId)
            ' Formulas are fetched by the login details' back-office id, not by plngUserId.
            mobjMarketWatchUserFormulas = FormulaLocal.GetFormulas(mobjConnection, mobjUserDetails.UserBackOfficeId)


            mobjMarketWatchTokens = MarketWatchToken.GetTokens(mobjConnection, mintMarketWatchId)
            GenerateMarketWatchRowWise()
        End If
        ' An id of 0 means a new watch, so a blank object is created for AddMarketWatch to save. A
        ' negative id takes neither branch, so mobjMarketWatch stays Nothing and the field list is
        ' never built.
        If mintMarketWatchId = 0 Then
            mobjMarketWatch = New MarketWatch
        End If
        ' This runs last because it needs the watch's leg count and the selected fields loaded
        ' above.
        GenerateMWFieldList()
    End Sub

    Public Property MarketWatchCollection() As MarketWatchCollection
        Get
            Return mobjMarketWatchs
        End Get
        Set(ByVal Value As MarketWatchCollection)
            mobjMarketWatchs = Value
        End Set
    End Property

    Public ReadOnly Property MarketWatch() As MarketWatch
        Get
            Return mobjMarketWatch
        End Get
    End Property
    ''' <summary>
    ''' The full list of every screen field for every leg, with saved ones marked Selected;
    ''' MarketWatchSelectedFields holds only the stored rows.
    ''' </summary>
    Public ReadOnly Property MarketWatchFields() As MarketWatchFieldsCollection
        Get
            Return mobjMarketWatchFields
        End Get
    End Property
    Public ReadOnly Property MarketWatchSelectedFields() As MarketWatchFieldsCollection
        Get
            Return mobjMarketWatchSelectedFields
        End Get
    End Property
    Public Property MarketWatchSelectedFormulas() As MarketWatchFieldsCollection
        Get
            Return mobjMarketWatchSelectedFormulas
        End Get
        Set(ByVal Value As MarketWatchFieldsCollection)
            mobjMarketWatchSelectedFormulas = Value
        End Set
    End Property
    Public Property MarketWatchUserFormulas() As ArrayList
        Get
            Return mobjMarketWatchUserFormulas
        End Get
        Set(ByVal Value As ArrayList)
            mobjMarketWatchUserFormulas = Value
        End Set
    End Property
    Public Property MarketWatchTokens() As MarketWatchTokensCollection
        Get
            Return mobjMarketWatchTokens
        End Get
        Set(ByVal Value As MarketWatchTokensCollection)
            mobjMarketWatchTokens = Value
        End Set
    End Property
    Public ReadOnly Property ScreenFieldsHash() As Hashtable
        Get
            Return mobjMarketWatchScreen.ScreenFieldsHash
        End Get
    End Property
    Public ReadOnly Property FormulaScreenFieldsHash() As Hashtable
        Get
            Return mobjMarketWatchFormulaScreen.ScreenFieldsHash
        End Get
    End Property
    Public ReadOnly Property ScreenFieldsArray() As ArrayList
        Get
            Return mobjMarketWatchScreen.ScreenFieldsArray
        End Get
    End Property
    ''' <summary>
    ''' Becomes Nothing after DeleteMarketWatch removes this controller's own watch.
    ''' </summary>
    Public ReadOnly Property MWTokensRowWise() As MarketWatchToken()()
        Get
            Return mobjMarketWatchTokensRowWise
        End Get
    End Property
    ''' <summary>
    ''' Saves a new watch and returns False for a controller built with a nonzero id. The steps run
    ''' in order and stop at the first failure, and earlier writes stay in place. The result is True
    ''' once the record and selected fields are added and the tokens are either absent or added.
    ''' </summary>
    Public Function AddMarketWatch() As Boolean

        If mintMarketWatchId = 0 Then

            If LocalMarketWatch.MarketWatch.AddMarketWatch(mobjConnection, mobjMarketWatch) Then
                ' Formulas are appended before the id is stamped, so they carry the watch id too
                ' and are saved if flagged Selected.
                AddSelectedFormulas()
                AddSelectedMarketWatchID()
                ' Only fields flagged Selected are inserted, whereas EditMarketWatch passes the
                ' whole list.
                If MarketWatchField.AddFields(mobjConnection, GetSelectedFields, True) Then

                    If mobjMarketWatchTokens Is Nothing Then
                        Return True
                    Else
                        If (MarketWatchToken.AddTokens(mobjConnection, mobjMarketWatchTokens)) Then
                            Return True
                        End If
                    End If
                End If
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Appends to the full field list, which must already be built. A formula already appended
    ''' since the list was last built is not appended again.
    ''' </summary>
    Private Sub AddSelectedFormulas()
        If Not mobjMarketWatchSelectedFormulas Is Nothing AndAlso mobjMarketWatchSelectedFormulas.Count > 0 Then
            For intCount As Integer = 0 To mobjMarketWatchSelectedFormulas.Count - 1
                If Not marrAppendedFormulas.Contains(mobjMarketWatchSelectedFormulas.Item(intCount)) Then
                    mobjMarketWatchFields.Add(mobjMarketWatchSelectedFormulas.Item(intCount))
                    marrAppendedFormulas.Add(mobjMarketWatchSelectedFormulas.Item(intCount))
                End If
            Next intCount
        End If

    End Sub
    ''' <summary>
    ''' AndAlso skips the record update entirely when this controller holds no existing id. The full
    ''' field list, selected or not, is then written, followed by the tokens.
    ''' </summary>
    Public Function EditMarketWatch() As Boolean
        If mintMarketWatchId > 0 AndAlso LocalMarketWatch.MarketWatch.EditMarketWatch(mobjConnection, mobjMarketWatch) Then
            AddSelectedFormulas()
            AddSelectedMarketWatchID()
            If MarketWatchField.EditFields(mobjConnection, mobjMarketWatchFields) Then

                If MarketWatchToken.EditTokens(mobjConnection, mobjMarketWatchTokens) = True Then
                    Return True
                End If
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Uses the id passed in, not the controller's own, and leaves the cached tokens and grid
    ''' unchanged; SaveMarketWatchTokens reloads them.
    ''' </summary>
    Public Function ShuffleRows(ByVal pintMarketWatchID As Integer, ByVal pintOldPosition As Integer, ByVal pintNewPosition As Integer) As Boolean
        If pintMarketWatchID > 0 Then
            Return MarketWatchToken.UpdateRow(mobjConnection, pintMarketWatchID, pintOldPosition, pintNewPosition)

        End If
        Return False
    End Function
    Public Function SaveMarketWatchSelectedFields() As Boolean
        ' Writes the saved-fields collection as loaded, not the per-leg list built by
        ' GenerateMWFieldList.
        Return MarketWatchField.EditFields(mobjConnection, mobjMarketWatchSelectedFields)
    End Function
    Public Function SaveMarketWatchTokens() As Boolean
        Dim blnRetVal As Boolean = False
        Try
            blnRetVal = MarketWatchToken.EditTokens(mobjConnection, mobjMarketWatchTokens)
            ' The tokens are reloaded and the field list and grid rebuilt even when EditTokens
            ' returned False, and that False is still returned. The rebuild drops any formulas
            ' appended to the field list.
            mobjMarketWatchTokens = MarketWatchToken.GetTokens(mobjConnection, mintMarketWatchId)
            GenerateMWFieldList()
            GenerateMarketWatchRowWise()
            Return blnRetVal
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function DeleteMarketWatch(Optional ByVal pintMarketWatchId As Integer = 0) As Boolean
        Dim intMarketWatchId As Integer = 0
        ' A positive argument takes precedence; otherwise the controller's own id is used.
        If pintMarketWatchId > 0 Then
            intMarketWatchId = pintMarketWatchId
        Else
            intMarketWatchId = mintMarketWatchId
        End If
        If intMarketWatchId > 0 Then
            Try
                ' Tokens and fields go before the watch record. The delete calls' own results are
                ' ignored, so only an exception yields False.
                MarketWatchToken.DeleteTokens(mobjConnection, intMarketWatchId)
                MarketWatchField.DeleteFields(mobjConnection, intMarketWatchId)
                LocalMarketWatch.MarketWatch.DeleteMarketWatch(mobjConnection, intMarketWatchId)
                ' The cached state is cleared only when the deleted id is the list this controller
                ' holds.
                If mintMarketWatchId > 0 AndAlso intMarketWatchId = mintMarketWatchId Then
                    mobjMarketWatchTokens = Nothing
                    mobjMarketWatchTokensRowWise = Nothing
                    mobjMarketWatchSelectedFields = Nothing
                    mobjMarketWatchFields = Nothing
                    ' With the watch cleared, a later GenerateMWFieldList does nothing because of
                    ' its Nothing guard.
                    mobjMarketWatch = Nothing
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        Else
            Return False
        End If
    End Function
    Public Function DeleteMarketWatchToken(ByVal pintToken As Integer) As Boolean
        If mintMarketWatchId > 0 Then
            ' Uses the controller's id; the cached grid is not rebuilt here.
            Return MarketWatchToken.DeleteToken(mobjConnection, mintMarketWatchId, pintToken)
        Else
            Return False
        End If
    End Function
    Public Function DeleteMarketWatchRow(ByVal pintMarketWatchID As Integer, ByVal pintRowNo As Integer) As Boolean
        If pintMarketWatchID > 0 Then
            Return MarketWatchToken.DeleteRow(mobjConnection, pintMarketWatchID, pintRowNo)
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Filters the full field list by its Selected flag. If that list was never built, the loop
    ''' throws and the method returns Nothing.
    ''' </summary>
    Private Function GetSelectedFields() As MarketWatchFieldsCollection
        Dim objMarketWatchFields As New MarketWatchFieldsCollection

        Try
            For Each objMarketWatchField As MarketWatchField In mobjMarketWatchFields
                If objMarketWatchField.Selected = True Then
                    objMarketWatchFields.Add(objMarketWatchField)
                End If
            Next
            Return objMarketWatchFields
        Catch ex As Exception
        End Try
        Return Nothing
    End Function
    Public Sub GenerateMWFieldList()
        ' Needs both the screen definition and a watch object; otherwise the previous list and
        ' appended formulas are kept.
        If Not mobjMarketWatchScreen.ScreenFieldsArray Is Nothing AndAlso Not mobjMarketWatch Is Nothing Then
            mobjMarketWatchFields = New MarketWatchFieldsCollection
            ' Clearing this lets AddSelectedFormulas append the formulas again to the fresh list.
            marrAppendedFormulas.Clear()
            ' The list is leg-major. With 2 legs and 3 screen fields of exchange id 0, it holds
            ' leg 0's three fields followed by leg 1's three, six in all. A leg count of 0 gives
            ' an empty list.
            For LegNo As Integer = 0 To mobjMarketWatch.NoOfLegs - 1
                For Each objScreenField As LocalDb.Screen.ScreenField In mobjMarketWatchScreen.ScreenFieldsArray
                    If Not objScreenField Is Nothing AndAlso objScreenField.ExchangeId = 0 Then
                        Dim objMarketWatchField As MarketWatchField = Nothing
                        If Not mobjMarketWatchSelectedFields Is Nothing Then
                            ' A saved field has its display data overwritten from the current
                            ' screen definition, so renamed or reformatted screen fields show
                            ' their new values.
                            objMarketWatchField = mobjMarketWatchSelectedFields(LegNo, objScreenField.SFId)
                            If Not objMarketWatchField Is Nothing Then
                                objMarketWatchField.Selected = True
                                objMarketWatchField.Removeable = objScreenField.IsRemovable
                                objMarketWatchField.Name = objScreenField.Name
                                objMarketWatchField.DisplayName = objScreenField.DisplayName
                                objMarketWatchField.FormatInfo = objScreenField.FormatInfo
                                objMarketWatchField.DefaultField = objScreenField.IsDefault
                                objMarketWatchField.ExchangeId = objScreenField.ExchangeId
                                objMarketWatchField.MarketWatchType = objScreenField.MarketWatchType
                            End If
                        End If
                        If objMarketWatchField Is Nothing Then
                            objMarketWatchField = MarketWatchField.GetMWFieldObject(objScreenField, LegNo)
                            If Not objMarketWatchField Is Nothing Then
                                ' For an existing watch, unsaved fields start unselected; for a
                                ' new one, the selection set by GetMWFieldObject is kept.
                                If mintMarketWatchId > 0 Then
                                    objMarketWatchField.Selected = False
                                End If
                            End If
                        End If
                        mobjMarketWatchFields.Add(objMarketWatchField)
                    End If
                Next
            Next
        End If

    End Sub
    ''' <summary>
    ''' Builds leg-0 fields, all Selected, from an ArrayList of ScreenField; any other item type
    ''' fails the cast. Width is stored both as a number and as a string in Field3.
    ''' </summary>
    Private Shared Function GenerateMarketWatchField(ByVal parrFields As ArrayList) As MarketWatchFieldsCollection

        Dim objMarketWatchField As MarketWatchField
        Dim objMarketWatchSelectedFields As New MarketWatchFieldsCollection
        For intCount As Integer = 0 To parrFields.Count - 1
            objMarketWatchField = New MarketWatchField
            objMarketWatchField.LegId = 0
            objMarketWatchField.Id = CType(parrFields.Item(intCount), LocalDb.Screen.ScreenField).SFId
            objMarketWatchField.Width = CType(parrFields.Item(intCount), LocalDb.Screen.ScreenField).Width
            objMarketWatchField.Field3 = CStr(CType(parrFields.Item(intCount), LocalDb.Screen.ScreenField).Width)
            objMarketWatchField.Position = CType(parrFields.Item(intCount), LocalDb.Screen.ScreenField).Position
            objMarketWatchField.Name = CType(parrFields.Item(intCount), LocalDb.Screen.ScreenField).Name
            objMarketWatchField.MarketWatchType = CType(parrFields.Item(intCount), LocalDb.Screen.ScreenField).MarketWatchType
            objMarketWatchField.DisplayName = CType(parrFields.Item(intCount), LocalDb.Screen.ScreenField).DisplayName
            objMarketWatchField.FormatInfo = CType(parrFields.Item(intCount), LocalDb.Screen.ScreenField).FormatInfo
            objMarketWatchField.Removeable = CType(parrFields.Item(intCount), LocalDb.Screen.ScreenField).IsRemovable
            objMarketWatchField.DefaultField = CType(parrFields.Item(intCount), LocalDb.Screen.ScreenField).IsDefault
            objMarketWatchField.Selected = True
            objMarketWatchSelectedFields.Add(objMarketWatchField)
        Next
        Return objMarketWatchSelectedFields

    End Function
    ''' <summary>
    ''' Stamps the watch's current id on every field in the full list, including appended formulas.
    ''' Any exception ends the loop silently.
    ''' </summary>
    Private Sub AddSelectedMarketWatchID()
        Try
            If Not mobjMarketWatchFields Is Nothing AndAlso mobjMarketWatchFields.Count > 0 Then
                For Each objMarketWatchField As MarketWatchField In mobjMarketWatchFields
                    objMarketWatchField.MarketWatchId = mobjMarketWatch.Id
                Next
            End If

        Catch ex As Exception

        End Try

    End Sub
    Private Sub GenerateMarketWatchRowWise()
        If Not mobjMarketWatchTokens Is Nothing AndAlso Not mobjMarketWatch Is Nothing Then
            ' Count / 1 is a Double, so CInt gives back the token count. One row is allocated per
            ' token, not per distinct row number.
            Dim intArraylength As Integer = CInt(mobjMarketWatchTokens.Count / 1)

            Try
                ' With no tokens the array is reset to hold no rows.
                If intArraylength > 0 Then
                    ' Four tokens over two legs, for example, allocate four rows of two slots. If
                    ' the tokens use only rows 0 and 1, rows 2 and 3 keep every slot Nothing.
                    ReDim mobjMarketWatchTokensRowWise(intArraylength - 1)
                Else
                    ' ReDim to -1 yields an empty array, so with no tokens the grid holds zero
                    ' rows.
                    ReDim mobjMarketWatchTokensRowWise(-1)
                End If
                For intCount As Integer = 0 To intArraylength - 1
                    ReDim mobjMarketWatchTokensRowWise(intCount)(mobjMarketWatch.NoOfLegs - 1)
                Next
                For Each token As MarketWatchToken In mobjMarketWatchTokens
                    ' A token with RowNumber 1 and LegId 0 goes into slot (1)(0). A row number or
                    ' leg id outside the allocated range throws, the Catch swallows it, and the
                    ' tokens after it are left unplaced.
                    mobjMarketWatchTokensRowWise(token.RowNumber)(token.LegId) = token
                Next
            Catch ex As Exception
            End Try

        End If

    End Sub
End Class
End Namespace
