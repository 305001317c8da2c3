using System;
using System.IO;
using System.IO.MemoryMappedFiles;
using System.Security.AccessControl;
using System.Security.Principal;
using System.Threading;

namespace SyncProcess
{
    /// <summary>
    /// Server creates the shared mapping and mutex if they are missing. Client only opens ones that
    /// already exist.
    /// </summary>
    public enum ProcessInfoMode
    {
        Server,
        Client
    }

    public class ProcessInfo : IDisposable
    {
        readonly bool _mfileOpen = false;
        readonly MemoryMappedFile _mfile;
        readonly Mutex _mutex;

        private bool _disposedValue;

        public ProcessInfo(string memFileName, ProcessInfoMode mode)
        {
            // Any failure here leaves _mfileOpen false, for example a client started with no
            // server. Every method then acts as if this were the only instance.
            try
            {
                if (mode == ProcessInfoMode.Client)
                {
                    this._mfile = MemoryMappedFile.OpenExisting(memFileName, MemoryMappedFileRights.ReadWrite);
                    // The mutex name is derived from the mapping name, e.g. "Foo" gives
                    // "Foo_Mutex". Server and client must pass the same memFileName.
                    this._mutex = Mutex.OpenExisting(memFileName + "_Mutex");
                }
                else //server
                {
                    MemoryMappedFileSecurity mfsec = new MemoryMappedFileSecurity();
                    // The Everyone rule lets processes under other accounts open the mapping.
                    mfsec.AddAccessRule(new AccessRule<MemoryMappedFileRights>(new SecurityIdentifier(WellKnownSidType.WorldSid, null), MemoryMappedFileRights.FullControl, AccessControlType.Allow));
                    // The 5 bytes are byte 0 for the Updating flag and bytes 1 to 4 for the Int32
                    // client count.
                    this._mfile = MemoryMappedFile.CreateOrOpen(memFileName, 5, MemoryMappedFileAccess.ReadWrite, MemoryMappedFileOptions.DelayAllocatePages, mfsec, HandleInheritability.Inheritable);

                    MutexSecurity mutSec = new MutexSecurity();
                    mutSec.AddAccessRule(new MutexAccessRule(new SecurityIdentifier(WellKnownSidType.WorldSid, null), MutexRights.FullControl, AccessControlType.Allow));

                    // The mutex is created unowned, so the server has to wait on it like any other
                    // caller.
                    _mutex = new Mutex(false, memFileName + "_Mutex", out bool createdNew, mutSec);
                }

                this._mfileOpen = true;
            }
            catch { }
        }

        /// <summary>
        /// Try to update this program, attempts to lock by checking if we can update.
        /// </summary>
        /// <returns></returns>
        public bool TryUpdate()
        {
            if (!_mfileOpen) return true; //we can update if no memory mapped file has been create (if we are the only instance).

            try { this._mutex.WaitOne(); } //Wait for mutex.
            catch (AbandonedMutexException) { } //If it is abandoned, then continue (so we grab it and continue).
            catch //If an unexpected exception occurs we can never guarantee that exclusive access is provided to the memory mapped file, so we exit.
            {
                return false;
            }

            // Read, change and write all happen under the mutex, so the shared bytes are never
            // updated from a stale copy.
            ProcInfo procInfo = GetInformation();

            if (procInfo.ClientInstancesRunning > 0)
            {
                this._mutex.ReleaseMutex();
                return false;
            }
            else
            {
                // The flag is written before the mutex is released, so a TryLaunchClient that is
                // waiting cannot count itself in after the check.
                procInfo.Updating = true;
                SetInformation(procInfo);
                this._mutex.ReleaseMutex(); 
                return true;
            }
        }

        /// <summary>
        /// Try to launch this program, attempts to lock by checking if we can not update.
        /// </summary>
        /// <returns></returns>
        public bool TryLaunchClient()
        {
            if (!_mfileOpen) return true; //we can launch if no memory mapped file has been create (if we are the only instance).

            try { this._mutex.WaitOne(); } //Wait for mutex.
            catch (AbandonedMutexException) { } //If it is abandoned, then continue (so we grab it and continue).
            catch //If an unexpected exception occurs we can never guarantee that exclusive access is provided to the memory mapped file, so we exit.
            {
                return false;
            }

            ProcInfo procInfo = GetInformation();

            if (procInfo.Updating == true)
            {
                this._mutex.ReleaseMutex();
                return false;
            }
            else
            {
                // Each true return must be paired with one FinishClient, or TryUpdate keeps seeing
                // a running client.
                procInfo.ClientInstancesRunning++;
                SetInformation(procInfo);
                this._mutex.ReleaseMutex();
                return true;
            }
        }

        /// <summary>
        /// Methods for after process updating, this should always be run after the UpdateProcess is done.
        /// </summary>
        public void FinishUpdate()
        {
            if (!_mfileOpen) return; //we can exit if no memory mapped file has been create (if we are the only instance).

            try { this._mutex.WaitOne(); } //Wait for mutex.
            catch (AbandonedMutexException) { } //If it is abandoned, then continue (so we grab it and continue).
            catch //If an unexpected exception occurs we can never guarantee that exclusive access is provided to the memory mapped file, so we exit.
            {
                return;
            }

            ProcInfo procInfo = GetInformation();

            // Until this runs after a successful TryUpdate, TryLaunchClient refuses every client.
            procInfo.Updating = false;
            SetInformation(procInfo);
            this._mutex.ReleaseMutex();
        }

        /// <summary>
        /// Final method for clients i.e. programs that are not meant to perform the updating.
        /// </summary>
        public void FinishClient()
        {
            if (!_mfileOpen) return; //we can exit if no memory mapped file has been create (if we are the only instance).

            try { this._mutex.WaitOne(); } //Wait for mutex.
            catch (AbandonedMutexException) { } //If it is abandoned, then continue (so we grab it and continue).
            catch //If an unexpected exception occurs we can never guarantee that exclusive access is provided to the memory mapped file, so we exit.
            {
                return;
            }

            ProcInfo procInfo = GetInformation();

            procInfo.ClientInstancesRunning--; //decrement client counter
            SetInformation(procInfo);
            this._mutex.ReleaseMutex();
        }

        /// <summary>
        /// This is a local snapshot of the shared bytes; changes reach other processes only through
        /// SetInformation.
        /// </summary>
        private class ProcInfo
        {
            public bool Updating = false;
            public int ClientInstancesRunning = 0;
        }

        private ProcInfo GetInformation()
        {
            ProcInfo procInfo = new ProcInfo();

            using (MemoryMappedViewAccessor accessor = this._mfile.CreateViewAccessor())
            {
                try
                {
                    procInfo.Updating = accessor.ReadBoolean(0);
                    procInfo.ClientInstancesRunning = accessor.ReadInt32(1);
                }
                catch
                {

                }
            }

            return procInfo;
        }

        private void SetInformation(ProcInfo procInfo)
        {
            using (MemoryMappedViewAccessor accessor = this._mfile.CreateViewAccessor())
            {
                accessor.Write(0, procInfo.Updating);
                accessor.Write(1, procInfo.ClientInstancesRunning);
            }
        }

        #region IDisposable Support

        protected virtual void Dispose(bool disposing)
        {
            if (!_disposedValue)
            {
                if (disposing)
                {
                    // Either field may be null if the constructor failed partway through.
                    this._mfile?.Dispose();
                    this._mutex?.Dispose();
                }

                _disposedValue = true;
            }
        }

        // This code added to correctly implement the disposable pattern.
        public void Dispose()
        {
            // Do not change this code. Put cleanup code in Dispose(bool disposing) above.
            Dispose(true);
            GC.SuppressFinalize(this);
        }
        #endregion
    }
}
