/*
 * Drives a client-to-basket mapping screen. Selection properties bound to the UI feed commands,
 * and each command builds parallel parameter-name and value arrays and sends them through the
 * GetDataFromServer handler to the ClientBasketMapSE servlet. RefreshForm takes a reply string,
 * parses it with RecordHelper and, depending on the reply's action flag, fills the static BKTList
 * basket table or adds, renames or reloads rows in objClientBktList. Choosing a product requests
 * that product's baskets. Save and Map send nothing, and Refresh sends nothing when a basket name
 * is selected, unless BKTList has a row with that name. Client ids come from the static
 * BackOfficeIdVM selection, and Delete and double-click act on the rows selected in CBMdataGrid.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Controls;
using System.Windows.Media;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.ViewModel.UserControlVM;
using RecordSplitter;
using Utilities;
using Utilities.UtilitiesHelper;

namespace CommonFrontEnd.ViewModel
{
    public class ClientBasketMapVM : INotifyPropertyChanged
    {
        /// <summary>
        /// Supplies the user id that GetBasketList sends as the action_flag value.
        /// </summary>
        public UtilityLoginDetails ULD = UtilityLoginDetails.GETInstance;
        /// <summary>
        /// Every request in this class goes through this event's Invoke, so a handler must be
        /// attached first; invoking an event with no handler throws NullReferenceException.
        /// </summary>
        public event GetDataFrmSrv GetDataFromServer;
        public BackOfficeIdVM BkOffVM;
        private ObservableCollection<ClientBasketMapModel> _objCLBKTList;

        /// <summary>
        /// Supplies SelectedItems for OnDelete, OnRowDoubleClick and RemoveSelectedItems; replacing
        /// it through CBMdataGrid changes which grid's selection those methods read.
        /// </summary>
        public DataGrid _dgCBMdataGrid = new DataGrid();
        /// <summary>
        /// Rows shown as client-basket mappings; RefreshForm adds to it, renames within it or
        /// reloads it, and RemoveSelectedItems removes from it.
        /// </summary>
        public ObservableCollection<ClientBasketMapModel> objClientBktList
        {
            get { return _objCLBKTList; }
            set
            {
                _objCLBKTList = value;
                // Raises the static StaticPropertyChanged event rather than the instance
                // PropertyChanged, and does so on every assignment, even of the same collection.
                NotifyStaticPropertyChanged("objClientBktList");
            }
        }

        public DataGrid CBMdataGrid { get { return _dgCBMdataGrid; } set{ _dgCBMdataGrid = value;  } }

        /// <summary>
        /// Starts with an empty handler so NotifyStaticPropertyChanged can invoke it without a null
        /// check; the sender passed is always null.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = delegate (object sender, PropertyChangedEventArgs e) { };
        public static void NotifyStaticPropertyChanged(string propertyName)
        {
            StaticPropertyChanged(null, new PropertyChangedEventArgs(propertyName));
        }

        #region PropertyChanged
        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Raises PropertyChanged only when a handler is attached; with the default argument the
        /// name is empty, which WPF treats as all properties changed.
        /// </summary>
        private void NotifyPropertyChanged(String info = "")
        {
            if (PropertyChanged != null)
            {
                PropertyChangedEventArgs args = new PropertyChangedEventArgs(info);
                PropertyChanged.Invoke(this, args);
            }
        }
        #endregion PropertyChanged
        /// <summary>
        /// Public backing field, so assigning it directly skips the PrdList notification.
        /// </summary>
        public ObservableCollection<string> _PrdList;
        public ObservableCollection<string> PrdList
        {
            get
            {
                return _PrdList;
            }

            set
            {
                // Null and the same instance are ignored, so the list can't be set to null through
                // the property.
                if (value != null && _PrdList != value)
                {
                    _PrdList = value;
                    NotifyPropertyChanged("PrdList");
                }
            }
        }

        private Color _foo;
        public Color ThemeBrushColor
        {
            get { return _foo; }
            set 
            {
                _foo = value;
                NotifyPropertyChanged("ThemeBrushColor");
            }
        }

        private System.Windows.Media.Brush _foofont;
        public System.Windows.Media.Brush ThemeFontBrush
        {
            get { return _foofont; }
            set
            {
                _foofont = value;
                NotifyPropertyChanged("ThemeFontBrush");
            }
        }

        private System.Windows.Media.Brush _foobackground;
        public System.Windows.Media.Brush ThemeBrush
        {
            get { return _foobackground;}
            set
            {
                _foobackground = value;
                NotifyPropertyChanged("ThemeBrush");
            }
        }

        /// <summary>
        /// Seeds the product choices with two fixed ids and gives BKTList an empty table; because
        /// BKTList is static, each new instance replaces the table that every other instance sees.
        /// </summary>
        public ClientBasketMapVM()
        {
            PrdList = new ObservableCollection<string>();
            objClientBktList = new ObservableCollection<ClientBasketMapModel>(); 
            PrdList.Add("FUTBND");
            PrdList.Add("FOREX1");
            BKTList = new DataTable();
        }
        /// <summary>
        /// Static, so all instances share one basket table; after a LIST reply with data it holds a
        /// blank first row plus one row per basket, and after a LIST reply with no baskets it is
        /// null.
        /// </summary>
        private static DataTable _intBasketList = null;
        public static DataTable BKTList
        {
            get
            {
                return _intBasketList;
            }
            set
            {
                // Compared by reference, so refilling the same table raises no notification; only
                // a different table or null does.
                if (_intBasketList != value)
                {
                    _intBasketList = value;
                    NotifyStaticPropertyChanged("BKTList");
                }
            }
        }
        /// <summary>
        /// Empties the collections in place, keeping the same instances so existing bindings stay
        /// attached; DataTable.Clear removes BKTList's rows but keeps its columns, and because
        /// BKTList is static this reaches every instance.
        /// </summary>
        public void CleanUp()
        {
            PrdList.Clear();
            objClientBktList.Clear();
            BKTList.Clear();
        }

		private string _VMProdSelectionChngd = null;

		/// <summary>
		/// Selected product id. A new non-null value fetches that product's baskets before
		/// notifying, the same value does nothing, and null clears the selection without a request
		/// or notification.
		/// </summary>
		public string VMProdIdSelectionChngd	
		{
			get
			{
				return _VMProdSelectionChngd;
			}

			set
			{
				if (value != null && _VMProdSelectionChngd != value)
				{
					_VMProdSelectionChngd = value;
					OnProdSelectionChange(value);
					// Bindings on VMProdIdSelectionChngd are refreshed by this notification.
					NotifyPropertyChanged("VMProdIdSelectionChngd");
				}
				else if (value == null)_VMProdSelectionChngd = value;
			}
		}

		public void OnProdSelectionChange(string Value)
		{
			GetBasketList(Value);
		}

        /// <summary>
        /// Requests the basket list for one product as five name/value pairs, with the logged-in
        /// user id under action_flag and the LIST marker under basket_Id.
        /// </summary>
        private void GetBasketList(string pstrProdutId)
        {
            ArrayList oLstParam = new ArrayList();
            ArrayList oLstvalue = new ArrayList();
            oLstParam.Add("action_flag");
            oLstvalue.Add(ULD.UserId.ToString());
            oLstParam.Add("basket_name");
            oLstvalue.Add("");
            oLstParam.Add("basket_Id");
            oLstvalue.Add(UtilitiesHelper.LIST);
            oLstParam.Add("row_state");
            oLstvalue.Add("");
            oLstParam.Add("product_id");
            oLstvalue.Add(pstrProdutId);
            string[] astrParamName = new string[oLstvalue.Count + 2];
            string[] astrParamValues = new string[oLstvalue.Count + 2];
            // ToArray replaces the arrays allocated above; Resize then pads to Count + 2, so five
            // pairs give arrays of length 7 whose last two entries are null.
            astrParamName = (string[])oLstParam.ToArray(Type.GetType("System.String"));
            Array.Resize(ref astrParamName, oLstvalue.Count + 2);
            astrParamValues = (string[])oLstvalue.ToArray(Type.GetType("System.String"));
            Array.Resize(ref astrParamValues, oLstvalue.Count + 2);
            string BasketList = "BasketList";
            string strResponse = GetDataFromServer.Invoke("ClientBasketMapSE", astrParamName, astrParamValues, "BasketList");
        }

        /// <summary>
        /// Servlet name, parallel parameter-name and value arrays that must line up index by index,
        /// and a fourth string that every call here passes as "BasketList".
        /// </summary>
        public delegate string GetDataFrmSrv(string pstrServlet, string[] pstrParameters, string[] pstrValues, string BasketList);

		private string _VMClntSelectionChngd = null;

		/// <summary>
		/// Client-list selection; unlike the other selection properties, a change to null passes
		/// the first test and raises a notification.
		/// </summary>
		public string VMClientLstSelectionChngd
		{

			get
			{
				return _VMClntSelectionChngd;
			}

			set
			{
				if (_VMClntSelectionChngd != value)
				{
					_VMClntSelectionChngd = value;
					NotifyPropertyChanged("VMClientLstSelectionChngd");
				}
				else if (value == null) _VMClntSelectionChngd = value;
			}
		}

		private string _VMCBMNmSelectionChngd = null;
		/// <summary>
		/// Selected basket name, which Save, Map and Refresh look up in BKTList to get the basket
		/// id; null clears it silently, which OnRowDoubleClick relies on.
		/// </summary>
		public string VMCBMNmSelectionChngd
		{
			get
			{
				return _VMCBMNmSelectionChngd;
			}

			set
			{
				if (value != null && _VMCBMNmSelectionChngd != value)
				{
					_VMCBMNmSelectionChngd = value;
					NotifyPropertyChanged("VMCBMNmSelectionChngd");
				}
				else if (value == null) _VMCBMNmSelectionChngd = value;
			}
		}
        /// <summary>
        /// Record 0 carries the status in field 0 and a message in field 1, and the action flag
        /// picks whether the reply updates one row, the basket table or the whole mapping list. Any
        /// exception is logged and leaves the collections as they stood at that point.
        /// </summary>
        public void RefreshForm(string lstrResult)
        {
            try
            {
                RecordHelper loRecordParser;
                // Drops the text from the last record separator onward when that separator is past
                // position 0, so a reply ending in a separator yields no empty last record; a
                // separator only at position 0 leaves the string whole.
                if (lstrResult.LastIndexOf(CommonConstants.C_RECORD_SEPERATOR) > 0)
                    loRecordParser = new RecordHelper(lstrResult.Substring(0, lstrResult.LastIndexOf(CommonConstants.C_RECORD_SEPERATOR)));
                else
                    loRecordParser = new RecordHelper(lstrResult);

                int liTotalRecds = loRecordParser.records.Length;
                string lstrRetValue = loRecordParser.getField(0, 0).ToString();
                // A FAIL status shows field 1 and stops before any collection changes.
                if (lstrRetValue == "FAIL")
                {
                    string lstrErrorDesc = loRecordParser.getField(0, 1).ToString();
                    System.Windows.MessageBox.Show(lstrErrorDesc, "Error", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Asterisk);
                    return;
                }
                // A success status whose message contains the error marker is still shown as an
                // error, but processing goes on when the reply has more than two records, so the
                // data after the header is applied.
                if (lstrRetValue == CommonConstants.C_SUCCESS)
                {
                    string lstrErrorDesc = loRecordParser.getField(0, 1).ToString();
                    if (lstrErrorDesc.Contains(CommonConstants.C_ERROR))
                    {
                        System.Windows.MessageBox.Show(lstrErrorDesc, "Error", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Asterisk);
                        if (liTotalRecds <= 2)
                            return;
                    }
                }
                string lstrActionFlag = "";
                // With data records the flag is field 2 of record 2, the first data record;
                // otherwise it is field 3 of the status record.
                if (liTotalRecds > 2)
                    lstrActionFlag = loRecordParser.getField(2, 2).ToString();
                else
                    lstrActionFlag = loRecordParser.getField(0, 3).ToString();

                if (lstrActionFlag.Trim() == CommonConstants.C_SUCCESS)
                {
                    ClientBasketMapDetails objCBM = new ClientBasketMapDetails();
                    objCBM.BasketId = loRecordParser.getField(2, 0);  // 0 - basket_id
                    objCBM.BasketName = loRecordParser.getField(2, 1);  // 1 - basket_name
                    objCBM.ProductId = loRecordParser.getField(2, 3);  // 3 - product_id
                    objCBM.UserId = loRecordParser.getField(2, 4);  // 4 - user_id
                    objCBM.USID = loRecordParser.getField(2, 5);  // 5 - US_ID
                    objCBM.RowState = "ACK";
                    // Mode 0 only adds the row when no row in the list has both its basket name
                    // and its US_ID.
                    AddClientBasketListInfo(0, objCBM, 0);
                }
                else if (lstrActionFlag.Trim() == CommonConstants.C_FAIL)
                {
                    // A FAIL action flag uses the same field layout as success, but mode 1 only
                    // renames: it never adds a row.
                    ClientBasketMapDetails objCBM = new ClientBasketMapDetails();
                    objCBM.BasketId = loRecordParser.getField(2, 0);  // 0 - basket_id
                    objCBM.BasketName = loRecordParser.getField(2, 1);  // 1 - basket_name
                    objCBM.ProductId = loRecordParser.getField(2, 3);  // 3 - product_id
                    objCBM.UserId = loRecordParser.getField(2, 4);  // 4 - user_id
                    objCBM.USID = loRecordParser.getField(2, 5);  // 5 - US_ID
                    objCBM.RowState = "ACK";
                    AddClientBasketListInfo(0, objCBM, 1);
                }
                else if (lstrActionFlag.Trim() == UtilitiesHelper.LIST)
                {
                    // Two records or fewer means no baskets, and BKTList becomes null, which later
                    // basket lookups treat as no match.
                    if (liTotalRecds <= 2)
                    {
                        BKTList = null;
                        return;
                    }
                    string lstrUsrId = loRecordParser.getFieldByName(2, CommonConstants.LOGIN_ID, 1).ToString();
                    string lstrCommitInd = loRecordParser.getFieldByName(2, CommonConstants.COMMIT_IND, 1).ToString();
                    DataTable ldtMediaMaster = new DataTable();
                    // Record 1 is the header, and each non-blank trimmed name becomes a string
                    // column; later lookups need a BASKET_NAME column and take the basket id from
                    // the table's second column.
                    string[] recordArr = loRecordParser.getRecord(1).ToArray();
                    foreach (string strColm in recordArr)
                    {
                        if (strColm.Trim() != UtilitiesHelper.EMPTY_STRING)
                        ldtMediaMaster.Columns.Add(strColm.Trim(), typeof(string));            
                    }
                    int count = loRecordParser.getRecords().Count();
                    // A blank row goes in ahead of the data. Records 2 onward fill columns in
                    // order, so a reply of five records gives a blank row plus three basket rows.
                    ldtMediaMaster.Rows.Add();
                    for (int liCntr = 2; liCntr < count; liCntr++)
                    {
                        if (loRecordParser.getRecord(liCntr).Length > 0)
                            ldtMediaMaster.Rows.Add(loRecordParser.getRecord(liCntr));
                    }
                    ldtMediaMaster.TableName = "BKTList";
                    // Setting null first raises one notification for the cleared table, then the
                    // new table raises a second.
                    BKTList = null;
                    BKTList = ldtMediaMaster;
                }
                else if (lstrActionFlag.Trim() == "BASKETMAPLIST")
                {
                    // Records 0 and 1 are status and header, so two records or fewer means no
                    // mappings and the list is only emptied.
                    int count = loRecordParser.getRecords().Count();
                    if (count <= 2)
                    {
                        objClientBktList.Clear();
                        return;
                    }
                    objClientBktList.Clear();
                    for (int liCntr = 2; liCntr < count; liCntr++)
                    {
                        ClientBasketMapDetails objCBM = new ClientBasketMapDetails();
                        objCBM.BasketId = loRecordParser.getField(liCntr, 0);  // 0 - basket_id
                        objCBM.BasketName = loRecordParser.getField(liCntr, 1);  // 1 - basket_name
                        objCBM.ProductId = loRecordParser.getField(liCntr, 3);  // 3 - product_id
                        objCBM.UserId = loRecordParser.getField(liCntr, 4);  // 4 - user_id
                        objCBM.USID = loRecordParser.getField(liCntr, 5);  // 5 - US_ID
                        objCBM.RowState = "ACK";
                        // Mode 5 takes the add branch, so a row is skipped only when one row
                        // already has both its basket name and US_ID.
                        AddClientBasketListInfo(0, objCBM, 5);
                    }
                }
            }
            catch (Exception ex)
            {
                // Failures are only logged; the user sees no message for them.
                ExceptionUtility.LogError(ex, -1, string.Empty);
            }
        }

        /// <summary>
        /// Copies the reply details into a new list row. With isIns 1 it updates an existing row in
        /// place; any other value adds the row unless one already has the same basket name and
        /// US_ID. Nothing happens when objClientBktList is null.
        /// </summary>
        private void AddClientBasketListInfo(int piSerialNo, ClientBasketMapDetails cbmDetails, int isIns = 1)
        {
            try
            {
                ClientBasketMapModel cbml = new ClientBasketMapModel();
                cbml.BasketName0 = cbmDetails.BasketName;
                cbml.BasketId0 = cbmDetails.BasketId;
                cbml.ProductId0 = cbmDetails.ProductId;
                cbml.UserId0 = cbmDetails.UserId;
                cbml.USID0 = cbmDetails.USID;
                List<ClientBasketMapModel> qrg = new List<ClientBasketMapModel>();
                if (objClientBktList != null)
                {
                    if (isIns == 1)
                    {
                        // The stored user id is upper-cased for the comparison. The basket name is
                        // replaced only when exactly one row has this product id and user id; zero
                        // or several matches leave the list unchanged.
                        qrg = objClientBktList.Where(i => i.ProductId0 == cbml.ProductId0 && i.UserId0.ToUpper() == cbml.UserId0).ToList();
                        if (qrg.Count == 1)
                        {
                            qrg[0].BasketName0 = cbml.BasketName0;
                        }
                    }
                    else if (!objClientBktList.Any(i => i.BasketName0 == cbml.BasketName0 && i.USID0 == cbml.USID0))
                    {
                        objClientBktList.Add(cbml);
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, string.Empty);
            }
        }
        #region  ClientBasketMapVM_Commands
        private RelayCommand _cmdRefresh;
        public RelayCommand VMRefresh
        {
            get
            {
                // Created on first read and reused afterwards, ignoring its parameter; the other
                // commands below follow the same pattern.
                return _cmdRefresh ?? (_cmdRefresh = new RelayCommand(param => OnRefresh()));
            }
        }
        /// <summary>
        /// Requests the mapping list, filtered by whichever of client, basket and product are
        /// selected; a filter that is not selected is sent as empty.
        /// </summary>
        public void OnRefresh()
        {
           ArrayList oLstparam = new ArrayList();
           ArrayList oLstvalue = new ArrayList();
           string strClientId = UtilitiesHelper.EMPTY_STRING;
           if (CommonFrontEnd.ViewModel.UserControlVM.BackOfficeIdVM.VMClientIdSelectionChngd != null)
           strClientId = CommonFrontEnd.ViewModel.UserControlVM.BackOfficeIdVM.VMClientIdSelectionChngd;

           string strBasketname = VMCBMNmSelectionChngd;
           if (VMCBMNmSelectionChngd == null || VMCBMNmSelectionChngd == UtilitiesHelper.EMPTY_STRING) strBasketname = UtilitiesHelper.EMPTY_STRING;
           string strBackOfficeId = UtilitiesHelper.EMPTY_STRING;
           // Called even when no client is selected, with the empty string.
           strBackOfficeId = CommonFrontEnd.ViewModel.UserControlVM.BackOfficeIdVM.GetUserIdforUser(strClientId);
           string strProdId = UtilitiesHelper.EMPTY_STRING;
           if (VMProdIdSelectionChngd != null && VMProdIdSelectionChngd != UtilitiesHelper.EMPTY_STRING) strProdId = VMProdIdSelectionChngd;
           oLstparam.Add("action_flag");
           oLstvalue.Add(strBackOfficeId);
           oLstparam.Add("US_ID");
           oLstvalue.Add(strClientId);
           string lstbktid = UtilitiesHelper.EMPTY_STRING;
           oLstparam.Add("basket_name");
           if (strBasketname != UtilitiesHelper.EMPTY_STRING)
           {
               // Single quotes are doubled to fit DataTable expression syntax, so ab'c is searched
               // as 'ab''c'. A selected name with no matching row, or a null BKTList, ends the
               // refresh without a request.
               DataRow[] drBktId = BKTList == null ? new DataRow[0] : BKTList.Select("BASKET_NAME = '" + strBasketname.Replace("'", "''") + "'");
               if (drBktId.Length == 0) return;
               // Column 1 of the first match is taken as the basket id, and that id, not the name,
               // is sent as basket_name.
               if (strBasketname != UtilitiesHelper.EMPTY_STRING) lstbktid = (string)drBktId[0].ItemArray[1];
           }
           oLstvalue.Add(lstbktid);
           // row_state is sent twice, first with BASKETMAPLIST and then with LIST, making six
           // pairs that Resize pads with nulls to length 8.
           oLstparam.Add("row_state");
           oLstvalue.Add("BASKETMAPLIST");
           oLstparam.Add("product_id");
           oLstvalue.Add(strProdId);
           oLstparam.Add("row_state");
           oLstvalue.Add("LIST");
           string[] strArrayParam = new string[8]; string[] strArrayValues = new string[8];
           strArrayParam = (string[])oLstparam.ToArray(Type.GetType("System.String"));
           Array.Resize(ref strArrayParam, 8);
           strArrayValues = (string[])oLstvalue.ToArray(Type.GetType("System.String"));
           Array.Resize(ref strArrayValues, 8);
           string strServlet = "ClientBasketMapSE";
           string strResponse = GetDataFromServer.Invoke("ClientBasketMapSE", strArrayParam, strArrayValues, "BasketList");
        }

        private RelayCommand _cmdSave;
        public RelayCommand VMSave
        {
            get
            {
                return _cmdSave ?? (_cmdSave = new RelayCommand(param => OnSave()));
            }
        }

        /// <summary>
        /// Sends an ADD request for the selected client, basket and product. It stops with a
        /// message when the client has no back-office id, and silently when the basket name has no
        /// row in BKTList.
        /// </summary>
        public void OnSave()
        {
            ArrayList oLstparam = new ArrayList();
            ArrayList oLstvalue = new ArrayList();
            string strClientId = CommonFrontEnd.ViewModel.UserControlVM.BackOfficeIdVM.VMClientIdSelectionChngd;
            string strBackOfficeId = UtilitiesHelper.EMPTY_STRING;
            strBackOfficeId = CommonFrontEnd.ViewModel.UserControlVM.BackOfficeIdVM.GetUserIdforUser(strClientId);
            if (strBackOfficeId == UtilitiesHelper.EMPTY_STRING)
            {
                System.Windows.MessageBoxResult dr = System.Windows.MessageBox.Show("Please verify whether you have selected client id");
                return;
            }
            oLstparam.Add("action_flag");
            oLstvalue.Add(strBackOfficeId);
            oLstparam.Add("US_ID");
            oLstvalue.Add(strClientId);
            oLstparam.Add("basket_name");
            // A null basket name is searched as the empty string.
            DataRow[] drBktId = BKTList == null ? new DataRow[0] : BKTList.Select("BASKET_NAME = '" + (VMCBMNmSelectionChngd ?? string.Empty).Replace("'", "''") + "'");
            if (drBktId.Length == 0) return;
            string lstbktid = (string)drBktId[0].ItemArray[1];
            oLstvalue.Add(lstbktid);
            oLstparam.Add("row_state");
            oLstvalue.Add("ADD");
            oLstparam.Add("product_id");
            oLstvalue.Add(VMProdIdSelectionChngd);
            // US_ID is added a second time with an empty value, giving six pairs padded to eight
            // entries.
            oLstparam.Add("US_ID");
            oLstvalue.Add("");
            string[] strArrayParam = new string[8]; string[] strArrayValues = new string[8];
            strArrayParam = (string[])oLstparam.ToArray(Type.GetType("System.String"));
            Array.Resize(ref strArrayParam, 8);
            strArrayValues = (string[])oLstvalue.ToArray(Type.GetType("System.String"));
            Array.Resize(ref strArrayValues, 8);
            string strServlet = "ClientBasketMapSE";
            string strResponse = GetDataFromServer.Invoke("ClientBasketMapSE", strArrayParam, strArrayValues, "BasketList");
        }

        private RelayCommand _cmdDelete;
        public RelayCommand VMDelete
        {
            get
            {
                return _cmdDelete ?? (_cmdDelete = new RelayCommand(param => OnDelete()));
            }
        }
        /// <summary>
        /// Asks for confirmation, then sends one DEL request covering every selected row, with each
        /// row's fields under names suffixed by its index and TotalChecked giving the row count.
        /// Rows leave the list only when the reply equals the success constant exactly; otherwise
        /// the list is unchanged.
        /// </summary>
        public void OnDelete()
        {
            ArrayList oLstparam = new ArrayList();
            ArrayList oLstvalue = new ArrayList();
            int i = 0;
            System.Windows.MessageBoxResult result = System.Windows.MessageBox.Show("Please confirm to delete the Client Basket Map", "My App", System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question);
            if (result == System.Windows.MessageBoxResult.Yes)
            {
                oLstparam.Add("row_state");
                oLstvalue.Add("DEL");
                // Two selected rows give row_state, then US_ID0 through row_state0 and US_ID1
                // through row_state1, then TotalChecked=2: twelve pairs. With nothing selected,
                // only row_state and TotalChecked=0 are sent.
                foreach (ClientBasketMapModel dr in CBMdataGrid.SelectedItems)
                {
                    oLstparam.Add("US_ID" + i.ToString());
                    oLstvalue.Add(dr.USID0);
                    oLstparam.Add("action_flag" + i.ToString());
                    oLstvalue.Add(dr.UserId0);
                    oLstparam.Add("basket_name" + i.ToString());
                    string bktId = UtilitiesHelper.EMPTY_STRING;
                    if (dr.BasketId0 != UtilitiesHelper.EMPTY_STRING)
                        bktId = dr.BasketId0;
                    oLstvalue.Add(bktId);
                    oLstparam.Add("product_id" + i.ToString());
                    oLstvalue.Add(dr.ProductId0);
                    oLstparam.Add("row_state" + i.ToString());
                    string lstrRowState = UtilitiesHelper.LIST;
                    oLstvalue.Add(lstrRowState);
                    i++;
                }
                oLstparam.Add("TotalChecked");
                oLstvalue.Add(i.ToString());
            }
            else
            {
                return;
            }
            int count = oLstvalue.Count;
            // Count + 2 pads each array with two nulls, so twelve pairs become arrays of fourteen.
            string[] strArrayParam = new string[count + 2]; string[] strArrayValues = new string[count + 2];
            strArrayParam = (string[])oLstparam.ToArray(Type.GetType("System.String"));
            Array.Resize(ref strArrayParam, count + 2);
            strArrayValues = (string[])oLstvalue.ToArray(Type.GetType("System.String"));
            Array.Resize(ref strArrayValues, count + 2);
            string strResponse = GetDataFromServer.Invoke("ClientBasketMapSE", strArrayParam, strArrayValues, "BasketList"); 
            if (strResponse == CommonConstants.C_SUCCESS) RemoveSelectedItems();
        }

        /// <summary>
        /// Loads the selected row's product, basket name and client into the selection properties;
        /// with several rows selected, each pass overwrites the previous one, so the last row
        /// enumerated wins.
        /// </summary>
        public void OnRowDoubleClick()
        {
            List<ClientBasketMapModel> objCBMlist = new List<ClientBasketMapModel>();
                foreach (ClientBasketMapModel objCBmap in CBMdataGrid.SelectedItems)
                {
                    // Both branches assign the row's product; the setter fetches baskets only when
                    // that id is non-null and differs from the current one.
                    if (_VMProdSelectionChngd != null)
                        VMProdIdSelectionChngd = objCBmap.ProductId0;
                    else if (objCBmap.ProductId0 != VMProdIdSelectionChngd)
                        VMProdIdSelectionChngd = objCBmap.ProductId0;

                    // Clearing to null first makes the next assignment a change even when the same
                    // basket is picked again, so its notification fires.
                    VMCBMNmSelectionChngd = null;
                    VMCBMNmSelectionChngd = objCBmap.BasketName0;
                    CommonFrontEnd.ViewModel.UserControlVM.BackOfficeIdVM.VMClientIdSelectionChngd = UtilitiesHelper.EMPTY_STRING;
                    CommonFrontEnd.ViewModel.UserControlVM.BackOfficeIdVM.VMClientIdSelectionChngd =  objCBmap.UserId0;
                }
        }

        /// <summary>
        /// SelectedItems is copied first because, when the grid is bound to objClientBktList,
        /// removing an item also changes SelectedItems, and changing a collection while enumerating
        /// it throws.
        /// </summary>
        private bool RemoveSelectedItems()
        {
            List<ClientBasketMapModel> objCBMlist = new List<ClientBasketMapModel>();

                foreach (ClientBasketMapModel objCBmap in CBMdataGrid.SelectedItems)
                {
                    objCBMlist.Add(objCBmap);
                }
            foreach (var order in objCBMlist)
            {
                objClientBktList.Remove(order);
            }
            return true;
        }
        private RelayCommand _cmdMap;
        public RelayCommand VMMap
        {
            get
            {
                return _cmdMap ?? (_cmdMap = new RelayCommand(param => OnMap()));
            }
        }
        /// <summary>
        /// Matches OnSave step for step except that row_state carries MAP instead of ADD.
        /// </summary>
        public void OnMap()
        {
            ArrayList oLstparam = new ArrayList();
            ArrayList oLstvalue = new ArrayList();
            string strClientId = CommonFrontEnd.ViewModel.UserControlVM.BackOfficeIdVM.VMClientIdSelectionChngd;
            string strBackOfficeId = UtilitiesHelper.EMPTY_STRING;
            strBackOfficeId = CommonFrontEnd.ViewModel.UserControlVM.BackOfficeIdVM.GetUserIdforUser(strClientId);
            if (strBackOfficeId == UtilitiesHelper.EMPTY_STRING)
            {
                System.Windows.MessageBoxResult dr = System.Windows.MessageBox.Show("Please verify whether you have selected client id");
                return;
            }
            oLstparam.Add("action_flag");
            oLstvalue.Add(strBackOfficeId);
            oLstparam.Add("US_ID");
            oLstvalue.Add(strClientId);
            oLstparam.Add("basket_name");
            DataRow[] drBktId = BKTList == null ? new DataRow[0] : BKTList.Select("BASKET_NAME = '" + (VMCBMNmSelectionChngd ?? string.Empty).Replace("'", "''") + "'");
            if (drBktId.Length == 0) return;
            string lstbktid = (string)drBktId[0].ItemArray[1];
            oLstvalue.Add(lstbktid);
            oLstparam.Add("row_state");
            oLstvalue.Add("MAP");
            oLstparam.Add("product_id");
            oLstvalue.Add(VMProdIdSelectionChngd);
            oLstparam.Add("US_ID");
            oLstvalue.Add("");
            string[] strArrayParam = new string[8]; string[] strArrayValues = new string[8];
            strArrayParam = (string[])oLstparam.ToArray(Type.GetType("System.String"));
            Array.Resize(ref strArrayParam, 8);
            strArrayValues = (string[])oLstvalue.ToArray(Type.GetType("System.String"));
            Array.Resize(ref strArrayValues, 8);
            string strServlet = "ClientBasketMapSE";
            string strResponse = GetDataFromServer.Invoke("ClientBasketMapSE", strArrayParam, strArrayValues, "BasketList");
        }
        #endregion ClientBasketMapVM_Commands
    }
}
