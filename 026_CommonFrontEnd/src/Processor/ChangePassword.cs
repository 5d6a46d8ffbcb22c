/*
 * Maps a password-change request onto its exchange message and maps the exchange's reply back for
 * the screens. The reply goes first to MemoryManager's ChangePassordResAction callback. Only after
 * that is the session's DecryptedPassword replaced, for a successful change by the logged-in
 * trader, so the callback still sees the old password.
 */
using System;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.Processor
{
    public class ChangePassword:IProcessor,IRequestProcessor
    {
        #region Constructor

        public EBaseRequest Convert(BaseRequest oBaseRequest)
        {
            // A request that isn't a ChangePasswordRequest leaves this null; the first field copy
            // then throws, the error is logged, and an empty EChangePwdRequest is still returned.
            ChangePasswordRequest changePassword=oBaseRequest as ChangePasswordRequest;
            EChangePwdRequest objEChangePwdRequest=new EChangePwdRequest();
            try
            {
               
                objEChangePwdRequest.NewPassword = changePassword.NewPassword;
                // The request's Password field holds the current password and goes out as
                // OldPassword.
                objEChangePwdRequest.OldPassword = changePassword.Password;
                objEChangePwdRequest.MessageTag = changePassword.MessageTag;
            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, Dts.슱());
            }
            return objEChangePwdRequest;
        }


        public void ProcessResponse(EBaseReply oEBaseReply)
        {

            try
            {
                EChangePwdReply changePasswordReply = oEBaseReply as EChangePwdReply;
                ChangePasswordReply changePassword = new ChangePasswordReply();
                changePassword.ReplyCode = changePasswordReply.ReplyCode;
                changePassword.ReplyMsg = changePasswordReply.ReplyMsg;
                // With no subscriber the mapped reply is dropped, but the session password below
                // is still updated.
                if (MemoryManager.ChangePassordResAction != null)
                {

                    MemoryManager.ChangePassordResAction(changePassword);

                }
                // The trader's own change, once accepted, gives the session the new password
                // (the one the change window's click kept), which the next change checks against.
                if (SIngletonClass.GETInstance.TraderId == SIngletonClass.GETInstance.RequestTraderId)
                {
                    // ReplyCode 0 is the only code treated as success; any other code keeps the
                    // old password.
                    if (changePassword.ReplyCode == 0)
                        SIngletonClass.GETInstance.DecryptedPassword = ViewModel.Login.ChangePasswordViewModel.NewPassword;
                }
            }
            catch(Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, Dts.슱());
            }
        }


        #endregion
    }
}
