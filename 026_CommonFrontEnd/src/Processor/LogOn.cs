/*
 * Maps the logon screen's request onto the exchange logon message and turns the logon reply into a
 * LogonReply for the screens. ProcessResponse copies the reply's fields, runs the screen updates
 * through CommonFunctions.ScreenUpdate, and records the peer flag. Its finally block then passes
 * the LogonReply to MemoryManager.OnLogonReplyReceived when a handler is set, even if an earlier
 * step threw. UpdateScreens is the WPF-side step: segment flags, limit memory, session and clock
 * time, then the institution menu.
 */
namespace CommonFrontEnd.Processor
{
    using CommonFrontEnd.Common;
    using CommonFrontEnd.Controller;
    using CommonFrontEnd.Model;
    using CommonFrontEnd.Model.ETIMessageStructure;
    using CommonFrontEnd.SharedMemories;
    using CommonFrontEnd.View.Mobile;
    using CommonFrontEnd.ViewModel;
    using CommonFrontEnd.ViewModel.DigitalClock;
    using CommonFrontEnd.ViewModel.OTP;
    using System;
    using System.Windows;

    ///<summary>
    ///Class for normal log on
    ///<para> Interacts between receiver controller and logon
    ///request/response model</para>
    ///</summary>
    public class LogOn:IProcessor, IRequestProcessor
    {

        #region Constructor

        public EBaseRequest Convert(BaseRequest oBaseRequest)
        {
            // A request that isn't a LogonRequest leaves this null; the first copy throws, the
            // error is logged, and a blank ELogonRequest is still returned.
            LogonRequest nseLogonReq = oBaseRequest as LogonRequest;
            ELogonRequest objELogonRequest = new ELogonRequest();
            try
            {
                objELogonRequest.Password = nseLogonReq.Password;
                // The trader ID, not a drawn tag, goes out as the logon message's MessageTag.
                objELogonRequest.MessageTag = nseLogonReq.TraderID;
               
                // A null or empty contact field or request type is replaced by the Dts.슱() value;
                // a non-empty one is sent as entered.
                objELogonRequest.EmailId = string.IsNullOrEmpty(nseLogonReq.EmailId) ? objELogonRequest.EmailId = Dts.슱() : nseLogonReq.EmailId;
                objELogonRequest.PriMobileNo = string.IsNullOrEmpty(nseLogonReq.PriMobileNo) ? objELogonRequest.PriMobileNo = Dts.슱() : nseLogonReq.PriMobileNo;
                objELogonRequest.SecMobileNo = string.IsNullOrEmpty(nseLogonReq.SecMobileNo) ? objELogonRequest.SecMobileNo = Dts.슱() : nseLogonReq.SecMobileNo;
                objELogonRequest.RequestType = string.IsNullOrEmpty(nseLogonReq.RequestType) ? objELogonRequest.RequestType = Dts.슱() : nseLogonReq.RequestType;
                // Tests run from three segments down to one, so the first matching combination
                // wins. For example, Cur and Equity checked without COM fails the first test and
                // gives 'G'. With no segment checked, Filler_c stays at its default.
                if (nseLogonReq.EquitySegChk && nseLogonReq.COMSegChk && nseLogonReq.CurSegChk)
                {
                    objELogonRequest.Filler_c = 'A';//Cap,Com,Cur  
                }
                else if (nseLogonReq.CurSegChk && nseLogonReq.EquitySegChk)
                {
                    objELogonRequest.Filler_c = 'G';//Cap,Cur
                }
                else if (nseLogonReq.CurSegChk && nseLogonReq.COMSegChk)
                {
                    objELogonRequest.Filler_c = 'H';//Com,Cur
                }
                else if (nseLogonReq.COMSegChk && nseLogonReq.EquitySegChk)
                {
                    objELogonRequest.Filler_c = 'F';//Cap,Com
                }
                else if (nseLogonReq.CurSegChk)
                {
                    objELogonRequest.Filler_c = 'C';//Cur
                }
                else if(nseLogonReq.COMSegChk)
                {
                    objELogonRequest.Filler_c = 'D';//Com
                }
                else if (nseLogonReq.EquitySegChk)
                {
                    objELogonRequest.Filler_c = 'E';//Cap
                }
            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, Dts.슱());
            }
            return objELogonRequest;
        }

        public void ProcessResponse(EBaseReply oEBaseReply)
        {
            // Created before the try so the finally block has a reply to pass on even when mapping
            // fails partway; fields not reached keep their defaults.
            LogonReply logonReply = new LogonReply();
            try
            {
                ELogonReply eLogonReply = oEBaseReply as ELogonReply;
                logonReply.ReplyCode = eLogonReply.ReplyCode;
                // Only the reply side is lower-cased before comparing. A match swaps in the
                // Dts.쌢싹() text, and anything else passes through unchanged. A null ReplyMsg
                // throws here and leaves every field after ReplyCode unset.
                if (eLogonReply.ReplyMsg.ToLower()==Dts.슨슫())
                {
                    logonReply.ReplyMsg = Dts.쌢싹(); 
                }
                else
                {
                    logonReply.ReplyMsg = eLogonReply.ReplyMsg;
                }
                logonReply.NormSettNo = eLogonReply.NormSettNo;
                logonReply.Hour = eLogonReply.Hour;
                logonReply.Minute = eLogonReply.Minute;
                logonReply.Second = eLogonReply.Second;
                logonReply.Year = eLogonReply.Year;
                logonReply.Month = eLogonReply.Month;
                logonReply.Day = eLogonReply.Day;
                logonReply.FailureCount = eLogonReply.FailureCount;
                // The screens' part (WPF) is a method of its own, run as a step that is skipped
                // where the screens can't load (see ScreenUpdate).
                CommonFunctions.ScreenUpdate(() => UpdateScreens(eLogonReply, logonReply));
                // RollSettNo is stored as IsPeerConnected after the screen step, so an exception
                // coming out of ScreenUpdate leaves the old value in place.
                SIngletonClass.GETInstance.IsPeerConnected = eLogonReply.RollSettNo;
            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, Dts.슱());
            }
            finally
            {
                // Runs on every path, so subscribers get a reply even after an exception; with no
                // subscriber the reply is dropped.
                if (MemoryManager.OnLogonReplyReceived != null)
                    MemoryManager.OnLogonReplyReceived(logonReply);
            }
        }

        /// <summary>
        /// The logon status of the segments, the limits and, when the reply has a time, the
        /// session's and the clock's time, then the institution menu.
        /// </summary>
        private static void UpdateScreens(ELogonReply eLogonReply, LogonReply logonReply)
        {
            // Slots 0, 4 and 2 of objLogOnStatus receive the equity, derivative and currency flags
            // respectively; no other slot is touched here.
            MainWindowVM.objLogOnStatus[0].HFLFFLag = eLogonReply.EquityHFLFFlag;
            MainWindowVM.objLogOnStatus[4].HFLFFLag = eLogonReply.DerHFLFFlag;
            MainWindowVM.objLogOnStatus[2].HFLFFLag = eLogonReply.CurrHFLFFlag;
            CommonFunctions.InitializeLimitMemory();
            // An Hour of 0 is read as no time in the reply, so a reply stamped in the first hour
            // of the day also leaves both clocks unchanged. Otherwise both clocks get the same
            // value, and an out-of-range field makes the first DateTime constructor throw before
            // either clock is set.
            if (System.Convert.ToInt32(logonReply.Hour) != 0)
            {
                SIngletonClass.GETInstance.TodaysDateTime = new DateTime(System.Convert.ToInt32(logonReply.Year), System.Convert.ToInt32(logonReply.Month), System.Convert.ToInt32(logonReply.Day), System.Convert.ToInt32(logonReply.Hour), System.Convert.ToInt32(logonReply.Minute), System.Convert.ToInt32(logonReply.Second));
                CustomDigitalWindowVM.GetInstance.CustomTodaysTime = new DateTime(System.Convert.ToInt32(logonReply.Year), System.Convert.ToInt32(logonReply.Month), System.Convert.ToInt32(logonReply.Day), System.Convert.ToInt32(logonReply.Hour), System.Convert.ToInt32(logonReply.Minute), System.Convert.ToInt32(logonReply.Second));
            }
            // Runs for every reply, with or without a time.
            MainWindowVM.GetInstance.UpdateInstMenuItem();
        }
        #endregion
    }
}
