/*
 * Declares a COM-visible, disposable admin interface with a fixed GUID and dispatch IDs 1 to 6. It
 * covers getting and setting OXO time, phonebook sync and its state, and collective speed-dial
 * import and export, which return int.
 */
namespace vellaTra
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("7583E97F-3DD0-408b-9A70-2FCFB605BE2B"), ComVisible(true)]
    public interface ICSAdmin : IDisposable
    {
        [DispId(1)]
        void SetOXOTime();
        [DispId(2)]
        string GetOXOTime();
        [DispId(3)]
        int GetPhonebookSyncState(string szSate);
        [DispId(4)]
        void PhonebookSync();
        [DispId(5)]
        int CollectiveSpeedDialImport(string szFilename, string szFormat);
        [DispId(6)]
        int CollectiveSpeedDialExport(string szFilename, string szFormat);
    }
}
