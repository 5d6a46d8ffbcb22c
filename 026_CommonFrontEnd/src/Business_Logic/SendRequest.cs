/*
 * Passes built messages to the sender controller and stamps requests with a message tag before
 * they go. Both tag methods compare the request's type name, case-insensitively, with the names in
 * the configured request dictionary to find its message code. They then either keep the tag the
 * caller set or draw a new one from MemoryManager, write the tag back by reflection, and record
 * the tag-to-code pair in MemoryManager's MessageTagResponseMappingDict. Errors are logged, not
 * thrown.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Controller;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Processor;
using System;
using System.Linq;
using System.Reflection;

namespace CommonFrontEnd.Business_Logic
{
    internal class SendRequest
    {
        /// <summary>
        /// Unlike RequestDispatcher.Dispatch, nothing is converted here: the request goes to
        /// CheckAvailableMemory as given, and failures are only logged.
        /// </summary>
        public void Send<T>(T request) where T : class
        {
            try
            {
                SenderController.GetInstance.CheckAvailableMemory(request);
            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, Dts.슱());
            }
        }
 

    public static void AssignMessageTag<T>(ref T request)
        {
            try
            {
                var typeName = request.GetType().Name;



                uint messageTag = 0;
                // A type name with no dictionary entry gives the default key pair, whose code is
                // in neither list below, so such a request gets a fresh tag.
                var messageCode = SharedMemories.ConfigurationMasterMemory.RequestDict.Where(k => k.Value.Name.ToLower() == typeName.ToLower()).FirstOrDefault().Key;
                // Requests with these codes keep the tag the caller already set; it is read back
                // and converted to uint, so the same tag is written again and mapped.
                if (new int[] { 1131, 50004, 1095, 1092, 1170, 1097, 1173, 2111, 10011, 2222, 20010, 10020, 20015, 20016 }.Any(cd => cd == messageCode))
                {
                     messageTag =  Convert.ToUInt32(request.GetType().GetProperty(Dts.싰슳()).GetValue(request));
                }
                else
                {
                     messageTag = SharedMemories.MemoryManager.GetMesageTag();
                }
                // The property named by Dts.싰슳() must exist on the request type; otherwise
                // GetProperty returns null, this call throws, and the error is logged with no
                // mapping recorded.
                request.GetType().GetProperty(Dts.싰슳()).SetValue(request, messageTag);

                // AddOrUpdate replaces the code of a tag that is already present, so a reused tag
                // maps to the latest request's code.
                SharedMemories.MemoryManager.MessageTagResponseMappingDict.AddOrUpdate(messageTag, messageCode, (key, existingVal) => messageCode);
            }
            catch(Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, Dts.슱());
            }           
        }

        public static void AssignMessageTagLimited<T>(ref T request)
        {
            try
            {
                var typeName = request.GetType().Name;
                uint messageTag = 0;
                var messageCode = SharedMemories.ConfigurationMasterMemory.RequestDict.Where(k => k.Value.Name.ToLower() == typeName.ToLower()).FirstOrDefault().Key;
                // Same steps as AssignMessageTag, but only these three codes keep their own tag;
                // the other codes from the longer list get a fresh tag here.
                if (new int[] { 10011, 2222, 20010 }.Any(cd => cd == messageCode))
                {
                    messageTag = Convert.ToUInt32(request.GetType().GetProperty(Dts.싰슳()).GetValue(request));
                }
                else
                {
                    messageTag = CommonFrontEnd.SharedMemories.MemoryManager.GetMesageTag();
                }
                request.GetType().GetProperty(Dts.싰슳()).SetValue(request, messageTag);

                SharedMemories.MemoryManager.MessageTagResponseMappingDict.AddOrUpdate(messageTag, messageCode, (key, existingVal) => messageCode);

            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, Dts.슱());
            }
            
        }

    }
}
