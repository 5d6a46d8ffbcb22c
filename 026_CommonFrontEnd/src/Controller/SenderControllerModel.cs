using System.Xml.Serialization;

namespace CommonFrontEnd.Controller
{
    /// <summary>
    /// The gateway's message definitions (Messages.xml): for each message its code, the class that
    /// carries it and its fields in wire order.
    /// </summary>
    [XmlRoot("Messages")]
    public class SenderControllerModel
    {
        [XmlElement("Message")]
        public MessagesMessage[] Message { get; set; }

        public class MessagesMessage
        {
            [XmlAttribute] public int Number { get; set; }
            [XmlAttribute] public string Name { get; set; }
            [XmlAttribute] public string ClassName { get; set; }
            /// <summary>Request, Reply, UMS or Repeat.</summary>
            [XmlAttribute] public string Type { get; set; }
            [XmlElement("Item")] public MessagesMessageItems[] Items { get; set; }
        }

        public class MessagesMessageItems
        {
            [XmlAttribute] public string Name { get; set; }
            /// <summary>The field's type (int, short, long, string, ...) or, for a repeating group, its class.</summary>
            [XmlAttribute] public string Type { get; set; }
            [XmlAttribute] public int Length { get; set; }
            [XmlAttribute] public int Position { get; set; }
            [XmlAttribute] public string Source { get; set; }
            [XmlAttribute] public string MappedProperty { get; set; }
            /// <summary>"Repeat" for a repeating group.</summary>
            [XmlAttribute] public string Classification { get; set; }
        }
    }
}
