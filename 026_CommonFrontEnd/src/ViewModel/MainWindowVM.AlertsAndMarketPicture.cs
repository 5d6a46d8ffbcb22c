/*
 * Drains the broadcast queues in SubscribeScripMemory and passes each item to the screens that
 * show it, in loops that block the calling thread. ProcessAlertsMethod takes alert records and
 * either shows them through AlertCatcherVM or, while AlertCatcherVM.WNDMSG_ALERT is set, sends a
 * window message instead. UpdateMktPicScripDetail merges each scrip update with the stored scrip
 * data and hands it to the best-five view. It then updates the auction touch line and pending list
 * and invokes the listener delegates that are set, using the institution (BOW) listeners or the
 * others according to UtilityInstitution.GETInstance.IsBowTerminal.
 * UpdateMktPicScripDetail_Auction does the same for auction broadcasts, running only while
 * IsMapsConnectionEnable stays true.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Diagnostics.CodeAnalysis;
using System.Linq;
using System.Threading;
using Utilities;
using CommonDialog;
using System.Net.Sockets;
using CommonFrontEnd.ViewModel.Alerts;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model;
using System.Windows.Media;
using CommonFrontEnd.Common;
using System.Windows;
using CommonFrontEnd.View;
using System.Windows.Controls;
using System.Runtime.InteropServices;
using BroadcastReceiver;
using System.Runtime.Remoting.Contexts;
using CommonFrontEnd.ViewModel.Auction;
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.ViewModel.Institution;
using SubscribeList;
using AUCTIONMPBDETNFCAST = BroadcastReceiver.AUCTIONMPBDETNFCAST;
using System.Windows.Forms;

namespace CommonFrontEnd.ViewModel
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using UtilityInstitution = MarketWatch.Shared.SessionData;
    public sealed partial class MainWindowVM : BaseViewModel, INotifyPropertyChanged
    {

        #region Public Member's
        /// <summary>
        /// Anyone can read this; only MainWindowVM can set it. It reads and writes
        /// _objBrushConvertor.
        /// </summary>
        public BrushConverter objBrushConvertor
        {
            get { return _objBrushConvertor; }
            private set { _objBrushConvertor = value; }
        } 
        #endregion

        #region private Method's

        #region Auto Alerts Trigger Method

        /// <summary>
        /// Never returns on its own: an exception for one alert is logged and the loop goes on, and
        /// only an exception outside the per-alert block ends the method.
        /// </summary>
        public static void ProcessAlertsMethod()
        {
            try
            {

                #region Process Alerts
                // Counts the alerts handled since the last short pause.
                long x = 0;
                while (true)
                {
                    while (SubscribeScripMemory.AlertScripQueue.Count > 0)
                    {
                        // The queue can empty between the loop test and this test; the else branch
                        // covers that case by resetting the counter and waiting 500 ms.
                        if (SubscribeScripMemory.AlertScripQueue.Count > 0)
                        {
                            x += 1;
                            try
                            {

                                #region Process Alerts

                                // While this flag is set, nothing is dequeued. The same item stays
                                // at the head of the queue, and SendMessage is called again on
                                // each pass until the flag clears.
                                if (AlertCatcherVM.WNDMSG_ALERT == true)
                                {
                                    _ = SendMessage(gh_BoltPro, 10002u, IntPtr.Zero, IntPtr.Zero);
                                }
                                else
                                {
                                    // An alert is removed and shown only when the flag is clear; a
                                    // null entry is dropped without being shown.
                                    AlertCatcherData objBroadCast = SubscribeScripMemory.AlertScripQueue.Dequeue();
                                    if (objBroadCast != null) AlertCatcherVM.DisplayAlerts(objBroadCast);
                                }

                                #endregion Process Alerts

                            }
                            catch (Exception ex)
                            {
                                // Logs the failure and moves on to the next alert, so one bad
                                // record does not stop alert display.
                                ExceptionUtility.LogError(ex, -1);
                            }
                            finally
                            {

                            }

                            // After 11 alerts in a row (x goes from 0 to 11), the loop pauses 10
                            // ms and the count starts again.
                            if (x > 10)
                            {
                                x = 0;
                                Thread.Sleep(10);
                            }

                        }
                        else
                        {
                            x = 0;
                            Thread.Sleep(500);
                        }
                    }
                }

                #endregion Process Alerts

            }
            catch (Exception ex)
            {
                // Reached only by an exception outside the per-alert try, which ends alert
                // processing for good.
                ExceptionUtility.LogError(ex, -1);
            }
            finally
            {

            }
        }
        #endregion Auto Alerts Trigger Method

        #region UpdateMethod
        
        /// <summary>
        /// Never returns on its own: it takes scrip updates one at a time, waiting 500 ms whenever
        /// the queue is empty.
        /// </summary>
        public static void UpdateMktPicScripDetail()
        {
            try
            {
                #region Update MktPicScripDetail
                while (true)
                {
                    if (SubscribeList.SubscribeScripMemory.SubscribeScripQueue.Count > 0)
                    {
                        ScripDetails objBroadCast;
                        // TryDequeue leaves objBroadCast null if another reader emptied the queue
                        // first; the check below skips that case.
                        _ = SubscribeList.SubscribeScripMemory.SubscribeScripQueue.TryDequeue(out objBroadCast);

                        // Skips entries with no positive scrip code as well as null ones.
                        if (objBroadCast != null && objBroadCast.ScripCode_l > 0)
                        {
                            try
                            {
                                #region Update MktPicScripDetail

                                // Combines the incoming update with the stored data for the scrip;
                                // every listener below gets this merged object, not the raw
                                // broadcast.
                                ScripDetails ssobjbctown = UpdateScripDataFromMemory(objBroadCast);
                                BestFiveVM.objBroadCastProcessor_OnBroadCastRecieved(ssobjbctown);

                                // Non-BOW terminals get the auction and watch-list updates; BOW
                                // terminals get only the institution updates further down.
                                if (!UtilityInstitution.GETInstance.IsBowTerminal)
                                {


                                    #region Auction Markert Update

                                    // The auction touch line is touched only when the auction
                                    // master is loaded, the auction link is up and the scrip's
                                    // token has an entry in it.
                                    if (AuctionMaster.Count != 0 && UtilityAuctionDetails.GetInstance.IsAuctionConnected == true)
                                    {
                                        if (AuctionMaster.ContainsKey(ssobjbctown.ScriptCode_ZalvitroToken_NseToken))
                                        {
                                            string scripid = AuctionMaster[ssobjbctown.ScriptCode_ZalvitroToken_NseToken].ScripId_ca.ToString();

                                            // FirstOrDefault returns null when no row has this
                                            // ScripID, and IndexOf then gives -1, so the row
                                            // update is skipped.
                                            int index = AuctionTouchLineVM.AucTouchLineData.IndexOf(AuctionTouchLineVM.AucTouchLineData.Where(x => x.ScripID == scripid).FirstOrDefault());
                                            if (index > -1)
                                            {
                                                // The rate is held in hundredths: lastTradeRateL
                                                // 123456 / 10^2 gives 1234.56, which the N format
                                                // shows as "1,234.56" under a culture that groups
                                                // digits with commas.
                                                int decimalPrecision = 2;

                                                // A zero last-trade rate is shown as "-".
                                                if (ssobjbctown.lastTradeRateL != 0)
                                                    AuctionTouchLineVM.AucTouchLineData[index].EquityLtp = $"{ssobjbctown.lastTradeRateL / Math.Pow(10, decimalPrecision):N}";
                                                else
                                                    AuctionTouchLineVM.AucTouchLineData[index].EquityLtp = $"{string.Empty}";


                                                // Only the empty string set for a zero rate takes
                                                // the else branch, so a zero rate ends up as "-". A
                                                // non-zero rate is written again with the same
                                                // value.
                                                if (!string.IsNullOrEmpty(AuctionTouchLineVM.AucTouchLineData[index].EquityLtp))
                                                {
                                                    AuctionTouchLineVM.AucTouchLineData[index].EquityLtp = $"{ssobjbctown.lastTradeRateL / Math.Pow(10, decimalPrecision):N}";

                                                    // Pre_Disc is LowestRate minus the LTP, e.g.
                                                    // "1,250.00" - "1,234.56" gives "15.44". Both
                                                    // strings are parsed with the current culture, so
                                                    // they must be in its number format.
                                                    if ((!string.IsNullOrEmpty(AuctionTouchLineVM.AucTouchLineData[index].LowestRate)) && (!string.IsNullOrEmpty(AuctionTouchLineVM.AucTouchLineData[index].EquityLtp)))
                                                    {
                                                        decimal HighestRate = Convert.ToDecimal(AuctionTouchLineVM.AucTouchLineData[index].LowestRate);
                                                        decimal LTPValue = Convert.ToDecimal(AuctionTouchLineVM.AucTouchLineData[index].EquityLtp);
                                                        AuctionTouchLineVM.AucTouchLineData[index].Pre_Disc = (HighestRate - LTPValue).ToString();
                                                    }
                                                }
                                                else
                                                {
                                                    AuctionTouchLineVM.AucTouchLineData[index].EquityLtp = "-";
                                                }



                                            }

                                            // Pending auctions are matched by comparing their
                                            // string scrip code with the raw broadcast's code. The
                                            // raw broadcast, not the merged one, is passed on;
                                            // this runs even when no touch-line row matched.
                                            if (AuctionPendingVM.GetInstance.AuctionPendingCollection.Any(auction => auction.ScripCode_l == objBroadCast.ScripCode_l.ToString()))
                                            {
                                                AuctionPendingVM.GetInstance.btnChange_OnClickofBroadCast(objBroadCast);
                                            }

                                        }
                                    }

                                    #endregion

                                    // The queue event and its singleton handler both run when the
                                    // event has subscribers. The auction event is raised only when
                                    // the queue event has none.
                                    if (BroadCastProcessQueue.objBroadCastProcessEvent != null ) 
                                    {
                                        
                                        BroadCastProcessQueue.objBroadCastProcessEvent?.Invoke(ssobjbctown);
                                        BroadCastProcessQueue.GetInstance.objBroadCastProcessQueue_OnBroadCastRecieved(ssobjbctown);
                                    }
                                    else
                                    {
                                        if (BroadCastProcessAuction.BroadCastProcessAuctionEvent != null )
                                            BroadCastProcessAuction.BroadCastProcessAuctionEvent?.Invoke(ssobjbctown);
                                    }
                                    
                                    // Each delegate below is invoked only when something is
                                    // subscribed; the merged scrip data is passed to it.
                                    if(AuctionOfferEntryVM.AuctionOfferEntryTouchLine != null ) 
                                    {
                                        AuctionOfferEntryVM.AuctionOfferEntryTouchLine?.Invoke(ssobjbctown);
                                    }


                                    if (CommonFrontEnd.ViewModel.WatchList.BroadCastFDProcesses.BroadCastFDProcessesEvent != null) 
                                    {
                                        // The FD watch list gets only the scrip token, cast to
                                        // long, not the full record.
                                        CommonFrontEnd.ViewModel.WatchList.BroadCastFDProcesses.BroadCastFDProcessesEvent?.Invoke((long)ssobjbctown.ScriptCode_ZalvitroToken_NseToken);

                                    }
                                }

                                #region BOW Update

                                // On a BOW terminal, the merged update goes to the parent, split
                                // and parent-split instruction views, each only if its delegate is
                                // set.
                                if (UtilityInstitution.GETInstance.IsBowTerminal)//For BOW Terminal
                                {
                                   
                                    if (InstitutionParentInstructionViewModel.LTPValueForParentInstruction != null)
                                    {                                       
                                        InstitutionParentInstructionViewModel.LTPValueForParentInstruction?.Invoke(ssobjbctown);
                                    }

                                    if (InstitutionSplitInstructionViewModel.LTPValueForSplitInstruction != null)
                                    {                                      
                                        InstitutionSplitInstructionViewModel.LTPValueForSplitInstruction?.Invoke(ssobjbctown);
                                    }


                                    if(InstitutionParentSplitInstructionViewModel.ActionRefresh != null)
                                    {
                                        InstitutionParentSplitInstructionViewModel.ActionRefresh.Invoke(ssobjbctown);
                                    }
                                };

                                #endregion

                                #endregion Update MktPicScripDetail

                            }
                            catch (Exception ex)
                            {
                                // Logs the failure for this scrip and continues with the next
                                // queued update.
                                ExceptionUtility.LogError(ex, -1);
                            }
                            finally
                            {

                            }
                        }
                    }
                    else
                        Thread.Sleep(500);
                }

                #endregion Update MktPicScripDetail

            }
            catch (Exception ex)
            {
                // Reached only by an exception outside the per-item try, which stops
                // market-picture updates entirely.
                ExceptionUtility.LogError(ex, -1);
            }
            finally
            {

            }
        }
        #region Auction Data
        /// <summary>
        /// Unlike the other loops, this one ends by itself: IsMapsConnectionEnable is read before
        /// each pass, so clearing it stops the loop after the current item.
        /// </summary>
        public static void UpdateMktPicScripDetail_Auction()
        {
            try
            {
                #region Auction Update
                while (UtilityAuctionDetails.GetInstance.IsMapsConnectionEnable)
                {
                    if (SubscribeList.SubscribeScripMemory.SubscribeScripQueue_Auction.Count > 0)
                    {
                        // Items are taken one per pass; the loop sleeps 500 ms when the queue is
                        // empty.
                        AUCTIONMPBDETNFCAST objBroadCast = SubscribeList.SubscribeScripMemory.SubscribeScripQueue_Auction.Dequeue();

                        if (objBroadCast != null)
                        {

                            try
                            {
                                #region Auction Update

                                if (objBroadCast != null)
                                {
                                    // Every auction broadcast refreshes the touch line by
                                    // instrument code. The detail window is refreshed only when
                                    // its scrip code, compared as a string, matches this
                                    // instrument.
                                    AuctionTouchLineVM.OnAuctionBroadCastRecived(objBroadCast.InstrumentCode_l);
                                    if (UtilityAuctionDetails.AuctionScripCode == objBroadCast.InstrumentCode_l.ToString())
                                    {
                                        AuctionDetVM.GetInstance.UpdateAuctionDetWindow(objBroadCast.InstrumentCode_l);
                                    }
                                }
                                #endregion Auction Update

                            }
                            catch (Exception ex)
                            {
                                // Logs the failure and goes on with the next auction broadcast.
                                ExceptionUtility.LogError(ex, -1);
                            }
                            finally
                            {

                            }
                        }
                    }
                    else
                        Thread.Sleep(500);
                }

                #endregion Auction Update

            }
            catch (Exception ex)
            {
                // An exception outside the per-item try ends the auction update loop even while
                // the connection flag is still set.
                ExceptionUtility.LogError(ex, -1);
            }
            finally
            {
            }
        }

        #endregion

        #endregion UpdateMethod

        #endregion Method's

    }
}
