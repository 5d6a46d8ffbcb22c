using System;
using System.Collections.ObjectModel;
using System.Linq;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// The VaR percentage window: one row per scrip of the VaR broadcast memory, with its
    /// initial (IM) and extreme-loss (ELM) margin percentages. The broadcast keeps them
    /// multiplied by 100.
    /// </summary>
    public class VarPercentageBroadcastVM : BaseViewModel
    {
        /// <summary>The rows; the main window makes a new collection when the broadcast starts.</summary>
        public static ObservableCollection<VarPercentageBroadcastModel> ObjVarPercentageBroadcastCollection = new ObservableCollection<VarPercentageBroadcastModel>();

        /// <summary>The rows, for the window's grid.</summary>
        public ObservableCollection<VarPercentageBroadcastModel> VarPercentageBroadcastCollection
        {
            get { return ObjVarPercentageBroadcastCollection; }
        }

        public VarPercentageBroadcastVM()
        {
            EqtListener_VarTick();
        }

        /// <summary>
        /// Brings the rows in line with the VaR memory: a scrip already shown gets its new
        /// percentages, a new one is added.
        /// </summary>
        public static void EqtListener_VarTick()
        {
            try
            {
                foreach (var var in SubscribeList.VarMemory.SubscribeVarMemoryDict.ToArray())
                {
                    VarPercentageBroadcastModel row = ObjVarPercentageBroadcastCollection.FirstOrDefault(r => r.InstrumentCode == var.Key);
                    if (row == null)
                    {
                        row = new VarPercentageBroadcastModel { InstrumentCode = var.Key };
                        ScripMasterAll scrip;
                        if (MasterSharedMemory.objScripMasterDictAll.TryGetValue(var.Key, out scrip))
                        {
                            row.ScripID = scrip.ScripId;
                            row.ScripName = scrip.ScripName;
                        }
                        ObjVarPercentageBroadcastCollection.Add(row);
                    }
                    row.VARIMPercetageSort = var.Value.IMPercentage / 100m;
                    row.VARIMPercetage = CommonFunctions.GetValueInDecimal(var.Value.IMPercentage / 100.0, 2);
                    row.ELMVARPercentageSort = var.Value.ELMPercentage / 100m;
                    row.ELMVARPercentage = CommonFunctions.GetValueInDecimal(var.Value.ELMPercentage / 100.0, 2);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1);
            }
        }
    }
}
