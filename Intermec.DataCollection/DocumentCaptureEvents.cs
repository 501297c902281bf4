using System;

namespace Intermec.DataCollection
{
    /// <summary>Handler of DocumentCapture.Capture.</summary>
    public delegate void DocumentCaptureEventHandler(object sender, DocumentCaptureEventArgs e);

    /// <summary>Handler of DocumentCapture.Guidance.</summary>
    public delegate void DocumentCaptureGuidanceEventHandler(object sender, GuidanceEventArgs e);

    /// <summary>Handler of DocumentCapture.Error.</summary>
    public delegate void DocumentCaptureErrorEventHandler(object sender, ErrorEventArgs e);

    /// <summary>Handler of DocumentCapture.SnapshotCapture.</summary>
    public delegate void SnapshotEventHandler(object sender, DocumentSnapshotCaptureEventArgs e);

    /// <summary>A captured document.</summary>
    public class DocumentCaptureEventArgs : EventArgs
    {
        /// <summary>Path of the captured document's image file; empty when NoFile is set.</summary>
        public string Filename;
        /// <summary>True when the imager reported a capture without a file.</summary>
        public bool NoFile;

        public DocumentCaptureEventArgs(string Filename, bool NoFile)
        {
            this.Filename = Filename;
            this.NoFile = NoFile;
        }
    }

    /// <summary>A captured snapshot.</summary>
    public class DocumentSnapshotCaptureEventArgs : EventArgs
    {
        /// <summary>Path of the snapshot's image file.</summary>
        public string Filename;

        public DocumentSnapshotCaptureEventArgs(string Filename)
        {
            this.Filename = Filename;
        }
    }

    /// <summary>Capture guidance: what keeps the imager from capturing.</summary>
    public class GuidanceEventArgs : EventArgs
    {
        public bool Focus;
        public bool Light;
        public bool Motion;
        public bool Busy;

        public GuidanceEventArgs(bool Focus, bool Light, bool Motion, bool Busy)
        {
            this.Focus = Focus;
            this.Light = Light;
            this.Motion = Motion;
            this.Busy = Busy;
        }
    }

    /// <summary>A document capture error; the flags tell which, Message describes it.</summary>
    public class ErrorEventArgs : EventArgs
    {
        public bool StorageLimitWarning;
        public bool StorageLimitError;
        public bool CaptureClosed;
        public bool CaptureError;
        public bool FatalError;
        public bool FileSaveError;
        public bool ImageConditioningError;
        public string Message;

        public ErrorEventArgs(bool StorageLimitWarning, bool StorageLimitError, bool CaptureClosed, bool CaptureError,
            bool FatalError, bool FileSaveError, bool ImageConditioningError, string Message)
        {
            this.StorageLimitWarning = StorageLimitWarning;
            this.StorageLimitError = StorageLimitError;
            this.CaptureClosed = CaptureClosed;
            this.CaptureError = CaptureError;
            this.FatalError = FatalError;
            this.FileSaveError = FileSaveError;
            this.ImageConditioningError = ImageConditioningError;
            this.Message = Message;
        }
    }

    /// <summary>Exception of DocumentCapture.</summary>
    public class DocumentCaptureException : Exception
    {
        /// <summary>The result code that caused this exception.</summary>
        public int hResult;

        public DocumentCaptureException(int hResult, string Message) : base(Message)
        {
            this.hResult = hResult;
        }
    }

    /// <summary>The imager firmware does not support document capture.</summary>
    public class DocumentCaptureFirmwareSupportException : DocumentCaptureException
    {
        public DocumentCaptureFirmwareSupportException(int hResult, string Message) : base(hResult, Message)
        {
        }
    }
}
