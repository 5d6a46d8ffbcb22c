/*
 * Maps saved window positions to and from XML through XmlSerializer. Each outer class stands for
 * one window's entry and holds a single WNDPOSITION child element. The inner class carries four
 * integer attributes: Left, Top, Right and Down. Element and attribute names come from the
 * property names, not from the long class names, so renaming a property stops it matching saved
 * files and leaves its value at the default. Reading builds each object with the implicit
 * parameterless constructor and fills it through the public setters. Writing reads the getters the
 * same way.
 */
using System.Xml.Serialization;

namespace CommonFrontEnd.Model
{
    // The saved rectangles of the windows that BoltAppSettingsWindowsPosition names and that the
    // other files do not hold; each has the shape of the BATCHORDER entry.

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionADMINTRADEVIEW
    {
        /// <summary>
        /// Read from and written to a child element named WNDPOSITION. When the entry has no such
        /// element, this stays null, and reading Left through it then throws
        /// NullReferenceException.
        /// </summary>
        public BoltAppSettingsWindowsPositionADMINTRADEVIEWWNDPOSITION WNDPOSITION { get; set; }
    }

    /// <summary>
    /// AnonymousType keeps this class out of a generated schema as a named type, so the XML depends
    /// only on the WNDPOSITION element and its attribute names.
    /// </summary>
    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionADMINTRADEVIEWWNDPOSITION
    {
        /// <summary>
        /// XmlAttribute makes Left an attribute of WNDPOSITION rather than a child element. A
        /// missing Left attribute leaves it 0, the int default.
        /// </summary>
        [XmlAttribute]
        public int Left { get; set; }

        /// <summary>
        /// The text is parsed with invariant culture rules, so regional settings do not change it.
        /// Top=" 25 " reads as 25, while Top="25.0" cannot be read.
        /// </summary>
        [XmlAttribute]
        public int Top { get; set; }

        /// <summary>
        /// A value past Int32's range, such as 3000000000, cannot be read. It makes the whole
        /// Deserialize call throw InvalidOperationException, not just this property.
        /// </summary>
        [XmlAttribute]
        public int Right { get; set; }

        /// <summary>
        /// Attribute names match case-sensitively, so an attribute written as down or Bottom is
        /// skipped as an unknown node and Down stays 0.
        /// </summary>
        [XmlAttribute]
        public int Down { get; set; }
    }

    /// <summary>
    /// The outer classes differ only in their own WNDPOSITION type. One window's position object
    /// therefore cannot be assigned to another window's property, even with the same four values.
    /// </summary>
    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionAdvFontScripDetails
    {
        /// <summary>
        /// Setting this to null before writing leaves the WNDPOSITION element out of the output,
        /// because XmlSerializer omits null reference properties by default.
        /// </summary>
        public BoltAppSettingsWindowsPositionAdvFontScripDetailsWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionAdvFontScripDetailsWNDPOSITION
    {
        /// <summary>
        /// Writing puts the value out as a plain integer: Left=-8 becomes Left="-8", and negative
        /// values read back unchanged.
        /// </summary>
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        /// <summary>
        /// Nothing ties Right to Left here; a Right smaller than Left is read and written as given.
        /// </summary>
        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    /// <summary>
    /// If a constructor with parameters is added here, a public parameterless one must stay as
    /// well. Without it, XmlSerializer cannot build the class and creating the serializer fails.
    /// </summary>
    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionAdvScripDetails
    {
        /// <summary>
        /// The setter must stay public. XmlSerializer skips a property without a public getter and
        /// setter, so a private setter would drop WNDPOSITION from both reading and writing.
        /// </summary>
        public BoltAppSettingsWindowsPositionAdvScripDetailsWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionAdvScripDetailsWNDPOSITION
    {
        /// <summary>
        /// Worked example: &lt;WNDPOSITION Left="10" Top="20" Right="410" Down="320" /&gt; gives
        /// Left 10, Top 20, Right 410 and Down 320, whatever order the attributes appear in.
        /// </summary>
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionAlert
    {
        /// <summary>
        /// An empty &lt;WNDPOSITION /&gt; element still creates this object, with all four values
        /// 0. Only a missing element leaves the property null.
        /// </summary>
        public BoltAppSettingsWindowsPositionAlertWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionAlertWNDPOSITION
    {
        /// <summary>
        /// Unknown attributes beside these four, such as Width, are skipped when reading and are
        /// lost on the next write.
        /// </summary>
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionBSEDATA
    {
        /// <summary>
        /// This pair has no shared base class, so changing its properties changes only this
        /// window's entry.
        /// </summary>
        public BoltAppSettingsWindowsPositionBSEDATAWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionBSEDATAWNDPOSITION
    {
        /// <summary>
        /// A leading plus sign is accepted: Left="+5" reads as 5.
        /// </summary>
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionBulkPriceWindow
    {
        /// <summary>
        /// The name of the element that holds this entry comes from whichever property refers to
        /// this class, not from the class itself.
        /// </summary>
        public BoltAppSettingsWindowsPositionBulkPriceWindowWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionBulkPriceWindowWNDPOSITION
    {
        /// <summary>
        /// Thousands separators are not accepted: Left="1,200" cannot be read and fails the whole
        /// read.
        /// </summary>
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionCLIENTWARNING
    {
        public BoltAppSettingsWindowsPositionCLIENTWARNINGWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionCLIENTWARNINGWNDPOSITION
    {
        /// <summary>
        /// Zero is still written out, as Left="0", since no DefaultValue attribute tells the
        /// serializer to omit it.
        /// </summary>
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionCOLUMNPROFILE
    {
        public BoltAppSettingsWindowsPositionCOLUMNPROFILEWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionCOLUMNPROFILEWNDPOSITION
    {
        /// <summary>
        /// A new attribute property added to these four stays compatible with older files: where
        /// the attribute is absent, it reads as 0.
        /// </summary>
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionCONFIGURATIONSETTINGS
    {
        public BoltAppSettingsWindowsPositionCONFIGURATIONSETTINGSWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionCONFIGURATIONSETTINGSWNDPOSITION
    {
        /// <summary>
        /// Leading zeros are accepted: Left="007" reads as 7 and is written back as "7".
        /// </summary>
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionCUSTCOLSAVE
    {
        public BoltAppSettingsWindowsPositionCUSTCOLSAVEWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionCUSTCOLSAVEWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionClassicTouchLine
    {
        /// <summary>
        /// Renaming this property, even only its case such as WndPosition, makes existing files'
        /// WNDPOSITION elements unmatched, so the property reads as null.
        /// </summary>
        public BoltAppSettingsWindowsPositionClassicTouchLineWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionClassicTouchLineWNDPOSITION
    {
        /// <summary>
        /// These attributes cannot become int? to mean "no value". XmlSerializer rejects nullable
        /// value types marked XmlAttribute, so an unset position can only show as 0.
        /// </summary>
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionClientProfile
    {
        public BoltAppSettingsWindowsPositionClientProfileWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionClientProfileWNDPOSITION
    {
        /// <summary>
        /// Exponent forms such as Left="1e3" are not accepted as integers and fail the read.
        /// </summary>
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionCommMsgWindow
    {
        public BoltAppSettingsWindowsPositionCommMsgWindowWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionCommMsgWindowWNDPOSITION
    {
        /// <summary>
        /// If one of these properties is removed, its attribute in saved files is skipped on
        /// reading and disappears on the next write.
        /// </summary>
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionExecutedOrders
    {
        public BoltAppSettingsWindowsPositionExecutedOrdersWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionExecutedOrdersWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionFASTOECONFIG
    {
        public BoltAppSettingsWindowsPositionFASTOECONFIGWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionFASTOECONFIGWNDPOSITION
    {
        /// <summary>
        /// An empty attribute value, Left="", cannot be parsed as an integer and makes the read
        /// throw.
        /// </summary>
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionFastOrderEntry
    {
        public BoltAppSettingsWindowsPositionFastOrderEntryWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionFastOrderEntryWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionIndex
    {
        public BoltAppSettingsWindowsPositionIndexWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionIndexWNDPOSITION
    {
        /// <summary>
        /// The only limit on these values is Int32's range; no clamping or ordering check happens
        /// during reading or writing.
        /// </summary>
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionKEYWARNING
    {
        public BoltAppSettingsWindowsPositionKEYWARNINGWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionKEYWARNINGWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionMPosition
    {
        public BoltAppSettingsWindowsPositionMPositionWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionMPositionWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionMSGAFTERLOGIN
    {
        public BoltAppSettingsWindowsPositionMSGAFTERLOGINWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionMSGAFTERLOGINWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionNCATEGORY
    {
        public BoltAppSettingsWindowsPositionNCATEGORYWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionNCATEGORYWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionNEWSCRIPPROFILE
    {
        public BoltAppSettingsWindowsPositionNEWSCRIPPROFILEWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionNEWSCRIPPROFILEWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionNEWSTOPLOSS
    {
        public BoltAppSettingsWindowsPositionNEWSTOPLOSSWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionNEWSTOPLOSSWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionNPDETAILS
    {
        public BoltAppSettingsWindowsPositionNPDETAILSWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionNPDETAILSWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionONLINETRADEFEED
    {
        public BoltAppSettingsWindowsPositionONLINETRADEFEEDWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionONLINETRADEFEEDWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionOUP
    {
        public BoltAppSettingsWindowsPositionOUPWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionOUPWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionOpenInterest
    {
        public BoltAppSettingsWindowsPositionOpenInterestWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionOpenInterestWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionOrderEntry
    {
        public BoltAppSettingsWindowsPositionOrderEntryWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionOrderEntryWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionPendingOrders
    {
        public BoltAppSettingsWindowsPositionPendingOrdersWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionPendingOrdersWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionQUOTEMAKER
    {
        public BoltAppSettingsWindowsPositionQUOTEMAKERWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionQUOTEMAKERWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionRetSLOrders
    {
        public BoltAppSettingsWindowsPositionRetSLOrdersWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionRetSLOrdersWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionReturnedOrders
    {
        public BoltAppSettingsWindowsPositionReturnedOrdersWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionReturnedOrdersWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionSMTPEmailProfiling
    {
        public BoltAppSettingsWindowsPositionSMTPEmailProfilingWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionSMTPEmailProfilingWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionSOrderEntry
    {
        public BoltAppSettingsWindowsPositionSOrderEntryWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionSOrderEntryWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionScripDetails
    {
        /// <summary>
        /// The shape is shared with the other entries only by copying. A change meant for every
        /// window's four attributes has to be made in each WNDPOSITION class.
        /// </summary>
        public BoltAppSettingsWindowsPositionScripDetailsWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionScripDetailsWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionScrpHelpCorpAction
    {
        public BoltAppSettingsWindowsPositionScrpHelpCorpActionWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionScrpHelpCorpActionWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionSession
    {
        public BoltAppSettingsWindowsPositionSessionWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionSessionWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionTradesInfo
    {
        public BoltAppSettingsWindowsPositionTradesInfoWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionTradesInfoWNDPOSITION
    {
        /// <summary>
        /// These classes have to stay public. Making one internal makes creating the serializer for
        /// the settings fail with InvalidOperationException.
        /// </summary>
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionTrdWarn
    {
        public BoltAppSettingsWindowsPositionTrdWarnWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionTrdWarnWNDPOSITION
    {
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionWINDOWINFO
    {
        public BoltAppSettingsWindowsPositionWINDOWINFOWNDPOSITION WNDPOSITION { get; set; }
    }

    [XmlType(AnonymousType = true)]
    public class BoltAppSettingsWindowsPositionWINDOWINFOWNDPOSITION
    {
        /// <summary>
        /// Each read builds new objects, so a position object kept from an earlier read does not
        /// change when the file is read again.
        /// </summary>
        [XmlAttribute]
        public int Left { get; set; }

        [XmlAttribute]
        public int Top { get; set; }

        [XmlAttribute]
        public int Right { get; set; }

        [XmlAttribute]
        public int Down { get; set; }
    }
}
