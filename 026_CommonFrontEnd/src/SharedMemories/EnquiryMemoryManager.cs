using System.Collections.Concurrent;

namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// The enquiry's copy of the instruction records: the latest record of each instruction, by
    /// memory (EnquiryType) and key, as the gateway's replies bring them.
    /// </summary>
    public static class EnquiryMemoryManager
    {
        public static ConcurrentDictionary<string, ConcurrentDictionary<string, object>> Enquiries = new ConcurrentDictionary<string, ConcurrentDictionary<string, object>>();

        /// <summary>
        /// Keeps the record under the key given, or under its split instruction id when the key is
        /// empty; a GET (the record as the gateway sent it) replaces what was kept under that key.
        /// </summary>
        public static void UpdateEnquiry(Model.Institution.MainInstructionModel record, string key, string enquiryType, string operation)
        {
            if (record == null)
                return;
            if (string.IsNullOrEmpty(key))
                key = record.SplitInstructionID.ToString();
            ConcurrentDictionary<string, object> records = Enquiries.GetOrAdd(enquiryType, type => new ConcurrentDictionary<string, object>());
            if (operation == CrudOperation.GET)
                records[key] = record;
        }
    }
}
