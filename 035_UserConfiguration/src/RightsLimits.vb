' Holds the state and child controls of a user control built on cmpUserControl, and sets it up and
' tears it down. Construction runs the designer setup first and then a second control-setup step,
' while disposal releases the designer's component container before handing off to the base class.
' The selection fields start at -1 and the two flags start True, so a fresh instance begins with
' nothing selected.
Imports GUI

Partial Public Class RightsLimits
    Inherits cmpUserControl

#Region " Initializations "

    Public Sub New()
        MyBase.New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Runs after InitializeComponent so that the controls the designer creates already exist
        ' when this second setup step runs.
        InitializeControls()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose call; during finalization disposing
        ' is False and managed objects are left alone.
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' Called on both paths so the base control's own cleanup always runs.
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region " Declarations "

    ''' <summary>
    ''' The -1 here and in mSelectedIndex marks that nothing is selected yet, since a zero-based
    ''' index never takes that value.
    ''' </summary>
    Private mSelectedId As Long = -1L
    ''' <summary>
    ''' Fixed at five entries, each an empty string until assigned, while mRightTypes below holds
    ''' three.
    ''' </summary>
    Private mLimitTypes As String() = New String() {"", "", "", "", ""}
    Private mRightTypes As String() = New String() {"", "", ""}
    Private mSelectedIndex As Integer = -1
    Private mIsNull As Boolean = True
    Private mIsFirstLoad As Boolean = True

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses receive this control's events, and Friend opens
    ''' it to the rest of the assembly.
    ''' </summary>
    Friend WithEvents grpBoxLeft As cmpGroupBox

    Friend WithEvents lblLimit As cmpLabel
    Friend WithEvents txtLimit As cmpTextbox
    Friend WithEvents lblUserLimit As cmpLabel
    Friend WithEvents txtUserLimit As cmpTextbox
    Friend WithEvents lblUserOnBehalfLimit As cmpLabel
    Friend WithEvents txtUserOnBehalfLimit As cmpTextbox
    Friend WithEvents lblGlobalLimit As cmpLabel
    Friend WithEvents txtGlobalLimit As cmpTextbox
    Friend WithEvents lblGlobalOnBehalfLimit As cmpLabel
    Friend WithEvents txtGlobalOnBehalfLimit As cmpTextbox
    Friend WithEvents lblEquitiesUS As cmpLabel
    Friend WithEvents txtEquitiesUS As cmpTextbox
    Friend WithEvents lblEquitiesUSOriginal As cmpLabel
    Friend WithEvents lblEquitiesCanada As cmpLabel
    Friend WithEvents txtEquitiesCanada As cmpTextbox
    Friend WithEvents lblFutures As cmpLabel
    Friend WithEvents txtFutures As cmpTextbox
    Friend WithEvents lblEquityUSOptions As cmpLabel
    Friend WithEvents lblEquityCanadianOptions As cmpLabel
    Friend WithEvents txtEquityUSOptions As cmpTextbox
    Friend WithEvents txtEquityCanadianOptions As cmpTextbox
    Friend WithEvents lblUserOriginalLimit As cmpLabel
    Friend WithEvents lblCurrencyOptions As cmpLabel
    Friend WithEvents txtCurrencyOptions As cmpTextbox
    Friend WithEvents chkIsMIFIDComp As cmpCheckbox
    Friend WithEvents lblETFLimit As cmpLabel
    Friend WithEvents txtETFLimit As cmpTextbox
    Friend WithEvents chkApprovedETPsForCanada As cmpCheckbox
    Friend WithEvents lblETFUserOriginalLimit As cmpLabel
    Friend WithEvents txtETFUserOriginalLimit As cmpTextbox

    Friend WithEvents lblExtra1 As cmpLabel
    Friend WithEvents lblExtra2 As cmpLabel
    Friend WithEvents lblExtra3 As cmpLabel
    Friend WithEvents lblExtra4 As cmpLabel

    Friend WithEvents txtExtra1 As cmpTextbox
    Friend WithEvents txtExtra2 As cmpTextbox
    Friend WithEvents txtExtra3 As cmpTextbox
    Friend WithEvents txtExtra4 As cmpTextbox
    Friend WithEvents txtExtra5 As cmpTextbox
    Friend WithEvents txtExtra6 As cmpTextbox
    Friend WithEvents txtExtra7 As cmpTextbox
    Friend WithEvents txtExtra8 As cmpTextbox
    Friend WithEvents txtExtra9 As cmpTextbox
    Friend WithEvents txtExtra10 As cmpTextbox

    Friend WithEvents chkOption1 As cmpCheckbox
    Friend WithEvents chkOption2 As cmpCheckbox
    Friend WithEvents chkOption3 As cmpCheckbox
    Friend WithEvents chkOption4 As cmpCheckbox
    Friend WithEvents chkOption5 As cmpCheckbox
    Friend WithEvents chkOption6 As cmpCheckbox
    Friend WithEvents chkOption7 As cmpCheckbox
    Friend WithEvents chkOption8 As cmpCheckbox

    Friend WithEvents cboSelection1 As cmpCombobox
    Friend WithEvents cboSelection2 As cmpCombobox
    Friend WithEvents cboSelection3 As cmpCombobox

#End Region

End Class
