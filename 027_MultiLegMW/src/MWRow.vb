' Describes one screen row of a multi-leg market watch. For each leg it holds an id, a token, a
' row state and a key built from token, exchange and market, all parsed from a flat string array.
' FillRowData links each leg's cells from an MWRef into a hashtable keyed by leg id and column
' name, and the EvaluationContext is built over that same hashtable. GetMarketId and GetExchangeId
' split the stored key back into its parts.
Option Strict Off
Option Explicit On

Imports GUI.Utility
Imports Utilities
Imports Constants
Public Class MWRow
    Public Const HEIGHT As Integer = 20
    ''' <summary>
    ''' Number of fields per leg in the flat row array. The constructor steps by MWROW_FIELDS.SIZE -
    ''' 1, which is also 6.
    ''' </summary>
    Private Const MAX_DATA_IN_LEG As Integer = 6
    Private intPositionOnScreen As Integer
    Private mintYPosition As Integer
    Private mstrKeysTEM() As String
    Private marrintTokens() As Integer
    Private marrintIDs() As Integer
    Private marrintRowStates() As Integer
    Private mobjRowDataHash As Hashtable
    Private mobjFormulaContext As EvaluationContext
    ''' <summary>
    ''' Set from offset 5 of each leg record, so the last leg that has that field decides it. A
    ''' blank value gives 2.
    ''' </summary>
    Public mintPrecision As Integer = 2
    ''' <summary>
    ''' Offsets within one leg's six-field block. Only offsets 0 to 5 are read, and SIZE - 1 is the
    ''' stride.
    ''' </summary>
    Enum MWROW_FIELDS
        Id = 0
        Exchange = 1
        Market = 2
        Token = 3
        Rowstate = 4
        YPos = 5
        PositionOnScreen = 6
        SIZE = 7
    End Enum

    ''' <summary>
    ''' Returns the integer 6 converted to a String.
    ''' </summary>
    Public Shared ReadOnly Property MaxDataInLeg() As String
        Get
            Return MAX_DATA_IN_LEG
        End Get
    End Property

    Public Property PositionOnScreen() As Integer
        Get
            Return intPositionOnScreen
        End Get
        Set(ByVal Value As Integer)
            intPositionOnScreen = Value
        End Set
    End Property

    Public Property YPosition() As Integer
        Get
            Return mintYPosition
        End Get
        Set(ByVal Value As Integer)
            mintYPosition = Value
        End Set
    End Property
    Public Property KeysTEM() As String()
        Get
            Return mstrKeysTEM
        End Get
        Set(ByVal Value As String())
            mstrKeysTEM = Value
        End Set
    End Property
    Public Property Tokens() As Integer()
        Get
            Return marrintTokens
        End Get
        Set(ByVal Value As Integer())
            marrintTokens = Value
        End Set
    End Property
    Public Property IDs() As Integer()
        Get
            Return marrintIDs
        End Get
        Set(ByVal Value As Integer())
            marrintIDs = Value
        End Set
    End Property

    Public Property RowStates() As Integer()
        Get
            Return marrintRowStates
        End Get
        Set(ByVal Value As Integer())
            marrintRowStates = Value
        End Set
    End Property
    Public Property RowDataHash() As Hashtable
        Get
            Return mobjRowDataHash
        End Get
        Set(ByVal objHash As Hashtable)
            mobjRowDataHash = objHash
        End Set
    End Property
    Public Property FormulaContext() As EvaluationContext
        Get
            Return mobjFormulaContext
        End Get
        Set(ByVal objformulaContext As EvaluationContext)
            mobjFormulaContext = objformulaContext

        End Set
    End Property
    Public Sub New()
    End Sub
    ''' <summary>
    ''' The leg count is Length / 6 - 1, rounded by CInt. For example, 12 fields give 1, so legs 0
    ''' and 1 are read from offsets 0 and 6. Any parse failure is rethrown with
    ''' ERROR_AT_ROW_CONSTRUCTION appended to the message.
    ''' </summary>
    Public Sub New(ByVal parrstrRow() As String)
        Try
            Dim lintMaxLegs As Integer = -1

            lintMaxLegs = CInt((parrstrRow.Length / MAX_DATA_IN_LEG) - 1)
            ReDim mstrKeysTEM(lintMaxLegs)
            ReDim marrintTokens(lintMaxLegs)
            ReDim marrintIDs(lintMaxLegs)
            ReDim marrintRowStates(lintMaxLegs)

            Dim lintStartCount As Integer = 0
            For i As Integer = 0 To lintMaxLegs
                marrintIDs(i) = CInt(parrstrRow(MWROW_FIELDS.Id + lintStartCount))
                marrintTokens(i) = CInt(parrstrRow(MWROW_FIELDS.Token + lintStartCount))
                ' The key order is token, exchange, market. GetMarketId and GetExchangeId split it
                ' on "^" and index the parts with MWROW_FIELDS.Exchange (1) and Market (2), which
                ' match that order.
                mstrKeysTEM(i) = parrstrRow(MWROW_FIELDS.Token + lintStartCount) & General.DATA_DELIMITER & parrstrRow(MWROW_FIELDS.Exchange + lintStartCount) & General.DATA_DELIMITER & parrstrRow(MWROW_FIELDS.Market + lintStartCount)
                marrintRowStates(i) = CInt(parrstrRow(MWROW_FIELDS.Rowstate + lintStartCount))
                If parrstrRow.Length > MWROW_FIELDS.YPos + lintStartCount Then
                    If String.IsNullOrEmpty(parrstrRow(MWROW_FIELDS.YPos + lintStartCount)) Then
                        mintPrecision = 2
                    Else
                        mintPrecision = CInt(parrstrRow(MWROW_FIELDS.YPos + lintStartCount))
                    End If

                End If
                lintStartCount += MWROW_FIELDS.SIZE - 1
            Next

        Catch ex As Exception
            Throw New Exception(ex.Message & General.ERROR_AT_ROW_CONSTRUCTION, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Creates the hashtable and its EvaluationContext only on first use, so the context keeps
    ''' seeing later additions. For each formula-builder column it adds a key of leg id,
    ''' COMPOSITE_KEY_DELIMITER and column name, pointing at the MWRef cell at the column's
    ''' PositionInBC. A key that is already present keeps its first entry.
    ''' </summary>
    Public Sub FillRowData(ByVal pintLegId As Integer, ByRef pobjMWRef As MWRef)
        If mobjRowDataHash Is Nothing Then
            mobjRowDataHash = New Hashtable
            mobjFormulaContext = New EvaluationContext(mobjRowDataHash)
        End If
        For Each objColumn As frmFormulaBuilder.Column In frmFormulaBuilder.ListColoumn.listColumn
            'get whole object from mwref 
            With objColumn

                Dim MWDataArray() As Global.MultiLegMW.MWData
                MWDataArray = pobjMWRef.MWDataArray
                If Not mobjRowDataHash.Contains(pintLegId & ColumnConstants.COMPOSITE_KEY_DELIMITER & objColumn.Name) Then
                    mobjRowDataHash.Add(pintLegId & ColumnConstants.COMPOSITE_KEY_DELIMITER & objColumn.Name, MWDataArray(.PositionInBC))
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Returns 0 when the leg index is out of range, the key has fewer than three parts, or the
    ''' market part is blank. Non-numeric text makes Integer.Parse throw.
    ''' </summary>
    Public Function GetMarketId(ByVal pintLegId As Integer) As Integer
        Dim lintRetVal As Integer = 0
        Dim larrstrDetails As String()
        If Not mstrKeysTEM Is Nothing AndAlso mstrKeysTEM.Length > 0 AndAlso mstrKeysTEM.Length > pintLegId Then
            Dim lstrSingleLegRowData As String = mstrKeysTEM(pintLegId)
            larrstrDetails = lstrSingleLegRowData.Split(CChar("^"))
            If Not larrstrDetails Is Nothing AndAlso larrstrDetails.Length >= 3 Then
                Dim lstrResult As String = larrstrDetails(MWROW_FIELDS.Market)
                If Not lstrResult Is Nothing AndAlso lstrResult.Trim.Length > 0 Then
                    lintRetVal = Integer.Parse(lstrResult)
                End If

            End If
        End If
        larrstrDetails = Nothing
        Return lintRetVal
    End Function

    ''' <summary>
    ''' Follows the same rules as GetMarketId, but reads the exchange part of the key.
    ''' </summary>
    Public Function GetExchangeId(ByVal pintLegId As Integer) As Integer
        Dim lintRetVal As Integer = 0
        Dim larrstrDetails As String()
        If Not mstrKeysTEM Is Nothing AndAlso mstrKeysTEM.Length > 0 AndAlso mstrKeysTEM.Length > pintLegId Then
            Dim lstrSingleLegRowData As String = mstrKeysTEM(pintLegId)
            larrstrDetails = lstrSingleLegRowData.Split(CChar("^"))
            If Not larrstrDetails Is Nothing AndAlso larrstrDetails.Length >= 3 Then
                Dim lstrResult As String = larrstrDetails(MWROW_FIELDS.Exchange)
                If Not lstrResult Is Nothing AndAlso lstrResult.Trim.Length > 0 Then
                    lintRetVal = Integer.Parse(lstrResult)
                End If

            End If
        End If
        larrstrDetails = Nothing
        Return lintRetVal
    End Function
End Class
