' Declares the controls of frmContractBSEEGR, which inherits GUI.cmpForm, as Friend WithEvents
' fields: text boxes, check boxes, labels and one button. No logic runs here. Each field only
' holds a control instance, and WithEvents ties any method with a Handles clause naming the field
' to whichever instance the field holds at that moment.
Partial Public Class frmContractBSEEGR
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Assigning a WithEvents field rewires its handlers. Storing a new control detaches the
    ''' Handles-bound methods from the old control and attaches them to the new one, and storing
    ''' Nothing leaves them attached to no control. To replace a control, assign the field, so its
    ''' handlers follow the new control.
    ''' </summary>
    Friend WithEvents mtxtTierE As GUI.cmpTextbox

    Friend WithEvents mtxtRevisedBeneficiary As GUI.cmpTextbox

    Friend WithEvents mtxtUnionBeneficiary As GUI.cmpTextbox

    Friend WithEvents mtxtUCPBeneficiary As GUI.cmpTextbox

    Friend WithEvents mtxtSocialProg As GUI.cmpTextbox

    Friend WithEvents mtxtIndigenous As GUI.cmpTextbox

    Friend WithEvents mtxtWorkGroup As GUI.cmpTextbox

    Friend WithEvents mtxtSpouseIndig As GUI.cmpTextbox

    Friend WithEvents mtxtReserveBenef As GUI.cmpTextbox

    Friend WithEvents mtxtSpouseOfs As GUI.cmpTextbox

    Friend WithEvents mtxtNonMandOfs As GUI.cmpTextbox

    Friend WithEvents mtxtMandOfs As GUI.cmpTextbox

    Friend WithEvents mtxtSpouseIndigJoint As GUI.cmpTextbox

    Friend WithEvents mtxtSpouseMemberJoint As GUI.cmpTextbox

    Friend WithEvents mtxtMemberIndigJoint As GUI.cmpTextbox

    Friend WithEvents mtxtMemberMemberJoint As GUI.cmpTextbox

    ''' <summary>
    ''' Friend access lets any code in the same assembly read or reassign these fields. Renaming
    ''' one, or changing its declared type, can therefore break code outside this form, not just its
    ''' own Handles clauses.
    ''' </summary>
    Friend WithEvents mtxtBSCEGAmount As GUI.cmpTextbox

    Friend WithEvents lblBSCEGReceived As GUI.cmpLabel

    Friend WithEvents lblBSCEGTotal As GUI.cmpLabel

    ''' <summary>
    ''' A Handles clause can only name events that GUI.cmpCheckbox exposes, so changing a field's
    ''' type must keep every event its handlers rely on.
    ''' </summary>
    Friend WithEvents chkTierE As GUI.cmpCheckbox

    Friend WithEvents chkRevisedBeneficiary As GUI.cmpCheckbox

    Friend WithEvents chkUnionBeneficiary As GUI.cmpCheckbox

    Friend WithEvents chkUCPBeneficiary As GUI.cmpCheckbox

    Friend WithEvents chkSocialProg As GUI.cmpCheckbox

    Friend WithEvents chkIndigenous As GUI.cmpCheckbox

    Friend WithEvents chkRevisedWorkGroup As GUI.cmpCheckbox

    Friend WithEvents chkSpouseIndig As GUI.cmpCheckbox

    Friend WithEvents chkReserveBenef As GUI.cmpCheckbox

    Friend WithEvents chkSpouseOfs As GUI.cmpCheckbox

    Friend WithEvents chkNonMandOfs As GUI.cmpCheckbox

    Friend WithEvents chkMandOfs As GUI.cmpCheckbox

    Friend WithEvents chkSpouseIndigJoint As GUI.cmpCheckbox

    Friend WithEvents lblJoint As GUI.cmpLabel

    Friend WithEvents chkSpouseMemberJoint As GUI.cmpCheckbox

    Friend WithEvents chkMemberIndigJoint As GUI.cmpCheckbox

    ''' <summary>
    ''' btnSearch is the only field declared as GUI.cmpButton.
    ''' </summary>
    Friend WithEvents btnSearch As GUI.cmpButton

    Friend WithEvents lblWorkGroupTotal As GUI.cmpLabel

    Friend WithEvents lblWorkGroup As GUI.cmpLabel

    Friend WithEvents lblGroupSpouse As GUI.cmpLabel

    Friend WithEvents lblWorkGroupJoint As GUI.cmpLabel

    Friend WithEvents lblIndigenous As GUI.cmpLabel

    Friend WithEvents lblReserve As GUI.cmpLabel

    Friend WithEvents lblUnionBeneficiary As GUI.cmpLabel

    Friend WithEvents lblUcpBeneficiary As GUI.cmpLabel

    Friend WithEvents lblSocialProg As GUI.cmpLabel

    Friend WithEvents lblTotal As GUI.cmpLabel

    Friend WithEvents lblIndigenousTotal As GUI.cmpLabel

    Friend WithEvents lblReserveTotal As GUI.cmpLabel

    Friend WithEvents lblReserveSpouseTotal As GUI.cmpLabel

    Friend WithEvents lblNonMandTotal As GUI.cmpLabel

    Friend WithEvents lblMandTotal As GUI.cmpLabel

    Friend WithEvents lblSpouseIndigJointTotal As GUI.cmpLabel

    Friend WithEvents lblSpouseMemberJointTotal As GUI.cmpLabel

    Friend WithEvents lblMemberIndigJointTotal As GUI.cmpLabel

    Friend WithEvents lblMemberMemberJointTotal As GUI.cmpLabel

    Friend WithEvents lblSearchTierCodeResults As GUI.cmpLabel

    Friend WithEvents lblSearchProgramTypeResults As GUI.cmpLabel

    Friend WithEvents lblSearchReserveClientResults As GUI.cmpLabel

    Friend WithEvents lblSearchCoverageTypeResults As GUI.cmpLabel

    ''' <summary>
    ''' These labels are declared WithEvents like the input controls, so their events can also be
    ''' bound through Handles clauses.
    ''' </summary>
    Friend WithEvents lblBSCEGTotalThisMonth As GUI.cmpLabel

    Friend WithEvents lblBSCEGTotalPrevMonths As GUI.cmpLabel

End Class
