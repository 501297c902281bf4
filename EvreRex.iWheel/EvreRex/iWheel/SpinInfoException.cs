/*
 * A custom Exception subtype whose three constructors forward directly to the matching base
 * Exception constructors.
 */
using System;

namespace EvreRex.iWheel
{
    /// <summary>Exception class concerning Spin Information</summary>
    public class SpinInfoException : Exception
    {
        public SpinInfoException() : base() { }
        public SpinInfoException(string sMessage) : base(sMessage) { }
        /// <summary>
        /// Wraps a lower-level failure, keeping it available through InnerException for callers
        /// that catch this type.
        /// </summary>
        public SpinInfoException(string sMessage, Exception innerException) : base(sMessage, innerException) { }
    }
}
