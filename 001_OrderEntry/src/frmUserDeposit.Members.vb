''' <summary>
''' Members that the files of frmUserDeposit use and no file declares.
''' </summary>
Partial Public Class frmUserDeposit

    ''' <summary>
    ''' Typed as Object, so PopulateControls sets SelectedIndex on it by late binding at run time;
    ''' being Shared, one value serves every open frmUserDeposit.
    ''' </summary>
    Friend Shared CBOxcategory1 As Object

    Friend Shared CBOxExchangeSegent1 As Object

    ''' <summary>The session's exchange, market and segment tables.</summary>
    Friend Shared ReadOnly Property CommonPickUpList As Utilities.UtilitiesHelper.UtilityEMS
        Get
            ' Each read returns the global gobjUtilityEMS. InitializeDepositControls reads
            ' SEGMENTS from it once, and PopulateControls and PopulateDepositLevelDetails call its
            ' lookups directly.
            Return gobjUtilityEMS
        End Get
    End Property

    Friend Shared ctlBackOffice As Object

    Friend Shared Sub DisplayStatusCheckBox(ByVal ParamArray args() As Object)
    End Sub

    ''' <summary>
    ''' PopulateControls reads ExchangeMarginID, NetExposureID and NSEEquity from this by late
    ''' binding and uses them as bit masks with And on Field6 and Field7.
    ''' </summary>
    Friend Shared EnumPopulate As Object

    ''' <summary>
    ''' A MarkToMarket or Field5 value equal to this text leaves the matching box's text unchanged.
    ''' </summary>
    Friend Const GC_MINUS As String = "GC_MINUS"

    ''' <summary>
    ''' Shown by setWheelSupport when a box's text is longer than the allowed length.
    ''' </summary>
    Friend Const GI_MSG_X_MUST_BE_LESS_THAN As String = "GI_MSG_X_MUST_BE_LESS_THAN"

    ''' <summary>
    ''' Readies the screen once its designer's controls are made: a new screen holds no deposit (it
    ''' adds one until Id names the deposit to edit), the server's replies go to ProcessForm, the
    ''' segments are the session's by their ids (from 1), and the deposit categories are the
    ''' securities and the commodities.
    ''' </summary>
    Private Sub InitializeDepositControls()
        ' Load and the combo handler compare m_Id with ADD_MODE to choose between adding and
        ' editing, so Id must be set before the form loads for an edit.
        m_Id = CLng(Constants.General.ADD_MODE)
        ' ProcessForm passes this same delegate to BeginInvoke when called off the UI thread, so
        ' the reply re-enters ProcessForm on the UI thread. Load hands it to GetDataFromServer, so
        ' it must exist before Load runs.
        m_Callback = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf ProcessForm)
        ' Must be set before PopulateDepositLevelDetails runs, since that loops over this array's
        ' length, and PopulateControls indexes it by segment number.
        m_arrSegments = CommonPickUpList.SEGMENTS
        ' Becomes element 0 of each m_arrDepLevel entry, which GetDepositLevelDetails compares
        ' with pintCategory.
        m_intBSFO = CInt(Constants.General.CTGRY_SECURITIES_VALUE)
        m_intBSCO = CInt(Constants.General.CTGRY_COMMODITIES_VALUE)
    End Sub

    ''' <summary>
    ''' The screens' messages, looked up by the class that shows them and its slot. No message table
    ''' is in the tree, so each message is a placeholder made from the class's name and the slot.
    ''' </summary>
    Friend NotInheritable Class Language
        Public Shared Function getMessage(ByVal pstrClass As String, ByVal pintSlot As Integer) As String
            ' The class name and slot are joined as text, so ("frmA", 3) gives "frmA3".
            Return pstrClass & pintSlot
        End Function
    End Class

    Friend Shared Sub onResponseReturned(ByVal pstrResponse As String)
    End Sub

    Friend Shared Sub PopulateDisplay(ByVal ParamArray args() As Object)
    End Sub

    ''' <summary>The screen's font at the size given and its background in the theme's screen colour.</summary>
    Private Shared Sub SetFontAndBackground(ByVal pobjForm As Form, ByVal pdecFontSize As Decimal)
        ' Only the family is kept. This Font constructor uses regular style in points, so a bold
        ' form font becomes regular. Controls that set no font of their own take the form's font.
        pobjForm.Font = New Font(pobjForm.Font.FontFamily, CSng(pdecFontSize))
        ' Three-argument FromArgb gives full opacity. Each component must be 0 to 255, or it
        ' throws ArgumentException.
        pobjForm.BackColor = Color.FromArgb(gintMinorR, gintMinorG, gintMinorB)
    End Sub

    ''' <summary>
    ''' Both Populate methods set SetTxtBackOfficeId on this by late binding, using field 3 of
    ''' record 0.
    ''' </summary>
    Friend Shared TxtBackOfficeClientId As Object

    ''' <summary>The texts and names of the screen's controls (placeholders made from each name).</summary>
    Friend NotInheritable Class UiText
        Friend NotInheritable Class Values
            ''' <summary>
            ''' The only value taken from another constant. Each of the others equals its own name.
            ''' </summary>
            Public Const FontName As String = GUI.Constants.MY_FONT
            Public Const AcceptName As String = "AcceptName"
            Public Const AcceptText As String = "AcceptText"
            Public Const BackOfficeLabelName As String = "BackOfficeLabelName"
            Public Const BackOfficeLabelText As String = "BackOfficeLabelText"
            Public Const BackOfficeName As String = "BackOfficeName"
            Public Const BottomCol10Name As String = "BottomCol10Name"
            Public Const BottomCol11Name As String = "BottomCol11Name"
            Public Const BottomCol1Name As String = "BottomCol1Name"
            Public Const BottomCol2Name As String = "BottomCol2Name"
            Public Const BottomCol3Name As String = "BottomCol3Name"
            Public Const BottomCol4Name As String = "BottomCol4Name"
            Public Const BottomCol5Name As String = "BottomCol5Name"
            Public Const BottomCol6Name As String = "BottomCol6Name"
            Public Const BottomCol7Name As String = "BottomCol7Name"
            Public Const BottomCol8Name As String = "BottomCol8Name"
            Public Const BottomCol8Text As String = "BottomCol8Text"
            Public Const BottomCol9Name As String = "BottomCol9Name"
            Public Const BottomExtra1Name As String = "BottomExtra1Name"
            Public Const BottomExtra1Text As String = "BottomExtra1Text"
            Public Const BottomExtra2Name As String = "BottomExtra2Name"
            Public Const BottomExtra2Text As String = "BottomExtra2Text"
            Public Const BottomExtra3Name As String = "BottomExtra3Name"
            Public Const BottomExtra3Text As String = "BottomExtra3Text"
            Public Const BottomValue1Name As String = "BottomValue1Name"
            Public Const BottomValue2Name As String = "BottomValue2Name"
            Public Const CancelName As String = "CancelName"
            Public Const CancelText As String = "CancelText"
            Public Const CaptionName As String = "CaptionName"
            Public Const CaptionText As String = "CaptionText"
            Public Const Col10Text As String = "Col10Text"
            Public Const Col11Text As String = "Col11Text"
            Public Const Col1Text As String = "Col1Text"
            Public Const Col2Text As String = "Col2Text"
            Public Const Col3Text As String = "Col3Text"
            Public Const Col4Text As String = "Col4Text"
            Public Const Col5Text As String = "Col5Text"
            Public Const Col6Text As String = "Col6Text"
            Public Const Col7Text As String = "Col7Text"
            Public Const Col9Text As String = "Col9Text"
            Public Const FirstComboName As String = "FirstComboName"
            Public Const FirstLabelName As String = "FirstLabelName"
            Public Const FirstLabelText As String = "FirstLabelText"
            Public Const FormName As String = "FormName"
            Public Const FormText As String = "FormText"
            Public Const HiddenListName As String = "HiddenListName"
            Public Const HiddenTextName As String = "HiddenTextName"
            Public Const SecondComboName As String = "SecondComboName"
            Public Const SecondLabelName As String = "SecondLabelName"
            Public Const SecondLabelText As String = "SecondLabelText"
            Public Const SectionName As String = "SectionName"
            Public Const SectionText As String = "SectionText"
            Public Const TopCol10Name As String = "TopCol10Name"
            Public Const TopCol11Name As String = "TopCol11Name"
            Public Const TopCol1Name As String = "TopCol1Name"
            Public Const TopCol2Name As String = "TopCol2Name"
            Public Const TopCol3Name As String = "TopCol3Name"
            Public Const TopCol4Name As String = "TopCol4Name"
            Public Const TopCol5Name As String = "TopCol5Name"
            Public Const TopCol6Name As String = "TopCol6Name"
            Public Const TopCol7Name As String = "TopCol7Name"
            Public Const TopCol8Name As String = "TopCol8Name"
            Public Const TopCol8Text As String = "TopCol8Text"
            Public Const TopCol9Name As String = "TopCol9Name"
            Public Const TopExtra1Name As String = "TopExtra1Name"
            Public Const TopExtra1Text As String = "TopExtra1Text"
            Public Const TopExtra2Name As String = "TopExtra2Name"
            Public Const TopExtra3Name As String = "TopExtra3Name"
            Public Const TopExtraText As String = "TopExtraText"
            Public Const TopValue1Name As String = "TopValue1Name"
            Public Const TopValue2Name As String = "TopValue2Name"
        End Class
    End Class

    ''' <summary>
    ''' Callers pass either two indices, such as (2, 3) or (-1, -1), or one joined text such as
    ''' "23". The ParamArray accepts both forms.
    ''' </summary>
    Friend Shared Sub UpdateButtonState(ByVal ParamArray args() As Object)
    End Sub

    ''' <summary>
    ''' Written to the ad hoc, manual collateral and other deposit boxes when their field is
    ''' NOOBJECT.
    ''' </summary>
    Friend Const ZERO_STATIC_VALUE As String = "ZERO_STATIC_VALUE"

    Friend NotInheritable Class ConUtils
        ''' <summary>
        ''' Marks a missing field in a record. GetDepositLevelDetails also starts each key with it,
        ''' and drops a key that is still equal to it.
        ''' </summary>
        Public Const NOOBJECT As String = "NOOBJECT"
        ''' <summary>
        ''' Appended after each part of a detecting condition or key, so 1, 2, 0, 0 gives
        ''' "1PIPE2PIPE0PIPE0PIPE" after the NOOBJECT prefix.
        ''' </summary>
        Public Const PIPE As String = "PIPE"
        ''' <summary>
        ''' GetDepositLevelDetails refuses a key equal to this text or to any of the longer PIPEAND
        ''' forms below.
        ''' </summary>
        Public Const PIPEANDPIPE As String = "PIPEANDPIPE"
        Public Const PIPEANDPIPEANDPIPE As String = "PIPEANDPIPEANDPIPE"
        Public Const PIPEANDPIPEANDPIPEANDPIPE As String = "PIPEANDPIPEANDPIPEANDPIPE"
        Public Const PIPEANDPIPEANDPIPEANDPIPEANDPIPE As String = "PIPEANDPIPEANDPIPEANDPIPEANDPIPE"
        Public Const PIPEANDPIPEANDPIPEANDPIPEANDPIPEANDPIPE As String = "PIPEANDPIPEANDPIPEANDPIPEANDPIPEANDPIPE"
        Public Const PIPEANDPIPEANDPIPEANDPIPEANDPIPEANDPIPEANDPIPE As String = "PIPEANDPIPEANDPIPEANDPIPEANDPIPEANDPIPEANDPIPE"
        ''' <summary>
        ''' Appended after each part of a label text in PopulateControls. Comparisons trim the
        ''' result, so the trailing one does not block a match.
        ''' </summary>
        Public Const SPACE As String = "SPACE"
        ''' <summary>
        ''' Amount2 text used when the record has no Amount2 value.
        ''' </summary>
        Public Const ZEROES As String = "ZEROES"
    End Class

    Friend NotInheritable Class RowState
        ''' <summary>
        ''' Both Populate methods tick the order checkbox only when the row state is greater than
        ''' this.
        ''' </summary>
        Public Const NOCHANGE As String = "NOCHANGE"
    End Class

End Class
