namespace CommonFrontEnd.ViewModel.Institution
{
    using System;
    using CommonFrontEnd.Model.Institution;
    using CommonFrontEnd.SharedMemories;
    using ScripDetails = BroadcastReceiver.ScripDetails;

    // The split instruction screen's handlers as its property setters, constructor, commands and
    // reply handlers name them: each hands on to the method of the other parts that does the work,
    // or does the work named where no method holds it.
    public partial class InstitutionSplitInstructionViewModel
    {
        /// <summary>The split last built for a bulk change.</summary>
        private MainInstructionModel mainInstructionModel;

        private void ClearControls() => LoadControl();
        private void OnClearCommand(object obj) => ParentInstructionChanged(obj);

        private void GetFundManagerList(int memberId) => LoadMemberTraderList(memberId);
        private void LoadFundManagerList(int memberId) => LoadMemberTraderList(memberId);
        private void GetFundManagerSubTrader(int memberId) => LoadMemberTraderList(memberId);
        private void Load_InstitutionSplitTrader() => TraderNameForSplitInstruction();

        private void MarketWatch_ScripChanged(ScripDetails instrument) => GetTouchline(instrument);
        private void GetPriceByScripId() => SetSplitQuantity();
        private void FetchScripDetails() => SetSplitQuantity();

        private void FillSplitInstructionById() => OnSelectedParentInstructionIdChanged();
        private void GetParentData() => ParentIdChanged_Copy();
        private void ResetSplitInstruction() => ParentIdChanged_New();
        private void SetValuesForSelectedSplitInstructionId() => SplitTopUpWithValidSecurityCB();

        private void GetParentQuantityInWords() => OnParentQuantityLostFocus();
        private void GetParentPendingQuantityInWords() => OnParentPendingQuantityLostFocus();
        private void GetParentValueInWords() => OnParentPriceLostFocus();
        private void OnSplitQuantityChanged() => OnQuantityLostFocus();
        private void ConditionPriceBasedFilter() => OnSplitValueInWordsLostFocus();
        private void GetMemberName() => OnMemberTraderNameChanged();
        private void SaveInstructions() => InstitutionSplitInstructionSaveExecute();

        /// <summary>Edit mode clears the maximum volume and the reply, and sets the title for the mode.</summary>
        private void ChangeMaximumVolumeToDisclosedQuantity()
        {
            SetValuesEdit();
            OnTitleChanged();
        }

        /// <summary>With no maximum volume chosen, the volume entered before is dropped.</summary>
        private void OnMaximumVolumeCheck()
        {
            if (IsNoneVolume)
                MaxVolume = string.Empty;
        }

        /// <summary>The split's price follows the scrip's last traded price while no parent gives it one.</summary>
        private void ReceivingBroadcastData()
        {
            BroadcastReceiver.ScripDetails details;
            if (_scripCode != null && BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.TryGetValue(Convert.ToInt32(_scripCode.Value), out details) && details.LastTradeRate_l > 0)
                Price = string.Format("{0:0.00}", Convert.ToDecimal(details.LastTradeRate_l) / 100);
        }

        /// <summary>
        /// The split sent (MemoryManager.DummySplitInstructionModel) takes the quantity left after
        /// its trades and deletions as its pending and balance quantity.
        /// </summary>
        private void CalculateQuantityAfterSplit()
        {
            MainInstructionModel split = MemoryManager.DummySplitInstructionModel;
            if (split == null || string.IsNullOrWhiteSpace(split.SplitQuantity)) return;
            long left = Convert.ToInt64(split.SplitQuantity) - split.SplitTradedQuantity - split.SplitDeletedQuantity;
            split.PendingQuantity = left;
            split.BalanceQuantitySplit = left.ToString();
        }
    }
}
