// Stand-in for the Mobyt SMS gateway client (SMSCHTTPConnection and its message and credit types).
// Nothing leaves the machine: each account keeps its state in the "Mobyt" folder beside the program.
// sendSMS appends the message to outbox.txt and takes one credit per recipient from <user>.credits,
// whose lines read "CODE=count" (e.g. "MEDIA=100"); getCredits reads that same file.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace Mobyt
{
    /// <summary>A kind of credit, named by its code.</summary>
    public class CreditType
    {
        public static readonly CreditType MEDIA = new CreditType("MEDIA");

        public CreditType(string code) { Code = code; }

        public string Code { get; }
    }

    /// <summary>A kind of SMS, named by the code of the credit it spends.</summary>
    public class SMSType
    {
        public static readonly SMSType MEDIA = new SMSType("MEDIA");

        public SMSType(string code) { Code = code; }

        public string Code { get; }
    }

    /// <summary>How many credits of one type the account holds.</summary>
    public class Credit
    {
        public Credit(CreditType creditType, int count)
        {
            CreditType = creditType;
            Count = count;
        }

        public CreditType CreditType { get; }
        public int Count { get; }
    }

    public class SMS
    {
        private readonly List<string> _recipients = new List<string>();

        public SMSType TypeOfSMS { get; set; } = SMSType.MEDIA;
        public string Message { get; set; } = "";
        public string SMSSender { get; set; } = "";
        public string OrderId { get; set; } = "";
        internal bool Immediate { get; private set; }
        internal IList<string> Recipients { get { return _recipients.AsReadOnly(); } }

        public void addSMSRecipient(string recipient) { _recipients.Add(recipient); }

        public void setImmediate() { Immediate = true; }
    }

    public class SMSCHTTPConnection
    {
        private static readonly object Sync = new object();
        private readonly string _user;

        public SMSCHTTPConnection(string user, string password)
        {
            if (string.IsNullOrEmpty(user) || string.IsNullOrEmpty(password))
                throw new ArgumentException("Mobyt: user and password are required.");
            _user = user;
        }

        public static string Folder
        {
            get { return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Mobyt"); }
        }

        private string CreditsFile
        {
            get { return Path.Combine(Folder, string.Concat(_user.Split(Path.GetInvalidFileNameChars())) + ".credits"); }
        }

        /// <summary>The account's credits, one per line of its credits file (none when there is no file).</summary>
        public List<Credit> getCredits()
        {
            lock (Sync)
            {
                return ReadCredits().Select(c => new Credit(new CreditType(c.Key), c.Value)).ToList();
            }
        }

        /// <summary>Takes one credit of the message's type per recipient and appends the message to outbox.txt.</summary>
        public void sendSMS(SMS sms)
        {
            if (sms.Recipients.Count == 0) throw new InvalidOperationException("Mobyt: the message has no recipient.");
            lock (Sync)
            {
                Dictionary<string, int> credits = ReadCredits();
                string code = sms.TypeOfSMS.Code;
                int left;
                credits.TryGetValue(code, out left);
                if (left < sms.Recipients.Count)
                    throw new InvalidOperationException("Mobyt: not enough " + code + " credits (" + left + ").");
                credits[code] = left - sms.Recipients.Count;
                File.WriteAllLines(CreditsFile, credits.Select(c => c.Key + "=" + c.Value));
                File.AppendAllText(Path.Combine(Folder, "outbox.txt"),
                    string.Join("\t", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"), _user, code, sms.SMSSender,
                        string.Join(",", sms.Recipients), sms.OrderId, sms.Immediate ? "immediate" : "",
                        sms.Message.Replace("\r", "\\r").Replace("\n", "\\n").Replace("\t", "\\t")) + Environment.NewLine);
            }
        }

        private Dictionary<string, int> ReadCredits()
        {
            Directory.CreateDirectory(Folder);
            Dictionary<string, int> credits = new Dictionary<string, int>();
            if (!File.Exists(CreditsFile)) return credits;
            foreach (string line in File.ReadAllLines(CreditsFile))
            {
                int eq = line.IndexOf('=');
                int count;
                if (eq > 0 && int.TryParse(line.Substring(eq + 1).Trim(), out count)) credits[line.Substring(0, eq).Trim()] = count;
            }
            return credits;
        }
    }
}
