/*
 * Holds saved window positions in a shape that XmlSerializer can read and write. Each wrapper
 * class has one child element named WNDPOSITION. Each position class carries four int XML
 * attributes: Left, Top, Right and Down. A stored entry therefore looks like <WNDPOSITION
 * Left="10" Top="20" Right="810" Down="620" />. Values move only through the public properties,
 * which the serializer sets while reading and reads while writing. No type here checks ranges,
 * links its values together, or needs its members called in any order.
 */
using System.Xml.Serialization;
using System.Xml;

namespace CommonFrontEnd.Model
{
    /// <summary>
    /// Holds four ints as XML attributes. Because AnonymousType = true, this class is not a named
    /// schema type, so the XML element name comes from the member that holds an instance, not from
    /// this class name.
    /// </summary>
    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionLOGONBOXWNDPOSITION
    {
        /// <summary>
        /// The backing fields end in an underscore, unlike the Field suffix used elsewhere in this
        /// file. This has no effect on the XML, because XmlSerializer skips private fields;
        /// renaming Left_ through Down_ leaves saved files unchanged.
        /// </summary>
        private int Left_;

        private int Top_;

        private int Right_;

        private int Down_;

        /// <summary>
        /// XmlAttribute() with no name uses the property name verbatim, so this binds to an
        /// attribute spelled exactly Left. XML names are case-sensitive, so an attribute written as
        /// left would not bind, and this value would stay 0.
        /// </summary>
        [XmlAttribute()]
        public int Left
        {
            get
            {
                return this.Left_;
            }
            // Accepts any int, including negative values and values where Right is less than Left;
            // nothing here rejects or clamps them.
            set
            {
                this.Left_ = value;
            }
        }

        [XmlAttribute()]
        public int Top
        {
            get
            {
                return this.Top_;
            }
            set
            {
                this.Top_ = value;
            }
        }

        [XmlAttribute()]
        public int Right
        {
            get
            {
                return this.Right_;
            }
            set
            {
                this.Right_ = value;
            }
        }

        /// <summary>
        /// The attribute in the file is spelled Down, the same as the property; no other spelling
        /// is read into it.
        /// </summary>
        [XmlAttribute()]
        public int Down
        {
            get
            {
                return this.Down_;
            }
            set
            {
                this.Down_ = value;
            }
        }
    }

    /// <summary>
    /// Wraps one position object. The WNDPOSITION property has no XML attribute, so it is
    /// serialized as a child element named WNDPOSITION. XmlTypeAttribute written in full is the
    /// same attribute as the short XmlType form used in the first class.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionDebtInfoWindow
    {
        /// <summary>
        /// Starts null. It is filled only when a caller assigns it or when reading finds a
        /// WNDPOSITION child element, so readers must check it before touching Left, Top, Right or
        /// Down.
        /// </summary>
        private BoltAppSettingsWindowsPositionDebtInfoWindowWNDPOSITION WNDPOSITIONField;

        public BoltAppSettingsWindowsPositionDebtInfoWindowWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.WNDPOSITIONField;
            }
            // Stores the reference as given. The wrapper and the caller then share one position
            // object, and later edits through either one are seen by both.
            set
            {
                this.WNDPOSITIONField = value;
            }
        }
    }

    /// <summary>
    /// Has the same four-int shape as the other position classes, but it is a distinct type with no
    /// shared base. An instance of this class cannot be assigned to another wrapper's WNDPOSITION,
    /// so moving values between wrappers means copying Left, Top, Right and Down one by one.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionDebtInfoWindowWNDPOSITION
    {
        /// <summary>
        /// If the WNDPOSITION element lacks a Left attribute, XmlSerializer leaves this field at
        /// its default of 0. A 0 here therefore cannot tell a saved zero from a missing attribute.
        /// </summary>
        private int LeftField;

        private int TopField;

        private int RightField;

        private int DownField;

        /// <summary>
        /// The attribute text is parsed as an xs:int. Text such as 12.5, or a number above
        /// 2147483647, makes XmlSerializer.Deserialize throw InvalidOperationException for the
        /// whole document, not just for this value.
        /// </summary>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Left
        {
            get
            {
                return this.LeftField;
            }
            set
            {
                this.LeftField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Top
        {
            get
            {
                return this.TopField;
            }
            set
            {
                this.TopField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Right
        {
            get
            {
                return this.RightField;
            }
            set
            {
                this.RightField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Down
        {
            get
            {
                return this.DownField;
            }
            set
            {
                this.DownField = value;
            }
        }
    }

    /// <summary>
    /// XmlSerializer needs a public parameterless constructor to build this class while reading,
    /// and the implicit one serves. Any constructor with parameters added here must come with an
    /// explicit parameterless one, or reading fails.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionTIMEBOX
    {
        /// <summary>
        /// If this is null at write time, XmlSerializer leaves out the WNDPOSITION element rather
        /// than writing an empty one. Reading that output back leaves the property null again.
        /// </summary>
        private BoltAppSettingsWindowsPositionTIMEBOXWNDPOSITION WNDPOSITIONField;

        public BoltAppSettingsWindowsPositionTIMEBOXWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.WNDPOSITIONField;
            }
            set
            {
                this.WNDPOSITIONField = value;
            }
        }
    }

    /// <summary>
    /// When writing, the four attributes come out in declaration order: Left, Top, Right, Down.
    /// When reading, their order in the file does not matter, because each one binds by name.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionTIMEBOXWNDPOSITION
    {
        private int LeftField;

        private int TopField;

        private int RightField;

        private int DownField;

        /// <summary>
        /// Renaming this property renames the attribute in every file written afterwards. Existing
        /// files then load with Left at 0, since unknown attributes are skipped silently unless an
        /// UnknownAttribute handler is attached to the serializer.
        /// </summary>
        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Left
        {
            get
            {
                return this.LeftField;
            }
            set
            {
                this.LeftField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Top
        {
            get
            {
                return this.TopField;
            }
            set
            {
                this.TopField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Right
        {
            get
            {
                return this.RightField;
            }
            set
            {
                this.RightField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Down
        {
            get
            {
                return this.DownField;
            }
            set
            {
                this.DownField = value;
            }
        }
    }

    /// <summary>
    /// A wrapper with a single child whose element name, WNDPOSITION, comes from the property. The
    /// name of the enclosing element is set by the member that holds this wrapper.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionOPTIONCHAIN
    {
        private BoltAppSettingsWindowsPositionOPTIONCHAINWNDPOSITION WNDPOSITIONField;

        public BoltAppSettingsWindowsPositionOPTIONCHAINWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.WNDPOSITIONField;
            }
            set
            {
                this.WNDPOSITIONField = value;
            }
        }
    }

    /// <summary>
    /// The four values are independent ints. Setting Right neither moves Left nor checks it, and no
    /// member here computes anything from them.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionOPTIONCHAINWNDPOSITION
    {
        private int LeftField;

        private int TopField;

        private int RightField;

        private int DownField;

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Left
        {
            get
            {
                return this.LeftField;
            }
            set
            {
                this.LeftField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Top
        {
            get
            {
                return this.TopField;
            }
            set
            {
                this.TopField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Right
        {
            get
            {
                return this.RightField;
            }
            set
            {
                this.RightField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Down
        {
            get
            {
                return this.DownField;
            }
            set
            {
                this.DownField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionOIDLG
    {
        private BoltAppSettingsWindowsPositionOIDLGWNDPOSITION WNDPOSITIONField;

        /// <summary>
        /// The getter returns the stored reference itself, not a copy. Changes made to the returned
        /// position object change what this wrapper holds and later writes.
        /// </summary>
        public BoltAppSettingsWindowsPositionOIDLGWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.WNDPOSITIONField;
            }
            set
            {
                this.WNDPOSITIONField = value;
            }
        }
    }

    /// <summary>
    /// Values may be negative. The full int range, from -2147483648 to 2147483647, round-trips
    /// through the XML unchanged.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionOIDLGWNDPOSITION
    {
        private int LeftField;

        private int TopField;

        private int RightField;

        private int DownField;

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Left
        {
            get
            {
                return this.LeftField;
            }
            set
            {
                this.LeftField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Top
        {
            get
            {
                return this.TopField;
            }
            set
            {
                this.TopField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Right
        {
            get
            {
                return this.RightField;
            }
            set
            {
                this.RightField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Down
        {
            get
            {
                return this.DownField;
            }
            set
            {
                this.DownField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionCHGPASSWORD
    {
        private BoltAppSettingsWindowsPositionCHGPASSWORDWNDPOSITION WNDPOSITIONField;

        /// <summary>
        /// This property has no XmlElement attribute, so the element name is the property name
        /// itself. Renaming the property would rename the XML element, and existing saved data for
        /// this entry would no longer bind.
        /// </summary>
        public BoltAppSettingsWindowsPositionCHGPASSWORDWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.WNDPOSITIONField;
            }
            set
            {
                this.WNDPOSITIONField = value;
            }
        }
    }

    /// <summary>
    /// Each property is a get/set pair over one private field. Both accessors must stay public,
    /// because XmlSerializer ignores read-only properties of this kind.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionCHGPASSWORDWNDPOSITION
    {
        private int LeftField;

        private int TopField;

        private int RightField;

        private int DownField;

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Left
        {
            get
            {
                return this.LeftField;
            }
            set
            {
                this.LeftField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Top
        {
            get
            {
                return this.TopField;
            }
            set
            {
                this.TopField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Right
        {
            get
            {
                return this.RightField;
            }
            set
            {
                this.RightField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Down
        {
            get
            {
                return this.DownField;
            }
            set
            {
                this.DownField = value;
            }
        }
    }

    /// <summary>
    /// Because the setter stores a reference, one position instance can be shared between this
    /// wrapper and another of the same type. When written, each owner emits its own WNDPOSITION
    /// element with the same four values; when read back, they become separate objects.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionSETTINGS
    {
        private BoltAppSettingsWindowsPositionSETTINGSWNDPOSITION WNDPOSITIONField;

        public BoltAppSettingsWindowsPositionSETTINGSWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.WNDPOSITIONField;
            }
            set
            {
                this.WNDPOSITIONField = value;
            }
        }
    }

    /// <summary>
    /// Round trip example: setting Left = 100, Top = 50, Right = 900 and Down = 650 writes
    /// &lt;WNDPOSITION Left="100" Top="50" Right="900" Down="650" /&gt;. Reading that element back
    /// sets each field to the same number.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionSETTINGSWNDPOSITION
    {
        private int LeftField;

        private int TopField;

        private int RightField;

        private int DownField;

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Left
        {
            get
            {
                return this.LeftField;
            }
            set
            {
                this.LeftField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Top
        {
            get
            {
                return this.TopField;
            }
            set
            {
                this.TopField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Right
        {
            get
            {
                return this.RightField;
            }
            set
            {
                this.RightField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Down
        {
            get
            {
                return this.DownField;
            }
            set
            {
                this.DownField = value;
            }
        }
    }

    /// <summary>
    /// An empty &lt;WNDPOSITION /&gt; element still creates a position object with all four values
    /// at 0. A non-null WNDPOSITION therefore does not prove that any attribute was present.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionTRADERPASSWORDRESET
    {
        private BoltAppSettingsWindowsPositionTRADERPASSWORDRESETWNDPOSITION WNDPOSITIONField;

        public BoltAppSettingsWindowsPositionTRADERPASSWORDRESETWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.WNDPOSITIONField;
            }
            set
            {
                this.WNDPOSITIONField = value;
            }
        }
    }

    /// <summary>
    /// Access is unguarded. Each property reads or writes a single int field whole, but a caller
    /// changing all four while another thread reads them can be seen with a mix of old and new
    /// values.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionTRADERPASSWORDRESETWNDPOSITION
    {
        private int LeftField;

        private int TopField;

        private int RightField;

        private int DownField;

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Left
        {
            get
            {
                return this.LeftField;
            }
            set
            {
                this.LeftField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Top
        {
            get
            {
                return this.TopField;
            }
            set
            {
                this.TopField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Right
        {
            get
            {
                return this.RightField;
            }
            set
            {
                this.RightField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Down
        {
            get
            {
                return this.DownField;
            }
            set
            {
                this.DownField = value;
            }
        }
    }

    /// <summary>
    /// This wrapper holds only the reference and supplies no default position object. Writing it
    /// while WNDPOSITION was never set produces no WNDPOSITION element for this entry.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionNETPOSITIONCLIENTWISE
    {
        private BoltAppSettingsWindowsPositionNETPOSITIONCLIENTWISEWNDPOSITION WNDPOSITIONField;

        public BoltAppSettingsWindowsPositionNETPOSITIONCLIENTWISEWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.WNDPOSITIONField;
            }
            set
            {
                this.WNDPOSITIONField = value;
            }
        }
    }

    /// <summary>
    /// Attribute values are written with XmlConvert's invariant formatting, so the file is the same
    /// under any regional number settings. For example, 1234 is written as 1234, with no group
    /// separator.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionNETPOSITIONCLIENTWISEWNDPOSITION
    {
        private int LeftField;

        private int TopField;

        private int RightField;

        private int DownField;

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Left
        {
            get
            {
                return this.LeftField;
            }
            set
            {
                this.LeftField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Top
        {
            get
            {
                return this.TopField;
            }
            set
            {
                this.TopField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Right
        {
            get
            {
                return this.RightField;
            }
            set
            {
                this.RightField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Down
        {
            get
            {
                return this.DownField;
            }
            set
            {
                this.DownField = value;
            }
        }
    }

    /// <summary>
    /// Unknown child elements and XML comments inside this wrapper's element are skipped while
    /// reading. Only a child named WNDPOSITION is bound to the property.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionNETPOSITIONSCRIPWISE
    {
        private BoltAppSettingsWindowsPositionNETPOSITIONSCRIPWISEWNDPOSITION WNDPOSITIONField;

        public BoltAppSettingsWindowsPositionNETPOSITIONSCRIPWISEWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.WNDPOSITIONField;
            }
            set
            {
                this.WNDPOSITIONField = value;
            }
        }
    }

    /// <summary>
    /// Whitespace around the number is trimmed when parsing, so an attribute written as Left=" 15 "
    /// loads as 15.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionNETPOSITIONSCRIPWISEWNDPOSITION
    {
        private int LeftField;

        private int TopField;

        private int RightField;

        private int DownField;

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Left
        {
            get
            {
                return this.LeftField;
            }
            set
            {
                this.LeftField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Top
        {
            get
            {
                return this.TopField;
            }
            set
            {
                this.TopField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Right
        {
            get
            {
                return this.RightField;
            }
            set
            {
                this.RightField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Down
        {
            get
            {
                return this.DownField;
            }
            set
            {
                this.DownField = value;
            }
        }
    }

    /// <summary>
    /// Has the same four-attribute shape as the position classes paired with the wrappers, but none
    /// of those wrappers is typed to hold it. Its element name comes from whichever member refers
    /// to it.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionWNDPOSITION
    {
        private int LeftField;

        private int TopField;

        private int RightField;

        private int DownField;

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Left
        {
            get
            {
                return this.LeftField;
            }
            set
            {
                this.LeftField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Top
        {
            get
            {
                return this.TopField;
            }
            set
            {
                this.TopField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Right
        {
            get
            {
                return this.RightField;
            }
            set
            {
                this.RightField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Down
        {
            get
            {
                return this.DownField;
            }
            set
            {
                this.DownField = value;
            }
        }
    }

    /// <summary>
    /// Separate from the NETPOSITIONSCRIPWISE wrapper even though both hold one WNDPOSITION. Each
    /// stores its own four values, and changing one leaves the other untouched.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionNETPOSITIONSCRIPWISEDETAILS
    {
        private BoltAppSettingsWindowsPositionNETPOSITIONSCRIPWISEDETAILSWNDPOSITION WNDPOSITIONField;

        public BoltAppSettingsWindowsPositionNETPOSITIONSCRIPWISEDETAILSWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.WNDPOSITIONField;
            }
            set
            {
                this.WNDPOSITIONField = value;
            }
        }
    }

    /// <summary>
    /// A leading sign is accepted when parsing. Left="+8" loads as 8, and Left="-8" loads as -8 and
    /// is kept as is.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionNETPOSITIONSCRIPWISEDETAILSWNDPOSITION
    {
        private int LeftField;

        private int TopField;

        private int RightField;

        private int DownField;

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Left
        {
            get
            {
                return this.LeftField;
            }
            set
            {
                this.LeftField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Top
        {
            get
            {
                return this.TopField;
            }
            set
            {
                this.TopField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Right
        {
            get
            {
                return this.RightField;
            }
            set
            {
                this.RightField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Down
        {
            get
            {
                return this.DownField;
            }
            set
            {
                this.DownField = value;
            }
        }
    }

    /// <summary>
    /// A distinct type from NETPOSITIONCLIENTWISE, so one position object cannot be passed to both
    /// wrappers' setters. Each wrapper needs an instance of its own position class.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionNETPOSITIONCLIENTWISEDETAILS
    {
        private BoltAppSettingsWindowsPositionNETPOSITIONCLIENTWISEDETAILSWNDPOSITION WNDPOSITIONField;

        public BoltAppSettingsWindowsPositionNETPOSITIONCLIENTWISEDETAILSWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.WNDPOSITIONField;
            }
            set
            {
                this.WNDPOSITIONField = value;
            }
        }
    }

    /// <summary>
    /// These setters keep values in memory only and write nothing themselves. A change reaches the
    /// file only when the owning object is serialized afterwards.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionNETPOSITIONCLIENTWISEDETAILSWNDPOSITION
    {
        private int LeftField;

        private int TopField;

        private int RightField;

        private int DownField;

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Left
        {
            get
            {
                return this.LeftField;
            }
            set
            {
                this.LeftField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Top
        {
            get
            {
                return this.TopField;
            }
            set
            {
                this.TopField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Right
        {
            get
            {
                return this.RightField;
            }
            set
            {
                this.RightField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Down
        {
            get
            {
                return this.DownField;
            }
            set
            {
                this.DownField = value;
            }
        }
    }

    /// <summary>
    /// When default-constructed, this wrapper has WNDPOSITION set to null. A caller that wants to
    /// set Left or any other value must first assign a new BasketProfileWNDPOSITION, or the member
    /// access throws NullReferenceException.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionBasketProfile
    {
        private BoltAppSettingsWindowsPositionBasketProfileWNDPOSITION WNDPOSITIONField;

        public BoltAppSettingsWindowsPositionBasketProfileWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.WNDPOSITIONField;
            }
            set
            {
                this.WNDPOSITIONField = value;
            }
        }
    }

    /// <summary>
    /// Changing any property type here from int changes both how the saved attribute is parsed and
    /// how it is formatted. A double property would accept 12.5, which currently makes reading
    /// fail.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionBasketProfileWNDPOSITION
    {
        private int LeftField;

        private int TopField;

        private int RightField;

        private int DownField;

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Left
        {
            get
            {
                return this.LeftField;
            }
            set
            {
                this.LeftField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Top
        {
            get
            {
                return this.TopField;
            }
            set
            {
                this.TopField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Right
        {
            get
            {
                return this.RightField;
            }
            set
            {
                this.RightField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Down
        {
            get
            {
                return this.DownField;
            }
            set
            {
                this.DownField = value;
            }
        }
    }

    /// <summary>
    /// Adds one level of nesting over the bare position type. The XML for this entry is the
    /// holder's element containing &lt;WNDPOSITION ... /&gt;, not the four attributes placed on the
    /// holder itself.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionBasketEntry
    {
        private BoltAppSettingsWindowsPositionBasketEntryWNDPOSITION WNDPOSITIONField;

        public BoltAppSettingsWindowsPositionBasketEntryWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.WNDPOSITIONField;
            }
            set
            {
                this.WNDPOSITIONField = value;
            }
        }
    }

    /// <summary>
    /// The getters return exactly the stored numbers. None of them scales, offsets or adjusts the
    /// value in any way.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionBasketEntryWNDPOSITION
    {
        private int LeftField;

        private int TopField;

        private int RightField;

        private int DownField;

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Left
        {
            get
            {
                return this.LeftField;
            }
            set
            {
                this.LeftField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Top
        {
            get
            {
                return this.TopField;
            }
            set
            {
                this.TopField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Right
        {
            get
            {
                return this.RightField;
            }
            set
            {
                this.RightField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Down
        {
            get
            {
                return this.DownField;
            }
            set
            {
                this.DownField = value;
            }
        }
    }

    /// <summary>
    /// Element names must match case exactly. A child spelled WndPosition is treated as unknown,
    /// and the WNDPOSITION property stays null.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionCPosition
    {
        private BoltAppSettingsWindowsPositionCPositionWNDPOSITION WNDPOSITIONField;

        public BoltAppSettingsWindowsPositionCPositionWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.WNDPOSITIONField;
            }
            set
            {
                this.WNDPOSITIONField = value;
            }
        }
    }

    /// <summary>
    /// Int attributes are always written, because there is no Specified flag or DefaultValue to
    /// suppress them. A fresh instance therefore serializes as Left="0" Top="0" Right="0" Down="0".
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionCPositionWNDPOSITION
    {
        private int LeftField;

        private int TopField;

        private int RightField;

        private int DownField;

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Left
        {
            get
            {
                return this.LeftField;
            }
            set
            {
                this.LeftField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Top
        {
            get
            {
                return this.TopField;
            }
            set
            {
                this.TopField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Right
        {
            get
            {
                return this.RightField;
            }
            set
            {
                this.RightField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Down
        {
            get
            {
                return this.DownField;
            }
            set
            {
                this.DownField = value;
            }
        }
    }

    /// <summary>
    /// The accessors do nothing beyond the field access. Any logic added to them would also run
    /// during reading, because XmlSerializer fills objects through these setters.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionDlgOddGrab
    {
        private BoltAppSettingsWindowsPositionDlgOddGrabWNDPOSITION WNDPOSITIONField;

        public BoltAppSettingsWindowsPositionDlgOddGrabWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.WNDPOSITIONField;
            }
            set
            {
                this.WNDPOSITIONField = value;
            }
        }
    }

    /// <summary>
    /// A position object maps only to attributes. Any inner text or child elements in the saved
    /// element are ignored when reading.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionDlgOddGrabWNDPOSITION
    {
        private int LeftField;

        private int TopField;

        private int RightField;

        private int DownField;

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Left
        {
            get
            {
                return this.LeftField;
            }
            set
            {
                this.LeftField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Top
        {
            get
            {
                return this.TopField;
            }
            set
            {
                this.TopField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Right
        {
            get
            {
                return this.RightField;
            }
            set
            {
                this.RightField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Down
        {
            get
            {
                return this.DownField;
            }
            set
            {
                this.DownField = value;
            }
        }
    }

    /// <summary>
    /// During reading, XmlSerializer creates this wrapper first. It assigns WNDPOSITION only after
    /// the child element has been read in full, attributes included.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionAUCBATCHENTRY
    {
        private BoltAppSettingsWindowsPositionAUCBATCHENTRYWNDPOSITION WNDPOSITIONField;

        public BoltAppSettingsWindowsPositionAUCBATCHENTRYWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.WNDPOSITIONField;
            }
            set
            {
                this.WNDPOSITIONField = value;
            }
        }
    }

    /// <summary>
    /// An empty value such as Left="" is not treated as 0. The int parser rejects it, and the whole
    /// read fails.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionAUCBATCHENTRYWNDPOSITION
    {
        private int LeftField;

        private int TopField;

        private int RightField;

        private int DownField;

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Left
        {
            get
            {
                return this.LeftField;
            }
            set
            {
                this.LeftField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Top
        {
            get
            {
                return this.TopField;
            }
            set
            {
                this.TopField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Right
        {
            get
            {
                return this.RightField;
            }
            set
            {
                this.RightField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Down
        {
            get
            {
                return this.DownField;
            }
            set
            {
                this.DownField = value;
            }
        }
    }

    /// <summary>
    /// A wrapper whose WNDPOSITION is set always writes the child element, even when all four
    /// values are 0. On reading, an all-zero entry gives an object, while an absent entry gives
    /// null.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionPENDAUCOFF
    {
        private BoltAppSettingsWindowsPositionPENDAUCOFFWNDPOSITION WNDPOSITIONField;

        public BoltAppSettingsWindowsPositionPENDAUCOFFWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.WNDPOSITIONField;
            }
            set
            {
                this.WNDPOSITIONField = value;
            }
        }
    }

    /// <summary>
    /// Text such as 0x10 is rejected by the int parser, so only decimal digits with an optional
    /// sign load into these properties.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionPENDAUCOFFWNDPOSITION
    {
        private int LeftField;

        private int TopField;

        private int RightField;

        private int DownField;

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Left
        {
            get
            {
                return this.LeftField;
            }
            set
            {
                this.LeftField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Top
        {
            get
            {
                return this.TopField;
            }
            set
            {
                this.TopField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Right
        {
            get
            {
                return this.RightField;
            }
            set
            {
                this.RightField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Down
        {
            get
            {
                return this.DownField;
            }
            set
            {
                this.DownField = value;
            }
        }
    }

    /// <summary>
    /// The setter can replace the position object at any time. References to the old object held
    /// elsewhere still point to it but no longer affect what this wrapper writes.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionOFFERENTRY
    {
        private BoltAppSettingsWindowsPositionOFFERENTRYWNDPOSITION WNDPOSITIONField;

        public BoltAppSettingsWindowsPositionOFFERENTRYWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.WNDPOSITIONField;
            }
            set
            {
                this.WNDPOSITIONField = value;
            }
        }
    }

    /// <summary>
    /// Equality is by reference, since the class overrides neither Equals nor GetHashCode. Two
    /// instances holding the same four numbers do not compare equal.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionOFFERENTRYWNDPOSITION
    {
        private int LeftField;

        private int TopField;

        private int RightField;

        private int DownField;

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Left
        {
            get
            {
                return this.LeftField;
            }
            set
            {
                this.LeftField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Top
        {
            get
            {
                return this.TopField;
            }
            set
            {
                this.TopField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Right
        {
            get
            {
                return this.RightField;
            }
            set
            {
                this.RightField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Down
        {
            get
            {
                return this.DownField;
            }
            set
            {
                this.DownField = value;
            }
        }
    }

    /// <summary>
    /// Follows the same wrapper pattern: one public read-write WNDPOSITION property backed by one
    /// private field and bound to a child element of that name.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionScripHelp
    {
        private BoltAppSettingsWindowsPositionScripHelpWNDPOSITION WNDPOSITIONField;

        public BoltAppSettingsWindowsPositionScripHelpWNDPOSITION WNDPOSITION
        {
            get
            {
                return this.WNDPOSITIONField;
            }
            set
            {
                this.WNDPOSITIONField = value;
            }
        }
    }

    /// <summary>
    /// Down is a plain stored value with no relation to Top enforced. For example, Top = 700 with
    /// Down = 100 is stored and written exactly as given.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionScripHelpWNDPOSITION
    {
        private int LeftField;

        private int TopField;

        private int RightField;

        private int DownField;

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Left
        {
            get
            {
                return this.LeftField;
            }
            set
            {
                this.LeftField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Top
        {
            get
            {
                return this.TopField;
            }
            set
            {
                this.TopField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Right
        {
            get
            {
                return this.RightField;
            }
            set
            {
                this.RightField = value;
            }
        }

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int Down
        {
            get
            {
                return this.DownField;
            }
            set
            {
                this.DownField = value;
            }
        }
    }
}
