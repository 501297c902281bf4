/*
 * A COM stream interface imported with IUnknown-based dispatch; its methods are called through the
 * native table in declared order, so that order must not change. Stat fills a StorageStatus
 * record.
 */
namespace EvreRex.WaitingBar
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// COM stream interface
    /// </summary>
    [ComImport]
    [Guid("0000000c-0000-0000-C000-000000000046")]
    [InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
    internal interface IStream
    {
        /// <summary>
        /// Each method maps to a native stream slot in this position, so reordering, inserting or
        /// removing members would make calls land on the wrong native entry.
        /// </summary>
        void Read([Out] [MarshalAs(UnmanagedType.LPArray, SizeConst = 0)] byte[] pv, int cb, IntPtr pcbRead);
        void Write([MarshalAs(UnmanagedType.LPArray, SizeConst = 0)] byte[] pv, int cb, IntPtr pcbWritten);
        void Seek(long dlibMove, int dwOrigin, IntPtr plibNewPosition);
        void SetSize(long libNewSize);
        void CopyTo(IStream pstm, long cb, IntPtr pcbRead, IntPtr pcbWritten);
        void Commit(int grfCommitFlags);
        void Revert();
        void LockRegion(long libOffset, long cb, int dwLockType);
        void UnlockRegion(long libOffset, long cb, int dwLockType);
        void Stat(out StorageStatus pstatstg, int grfStatFlag);
        void Clone(out IStream ppstm);
    }
}
