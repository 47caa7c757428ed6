// Stand-in for the reader maker's class library Agrident.RFIDReader and for the reader it drives.
// The reader and the tag in its antenna field are a text file named by the environment variable
// AGRIDENT_READER, one key=value a line: type (FDX or HDX; none: no tag in the field), tagnumber,
// uid (bytes as Adv_read_uid returns them) and blockN (4 bytes each). It is read again at every call.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;
using Microsoft.Win32;

namespace Agrident
{
    public class RFIDReader
    {
        public enum ReaderModelId { Reader_ABR200, RI_RFH_A432_V101_, AIR300 }

        public enum ConnectionTypes { RS232, Wedge, USB }

        public enum MessageId : byte
        {
            Adv_read_data_FDX = 208,
            Cmd_AR_Adv_FDX_List = 208,
            Adv_read_data_HDX = 209,
            Cmd_AR_Adv_HDX_List = 209
        }

        public struct TAGINFOPTYPE
        {
            public string TagNumberString;
        }

        public delegate void TagdataReceivedEventHandler(TAGINFOPTYPE tagInfo);

        public event TagdataReceivedEventHandler TagdataReceived;

        private const string RegistryKeyAIR300 = @"Software\Agrident\AIR300";
        private const int StreamIntervalMs = 300;

        // Each opening of the port has its own session; its streaming thread ends once it is replaced.
        private volatile object session;
        private string lastError = "";

        public RFIDReader(ReaderModelId model, ConnectionTypes connection)
        {
        }

        public string PortName { get; set; }

        public bool PowerControlAuto { get; set; }

        public bool PortOpen
        {
            get { return session != null; }
            set
            {
                if (!value)
                {
                    session = null;
                    return;
                }
                if (session != null)
                    return;
                string path = ReaderFile();
                if (string.IsNullOrEmpty(path) || !File.Exists(path))
                {
                    lastError = "no reader found (AGRIDENT_READER: '" + path + "')";
                    return;
                }
                object current = new object();
                session = current;
                new Thread(() => StreamTagNumbers(current)) { IsBackground = true }.Start();
            }
        }

        public byte[] Adv_read_uid(byte cmd)
        {
            Dictionary<string, string> tag = TagInField(cmd);
            return tag == null ? new byte[0] : Bytes(tag["uid"]);
        }

        public byte[] Adv_read_data(byte cmd, byte block, int count, byte[] uid)
        {
            Dictionary<string, string> tag = TagWithUid(cmd, uid);
            if (tag == null)
                return new byte[0];
            List<byte> data = new List<byte>();
            for (int n = block; n < block + count; n++)
            {
                string value;
                if (!tag.TryGetValue("block" + n, out value))
                {
                    lastError = "block " + n + " was never written";
                    return new byte[0];
                }
                data.AddRange(Bytes(value));
            }
            return data.ToArray();
        }

        public int Adv_write_block(byte cmd, byte block, byte[] uid, byte[] data)
        {
            if (TagWithUid(cmd, uid) == null)
                return 1;
            if (data.Length != 4)
            {
                lastError = "a block takes 4 bytes, not " + data.Length;
                return 1;
            }
            string key = "block" + block;
            List<string> lines = File.ReadAllLines(ReaderFile()).Where(l => l.Split('=')[0].Trim() != key).ToList();
            lines.Add(key + "=" + BitConverter.ToString(data));
            File.WriteAllLines(ReaderFile(), lines);
            return 0;
        }

        public string LastError()
        {
            return lastError;
        }

        public void PlaySound(int sound)
        {
            Console.Beep();
        }

        public int REG_check_registry_entries_AIR300()
        {
            using (RegistryKey key = Registry.CurrentUser.OpenSubKey(RegistryKeyAIR300))
            {
                return key == null ? 1 : 0;
            }
        }

        public bool REG_create_registry_entries_AIR300()
        {
            try
            {
                Registry.CurrentUser.CreateSubKey(RegistryKeyAIR300).Close();
                return true;
            }
            catch (Exception e)
            {
                lastError = e.Message;
                return false;
            }
        }

        private void StreamTagNumbers(object current)
        {
            while (session == current)
            {
                Dictionary<string, string> tag = ReadReaderFile();
                TagdataReceivedEventHandler handler = TagdataReceived;
                if (tag != null && tag.ContainsKey("type") && handler != null)
                    handler(new TAGINFOPTYPE { TagNumberString = tag["tagnumber"] });
                Thread.Sleep(StreamIntervalMs);
            }
        }

        private Dictionary<string, string> TagInField(byte cmd)
        {
            if (session == null)
            {
                lastError = "port is closed";
                return null;
            }
            string type = cmd == (byte)MessageId.Adv_read_data_FDX ? "FDX" : cmd == (byte)MessageId.Adv_read_data_HDX ? "HDX" : null;
            if (type == null)
            {
                lastError = "unknown command " + cmd;
                return null;
            }
            Dictionary<string, string> tag = ReadReaderFile();
            string found;
            if (tag == null || !tag.TryGetValue("type", out found) || found != type)
            {
                lastError = "no " + type + " tag in the field";
                return null;
            }
            return tag;
        }

        private Dictionary<string, string> TagWithUid(byte cmd, byte[] uid)
        {
            Dictionary<string, string> tag = TagInField(cmd);
            if (tag != null && !Bytes(tag["uid"]).SequenceEqual(uid))
            {
                lastError = "the tag in the field has another UID";
                return null;
            }
            return tag;
        }

        private static string ReaderFile()
        {
            return Environment.GetEnvironmentVariable("AGRIDENT_READER");
        }

        private Dictionary<string, string> ReadReaderFile()
        {
            try
            {
                return File.ReadAllLines(ReaderFile())
                    .Where(l => l.Contains("="))
                    .ToDictionary(l => l.Substring(0, l.IndexOf('=')).Trim(), l => l.Substring(l.IndexOf('=') + 1).Trim());
            }
            catch (IOException e)
            {
                lastError = e.Message;
                return null;
            }
        }

        private static byte[] Bytes(string hex)
        {
            return hex.Split('-').Select(b => Convert.ToByte(b, 16)).ToArray();
        }
    }
}
