/*
 * Turns a logon request into a user-registration message carrying the member and trader IDs with
 * SlotNo -1.
 */
namespace CommonFrontEnd.Processor
{
    using CommonFrontEnd.Common;
    using CommonFrontEnd.Model;
    using CommonFrontEnd.Model.ETIMessageStructure;
    using System;
    /// <summary>
    /// Processor For User registration.
    /// </summary>
    public class UserRegistration: IRequestProcessor, IProcessor
    {
        /// <summary>
        /// Converts the base request to UserRegistration Request
        /// </summary>
        /// <param name="oBaseRequest"></param>
        /// <returns></returns>
        public EBaseRequest Convert(BaseRequest oBaseRequest)
        {
            // Only MemberID and TraderID are read from the LogonRequest. With another request type
            // this is null, and SlotNo is already -1 when the next line throws. The failure is
            // logged, and the message returns with -1 and default IDs.
            LogonRequest logonRequest = oBaseRequest as LogonRequest;
            EUserRegistrationRequest objELogonRequest = new EUserRegistrationRequest();
            try
            {
                objELogonRequest.SlotNo = -1;
                objELogonRequest.MemberID = logonRequest.MemberID;
                objELogonRequest.TraderID = logonRequest.TraderID;
            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, Dts.슱());
            }
            return objELogonRequest;
        }
        public void ProcessResponse(EBaseReply oEBaseReply)
        {
            LogonReply logonReply = new LogonReply();
        }
    }
}
