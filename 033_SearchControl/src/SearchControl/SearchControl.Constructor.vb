' Holds the control's starting state and its construction and disposal. The constructor builds the
' designer controls, then runs InitializeSearchFields. Dispose releases the designer component
' container before handing off to the base class. Every Boolean flag starts True, and each string
' array is a fixed list that begins with PASSIVE_PORT_CHAR.
Imports System.ComponentModel
Imports Utilities

Namespace SearchControl
    Partial Public Class SearchControl
        Inherits GUI.cmpUserControl

#Region "Instance Variable"

        Private BoolFirst As Boolean = True

        Private BolFirstEventVehicleType As Boolean = True
        Private BolFirstEventSecurityType As Boolean = True
        Private ArrStrPopulateSecurityTypeCombo() As String = {StringConstants.PASSIVE_PORT_CHAR, StringConstants.MONEY_MRKT_SECURITIES, StringConstants.BASIC_MATERIAL_STOCKS}

        Private BolFirstEventBuySellType As Boolean = True
        Private BolFirstEventSecurityTypeBuySell As Boolean = True
        Private BolFirstEventPriceTypeBuySell As Boolean = True
        Private ArrStrPopulateBuySellComboSecType() As String = {StringConstants.PASSIVE_PORT_CHAR, StringConstants.EQUITY, StringConstants.EQUITY_OPTIONS}

        Private ArrStrPopulatePriceTypeCombo() As String = {StringConstants.PASSIVE_PORT_CHAR, StringConstants.MARKETABLE, StringConstants.NON_MARKETABLE, StringConstants.MUTUAL_FUND, ""}
        ''' <summary>
        ''' A bound of 9 gives ten elements, indices 0 through 9, so both sort key arrays must grow
        ''' if their combos hold more than ten items.
        ''' </summary>
        Private arrlngSortkeyRepoType(9) As Long ' Set the size of the Array according to total combo items
        Private arrlngSortkeySecurityType(9) As Long ' Set the size of the Array according to total combo items 

        Private objLock As Object = New Object()
#End Region

#Region "Constructor and Desctructor"

        Public Sub New()

            MyBase.New()

            InitializeComponent()
            ' Runs after InitializeComponent so the designer-created controls already exist.
            InitializeSearchFields()

        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ' Managed resources are released only when disposing is True, but the base Dispose
            ' runs in both cases.
            If disposing Then
                ' components stays Nothing when the designer added no components.
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub
#End Region

#Region "Controls"

#End Region
    End Class
End Namespace
