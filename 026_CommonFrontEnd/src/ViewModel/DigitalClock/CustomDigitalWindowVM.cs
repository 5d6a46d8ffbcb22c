/*
 * Keeps the gap between a clock time pushed through MemoryManager.UpdateDigitalClock and local
 * time, and runs institution parent-batch jobs when CustomTodaysTime is set to certain times of
 * day. The offset is refreshed on each pushed tick, while the batch checks run only inside the
 * CustomTodaysTime setter. Both paths act on the one lazily built instance from GetInstance.
 */
using System;
using System.Media;
using System.Runtime.CompilerServices;
using System.Timers;
using System.Windows;
using System.Windows.Threading;
using CommonFrontEnd.Common;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel.Institution;

namespace CommonFrontEnd.ViewModel.DigitalClock
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using VM = MarketWatch.Shared.SessionData;
    public class CustomDigitalWindowVM : BaseViewModel
    {
        private DispatcherTimer timerForClock = null;
        private DateTime customTodaysTime = DateTime.Now;
        private RelayCommand _myLocationChanged;        
        /// <summary>
        /// Lazily built once; it passes its command parameter to
        /// CommonFunctions.SetWindowsLocation.
        /// </summary>
        public RelayCommand myLocationChanged
        {
            get
            {
                return _myLocationChanged ?? (_myLocationChanged = new RelayCommand(obj =>
                {
                    CommonFunctions.SetWindowsLocation(obj);
                }));
            }
        }
        
        private TimeSpan _offset;
        public CustomDigitalWindowVM()
        {
            try
            {
                // The subscription is made once per instance and is never removed here, so this
                // object stays reachable from MemoryManager.
                MemoryManager.UpdateDigitalClock += new Action<DateTime>(onClockTickChange);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }

        }
        
        private void AlarmTimer(object sender, ElapsedEventArgs e)
        {
            
        }
        
        private void onClockTickChange(DateTime dateTime)
        {
            // MinValue and MaxValue are skipped so that they never overwrite the last good offset.
            if (dateTime != DateTime.MinValue && dateTime != DateTime.MaxValue)
            {
                offset = calculateOffset(dateTime);
            }
        }
        /// <summary>
        /// Positive when the received time is ahead of local time: 10:00:05 received at 10:00:00
        /// local gives +5 seconds.
        /// </summary>
        private TimeSpan calculateOffset(DateTime receivedTime)
        {
            TimeSpan diff = default;
            DateTime nowtime = DateTime.Now;
            diff = receivedTime - nowtime;

            return diff;
        } 
        
        public TimeSpan offset
        {
            get { return _offset; }
            set
            {
                _offset = value;
            }
        }
        private static CustomDigitalWindowVM _instance;
        /// <summary>
        /// The jobs start only on a set whose value lands on an exact second checked below, so a
        /// set that skips that second runs nothing.
        /// </summary>
        public DateTime CustomTodaysTime
        {
            get { return customTodaysTime; }
            set
            {
                customTodaysTime = value;
                NotifyPropertyChanged("CustomTodaysTime");
                if ((VM.GETInstance.NewRole == CommonFunctions.Dealer || VM.GETInstance.NewRole == ConstantMessages.ChiefDealer) && VM.GETInstance.CustomInstTimer)
                {
                    // For InstSFTPTime 0 or 1, the batch send and report run at minute 0, second 0
                    // of every hour except 16. At 16:00:00 the file is created instead.
                    if (VM.GETInstance.InstSFTPTime == 0 || VM.GETInstance.InstSFTPTime == 1)
                    {
                        // At 15:00:00 Hour is not 16, so the send and report run. At 16:00:00
                        // control falls to the file branch.
                        if ((CustomTodaysTime.Hour != 16) && (CustomTodaysTime.Minute == 0) && (CustomTodaysTime.Second == 0))
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.SFTPForParentBatch();
                            InstitutionParentSplitInstructionViewModel.GetInstance.FourPMCreateAllocationReportForParentBatch(true);
                        }
                        else if ((CustomTodaysTime.Hour == 16) && (CustomTodaysTime.Minute == 0) && (CustomTodaysTime.Second == 0))
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.FourPMCreateFileForParentInstBatch(1);
                        }

                    }
                    else
                    {
                        // For other InstSFTPTime values this fires on :00 and :30. At 16:00:00
                        // both Hour != 16 and Minute == 30 fail, so only the file is created. At
                        // 16:30:00 Minute == 30 passes, so the send runs.
                        if (((CustomTodaysTime.Hour != 16) || (CustomTodaysTime.Minute == 30)) && ((CustomTodaysTime.Minute == 0)|| (CustomTodaysTime.Minute == 30)) && (CustomTodaysTime.Second == 0))
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.SFTPForParentBatch();
                            InstitutionParentSplitInstructionViewModel.GetInstance.FourPMCreateAllocationReportForParentBatch(true);
                        }
                        else if ((CustomTodaysTime.Hour == 16) && (CustomTodaysTime.Minute == 0) && (CustomTodaysTime.Second == 0))
                        {
                            InstitutionParentSplitInstructionViewModel.GetInstance.FourPMCreateFileForParentInstBatch(1);
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Builds the instance on first read, which also subscribes to the clock event; later reads
        /// return that same object.
        /// </summary>
        public static CustomDigitalWindowVM GetInstance
        {
            get
            {
                if (_instance == null)
                {
                    _instance = new CustomDigitalWindowVM();
                }

                return _instance;
            }
        }
    }
}
