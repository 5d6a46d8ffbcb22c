/*
 * Opens the institution-side windows of the main window from menu commands: parent, split and
 * parent-split instructions, allocations, instruction lists, transactions, other-terminal
 * positions, dealer/trader lists and registration, and dealer password reset. Most openers share
 * one pattern: look for an already open window of the same type in Application.Current.Windows,
 * reuse it or create it, make the main window its owner, show it, and then remove and re-add it by
 * name in the shared windows dictionary kept by CommonFunctions. Access is gated on flags in the
 * CommonVariables.GETInstance singleton. When a screen is refused, the opener either calls
 * CheckBoltAdminRegistered or asks a Yes/No question that leads to AdminRegistrationclick. The
 * RelayCommand properties build their command once on first read and cache it in a backing field,
 * and they forward the _hotKey field rather than the command parameter.
 */
using MarketWatch.ViewModel;
using System;
using System.Linq;
using System.Net.NetworkInformation;
using System.Windows;
using System.Windows.Controls;
using System.Collections.Concurrent;
using CommonDialog;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.View.Login;
using SocketConnection;
using CommonFrontEnd.ViewModel.Institution;
using CommonFrontEnd.ViewModel.Login;
using MultiLegMW;
using CommonFrontEnd.SharedMemories;
using System.Windows.Media;
using System.Security;
using System.Text;
using System.Xml.Serialization;
using Utilities;
using CommonFunctions = CommonFrontEnd.Common.CommonFunctions;
using System.Speech.Synthesis;
using System.Drawing;
using Application = System.Windows.Application;
using Color = System.Windows.Media.Color;
using MessageBox = System.Windows.MessageBox;
using MessageBoxButton = System.Windows.MessageBoxButton;
using MessageBoxImage = System.Windows.MessageBoxImage;
using MessageBoxResult = System.Windows.MessageBoxResult;
using Encoding = System.Text.Encoding;
using Timer = System.Threading.Timer;
using Convert = System.Convert;
using Exception = System.Exception;
using System.Runtime.InteropServices;
using CommonFrontEnd.View.Institution;
using AddEditDealerTraderRegistrationViewModel = CommonFrontEnd.ViewModel.Institution.AddEditDealerTraderRegistrationVM;

namespace CommonFrontEnd.ViewModel
{
    public sealed partial class MainWindowVM : BaseViewModel 
    {

        #region Properties

        /// <summary>
        /// Opens the parent instruction window only when the terminal is self-registered. Otherwise
        /// it calls CheckBoltAdminRegistered if there is neither an institution terminal nor an
        /// institution login. Any other state gets a warning whose Yes answer starts admin
        /// registration. Unlike most openers here, it resets the shared view model on every call,
        /// including when it reuses an open window.
        /// </summary>
        public void ParentInstruction()
        {
            if (CommonVariables.GETInstance.IsSelfRegistered)
            {
                // OfType plus FirstOrDefault returns the first open window of this type, or null
                // when none is open, so at most one window from these calls is reused rather than
                // a second one being created.
                InstitutionParentInstructionView _InstitutionParentInstruction = (Application.Current.Windows).OfType<InstitutionParentInstructionView>().FirstOrDefault();
                if (_InstitutionParentInstruction != null)
                {
                    // The owner is set again on the reuse path too, so the window stays tied to
                    // the current main window.
                    _InstitutionParentInstruction.Owner = Application.Current.MainWindow;
                    _InstitutionParentInstruction.Show();
                    _InstitutionParentInstruction.Focus();
                }
                else
                {
                    // Only a newly created window goes through CommonFunctions.GetWindowsLocation
                    // before being shown; a reused window is shown as it stands.
                    _InstitutionParentInstruction = new InstitutionParentInstructionView();
                    _InstitutionParentInstruction.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(_InstitutionParentInstruction);
                    _InstitutionParentInstruction.Activate();
                    _InstitutionParentInstruction.Show();
                }
                // These settings run after the window is shown, on both paths, so reopening an
                // already open parent instruction window also puts it back into new-entry mode and
                // drops whatever was typed.
                InstitutionParentInstructionViewModel.GetInstance.IsUpdateParentInstruction = false;
                InstitutionParentInstructionViewModel.GetInstance.IsCloneParent = true;
                InstitutionParentInstructionViewModel.GetInstance.IsEnableFundManager = false;
                InstitutionParentInstructionViewModel.GetInstance.IsEnableDealer = false;
                // Clear runs before UpdateRateonBuySellSelection(null), so the rate update sees
                // the just-cleared state rather than the previous entry.
                InstitutionParentInstructionViewModel.GetInstance.Clear();
                InstitutionParentInstructionViewModel.GetInstance.UpdateRateonBuySellSelection(null);
                // The window's entry is removed by its name and then added again, in that order,
                // on both the reuse and the create path.
                CommonFunctions.RemoveFromWindowsDict(_InstitutionParentInstruction?.Name);
                CommonFunctions.AddInWindowsDict(_InstitutionParentInstruction);
            }
            else if (!CommonVariables.GETInstance.IsSelfRegistered && !CommonVariables.GETInstance.IsInstTerminal && !CommonVariables.GETInstance.IsINSTLoggedIN)
            {
                CheckBoltAdminRegistered();
            }
            else
            {
                // Reached when the terminal is not self-registered but is an institution terminal
                // or has an institution login. Only a Yes answer goes on to registration; No
                // leaves everything unchanged.
                MessageBoxResult result = MessageBox.Show(Message.BowAdminLoginMessage(), Message.BowAdminLoginTitle(), MessageBoxButton.YesNo, MessageBoxImage.Warning);
                if (result == MessageBoxResult.Yes)
                {
                    // The null argument is passed as the hot key; AdminRegistrationclick decides
                    // what to open from the CommonVariables flags alone.
                    AdminRegistrationclick(null);
                }
            }
        }
        /// <summary>
        /// Same gating as the other instruction screens. Inside the self-registered branch it adds
        /// a second check, so a self-registered terminal that is not logged in, or whose
        /// MemoryManager.IsOtherTerminalPositionMenueClick flag is false, gets no window and no
        /// message.
        /// </summary>
        public void OpenOtherTerminalPositionScreen()
        {
            if (CommonVariables.GETInstance.IsSelfRegistered)
            {
                if (CommonVariables.GETInstance.IsLoggedIN && MemoryManager.IsOtherTerminalPositionMenueClick)
                {
                    // The type is written with its full namespace.
                    CommonFrontEnd.View.OtherTerminal.OtherTerminalPosition _otherTerminal = (Application.Current.Windows).OfType<CommonFrontEnd.View.OtherTerminal.OtherTerminalPosition>().FirstOrDefault();
                    if (_otherTerminal != null)
                    {
                        _otherTerminal.Owner = Application.Current.MainWindow;
                        _otherTerminal.Show();
                        _otherTerminal.Focus();
                    }
                    else
                    {
                        _otherTerminal = new CommonFrontEnd.View.OtherTerminal.OtherTerminalPosition();
                        _otherTerminal.Owner = Application.Current.MainWindow;
                        CommonFunctions.GetWindowsLocation(_otherTerminal);
                        _otherTerminal.Activate();
                        _otherTerminal.Show();

                    }
                    // Dictionary registration happens only inside the logged-in and menu-flag
                    // check, together with the window itself.
                    CommonFunctions.RemoveFromWindowsDict(_otherTerminal?.Name);
                    CommonFunctions.AddInWindowsDict(_otherTerminal);
                }
            }
            else if (!CommonVariables.GETInstance.IsSelfRegistered && !CommonVariables.GETInstance.IsInstTerminal && !CommonVariables.GETInstance.IsINSTLoggedIN)
            {
                CheckBoltAdminRegistered();
            }
            else
            {
                MessageBoxResult result = MessageBox.Show(Message.BowAdminLoginMessage(), Message.BowAdminLoginTitle(), MessageBoxButton.YesNo, MessageBoxImage.Warning);
                if (result == MessageBoxResult.Yes)
                {
                    AdminRegistrationclick(null);
                }
            }

        }
        /// <summary>
        /// Needs only IsLoggedIN. It has no registration branch, so when the user is not logged in
        /// the call does nothing and shows no message.
        /// </summary>
        public void ViewTransaction()
        {
            if (CommonVariables.GETInstance.IsLoggedIN)
            {
                // In this declaration ViewTransaction names the window type, because type-name
                // lookup does not bind to the method of the same name.
                ViewTransaction _ViewTransaction = (Application.Current.Windows).OfType<ViewTransaction>().FirstOrDefault();
                if (_ViewTransaction != null)
                {
                    _ViewTransaction.Owner = Application.Current.MainWindow;
                    _ViewTransaction.Show();
                    _ViewTransaction.Focus();
                }
                else
                {
                    _ViewTransaction = new ViewTransaction();
                    _ViewTransaction.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(_ViewTransaction);
                    _ViewTransaction.Activate();
                    _ViewTransaction.Show();
                }
                CommonFunctions.RemoveFromWindowsDict(_ViewTransaction?.Name);
                CommonFunctions.AddInWindowsDict(_ViewTransaction);
            }
        }
        /// <summary>
        /// Opens the split instruction window with the same self-registered gating and fallbacks as
        /// ParentInstruction, but it does not reset a view model when it opens.
        /// </summary>
        public void SplitInstruction()
        {

            if (CommonVariables.GETInstance.IsSelfRegistered)
            {
                InstitutionSplitInstructionView _InstitutionSplitInstruction = (Application.Current.Windows).OfType<InstitutionSplitInstructionView>().FirstOrDefault();
                if (_InstitutionSplitInstruction != null)
                {
                    _InstitutionSplitInstruction.Owner = Application.Current.MainWindow;
                    _InstitutionSplitInstruction.Show();
                    _InstitutionSplitInstruction.Focus();
                }
                else
                {
                    _InstitutionSplitInstruction = new InstitutionSplitInstructionView();
                    _InstitutionSplitInstruction.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(_InstitutionSplitInstruction);
                    _InstitutionSplitInstruction.Activate();
                    _InstitutionSplitInstruction.Show();
                }
                CommonFunctions.RemoveFromWindowsDict(_InstitutionSplitInstruction?.Name);
                CommonFunctions.AddInWindowsDict(_InstitutionSplitInstruction);
            }
            else if (!CommonVariables.GETInstance.IsSelfRegistered && !CommonVariables.GETInstance.IsInstTerminal && !CommonVariables.GETInstance.IsINSTLoggedIN)
            {
                CheckBoltAdminRegistered();
            }
            else
            {
                MessageBoxResult result = MessageBox.Show(Message.BowAdminLoginMessage(), Message.BowAdminLoginTitle(), MessageBoxButton.YesNo, MessageBoxImage.Warning);
                if (result == MessageBoxResult.Yes)
                {
                    AdminRegistrationclick(null);
                }
            }
        }
        /// <summary>
        /// Opens the parent split instruction window. Split data is loaded only when the window is
        /// first created, and the reply message is cleared on every open.
        /// </summary>
        public void ParentSplitInstrcution()
        {
            if (CommonVariables.GETInstance.IsSelfRegistered)
            {
                InstitutionParentSplitInstructionView _InstitutionParentSplitInstruction = (Application.Current.Windows).OfType<InstitutionParentSplitInstructionView>().FirstOrDefault();
                if (_InstitutionParentSplitInstruction != null)
                {
                    _InstitutionParentSplitInstruction.Owner = Application.Current.MainWindow;
                    _InstitutionParentSplitInstruction.Show();
                    _InstitutionParentSplitInstruction.Focus();
                }
                else
                {
                    _InstitutionParentSplitInstruction = new InstitutionParentSplitInstructionView();
                    // LoadMultipleSplitOnStart runs right after construction and before the window
                    // is shown. A reused window is not reloaded, so it keeps the splits it already
                    // holds.
                    InstitutionParentSplitInstructionViewModel.GetInstance.LoadMultipleSplitOnStart();
                    _InstitutionParentSplitInstruction.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(_InstitutionParentSplitInstruction);
                    _InstitutionParentSplitInstruction.Activate();
                    _InstitutionParentSplitInstruction.Show();
                }
                CommonFunctions.RemoveFromWindowsDict(_InstitutionParentSplitInstruction?.Name);
                CommonFunctions.AddInWindowsDict(_InstitutionParentSplitInstruction);
                // ReplyMessage is cleared after the window is registered, on both paths, so a
                // message from an earlier action is not shown when the screen is opened again.
                InstitutionParentSplitInstructionViewModel.GetInstance.ReplyMessage = string.Empty;
            }
            else if (!CommonVariables.GETInstance.IsSelfRegistered && !CommonVariables.GETInstance.IsInstTerminal && !CommonVariables.GETInstance.IsINSTLoggedIN)
            {
                CheckBoltAdminRegistered();
            }
            else
            {
                MessageBoxResult result = MessageBox.Show(Message.BowAdminLoginMessage(), Message.BowAdminLoginTitle(), MessageBoxButton.YesNo, MessageBoxImage.Warning);
                if (result == MessageBoxResult.Yes)
                {
                    AdminRegistrationclick(null);
                }
            }
        }
        /// <summary>
        /// Opens the allocation window under the same gating. Unlike the instruction screens, a new
        /// window is shown without a call to GetWindowsLocation.
        /// </summary>
        public void Allocation()
        {
            if (CommonVariables.GETInstance.IsSelfRegistered)
            {
                AllocationScreen _allocation = (Application.Current.Windows).OfType<AllocationScreen>().FirstOrDefault();
                if (_allocation != null)
                {
                    _allocation.Owner = Application.Current.MainWindow;
                    _allocation.Show();
                    _allocation.Focus();
                }
                else
                {
                    _allocation = new AllocationScreen();
                    _allocation.Owner = Application.Current.MainWindow;
                    _allocation.Activate();
                    _allocation.Show();
                }
                CommonFunctions.RemoveFromWindowsDict(_allocation?.Name);
                CommonFunctions.AddInWindowsDict(_allocation);
            }
            else if (!CommonVariables.GETInstance.IsSelfRegistered && !CommonVariables.GETInstance.IsInstTerminal && !CommonVariables.GETInstance.IsINSTLoggedIN)
            {
                CheckBoltAdminRegistered();
            }
            else
            {
                MessageBoxResult result = MessageBox.Show(Message.BowAdminLoginMessage(), Message.BowAdminLoginTitle(), MessageBoxButton.YesNo, MessageBoxImage.Warning);
                if (result == MessageBoxResult.Yes)
                {
                    AdminRegistrationclick(null);
                }
            }
        }
        /// <summary>
        /// Opens the split allocation window. On first creation it also stores the window in the
        /// static SplitAllocationVM.SplitAllocationWindow and wires keyboard handling to its grid.
        /// </summary>
        public void SplitAllocation()
        {
            if (CommonVariables.GETInstance.IsSelfRegistered)
            {
                Splitallocation _allocation = (Application.Current.Windows).OfType<Splitallocation>().FirstOrDefault();
                if (_allocation != null)
                {
                    _allocation.Owner = Application.Current.MainWindow;
                    _allocation.Show();
                    _allocation.Focus();
                }
                else
                {
                    _allocation = new Splitallocation();
                    _allocation.Owner = Application.Current.MainWindow;
                    _allocation.Activate();
                    _allocation.Show();
                    // The window is found again through Application.Current.Windows after Show.
                    // Because no Splitallocation window existed before this path, the lookup
                    // yields the window just created.
                    SplitAllocationVM.SplitAllocationWindow = (Application.Current.Windows).OfType<Splitallocation>().FirstOrDefault();
                    if (SplitAllocationVM.SplitAllocationWindow != null)
                    {
                        // Key events are subscribed only on the create path, so reopening an
                        // existing window does not subscribe its grid a second time. The grid
                        // member is cast to DataGrid and passed with the window's viewmodel and
                        // parent members, and the three remaining arguments are null.
                        CommonFunctions.SubscribeDatagridKeyEvents((DataGrid)SplitAllocationVM.SplitAllocationWindow
                            .SplitAllocationrecords, SplitAllocationVM.SplitAllocationWindow.viewmodel, SplitAllocationVM.SplitAllocationWindow.parent,
                            null, null, null);
                    }
                }
                // Registration by name runs on both paths, as in the other openers.
                CommonFunctions.RemoveFromWindowsDict(_allocation?.Name);
                CommonFunctions.AddInWindowsDict(_allocation);
            }
            else if (!CommonVariables.GETInstance.IsSelfRegistered && !CommonVariables.GETInstance.IsInstTerminal && !CommonVariables.GETInstance.IsINSTLoggedIN)
            {
                CheckBoltAdminRegistered();
            }
            else
            {
                MessageBoxResult result = MessageBox.Show(Message.BowAdminLoginMessage(), Message.BowAdminLoginTitle(), MessageBoxButton.YesNo, MessageBoxImage.Warning);
                if (result == MessageBoxResult.Yes)
                {
                    AdminRegistrationclick(null);
                }
            }
        }


        /// <summary>
        /// The command is created on first read and cached in _instructionAcknowledementCommand;
        /// later reads return the same instance. The command parameter is ignored.
        /// </summary>
        public RelayCommand InstructionAcknowledementCommand
        {
            get { return _instructionAcknowledementCommand ?? (_instructionAcknowledementCommand = new RelayCommand(i => InstructionAcknowledementScreen())); }
        }


        /// <summary>
        /// Lazily created and cached like the other commands; it ignores its parameter and calls
        /// InstructionScreen.
        /// </summary>
        public RelayCommand InstructionCommand
        {
            get
            {
                return _instructionCommand ?? (_instructionCommand = new RelayCommand(i => InstructionScreen()));
            }
        }
        /// <summary>
        /// Opens the instruction list window under the self-registered gating, with the same
        /// fallbacks to CheckBoltAdminRegistered or the registration prompt.
        /// </summary>
        public void InstructionScreen()
        {
            if (CommonVariables.GETInstance.IsSelfRegistered)
            {
                InstitutionInstructionListView _InstructionView = (Application.Current.Windows).OfType<InstitutionInstructionListView>().FirstOrDefault();
                if (_InstructionView != null)
                {
                    _InstructionView.Owner = Application.Current.MainWindow;
                    _InstructionView.Show();
                    _InstructionView.Focus();
                }
                else
                {
                    _InstructionView = new InstitutionInstructionListView();
                    _InstructionView.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(_InstructionView);
                    _InstructionView.Activate();
                    _InstructionView.Show();
                }
                CommonFunctions.RemoveFromWindowsDict(_InstructionView?.Name);
                CommonFunctions.AddInWindowsDict(_InstructionView);
            }
            else if (!CommonVariables.GETInstance.IsSelfRegistered && !CommonVariables.GETInstance.IsInstTerminal && !CommonVariables.GETInstance.IsINSTLoggedIN)
            {
                CheckBoltAdminRegistered();
            }
            else
            {
                MessageBoxResult result = MessageBox.Show(Message.BowAdminLoginMessage(), Message.BowAdminLoginTitle(), MessageBoxButton.YesNo, MessageBoxImage.Warning);
                if (result == MessageBoxResult.Yes)
                {
                    AdminRegistrationclick(null);
                }
            }
        }

        /// <summary>
        /// Opens the instruction acknowledgement list window under the same gating as
        /// InstructionScreen.
        /// </summary>
        public void InstructionAcknowledementScreen()
        {
            if (CommonVariables.GETInstance.IsSelfRegistered)
            {
                InstitutionInstructionListAcknowledgeView _InstructionView = (Application.Current.Windows).OfType<InstitutionInstructionListAcknowledgeView>().FirstOrDefault();
                if (_InstructionView != null)
                {
                    _InstructionView.Owner = Application.Current.MainWindow;
                    _InstructionView.Show();
                    _InstructionView.Focus();
                }
                else
                {
                    _InstructionView = new InstitutionInstructionListAcknowledgeView();
                    _InstructionView.Owner = Application.Current.MainWindow;
                    CommonFunctions.GetWindowsLocation(_InstructionView);
                    _InstructionView.Activate();
                    _InstructionView.Show();
                }
                CommonFunctions.RemoveFromWindowsDict(_InstructionView?.Name);
                CommonFunctions.AddInWindowsDict(_InstructionView);
            }
            else if (!CommonVariables.GETInstance.IsSelfRegistered && !CommonVariables.GETInstance.IsInstTerminal && !CommonVariables.GETInstance.IsINSTLoggedIN)
            {
                CheckBoltAdminRegistered();
            }
            else
            {
                MessageBoxResult result = MessageBox.Show(Message.BowAdminLoginMessage(), Message.BowAdminLoginTitle(), MessageBoxButton.YesNo, MessageBoxImage.Warning);
                if (result == MessageBoxResult.Yes)
                {
                    AdminRegistrationclick(null);
                }
            }
        }

        /// <summary>
        /// Passes the class's _hotKey field, not the command parameter i, to CreateDealerTrader.
        /// </summary>
        public RelayCommand CreateDealerTraderCommand
        {
            get { return _createDealerTraderCommand ?? (_createDealerTraderCommand = new RelayCommand(i => CreateDealerTrader(_hotKey))); }
        }
        /// <summary>
        /// Opens the dealer/trader list through AllDealerTrader, forwarding the _hotKey field.
        /// </summary>
        public RelayCommand AllDealerTraderCommand
        {
            get { return _allDealerTraderCommand ?? (_allDealerTraderCommand = new RelayCommand(i => AllDealerTrader(_hotKey))); }
        }
        /// <summary>
        /// For a self-registered and logged-in user it opens the traders list on an institution
        /// terminal and the dealers list otherwise. A self-registered user who is not logged in
        /// gets nothing. A terminal that is not self-registered falls through to the usual
        /// registration handling.
        /// </summary>
        public void AllDealerTrader(HotKey _hotkey)
        {
            if (CommonVariables.GETInstance.IsSelfRegistered)
            {
                if (CommonVariables.GETInstance.IsLoggedIN)
                {
                    // IsInstTerminal alone chooses which of the two list windows opens; the role
                    // is not checked here.
                    if (CommonVariables.GETInstance.IsInstTerminal)
                    {
                        AllTradersView _AllTradersView = (Application.Current.Windows).OfType<AllTradersView>().FirstOrDefault();
                        if (_AllTradersView != null)
                        {
                            _AllTradersView.Owner = Application.Current.MainWindow;
                            _AllTradersView.Show();
                            _AllTradersView.Focus();
                        }
                        else
                        {
                            _AllTradersView = new AllTradersView();
                            _AllTradersView.Owner = Application.Current.MainWindow;
                            _AllTradersView.Activate();
                            _AllTradersView.Show();
                        }
                        CommonFunctions.RemoveFromWindowsDict(_AllTradersView?.Name);
                        CommonFunctions.AddInWindowsDict(_AllTradersView);
                    }
                    else
                    {
                        // Non-institution terminals get the dealers list, with the same
                        // reuse-or-create and dictionary steps as the traders branch.
                        AllDealersView _view = (Application.Current.Windows).OfType<AllDealersView>().FirstOrDefault();
                        if (_view != null)
                        {
                            _view.Owner = Application.Current.MainWindow;
                            _view.Show();
                            _view.Focus();
                        }
                        else
                        {
                            _view = new AllDealersView();
                            _view.Owner = Application.Current.MainWindow;
                            _view.Activate();
                            _view.Show();
                        }
                        CommonFunctions.RemoveFromWindowsDict(_view?.Name);
                        CommonFunctions.AddInWindowsDict(_view);
                    }
                }
            }
            else if (!CommonVariables.GETInstance.IsSelfRegistered && !CommonVariables.GETInstance.IsInstTerminal && !CommonVariables.GETInstance.IsINSTLoggedIN)
            {
                CheckBoltAdminRegistered();
            }
            else
            {
                MessageBoxResult result = MessageBox.Show(Message.BowAdminLoginMessage(), Message.BowAdminLoginTitle(), MessageBoxButton.YesNo, MessageBoxImage.Warning);
                if (result == MessageBoxResult.Yes)
                {
                    AdminRegistrationclick(null);
                }
            }
        }
        /// <summary>
        /// Starts admin registration with the cached _hotKey field.
        /// </summary>
        public RelayCommand AdminRegistration
        {
            get { return _adminRegistration ?? (_adminRegistration = new RelayCommand(i => AdminRegistrationclick(_hotKey))); }
        }
        /// <summary>
        /// Opens the registration window for the administrator's own account. The server connection
        /// is checked first, then whether an admin must first be checked through
        /// CheckBoltAdminRegistered. After that the role selects how the registration view model is
        /// prepared. A stored record is loaded when the terminal is already self-registered, and
        /// the window opens with the focus placed for the role.
        /// </summary>
        public void AdminRegistrationclick(HotKey _hotkey)
        {
            // With no institution server connection, only
            // CommonFunctions.IsInstServerConnectedCheck runs and no window opens.
            if (!CommonVariables.GETInstance.IsInstServerConnected)
            {
                CommonFunctions.IsInstServerConnectedCheck();
            }
            else if (!CommonVariables.GETInstance.IsINSTLoggedIN && CommonVariables.GETInstance.Role.ToString() == Message.Admin())
            {
                CheckBoltAdminRegistered();
            }
            else
            {
                // Stays null unless a self-registered admin's existing record is found in
                // DealerMemory or TraderMemory.
                DealerTraderModel DealerTraderModelObj = null;
                // Institution admin case: the terminal must be an institution terminal, the user
                // must be logged in or on a BOW terminal, and the role must match InstAdmin
                // ignoring case. A null Role gives null from Role?.ToLower(), which never matches,
                // so this branch is skipped.
                if (CommonVariables.GETInstance.IsInstTerminal && (CommonVariables.GETInstance.IsLoggedIN || CommonVariables.GETInstance.IsBowTerminal) && (CommonVariables.GETInstance.Role?.ToLower() == Enumerations.Role.InstAdmin.ToString().ToLower()))
                {
                    // Institution rights are hidden for admin self-registration;
                    // CreateDealerTrader makes them visible for new dealers.
                    AddEditDealerTraderRegistrationViewModel.GetInstance.InstRightsVisi = ConstantMessages.Collapsed;
                    if (!CommonVariables.GETInstance.IsSelfRegistered)
                    {
                        // Both branches reset the form first. Only a self-registered admin also
                        // gets the password policy message and a lookup of the existing record.
                        AddEditDealerTraderRegistrationViewModel.GetInstance.ResetAdminRegistration();
                    }
                    else
                    {
                        AddEditDealerTraderRegistrationViewModel.GetInstance.ResetAdminRegistration();
                        AddEditDealerTraderRegistrationViewModel.GetInstance.ErrorMessage = Message.Passwordpolicy();

                        // The dealer key of the admin is InstId multiplied by 10000; for example,
                        // InstId 12 gives key 120000.
                        var me = CommonVariables.GETInstance.InstId * 10000;
                        if (DealerMemory.ContainsKey(me))
                        {
                            DealerTraderModelObj = DealerMemory[me];
                        }
                    }
                }
                else if (!CommonVariables.GETInstance.IsInstTerminal && (CommonVariables.GETInstance.IsLoggedIN || CommonVariables.GETInstance.IsBowTerminal) && CommonVariables.GETInstance.Role?.ToLower() == Enumerations.Role.Admin.ToString().ToLower())
                {
                    // Exchange admin case: a non-institution terminal, a login or BOW terminal,
                    // and the Admin role ignoring case. Here the settings call is
                    // AdminRegistrationSettings and the message is the BOW password policy.
                    if (!CommonVariables.GETInstance.IsSelfRegistered)
                    {
                        AddEditDealerTraderRegistrationViewModel.GetInstance.AdminRegistrationSettings();
                    }
                    else
                    {
                        AddEditDealerTraderRegistrationViewModel.GetInstance.AdminRegistrationSettings();
                        AddEditDealerTraderRegistrationViewModel.GetInstance.ErrorMessage = Message.Passwordpolicybow();
                        // The trader key of the admin is MemberId converted to int and multiplied
                        // by 100000; for example, MemberId 7 gives key 700000. Convert.ToInt32
                        // throws if MemberId cannot be converted.
                        var me1 = Convert.ToInt32(CommonVariables.GETInstance.MemberId) * 100000;
                        if (TraderMemory.ContainsKey(me1))
                        {
                            DealerTraderModelObj = TraderMemory[me1];
                        }
                    }
                }
                else
                {
                    // Any other mix of terminal type, login state and role returns here, so no
                    // registration window opens.
                    return;
                }
                AddEditDealerTraderRegistrationView dealertraderScreen = (Application.Current.Windows).OfType<AddEditDealerTraderRegistrationView>().FirstOrDefault();
                if (dealertraderScreen != null)
                {
                    dealertraderScreen.Owner = Application.Current.MainWindow;
                    dealertraderScreen.Show();
                    dealertraderScreen.Focus();
                }
                else
                {
                    // On the create path the window is also focused after Show, which the other
                    // openers do not do on this path.
                    dealertraderScreen = new AddEditDealerTraderRegistrationView();
                    dealertraderScreen.Owner = Application.Current.MainWindow;
                    dealertraderScreen.Activate();
                    dealertraderScreen.Show();
                    dealertraderScreen.Focus();

                }
                // The screen is first marked as enabled. It is turned off again just below when an
                // existing admin record was found, and that record's details are then loaded into
                // the form.
                AddEditDealerTraderRegistrationViewModel.GetInstance.isEnableScreen = true;
                CommonFunctions.RemoveFromWindowsDict(dealertraderScreen?.Name);
                CommonFunctions.AddInWindowsDict(dealertraderScreen);
                if (DealerTraderModelObj != null)
                {
                    AddEditDealerTraderRegistrationViewModel.GetInstance.isEnableScreen = false;
                    // Called only with a record found in memory; a first-time admin keeps the
                    // fields as reset above.
                    AddEditDealerTraderRegistrationViewModel.GetInstance.ChangeDealerTraderDetails(DealerTraderModelObj);
                }

                // Focus goes to the dealer/trader field only for a logged-in institution admin or
                // a logged-in exchange admin. A BOW terminal that is not logged in opens the form
                // without moving focus.
                if (CommonVariables.GETInstance.IsInstTerminal && CommonVariables.GETInstance.IsLoggedIN && CommonVariables.GETInstance.Role?.ToLower() == Enumerations.Role.InstAdmin.ToString().ToLower())
                {
                    dealertraderScreen.txtDealerTrader.Focus();
                }
                else if (!CommonVariables.GETInstance.IsInstTerminal && CommonVariables.GETInstance.IsLoggedIN && CommonVariables.GETInstance.Role?.ToLower() == Enumerations.Role.Admin.ToString().ToLower())
                {
                    dealertraderScreen.txtDealerTrader.Focus();
                }
            }
        }
        /// <summary>
        /// Opens the registration window for creating a new dealer or trader. The connection is
        /// checked first, then self-registration. Defaults are applied, then role-specific
        /// settings, and the form is left empty for a new entry. Terminals that are not
        /// self-registered get the same registration handling as the other screens.
        /// </summary>
        public void CreateDealerTrader(HotKey _hotKey)
        {
            if (!CommonVariables.GETInstance.IsInstServerConnected)
            {
                CommonFunctions.IsInstServerConnectedCheck();
            }
            else if (CommonVariables.GETInstance.IsSelfRegistered)
            {
                // Default settings are applied before any role-specific reset, so each role branch
                // below starts from the same base state.
                AddEditDealerTraderRegistrationViewModel.GetInstance.DefaultdealertraderSettings();

                if ((CommonVariables.GETInstance.IsInstTerminal && (CommonVariables.GETInstance.IsLoggedIN || CommonVariables.GETInstance.IsBowTerminal) && CommonVariables.GETInstance.Role?.ToLower() == Enumerations.Role.InstAdmin.ToString().ToLower()))
                {
                    // The static IsDoneRefreshFlag is set for the institution admin path, and
                    // IsDoneRefreshFlagAdmin for the exchange admin path.
                    AddEditDealerTraderRegistrationViewModel.IsDoneRefreshFlag = true;

                    AddEditDealerTraderRegistrationViewModel.GetInstance.ResetDealerTrader();
                    // Unlike admin registration, creating a dealer as an institution admin shows
                    // the institution rights section.
                    AddEditDealerTraderRegistrationViewModel.GetInstance.InstRightsVisi = ConstantMessages.Visible;
                }
                else if (!CommonVariables.GETInstance.IsInstTerminal && (CommonVariables.GETInstance.IsLoggedIN || CommonVariables.GETInstance.IsBowTerminal) && CommonVariables.GETInstance.Role?.ToLower() == Enumerations.Role.Admin.ToString().ToLower())
                {
                    AddEditDealerTraderRegistrationViewModel.IsDoneRefreshFlagAdmin = true;
                    AddEditDealerTraderRegistrationViewModel.GetInstance.DealerTraderScreenSettings();
                }
                else if ((CommonVariables.GETInstance.IsInstTerminal && (CommonVariables.GETInstance.IsLoggedIN || CommonVariables.GETInstance.IsBowTerminal) && CommonVariables.GETInstance.Role?.ToLower() == Enumerations.Role.InstDealer.ToString().ToLower()))
                {
                    // An institution dealer gets ResetDealerTrader without the refresh flag or the
                    // change to rights visibility. A role that matches no branch keeps only the
                    // defaults applied above.
                    AddEditDealerTraderRegistrationViewModel.GetInstance.ResetDealerTrader();
                }
                else if (!CommonVariables.GETInstance.IsInstTerminal && (CommonVariables.GETInstance.IsLoggedIN || CommonVariables.GETInstance.IsBowTerminal) && CommonVariables.GETInstance.Role?.ToLower() == Enumerations.Role.Trader.ToString().ToLower())
                {
                    AddEditDealerTraderRegistrationViewModel.GetInstance.DealerTraderScreenSettings();
                }
                AddEditDealerTraderRegistrationView dealertraderScreen = (Application.Current.Windows).OfType<AddEditDealerTraderRegistrationView>().FirstOrDefault();
                if (dealertraderScreen != null)
                {
                    dealertraderScreen.Owner = Application.Current.MainWindow;
                    dealertraderScreen.Show();
                    dealertraderScreen.Focus();
                }
                else
                {
                    dealertraderScreen = new AddEditDealerTraderRegistrationView();
                    dealertraderScreen.Owner = Application.Current.MainWindow;
                    dealertraderScreen.Activate();
                    dealertraderScreen.Show();
                }
                CommonFunctions.RemoveFromWindowsDict(dealertraderScreen?.Name);
                CommonFunctions.AddInWindowsDict(dealertraderScreen);
                // These steps run after the window is shown. The form is enabled, the selected
                // dealer identifier is set to 0, and ChangeDealerTraderDetails(null) is called, so
                // the screen opens for a new record even when an existing window is reused.
                AddEditDealerTraderRegistrationViewModel.GetInstance.isEnableScreen = true;

                AddEditDealerTraderRegistrationViewModel.GetInstance._selectedDealerIdentifier = 0;
                AddEditDealerTraderRegistrationViewModel.GetInstance.ChangeDealerTraderDetails(null);

                // The initial focus field depends on the role: txtDealerTraderGr for an
                // institution admin and txtDealerTraderAdmin for an exchange admin. It is set only
                // when logged in; other roles get no explicit focus.
                if (CommonVariables.GETInstance.IsInstTerminal && CommonVariables.GETInstance.IsLoggedIN && CommonVariables.GETInstance.Role?.ToLower() == Enumerations.Role.InstAdmin.ToString().ToLower())
                {
                    dealertraderScreen.txtDealerTraderGr.Focus();
                }
                else if (!CommonVariables.GETInstance.IsInstTerminal && CommonVariables.GETInstance.IsLoggedIN && CommonVariables.GETInstance.Role?.ToLower() == Enumerations.Role.Admin.ToString().ToLower())
                {
                    dealertraderScreen.txtDealerTraderAdmin.Focus();
                }
            }
            else if (!CommonVariables.GETInstance.IsSelfRegistered && !CommonVariables.GETInstance.IsInstTerminal && !CommonVariables.GETInstance.IsINSTLoggedIN)
            {
                CheckBoltAdminRegistered();
            }
            else
            {
                MessageBoxResult result = MessageBox.Show(Message.BowAdminLoginMessage(), Message.BowAdminLoginTitle(), MessageBoxButton.YesNo, MessageBoxImage.Warning);
                if (result == MessageBoxResult.Yes)
                {
                    AdminRegistrationclick(null);
                }
            }
        }


        /// <summary>
        /// Opens the admin-side dealer password reset screen with the cached _hotKey field.
        /// </summary>
        public RelayCommand AdminDealerPasswordResetCommand
        {
            get { return _adminDealerPasswordResetCommand ?? (_adminDealerPasswordResetCommand = new RelayCommand(x => AdminDealerPasswordReset(_hotKey))); }
        }

        /// <summary>
        /// Requires both an institution login and self-registration. If either is missing, the call
        /// returns silently, without the registration prompt the other screens show.
        /// </summary>
        public void AdminDealerPasswordReset(HotKey _hotKey)
        {
            if (CommonVariables.GETInstance.IsINSTLoggedIN)
            {
                if (CommonVariables.GETInstance.IsSelfRegistered)
                {
                    AdmDealerPasswordReset _AdmPwdReset = (Application.Current.Windows).OfType<AdmDealerPasswordReset>().FirstOrDefault();
                    if (_AdmPwdReset != null)
                    {
                        _AdmPwdReset.Owner = Application.Current.MainWindow;
                        _AdmPwdReset.Show();
                        _AdmPwdReset.Focus();
                    }
                    else
                    {
                        _AdmPwdReset = new AdmDealerPasswordReset();
                        _AdmPwdReset.Owner = Application.Current.MainWindow;
                        _AdmPwdReset.Activate();
                        _AdmPwdReset.Show();
                    }
                    CommonFunctions.RemoveFromWindowsDict(_AdmPwdReset?.Name);
                    CommonFunctions.AddInWindowsDict(_AdmPwdReset);
                }
            }
        }


        /// <summary>
        /// Lazily created and cached; routes to the private DealerTraderScreen wrapper.
        /// </summary>
        public RelayCommand DealerTraderCommand
        {
            get { return _dealerTraderCommand ?? (_dealerTraderCommand = new RelayCommand(i => DealerTraderScreen())); }
        }

        /// <summary>
        /// Runs the same action as AllDealerTraderCommand but is cached in its own backing field,
        /// so it is a separate command instance.
        /// </summary>
        public RelayCommand AllDealerTraderview
        {
            get { return _allDealerTraderview ?? (_allDealerTraderview = new RelayCommand(i => AllDealerTrader(_hotKey))); }
        }
        #endregion

        #region Methods

        /// <summary>The dealer and trader screen: the window that DealerTrader opens, with its checks.</summary>
        private void DealerTraderScreen()
        {
            // Passes the class's _hotKey field as the argument, as the other commands do.
            DealerTrader(_hotKey);
        }
        #endregion

    }
}
