// Part of the scanner device stand-ins (stubs/Symbol, and stubs/Intermec through its reference):
// the scanner's reads come from a feed file, one barcode a line. The first scanner open in the
// program reads the file named by TELROVIK_SCANNER_FEED, a second one open at the same time the file
// named by TELROVIK_SCANNER2_FEED. Lines appended while the scanner reads are delivered, each through
// the SynchronizationContext of the thread that created the scanner (the UI thread) when it has one,
// else on the feed's own thread.
using System;
using System.IO;
using System.Text;
using System.Threading;

namespace StandIn
{
    internal sealed class ScannerFeed : IDisposable
    {
        private const string SlotsKey = "TelroVik.ScannerFeedSlots";
        private readonly int slot;
        private readonly string path;
        private readonly Action<string> onRead;
        private readonly SynchronizationContext context;
        private Thread thread;
        private volatile bool reading;

        public ScannerFeed(Action<string> onRead)
        {
            this.onRead = onRead;
            context = SynchronizationContext.Current;
            // The slot table is kept in the AppDomain so that Symbol and Intermec scanners share it.
            lock (AppDomain.CurrentDomain)
            {
                bool[] used = AppDomain.CurrentDomain.GetData(SlotsKey) as bool[];
                if (used == null)
                {
                    used = new bool[2];
                    AppDomain.CurrentDomain.SetData(SlotsKey, used);
                }
                slot = used[0] ? 1 : 0;
                if (used[slot]) throw new InvalidOperationException("Both scanners are already open.");
                used[slot] = true;
            }
            path = Environment.GetEnvironmentVariable(slot == 0 ? "TELROVIK_SCANNER_FEED" : "TELROVIK_SCANNER2_FEED");
        }

        public bool Reading
        {
            get { return reading; }
            set
            {
                if (value == reading) return;
                reading = value;
                if (value)
                {
                    thread = new Thread(Run);
                    thread.IsBackground = true;
                    thread.Start();
                }
                else
                {
                    if (thread != Thread.CurrentThread) thread.Join(1000);
                    thread = null;
                }
            }
        }

        public void Dispose()
        {
            Reading = false;
            lock (AppDomain.CurrentDomain)
            {
                ((bool[])AppDomain.CurrentDomain.GetData(SlotsKey))[slot] = false;
            }
        }

        private void Run()
        {
            long position = Length();
            StringBuilder line = new StringBuilder();
            while (reading)
            {
                Thread.Sleep(50);
                long length = Length();
                if (length < position) position = 0;
                if (length == position) continue;
                byte[] data;
                try
                {
                    using (FileStream fs = new FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite | FileShare.Delete))
                    {
                        fs.Seek(position, SeekOrigin.Begin);
                        data = new byte[length - position];
                        int n = fs.Read(data, 0, data.Length);
                        position += n;
                        if (n < data.Length) Array.Resize(ref data, n);
                    }
                }
                catch (IOException)
                {
                    continue;
                }
                foreach (char c in Encoding.UTF8.GetString(data))
                {
                    if (c != '\n')
                    {
                        if (c != '\r') line.Append(c);
                        continue;
                    }
                    string barcode = line.ToString();
                    line.Length = 0;
                    if (barcode.Length == 0 || !reading) continue;
                    if (context != null)
                        context.Post(delegate { onRead(barcode); }, null);
                    else
                        onRead(barcode);
                }
            }
        }

        private long Length()
        {
            try
            {
                return string.IsNullOrEmpty(path) ? 0 : new FileInfo(path).Length;
            }
            catch (IOException)
            {
                return 0;
            }
        }
    }
}
