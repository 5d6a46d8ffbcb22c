/*
 * Decodes an open-interest broadcast: a fixed header followed by NoOfRecords fixed-size records,
 * read with one byte cursor. For each record, the quantity, value and change are copied into an
 * OIDetail and stored in OIDataCollection under InstrumentId; DirectMarketPictureSpreadBCast later
 * reads that cache to fill its open-interest fields. Records whose instrument has a script code
 * are also forwarded through the global controller's sendData. An exception ends the rest of the
 * buffer and is only logged.
 */
using System;
using System.Linq;
using DirectMessageController;

namespace ZALVITROCurrencyDirectController
{
    /// <summary>
    /// Code generator in regard to all Open Intrest Process.
    /// It create all collection related to Open Intrest messages.
    /// </summary>
    class OpenIntrestBCast : OpenIntrestBCastBase
    {
        /// <summary>
        /// Open Intrest message is processed in this method.
        /// </summary>
        /// <param name="pobjBytes"></param>
        public override void MessageProcess(byte[] pobjBytes)
        {
            // Single cursor into pobjBytes. Every read is followed by an advance by that field's
            // size, so fields must stay in wire order.
            int intCurrentPos = 0;

            try
            {
                MessageType = BinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReserveField = BinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONG");

                ReserveField1 = BinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONG");

                // ReserveField2 is read with the signed short reader and cast to UInt16, then the
                // cursor advances by a SHORT.
                ReserveField2 = (UInt16)BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Hours = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Minute = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                Second = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                MiliSecond = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReserveField3 = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                ReserveField4 = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                // NoOfRecords limits the record loop. Zero or less means no cache updates and
                // nothing is forwarded.
                NoOfRecords = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                // stOpenInterestDetail is a member, not a local. After the loop it refers to the
                // last record parsed, or stays null when there are none.
                stOpenInterestDetail = null;

                for (int intIntrumentNo = 0; intIntrumentNo < NoOfRecords; intIntrumentNo++)
                {
                    // A new object is created for each record, so every forwarded detail is
                    // distinct even though the member is reused.
                    stOpenInterestDetail = new OpenInterestDetail();
                    stOpenInterestDetail.InstrumentId = BinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                    intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    stOpenInterestDetail.OpenInterestQty = BinaryFormatter.GetNativeLongLong(pobjBytes, intCurrentPos);
                    intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                    stOpenInterestDetail.OpenInterestValue = BinaryFormatter.GetNativeLongLong(pobjBytes, intCurrentPos);
                    intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONGLONG");

                    stOpenInterestDetail.OpenInterestChange = BinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                    intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    // ReservedField is a 4-char string, so the cursor advances by four CHAR
                    // widths.
                    stOpenInterestDetail.ReservedField = BinaryFormatter.GetNativeString(pobjBytes, intCurrentPos, 4);
                    intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR", 4);

                    stOpenInterestDetail.ReservedField1 = BinaryFormatter.GetNativeLong(pobjBytes, intCurrentPos);
                    intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("LONG");

                    stOpenInterestDetail.ReservedField2 = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                    intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                    stOpenInterestDetail.ReservedField3 = BinaryFormatter.GetNativeShort(pobjBytes, intCurrentPos);
                    intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("SHORT");

                    stOpenInterestDetail.ReservedField4 = BinaryFormatter.GetNativeChar(pobjBytes, intCurrentPos);
                    intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    stOpenInterestDetail.ReservedField5 = BinaryFormatter.GetNativeChar(pobjBytes, intCurrentPos);
                    intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR");

                    stOpenInterestDetail.ReservedField6 = BinaryFormatter.GetNativeString(pobjBytes, intCurrentPos, 2);
                    intCurrentPos = intCurrentPos + BinaryFormatter.GetNativeDataTypeSize("CHAR", 2);

                    // The cache is updated before the script-code lookup, so open interest is
                    // stored even for instruments that have no script code and are never
                    // forwarded.
                    OIDetail oiDetail = new OIDetail();
                    oiDetail.OpenInterestQty = stOpenInterestDetail.OpenInterestQty;
                    oiDetail.OpenInterestValue = stOpenInterestDetail.OpenInterestValue;
                    oiDetail.OpenInterestChange = stOpenInterestDetail.OpenInterestChange;

                    // Adds this record's OIDetail to OIDataCollection under InstrumentId, the key
                    // the market-picture decoder looks up with its InstrumentCode.
                    OIDataCollection.AddValueInCollection(stOpenInterestDetail.InstrumentId, oiDetail);

                    string strScriptCode = GetCommonScriptCode(stOpenInterestDetail.InstrumentId);

                    // Only records with a non-empty script code go on to be forwarded.
                    if (!string.IsNullOrEmpty(strScriptCode))
                    {
                        string[] strCommonCodeAndSourceAndMarket = strScriptCode.Split('^');

                        // The same four-part rule applies: only exactly four '^'-separated parts
                        // fill CommonCode, Source and Market from the first three. A part that is
                        // not numeric throws, ending the remaining records after this one's cache
                        // entry has already been added.
                        if (strCommonCodeAndSourceAndMarket.Length == 4)
                        {
                            stOpenInterestDetail.CommonCode = Convert.ToInt32(strCommonCodeAndSourceAndMarket[0].ToString());
                            stOpenInterestDetail.Source = Convert.ToInt32(strCommonCodeAndSourceAndMarket[1].ToString());
                            stOpenInterestDetail.Market = Convert.ToInt32(strCommonCodeAndSourceAndMarket[2].ToString());
                        }

                        if (ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController != null)
                        {
                            ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController.sendData(stOpenInterestDetail, typeof(OpenIntrestBCast));
                        }
                    }
                }
            }
            catch (Exception objException)
            {
                // The exception message is logged and not rethrown. Cache entries added before the
                // failure remain.
                Global.WriteToLogFile("Error while OpenIntrest MessageProcess : " + objException.Message);
            }
        }

        /// <summary>
        /// Common script code getting from collection
        /// </summary>
        /// <param name="pintScriptCode"></param>
        /// <returns></returns>
        private string GetCommonScriptCode(long pintScriptCode)
        {
            // Returns null when the global controller or its GetDataCollection is null, so the
            // record is cached but not forwarded. Otherwise the lookup is passed to
            // GetCommonScriptCodeWithoutTask.
            if (ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController != null && ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController.GetDataCollection != null)
            {
                return ZALVITROCurrencyDirectController.gobjZALVITROCurrencyDirectController.GetDataCollection.GetCommonScriptCodeWithoutTask(pintScriptCode);
            }

            return null;
        }
    }
}
