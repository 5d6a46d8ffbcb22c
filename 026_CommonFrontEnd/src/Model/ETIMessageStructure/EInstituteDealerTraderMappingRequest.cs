/*
 * Request to map a dealer: a dealer id, a session id, a flag string and a filler, over
 * EInstitutionInstructionBaseRequest. Flag is free text, so the values it may take are agreed
 * between writer and reader, not enforced here.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstituteDealerTraderMappingRequest : EInstitutionInstructionBaseRequest
    {
        private int _mapDealerID;
        public int MapDealerID
        {
            get { return _mapDealerID; }
            set { _mapDealerID = value; }
        }


        private int _mapSessionID;
        public int MapSessionID
        {
            get { return _mapSessionID; }
            set { _mapSessionID = value; }
        }

        private string _flag;
        public string Flag
        {
            get { return _flag; }
            set { _flag = value; }
        }

        private string _filler;
        public string Filler
        {
            get { return _filler; }
            set { _filler = value; }
        }
    }
}
