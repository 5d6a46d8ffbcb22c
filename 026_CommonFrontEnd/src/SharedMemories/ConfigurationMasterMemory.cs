using CommonFrontEnd.Controller;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Xml.Serialization;

namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// The gateway's message definitions and the saved window settings. The definitions are read
    /// once from Messages.xml in the working folder: each message goes, by its Type, into the
    /// requests, replies, unsolicited messages (UMS) or repeating groups, keyed by its code.
    /// </summary>
    public static class ConfigurationMasterMemory
    {
        public static ConcurrentDictionary<string, object> ConfigurationDict = new ConcurrentDictionary<string, object>();

        public static Dictionary<long, SenderControllerModel.MessagesMessage> RequestDict = new Dictionary<long, SenderControllerModel.MessagesMessage>();
        public static Dictionary<long, SenderControllerModel.MessagesMessage> ReplyDict = new Dictionary<long, SenderControllerModel.MessagesMessage>();
        public static Dictionary<long, SenderControllerModel.MessagesMessage> UmsDict = new Dictionary<long, SenderControllerModel.MessagesMessage>();
        public static Dictionary<long, SenderControllerModel.MessagesMessage> RepeatDict = new Dictionary<long, SenderControllerModel.MessagesMessage>();

        public static string MessagesFile = Path.Combine(Environment.CurrentDirectory, "Messages.xml");

        static ConfigurationMasterMemory()
        {
            if (File.Exists(MessagesFile))
                LoadMessages(MessagesFile);
        }

        /// <summary>
        /// Reads the message definitions of a file into the four dictionaries.
        /// </summary>
        public static void LoadMessages(string path)
        {
            SenderControllerModel model;
            using (StreamReader reader = new StreamReader(path))
                model = (SenderControllerModel)new XmlSerializer(typeof(SenderControllerModel)).Deserialize(reader);
            foreach (SenderControllerModel.MessagesMessage message in model.Message ?? new SenderControllerModel.MessagesMessage[0])
            {
                if (message.Items == null)
                    message.Items = new SenderControllerModel.MessagesMessageItems[0];
                switch ((message.Type ?? string.Empty).ToUpperInvariant())
                {
                    case "REQUEST": RequestDict[message.Number] = message; break;
                    case "REPLY": ReplyDict[message.Number] = message; break;
                    case "UMS": UmsDict[message.Number] = message; break;
                    case "REPEAT": RepeatDict[message.Number] = message; break;
                }
            }
        }
    }
}
