// Device stand-in: replaces the SMS modem control (VelviVia ObrezoSMSControl, CLSID b0b25446-...) that
// 基础设置's SMS test drives. No modem is attached: the port opens when one is configured (CommPort 1 or
// above), sent messages are recorded in sms-outbox.txt beside the program, and messages are read from
// sms-inbox.txt there (one per line: number TAB time TAB text).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;
using VelviVia;

namespace Devices
{
    [Guid("b0b25446-7656-456c-8d3c-60a0ac6eac49")]
    public class SmsModem : ConnectableDevice, _ObrezoSMSControl
    {
        public static readonly string OutboxFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sms-outbox.txt");
        public static readonly string InboxFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sms-inbox.txt");

        private static readonly Encoding Utf8 = new UTF8Encoding(false);

        // Status codes: 0 done; 1 port closed or missing; 2 bad number; 3 no such message.
        private const short Done = 0, PortFailed = 1, BadNumber = 2, NoMessage = 3;

        public SmsModem() : base(typeof(__ObrezoSMSControl))
        {
            Enabled = true;
            CenterNo = "";
            Settings = "9600,n,8,1";
        }

        public bool Enabled { get; set; }
        public bool IsFlash { get; set; }
        public bool isStatusReport { get; set; }
        public bool AutoDelMsg { get; set; }
        public short CommPort { get; set; }
        public string CenterNo { get; set; }
        public string Settings { get; set; }
        public bool IsOpen { get; private set; }

        public short OpenCom()
        {
            if (CommPort < 1) return PortFailed;
            IsOpen = true;
            // Messages waiting in the inbox are announced as the port opens.
            if (Inbox().Count > 0) Raise<__ObrezoSMSControl>(s => s.ReceiveMsg());
            return Done;
        }

        public short CloseCom()
        {
            IsOpen = false;
            return Done;
        }

        public short SendMsg(string phoneNo, string msg)
        {
            if (!IsOpen) return PortFailed;
            phoneNo = (phoneNo ?? "").Trim();
            if (phoneNo.Length == 0 || !phoneNo.TrimStart('+').All(char.IsDigit)) return BadNumber;
            File.AppendAllText(OutboxFile, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + "\t" + phoneNo + "\t" +
                (msg ?? "").Replace("\r", " ").Replace("\n", " ") + Environment.NewLine, Utf8);
            return Done;
        }

        public short SendWapPush(string phoneNo, string subject, string url)
        {
            return SendMsg(phoneNo, subject + " " + url);
        }

        public short ReadMsg(ref string oA, ref string msg, ref string timeStamp)
        {
            return ReadMsgForIndex(ref oA, ref msg, ref timeStamp, "1");
        }

        public short ReadMsgForIndex(ref string oA, ref string msg, ref string timeStamp, string index)
        {
            if (!IsOpen) return PortFailed;
            List<string> lines = Inbox();
            int i;
            if (!int.TryParse(index, out i) || i < 1 || i > lines.Count) return NoMessage;
            string[] f = (lines[i - 1] + "\t\t").Split('\t');
            oA = f[0];
            timeStamp = f[1];
            msg = f[2];
            if (AutoDelMsg) Delete(lines, i);
            return Done;
        }

        public short DelMsgForIndex(ref string index)
        {
            if (!IsOpen) return PortFailed;
            List<string> lines = Inbox();
            int i;
            if (!int.TryParse(index, out i) || i < 1 || i > lines.Count) return NoMessage;
            Delete(lines, i);
            return Done;
        }

        public string ATCommand(ref string aTCmd)
        {
            return IsOpen ? "OK" : "ERROR";
        }

        // The text needs no conversion here: it is kept as it is.
        public object UTF8(ref object str)
        {
            return str;
        }

        public void ShowAboutBox()
        {
            MessageBox.Show("SMS modem stand-in (ObrezoSMSControl): no modem is attached; messages go to " + OutboxFile + ".");
        }

        private static List<string> Inbox()
        {
            return File.Exists(InboxFile) ? File.ReadAllLines(InboxFile, Utf8).Where(l => l.Length > 0).ToList() : new List<string>();
        }

        private static void Delete(List<string> lines, int i)
        {
            lines.RemoveAt(i - 1);
            File.WriteAllLines(InboxFile, lines, Utf8);
        }
    }
}
