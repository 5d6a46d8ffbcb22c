using System;
using System.Collections.Generic;
using System.Linq;
using System.Collections.ObjectModel;
using System.Collections.Concurrent;
using System.Threading.Tasks;
using System.Threading;

namespace DirectMessageController
{
    public class DataCollection
    {
        #region Private Members

        //  this the main data collection object;
        // this pbject contain data corresponsding to login bey
        // first layer of collection corresponding to login key and assosiated objectcollection
        // Second layer of collection corresponding to subscripcion request contain 3 colletions (for MW and MP and for Index)
        //  first collection of specific login key contain msg for market watch , secon contnt for market picture and third for index
        private ConcurrentDictionary<string, List<ObservableCollection<ConcurrentDictionary<long, string>>>> mobjDataCollection;
        private static CancellationTokenSource cts;
        private static readonly object ctsLock = new object();
        /// <summary>
        /// Only stores the flag; nothing in this class reads it.
        /// </summary>
        public bool GetIndexBCast
        { 
            get { return IsIndexBCast; }
            set { 
                IsIndexBCast = value;
            }
        }
        private Boolean IsIndexBCast = false;
        #endregion Private Members

        #region Public Methods

        /// <summary>
        /// Construcotr to instantiate the object
        /// </summary>
        public DataCollection()
        {
            if (mobjDataCollection == null)
                mobjDataCollection = new ConcurrentDictionary<string, List<ObservableCollection<ConcurrentDictionary<long, string>>>>();
        }

        /// <summary>
        /// to get instance of login key collection
        /// </summary>
        /// <returns></returns>
        public ConcurrentDictionary<string, List<ObservableCollection<ConcurrentDictionary<long, string>>>> GetDataCollectionInstance()
        {
            if (mobjDataCollection == null)
                mobjDataCollection = new ConcurrentDictionary<string, List<ObservableCollection<ConcurrentDictionary<long, string>>>>();
            return mobjDataCollection;
        }

        /// <summary>
        ///  To set login key on connect
        /// </summary>
        /// <param name="pstrLoginKey">Login Key</param>
        public void AddNewLoginKey(string pstrLoginKey)
        {
            try
            {
                // A key that is already present is left alone, so a client that connects again
                // keeps its subscriptions.
                if (mobjDataCollection.ContainsKey(pstrLoginKey) == false)
                {
                    List<ObservableCollection<ConcurrentDictionary<long,string>>> lstlstObjData = new List<ObservableCollection<ConcurrentDictionary<long,string>>>();
                    lstlstObjData.Add(new ObservableCollection<ConcurrentDictionary<long, string>>());      //this will store msg for mw
                    lstlstObjData.Add(new ObservableCollection<ConcurrentDictionary<long, string>>());      //this will store msg for mp
                    lstlstObjData.Add(new ObservableCollection<ConcurrentDictionary<long, string>>());      //this will store msg for index
                    //  Adding values to the list and datacollecion
                    mobjDataCollection.TryAdd(pstrLoginKey,lstlstObjData );

                    // Always true here, since three collections were added just above.
                    if (lstlstObjData.Count == 3)
                    {
                        lstlstObjData[0].Add(new ConcurrentDictionary<long, string>());
                        lstlstObjData[1].Add(new ConcurrentDictionary<long, string>());
                        lstlstObjData[2].Add(new ConcurrentDictionary<long, string>());
                    }
                } 
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error While set loginKey : " + ex.Message);
            }
        }

        #region "Disconnect Event"

        /// <summary>
        /// to Remove existing login key on disconnect of client
        /// </summary>
        /// <param name="pstrLoginKey">Login Key</param>
        public void DisConnectClient(string pstrLoginKey)
        {
            try
            {

                if (mobjDataCollection != null && mobjDataCollection.ContainsKey(pstrLoginKey))
                {
                    List<ObservableCollection<ConcurrentDictionary<long, string>>> lstlstObjData;
                    // Removing the key drops all three maps of the client together.
                    mobjDataCollection.TryRemove(pstrLoginKey, out lstlstObjData);
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error While DisConnect loginKey : " + ex.Message);
            }
        }

        #endregion "Disconnect Event"

        #endregion Public Methods

        #region "Market Watch/Picture Open/Close Event"

        #region Common For Market Watch And Market Picture

        //  Common methods to add and remove scriptcode in collection for market watch and market picture

        /// <summary>
        /// Add open to method to collection
        /// </summary>
        /// <param name="pstrLoginKey">Login Key</param>
        /// <param name="pintScriptCode">ScriptCode Whch Open Client Want To Add</param>
        /// <param name="pstrCommonScriptCode">Common ScriptCode of that scriptcode</param>
        public void AddMarketWatchScriptCodeOpenMessage(string pstrLoginKey, Int64 pintScriptCode, string pstrCommonScriptCode)
        {
            try
            {

                if (mobjDataCollection != null && mobjDataCollection.ContainsKey(pstrLoginKey))
                {
                    if (mobjDataCollection[pstrLoginKey][0] != null)
                    {

                        // Duplicate opens are ignored, so the common code stored first for a code
                        // stays until a close removes it.
                        if (mobjDataCollection[pstrLoginKey][0][0].ContainsKey(pintScriptCode) == false)
                        {
                            mobjDataCollection[pstrLoginKey][0][0].TryAdd(pintScriptCode, pstrCommonScriptCode);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error in AddMarketWatchScriptCodeOpenMessage(LoginKey = " + pstrLoginKey + ",ScriptCode = " + pintScriptCode + ",CommonScriptCode = " + pstrCommonScriptCode + " : ");
                Global.WriteToLogFile("Error in AddMarketWatchScriptCodeOpenMessage : " + ex.Message);
            }
        }

        /// <summary>
        /// Remove onclose message to the collection
        /// </summary>
        /// <param name="pstrLoginKey">Login Key</param>
        /// <param name="pintScriptCode">ScriptCode Which Clint want To remove</param>
        /// <param name="pstrCommonScriptCode">Common ScriptCode Of that scriptcode</param>
        public void RemoveMarketWatchScriptCodeOnCloseMessage(string pstrLoginKey, Int64 pintScriptCode, string pstrCommonScriptCode)
        {
            try
            {

                if (mobjDataCollection != null && mobjDataCollection.ContainsKey(pstrLoginKey))
                {
                    if (mobjDataCollection[pstrLoginKey][0] != null)
                    {

                        // The removal goes by code alone; pstrCommonScriptCode is used only in the
                        // log message.
                        if (mobjDataCollection[pstrLoginKey][0][0].ContainsKey(pintScriptCode))
                        {
                            string temp;
                            mobjDataCollection[pstrLoginKey][0][0].TryRemove(pintScriptCode, out temp);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error in RemoveMarketWatchScriptCodeOnCloseMessage(LoginKey = " + pstrLoginKey + ",ScriptCode = " + pintScriptCode + ",CommonScriptCode = " + pstrCommonScriptCode + " : ");
                Global.WriteToLogFile("Error in RemoveMarketWatchScriptCodeOnCloseMessage : " + ex.Message);



            }
        }


        /// <summary>
        /// Add open to method to collection
        /// </summary>
        /// <param name="pstrLoginKey">Login Key</param>
        /// <param name="pintScriptCode">ScriptCode Whch Open Client Want To Add</param>
        /// <param name="pstrCommonScriptCode">Common ScriptCode of that scriptcode</param>
        public void AddMarketPictureScriptCodeOpenMessage(string pstrLoginKey, Int64 pintScriptCode, string pstrCommonScriptCode)
        {
            try
            {

                if (mobjDataCollection != null && mobjDataCollection.ContainsKey(pstrLoginKey))
                {
                    if (mobjDataCollection[pstrLoginKey][1] != null)   //MP
                    {

                        if (mobjDataCollection[pstrLoginKey][1][0].ContainsKey(pintScriptCode) == false)
                        {
                            mobjDataCollection[pstrLoginKey][1][0].TryAdd(pintScriptCode, pstrCommonScriptCode);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error in AddMarketPictureScriptCodeOpenMessage(LoginKey = " + pstrLoginKey + ",ScriptCode = " + pintScriptCode + ",CommonScriptCode = " + pstrCommonScriptCode + " : ");
                Global.WriteToLogFile("Error in AddMarketPictureScriptCodeOpenMessage : " + ex.Message);
            }
        }

        /// <summary>
        /// Remove onclose message to the collection
        /// </summary>
        /// <param name="pstrLoginKey">Login Key</param>
        /// <param name="pintScriptCode">ScriptCode Which Clint want To remove</param>
        /// <param name="pstrCommonScriptCode">Common ScriptCode Of that scriptcode</param>
        public void RemoveMarketPictureScriptCodeOnCloseMessage(string pstrLoginKey, Int64 pintScriptCode, string pstrCommonScriptCode)
        {
            try
            {

                if (mobjDataCollection != null && mobjDataCollection.ContainsKey(pstrLoginKey))
                {
                    if (mobjDataCollection[pstrLoginKey][1] != null)  //MP
                    {

                        if (mobjDataCollection[pstrLoginKey][1][0].ContainsKey(pintScriptCode))
                        {
                            string temp;
                            mobjDataCollection[pstrLoginKey][1][0].TryRemove(pintScriptCode, out temp);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error in RemoveMarketPictureScriptCodeOnCloseMessage(LoginKey = " + pstrLoginKey + ",ScriptCode = " + pintScriptCode + ",CommonScriptCode = " + pstrCommonScriptCode + " : ");
                Global.WriteToLogFile("Error in RemoveMarketPictureScriptCodeOnCloseMessage : " + ex.Message);
            }
        }

        #endregion Common For Market Watch And Market Picture

        #region For Index

        /// <summary>
        /// Add open to method to collection
        /// </summary>
        /// <param name="pstrLoginKey">Login Key</param>
        /// <param name="pintScriptCode">ScriptCode Whch Open Client Want To Add</param>
        /// <param name="pstrCommonScriptCode">Common ScriptCode of that scriptcode</param>
        public void AddIndexOpenMessage(string pstrLoginKey, Int32 pintScriptCode, string pstrCommonScriptCode)
        {
            try
            {

                if (mobjDataCollection != null && mobjDataCollection.ContainsKey(pstrLoginKey))
                {
                    if (mobjDataCollection[pstrLoginKey][2] != null)   // for index
                    {
                        // Index codes come in as Int32 and are widened to the long keys of the
                        // map.
                        if (mobjDataCollection[pstrLoginKey][2][0].ContainsKey(pintScriptCode) == false)
                        {
                            mobjDataCollection[pstrLoginKey][2][0].TryAdd(pintScriptCode, pstrCommonScriptCode);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error in AddIndexOpenMessage(LoginKey = " + pstrLoginKey + ",ScriptCode = " + pintScriptCode + ",CommonScriptCode = " + pstrCommonScriptCode + " : ");
                Global.WriteToLogFile("Error in AddIndexOpenMessage : " + ex.Message);
            }
        }

        /// <summary>
        /// Remove onclose message to the collection
        /// </summary>
        /// <param name="pstrLoginKey">Login Key</param>
        /// <param name="pintScriptCode">ScriptCode Which Clint want To remove</param>
        /// <param name="pstrCommonScriptCode">Common ScriptCode Of that scriptcode</param>
        public void RemoveIndexCloseMessage(string pstrLoginKey, Int32 pintScriptCode, string pstrCommonScriptCode)
        {
            try
            {

                if (mobjDataCollection != null && mobjDataCollection.ContainsKey(pstrLoginKey))
                {
                    if (mobjDataCollection[pstrLoginKey][2] != null) // for indx
                    {

                        if (mobjDataCollection[pstrLoginKey][2][0].ContainsKey(pintScriptCode))
                        {
                            string temp;
                            mobjDataCollection[pstrLoginKey][2][0].TryRemove(pintScriptCode, out temp);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error in RemoveIndexCloseMessage(LoginKey = " + pstrLoginKey + ",ScriptCode = " + pintScriptCode + ",CommonScriptCode = " + pstrCommonScriptCode + " : ");
                Global.WriteToLogFile("Error in RemoveIndexCloseMessage : " + ex.Message);
            }
        }
        #endregion "For Index"

        #endregion "Market Watch/Picture Open/Close Event"

        #region "Get CommonScriptCode/IndexID"

        /// <summary>
        /// to get common scriptcode for specific client
        /// </summary>
        /// <param name="pstrLoginKey">Login Key</param>
        /// <param name="pintScriptCode">ScriptCode which we want to find</param>
        /// <returns>Return Mapped Common ScriptCode</returns>
        public string GetMarketWatchCommonScriptCode(string pstrLoginKey, Int64 pintScriptCode)
        {
                // Returns null when the client is not known, when the code is not subscribed, or
                // when a lookup throws.
                try
                {

                    if (mobjDataCollection != null && mobjDataCollection.ContainsKey(pstrLoginKey))
                    {
                        if (mobjDataCollection[pstrLoginKey][0] != null)
                        {

                            if (mobjDataCollection[pstrLoginKey][0][0].ContainsKey(pintScriptCode))
                            {
                                return mobjDataCollection[pstrLoginKey][0][0][pintScriptCode];
                            }
                            else
                                return null;
                        }
                        else
                            return null;
                    }
                    else
                        return null;

                }
                catch (Exception ex)
                {
                    Global.WriteToLogFile("Error while GetMarketWatchCommonScriptCode(LoginKey = " + pstrLoginKey + " ,ScriptCode = " + pintScriptCode);
                    Global.WriteToLogFile("Error while GetMarketWatchCommonScriptCode : " + ex.Message);
                    return null;
                }
        }

        /// <summary>
        /// to get commonscriptcode for specific scriptcode(doesnt have loginkey)
        /// </summary>
        /// <param name="pintScriptCode">ScriptCode Which We want to find</param>
        /// <returns>Mapped commonscriptcode</returns>
        public string GetCommonScriptCode(int pintScriptCode)
        {
            lock (ctsLock)
            try
            {
                // A new token source is made on every call and stored in a static field, so it is
                // shared by every instance and every caller of this method;
                // GetValueFromObservableCollection cancels whatever source is current at the
                // moment it finds a match.
                cts = new CancellationTokenSource();

        if (mobjDataCollection != null)
                {
                    string lstrCommonToken = null;
                    foreach (var lobjListColl in mobjDataCollection)
                    {

                        // Each task is waited on before the next entry, so entries are searched
                        // one at a time; lstrCommonToken is written through ref inside the lambda
                        // and read after Wait returns. The first non-empty result found ends the
                        // search, so when several clients hold the same code the one returned
                        // depends on dictionary enumeration order.
                        Task.Factory.StartNew(() => GetValueFromList(lobjListColl.Value, pintScriptCode,ref lstrCommonToken,cts.Token)).Wait();

                        if (!string.IsNullOrEmpty(lstrCommonToken))
                            return lstrCommonToken;
                    }
                }
              return null;
      

            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetMarketWatchCommonScriptCode ScriptCode = " + pintScriptCode);
                Global.WriteToLogFile("Error while GetMarketWatchCommonScriptCode : " + ex.Message);
                return null;
            }
        }

        /// <summary>
        /// Searches all three maps of one client, market watch, market picture and index, unlike
        /// the overload without a token, which skips the index map. A match in any of them sets
        /// pstrResult.
        /// </summary>
        private void GetValueFromList(List<ObservableCollection<ConcurrentDictionary<long, string>>> pobjListColl, long pintScriptCode, ref string pstrResult, CancellationToken ct)
        {
            if (ct.IsCancellationRequested)
                return;
            // The foreach over AsParallel consumes the results on the calling thread, so each map
            // is checked in turn and a cancellation is seen after the item that caused it.
            foreach (var lobjDataColl in pobjListColl.AsParallel())
            {

                GetValueFromObservableCollection(lobjDataColl, pintScriptCode, ref pstrResult);
                if (ct.IsCancellationRequested)
                    break;
            }

        }
        /// <summary>
        /// Looks only at the first dictionary of the collection. On a match it writes the common
        /// code into pstrResult and cancels the shared token, which makes GetValueFromList stop
        /// after the current item.
        /// </summary>
        private void GetValueFromObservableCollection(ObservableCollection<ConcurrentDictionary<long, string>> pobjDataColl, long pintScriptCode,ref string pstrResult)
        {
            if (pobjDataColl[0].ContainsKey(pintScriptCode))
            {
                pstrResult = pobjDataColl[0][pintScriptCode];
                cts.Cancel();
            }
        }

        /// <summary>
        /// to get commonscriptcode for specific scriptcode(doesnt have loginkey)
        /// </summary>
        /// <param name="pintScriptCode">ScriptCode Which We want to find</param>
        /// <returns>Mapped commonscriptcode</returns>
        public string GetCommonScriptCodeWithoutTask(long pintScriptCode)
        {
            // Searches each client in turn and returns the first non-empty common code found in a
            // market watch or market picture map; the index map is not searched, and null is
            // returned when nothing matches.
            try
            {

                if (mobjDataCollection != null)
                {
                    string lstrCommonToken = null;
                    foreach (var lobjListColl in mobjDataCollection)
                    {

                        GetValueFromList(lobjListColl.Value, pintScriptCode, ref lstrCommonToken);
                        
                        if (!string.IsNullOrEmpty(lstrCommonToken))
                            return lstrCommonToken;
                        
                    }
                    return null;
                }
                else
                    return null;
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetMarketWatchCommonScriptCode ScriptCode = " + pintScriptCode);
                Global.WriteToLogFile("Error while GetMarketWatchCommonScriptCode : " + ex.Message);
                return null;
            }
        }

        private void GetValueFromList(List<ObservableCollection<ConcurrentDictionary<long, string>>> pobjListColl, long pintScriptCode, ref string pstrResult)
        {
                        // The loop stops at Count - 1, so with the three lists built by
                        // AddNewLoginKey only the market watch and market picture maps are
                        // searched; the index map is left to GetValueFromListForIndex. Market
                        // watch is checked first, so a code in both maps returns the market watch
                        // common code.
                        for (int i = 0; i < pobjListColl.Count - 1; i++)
                        {
                            if (pobjListColl[i][0].ContainsKey(pintScriptCode))
                            {
                                pstrResult = pobjListColl[i][0][pintScriptCode];
                                break;
                            }
                        }
        }

        /// <summary>
        /// to get common scriptcode for specific client
        /// </summary>
        /// <param name="pstrLoginKey">Login Key</param>
        /// <param name="pintScriptCode">ScriptCode which we want to find</param>
        /// <returns>Return Mapped Common ScriptCode</returns>
        public string GetMarketPictureCommonScriptCode(string pstrLoginKey, Int64 pintScriptCode)
        {
                try
                {

                    if (mobjDataCollection != null && mobjDataCollection.ContainsKey(pstrLoginKey))
                    {
                        if (mobjDataCollection[pstrLoginKey][1] != null)   //MP
                        {

                            if (mobjDataCollection[pstrLoginKey][1][0].ContainsKey(pintScriptCode))
                            {
                                return mobjDataCollection[pstrLoginKey][1][0][pintScriptCode];
                            }
                            else
                                return null;
                        }
                        else
                            return null;
                    }
                    else
                        return null;

                }
                catch (Exception ex)
                {
                    Global.WriteToLogFile("Error while GetMarketPictureCommonScriptCode(LoginKey = " + pstrLoginKey + " ,ScriptCode = " + pintScriptCode);
                    Global.WriteToLogFile("Error while GetMarketPictureCommonScriptCode : " + ex.Message);
                    return null;

                }
        }

        /// <summary>
        /// to get common index id for specific index id(doesnt have loginkey)
        /// </summary>
        /// <param name="plngIndexID">Index ID Which We want to find</param>
        /// <returns>Mapped common index id</returns>
        public string GetIndexIDWithoutTask(long plngIndexID)
        {
            // Searches only the index map of each client and returns the first non-empty match, or
            // null.
            try
            {

                if (mobjDataCollection != null)
                {
                    string lstrCommonToken = null;
                    foreach (var lobjListColl in mobjDataCollection)
                    {

                        GetValueFromListForIndex(lobjListColl.Value, plngIndexID, ref lstrCommonToken);

                        if (!string.IsNullOrEmpty(lstrCommonToken))
                            return lstrCommonToken;

                    }
                    return null;
                }
                else
                    return null;
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetIndexIDWithoutTask INdexID = " + plngIndexID);
                Global.WriteToLogFile("Error while GetIndexIDWithoutTask : " + ex.Message);
                return null;
            }
        }

        private void GetValueFromListForIndex(List<ObservableCollection<ConcurrentDictionary<long, string>>> pobjListColl, long plngIndexID, ref string pstrResult)
        {
             
            // Reads the index map only when the client has exactly the three lists made in
            // AddNewLoginKey; any other shape leaves pstrResult unchanged, so the caller moves on
            // to the next client.
            if (pobjListColl.Count == 3 && pobjListColl[2] != null)
            {
                if (pobjListColl[2][0].ContainsKey(plngIndexID))
                {
                    pstrResult = pobjListColl[2][0][plngIndexID];
                }
            }
           
        }

       

        #endregion "Get CommonScriptCode/IndexID"


      

        /// <summary>
        /// To get list of loginID wchih subscribed specific scriptcode
        /// </summary>
        /// <param name="pintScriptCode">ScriptCode Which we want to find</param>
        /// <returns>List of all LoginID Which subscribed specific scriptcode</returns>
        public List<string> GetClientCollection(Int64 pintScriptCode)
        {
            try
            {

                if (mobjDataCollection != null)
                {
                    List<string> llstResult = new List<string>();
                    foreach (var lobjListColl in mobjDataCollection)
                    {
                        //  mobjDataCollection contain ObservableCollection which key is login id 
                        Task.Factory.StartNew(() => 
                            {
                                // Looks for pintScriptCode in every one of the client's maps,
                                // index included, so a client is listed if it subscribed to the
                                // code for market watch, market picture or index.
                                var lstkv = from kv in lobjListColl.Value.AsParallel()
    let dict = kv[0]  //get the dictionary
    from key in dict
    where key.Key == pintScriptCode
    select key;
                                    // Count runs the whole query instead of stopping at the first
                                    // match; any match adds the login key once.
                                    if (lstkv.Count() > 0)    
                                    if (llstResult.Contains(lobjListColl.Key) == false)
                                    {
                                            llstResult.Add(lobjListColl.Key);
                                    }
                            }
                            ).Wait();
                    }
                    return llstResult;
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetClientCollection ScriptCode = " + pintScriptCode);
                Global.WriteToLogFile("Error while GetClientCollection ScriptCode : " + ex.Message);
                return null;
            }

            return null;
        }

        /// <summary>
        /// To get list of loginID wchih subscribed specific scriptcode
        /// </summary>
        /// <param name="pintScriptCode">ScriptCode Which we want to find</param>
        /// <returns>List of all LoginID Which subscribed specific scriptcode</returns>
        public List<string> GetClientCollectionForMarketWatch61(Int64 pintScriptCode)
        {
            try
            {

                if (mobjDataCollection != null)
                {
                    // A new list is built on every call. ConcurrentDictionary enumeration allows
                    // clients to connect or disconnect while the loop runs, so the result can miss
                    // or include a client changing at that moment.
                    List<string> llstResult = new List<string>();
                    foreach (var lobjListColl in mobjDataCollection)
                    {
                        //  mobjDataCollection contain ObservableCollection which key is login id 
                        ObservableCollection<ConcurrentDictionary<long, string>> lobjDataColl = lobjListColl.Value[0];


                                // Reads market watch subscriptions only; market picture and index
                                // are served by the two methods below.
                                if (lobjDataColl[0].ContainsKey(pintScriptCode))
                                {
                                    if (llstResult.Contains(lobjListColl.Key) == false)
                                        llstResult.Add(lobjListColl.Key);
                                }
                    }
                    return llstResult;
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetClientCollection ScriptCode = " + pintScriptCode);
                Global.WriteToLogFile("Error while GetClientCollection ScriptCode : " + ex.Message);
                return null;
            }

            return null;
        }

        /// <summary>
        /// To get list of loginID wchih subscribed specific scriptcode
        /// </summary>
        /// <param name="pintScriptCode">ScriptCode Which we want to find</param>
        /// <returns>List of all LoginID Which subscribed specific scriptcode</returns>
        public List<string> GetClientCollectionForMarketByPrice60(Int64 pintScriptCode)
        {
            try
            {

                if (mobjDataCollection != null)
                {
                    List<string> llstResult = new List<string>();
                    foreach (var lobjListColl in mobjDataCollection)
                    {
                        //  mobjDataCollection contain ObservableCollection which key is login id 
                        ObservableCollection<ConcurrentDictionary<long, string>> lobjDataColl = lobjListColl.Value[1];


                        // Reads the market picture map at position 1.
                        if (lobjDataColl[0].ContainsKey(pintScriptCode))
                        {
                            if (llstResult.Contains(lobjListColl.Key) == false)
                                llstResult.Add(lobjListColl.Key);
                        }
                    }
                    return llstResult;
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetClientCollection ScriptCode = " + pintScriptCode);
                Global.WriteToLogFile("Error while GetClientCollection ScriptCode : " + ex.Message);
                return null;
            }

            return null;
        }

        /// <summary>
        /// To get list of loginID wchih subscribed specific index
        /// </summary>
        /// <param name="plngIndexCode">Index code Which we want to find</param>
        /// <returns>List of all LoginID Which subscribed specific index</returns>
        public List<string> GetClientCollectionForIndex(Int64 plngIndexCode)
        {
            try
            {

                if (mobjDataCollection != null)
                {
                    List<string> llstResult = new List<string>();
                    foreach (var lobjListColl in mobjDataCollection)
                    {
                        //  mobjDataCollection contain ObservableCollection which key is login id 
                        ObservableCollection<ConcurrentDictionary<long, string>> lobjDataColl = lobjListColl.Value[ 2];

                        // Reads the index map at position 2.
                        if (lobjDataColl[0].ContainsKey(plngIndexCode))
                        {
                            if (llstResult.Contains(lobjListColl.Key) == false)
                                llstResult.Add(lobjListColl.Key);
                        }
                    }
                    return llstResult;
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetClientCollectionForIndex ScriptCode = " + plngIndexCode);
                Global.WriteToLogFile("Error while GetClientCollectionForIndex ScriptCode : " + ex.Message);
                return null;
            }

            return null;
        }

        /// <summary>
        /// to get all client
        /// </summary>
        /// <returns>List of client</returns>
        public List<string> GetAllClient()
        {
            try
            {

                if (mobjDataCollection != null)
                {
                    List<string> llstResult = new List<string>();
                    foreach (var lobjListColl in mobjDataCollection)
                    {
                        // Keys of a dictionary are unique, so the Contains check never skips a key
                        // here.
                        if (llstResult.Contains(lobjListColl.Key) == false)
                            llstResult.Add(lobjListColl.Key);
                    }
                    return llstResult;
                }
            }
            catch (Exception ex)
            {
                Global.WriteToLogFile("Error while GetAllClient : " + ex.Message);
                return null;
            }

            return null;
        }
    }//class DataCollection
}
