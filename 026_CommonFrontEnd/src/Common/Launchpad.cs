/*
 * Turns keyboard shortcuts pressed in a WPF window into calls to this class's own methods, and
 * posts form data to a server. CallKeyMappedFunction converts the WPF key event to a Windows Forms
 * key value, looks up the action mapped to that key for the sender's window type in
 * gobjKeyMapController, parses a method name from the action's function text, and invokes that
 * method by reflection on this instance with (sender, e). The handler methods then reach other
 * screens by reflection. Some call a named method on MDIObject, cast to a Windows Forms Form;
 * others call a Show method on a Form stored in gfrmPopupWinColl under a fixed key. Each handler
 * reads the selected contract from an OptionChain or ConsolidatedMBP sender and logs any exception
 * rather than rethrowing it. GetDataFromServer builds a POST request from the connection
 * parameters and either returns what the send returns or hands the response to a delegate.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Reflection;
using System.Windows;
using System.Windows.Forms;
using System.Windows.Input;
using Infrastructure;
using CommonFrontEnd.Model.OptionChainWindow;
using CommonFrontEnd.View.ConsolidatedMBP;
using CommonFrontEnd.View.Option_Chain;
using HTTPRequestHelper;
using KeyMaps;
using Utilities.UtilitiesHelper;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// WPF window base class whose public instance methods with an (object, KeyEventArgs) signature
    /// can be targets of key mappings, because CallKeyMappedFunction invokes them by name on the
    /// runtime type of this instance.
    /// </summary>
    public class Launchpad : Window
    {
        /// <summary>
        /// Maps both top-row digit keys and numeric keypad keys to the same digit text, so D7 and
        /// NumPad7 both give "7", and the keypad decimal key gives ".". Any key not listed here,
        /// such as OemPeriod, has no entry.
        /// </summary>
        readonly IDictionary<Key, string> _numericKeys = new Dictionary<Key, string>
        {
            { Key.D0, "0" },
            { Key.D1, "1" },
            { Key.D2, "2" },
            { Key.D3, "3" },
            { Key.D4, "4" },
            { Key.D5, "5" },
            { Key.D6, "6" },
            { Key.D7, "7" },
            { Key.D8, "8" },
            { Key.D9, "9" },
            { Key.NumPad0, "0" },
            { Key.NumPad1, "1" },
            { Key.NumPad2, "2" },
            { Key.NumPad3, "3" },
            { Key.NumPad4, "4" },
            { Key.NumPad5, "5" },
            { Key.NumPad6, "6" },
            { Key.NumPad7, "7" },
            { Key.NumPad8, "8" },
            { Key.NumPad9, "9" },
            { Key.Decimal, "." }
        };

        /// <summary>
        /// Read once from UtilityConnParameters.GetInstance when the window is constructed;
        /// GetDataFromServer takes its server, proxy, compression and login values from this
        /// object.
        /// </summary>
        public Utilities.UtilitiesHelper.UtilityConnParameters gobjUtilityConnParameters = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance;
        /// <summary>
        /// Returns the digit or "." for a numeric key and null for any other key, so a caller can
        /// test for null to reject non-numeric input.
        /// </summary>
        public string GetKeyNumericValue(System.Windows.Input.KeyEventArgs e)
        {
            return _numericKeys.TryGetValue(e.Key, out var value) ? value : null;
        }

        /// <summary>
        /// Entry point for key presses: resolves the key to a mapped action for the sender's window
        /// type and calls the method that action names on this instance. Nothing happens if there
        /// is no controller, no mapping collection, no sender, or no mapping for the key.
        /// </summary>
        public void CallKeyMappedFunction(object sender, System.Windows.Input.KeyEventArgs e)
        {
            // The conversion runs before the try block. It returns null for null arguments, and
            // keyPressed.KeyData below would then fail inside the handler, which logs it.
            System.Windows.Forms.KeyEventArgs keyPressed = ConvertKeyEventArgs(e);
            try
            {
                // Logs the raw WPF key before any lookup, so a key press appears in the log even
                // when no mapping exists.
                Logger.WriteLog(
                    "CallKeyMappedFunction " + e.Key.ToString());
                // The lookup needs both the controller and its form mapping collection; if either
                // is null the key press is ignored silently.
                if (gobjKeyMapController != null && gobjKeyMapController.FormKeyMappingCollection != null)
                {
                    // A value-type package that exists only for this call; it collects the window,
                    // the parsed names and the argument array before the invoke.
                    CallFunctionPackage2 _objCallFunctionPackage2 = new CallFunctionPackage2();

                    if (sender != null)
                    {
                        // Both the source and target window are the sender, so the mapping is
                        // resolved against the window that raised the key event.
                        _objCallFunctionPackage2.WindowFrom = (System.Windows.Window)sender;
                        _objCallFunctionPackage2.WindowTo = (System.Windows.Window)sender;
                        _objCallFunctionPackage2.CurrentWindowName = ((System.Windows.Window)sender).GetType().Name;

                        // The key is matched by the sender's type name and the Forms KeyData as an
                        // integer, which combines key and modifiers. For example Ctrl+B is Keys.B
                        // (66) OR Keys.Control (0x20000), giving 131138. A null result means no
                        // mapping and the key is ignored.
                        FormKeyMapping objFormKeyMapping = gobjKeyMapController.GetFormKeyCombination
                             (_objCallFunctionPackage2.CurrentWindowName, Convert.ToInt32(keyPressed.KeyData));
                     
                        if (objFormKeyMapping != null)
                        {
                            // The action code from the key mapping selects an entry in
                            // ActionMasterCollection; a missing entry or null FunctionName throws
                            // and is logged by the catch below.
                            string strFunctionName = gobjKeyMapController.ActionMasterCollection[objFormKeyMapping.ActionCode].FunctionName.ToString();

                            // Removes this exact literal text from the function text before
                            // parsing; any other text in the parentheses is left for the Substring
                            // steps below to cut off.
                            strFunctionName = strFunctionName.Replace("(61,ApplicationRunningMode.LIVE)", "");

                            // Takes the module.method form only when a dot exists after position 0
                            // and the text before it is not blank. A name that starts with a dot
                            // or has no dot goes to the else branch.
                            if (strFunctionName.IndexOf(".") > 0 && strFunctionName.Substring(0, strFunctionName.IndexOf(".")).Trim().Length > 0)
                            {
                                // Splitting on every dot means a dot inside the argument list
                                // creates extra parts. "Mod.Fn(a.b)" gives "Mod", "Fn(a" and "b)";
                                // only parts 0 and 1 are used, and part 1 still cuts cleanly at
                                // "(" to give "Fn".
                                string[] _funcNames = strFunctionName.Split('.');
                                if (_funcNames.Length - 1 >= 0)
                                    _objCallFunctionPackage2.ModuleName = _funcNames[0];
                                // The method name is the part after the first dot, trimmed and cut
                                // at the first "(". "Launchpad.PlaceBuyOrder(sender,e)" gives
                                // ModuleName "Launchpad" and MethodToCall "PlaceBuyOrder". If that
                                // part has no "(", IndexOf returns -1, Substring throws, and the
                                // catch logs it.
                                if (_funcNames.Length - 1 >= 1)
                                    _objCallFunctionPackage2.MethodToCall = _funcNames[1].Trim().Substring(0, _funcNames[1].Trim().IndexOf("("));

                            }
                            else
                            {
                                // Without a module prefix the name is everything before the first
                                // "(", so "OpenOrderBook()" gives "OpenOrderBook". The text must
                                // contain "(" or Substring throws and the catch logs it.
                                _objCallFunctionPackage2.MethodToCall = strFunctionName.Substring(0, strFunctionName.IndexOf("("));
                            }

                            // Every mapped method receives the original WPF sender and key event,
                            // so each target must accept (object,
                            // System.Windows.Input.KeyEventArgs).
                            _objCallFunctionPackage2.Parameters = new object[] { sender, e };

                            if (strFunctionName.Length > 0)
                            {
                                // Only MethodToCall selects the target; the call always goes to
                                // this instance, found through its runtime type, so public methods
                                // of a derived window are reachable. A name with no matching
                                // public instance method throws MissingMethodException. Exceptions
                                // raised inside the target arrive wrapped in
                                // TargetInvocationException, and both cases are logged by the
                                // catch below.
                                GetType().InvokeMember(_objCallFunctionPackage2.MethodToCall, BindingFlags.Instance | BindingFlags.Public | BindingFlags.InvokeMethod, null, this, _objCallFunctionPackage2.Parameters);
                            }

                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // The log entry holds the stack trace followed directly by the message, with no
                // separator between them.
                Logger.WriteLog("Error in Function CallKeyMappedFunction: " + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// Supplies the form key mappings and action master list used by CallKeyMappedFunction;
        /// while it is null, key presses do nothing.
        /// </summary>
        public KeyMapController gobjKeyMapController { get; set; }

        /// <summary>
        /// Held as object but always cast to a Windows Forms Form before reflection calls, so a
        /// value that is not a Form makes each handler throw InvalidCastException, which it logs.
        /// </summary>
        public object MDIObject
        {
            get;
            set;
        }

        Hashtable _htblPopupWindowCollection;

        /// <summary>
        /// Pop-up windows looked up by the string keys "OrderBook", "TradeBook" and "NetPosition".
        /// A missing key reads as null and its handler does nothing; if the table itself is null
        /// the lookup throws and the handler logs it.
        /// </summary>
        public Hashtable gfrmPopupWinColl
        {
            get { return _htblPopupWindowCollection; }
            set { _htblPopupWindowCollection = value; }
        }

        /// <summary>
        /// Carries one resolved key mapping through CallKeyMappedFunction; as a struct it is copied
        /// on assignment, so changes made to a copy do not reach the original.
        /// </summary>
        struct CallFunctionPackage2
        {
            public System.Windows.Window WindowFrom;
            public System.Windows.Window WindowTo;
            public string CurrentWindowName;
            public string ModuleName;
            public string MethodToCall;
            string[] _parameterNames;
            /// <summary>
            /// A single-element array holding only an empty string is stored as a new one-element
            /// array of the same content, not the caller's array; any other value, including null,
            /// is stored as given.
            /// </summary>
            public string[] ParameterNames
            {
                get { return _parameterNames; }
                set
                {
                    if (value != null)
                    {
                        if (value.Length == 1 && value[0] == "")
                        {
                            value = new string[1] { "" };
                        }
                    }
                    _parameterNames = value;
                }
            }

            /// <summary>
            /// Argument list for the reflected call; CallKeyMappedFunction fills it with the sender
            /// and the WPF key event.
            /// </summary>
            public object[] Parameters;
        }



        /// <summary>
        /// Converts a WPF key event to the Windows Forms form whose KeyData holds the key and
        /// modifiers as one flag value, the form the key map lookup and the MDIObject handlers
        /// take. Returns null for a null argument.
        /// </summary>
        public System.Windows.Forms.KeyEventArgs ConvertKeyEventArgs(System.Windows.Input.KeyEventArgs wpfKeyArgs)
        {
            if (wpfKeyArgs != null)
            {
                // When Alt is held, WPF reports Key.System and puts the real key in SystemKey.
                // Alt+F therefore arrives as Key.System with SystemKey F, and this picks F.
                Key wpfKey = wpfKeyArgs.Key == Key.System ? wpfKeyArgs.SystemKey : wpfKeyArgs.Key;
                // Modifiers come from the keyboard device's current state rather than from the
                // event, so they reflect which modifier keys are down as the event is handled.
                ModifierKeys wpfModifiers = wpfKeyArgs.KeyboardDevice.Modifiers;

                // The Win32 virtual-key code from KeyInterop uses the same numbers as the Forms
                // Keys enum, so a plain cast gives the matching Forms key. For example Key.B
                // becomes virtual key 66, which is Keys.B.
                System.Windows.Forms.Keys formsKey = (System.Windows.Forms.Keys)System.Windows.Input.KeyInterop.VirtualKeyFromKey(wpfKey);
                System.Windows.Forms.Keys formsModifiers = GetFormsModifiers(wpfModifiers);

                // Combining key and modifiers with OR gives one KeyData value; Ctrl+Shift+B is 66
                // | 0x20000 | 0x10000.
                var formsKeyArgs = new System.Windows.Forms.KeyEventArgs(formsKey | formsModifiers);
                return formsKeyArgs;
            }
            // Callers that read KeyData from this result throw on null, and CallKeyMappedFunction
            // relies on its catch to log that.
            return null;
        }

        /// <summary>
        /// Builds Forms modifier flags one WPF flag at a time, so any combination maps
        /// independently. Control plus Shift gives Keys.Control | Keys.Shift (0x30000); no
        /// modifiers gives Keys.None.
        /// </summary>
        public System.Windows.Forms.Keys GetFormsModifiers(ModifierKeys modifiers)
        {
            System.Windows.Forms.Keys result = System.Windows.Forms.Keys.None;
            if ((modifiers & ModifierKeys.Alt) == ModifierKeys.Alt)
                result |= System.Windows.Forms.Keys.Alt;
            if ((modifiers & ModifierKeys.Control) == ModifierKeys.Control)
                result |= System.Windows.Forms.Keys.Control;
            if ((modifiers & ModifierKeys.Shift) == ModifierKeys.Shift)
                result |= System.Windows.Forms.Keys.Shift;
            // Forms.Keys has no modifier flag for the Windows key, so it adds no bits here.
            if ((modifiers & ModifierKeys.Windows) == ModifierKeys.Windows)
                result |= System.Windows.Forms.Keys.None;

            return result;
        }

        /// <summary>
        /// Asks the main form to open buy order entry, passing the key as Forms KeyEventArgs.
        /// Nothing happens while MDIObject is null.
        /// </summary>
        public void PlaceBuyOrder(object sender, System.Windows.Input.KeyEventArgs e)
        {
            try
            {
                if (MDIObject != null)
                {
                    // DeclaredOnly means the handler must be declared on MDIObject's own runtime
                    // type, not inherited from a base class. Public or non-public and static or
                    // instance methods all match, and the name is the only selector.
                    MDIObject.GetType().InvokeMember(
                        "OnShowOrderEntryHandler",
                        BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                        BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                        null,
                        (System.Windows.Forms.Form)MDIObject,
                        new object[] { ConvertKeyEventArgs(e) });
                }
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Error in Function PlaceBuyOrder" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// Same as PlaceBuyOrder but calls the sell order entry handler on the main form.
        /// </summary>
        public void PlaceSellOrder(object sender, System.Windows.Input.KeyEventArgs e)
        {
            try
            {
                if (MDIObject != null)
                {
                    MDIObject.GetType().InvokeMember(
                        "OnShowOrderEntrySellHandler",
                        BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                        BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                        null,
                        (System.Windows.Forms.Form)MDIObject,
                        new object[] { ConvertKeyEventArgs(e) });
                }
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Error in Function PlaceSellOrder" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// Opens market-by-price views for the contract selected in an OptionChain sender: the
        /// future row when futures are checked, and the call or put scrip when options are checked.
        /// Senders of any other type are ignored.
        /// </summary>
        public void ShowMarketByPrice(object sender, System.Windows.Input.KeyEventArgs e)
        {
            try
            {
                if (MDIObject != null)
                {
                    if (sender != null)
                    {
                        // The match is on the runtime type name only, so a subclass with a
                        // different name is not handled, while a different type that happens to
                        // share the name fails the cast and is logged.
                        if (sender.GetType().Name == "OptionChain")
                        {
                            OptionChain optionChain = (OptionChain)sender;
                            // The futures grid's selected item is cast to FutureChainModel; with
                            // no selection the cast gives null and reading ScripCode throws, which
                            // the catch logs.
                            if (optionChain.objOptionChainVM.isFutureChecked)
                                MDIObject.GetType().InvokeMember(
                                   "OnShowMarketByPriceFO",
                                   BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                                   BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                                   null,
                                   (System.Windows.Forms.Form)MDIObject,
                                   new object[] { optionChain.objOptionChainVM.CurrentExchangeId.ToString(), optionChain.objOptionChainVM.CurrentMarketId.ToString(), ((FutureChainModel)optionChain.objOptionChainVM.dataGridFut.SelectedItem).ScripCode.ToString() });
                            else if (optionChain.objOptionChainVM.isCallChecked)
                            {
                                // The header of the option grid's current cell column decides
                                // which scrip to show; a null column or header yields null through
                                // the null-conditional operators.
                                string selectedHeader = optionChain.objOptionChainVM.dataGridOpt.CurrentCell.Column?.Header?.ToString();
                                // A null or empty header skips this block and goes to the else
                                // further down, which opens the call scrip of the selected option
                                // row.
                                if (selectedHeader != null && selectedHeader != "")
                                {
                                    // With a non-empty header, nothing opens unless a future chain
                                    // row is selected and its ScripId is not blank.
                                    if (optionChain.objOptionChainVM.SelectedItemFutureChain != null)
                                    {
                                        if (!(String.IsNullOrWhiteSpace(optionChain.objOptionChainVM.SelectedItemFutureChain.ScripId)))
                                        {
                                            // The column header "CALLCOL" opens both the call and
                                            // the put scrip of the selected row; any other
                                            // non-empty header opens only the call scrip.
                                            if (selectedHeader == "CALLCOL")
                                            {
                                                if (optionChain.objOptionChainVM.isCallChecked)
                                                {
                                                    // First opens the call scrip of the option grid's
                                                    // selected row, with the view model's call flag
                                                    // still set.
                                                    MDIObject.GetType().InvokeMember(
                                                       "OnShowMarketByPriceFO",
                                                       BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                                                       BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                                                       null,
                                                       (System.Windows.Forms.Form)MDIObject,
                                                       new object[] { optionChain.objOptionChainVM.CurrentExchangeId.ToString(), optionChain.objOptionChainVM.CurrentMarketId.ToString(), ((OptionChainModel)optionChain.objOptionChainVM.dataGridOpt.SelectedItem).CallScripCode.ToString() });




                                                    // The flags are switched to put for the second call
                                                    // and switched back afterwards, so the view model
                                                    // ends with call checked as before. If the put call
                                                    // throws, the catch does not switch them back and
                                                    // the view model stays on put.
                                                    optionChain.objOptionChainVM.isCallChecked = false;
                                                    optionChain.objOptionChainVM.isPutChecked = true;
                                                    MDIObject.GetType().InvokeMember(
                                                     "OnShowMarketByPriceFO",
                                                     BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                                                     BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                                                     null,
                                                     (System.Windows.Forms.Form)MDIObject,
                                                     new object[] { optionChain.objOptionChainVM.CurrentExchangeId.ToString(), optionChain.objOptionChainVM.CurrentMarketId.ToString(), ((OptionChainModel)optionChain.objOptionChainVM.dataGridOpt.SelectedItem).PutScripCode.ToString() });
                                                    optionChain.objOptionChainVM.isPutChecked = false;
                                                    optionChain.objOptionChainVM.isCallChecked = true;
                                                }
                                            }
                                            else
                                            {
                                                // A non-empty header other than "CALLCOL" opens the
                                                // call scrip of the selected option row only.
                                                MDIObject.GetType().InvokeMember(
                                                  "OnShowMarketByPriceFO",
                                                 BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                                                 BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                                                 null,
                                                 (System.Windows.Forms.Form)MDIObject,
                                                 new object[] { optionChain.objOptionChainVM.CurrentExchangeId.ToString(), optionChain.objOptionChainVM.CurrentMarketId.ToString(), ((OptionChainModel)optionChain.objOptionChainVM.dataGridOpt.SelectedItem).CallScripCode.ToString() });
                                            }
                                        }
                                    }
                                }
                                else
                                    MDIObject.GetType().InvokeMember(
                                      "OnShowMarketByPriceFO",
                                     BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                                     BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                                     null,
                                     (System.Windows.Forms.Form)MDIObject,
                                     new object[] { optionChain.objOptionChainVM.CurrentExchangeId.ToString(), optionChain.objOptionChainVM.CurrentMarketId.ToString(), ((OptionChainModel)optionChain.objOptionChainVM.dataGridOpt.SelectedItem).CallScripCode.ToString() });
                            }
                            else if (optionChain.objOptionChainVM.isPutChecked)
                                MDIObject.GetType().InvokeMember(
                                  "OnShowMarketByPriceFO",
                                 BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                                 BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                                 null,
                                 (System.Windows.Forms.Form)MDIObject,
                                 new object[] { optionChain.objOptionChainVM.CurrentExchangeId.ToString(), optionChain.objOptionChainVM.CurrentMarketId.ToString(), ((OptionChainModel)optionChain.objOptionChainVM.dataGridOpt.SelectedItem).PutScripCode.ToString() });
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Error in Function ShowMarketByPrice" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// Sends the selected contract to the order book pop-up's ShowOrderBook as exchange id,
        /// market id and scrip code. It handles OptionChain and ConsolidatedMBP senders and does
        /// nothing when the pop-up is missing from gfrmPopupWinColl.
        /// </summary>
        public void OpenOrderBook(object sender, System.Windows.Input.KeyEventArgs e)
        {
            try
            {
                if (sender != null)
                {
                    // Both the sender type and the presence of the "OrderBook" entry must match;
                    // otherwise the next branch is tried and, failing that, nothing happens.
                    if (sender.GetType().Name == "OptionChain" && gfrmPopupWinColl["OrderBook"] != null)
                    {
                        OptionChain optionChain = (OptionChain)sender;
                        // Futures take the scrip code from the futures grid's selected item, while
                        // calls and puts below take it from SelectedItemOptionChain, not from the
                        // option grid selection that ShowMarketByPrice reads.
                        if (optionChain.objOptionChainVM.isFutureChecked)
                            gfrmPopupWinColl["OrderBook"].GetType().InvokeMember("ShowOrderBook",
                                BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                                BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                                null,
                                (System.Windows.Forms.Form)gfrmPopupWinColl["OrderBook"],
                                new object[] { optionChain.objOptionChainVM.CurrentExchangeId.ToString(), optionChain.objOptionChainVM.CurrentMarketId.ToString(), ((FutureChainModel)optionChain.objOptionChainVM.dataGridFut.SelectedItem).ScripCode.ToString() });
                        else if (optionChain.objOptionChainVM.isCallChecked)
                        {
                            gfrmPopupWinColl["OrderBook"].GetType().InvokeMember("ShowOrderBook",
                                BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                                BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                                null,
                                (System.Windows.Forms.Form)gfrmPopupWinColl["OrderBook"],
                                new object[] { optionChain.objOptionChainVM.CurrentExchangeId.ToString(), optionChain.objOptionChainVM.CurrentMarketId.ToString(), optionChain.objOptionChainVM.SelectedItemOptionChain.CallScripCode.ToString() });
                        }
                        else if (optionChain.objOptionChainVM.isPutChecked)
                            gfrmPopupWinColl["OrderBook"].GetType().InvokeMember("ShowOrderBook",
                                BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                                BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                                null,
                                (System.Windows.Forms.Form)gfrmPopupWinColl["OrderBook"],
                                new object[] { optionChain.objOptionChainVM.CurrentExchangeId.ToString(), optionChain.objOptionChainVM.CurrentMarketId.ToString(), optionChain.objOptionChainVM.SelectedItemOptionChain.PutScripCode.ToString() });
                    }
                    else if (sender.GetType().Name == "ConsolidatedMBP" && gfrmPopupWinColl["OrderBook"] != null)
                    {
                        // ConsolidatedMBP carries each contract as one '^'-separated key, and the
                        // fields are reordered into the arguments.
                        ConsolidatedMBP consolidatedMBP = (ConsolidatedMBP)sender;
                        // The exact string "ZALVITRO" selects ZALVITROKey; every other
                        // SelectedExchange value uses NSEKey.
                        if (consolidatedMBP.objConsolidatedMBPVM.SelectedExchange == "ZALVITRO")
                        {
                            // Key fields 1, 2 and 0 go into the exchange id, market id and scrip
                            // code positions used by the OptionChain branch, so a key "A^B^C"
                            // passes "B", "C", "A". A key with fewer than three fields throws
                            // IndexOutOfRangeException, which is logged.
                            gfrmPopupWinColl["OrderBook"].GetType().InvokeMember("ShowOrderBook",
                                BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                                BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                                null,
                                (System.Windows.Forms.Form)gfrmPopupWinColl["OrderBook"],
                                new object[] { consolidatedMBP.objConsolidatedMBPVM.ZALVITROKey.Split('^')[1], consolidatedMBP.objConsolidatedMBPVM.ZALVITROKey.Split('^')[2], consolidatedMBP.objConsolidatedMBPVM.ZALVITROKey.Split('^')[0] });
                        }
                        else
                        {
                            gfrmPopupWinColl["OrderBook"].GetType().InvokeMember("ShowOrderBook",
                                BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                                BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                                null,
                                (System.Windows.Forms.Form)gfrmPopupWinColl["OrderBook"],
                                new object[] { consolidatedMBP.objConsolidatedMBPVM.NSEKey.Split('^')[1], consolidatedMBP.objConsolidatedMBPVM.NSEKey.Split('^')[2], consolidatedMBP.objConsolidatedMBPVM.NSEKey.Split('^')[0] });
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Error in Function OpenOrderBook" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// Sends the selected contract to the trade book pop-up's ShowTradeBook as an
        /// eleven-element argument array, with the same sender and pop-up checks as OpenOrderBook.
        /// </summary>
        public void OpenTradeBook(object sender, System.Windows.Input.KeyEventArgs e)
        {

            try
            {
                if (sender != null)
                {
                    // The "TradeBook" entry must exist in gfrmPopupWinColl as well as the sender
                    // type matching, or nothing is shown.
                    if (sender.GetType().Name == "OptionChain" && gfrmPopupWinColl["TradeBook"] != null)
                    {
                        OptionChain optionChain = (OptionChain)sender;
                        // Position 1 and 2 are the exchange and market ids, position 4 the scrip
                        // code, position 5 the selected option text (null when VMselectedOption is
                        // null), and position 7 InstNmChngd as text. The last position is empty
                        // for futures.
                        if (optionChain.objOptionChainVM.isFutureChecked)
                            gfrmPopupWinColl["TradeBook"].GetType().InvokeMember("ShowTradeBook",
                                BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                                BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                                null,
                                (System.Windows.Forms.Form)gfrmPopupWinColl["TradeBook"],
                                new object[] { string.Empty, optionChain.objOptionChainVM.CurrentExchangeId.ToString(), optionChain.objOptionChainVM.CurrentMarketId.ToString(), string.Empty, ((FutureChainModel)optionChain.objOptionChainVM.dataGridFut.SelectedItem).ScripCode.ToString(), ((OptionChain)sender).objOptionChainVM.optionChainContractSelector.objDervControlVM.VMselectedOption?.ToString(), string.Empty, (((OptionChain)sender).objOptionChainVM.optionChainContractSelector.objDervControlVM.InstNmChngd).ToString(), string.Empty, string.Empty, string.Empty });
                        else if (optionChain.objOptionChainVM.isCallChecked)
                        {
                            // The call and put branches differ from the futures branch in taking
                            // the scrip from SelectedItemOptionChain and in passing
                            // ApplicationParameters.clientCode in the last position.
                            gfrmPopupWinColl["TradeBook"].GetType().InvokeMember("ShowTradeBook",
                                BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                                BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                                null,
                                (System.Windows.Forms.Form)gfrmPopupWinColl["TradeBook"],
                                new object[] { string.Empty, optionChain.objOptionChainVM.CurrentExchangeId.ToString(), optionChain.objOptionChainVM.CurrentMarketId.ToString(), string.Empty, ((OptionChain)sender).objOptionChainVM.SelectedItemOptionChain.CallScripCode.ToString(), ((OptionChain)sender).objOptionChainVM.optionChainContractSelector.objDervControlVM.VMselectedOption?.ToString(), string.Empty, (((OptionChain)sender).objOptionChainVM.optionChainContractSelector.objDervControlVM.InstNmChngd).ToString(), string.Empty, string.Empty, ApplicationParameters.clientCode });
                        }
                        else if (optionChain.objOptionChainVM.isPutChecked)
                            gfrmPopupWinColl["TradeBook"].GetType().InvokeMember("ShowTradeBook",
                                BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                                BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                                null,
                                (System.Windows.Forms.Form)gfrmPopupWinColl["TradeBook"],
                                new object[] { string.Empty, optionChain.objOptionChainVM.CurrentExchangeId.ToString(), optionChain.objOptionChainVM.CurrentMarketId.ToString(), string.Empty, ((OptionChain)sender).objOptionChainVM.SelectedItemOptionChain.PutScripCode.ToString(), ((OptionChain)sender).objOptionChainVM.optionChainContractSelector.objDervControlVM.VMselectedOption?.ToString(), string.Empty, (((OptionChain)sender).objOptionChainVM.optionChainContractSelector.objDervControlVM.InstNmChngd).ToString(), string.Empty, string.Empty, ApplicationParameters.clientCode });
                    }
                    else if (sender.GetType().Name == "ConsolidatedMBP" && gfrmPopupWinColl["TradeBook"] != null)
                    {
                        // The consolidated branch fills only positions 1, 2 and 4 from the key
                        // fields 1, 2 and 0, and leaves every other position empty.
                        ConsolidatedMBP consolidatedMBP = (ConsolidatedMBP)sender;
                        // Chooses ZALVITROKey for the exact exchange "ZALVITRO" and NSEKey
                        // otherwise, split the same way as in OpenOrderBook.
                        if (consolidatedMBP.objConsolidatedMBPVM.SelectedExchange == "ZALVITRO")
                            gfrmPopupWinColl["TradeBook"].GetType().InvokeMember("ShowTradeBook",
                                BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                                BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                                null,
                                (System.Windows.Forms.Form)gfrmPopupWinColl["TradeBook"],
                                new object[] { string.Empty, consolidatedMBP.objConsolidatedMBPVM.ZALVITROKey.Split('^')[1], consolidatedMBP.objConsolidatedMBPVM.ZALVITROKey.Split('^')[2], string.Empty, consolidatedMBP.objConsolidatedMBPVM.ZALVITROKey.Split('^')[0], string.Empty, string.Empty, string.Empty, string.Empty, string.Empty, string.Empty });
                        else
                            gfrmPopupWinColl["TradeBook"].GetType().InvokeMember("ShowTradeBook",
                                BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                                BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                                null,
                                (System.Windows.Forms.Form)gfrmPopupWinColl["TradeBook"],
                                new object[] { string.Empty, consolidatedMBP.objConsolidatedMBPVM.NSEKey.Split('^')[1], consolidatedMBP.objConsolidatedMBPVM.NSEKey.Split('^')[2], string.Empty, consolidatedMBP.objConsolidatedMBPVM.NSEKey.Split('^')[0], string.Empty, string.Empty, string.Empty, string.Empty, string.Empty, string.Empty });
                    }
                }
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Error in Function OpenTradeBook" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// Sends the selected contract to the net position pop-up's ShowNetPosition as an
        /// eight-element argument array, with the same sender and pop-up checks as the order and
        /// trade book handlers.
        /// </summary>
        public void OpenNetPosition(object sender, System.Windows.Input.KeyEventArgs e)
        {
            try
            {
                if (sender != null)
                {
                    // The "NetPosition" entry must exist in gfrmPopupWinColl as well as the sender
                    // type matching, or nothing is shown.
                    if (sender.GetType().Name == "OptionChain" && gfrmPopupWinColl["NetPosition"] != null)
                    {
                        OptionChain optionChain = (OptionChain)sender;
                        // Position 3 holds the scrip code, 4 the selected option text, 5
                        // InstNmChngd as text, and the last two are empty; futures, calls and puts
                        // differ only in where the scrip code comes from.
                        if (optionChain.objOptionChainVM.isFutureChecked)
                            gfrmPopupWinColl["NetPosition"].GetType().InvokeMember("ShowNetPosition",
                                BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                                BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                                null,
                                (System.Windows.Forms.Form)gfrmPopupWinColl["NetPosition"],
                                new object[] { string.Empty, optionChain.objOptionChainVM.CurrentExchangeId.ToString(), optionChain.objOptionChainVM.CurrentMarketId.ToString(), ((FutureChainModel)optionChain.objOptionChainVM.dataGridFut.SelectedItem).ScripCode.ToString(), ((OptionChain)sender).objOptionChainVM.optionChainContractSelector.objDervControlVM.VMselectedOption?.ToString(), (((OptionChain)sender).objOptionChainVM.optionChainContractSelector.objDervControlVM.InstNmChngd).ToString(), string.Empty, string.Empty });
                        else if (optionChain.objOptionChainVM.isCallChecked)
                        {
                            gfrmPopupWinColl["NetPosition"].GetType().InvokeMember("ShowNetPosition",
                                BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                                BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                                null,
                                (System.Windows.Forms.Form)gfrmPopupWinColl["NetPosition"],
                                new object[] { string.Empty, optionChain.objOptionChainVM.CurrentExchangeId.ToString(), optionChain.objOptionChainVM.CurrentMarketId.ToString(), optionChain.objOptionChainVM.SelectedItemOptionChain.CallScripCode.ToString(), ((OptionChain)sender).objOptionChainVM.optionChainContractSelector.objDervControlVM.VMselectedOption?.ToString(), (((OptionChain)sender).objOptionChainVM.optionChainContractSelector.objDervControlVM.InstNmChngd).ToString(), string.Empty, string.Empty });
                        }
                        else if (optionChain.objOptionChainVM.isPutChecked)
                            gfrmPopupWinColl["NetPosition"].GetType().InvokeMember("ShowNetPosition",
                                BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                                BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                                null,
                                (System.Windows.Forms.Form)gfrmPopupWinColl["NetPosition"],
                                new object[] { string.Empty, optionChain.objOptionChainVM.CurrentExchangeId.ToString(), optionChain.objOptionChainVM.CurrentMarketId.ToString(), optionChain.objOptionChainVM.SelectedItemOptionChain.PutScripCode.ToString(), ((OptionChain)sender).objOptionChainVM.optionChainContractSelector.objDervControlVM.VMselectedOption?.ToString(), (((OptionChain)sender).objOptionChainVM.optionChainContractSelector.objDervControlVM.InstNmChngd).ToString(), string.Empty, string.Empty });
                    }
                    else if (sender.GetType().Name == "ConsolidatedMBP" && gfrmPopupWinColl["NetPosition"] != null)
                    {
                        // Unlike the order and trade book handlers, the exchange and market ids
                        // here come from UtilityEMS lookups on SelectedExchange and
                        // SelectedMarket, and only field 0 of the key is used.
                        ConsolidatedMBP consolidatedMBP = (ConsolidatedMBP)sender;
                        // Positions 4 and 5 are passed as null rather than empty strings in both
                        // consolidated branches.
                        if (consolidatedMBP.objConsolidatedMBPVM.SelectedExchange == "ZALVITRO")
                            gfrmPopupWinColl["NetPosition"].GetType().InvokeMember("ShowNetPosition",
                                BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                                BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                                null,
                                (System.Windows.Forms.Form)gfrmPopupWinColl["NetPosition"],
                                new object[] { string.Empty, Utilities.UtilitiesHelper.UtilityEMS.GetInstance.GetExchangeId(consolidatedMBP.objConsolidatedMBPVM.SelectedExchange), Utilities.UtilitiesHelper.UtilityEMS.GetInstance.GetMarketId(consolidatedMBP.objConsolidatedMBPVM.SelectedMarket), consolidatedMBP.objConsolidatedMBPVM.ZALVITROKey.Split('^')[0], null, null, string.Empty, string.Empty });
                        else
                            gfrmPopupWinColl["NetPosition"].GetType().InvokeMember("ShowNetPosition",
                                BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                                BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                                null,
                                (System.Windows.Forms.Form)gfrmPopupWinColl["NetPosition"],
                                new object[] { string.Empty, Utilities.UtilitiesHelper.UtilityEMS.GetInstance.GetExchangeId(consolidatedMBP.objConsolidatedMBPVM.SelectedExchange), Utilities.UtilitiesHelper.UtilityEMS.GetInstance.GetMarketId(consolidatedMBP.objConsolidatedMBPVM.SelectedMarket), consolidatedMBP.objConsolidatedMBPVM.NSEKey.Split('^')[0], null, null, string.Empty, string.Empty });
                    }
                }
            }
            catch (Exception ex)
            {
                Logger.WriteLog("Error in Function OpenNetPosition" + ex.StackTrace + ex.Message);
            }
        }

        /// <summary>
        /// Asks the main form's ShowSecurityContract to open, passing the key converted to Forms
        /// KeyEventArgs; nothing happens while MDIObject is null.
        /// </summary>
        public void OpenDetailsSecurityContracts(object sender, System.Windows.Input.KeyEventArgs e)
        {
            try
            {
                if (MDIObject != null)
                {
                    MDIObject.GetType().InvokeMember(
                        "ShowSecurityContract",
                        BindingFlags.DeclaredOnly | BindingFlags.Public | BindingFlags.NonPublic |
                        BindingFlags.Instance | BindingFlags.Static | BindingFlags.InvokeMethod,
                        null,
                        (System.Windows.Forms.Form)MDIObject,
                        new object[] { ConvertKeyEventArgs(e) });
                }

            }
            catch (Exception ex)
            {
                Logger.WriteLog("Error in Function OpenDetailsSecurityContracts" + ex.StackTrace + ex.Message);
            }
        }




        /// <summary>
        /// Sends a POST request to the servlet on the configured server. Both arrays must have at
        /// least two elements, because their last two slots are overwritten with the login key and
        /// client parameter; with fewer, the write throws before the try block, so the exception
        /// reaches the caller.
        /// </summary>
        public string GetDataFromServer(string pstrServlet, string[] pstrParameters, string[] pstrValues, bool pblnSecure = false, HTTPHelper.ResponseReturned pobjDelegate = null, bool pblnIsOrderBook = false, string pstrdata = "")
        {
            // Each call builds a new helper, so settings from one request never carry over to the
            // next.
            HTTPHelper objHTTPHelper = new HTTPHelper();
            objHTTPHelper.Method = "POST";
            // Timeout value for the helper; the value is passed through as given.
            objHTTPHelper.TimeOut = 30000;
            objHTTPHelper.IsExpect100Continue = true;
            // Proxy settings are applied only when a proxy server is set, and proxy credentials
            // only when a proxy user is also set.
            if (gobjUtilityConnParameters.PROXYSERVER != null)
            {
                objHTTPHelper.ProxyServer = gobjUtilityConnParameters.PROXYSERVER;
                objHTTPHelper.ProxyPort = gobjUtilityConnParameters.PROXYPORT;
                if (gobjUtilityConnParameters.PROXYUSER != null)
                {
                    objHTTPHelper.ProxyUserId = gobjUtilityConnParameters.PROXYUSER;
                    objHTTPHelper.ProxyUserPassword = gobjUtilityConnParameters.PROXYPASSWORD;
                }
            }
            // The flag picks only the protocol text; server and servlet come from the connection
            // parameters and the argument.
            Boolean blnSecure = pblnSecure;
            if (blnSecure)
                objHTTPHelper.Protocol = "https";
            else
                objHTTPHelper.Protocol = "http";
            objHTTPHelper.Server = gobjUtilityConnParameters.SERVER;
            objHTTPHelper.Servlet = pstrServlet;
            objHTTPHelper.CompressData = gobjUtilityConnParameters.CompressData;
            // The caller's arrays are changed in place: the last slot always gets the client
            // parameter name and value, and the second to last gets the login key name and value.
            pstrParameters[pstrParameters.Length - 1] = gobjUtilityConnParameters.ThickClientParameter;
            pstrValues[pstrValues.Length - 1] = (gobjUtilityConnParameters.ThickClientValue);
            // A null login key value is sent as an empty string so the value array never holds
            // null in that slot.
            pstrParameters[pstrParameters.Length - 2] = gobjUtilityConnParameters.LoginKeyName;
            if (gobjUtilityConnParameters.LoginKeyValue == null)
                pstrValues[pstrValues.Length - 2] = (string.Empty);
            else
                pstrValues[pstrValues.Length - 2] = (gobjUtilityConnParameters.LoginKeyValue);
            // Names and values are paired by position, so both arrays must have the same order and
            // length.
            objHTTPHelper.setValues(pstrParameters, pstrValues);


            try
            {
                // With a delegate, the request is sent through sendThread and the method returns
                // an empty string at once; the delegate is attached before sending so the
                // completion event has a handler.
                if (pobjDelegate != null)
                {
                    objHTTPHelper.OnHTTPResponseCompleted += pobjDelegate;
                    objHTTPHelper.sendThread();
                    return string.Empty;
                }
                else
                    return objHTTPHelper.send();
            }
            catch (Exception ex)
            {
                // Failures return a message string instead of throwing, so callers receive it in
                // the same string result that a successful send would return.
                string strError = ("An abnormal error occurred while connecting to the network. " + ex.Message +
                                   " Please contact network administrator.");
                return strError;
            }
        }
    }
}
