/*
 * Holds one admin-rights record as plain properties: two each of long, int, short and string
 * filler values, then a user category, a rights category, a right name and a short right type. No
 * member checks, converts or links values, so any meaning comes from the code that fills or reads
 * it.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    #region Using directives.


    #endregion

    public class EInstAdminRightsDetails
    {
        /// <summary>
        /// Filler fields are carried like any other value; the numeric ones start at 0 and the
        /// string ones at null until set.
        /// </summary>
        private long longFiller1;
        private long longFiller2;
        private int intFiller1;
        private int intFiller2;
        private short shortFiller1;
        private short shortFiller2;
        /// <summary>
        /// Char fillers are held as strings, so nothing here limits them to one character.
        /// </summary>
        private string charFiller1;
        private string charFiller2;
        /// <summary>
        /// The three text fields are free strings, and no list of allowed categories or names is
        /// enforced here.
        /// </summary>
        private string userCategory;
        private string userRightsCategory;
        private string userRightName;
        /// <summary>
        /// A short bounds the right type to -32768 through 32767; a wider int must be cast, and in
        /// an unchecked context (short)40000 gives -25536.
        /// </summary>
        private short userRightType;

        public long LongFiller1
        {
            get
            {
                return longFiller1;
            }
            set
            {
                longFiller1 = value;
            }
        }

        public long LongFiller2
        {
            get
            {
                return longFiller2;
            }
            set
            {
                longFiller2 = value;
            }
        }

        public int IntFiller1
        {
            get
            {
                return intFiller1;
            }
            set
            {
                intFiller1 = value;
            }
        }

        public int IntFiller2
        {
            get
            {
                return intFiller2;
            }
            set
            {
                intFiller2 = value;
            }
        }

        public short ShortFiller1
        {
            get
            {
                return shortFiller1;
            }
            set
            {
                shortFiller1 = value;
            }
        }

        public short ShortFiller2
        {
            get
            {
                return shortFiller2;
            }
            set
            {
                shortFiller2 = value;
            }
        }

        public string CharFiller1
        {
            get
            {
                return charFiller1;
            }
            set
            {
                charFiller1 = value;
            }
        }

        public string CharFiller2
        {
            get
            {
                return charFiller2;
            }
            set
            {
                charFiller2 = value;
            }
        }

        public string UserCategory
        {
            get
            {
                return userCategory;
            }
            set
            {
                userCategory = value;
            }
        }

        public string UserRightsCategory
        {
            get
            {
                return userRightsCategory;
            }
            set
            {
                userRightsCategory = value;
            }
        }

        public string UserRightName
        {
            get
            {
                return userRightName;
            }
            set
            {
                userRightName = value;
            }
        }

        public short UserRightType
        {
            get
            {
                return userRightType;
            }
            set
            {
                userRightType = value;
            }
        }
    }
}
