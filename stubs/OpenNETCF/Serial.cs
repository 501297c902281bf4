// Stand-in for OpenNETCF.IO.Serial of the OpenNETCF library: Port and its settings, handed on to
// System.IO.Ports.SerialPort. A port name such as "COM1:" maps to a device path through the
// environment variable TELROVIK_PORT_<name without the colon> (e.g. TELROVIK_PORT_COM1=/dev/pts/3);
// without one the name is used as it is. Mono's SerialPort cannot open a pty (it sets DTR, a line a
// pty lacks), so a device it cannot open is read as a plain character device instead.
// DataReceived is raised on the thread that created the port (through its SynchronizationContext)
// when one exists, else on the port's reader thread.
using System;
using System.IO.Ports;
using System.Runtime.InteropServices;
using System.Threading;

namespace OpenNETCF.IO.Serial
{
    public enum BaudRates
    {
        CBR_110 = 110, CBR_300 = 300, CBR_600 = 600, CBR_1200 = 1200, CBR_2400 = 2400, CBR_4800 = 4800,
        CBR_9600 = 9600, CBR_14400 = 14400, CBR_19200 = 19200, CBR_38400 = 38400, CBR_57600 = 57600,
        CBR_115200 = 115200
    }

    public enum Parity
    {
        NOPARITY = 0, ODDPARITY = 1, EVENPARITY = 2, MARKPARITY = 3, SPACEPARITY = 4
    }

    public enum StopBits
    {
        ONESTOPBIT = 0, ONE5STOPBITS = 1, TWOSTOPBITS = 2
    }

    public enum RTSControlFlows
    {
        Disable = 0, Enable = 1, Handshake = 2, Toggle = 3
    }

    public delegate void CommEvent();

    public class BasicPortSettings
    {
        internal event Action Changed;
        private BaudRates baudRate = BaudRates.CBR_9600;
        private Parity parity = Parity.NOPARITY;
        private StopBits stopBits = StopBits.ONESTOPBIT;
        private byte byteSize = 8;

        public BaudRates BaudRate { get { return baudRate; } set { baudRate = value; OnChanged(); } }
        public Parity Parity { get { return parity; } set { parity = value; OnChanged(); } }
        public StopBits StopBits { get { return stopBits; } set { stopBits = value; OnChanged(); } }
        public byte ByteSize { get { return byteSize; } set { byteSize = value; OnChanged(); } }

        private void OnChanged()
        {
            if (Changed != null) Changed();
        }
    }

    public class DetailedPortSettings
    {
        internal event Action Changed;
        private RTSControlFlows rtsControl = RTSControlFlows.Disable;

        public RTSControlFlows RTSControl { get { return rtsControl; } set { rtsControl = value; if (Changed != null) Changed(); } }
    }

    public class HandshakeNone : DetailedPortSettings
    {
        public HandshakeNone()
        {
            RTSControl = RTSControlFlows.Enable;
        }
    }

    public class Port : IDisposable
    {
        public event CommEvent DataReceived;

        private readonly SerialPort port;
        private readonly BasicPortSettings settings = new BasicPortSettings();
        private readonly DetailedPortSettings detailedSettings;
        private readonly SynchronizationContext context;
        private readonly object bufferLock = new object();
        private byte[] buffer = new byte[0];
        private Thread reader;
        private volatile bool reading;
        private int device = -1;

        public int RThreshold = 1;
        public int InputLen = 0;

        public Port(string portName, DetailedPortSettings detailedSettings)
        {
            string name = portName.TrimEnd(':');
            string path = Environment.GetEnvironmentVariable("TELROVIK_PORT_" + name.ToUpperInvariant());
            port = new SerialPort(string.IsNullOrEmpty(path) ? name : path);
            port.ReadTimeout = 200;
            this.detailedSettings = detailedSettings;
            context = SynchronizationContext.Current;
            settings.Changed += Apply;
            detailedSettings.Changed += Apply;
        }

        public BasicPortSettings Settings { get { return settings; } }

        public DetailedPortSettings DetailedSettings { get { return detailedSettings; } }

        public bool IsOpen { get { return reading; } }

        public bool Open()
        {
            try
            {
                Apply();
                port.Open();
            }
            catch (System.IO.IOException)
            {
                device = open(port.PortName, O_RDONLY | O_NOCTTY);
                if (device < 0) return false;
            }
            catch (Exception)
            {
                return false;
            }
            reading = true;
            reader = new Thread(Read);
            reader.IsBackground = true;
            reader.Start();
            return true;
        }

        public bool Close()
        {
            reading = false;
            if (reader != null && reader != Thread.CurrentThread) reader.Join(1000);
            reader = null;
            if (port.IsOpen) port.Close();
            if (device >= 0) close(device);
            device = -1;
            return true;
        }

        public int InBufferCount
        {
            get { lock (bufferLock) return buffer.Length; }
        }

        // Takes InputLen bytes from the input buffer, or all of them when InputLen is 0.
        public byte[] Input
        {
            get
            {
                lock (bufferLock)
                {
                    int n = InputLen > 0 && InputLen < buffer.Length ? InputLen : buffer.Length;
                    byte[] data = new byte[n];
                    Array.Copy(buffer, data, n);
                    byte[] rest = new byte[buffer.Length - n];
                    Array.Copy(buffer, n, rest, 0, rest.Length);
                    buffer = rest;
                    return data;
                }
            }
        }

        public void Dispose()
        {
            Close();
            port.Dispose();
        }

        private void Apply()
        {
            port.BaudRate = (int)settings.BaudRate;
            port.Parity = (System.IO.Ports.Parity)(int)settings.Parity;
            port.StopBits = settings.StopBits == StopBits.TWOSTOPBITS ? System.IO.Ports.StopBits.Two
                : settings.StopBits == StopBits.ONE5STOPBITS ? System.IO.Ports.StopBits.OnePointFive : System.IO.Ports.StopBits.One;
            port.DataBits = settings.ByteSize;
            port.Handshake = detailedSettings.RTSControl == RTSControlFlows.Handshake ? Handshake.RequestToSend : Handshake.None;
            if (detailedSettings.RTSControl != RTSControlFlows.Handshake)
                port.RtsEnable = detailedSettings.RTSControl != RTSControlFlows.Disable;
        }

        private void Read()
        {
            byte[] chunk = new byte[256];
            while (reading)
            {
                int n;
                try
                {
                    n = device >= 0 ? ReadDevice(chunk) : port.BaseStream.Read(chunk, 0, chunk.Length);
                }
                catch (TimeoutException)
                {
                    continue;
                }
                catch (Exception)
                {
                    return;
                }
                if (n < 0) return;
                if (n == 0) continue;
                bool raise;
                lock (bufferLock)
                {
                    byte[] grown = new byte[buffer.Length + n];
                    Array.Copy(buffer, grown, buffer.Length);
                    Array.Copy(chunk, 0, grown, buffer.Length, n);
                    buffer = grown;
                    raise = RThreshold > 0 && buffer.Length >= RThreshold;
                }
                if (raise) RaiseDataReceived();
            }
        }

        private void RaiseDataReceived()
        {
            if (context != null)
                context.Post(delegate { if (DataReceived != null && InBufferCount > 0) DataReceived(); }, null);
            else if (DataReceived != null)
                DataReceived();
        }

        // Waits up to 200 ms for bytes from the character device: 0 when none came or the wait was
        // interrupted (Mono's collector does that), -1 when it is gone.
        private int ReadDevice(byte[] chunk)
        {
            PollFd[] fds = { new PollFd { fd = device, events = POLLIN } };
            int ready = poll(fds, 1, 200);
            if (ready == 0 || (ready < 0 && Marshal.GetLastWin32Error() == EINTR)) return 0;
            if (ready < 0 || (fds[0].revents & POLLIN) == 0) return -1;
            return (int)read(device, chunk, (IntPtr)chunk.Length);
        }

        private const int O_RDONLY = 0, O_NOCTTY = 0x100;
        private const short POLLIN = 1;
        private const int EINTR = 4;

        [StructLayout(LayoutKind.Sequential)]
        private struct PollFd
        {
            public int fd;
            public short events;
            public short revents;
        }

        [DllImport("libc")]
        private static extern int open(string path, int flags);

        [DllImport("libc")]
        private static extern int close(int fd);

        [DllImport("libc", SetLastError = true)]
        private static extern int poll([In, Out] PollFd[] fds, uint count, int timeout);

        [DllImport("libc")]
        private static extern IntPtr read(int fd, byte[] buffer, IntPtr count);
    }
}
