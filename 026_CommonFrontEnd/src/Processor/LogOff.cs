/*
 * Builds the log-off message from a log-off request and closes the application when a log-off
 * reply arrives. The segment checkboxes are folded into the single letter Filler_c, using the same
 * letters and the same test order as LogOn's logon message.
 */
namespace CommonFrontEnd.Processor
{
    using CommonFrontEnd.Common;
    using CommonFrontEnd.Controller;
    using CommonFrontEnd.Model;
    using CommonFrontEnd.Model.ETIMessageStructure;
    using CommonFrontEnd.SharedMemories;
    using CommonFrontEnd.ViewModel;
    using System;

    ///<summary>
    ///Class for normal log off
    ///<para> Interacts between receiver controller and log-off
    ///request/response model</para>
    ///</summary>
    public class LogOff:IProcessor,IRequestProcessor
    {
        #region Constructor

        public EBaseRequest Convert(BaseRequest oBaseRequest)
        {
            LogOffRequest logoffRequest = oBaseRequest as LogOffRequest;
            ElogOffRequest objElogoffRequest = new ElogOffRequest();
            try
            {
                objElogoffRequest.Password = logoffRequest.Password;
                // Only the password is taken from the request; the contact fields and the request
                // type each get the Dts.슱() value instead.
                objElogoffRequest.EmailId = Dts.슱();
                objElogoffRequest.PriMobileNo = Dts.슱();
                objElogoffRequest.SecMobileNo = Dts.슱();
                objElogoffRequest.RequestType = Dts.슱();
                // Branch order matters: all three segments are tested first, then pairs, then
                // single segments. For example, Equity and COM checked without Cur fails the first
                // three tests and gives 'F'. With nothing checked, Filler_c keeps its default
                // value.
                if (logoffRequest.EquitySegChk && logoffRequest.COMSegChk && logoffRequest.CurSegChk)
                {
                    objElogoffRequest.Filler_c = 'A';

                }
                else if (logoffRequest.CurSegChk && logoffRequest.EquitySegChk)
                {
                    objElogoffRequest.Filler_c = 'G';
                }
                else if (logoffRequest.CurSegChk && logoffRequest.COMSegChk)
                {
                    objElogoffRequest.Filler_c = 'H';
                }
                else if (logoffRequest.COMSegChk && logoffRequest.EquitySegChk)
                {
                    objElogoffRequest.Filler_c = 'F';
                }
                else if (logoffRequest.CurSegChk)
                {
                    objElogoffRequest.Filler_c = 'C';
                }
                else if (logoffRequest.COMSegChk)
                {
                    objElogoffRequest.Filler_c = 'D';
                }
                else if (logoffRequest.EquitySegChk)
                {
                    objElogoffRequest.Filler_c = 'E';
                }
            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, Dts.슱());
            }
            return objElogoffRequest;
        }
        public void ProcessResponse(EBaseReply oEBaseReply)
        {
            ELogOffReply objElogOffReply = new ELogOffReply();
            objElogOffReply = oEBaseReply as ELogOffReply;
            // The reply's fields are not read; any reply routed here closes the application.
            MainWindowVM.OnCloseApplicationActivity();
        }
        #endregion
    }

}
