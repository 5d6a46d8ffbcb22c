/*
 * Maps a password reset for the trader named by the request's TraderID onto the exchange reset
 * message. It passes the reply's code and message to MemoryManager.TradePasswordResetAction. It
 * shares ChangePasswordRequest and ChangePasswordReply with ChangePassword but, unlike it, does
 * not touch the session password.
 */
namespace CommonFrontEnd.Processor
{
    using CommonFrontEnd.Common;
    using CommonFrontEnd.Model;
    using CommonFrontEnd.Model.ETIMessageStructure;
    using CommonFrontEnd.SharedMemories;
    using CommonFrontEnd.ViewModel.DigitalClock;
    using System;
    ///<summary>
    ///changes trader password
    ///</summary>
    public class TraderPasswordReset : IRequestProcessor, IProcessor
    {
        #region Constructor

        public EBaseRequest Convert(BaseRequest oBaseRequest)
        {
            // There is no try block here, so a request of another type throws to the caller rather
            // than being logged.
            ChangePasswordRequest changePassword = oBaseRequest as ChangePasswordRequest;
            ETraderPwdResetRequest objELogonRequest = new ETraderPwdResetRequest();
            objELogonRequest.ReqTraderId = changePassword.TraderID;
            objELogonRequest.Password = changePassword.NewPassword;
            objELogonRequest.MessageTag = changePassword.MessageTag;
            return objELogonRequest;
        }
        public void ProcessResponse(EBaseReply oEBaseReply)
        {
            ETraderPwdResetReply eLogonReply = oEBaseReply as ETraderPwdResetReply;
            ChangePasswordReply logonReply = new ChangePasswordReply();
            logonReply.ReplyCode = eLogonReply.ReplyCode;
            logonReply.ReplyMsg = eLogonReply.ReplyMsg;

            // With no subscriber the reply is dropped.
            if(MemoryManager.TradePasswordResetAction != null){
               
                MemoryManager.TradePasswordResetAction(logonReply);
           
            }
        }
        

        #endregion
    }
}
