// Tests of Intermec.DataCollection's imaging jobs, run under Xvfb against the imager device
// stand-in (stubs/ITCImager, built with Intermec.DataCollection as libITCImager.so). Captures are triggered through the
// stand-in's ITCSTUB_Trigger; its files land under ITCIMAGER_ROOT.
using System;
using System.IO;
using System.Runtime.InteropServices;
using System.Threading;
using System.Windows.Forms;
using Intermec.DataCollection;
using Xunit;

namespace CSharpTests.Intermec
{
    public class ImagerTests : IDisposable
    {
        [DllImport("libITCImager.so")]
        private static extern int ITCSTUB_Trigger(int scenario);

        private readonly string root = Path.Combine(Path.GetTempPath(), "itcimager-" + Guid.NewGuid().ToString("N"));

        public ImagerTests()
        {
            Directory.CreateDirectory(root);
            Environment.SetEnvironmentVariable("ITCIMAGER_ROOT", root);
        }

        public void Dispose()
        {
            Directory.Delete(root, true);
        }

        // The events are invoked on this (the creating) thread, so it pumps messages while it waits.
        private static bool WaitFor(Func<bool> done)
        {
            DateTime end = DateTime.Now.AddSeconds(5);
            while (!done() && DateTime.Now < end)
            {
                Application.DoEvents();
                Thread.Sleep(10);
            }
            return done();
        }

        private string DeviceFile(string path)
        {
            return Path.Combine(root, path.TrimStart('\\').Replace('\\', '/'));
        }

        [Fact]
        public void ImageSupportInfoReportsTheFeatures()
        {
            ImageSupportInfo info = new ImageSupportInfo();

            Assert.True(info.SupportImage);
            Assert.True(info.SupportSigCap);
            Assert.True(info.SupportDocCap);
            Assert.True(info.SupportDocCapCamera);
            Assert.Equal(1.0, info.ImageConditioningVersion);
        }

        [Fact]
        public void ScenarioSettingsWrittenWithApplyReadBack()
        {
            SignatureCapture2 sig = new SignatureCapture2();
            try
            {
                scenario s = sig.Scenario2;
                s.Mode = scenario.ModeType.Framing;
                s.BarcodeMask = "12??";
                s.HorizontalOffset = -300;
                s.AreaWidth = 1000;
                s.QualitySetting = 80;
                Assert.Equal(scenario.ModeType.Disabled, s.Mode);

                s.Apply();

                Assert.Equal(scenario.ModeType.Framing, s.Mode);
                Assert.Equal("12??", s.BarcodeMask);
                Assert.Equal(-300, s.HorizontalOffset);
                Assert.Equal(1000, s.AreaWidth);
                Assert.Equal(80, s.QualitySetting);
                Assert.Equal(scenario.ModeType.Disabled, sig.Scenario4.Mode);
            }
            finally
            {
                sig.Dispose();
            }
        }

        [Fact]
        public void OutOfRangeQualitySettingIsRefused()
        {
            SignatureCapture2 sig = new SignatureCapture2();
            try
            {
                sig.Scenario3.QualitySetting = 60;
                sig.Scenario3.Apply();

                Assert.Throws<ArgumentException>(() => sig.Scenario3.QualitySetting = 150);
                Assert.Equal(60, sig.Scenario3.QualitySetting);
            }
            finally
            {
                sig.Dispose();
            }
        }

        [Fact]
        public void TriggeredSignatureCaptureRaisesCaptureWithScenarioAndFile()
        {
            SignatureCapture2 sig = new SignatureCapture2();
            CaptureEventArgs captured = null;
            try
            {
                sig.Capture += (sender, e) => captured = e;
                sig.Scenario1.Mode = scenario.ModeType.Regular;
                sig.Scenario1.Filename = "\\Sig\\Proof.bmp";
                sig.Scenario1.FilePadding = scenario.FilePaddingType.IncrementalCounter;
                sig.Scenario1.FileOutputFormat = scenario.FileOutputFormatType.TIFF;
                sig.Scenario1.Apply();

                Assert.NotEqual(0, ITCSTUB_Trigger(1));
                Assert.Equal(0, ITCSTUB_Trigger(0));

                Assert.True(WaitFor(() => captured != null));
                Assert.Equal(1, captured.Scenario);
                Assert.Equal("\\Sig\\Proof0001.tif", captured.Filename);
                Assert.True(File.Exists(DeviceFile(captured.Filename)));
            }
            finally
            {
                sig.Dispose();
            }
        }

        [Fact]
        public void DocumentCaptureRaisesCaptureWithTheFilePath()
        {
            DocumentCapture doc = new DocumentCapture();
            DocumentCaptureEventArgs captured = null;
            try
            {
                doc.Capture += (sender, e) => captured = e;
                doc.CapturedDocumentLocation = "Invoices \\";
                doc.FileNameTemplate = "Inv";
                doc.NextFileNumber = 7;
                doc.OutputCompression = ImageConditioning.OutputCompressionValue.Bitmap;

                Assert.Equal("\\Invoices", doc.CapturedDocumentLocation);
                Assert.Equal(DocumentCapture.EnableDocumentCaptureValue.EnableWithDecodes, doc.EnableDocumentCapture);
                Assert.Equal(0, ITCSTUB_Trigger(-1));

                Assert.True(WaitFor(() => captured != null));
                Assert.Equal("\\Invoices\\Inv0007.bmp", captured.Filename);
                Assert.False(captured.NoFile);
                Assert.True(File.Exists(DeviceFile(captured.Filename)));
                Assert.Equal(8, doc.NextFileNumber);
            }
            finally
            {
                doc.Dispose();
            }
        }

        [Fact]
        public void CameraSnapshotRaisesSnapshotCapture()
        {
            DocumentCapture doc = new DocumentCapture("Camera");
            DocumentSnapshotCaptureEventArgs snapped = null;
            try
            {
                doc.SnapshotCapture += (sender, e) => snapped = e;
                doc.CapturedDocumentLocation = "Snaps";
                doc.SnapShotFileNameTemplate = "Shot";

                doc.SnapShot();

                Assert.True(WaitFor(() => snapped != null));
                Assert.StartsWith("\\Snaps\\Shot0001.", snapped.Filename);
                Assert.True(File.Exists(DeviceFile(snapped.Filename)));
            }
            finally
            {
                doc.Dispose();
            }
        }
    }
}
