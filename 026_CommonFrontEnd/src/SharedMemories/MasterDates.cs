/*
 * Pairs a file name with a date kept as a string; both start null and are unchecked.
 */
namespace CommonFrontEnd.SharedMemories
{
    public class MasterDates
    {
        private string _fileName;
        private string _masterDate;

        public string FileName { get => _fileName; set => _fileName = value; }
        public string MasterDate { get => _masterDate; set => _masterDate = value; }
    }
}
