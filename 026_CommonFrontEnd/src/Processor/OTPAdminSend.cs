/*
 * Builds the admin's request for a trader's OTP details from the admin OTP screen's model and
 * passes the detail reply back to that screen. The reply's fields are copied one-to-one into an
 * AdminOTPModelReply and handed to MemoryManager.AdminOTPModelAction. Errors in conversion or in
 * reply handling are logged and not rethrown.
 */
namespace CommonFrontEnd.Processor
{
    using CommonFrontEnd.Common;
    using CommonFrontEnd.Model;
    using CommonFrontEnd.Model.ETIMessageStructure;
    using CommonFrontEnd.Model.OTP;
    using CommonFrontEnd.SharedMemories;
    using System;

    ///<summary>
    ///Class for admin trader OTP details request
    ///<para> Interacts between receiver controller and admin OTP detail
    ///request/response model</para>
    ///</summary>
    public class OTPAdminSend : IProcessor, IRequestProcessor
    {
        #region Constructor

        public EBaseRequest Convert(BaseRequest oBaseRequest)
        {
            // Anything other than an AdminOTPModel gives null here; the copy below then throws,
            // the error is logged, and an empty detail request is returned.
            AdminOTPModel AdminModel = oBaseRequest as AdminOTPModel;
            EAdminTraderOTPDetailRequest objAdminModelReply = new EAdminTraderOTPDetailRequest();
            try
            {

                objAdminModelReply.MemberId = AdminModel.MemberID;
                objAdminModelReply.TraderId = AdminModel.TraderID;
                // The tag is taken from the model as it stands; no tag is drawn here.
                objAdminModelReply.MessageTag = AdminModel.MessageTag;
            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, Dts.슱());
            }
            return objAdminModelReply;
        }


        public void ProcessResponse(EBaseReply oEBaseReply)
        {

            try
            {

                EAdminTraderOTPDetailResponse AdminModelreply = (oEBaseReply as EAdminTraderOTPDetailResponse);
                AdminOTPModelReply objAdminOTPModelreply = new AdminOTPModelReply();
                objAdminOTPModelreply.MemberId = AdminModelreply.MemberId;
                objAdminOTPModelreply.TraderId = AdminModelreply.TraderId;
                objAdminOTPModelreply.MessageTag = AdminModelreply.MessageTag;
                objAdminOTPModelreply.BypassFlag = AdminModelreply.BypassFlag;
                objAdminOTPModelreply.Filler1 = AdminModelreply.Filler1;
                objAdminOTPModelreply.MobileNo = AdminModelreply.MobileNo;
                objAdminOTPModelreply.AltMobileNo = AdminModelreply.AltMobileNo;
                objAdminOTPModelreply.EmailId = AdminModelreply.EmailId;
                objAdminOTPModelreply.Filler = AdminModelreply.Filler;
                // With no subscriber the reply is dropped; when one is set, the callback runs
                // synchronously on the thread that called ProcessResponse.
                if (MemoryManager.AdminOTPModelAction != null)
                {

                    MemoryManager.AdminOTPModelAction(objAdminOTPModelreply);

                }

            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, Dts.슱());
            }
        }
        #endregion
    }
}
