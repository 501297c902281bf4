// Stand-in for the Symbol barcode scanner library: Symbol.Barcode.Barcode, ReaderData, Symbol.Results.
// A plain device stand-in: while EnableScanner is True, each barcode written to the scanner feed
// (see ScannerFeed.cs) is raised as OnRead with a successful ReaderData.
using System;
using StandIn;

namespace Symbol
{
    public enum Results
    {
        SUCCESS = 0
    }
}

namespace Symbol.Barcode
{
    public class ReaderData
    {
        private readonly Results result;
        private readonly string text;

        public ReaderData(Results result, string text)
        {
            this.result = result;
            this.text = text;
        }

        public Results Result { get { return result; } }

        public string Text { get { return text; } }
    }

    public delegate void ReadNotifyHandler(object sender, ReaderData readerData);

    public class Barcode : IDisposable
    {
        public event ReadNotifyHandler OnRead;

        private readonly ScannerFeed feed;

        public Barcode()
        {
            feed = new ScannerFeed(Read);
        }

        public bool EnableScanner
        {
            get { return feed.Reading; }
            set { feed.Reading = value; }
        }

        public void Dispose()
        {
            feed.Dispose();
        }

        private void Read(string barcode)
        {
            if (OnRead != null) OnRead(this, new ReaderData(Results.SUCCESS, barcode));
        }
    }
}
