/*
 * Defines two abstract header shapes, one for institution instruction requests and one for their
 * replies. Both hold the same routing data: message tag and type, source and target member and
 * trader, a random key, a sequence number and a local timestamp. Every property is a plain get/set
 * over a private field with no checks, so values pass through unchanged. Numbers read 0 and the
 * timestamp reads null until assigned. The two shapes differ only in the type of MessageTag.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    /// <summary>
    /// Abstract, so it exists only as a derived type, which inherits these nine properties
    /// unchanged.
    /// </summary>
    public abstract class EInstitutionInstructionBaseRequest
    {
        private uint _MessageTag;

        /// <summary>
        /// MessageTag is uint here but int on the reply base, so copying a tag between the two
        /// needs an explicit cast. A value above 2,147,483,647 has no int equivalent, and a reply
        /// tag of -1 has no uint equivalent.
        /// </summary>
        public uint MessageTag
        {
            get
            {
                return _MessageTag;
            }

            set
            {
                _MessageTag = value;
            }
        }

        private int _MessageType;

        public int MessageType
        {
            get
            {
                return _MessageType;
            }

            set
            {
                _MessageType = value;
            }
        }

        private int _SourceMember;

        public int SourceMember
        {
            get
            {
                return _SourceMember;
            }

            set
            {
                _SourceMember = value;
            }
        }

        private int _SourceTrader;

        public int SourceTrader
        {
            get
            {
                return _SourceTrader;
            }

            set
            {
                _SourceTrader = value;
            }
        }

        private int _TargetMember;

        public int TargetMember
        {
            get
            {
                return _TargetMember;
            }

            set
            {
                _TargetMember = value;
            }
        }

        private int _TargetTrader;

        public int TargetTrader
        {
            get
            {
                return _TargetTrader;
            }

            set
            {
                _TargetTrader = value;
            }
        }

        private int _RandomKey;

        public int RandomKey
        {
            get
            {
                return _RandomKey;
            }

            set
            {
                _RandomKey = value;
            }
        }

        private int _SequenceNo;

        /// <summary>
        /// No increment or uniqueness is kept here; the sequence number is whatever the caller
        /// sets.
        /// </summary>
        public int SequenceNo
        {
            get
            {
                return _SequenceNo;
            }

            set
            {
                _SequenceNo = value;
            }
        }

        private string _LocalTimeStamp;

        /// <summary>
        /// Kept as a string with no format check, so any text the caller assigns is stored as is.
        /// Any conversion to or from a date happens in the code that sets or reads it.
        /// </summary>
        public string LocalTimeStamp
        {
            get
            {
                return _LocalTimeStamp;
            }

            set
            {
                _LocalTimeStamp = value;
            }
        }
    }

    /// <summary>
    /// Mirrors the request base property for property, again abstract with nine properties. Code
    /// that moves header values from a request to its reply can therefore copy them by name, apart
    /// from the MessageTag cast.
    /// </summary>
    public abstract class EInstitutionInstructionBaseReply
    {
        private int _MessageTag;

        /// <summary>
        /// Signed int, unlike the request base's uint, so a request tag of 3,000,000,000 cannot be
        /// stored here unchanged.
        /// </summary>
        public int MessageTag
        {
            get
            {
                return _MessageTag;
            }

            set
            {
                _MessageTag = value;
            }
        }

        private int _MessageType;

        public int MessageType
        {
            get
            {
                return _MessageType;
            }

            set
            {
                _MessageType = value;
            }
        }

        private int _SourceMember;

        public int SourceMember
        {
            get
            {
                return _SourceMember;
            }

            set
            {
                _SourceMember = value;
            }
        }

        private int _SourceTrader;

        public int SourceTrader
        {
            get
            {
                return _SourceTrader;
            }

            set
            {
                _SourceTrader = value;
            }
        }

        private int _TargetMember;

        public int TargetMember
        {
            get
            {
                return _TargetMember;
            }

            set
            {
                _TargetMember = value;
            }
        }

        private int _TargetTrader;

        public int TargetTrader
        {
            get
            {
                return _TargetTrader;
            }

            set
            {
                _TargetTrader = value;
            }
        }

        private int _RandomKey;

        public int RandomKey
        {
            get
            {
                return _RandomKey;
            }

            set
            {
                _RandomKey = value;
            }
        }

        private int _SequenceNo;

        public int SequenceNo
        {
            get
            {
                return _SequenceNo;
            }

            set
            {
                _SequenceNo = value;
            }
        }

        private string _LocalTimeStamp;

        public string LocalTimeStamp
        {
            get
            {
                return _LocalTimeStamp;
            }

            set
            {
                _LocalTimeStamp = value;
            }
        }
    }
}
