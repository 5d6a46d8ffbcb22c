/*
 * Builds the admin's OTP-details submission from the admin screen's model and passes the
 * exchange's reply code back to the screen. Conversion copies the member, trader, contact and
 * bypass fields and sets fixed values for the filler fields and the message tag. The reply keeps
 * only ReplyCode and MessageTag and goes to MemoryManager.OTPAdminReplyAction.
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
    ///Class for admin OTP details submission
    ///<para> Interacts between receiver controller and admin OTP submit
    ///request/response model</para>
    ///</summary>
    public class OTPAdminSubmitClick : IProcessor, IRequestProcessor
    {
        #region Constructor

        public EBaseRequest Convert(BaseRequest oBaseRequest)
        {
            AdminOTPSubmitRequestModel AdminModel = oBaseRequest as AdminOTPSubmitRequestModel;
            EAdminSubmitOTPRequest objAdminModelReply = new EAdminSubmitOTPRequest();
            try
            {

                // A model of another type leaves AdminModel null, so this copy throws and the
                // error is logged. An empty submit request is returned without any of the fixed
                // values below.
                objAdminModelReply.MemberId = AdminModel.MemberID;
                objAdminModelReply.TraderId = AdminModel.TraderID;
                objAdminModelReply.MobileNo = AdminModel.MobileNo;
                // AltMobileNo is filled from the alternate number the admin entered.
                objAdminModelReply.AltMobileNo = AdminModel.AltMobileNo;
                objAdminModelReply.EmailId = AdminModel.EmailId;
                objAdminModelReply.BypassFlag = AdminModel.BypassFlag;
                objAdminModelReply.Filler1 = 0;
                objAdminModelReply.Filler = Dts.싧슦();
                // Every submission carries 4326 as its tag; the model's own tag is not read.
                objAdminModelReply.MessageTag = 4326;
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
                EAdminSubmitOTPResponse AdminModelreply = (oEBaseReply as EAdminSubmitOTPResponse);
                AdminOTPSubmitReplyModel objAdminOTPModelreply = new AdminOTPSubmitReplyModel();
                objAdminOTPModelreply.ReplyCode = AdminModelreply.ReplyCode;
                objAdminOTPModelreply.MessageTag = AdminModelreply.MessageTag;
                // With no subscriber the reply is dropped.
                if (MemoryManager.OTPAdminReplyAction != null)
                {

                    MemoryManager.OTPAdminReplyAction(objAdminOTPModelreply);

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
