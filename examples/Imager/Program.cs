// Example of Intermec.DataCollection's imaging jobs against the imager device stand-in
// (stubs/ITCImager): probe the imager, capture a signature in scenario 1 and a document, and print
// the file names that the events report. The stand-in's ITCSTUB_Trigger stands for the scan trigger;
// its files land under ITCIMAGER_ROOT (default: the current folder).
// Run: xvfb-run -a mono ImagerExample.exe
using System;
using System.Runtime.InteropServices;
using System.Threading;
using System.Windows.Forms;
using Intermec.DataCollection;

namespace ImagerExample
{
    static class Program
    {
        [DllImport("libITCImager.so")]
        private static extern int ITCSTUB_Trigger(int scenario);

        // The events come on the thread that created the capture object, while it pumps messages.
        private static void WaitFor(Func<bool> done)
        {
            for (int i = 0; i < 500 && !done(); i++)
            {
                Application.DoEvents();
                Thread.Sleep(10);
            }
        }

        static void Main()
        {
            ImageSupportInfo info = new ImageSupportInfo();
            Console.WriteLine("Imager: " + info.SupportImage + ", signature capture: " + info.SupportSigCap +
                ", document capture: " + info.SupportDocCap + ", camera: " + info.SupportDocCapCamera +
                ", image conditioning " + info.ImageConditioningVersion);

            SignatureCapture2 sig = new SignatureCapture2();
            string signature = null;
            sig.Capture += (sender, e) => signature = "Signature (scenario " + e.Scenario + "): " + e.Filename;
            sig.Scenario1.Mode = scenario.ModeType.Regular;
            sig.Scenario1.Filename = "\\SigCap\\Signature";
            sig.Scenario1.FilePadding = scenario.FilePaddingType.IncrementalCounter;
            sig.Scenario1.Apply();
            ITCSTUB_Trigger(0);
            WaitFor(() => signature != null);
            Console.WriteLine(signature ?? "No signature captured");
            sig.Dispose();

            DocumentCapture doc = new DocumentCapture();
            string document = null;
            doc.Capture += (sender, e) => document = "Document: " + e.Filename;
            doc.CapturedDocumentLocation = "\\Docs";
            ITCSTUB_Trigger(-1);
            WaitFor(() => document != null);
            Console.WriteLine(document ?? "No document captured");
            doc.Dispose();
        }
    }
}
