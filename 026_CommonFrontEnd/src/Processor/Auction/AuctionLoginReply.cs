/*
 * Handles the auction connection reply and updates the shared UtilityAuctionDetails and
 * SessionData singletons. On success it stores the session number and marks the maps link
 * connected. It then sends a reverse-auction request or starts the odd-lot personal download,
 * depending on which flags are set. On failure it clears the connection flags and re-enables the
 * connect button. It then hides any open download progress window and refreshes the instrument
 * menu.
 */
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.Controller;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.View.Trade;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Trade;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.Processor.Auction
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionData = MarketWatch.Shared.SessionData;
    public class AuctionLoginReply : AuctionProcessor
    {
        public void AuctionLoginResponse(EAUCTIONCONNREPLY oEBaseReply)
        {
            // Built with the IAuctionReq constructor, so only the string overload of
            // ProcessRequest can be used with it.
            AuctionOrderRequestProcessor _AuctionOrderRequestProcessor = new AuctionOrderRequestProcessor((IAuctionReq)new Auction());

            if (oEBaseReply.ReplyCode_s == (int)PacketFields.AuctionReplyCode.SUCCESS)
            {
                UtilityAuctionDetails.GetInstance.IsMapsConnected = (int)eAuctionMapsConnection.CONNECTED;
                UtilityAuctionDetails.GetInstance.AuctionSessionNo = oEBaseReply.Session_l;



                // When this flag is set and the role is Admin, both this block and the maps block
                // below run, so the reverse-auction request is sent twice.
                if (UtilityAuctionDetails.GetInstance.IsAuctionConnected)
                {
                    SessionData.GETInstance.IsAuctionLogin = true;
                    AdminTradeViewVM.btnAuctionConnectEnability = false;
                    _AuctionOrderRequestProcessor.ProcessRequest(PacketFields.AuctionRequestCodes._ReverseAuction);
                }

                if (UtilityAuctionDetails.GetInstance.IsOddLotConnected)
                {
                    MainWindowVM.StartOddLotPersonalDownload();
                }

                // IsMapsConnected was set to CONNECTED at the top of this branch, so in practice
                // the role check alone decides this block.
                if (UtilityAuctionDetails.GetInstance.IsMapsConnected == (int)eAuctionMapsConnection.CONNECTED)
                {
                    if (SessionData.GETInstance.Role == Role.Admin.ToString())
                    {
                        SessionData.GETInstance.IsAuctionLogin = true;
                        _AuctionOrderRequestProcessor.ProcessRequest(PacketFields.AuctionRequestCodes._ReverseAuction);
                    }
                }
            }
            else
            {
                UtilityAuctionDetails.GetInstance.IsMapsConnected = (int)eAuctionMapsConnection.NOT_CONNECTED;
                UtilityAuctionDetails.GetInstance.IsMapsConnectionEnable = false;
                UtilityAuctionDetails.GetInstance.IsAuctionConnected = false;
                AdminTradeViewVM.btnAuctionConnectEnability = true;

                // The reply text is shown only while IsAuctionLogin is false, so a failure after
                // an earlier successful login is not reported.
                if (!(SessionData.GETInstance.IsAuctionLogin)) MessageBox.Show(oEBaseReply.ReplyText_ca, ResourceStrings.BP_IARF4(), MessageBoxButton.OK, MessageBoxImage.Asterisk);
                // FirstOrDefault yields null when no progress window is open, and only the first
                // one found is hidden.
                PersonalDownloadProgessWindow pdpw = Application.Current.Windows.OfType<PersonalDownloadProgessWindow>().FirstOrDefault();
                if (pdpw != null)
                {
                    pdpw.Hide();
                }
                MainWindowVM.GetInstance.UpdateInstMenuItem();
            }
        }
    }
}
