/*
 * Data holder for one index entry: numeric code, string id, name, filler fields, and a decimal
 * value and change in value.
 */
namespace CommonFrontEnd.Model
{
    public class IndexData
    {
        private int _code;
        public int code { get => _code; set => _code = value; }
        private int _filler1;
        public int filler1 { get => _filler1; set => _filler1 = value; }
        private int _filler2;
        public int filler2 { get => _filler2; set => _filler2 = value; }
        private string _id;
        public string Id { get => _id; set => _id = value; }
        private string _name;
        public string name { get => _name; set => _name = value; }
        private string _filler3;
        public string filler3 { get => _filler3; set => _filler3 = value; }
        /// <summary>
        /// Inside the setter, value is the implicit setter parameter, not this property, so the
        /// assignment stores the incoming value.
        /// </summary>
        private decimal _value;
        public decimal value { get => _value; set => _value = value; }
        private decimal _chngValue;
        public decimal chngValue { get => _chngValue; set => _chngValue = value; }
    }
}
