/*
 * Adapts a .NET Stream to the COM IStream interface. Reads, writes, seeks, size changes and
 * commits pass straight to the wrapped stream, and each optional out pointer is filled only when
 * the caller supplied one. Stat reports only type and length, while reverting, region locking and
 * cloning throw NotSupportedException.
 */
using System;
using System.IO;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace Client.Helper
{
    /// <summary>
    /// Ein COM-IStream über einem .NET-Stream, wie ihn das PDF-Steuerelement zum Lesen und Schreiben erwartet.
    /// </summary>
    public class ComStreamWrapper : IStream
    {
        private readonly Stream _stream;

        public ComStreamWrapper(Stream stream)
        {
            _stream = stream;
        }

        public Stream Stream => _stream;

        public void Read(byte[] pv, int cb, IntPtr pcbRead)
        {
            int n = _stream.Read(pv, 0, cb);
            if (pcbRead != IntPtr.Zero) Marshal.WriteInt32(pcbRead, n);
        }

        public void Write(byte[] pv, int cb, IntPtr pcbWritten)
        {
            _stream.Write(pv, 0, cb);
            if (pcbWritten != IntPtr.Zero) Marshal.WriteInt32(pcbWritten, cb);
        }

        public void Seek(long dlibMove, int dwOrigin, IntPtr plibNewPosition)
        {
            // The cast relies on the COM seek origins 0, 1 and 2 having the same values as
            // SeekOrigin.Begin, Current and End.
            long pos = _stream.Seek(dlibMove, (SeekOrigin)dwOrigin);
            if (plibNewPosition != IntPtr.Zero) Marshal.WriteInt64(plibNewPosition, pos);
        }

        public void SetSize(long libNewSize) => _stream.SetLength(libNewSize);

        public void Stat(out System.Runtime.InteropServices.ComTypes.STATSTG pstatstg, int grfStatFlag)
        {
            pstatstg = new System.Runtime.InteropServices.ComTypes.STATSTG { type = 2, cbSize = _stream.Length };
        }

        public void CopyTo(IStream pstm, long cb, IntPtr pcbRead, IntPtr pcbWritten)
        {
            var buffer = new byte[cb];
            // One Read may return fewer than cb bytes; only those n bytes are passed on, and n is
            // reported as both read and written. Because cb is cast to int, one call copies at
            // most int.MaxValue bytes.
            int n = _stream.Read(buffer, 0, (int)cb);
            pstm.Write(buffer, n, IntPtr.Zero);
            if (pcbRead != IntPtr.Zero) Marshal.WriteInt64(pcbRead, n);
            if (pcbWritten != IntPtr.Zero) Marshal.WriteInt64(pcbWritten, n);
        }

        public void Commit(int grfCommitFlags) => _stream.Flush();

        public void Revert() => throw new NotSupportedException();

        public void LockRegion(long libOffset, long cb, int dwLockType) => throw new NotSupportedException();

        public void UnlockRegion(long libOffset, long cb, int dwLockType) => throw new NotSupportedException();

        public void Clone(out IStream ppstm) => throw new NotSupportedException();
    }
}
