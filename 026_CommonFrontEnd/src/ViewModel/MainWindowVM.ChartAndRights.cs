/*
 * Part of the main window view model that opens the Sensex graph window and mirrors login state
 * and per-user rights flags from MemoryManager into bindable properties. Both public methods act
 * only when the session reports a login, so calling them before login leaves the window closed and
 * the current property values in place.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.ViewModel;
using System;
using System.ComponentModel;
using System.Linq;
using System.Net.Sockets;
using System.Runtime.CompilerServices;
using System.Security;
using System.Security.Cryptography;
using System.Threading;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Threading;
using Timer = System.Timers.Timer;

namespace CommonFrontEnd.ViewModel
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using MemorySnapshot = MarketWatch.Shared.SessionData;
    public sealed partial class MainWindowVM : BaseViewModel, INotifyPropertyChanged
    {
        #region Fucntions

        /// <summary>
        /// Reuses any open SensexGraphView; otherwise it creates one, shows it and, if the graph
        /// model reports IsLoad, draws the graph from index 1's previous close. Either way the
        /// window is registered with CommonFunctions.
        /// </summary>
        public void SensexGrpah(object obj)
        {
            if (MemorySnapshot.GETInstance.IsLoggedIN)
            {
                // Takes only the first SensexGraphView among the application's open windows, so at
                // most one is brought forward.
                SensexGraphView graph = Application.Current.Windows.OfType<SensexGraphView>().FirstOrDefault();

                if (graph != null)
                {
                    // The owner is set again each time so the window stays tied to the current
                    // main window.
                    graph.Owner = Application.Current.MainWindow;
                    graph.Show();
                    graph.Focus();
                }
                else
                {
                    graph = new SensexGraphView();
                    graph.Owner = Application.Current.MainWindow;
                    graph.Activate();
                    graph.Show();

                    // The graph is generated only for a newly created window; a reused window
                    // keeps whatever it already shows.
                    if (SensexGraphViewModel.GetInstance.IsLoad)
                    {
                        // Stays 0 only if neither branch below assigns it.
                        double indexCloseValue = 0;
                        // A missing entry for index 1 falls back to FindClosePriceFromINI, the
                        // same path used when IndicatorPrevClose is nonzero.
                        if (MemoryManager.GetIndexDictionary.ContainsKey(1))
                        {
                            // When IndicatorPrevClose is 0, the stored close is divided by 10^2 to
                            // get two decimal places, e.g. 7250012 becomes 72500.12.
                            if (MemoryManager.GetIndexDictionary[1].IndicatorPrevClose == 0)
                                indexCloseValue = (MemoryManager.GetIndexDictionary[1].PreviousIndexClose / Math.Pow(10, 2));
                            else
                                indexCloseValue = FindClosePriceFromINI(1);
                        }
                        else
                            indexCloseValue = FindClosePriceFromINI(1);

                        // The cast drops the fraction, so 72500.12 is passed as 72500.
                        SensexGraphViewModel.GetInstance.GenerateGraph((int)indexCloseValue);
                    }
                }

                // Runs for both reused and new windows, so the same window can be passed here more
                // than once.
                CommonFunctions.AddInWindowsDict(graph);
            }
        }

        /// <summary>
        /// The string values match the names of the WPF Visibility values, chosen from the BOW
        /// login flag.
        /// </summary>
        public void BOWVisibility1()
        {
            if (MemorySnapshot.GETInstance.IsBOWLoggedIN)
            {
                VisibileForBow = "Visible";
            }
            else
            {
                VisibileForBow = "Collapsed";
            }
        }

        /// <summary>
        /// Each rights property is set from its MemoryManager flag. The else-if branches cover
        /// exactly the false case, so every property ends up equal to its flag.
        /// </summary>
        public void IntializeRightsForInstMenuItem()
        {
            if (MemorySnapshot.GETInstance.IsLoggedIN)
            {
                // for AdminDealerPasswordReset 
                if (MemoryManager.DealerPasswordResetFlag)
                {
                    AdminDealerPasswordResetIsenabled = true;
                }
                else if (!MemoryManager.DealerPasswordResetFlag)
                {
                    AdminDealerPasswordResetIsenabled = false;
                }

                // for BrokerEmpanelment Rights
                if (MemoryManager.BrokerEmpanelmentFlag)
                {
                    // BrokerEmpanelmentFlag controls the empanelment right. ViewAllBrokersFlag is
                    // read separately below.
                    BrokerEmpanelmentRight = true;
                }
                else if (!MemoryManager.BrokerEmpanelmentFlag)
                {
                    BrokerEmpanelmentRight = false;
                }

                if (MemoryManager.ViewAllBrokersFlag)
                {
                    ViewAllBrokersRight = true;
                }
                else if (!MemoryManager.ViewAllBrokersFlag)
                {
                    ViewAllBrokersRight = false;
                }


                // for Parent/Split Instruction
                if (MemoryManager.ViewParentSplitInstructionFlag)
                {
                    ParentSplitInstrcutionRight = true;
                }

                else if (!MemoryManager.ViewParentSplitInstructionFlag)
                {
                    ParentSplitInstrcutionRight = false;
                }

                if (MemoryManager.ViewParentSplitInstruction_InstructionReportFlag)
                {
                    // The instruction report right follows its own flag, apart from the
                    // parent/split right above.
                    InstructionReportRight = true;
                }
                
                else if(!MemoryManager.ViewParentSplitInstruction_InstructionReportFlag)
                {
                    InstructionReportRight= false;
                }

                if (MemoryManager.FillInfoTradesViewFlag)
                {
                    // OtherTerminalPositionRight is driven by FillInfoTradesViewFlag, not by a
                    // flag of matching name.
                    OtherTerminalPositionRight = true;
                }

                else if (!MemoryManager.FillInfoTradesViewFlag)
                {
                    OtherTerminalPositionRight = false;
                }

                if (MemoryManager.ViewBrokerwiseLimitDetailsFlag)
                {
                    BrokerLimitRight = true;
                }

                else if (!MemoryManager.ViewBrokerwiseLimitDetailsFlag)
                {
                    BrokerLimitRight = false;
                }

                if (MemoryManager.InstructionLimitManagementFlag)
                {
                    InstructionLimitManagementRights = true;
                }

                else if (!MemoryManager.InstructionLimitManagementFlag)
                {
                    InstructionLimitManagementRights = false;
                }

                if (MemoryManager.ViewTransactionLogsFlag)
                {
                    // Last rights flag copied. Any right not listed here is left unchanged by this
                    // method.
                    ViewTransactionRights=true;
                }

                else if (!MemoryManager.ViewTransactionLogsFlag)
                {
                    ViewTransactionRights = false;
                }
            }
        }

        #endregion Fucntions
    }
}
