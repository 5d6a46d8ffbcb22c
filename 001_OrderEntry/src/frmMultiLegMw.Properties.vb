' Holds the state of a multi-leg market watch form and the routines that load its saved settings
' and take in new scrips. Simple properties keep the leg count, watch id, load flag and temporary
' or fixed flags. A shared SHOW_HEADER flag tells every listener when header visibility changes.
' SetMWNextToken copies one stored row from mWSSRow into member fields and splits its leg list
' into three parallel lists. ReceiveSelectedScript accepts search results meant for this form
' only, and ShowAddScrip checks the form's restrictions before handing those lists to
' frmMultileg.frmAddScripClick.
Imports System.Text

Imports SQLite.NET
Imports GUI.Constant.ContextMenu
Imports GUI.Constant.MenuCommands
Imports GUI.ColumnHeaderItems
Imports ZALRORO.LocalMW.MWToken

#Region " Multi Leg Form"
Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Controls"
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripMenuItem23 As System.Windows.Forms.ToolStripMenuItem
#End Region

#Region "Properties"

    Private _TotalLegs As Integer

    Public Property NoOfLegs() As Integer
        Get

            Return _TotalLegs
        End Get
        Set(ByVal value As Integer)
            _TotalLegs = value

        End Set
    End Property

    Private _isLoaded As Boolean

    ''' <summary>
    ''' Has no setter, so only code inside this class can change the loaded state.
    ''' </summary>
    Public ReadOnly Property Loaded() As Boolean
        Get
            Return _isLoaded
        End Get
    End Property

    Private _lMarketWatchId As Long
    Public Property MarketWatchId() As Long
        Get
            Return _lMarketWatchId
        End Get
        Set(ByVal value As Long)
            _lMarketWatchId = value
        End Set
    End Property

    Private _IstempraryMarketWatch As Boolean
    Public Property IsTemporaryMarketWatch() As Boolean
        Get
            Return _IstempraryMarketWatch
        End Get
        Set(ByVal value As Boolean)
            _IstempraryMarketWatch = value
        End Set
    End Property

    Private _isFixedMw As Boolean
    Public Property ISFixedMW() As Boolean
        Get
            Return _isFixedMw
        End Get
        Set(ByVal value As Boolean)
            _isFixedMw = value
        End Set
    End Property


    ''' <summary>
    ''' " SHOW_HEADER" of Form frmMultiLegMW for raising event.
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Event HeaderDisplay As HeaderDisplayEventHandler
    Private Shared _blnSHOW_HEADER As Boolean

    ''' <summary>
    ''' The value and the HeaderDisplay event are shared, so one change reaches the handlers of
    ''' every instance of this form.
    ''' </summary>
    Public Shared Property SHOW_HEADER() As Boolean
        Get
            Return _blnSHOW_HEADER
        End Get
        Set(ByVal value As Boolean)
            ' The event is raised only on a real change, so setting True twice in a row raises it
            ' once.
            If (_blnSHOW_HEADER <> value) Then
                _blnSHOW_HEADER = value
                RaiseEvent HeaderDisplay(_blnSHOW_HEADER)
            End If
        End Set
    End Property

    Private _mw As ZALRORO.LocalMarketWatch.MarketWatchTokensCollection

    Public Property MarketWatchTokens() As ZALRORO.LocalMarketWatch.MarketWatchTokensCollection
        Get
            Return _mw
        End Get
        Set(ByVal value As ZALRORO.LocalMarketWatch.MarketWatchTokensCollection)
            _mw = value
        End Set
    End Property

    ''' <summary>
    ''' Mrk Watch tokens array, row wise
    ''' this array fills the priceeyes token and 
    ''' hidden token fields to fast the tick arrival rate, which fetche the token from array row wise.
    ''' </summary>
    ''' <remarks></remarks>

    Private _MWTokensRowWise()() As ZALRORO.LocalMarketWatch.MarketWatchToken

    ''' <summary>
    ''' Returns the jagged array itself rather than a copy, so a caller that changes an element
    ''' changes this form's data.
    ''' </summary>
    Public ReadOnly Property MWTokensRowWise() As ZALRORO.LocalMarketWatch.MarketWatchToken()()
        Get
            Return _MWTokensRowWise
        End Get
    End Property

#Region "GCL2055"
    Public ReadOnly Property ScreenFieldsHash() As System.Collections.Hashtable
        Get
            ' Forwards to objMyZalvitroForm, so reading this before that object exists throws a
            ' NullReferenceException.
            Return objMyZalvitroForm.ScreenFieldsHash
        End Get
    End Property
    Public ReadOnly Property ScreenFieldsArray() As System.Collections.ArrayList
        Get
            Return objMyZalvitroForm.ScreenFieldsArray
        End Get
    End Property
#End Region

#End Region


    'Never declare variable with value Nothing alredy defined in vb

#Region "General Sub"
    ''' <summary>
    ''' Reads the stored row after inRowCounter into the member fields and returns True; any failure
    ''' is rethrown rather than returned as False.
    ''' </summary>
    Private Function SetMWNextToken(ByRef inRowCounter As Int16) As Boolean
        Try
            ' The counter moves forward before the read and again after it, and being ByRef the
            ' caller sees both steps: a call made with 0 reads row 1 and leaves the counter at 2.
            inRowCounter += 1
            mstrID = mWSSRow.getField(inRowCounter, 0)
            mstrUSID = mWSSRow.getField(inRowCounter, 1)
            mstrName = mWSSRow.getField(inRowCounter, 2)
            strName = mstrName
            mstrSegmentId = mWSSRow.getField(inRowCounter, 3)
            mstrFormat = mWSSRow.getField(inRowCounter, 4)
            mstrCreatedBy = mWSSRow.getField(inRowCounter, 5)
            mstrCreatedAt = mWSSRow.getField(inRowCounter, 6)
            mstrLastUpdatedBy = mWSSRow.getField(inRowCounter, 7)
            mstrLastUpdatedAt = mWSSRow.getField(inRowCounter, 8)
            mstrFIELD1 = mWSSRow.getField(inRowCounter, 9)
            mstrFIELD2 = mWSSRow.getField(inRowCounter, 10)
            mstrFIELD3 = mWSSRow.getField(inRowCounter, 11)
            mstrFIELD4 = mWSSRow.getField(inRowCounter, 12)
            mstrROWSTATE = mWSSRow.getField(inRowCounter, 13)
            mstrType = mWSSRow.getField(inRowCounter, 14)
            mstrAdmin = mWSSRow.getField(inRowCounter, 15)
            mstrNoOfLegs = mWSSRow.getField(inRowCounter, 16)
            ' Column 17 must hold an integer; CInt throws on any other text, and the Catch below
            ' wraps that error.
            mstrSortType = CType(CInt(mWSSRow.getField(inRowCounter, 17)), Constant.GridConstants.SortType)
            mstrSortFrequency = mWSSRow.getField(inRowCounter, 18)

            'Fill Parameters for Multiple Legs only
            Dim arrLegs() As String = mstrFIELD4.Split(CType(",", Char))
            Dim sCount As Int16
            For sCount = 0 To arrLegs.Length - 1
                Dim arrLeg() As String = arrLegs(sCount).Split(CType("^", Char))
                If (arrLeg.Length >= 3) Then
                    ' The three lists are filled together, so the same index in each describes one
                    ' leg. They are appended to and never cleared here.
                    mNameList.Add(arrLeg(0))
                    mExchangeList.Add(arrLeg(1))
                    mMarketList.Add(arrLeg(2))
                End If
            Next
            inRowCounter += 1
            Return True
        Catch ex As Exception
            ' Appends the general error suffix to the message and keeps the original exception as
            ' the inner exception.
            Throw New Exception(ex.Message & Constants.General.ERROR_CATCH, ex)
        End Try
    End Function

#End Region

#Region "Events_Subs_Functions"

    'only receive script from search
    Public Sub ReceiveSelectedScript(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)

        Try
            ' A missing argument, caller or script ends the method quietly, with no message shown.
            If (Not e Is Nothing AndAlso Not e.Caller Is Nothing) Then
                ' Comparing window handles lets a search shared by several forms deliver its
                ' result only to the form that asked for it. A caller that is not a Form makes the
                ' cast throw, and the Catch reports that as a message.
                If CType(e.Caller, Form).Handle.GetHashCode().Equals(Me.Handle.GetHashCode()) Then
                    If (Not e.Script Is Nothing) Then
                        AddSearchedScrips(e, Nothing, False)
                    End If
                End If
            End If
        Catch ex As Exception
            ' The cursor is reset on the error path before the dialog appears, and again below on
            ' both paths.
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, Constant.frmType.frmMultileg, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
    Public Function GetAllKeys() As String
        Dim iCount As Integer
        Dim sSB As StringBuilder = New StringBuilder

        Return sSB.ToString
    End Function
    Public Sub ShowAddScrip(Optional ByVal pblnShowScripAddControl As Boolean = False _
                            , Optional ByVal pblnIsCalledFromActivated As Boolean = False)


        ' Nothing happens unless the caller asks for the add-scrip control to be shown.
        If (pblnShowScripAddControl) Then

            ' Temporary and fixed watches cannot take new scrips, so the user gets an information
            ' message instead.
            If _IstempraryMarketWatch Or _isFixedMw Then
                CommonDialog.MyMessage.Show(ERR_MESSAGE_001, Constant.frmType.frmMultileg, ERR_MESSAGE_002, CommonDialog.CustomDialogIcons.Information)
                Exit Sub
            End If
            ' A True result from checkForMaxScrips stops the add.
            If (Me.checkForMaxScrips) Then
                Exit Sub
            End If
            If frmMultileg Is Nothing Then
                Exit Sub
            End If

            ' Passes the leg count, the exchange, market and name lists, and the watch id, with
            ' this form as the owner. The market is always equity and the final flag is always
            ' True.
            frmMultileg.frmAddScripClick(frmMultileg.NoOfLegs, frmMultileg.mExchangeList, frmMultileg.mMarketList, frmMultileg.mNameList, frmMultileg.MarketWatchId, Me, Constants.General.MKT_EQUITY, True)

        End If

    End Sub
#End Region '#Region "Events_Subs_Functions"

End Class
#End Region
