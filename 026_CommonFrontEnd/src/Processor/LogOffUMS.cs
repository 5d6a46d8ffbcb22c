/*
 * Handles a log-off reply for the institutional link and acts only on ReplyCode -7; any other code
 * does nothing. When the socket is down, it either closes the application or, for a
 * non-institutional terminal still connected to equity, steps through a bounded retry count kept
 * on SIngletonClass. When the socket is still up, it shows and logs a message and marks the
 * institutional server down for terminals also on equity or BOW. The dialog's answer then decides
 * whether to close the application or log out of the link.
 */
namespace CommonFrontEnd.Processor
{
    // The processors' log writer read under another name.
    using NewLogWriter = CommonFrontEnd.Common.Logging;
    using CommonFrontEnd.Common;
    using CommonFrontEnd.Controller;
    using CommonFrontEnd.Model.ETIMessageStructure;
    using CommonFrontEnd.SharedMemories;
    using CommonFrontEnd.ViewModel;

    public class LogOffUMS : IProcessor
    {
        #region Constructor

        public void ProcessResponse(EBaseReply oEBaseReply)
        {
            var configurationMasterMemory = SIngletonClass.GETInstance;
            ELogOffUMS elogOffUMS = new ELogOffUMS();
            elogOffUMS = oEBaseReply as ELogOffUMS;
            if (elogOffUMS.ReplyCode == -7)
            {
                // IsInstLoginRequestSent is cleared before either branch below runs.
                SIngletonClass.GETInstance.IsInstLoginRequestSent = false;
                // The socket is already down: institutional terminals, or any terminal without the
                // Zalvitro flag set, close. Others still connected to equity retry the link.
                if (!SIngletonClass.GETInstance.IsInstSocketConnected)
                {
                    if (SIngletonClass.GETInstance.IsInstTerminal == true || SIngletonClass.GETInstance.IsZalvitroTerminal != true)
                    {
                        MainWindowVM.OnCloseApplicationActivity();
                    }
                    else if (SIngletonClass.GETInstance.IsInstTerminal == false && SIngletonClass.GETInstance.IsEqConnected == true)
                    {
                        // AutoInstRequestCount drives the retry. Counts 0, 1 and 2 each call
                        // CheckBoltAdminRegistered and add one. At 3 the count becomes 4 and
                        // IntiateAutoInstRequest runs once. At 4 or more, or below 0, nothing
                        // happens.
                        if (SIngletonClass.GETInstance.AutoInstRequestCount >= 0)
                        {
                            if (SIngletonClass.GETInstance.AutoInstRequestCount > 2)
                            {
                                if (SIngletonClass.GETInstance.AutoInstRequestCount == 3)
                                {
                                    // The count is raised before the request starts, so later -7
                                    // replies find 4 and do not start it again while the count
                                    // stays above 3.
                                    SIngletonClass.GETInstance.AutoInstRequestCount = SIngletonClass.GETInstance.AutoInstRequestCount + 1;
                                    CommonFunctions.IntiateAutoInstRequest();
                                }

                            }
                            else
                            {
                                if (SIngletonClass.GETInstance.IsEqConnected == true)
                                {
                                    MainWindowVM.GetInstance.CheckBoltAdminRegistered();
                                }
                                SIngletonClass.GETInstance.AutoInstRequestCount = SIngletonClass.GETInstance.AutoInstRequestCount + 1;
                            }
                        }
                    }
                }
                else
                {
                    string message = Dts.슨슯();
                    // INSTShowDialog's bool result decides below whether the terminal leaves the
                    // institutional link; the same message text goes to both log writers.
                    bool IsLoggedIn = CustomMessageBoxVM.GetInstance.INSTShowDialog(message, Dts.쌢쌑(), Dts.싁싌());
                    NewLogWriter.WriteLog(message, Dts.싁싷(), Dts.슨쌉());
                    string sLog = message;                 
                    CommonFunctions.WriteIntoInstitueErrorLogFile(Dts.싿싌(), Dts.슱(), Dts.슱(), Dts.슱(), Dts.슱(), Dts.슱(), sLog, 0, 0);
                    // Only a non-institutional terminal that is also on equity or BOW has
                    // IsInstServerConnected cleared, and it is cleared whatever the dialog
                    // returned.
                    if (!SIngletonClass.GETInstance.IsInstTerminal && (SIngletonClass.GETInstance.IsEqConnected || SIngletonClass.GETInstance.IsBOWLoggedIN))
                        SIngletonClass.GETInstance.IsInstServerConnected = false;
                    if (IsLoggedIn)
                    {
                        // IsINSTLoggedIN is cleared whether or not the application closes, so a
                        // non-institutional Zalvitro terminal stays open but leaves the
                        // institutional link.
                        if (SIngletonClass.GETInstance.IsInstTerminal == true || SIngletonClass.GETInstance.IsZalvitroTerminal != true)
                        {
                            MainWindowVM.OnCloseApplicationActivity();
                        }
                        SIngletonClass.GETInstance.IsINSTLoggedIN = false;
                    }
                }

            }
        }
        #endregion
    }

}
