/*
 * Turns one raw message buffer into a line of name=value text and appends it to a dated log file.
 * ConvertInstMsgtype reads a 12-byte header (dto flag, packet length, message type) and looks up
 * the message layout and cached property list by request kind and dto. It then walks the layout's
 * fields, reading each from the buffer at a running offset according to its declared type. A
 * repeating-group field flushes the text so far as one line, starts a new line with the same
 * header columns, and reads the group's fields once per package. WriteCSV chooses the file from
 * the date and separator, and keeps one static writer open across calls while that file path stays
 * the same.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.SharedMemories;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Windows.Threading;
using System.Windows;
using CommonFrontEnd.Controller;
using System.IO;
using System.Reflection;
using System.Runtime.InteropServices;

using Microsoft.Win32;

using System.Diagnostics;

using System.ServiceProcess;
namespace CommonFrontEnd.ViewModel
{
    public sealed partial class MainWindowVM : BaseViewModel
    {
        #region DLL Import


        #endregion DLL Import

        #region methods

        //convert inst msgs to usable csv
        public static void ConvertInstMsgtype(byte[] arr, Int16 ReqType, string seperator, string FilePath,string time)
        {
            // Any exception from a lookup, a buffer read or the file write ends the method in the
            // catch below. Lines already flushed by a repeating group stay in the file, but the
            // text pending at that point is not written.
            try
            {
                StringBuilder output = new StringBuilder();
                SenderControllerModel.MessagesMessage CurrentMessage = null;
                SenderControllerModel.MessagesMessage PreviousMessage = null;
                string eName = string.Empty;
                // Encr starts as the default All.Encryption. Only the 4041 and 4042 cases below
                // change it before it is used to build the activity name.
                string Encr = All.Encryption;
                // MessageIndex is the read cursor into arr. SeqNo and RepSeqNo only record whether
                // a field's mapped property exists in the cached property list.
                int MessageIndex = 0, SeqNo = 0, RepSeqNo = 0;
                int NoOfpackage = 0;

                // Header layout: bytes 0-3 hold dto, 4-7 the packet length and 8-11 the message
                // type, so field data begins at offset 12. BitConverter reads in machine byte
                // order.
                int dto = BitConverter.ToInt32(arr, 0);
                int Packetlen = BitConverter.ToInt32(arr, 4);
                int msgtype = BitConverter.ToInt32(arr, 8);
                // Every output line starts with the same columns: time, source, message code,
                // activity and packet length. The repeating-group branch rebuilds these columns
                // for the lines it starts.
                output.Append(All.time + time + seperator);
                // The source column depends on ReqType, and when ReqType is 0 also on dto: a dto
                // of 0 labels the message InTrad and any other value labels it OutTrad.
                if (ReqType == 1)
                    output.Append(All.Source + All.LogTrad + seperator);
                else if (ReqType == 0)
                {
                    if (dto == 0)
                        output.Append(All.Source + All.InTrad + seperator);
                    else
                        output.Append(All.Source + All.OutTrad + seperator);
                }
                output.Append(All.MsgCode + msgtype.ToString() + seperator);
                // The layout dictionary is chosen the same way: RequestDict for ReqType 1, UmsDict
                // or ReplyDict for ReqType 0 depending on dto, and RepeatDict for ReqType 4 or 5.
                // If the type is not a key, CurrentMessage stays null.
                if (ReqType == 1)
                {
                    if (ConfigurationMasterMemory.RequestDict.ContainsKey((long)msgtype))
                        CurrentMessage = ConfigurationMasterMemory.RequestDict[(long)msgtype];
                }
                else if (ReqType == 0)
                {
                    if (dto == 0)
                    {
                        if (ConfigurationMasterMemory.UmsDict.ContainsKey((long)msgtype))
                            CurrentMessage = ConfigurationMasterMemory.UmsDict[(long)msgtype];
                    }
                    else
                    {
                        if (ConfigurationMasterMemory.ReplyDict.ContainsKey((long)msgtype))
                            CurrentMessage = ConfigurationMasterMemory.ReplyDict[(long)msgtype];
                    }
                }
                else if (ReqType == 4 || ReqType == 5)
                {
                    if (ConfigurationMasterMemory.RepeatDict.ContainsKey((long)msgtype))
                        CurrentMessage = ConfigurationMasterMemory.RepeatDict[(long)msgtype];
                }

                // For message 4041 with dto 0, a short at offset 58 equal to 1 switches Encr to
                // All.Def. For 4042 with dto 0, the byte at offset 192 is turned into a
                // one-character string by GetEncryption.
                if (CurrentMessage.Number == 4041 && dto == 0)
                {

                    short state = BitConverter.ToInt16(arr, 58);
                    if (state == 1)
                        Encr = All.Def;
                }
                else if (CurrentMessage.Number == 4042 && dto == 0)
                    Encr = GetEncryption(arr[192]);
                
                eName = CommonFunctions.EncryptionLog_ActivityName(CurrentMessage.Number, CurrentMessage.Type, Encr);
                output.Append(All.Activity + eName + seperator);

                output.Append(All.ActivityCode + Packetlen.ToString() + seperator);

                // Skip the 12 header bytes so the first layout field is read from offset 12.
                MessageIndex = 12;
                PropertyInfo[] propertyinfo = null;
                PropertyInfo[] repeatprop = null;


                // PropertyInfoCache holds, per message type, a tuple of property arrays. Item1 is
                // used for ReqType 1, and for ReqType 0 Item3 (dto 0) or Item2 (otherwise). Item5
                // or Item6 (by dto) and Item4 are dictionaries keyed by message name, used for
                // ReqType 4 and 5. An empty or null dictionary leaves propertyinfo null.
                if (ReqType == 1)
                    propertyinfo = MemoryManager.PropertyInfoCache[(long)msgtype].Item1;
                else if (ReqType == 0)
                {
                    if (dto == 0)
                        propertyinfo = MemoryManager.PropertyInfoCache[(long)msgtype].Item3;
                    else
                        propertyinfo = MemoryManager.PropertyInfoCache[(long)msgtype].Item2;
                }

                else if (ReqType == 4)
                {
                    if (dto == 1)
                    {
                        Dictionary<string, PropertyInfo[]> inrepDict = MemoryManager.PropertyInfoCache[(long)msgtype].Item5;

                        if (inrepDict != null && inrepDict.Count > 0)
                        {
                            propertyinfo = inrepDict[CurrentMessage.Name];
                        }
                    }
                    else
                    {
                        Dictionary<string, PropertyInfo[]> outrepDict=MemoryManager.PropertyInfoCache[(long)msgtype].Item6;
                        if (outrepDict != null && outrepDict.Count > 0)
                        {
                            propertyinfo = outrepDict[CurrentMessage.Name];
                        }
                    }
                }
                else if(ReqType==5)
                {
                    Dictionary<string, PropertyInfo[]> reolandRepDict = MemoryManager.PropertyInfoCache[(long)msgtype].Item4;
                    if (reolandRepDict != null && reolandRepDict.Count > 0)
                    {
                        propertyinfo = reolandRepDict[CurrentMessage.Name];
                    }
                }

                //assign value collected from inst msg buffer to each field based on its datatype and length
                foreach (SenderControllerModel.MessagesMessageItems Filed in CurrentMessage.Items)
                {
                    // Only BinaryData and repeating-group fields produce output. A field with any
                    // other Source writes nothing and does not move MessageIndex.
                    switch (Filed.Source)
                    {
                        case All.BinaryData:


                            // A field is emitted only if its MappedProperty names a property in
                            // propertyinfo. When it does not, the field is skipped without
                            // advancing MessageIndex, so the next field is read from the same
                            // offset.
                            SeqNo = Array.IndexOf(propertyinfo, propertyinfo.Where(a => a.Name.Equals(Filed.MappedProperty)).FirstOrDefault());
                            if (SeqNo >= 0)
                            {
                                // Each case appends "Name=value" plus the separator, then advances
                                // MessageIndex by the field's declared Length, not by the number
                                // of bytes actually read. A type with no matching case writes
                                // nothing and leaves the cursor unchanged.
                                switch (Filed.Type.ToLower())
                                {
                                    case All.Char:
                                        Byte[] bytez = new byte[1];

                                        // cnt is capped at 1, so only the first byte is shown as a
                                        // character. For a field of Length 10 at offset 12, one
                                        // character is written and the cursor moves to 22.
                                        int cnt = Filed.Length > bytez.Length ? bytez.Length : Filed.Length;

                                        char[] c = Encoding.ASCII.GetChars(arr, MessageIndex, cnt);



                                        output.Append(Filed.Name + All.EqualTo);
                                        output.Append(c);
                                        output.Append(seperator);
                                        MessageIndex = MessageIndex + Filed.Length;
                                        break;
                                    case All.UChar:

                                        Byte[] bytez1 = new byte[1];

                                        int cnt1 = Filed.Length > bytez1.Length ? bytez1.Length : Filed.Length;

                                        char[] c1 = Encoding.ASCII.GetChars(arr, MessageIndex, cnt1);



                                        output.Append(Filed.Name + All.EqualTo);
                                        output.Append(c1);
                                        output.Append(seperator);
                                        MessageIndex = MessageIndex + Filed.Length;
                                        break;
                                    case All.Int16:

                                        // A Version or ActionCode field is also stored in
                                        // NoOfpackage, which later sets how many times a repeating
                                        // group is read. If neither field appears, NoOfpackage
                                        // stays 0 and no package is read.
                                        if (Filed.Name == All.Version || Filed.Name == All.ActionCode)
                                        {
                                            NoOfpackage = BitConverter.ToInt16(arr, MessageIndex);

                                            output.Append(Filed.Name + All.EqualTo);
                                            output.Append(NoOfpackage);
                                        }
                                        else
                                        {
                                            output.Append(Filed.Name + All.EqualTo);
                                            output.Append(BitConverter.ToInt16(arr, MessageIndex));
                                        }
                                        output.Append(seperator);
                                        // Example: an Int16 at offset 12 with Length 2 reads bytes
                                        // 12-13 and moves the cursor to 14. An Int32 there with
                                        // Length 4 would read bytes 12-15 and move it to 16.
                                        MessageIndex = MessageIndex + Filed.Length;
                                        break;
                                    case All.UInt16:

                                        output.Append(Filed.Name + All.EqualTo);
                                        output.Append(BitConverter.ToUInt16(arr, MessageIndex));
                                        output.Append(seperator);
                                        MessageIndex = MessageIndex + Filed.Length;
                                        break;
                                    case All.Int32:

                                        output.Append(Filed.Name + All.EqualTo);
                                        output.Append(BitConverter.ToInt32(arr, MessageIndex));
                                        output.Append(seperator);
                                        MessageIndex = MessageIndex + Filed.Length;
                                        break;
                                    case All.UInt32:

                                        output.Append(Filed.Name + All.EqualTo);
                                        output.Append(BitConverter.ToUInt32(arr, MessageIndex));
                                        output.Append(seperator);
                                        MessageIndex = MessageIndex + Filed.Length;

                                        break;
                                    case All.Int64:

                                        output.Append(Filed.Name + All.EqualTo);
                                        output.Append(BitConverter.ToInt64(arr, MessageIndex));
                                        output.Append(seperator);
                                        MessageIndex = MessageIndex + Filed.Length;
                                        break;
                                    case All.UInt64:

                                        output.Append(Filed.Name + All.EqualTo);
                                        output.Append(BitConverter.ToUInt64(arr, MessageIndex));
                                        output.Append(seperator);
                                        MessageIndex = MessageIndex + Filed.Length;
                                        break;
                                    // SChar writes the single byte at the cursor as a character
                                    // through GetEncryption, whatever the field's Length.
                                    case All.SChar:

                                        output.Append(Filed.Name + All.EqualTo);
                                        output.Append(GetEncryption(arr[MessageIndex]));
                                        output.Append(seperator);
                                        MessageIndex = MessageIndex + Filed.Length;
                                        break;
                                    case All.UChar2:


                                        output.Append(Filed.Name + All.EqualTo);//EncrTypAuth

                                        // A field named Year (compared in lowercase) stores years
                                        // since 1900 in one byte. A byte of 115 is written as
                                        // 2015. Other UChar2 fields write the byte's numeric
                                        // value.
                                        if (Filed.Name.ToLower().Equals(All.Year))
                                        {
                                            int year = Convert.ToInt32(arr[MessageIndex]) + 1900;
                                            output.Append(year.ToString());
                                        }
                                        else
                                        {
                                            output.Append(arr[MessageIndex].ToString());
                                        }
                                        output.Append(seperator);
                                        MessageIndex = MessageIndex + Filed.Length;
                                        break;
                                    case All.UChar3:
                                        // SkipChars, Signature and Rsvd fields write only the
                                        // numeric value of their first byte, but the cursor still
                                        // moves past the whole Length.
                                        if (Filed.Name.ToLower().Equals(All.SkipChars) || Filed.Name.ToLower().Equals(All.Signature) || Filed.Name.ToLower().Equals(All.Rsvd))
                                        {
                                            output.Append(Filed.Name + All.EqualTo);//EncrTypAuth
                                            output.Append(arr[MessageIndex].ToString());
                                            output.Append(seperator);
                                            MessageIndex = MessageIndex + Filed.Length;
                                        }

                                        else
                                        {
                                            output.Append(Filed.Name + All.EqualTo);

                                            // Other UChar3 fields are read as ASCII text of the
                                            // full Length, with All.rn sequences removed so the
                                            // value does not break the line.
                                            string str = Encoding.ASCII.GetString(arr, MessageIndex, (Int32)Filed.Length);
                                            str = str.Replace(All.rn, string.Empty);

                                            // A Password field's text is replaced by an empty
                                            // string, so only "Password=" and the separator reach
                                            // the file.
                                            if (Filed.Name == All.Password)
                                            {
                                                str = str.Replace(str, string.Empty);

                                            }
                                            output.Append(str);
                                            output.Append(seperator);
                                            MessageIndex = MessageIndex + Filed.Length;
                                        }
                                        break;
                                }
                            }
                            break;
                        case All.RepeatingGroup:
                        case All.RepeatingGrp:
                            // A repeating group ends the current line. The text built so far is
                            // written as one line, and a fresh builder starts a new line carrying
                            // the time and the header columns again.
                            WriteCSV(output, FilePath, seperator);
                            output = new StringBuilder();
                            output.Append(All.time + time + seperator);
                            // The group's property list comes from Item6 when dto is 0 and from
                            // Item5 otherwise, looked up by the group field's name. The source
                            // column is appended only when that lookup succeeds.
                            if (dto == 0)
                            {
                                Dictionary<string, PropertyInfo[]> outrepDict = MemoryManager.PropertyInfoCache[(long)msgtype].Item6;
                                if (outrepDict != null && outrepDict.Count > 0 && outrepDict.ContainsKey(Filed.Name))
                                {
                                    repeatprop = outrepDict[Filed.Name];
                                    output.Append(All.Source + All.InTrad + seperator);
                                }
                            }
                            else
                            {
                                Dictionary<string, PropertyInfo[]> inrepDict = MemoryManager.PropertyInfoCache[(long)msgtype].Item5;
                                if (inrepDict != null && inrepDict.Count > 0 && inrepDict.ContainsKey(Filed.Name))
                                {
                                    repeatprop = inrepDict[Filed.Name];
                                    output.Append(All.Source + All.OutTrad + seperator);
                                }
                            }
                            output.Append(All.MsgCode + msgtype.ToString() + seperator);
                            eName = CommonFunctions.EncryptionLog_ActivityName(CurrentMessage.Number, CurrentMessage.Type, Encr);
                            output.Append(All.Activity + eName + seperator);
                            output.Append(All.ActivityCode + Packetlen.ToString() + seperator);
                            // PreviousMessage is the RepeatDict layout for this message type. Its
                            // items describe the fields that make up one package.
                            if (ConfigurationMasterMemory.RepeatDict.ContainsKey((long)msgtype))
                                PreviousMessage = ConfigurationMasterMemory.RepeatDict[(long)msgtype];

                            Type messageType = MemoryManager.MessageTypes[CurrentMessage.Name];
                            object messageObject = Activator.CreateInstance(messageType);

                            // Packages are read in sequence from the current cursor, so group data
                            // must follow the fields already read in the buffer.
                            if (NoOfpackage >= 0)
                            {
                                int position = Filed.Position;
                                int repeatCount = ConfigurationMasterMemory.RepeatDict[(long)msgtype].Items.Count();
                                for (int pkg = 0; pkg < NoOfpackage; pkg++)
                                {
                                    // lay out the positions of the repeating group fields for this package
                                    for (int idx = 0; idx < repeatCount; idx++)
                                    {
                                        // The Position values are written into the shared
                                        // RepeatDict items and carry on across packages. With
                                        // Filed.Position 100 and item lengths 4 and 2, package 0
                                        // sets 100 and 104, and package 1 sets 106 and 110.
                                        // Reading itself still uses MessageIndex.
                                        ConfigurationMasterMemory.RepeatDict[(long)msgtype].Items[idx].Position = position;
                                        position = position + ConfigurationMasterMemory.RepeatDict[(long)msgtype].Items[idx].Length;
                                    }

                                    foreach (SenderControllerModel.MessagesMessageItems RepFiled in PreviousMessage.Items)
                                    {
                                        // As in the main loop, only BinaryData items whose mapped
                                        // property appears in repeatprop are read. Skipped items
                                        // do not move the cursor.
                                        if (RepFiled.Source != All.BinaryData)
                                            continue;

                                        RepSeqNo = Array.IndexOf(repeatprop, repeatprop.Where(a => a.Name.Equals(RepFiled.MappedProperty)).FirstOrDefault());
                                        if (RepSeqNo < 0)
                                            continue;

                                        // The per-type handling matches the main loop's cases.
                                        // Each package's values are appended to the same line, one
                                        // after another.
                                        switch (RepFiled.Type.ToLower())
                                        {
                                            case All.Char:
                                                Byte[] repBytez = new byte[1];

                                                int repCnt = RepFiled.Length > repBytez.Length ? repBytez.Length : RepFiled.Length;

                                                char[] repC = Encoding.ASCII.GetChars(arr, MessageIndex, repCnt);

                                                output.Append(RepFiled.Name + All.EqualTo);
                                                output.Append(repC);
                                                output.Append(seperator);
                                                MessageIndex = MessageIndex + RepFiled.Length;
                                                break;
                                            case All.UChar:
                                                Byte[] repBytez1 = new byte[1];

                                                int repCnt1 = RepFiled.Length > repBytez1.Length ? repBytez1.Length : RepFiled.Length;

                                                char[] repC1 = Encoding.ASCII.GetChars(arr, MessageIndex, repCnt1);

                                                output.Append(RepFiled.Name + All.EqualTo);
                                                output.Append(repC1);
                                                output.Append(seperator);
                                                MessageIndex = MessageIndex + RepFiled.Length;
                                                break;
                                            case All.Int16:
                                                output.Append(RepFiled.Name + All.EqualTo);
                                                output.Append(BitConverter.ToInt16(arr, MessageIndex));
                                                output.Append(seperator);
                                                MessageIndex = MessageIndex + RepFiled.Length;
                                                break;
                                            case All.UInt16:
                                                output.Append(RepFiled.Name + All.EqualTo);
                                                output.Append(BitConverter.ToUInt16(arr, MessageIndex));
                                                output.Append(seperator);
                                                MessageIndex = MessageIndex + RepFiled.Length;
                                                break;
                                            case All.Int32:
                                                output.Append(RepFiled.Name + All.EqualTo);
                                                output.Append(BitConverter.ToInt32(arr, MessageIndex));
                                                output.Append(seperator);
                                                MessageIndex = MessageIndex + RepFiled.Length;
                                                break;
                                            case All.UInt32:
                                                output.Append(RepFiled.Name + All.EqualTo);
                                                output.Append(BitConverter.ToUInt32(arr, MessageIndex));
                                                output.Append(seperator);
                                                MessageIndex = MessageIndex + RepFiled.Length;
                                                break;
                                            case All.Int64:
                                                output.Append(RepFiled.Name + All.EqualTo);
                                                output.Append(BitConverter.ToInt64(arr, MessageIndex));
                                                output.Append(seperator);
                                                MessageIndex = MessageIndex + RepFiled.Length;
                                                break;
                                            case All.UInt64:
                                                output.Append(RepFiled.Name + All.EqualTo);
                                                output.Append(BitConverter.ToUInt64(arr, MessageIndex));
                                                output.Append(seperator);
                                                MessageIndex = MessageIndex + RepFiled.Length;
                                                break;
                                            case All.SChar:
                                                output.Append(RepFiled.Name + All.EqualTo);
                                                output.Append(GetEncryption(arr[MessageIndex]));
                                                output.Append(seperator);
                                                MessageIndex = MessageIndex + RepFiled.Length;
                                                break;
                                            case All.UChar2:
                                                output.Append(RepFiled.Name + All.EqualTo);

                                                if (RepFiled.Name.ToLower().Equals(All.Year))
                                                {
                                                    int repYear = Convert.ToInt32(arr[MessageIndex]) + 1900;
                                                    output.Append(repYear.ToString());
                                                }
                                                else
                                                {
                                                    output.Append(arr[MessageIndex].ToString());
                                                }
                                                output.Append(seperator);
                                                MessageIndex = MessageIndex + RepFiled.Length;
                                                break;
                                            case All.UChar3:
                                                if (RepFiled.Name.ToLower().Equals(All.SkipChars) || RepFiled.Name.ToLower().Equals(All.Signature) || RepFiled.Name.ToLower().Equals(All.Rsvd))
                                                {
                                                    output.Append(RepFiled.Name + All.EqualTo);
                                                    output.Append(arr[MessageIndex].ToString());
                                                    output.Append(seperator);
                                                    MessageIndex = MessageIndex + RepFiled.Length;
                                                }
                                                else
                                                {
                                                    output.Append(RepFiled.Name + All.EqualTo);
                                                    // The text value has All.rn removed before it is
                                                    // written, as in the main loop.
                                                    output.Append(Encoding.ASCII.GetString(arr, MessageIndex, (Int32)RepFiled.Length).Replace(All.rn, string.Empty));
                                                    output.Append(seperator);
                                                    MessageIndex = MessageIndex + RepFiled.Length;
                                                }
                                                break;
                                        }
                                    }
                                }
                            }
                            break;
                    }
                }
                // Write whatever follows the last repeating group, or the whole message if it had
                // none, as the final line.
                WriteCSV(output, FilePath, seperator);
            }
            catch(Exception Ex)
            {
                // The error is logged with -1 and All.method, and nothing is rethrown, so the
                // caller receives no signal that conversion failed.
                ExceptionUtility.LogError(Ex, -1, All.method);


            }
        }

        #endregion

        //convert any input to asc format
        private static string GetEncryption(byte a)
        {
            // Builds a two-byte array of the given byte followed by zero and reads it as a char in
            // machine byte order. On a little-endian machine, 0x41 gives "A".
            List<byte> b = new List<byte>();
            b.Add(a);
            b.Add(0x00);
            return BitConverter.ToChar(b.ToArray(), 0).ToString();

        }

        //used for csv writing at the end
        public static void WriteCSV(StringBuilder sb, string path,string seperator)
        {
            // The target is CurrentDirectory joined with All.InstMsg, then a subfolder made from
            // ServiceNamespaceFiles.PathName and the formatted date, then a folder named for the
            // date in DateFormat.
            string strFile="";
            string strnewfiledetail= ServiceNamespaceFiles.PathName;
            string subpath;
            DateTime dt = CommonFunctions.GetDate();
            // Only the date part is kept, so every call on the same day builds the same subpath.
            dt = dt.Date;
            subpath = strnewfiledetail + dt.ToString(PathNoDS_Ext.FileNameCrtnFormat);

            DirectoryInfo di = new DirectoryInfo(System.IO.Path.Combine(Environment.CurrentDirectory, All.InstMsg) + subpath + "\\" + CommonFunctions.GetDate().ToString(PathNoDS_Ext.DateFormat) + "\\");
            // The separator chooses the file-name pattern: All.v uses InstUmsLogFilePath and any
            // other value uses InstReqrepLogFilePath. The caller's path value fills the pattern's
            // placeholder.
            if (seperator == All.v)
                strFile = string.Format(All.InstUmsLogFilePath, path);
            else
                strFile = string.Format(All.InstReqrepLogFilePath, path);
            path = System.IO.Path.Combine(di.ToString(), strFile);
            // The computed path is recorded in globalpath on every call.
            string previousPath = globalpath;
            // globalpath keeps the previous call's path, so the comparison below can tell whether
            // this call targets a different file.
            globalpath = path;


            // The folder is created if missing, before any writer is opened on a file inside it.
            if (!Directory.Exists(di.ToString()))
            {
                Directory.CreateDirectory(di.ToString());
            }
            // The writer is reused while the computed path stays the same. When the path changes
            // it is reopened, and opening in append mode keeps any file already at that path.
            if (sw == null || !string.Equals(previousPath, path, StringComparison.OrdinalIgnoreCase))
            {
                if (sw != null)
                    sw.Dispose();
                // Append mode adds new lines to an existing file, so a file reopened after a path
                // change keeps its earlier lines.
                sw = new StreamWriter(path, true);
             }

            // Each call writes the builder's content as one line. The flush pushes it to the file
            // right away instead of leaving it in the open writer's buffer.
            sw.WriteLine(sb.ToString());
            sw.Flush();
        }
    }
}
