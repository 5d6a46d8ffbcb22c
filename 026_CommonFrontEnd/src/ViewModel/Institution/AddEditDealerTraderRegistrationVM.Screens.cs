namespace CommonFrontEnd.ViewModel.Institution
{
    using CommonFrontEnd.Model.Institution;
    using SessionData = MarketWatch.Shared.SessionData;

    // The registration form as the main window's menus prepare it: each names the screen (its
    // Set...View) for the user's role and clears what an earlier use left.
    internal partial class AddEditDealerTraderRegistrationVM
    {
        /// <summary>Set when the main window prepares the form for a new dealer (institution admin) or a new trader (admin).</summary>
        public static bool IsDoneRefreshFlag { get; set; }
        public static bool IsDoneRefreshFlagAdmin { get; set; }

        /// <summary>The institution admin's own registration: new, or his record once registered.</summary>
        public void ResetAdminRegistration()
        {
            if (SessionData.GETInstance.IsSelfRegistered) SetEditadminTraderView();
            else SetAddDealeradminTraderView();
            Clear();
        }

        /// <summary>The admin's own registration: new, or his record once registered.</summary>
        public void AdminRegistrationSettings()
        {
            if (SessionData.GETInstance.IsSelfRegistered) SetEditAdminTraderView();
            else SetAdminTraderView();
            Clear();
        }

        /// <summary>The form's lists, status and rights as they start.</summary>
        public void DefaultdealertraderSettings() => Initializer();

        /// <summary>A new dealer.</summary>
        public void ResetDealerTrader()
        {
            SetAddDealerView();
            Clear();
        }

        /// <summary>A new trader.</summary>
        public void DealerTraderScreenSettings()
        {
            SetAddTraderView();
            Clear();
        }

        /// <summary>The form filled from a dealer or trader (or emptied, with none).</summary>
        public void ChangeDealerTraderDetails(DealerTraderModel dealerTrader) => Modify_DealerTrader(dealerTrader);
    }
}
