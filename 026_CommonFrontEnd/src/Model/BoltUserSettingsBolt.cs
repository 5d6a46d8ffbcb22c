/*
 * Declares the classes that XmlSerializer maps a user-settings XML document onto. One group holds
 * network endpoint lists and another holds the TWSSettings sections: download, login, order entry
 * and housekeeping values. Every class is a plain holder of private fields behind public get/set
 * properties with no logic, so all reading and writing goes through the serializer, which uses the
 * public property names as the XML element and attribute names. The attributes decide the XML
 * shape: XmlArrayItem gives a wrapper element with repeated IP or DPR children, XmlAttribute and
 * XmlText put a value on the element itself, and XmlElement on LOCID repeats that element with no
 * wrapper. The numeric property types set the accepted value ranges, so text that doesn't parse or
 * fit makes deserialization fail, while a missing element leaves a null reference or a zero.
 */
namespace CommonFrontEnd.Model
{
    /// <summary>
    /// Holds the endpoint lists and single endpoints of the Bolt element, one property per child
    /// element of the same name. AnonymousType = true marks the type as an anonymous complex type
    /// in a generated schema and does not change the element names used when reading or writing.
    /// Element names are matched case-sensitively, and renaming a property renames its element. XML
    /// written under the old name would then count as an unknown element, which XmlSerializer skips
    /// by default, so the property would silently stay null.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsBolt
    {

        /// <summary>
        /// The backing fields start as null and stay null when the matching element is absent,
        /// because nothing here supplies defaults.
        /// </summary>
        private BoltUserSettingsBoltIP[] nTAEquitySegmentField;

        private BoltUserSettingsBoltIP1[] equityMultiCastField;

        private BoltUserSettingsBoltIP2[] nTADerivativeSegmentField;

        private BoltUserSettingsBoltDerivativeMultiCast derivativeMultiCastField;

        private BoltUserSettingsBoltIP3[] nTACurrencySegmentField;

        private BoltUserSettingsBoltCurrencyMultiCast currencyMultiCastField;

        private BoltUserSettingsBoltIP4[] boltParametersField;

        private BoltUserSettingsBoltIP5[] dloadField;

        private BoltUserSettingsBoltTALRELIA talreLiaField;

        private BoltUserSettingsBoltIP6[] extranetField;

        /// <summary>
        /// Written as an NTAEquitySegment wrapper holding one IP child per array entry. Each IP
        /// carries HostName and PortName attributes and Host and Port child elements, such as Port
        /// 9000. With no wrapper element the array stays null; with a wrapper but no IP children it
        /// reads back as a zero-length array. IsNullable = false makes the serializer skip null
        /// entries when writing instead of emitting nil IP elements.
        /// </summary>
        [System.Xml.Serialization.XmlArrayItemAttribute("IP", IsNullable = false)]
        public BoltUserSettingsBoltIP[] NTAEquitySegment
        {
            get
            {
                return this.nTAEquitySegmentField;
            }
            set
            {
                this.nTAEquitySegmentField = value;
            }
        }

        /// <summary>
        /// Uses the same wrapper-and-IP layout as NTAEquitySegment, but its items are
        /// BoltUserSettingsBoltIP1. That class has identical members but is a separate type, so
        /// entries can't be moved between the two arrays without copying field by field.
        /// </summary>
        [System.Xml.Serialization.XmlArrayItemAttribute("IP", IsNullable = false)]
        public BoltUserSettingsBoltIP1[] EquityMultiCast
        {
            get
            {
                return this.equityMultiCastField;
            }
            set
            {
                this.equityMultiCastField = value;
            }
        }

        /// <summary>
        /// Uses the same IP-list layout, with BoltUserSettingsBoltIP2 items and a ushort Port.
        /// </summary>
        [System.Xml.Serialization.XmlArrayItemAttribute("IP", IsNullable = false)]
        public BoltUserSettingsBoltIP2[] NTADerivativeSegment
        {
            get
            {
                return this.nTADerivativeSegmentField;
            }
            set
            {
                this.nTADerivativeSegmentField = value;
            }
        }

        /// <summary>
        /// No XmlArrayItem here, so the DerivativeMultiCast element wraps one IP object rather than
        /// a list. Readers reach the endpoint through DerivativeMultiCast.IP and must null-check
        /// both levels.
        /// </summary>
        public BoltUserSettingsBoltDerivativeMultiCast DerivativeMultiCast
        {
            get
            {
                return this.derivativeMultiCastField;
            }
            set
            {
                this.derivativeMultiCastField = value;
            }
        }

        /// <summary>
        /// Uses the same IP-list layout, with BoltUserSettingsBoltIP3 items and a ushort Port.
        /// </summary>
        [System.Xml.Serialization.XmlArrayItemAttribute("IP", IsNullable = false)]
        public BoltUserSettingsBoltIP3[] NTACurrencySegment
        {
            get
            {
                return this.nTACurrencySegmentField;
            }
            set
            {
                this.nTACurrencySegmentField = value;
            }
        }

        /// <summary>
        /// Like DerivativeMultiCast, this is a single nested IP rather than an array, so only one
        /// endpoint can be held here.
        /// </summary>
        public BoltUserSettingsBoltCurrencyMultiCast CurrencyMultiCast
        {
            get
            {
                return this.currencyMultiCastField;
            }
            set
            {
                this.currencyMultiCastField = value;
            }
        }

        /// <summary>
        /// Also an IP list. Its items are BoltUserSettingsBoltIP4 with a ushort Port, so ports from
        /// 0 to 65535 are accepted.
        /// </summary>
        [System.Xml.Serialization.XmlArrayItemAttribute("IP", IsNullable = false)]
        public BoltUserSettingsBoltIP4[] BoltParameters
        {
            get
            {
                return this.boltParametersField;
            }
            set
            {
                this.boltParametersField = value;
            }
        }

        /// <summary>
        /// Items are BoltUserSettingsBoltIP5, whose Port is a byte, so each Port here must be 0 to
        /// 255. A Port of 9000 is fine in NTAEquitySegment but makes deserializing this list throw.
        /// </summary>
        [System.Xml.Serialization.XmlArrayItemAttribute("IP", IsNullable = false)]
        public BoltUserSettingsBoltIP5[] Dload
        {
            get
            {
                return this.dloadField;
            }
            set
            {
                this.dloadField = value;
            }
        }

        /// <summary>
        /// A single wrapper object whose one IP child is of type BoltUserSettingsBoltIMLIP rather
        /// than one of the numbered IP classes.
        /// </summary>
        public BoltUserSettingsBoltTALRELIA TALRELIA
        {
            get
            {
                return this.talreLiaField;
            }
            set
            {
                this.talreLiaField = value;
            }
        }

        /// <summary>
        /// Items are BoltUserSettingsBoltIP6, which also has a byte Port, so the same 0 to 255
        /// limit as Dload applies.
        /// </summary>
        [System.Xml.Serialization.XmlArrayItemAttribute("IP", IsNullable = false)]
        public BoltUserSettingsBoltIP6[] Extranet
        {
            get
            {
                return this.extranetField;
            }
            set
            {
                this.extranetField = value;
            }
        }
    }

    /// <summary>
    /// One NTAEquitySegment entry. Host and Port are child elements of IP, while HostName and
    /// PortName are attributes on the IP element itself. No member checks that Host is non-empty or
    /// that Port is non-zero, so a missing Port element simply reads back as 0.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsBoltIP
    {

        private string hostField;

        /// <summary>
        /// As a ushort, Port accepts 0 to 65535. A negative number, non-digit text or a value such
        /// as 70000 makes XmlSerializer.Deserialize throw an InvalidOperationException for the
        /// whole document, not just this entry.
        /// </summary>
        private ushort portField;

        private string hostNameField;

        private string portNameField;

        public string Host
        {
            get
            {
                return this.hostField;
            }
            set
            {
                this.hostField = value;
            }
        }

        public ushort Port
        {
            get
            {
                return this.portField;
            }
            set
            {
                this.portField = value;
            }
        }

        /// <summary>
        /// Serialized as an attribute of IP. A null value omits the attribute on output, and an
        /// absent attribute reads back as null.
        /// </summary>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string HostName
        {
            get
            {
                return this.hostNameField;
            }
            set
            {
                this.hostNameField = value;
            }
        }

        /// <summary>
        /// An attribute just like HostName. It is a string with no link to the numeric Port, so the
        /// two can disagree and nothing here compares them.
        /// </summary>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string PortName
        {
            get
            {
                return this.portNameField;
            }
            set
            {
                this.portNameField = value;
            }
        }
    }

    /// <summary>
    /// Same members and XML shape as BoltUserSettingsBoltIP, used for EquityMultiCast entries. An
    /// edit to one class's members has no effect on the other's XML.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsBoltIP1
    {

        private string hostField;

        /// <summary>
        /// Port accepts 0 to 65535 here too, and out-of-range text fails deserialization.
        /// </summary>
        private ushort portField;

        private string hostNameField;

        private string portNameField;

        public string Host
        {
            get
            {
                return this.hostField;
            }
            set
            {
                this.hostField = value;
            }
        }

        public ushort Port
        {
            get
            {
                return this.portField;
            }
            set
            {
                this.portField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string HostName
        {
            get
            {
                return this.hostNameField;
            }
            set
            {
                this.hostNameField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string PortName
        {
            get
            {
                return this.portNameField;
            }
            set
            {
                this.portNameField = value;
            }
        }
    }

    /// <summary>
    /// Same four members as the other IP classes, used for NTADerivativeSegment entries.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsBoltIP2
    {

        private string hostField;

        private ushort portField;

        private string hostNameField;

        private string portNameField;

        public string Host
        {
            get
            {
                return this.hostField;
            }
            set
            {
                this.hostField = value;
            }
        }

        public ushort Port
        {
            get
            {
                return this.portField;
            }
            set
            {
                this.portField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string HostName
        {
            get
            {
                return this.hostNameField;
            }
            set
            {
                this.hostNameField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string PortName
        {
            get
            {
                return this.portNameField;
            }
            set
            {
                this.portNameField = value;
            }
        }
    }

    /// <summary>
    /// Holds exactly one IP child. If the XML repeats IP inside DerivativeMultiCast, this single
    /// property can keep only one of them.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsBoltDerivativeMultiCast
    {

        private BoltUserSettingsBoltDerivativeMultiCastIP iPField;

        public BoltUserSettingsBoltDerivativeMultiCastIP IP
        {
            get
            {
                return this.iPField;
            }
            set
            {
                this.iPField = value;
            }
        }
    }

    /// <summary>
    /// The endpoint inside DerivativeMultiCast, with Host and Port as elements and HostName and
    /// PortName as attributes. Port is a ushort, 0 to 65535.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsBoltDerivativeMultiCastIP
    {

        private string hostField;

        private ushort portField;

        private string hostNameField;

        private string portNameField;

        public string Host
        {
            get
            {
                return this.hostField;
            }
            set
            {
                this.hostField = value;
            }
        }

        public ushort Port
        {
            get
            {
                return this.portField;
            }
            set
            {
                this.portField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string HostName
        {
            get
            {
                return this.hostNameField;
            }
            set
            {
                this.hostNameField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string PortName
        {
            get
            {
                return this.portNameField;
            }
            set
            {
                this.portNameField = value;
            }
        }
    }

    /// <summary>
    /// Same shape as the other IP classes, used for NTACurrencySegment entries.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsBoltIP3
    {

        private string hostField;

        private ushort portField;

        private string hostNameField;

        private string portNameField;

        public string Host
        {
            get
            {
                return this.hostField;
            }
            set
            {
                this.hostField = value;
            }
        }

        public ushort Port
        {
            get
            {
                return this.portField;
            }
            set
            {
                this.portField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string HostName
        {
            get
            {
                return this.hostNameField;
            }
            set
            {
                this.hostNameField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string PortName
        {
            get
            {
                return this.portNameField;
            }
            set
            {
                this.portNameField = value;
            }
        }
    }

    /// <summary>
    /// Holds one IP child for the CurrencyMultiCast element, mirroring
    /// BoltUserSettingsBoltDerivativeMultiCast.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsBoltCurrencyMultiCast
    {

        private BoltUserSettingsBoltCurrencyMultiCastIP iPField;

        public BoltUserSettingsBoltCurrencyMultiCastIP IP
        {
            get
            {
                return this.iPField;
            }
            set
            {
                this.iPField = value;
            }
        }
    }

    /// <summary>
    /// The endpoint inside CurrencyMultiCast, with a ushort Port, 0 to 65535.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsBoltCurrencyMultiCastIP
    {

        private string hostField;

        private ushort portField;

        private string hostNameField;

        private string portNameField;

        public string Host
        {
            get
            {
                return this.hostField;
            }
            set
            {
                this.hostField = value;
            }
        }

        public ushort Port
        {
            get
            {
                return this.portField;
            }
            set
            {
                this.portField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string HostName
        {
            get
            {
                return this.hostNameField;
            }
            set
            {
                this.hostNameField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string PortName
        {
            get
            {
                return this.portNameField;
            }
            set
            {
                this.portNameField = value;
            }
        }
    }

    /// <summary>
    /// Used for BoltParameters entries, with the same members as the other ushort-port IP classes.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsBoltIP4
    {

        private string hostField;

        private ushort portField;

        private string hostNameField;

        private string portNameField;

        public string Host
        {
            get
            {
                return this.hostField;
            }
            set
            {
                this.hostField = value;
            }
        }

        public ushort Port
        {
            get
            {
                return this.portField;
            }
            set
            {
                this.portField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string HostName
        {
            get
            {
                return this.hostNameField;
            }
            set
            {
                this.hostNameField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string PortName
        {
            get
            {
                return this.portNameField;
            }
            set
            {
                this.portNameField = value;
            }
        }
    }

    /// <summary>
    /// Used for Dload entries. It differs from most of the other endpoint classes only in Port's
    /// type, byte instead of ushort.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsBoltIP5
    {

        private string hostField;

        /// <summary>
        /// As a byte, Port accepts only 0 to 255. Text such as 256 or -1 makes deserialization
        /// throw, and code copying a ushort port in here needs an explicit narrowing cast.
        /// </summary>
        private byte portField;

        private string hostNameField;

        private string portNameField;

        public string Host
        {
            get
            {
                return this.hostField;
            }
            set
            {
                this.hostField = value;
            }
        }

        public byte Port
        {
            get
            {
                return this.portField;
            }
            set
            {
                this.portField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string HostName
        {
            get
            {
                return this.hostNameField;
            }
            set
            {
                this.hostNameField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string PortName
        {
            get
            {
                return this.portNameField;
            }
            set
            {
                this.portNameField = value;
            }
        }
    }

    /// <summary>
    /// A wrapper class around one TALRELIA endpoint.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsBoltTALRELIA
    {

        private BoltUserSettingsBoltIMLIP iPField;

        /// <summary>
        /// The only IP child of TALRELIA. Like the multicast wrappers, it is a single object, so
        /// null-check it before reading Host or Port.
        /// </summary>
        public BoltUserSettingsBoltIMLIP IP
        {
            get
            {
                return this.iPField;
            }
            set
            {
                this.iPField = value;
            }
        }
    }

    /// <summary>
    /// The endpoint type for TALRELIA. It has the usual Host and Port elements and HostName and
    /// PortName attributes, with a ushort Port.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsBoltIMLIP
    {

        private string hostField;

        private ushort portField;

        private string hostNameField;

        private string portNameField;

        public string Host
        {
            get
            {
                return this.hostField;
            }
            set
            {
                this.hostField = value;
            }
        }

        public ushort Port
        {
            get
            {
                return this.portField;
            }
            set
            {
                this.portField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string HostName
        {
            get
            {
                return this.hostNameField;
            }
            set
            {
                this.hostNameField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string PortName
        {
            get
            {
                return this.portNameField;
            }
            set
            {
                this.portNameField = value;
            }
        }
    }

    /// <summary>
    /// Used for Extranet entries. Like BoltUserSettingsBoltIP5, it has a byte Port.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsBoltIP6
    {

        private string hostField;

        /// <summary>
        /// Port accepts only 0 to 255, so a larger port number in an Extranet entry fails
        /// deserialization.
        /// </summary>
        private byte portField;

        private string hostNameField;

        private string portNameField;

        public string Host
        {
            get
            {
                return this.hostField;
            }
            set
            {
                this.hostField = value;
            }
        }

        public byte Port
        {
            get
            {
                return this.portField;
            }
            set
            {
                this.portField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string HostName
        {
            get
            {
                return this.hostNameField;
            }
            set
            {
                this.hostNameField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public string PortName
        {
            get
            {
                return this.portNameField;
            }
            set
            {
                this.portNameField = value;
            }
        }
    }




    /// <summary>
    /// Groups the TWSSettings sub-sections. Each property is one child element whose content is
    /// described by its own class. A missing section leaves its property null, so readers must
    /// null-check the section before reading any of its values.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsTWSSettings
    {

        private BoltUserSettingsTWSSettingsDownloadSettings downloadSettingsField;

        private BoltUserSettingsTWSSettingsLoginSettings loginSettingsField;

        private BoltUserSettingsTWSSettingsTNS tNSField;

        private BoltUserSettingsTWSSettingsRSC rSCField;

        private BoltUserSettingsTWSSettingsFOESettings fOESettingsField;

        /// <summary>
        /// The backing field for OESettings. Its items are DPR objects, so the element is named
        /// OESettings while each entry inside it is named DPR.
        /// </summary>
        private BoltUserSettingsTWSSettingsDPR[] oESettingsField;

        private BoltUserSettingsTWSSettingsMLOESettings mLOESettingsField;

        private BoltUserSettingsTWSSettingsMKTPIC mKTPICField;

        private BoltUserSettingsTWSSettingsDELETEOLDFILES dELETEOLDFILESField;

        private BoltUserSettingsTWSSettingsDONOTSHOWSTATUS dONOTSHOWSTATUSField;

        public BoltUserSettingsTWSSettingsDownloadSettings DownloadSettings
        {
            get
            {
                return this.downloadSettingsField;
            }
            set
            {
                this.downloadSettingsField = value;
            }
        }

        public BoltUserSettingsTWSSettingsLoginSettings LoginSettings
        {
            get
            {
                return this.loginSettingsField;
            }
            set
            {
                this.loginSettingsField = value;
            }
        }

        public BoltUserSettingsTWSSettingsTNS TNS
        {
            get
            {
                return this.tNSField;
            }
            set
            {
                this.tNSField = value;
            }
        }

        public BoltUserSettingsTWSSettingsRSC RSC
        {
            get
            {
                return this.rSCField;
            }
            set
            {
                this.rSCField = value;
            }
        }

        public BoltUserSettingsTWSSettingsFOESettings FOESettings
        {
            get
            {
                return this.fOESettingsField;
            }
            set
            {
                this.fOESettingsField = value;
            }
        }

        /// <summary>
        /// Written as an OESettings wrapper with one DPR child per entry, each carrying a Number
        /// attribute and a decimal text value. An absent wrapper leaves null, and an empty wrapper
        /// gives a zero-length array.
        /// </summary>
        [System.Xml.Serialization.XmlArrayItemAttribute("DPR", IsNullable = false)]
        public BoltUserSettingsTWSSettingsDPR[] OESettings
        {
            get
            {
                return this.oESettingsField;
            }
            set
            {
                this.oESettingsField = value;
            }
        }

        public BoltUserSettingsTWSSettingsMLOESettings MLOESettings
        {
            get
            {
                return this.mLOESettingsField;
            }
            set
            {
                this.mLOESettingsField = value;
            }
        }

        public BoltUserSettingsTWSSettingsMKTPIC MKTPIC
        {
            get
            {
                return this.mKTPICField;
            }
            set
            {
                this.mKTPICField = value;
            }
        }

        public BoltUserSettingsTWSSettingsDELETEOLDFILES DELETEOLDFILES
        {
            get
            {
                return this.dELETEOLDFILESField;
            }
            set
            {
                this.dELETEOLDFILESField = value;
            }
        }

        public BoltUserSettingsTWSSettingsDONOTSHOWSTATUS DONOTSHOWSTATUS
        {
            get
            {
                return this.dONOTSHOWSTATUSField;
            }
            set
            {
                this.dONOTSHOWSTATUSField = value;
            }
        }
    }

    /// <summary>
    /// A flat set of numeric values and date-like strings under DownloadSettings. None of the
    /// properties convert, compare or validate anything beyond what the numeric types force during
    /// parsing.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsTWSSettingsDownloadSettings
    {

        /// <summary>
        /// A ushort, so CURRENTVERSION must be a whole number from 0 to 65535. Any comparison
        /// between versions is left to the caller.
        /// </summary>
        private ushort cURRENTVERSIONField;

        /// <summary>
        /// Kept as plain text. Nothing here checks that it names an existing file.
        /// </summary>
        private string tWSEXENAMEField;

        /// <summary>
        /// This field and the next four are bytes, 0 to 255, and each must be digits in the XML.
        /// Text such as true or yes fails to parse.
        /// </summary>
        private byte eQUITYTXTField;

        private byte cORPACTTXTField;

        private byte eQUITYMASTERDPField;

        private byte dERVMASTERField;

        private byte cURRMASTERField;

        /// <summary>
        /// BASKETMASTER and SPRFILES are sbyte, -128 to 127, so a value of -1 is accepted here but
        /// would fail in the byte fields above. A value of 200 fits those byte fields but overflows
        /// these.
        /// </summary>
        private sbyte bASKETMASTERField;

        private sbyte sPRFILESField;

        /// <summary>
        /// The date-like values here and below are strings, so the serializer accepts any text,
        /// including an empty element, which reads as an empty string. Any parsing or comparing of
        /// dates happens elsewhere.
        /// </summary>
        private string sCRIPTXTDATEField;

        private string cORPACTDATEField;

        private string eQUITYDPDATEField;

        private string dERVDATEField;

        private string cURRDATEField;

        private string bASKETMASDATEField;

        private string sPRDATEField;

        public ushort CURRENTVERSION
        {
            get
            {
                return this.cURRENTVERSIONField;
            }
            set
            {
                this.cURRENTVERSIONField = value;
            }
        }

        public string TWSEXENAME
        {
            get
            {
                return this.tWSEXENAMEField;
            }
            set
            {
                this.tWSEXENAMEField = value;
            }
        }

        public byte EQUITYTXT
        {
            get
            {
                return this.eQUITYTXTField;
            }
            set
            {
                this.eQUITYTXTField = value;
            }
        }

        public byte CORPACTTXT
        {
            get
            {
                return this.cORPACTTXTField;
            }
            set
            {
                this.cORPACTTXTField = value;
            }
        }

        public byte EQUITYMASTERDP
        {
            get
            {
                return this.eQUITYMASTERDPField;
            }
            set
            {
                this.eQUITYMASTERDPField = value;
            }
        }

        public byte DERVMASTER
        {
            get
            {
                return this.dERVMASTERField;
            }
            set
            {
                this.dERVMASTERField = value;
            }
        }

        public byte CURRMASTER
        {
            get
            {
                return this.cURRMASTERField;
            }
            set
            {
                this.cURRMASTERField = value;
            }
        }

        public sbyte BASKETMASTER
        {
            get
            {
                return this.bASKETMASTERField;
            }
            set
            {
                this.bASKETMASTERField = value;
            }
        }

        public sbyte SPRFILES
        {
            get
            {
                return this.sPRFILESField;
            }
            set
            {
                this.sPRFILESField = value;
            }
        }

        public string SCRIPTXTDATE
        {
            get
            {
                return this.sCRIPTXTDATEField;
            }
            set
            {
                this.sCRIPTXTDATEField = value;
            }
        }

        public string CORPACTDATE
        {
            get
            {
                return this.cORPACTDATEField;
            }
            set
            {
                this.cORPACTDATEField = value;
            }
        }

        public string EQUITYDPDATE
        {
            get
            {
                return this.eQUITYDPDATEField;
            }
            set
            {
                this.eQUITYDPDATEField = value;
            }
        }

        public string DERVDATE
        {
            get
            {
                return this.dERVDATEField;
            }
            set
            {
                this.dERVDATEField = value;
            }
        }

        public string CURRDATE
        {
            get
            {
                return this.cURRDATEField;
            }
            set
            {
                this.cURRDATEField = value;
            }
        }

        public string BASKETMASDATE
        {
            get
            {
                return this.bASKETMASDATEField;
            }
            set
            {
                this.bASKETMASDATEField = value;
            }
        }

        public string SPRDATE
        {
            get
            {
                return this.sPRDATEField;
            }
            set
            {
                this.sPRDATEField = value;
            }
        }
    }

    /// <summary>
    /// Login values read from the LoginSettings element. The scalar values are child elements,
    /// while LOCID entries repeat directly inside LoginSettings with no wrapper element.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsTWSSettingsLoginSettings
    {

        /// <summary>
        /// MEMBERID is a ushort (0 to 65535) and TRADERID is a byte (0 to 255), the same ranges as
        /// the MemberID and TraderId attributes on each LOCID entry.
        /// </summary>
        private ushort mEMBERIDField;

        private byte tRADERIDField;

        /// <summary>
        /// Typed as object, so the serializer does not turn this element's content into a string.
        /// The runtime type after reading depends on XmlSerializer's handling of untyped content
        /// and any xsi:type in the XML, so callers should check the type before using it.
        /// </summary>
        private object pASSWORDField;

        /// <summary>
        /// A byte rather than a bool. The XML must hold a number from 0 to 255, and true or false
        /// will not parse.
        /// </summary>
        private byte bYPASSLOGINField;

        /// <summary>
        /// The WITH values are strings, so any text, including an empty element, is kept as is.
        /// Unlike the byte fields, they never cause a parse failure.
        /// </summary>
        private string wITHEQTBCASTField;

        private string wITHDERVBCASTField;

        private string wITHBOLTPBCASTField;

        private string wITHEQTField;

        private string wITHDERVField;

        private string wITHBOLTPField;

        /// <summary>
        /// TWSPLUS, NEWBUTTONS and the three SCR fields below are bytes, 0 to 255. A missing
        /// element leaves 0, which can't be told apart from an explicit 0.
        /// </summary>
        private byte tWSPLUSField;

        private byte nEWBUTTONSField;

        /// <summary>
        /// A string, unlike the neighbouring byte flags, so values other than digits are kept
        /// rather than rejected.
        /// </summary>
        private string cMDOWNLOADFLAGField;

        private byte eQTSCRField;

        private byte dEVSCRField;

        private byte cURSCRField;

        private BoltUserSettingsTWSSettingsLoginSettingsLOCID[] lOCIDField;

        public ushort MEMBERID
        {
            get
            {
                return this.mEMBERIDField;
            }
            set
            {
                this.mEMBERIDField = value;
            }
        }

        public byte TRADERID
        {
            get
            {
                return this.tRADERIDField;
            }
            set
            {
                this.tRADERIDField = value;
            }
        }

        public object PASSWORD
        {
            get
            {
                return this.pASSWORDField;
            }
            set
            {
                this.pASSWORDField = value;
            }
        }

        public byte BYPASSLOGIN
        {
            get
            {
                return this.bYPASSLOGINField;
            }
            set
            {
                this.bYPASSLOGINField = value;
            }
        }

        public string WITHEQTBCAST
        {
            get
            {
                return this.wITHEQTBCASTField;
            }
            set
            {
                this.wITHEQTBCASTField = value;
            }
        }

        public string WITHDERVBCAST
        {
            get
            {
                return this.wITHDERVBCASTField;
            }
            set
            {
                this.wITHDERVBCASTField = value;
            }
        }

        public string WITHBOLTPBCAST
        {
            get
            {
                return this.wITHBOLTPBCASTField;
            }
            set
            {
                this.wITHBOLTPBCASTField = value;
            }
        }

        public string WITHEQT
        {
            get
            {
                return this.wITHEQTField;
            }
            set
            {
                this.wITHEQTField = value;
            }
        }

        public string WITHDERV
        {
            get
            {
                return this.wITHDERVField;
            }
            set
            {
                this.wITHDERVField = value;
            }
        }

        public string WITHBOLTP
        {
            get
            {
                return this.wITHBOLTPField;
            }
            set
            {
                this.wITHBOLTPField = value;
            }
        }

        public byte TWSPLUS
        {
            get
            {
                return this.tWSPLUSField;
            }
            set
            {
                this.tWSPLUSField = value;
            }
        }

        public byte NEWBUTTONS
        {
            get
            {
                return this.nEWBUTTONSField;
            }
            set
            {
                this.nEWBUTTONSField = value;
            }
        }

        public string CMDOWNLOADFLAG
        {
            get
            {
                return this.cMDOWNLOADFLAGField;
            }
            set
            {
                this.cMDOWNLOADFLAGField = value;
            }
        }

        public byte EQTSCR
        {
            get
            {
                return this.eQTSCRField;
            }
            set
            {
                this.eQTSCRField = value;
            }
        }

        public byte DEVSCR
        {
            get
            {
                return this.dEVSCRField;
            }
            set
            {
                this.dEVSCRField = value;
            }
        }

        public byte CURSCR
        {
            get
            {
                return this.cURSCRField;
            }
            set
            {
                this.cURSCRField = value;
            }
        }

        /// <summary>
        /// XmlElement on an array gives flat repetition. Each entry is its own LOCID element
        /// directly inside LoginSettings, with MemberID and TraderId attributes and a numeric text
        /// value, and a null array writes no LOCID elements.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("LOCID")]
        public BoltUserSettingsTWSSettingsLoginSettingsLOCID[] LOCID
        {
            get
            {
                return this.lOCIDField;
            }
            set
            {
                this.lOCIDField = value;
            }
        }
    }

    /// <summary>
    /// One LOCID entry, where the element's attributes and text fill the three properties. Nothing
    /// enforces that the pair of MemberID and TraderId is unique across entries, and duplicates are
    /// all kept in document order.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsTWSSettingsLoginSettingsLOCID
    {

        private ushort memberIDField;

        private byte traderIdField;

        /// <summary>
        /// A ulong, so the text must be a non-negative whole number up to 18446744073709551615. A
        /// minus sign or a decimal point fails deserialization.
        /// </summary>
        private ulong valueField;

        /// <summary>
        /// The attribute names MemberID and TraderId are matched case-sensitively, so they differ
        /// from the MEMBERID and TRADERID element names used in LoginSettings.
        /// </summary>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public ushort MemberID
        {
            get
            {
                return this.memberIDField;
            }
            set
            {
                this.memberIDField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public byte TraderId
        {
            get
            {
                return this.traderIdField;
            }
            set
            {
                this.traderIdField = value;
            }
        }

        /// <summary>
        /// XmlText makes Value the LOCID element's own text content rather than a child element. An
        /// empty LOCID element has no digits to parse and fails deserialization.
        /// </summary>
        [System.Xml.Serialization.XmlTextAttribute()]
        public ulong Value
        {
            get
            {
                return this.valueField;
            }
            set
            {
                this.valueField = value;
            }
        }
    }

    /// <summary>
    /// A one-value section. TIMESALE is kept as raw text with no parsing.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsTWSSettingsTNS
    {

        private string tIMESALEField;

        public string TIMESALE
        {
            get
            {
                return this.tIMESALEField;
            }
            set
            {
                this.tIMESALEField = value;
            }
        }
    }

    /// <summary>
    /// Holds the RSC element's three values, one byte and two strings.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsTWSSettingsRSC
    {

        /// <summary>
        /// The element name is taken from the property exactly as spelled, MARKETREPORTFRQUENCY.
        /// Changing the spelling of the property would stop existing XML from filling it, leaving
        /// 0. As a byte, the value must be 0 to 255.
        /// </summary>
        private byte mARKETREPORTFRQUENCYField;

        private string sOEField;

        private string bROADCASTLOGField;

        public byte MARKETREPORTFRQUENCY
        {
            get
            {
                return this.mARKETREPORTFRQUENCYField;
            }
            set
            {
                this.mARKETREPORTFRQUENCYField = value;
            }
        }

        public string SOE
        {
            get
            {
                return this.sOEField;
            }
            set
            {
                this.sOEField = value;
            }
        }

        public string BROADCASTLOG
        {
            get
            {
                return this.bROADCASTLOGField;
            }
            set
            {
                this.bROADCASTLOGField = value;
            }
        }
    }

    /// <summary>
    /// Order-entry defaults read from FOESettings. The numeric members are byte or decimal, two are
    /// object, and the rest are strings, and no member checks values against each other.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsTWSSettingsFOESettings
    {

        /// <summary>
        /// The multipliers and DEFCOPY values are bytes, 0 to 255. Nothing here rejects 0, so a
        /// caller that multiplies by one of them gets 0 when the element is missing.
        /// </summary>
        private byte qtyMultiplierField;

        private byte dQtyMultiplierField;

        private byte dEFCOPYDField;

        private byte cQtyMultiplierField;

        private byte dEFCOPYCField;

        private string orderEntryTypeField;

        /// <summary>
        /// A decimal, which XmlSerializer parses culture-independently with a dot as the separator
        /// and no exponent. For example, 1.5 reads correctly, while 1,5 or 1E2 fails
        /// deserialization.
        /// </summary>
        private decimal revQtyField;

        private string retentionTypeField;

        private string clientTypeField;

        /// <summary>
        /// Typed as object, like PASSWORD, so its runtime type after reading is not guaranteed to
        /// be string. Check it before casting.
        /// </summary>
        private object clientIdField;

        /// <summary>
        /// Parsed with the same decimal rules as RevQty. A missing element leaves 0.
        /// </summary>
        private decimal marketProtectionField;

        /// <summary>
        /// KeyStrokes and DefaultFocus are free text here. MLOESettings has members of the same
        /// names, but they are stored separately and never synchronized with these.
        /// </summary>
        private string keyStrokesField;

        private string defaultFocusField;

        /// <summary>
        /// A byte, not a bool, so the XML must be a number from 0 to 255.
        /// </summary>
        private byte isClientMasterField;

        private string checkStsField;

        public byte QtyMultiplier
        {
            get
            {
                return this.qtyMultiplierField;
            }
            set
            {
                this.qtyMultiplierField = value;
            }
        }

        public byte DQtyMultiplier
        {
            get
            {
                return this.dQtyMultiplierField;
            }
            set
            {
                this.dQtyMultiplierField = value;
            }
        }

        public byte DEFCOPYD
        {
            get
            {
                return this.dEFCOPYDField;
            }
            set
            {
                this.dEFCOPYDField = value;
            }
        }

        public byte CQtyMultiplier
        {
            get
            {
                return this.cQtyMultiplierField;
            }
            set
            {
                this.cQtyMultiplierField = value;
            }
        }

        public byte DEFCOPYC
        {
            get
            {
                return this.dEFCOPYCField;
            }
            set
            {
                this.dEFCOPYCField = value;
            }
        }

        public string OrderEntryType
        {
            get
            {
                return this.orderEntryTypeField;
            }
            set
            {
                this.orderEntryTypeField = value;
            }
        }

        public decimal RevQty
        {
            get
            {
                return this.revQtyField;
            }
            set
            {
                this.revQtyField = value;
            }
        }

        public string RetentionType
        {
            get
            {
                return this.retentionTypeField;
            }
            set
            {
                this.retentionTypeField = value;
            }
        }

        public string ClientType
        {
            get
            {
                return this.clientTypeField;
            }
            set
            {
                this.clientTypeField = value;
            }
        }

        public object ClientId
        {
            get
            {
                return this.clientIdField;
            }
            set
            {
                this.clientIdField = value;
            }
        }

        public decimal MarketProtection
        {
            get
            {
                return this.marketProtectionField;
            }
            set
            {
                this.marketProtectionField = value;
            }
        }

        public string KeyStrokes
        {
            get
            {
                return this.keyStrokesField;
            }
            set
            {
                this.keyStrokesField = value;
            }
        }

        public string DefaultFocus
        {
            get
            {
                return this.defaultFocusField;
            }
            set
            {
                this.defaultFocusField = value;
            }
        }

        public byte IsClientMaster
        {
            get
            {
                return this.isClientMasterField;
            }
            set
            {
                this.isClientMasterField = value;
            }
        }

        public string CheckSts
        {
            get
            {
                return this.checkStsField;
            }
            set
            {
                this.checkStsField = value;
            }
        }
    }

    /// <summary>
    /// One DPR entry inside OESettings, where the Number attribute and the element's text fill the
    /// two properties.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsTWSSettingsDPR
    {

        /// <summary>
        /// Number is a byte attribute, 0 to 255. Entries with the same Number are all kept, so code
        /// looking one up must decide which match to use.
        /// </summary>
        private byte numberField;

        private decimal valueField;

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public byte Number
        {
            get
            {
                return this.numberField;
            }
            set
            {
                this.numberField = value;
            }
        }

        /// <summary>
        /// The DPR element's text, parsed as a decimal with a dot separator. For example, a DPR
        /// element with Number 2 and text 0.25 yields Number = 2 and Value = 0.25m.
        /// </summary>
        [System.Xml.Serialization.XmlTextAttribute()]
        public decimal Value
        {
            get
            {
                return this.valueField;
            }
            set
            {
                this.valueField = value;
            }
        }
    }

    /// <summary>
    /// A separate section with its own KeyStrokes and DefaultFocus strings, independent of the
    /// members with the same names in FOESettings.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsTWSSettingsMLOESettings
    {

        private string keyStrokesField;

        private string defaultFocusField;

        public string KeyStrokes
        {
            get
            {
                return this.keyStrokesField;
            }
            set
            {
                this.keyStrokesField = value;
            }
        }

        public string DefaultFocus
        {
            get
            {
                return this.defaultFocusField;
            }
            set
            {
                this.defaultFocusField = value;
            }
        }
    }

    /// <summary>
    /// A one-value section. VIEW is a byte, 0 to 255, and a missing element leaves 0.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsTWSSettingsMKTPIC
    {

        private byte vIEWField;

        public byte VIEW
        {
            get
            {
                return this.vIEWField;
            }
            set
            {
                this.vIEWField = value;
            }
        }
    }

    /// <summary>
    /// Holds the DELETEOLDFILES element's values: one date-like string kept as text and three byte
    /// values, each 0 to 255.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsTWSSettingsDELETEOLDFILES
    {

        /// <summary>
        /// Kept as a string, so the serializer accepts any text here and does no date parsing.
        /// </summary>
        private string nEWRELDELDATEField;

        private byte oldestFolderDeletedField;

        private byte filesSortedField;

        private byte monthsFolderSortedField;

        public string NEWRELDELDATE
        {
            get
            {
                return this.nEWRELDELDATEField;
            }
            set
            {
                this.nEWRELDELDATEField = value;
            }
        }

        public byte OldestFolderDeleted
        {
            get
            {
                return this.oldestFolderDeletedField;
            }
            set
            {
                this.oldestFolderDeletedField = value;
            }
        }

        public byte FilesSorted
        {
            get
            {
                return this.filesSortedField;
            }
            set
            {
                this.filesSortedField = value;
            }
        }

        public byte MonthsFolderSorted
        {
            get
            {
                return this.monthsFolderSortedField;
            }
            set
            {
                this.monthsFolderSortedField = value;
            }
        }
    }

    /// <summary>
    /// A one-value section whose CHECKBOX is a byte rather than a bool. The XML must hold a number
    /// from 0 to 255, and a missing element reads as 0.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltUserSettingsTWSSettingsDONOTSHOWSTATUS
    {
        private byte cHECKBOXField;

        public byte CHECKBOX
        {
            get
            {
                return this.cHECKBOXField;
            }
            set
            {
                this.cHECKBOXField = value;
            }
        }
    }
}
