''' <summary>
''' Zero-based field positions; SipType is 0 and DPC is 17, and no member has 18.
''' </summary>
Public Enum SipRegistrationPosition
    SipType                     '0.Register(New),Modify(Existing)
    clientcode                  '1.Client Code(Unique_Identifier)
    AMCCode                     '2.rtacode
    schemecode                  '3.only schemecode
    internalrefno               '4.Internal Ref Number
    transactionmode             '5.Transaction Mode,ZP or blank
    DPtransactionmode           '6.DP Tran Mode
    folionumber                 '7.Only for Existing Investors
    frequencytype               '8.FREQUENCY TYPE
    frequencyallowed            '9.FREQUENCY ALLOWED
    installmentamount           '10.multiplied with FREQUENCY ALLOWED
    generate1stordertoday       '11.Yes/No/''(blank)
    startdate                   '12.Start Date(Step Down start Date not there)
    numberofinstallments        '13.from freq, startdate n enddate
    EUIN                        '14.EUIN
    EUINdecl                    '15.EUIN Declaration
    remarks                     '16.Remarks
    DPC                         '17.DP Code
    ''' <summary>
    ''' MemberID is set to 19, so inserting two members before DPC would push DPC onto 19 as well.
    ''' </summary>
    MemberID = 19               '19.ID
    ''' <summary>
    ''' LoginID shares 19 with MemberID, so converting 19 back to a name cannot tell them apart;
    ''' Session continues at 20.
    ''' </summary>
    LoginID = 19                '19.ID
    Session                     '20.Session Id
    sipregistrationnumber       '21.ID, WRN_1,WIN_1
    BranchCode                  '22.Branch Group(FDM,Tran Routing No)
    DealerID                    '23.DealerId
    LastModifiedDate            '24.Date
    LastModifiedTime            '25.Time
End Enum
