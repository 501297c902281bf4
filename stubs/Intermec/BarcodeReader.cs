// Stand-in for the Intermec barcode reader: Intermec.DataCollection.BarcodeReader and
// BarcodeReadEventArgs. A plain device stand-in: after ThreadedRead(True), each barcode written to
// the scanner feed (see ScannerFeed.cs) is raised as BarcodeRead.
using System;
using StandIn;

namespace Intermec.DataCollection
{
    public class BarcodeReadEventArgs : EventArgs
    {
        public string strDataBuffer;

        public BarcodeReadEventArgs(string data)
        {
            strDataBuffer = data;
        }
    }

    public delegate void BarcodeReadEventHandler(object sender, BarcodeReadEventArgs bre);

    public class BarcodeReader : IDisposable
    {
        public event BarcodeReadEventHandler BarcodeRead;

        private readonly ScannerFeed feed;

        public BarcodeReader()
        {
            feed = new ScannerFeed(Read);
        }

        public void ThreadedRead(bool enable)
        {
            feed.Reading = enable;
        }

        public void Dispose()
        {
            feed.Dispose();
        }

        private void Read(string barcode)
        {
            if (BarcodeRead != null) BarcodeRead(this, new BarcodeReadEventArgs(barcode));
        }
    }
}
