/*
 * Defines an IDispatch event interface with a fixed COM GUID and dispatch IDs 1 to 5 for closing,
 * connection, transfer, consult call and activation. BlfClosing passes bCloseAllowed by reference,
 * so a sink can change it.
 */
namespace vellaTra
{
    using System;
    using System.Runtime.InteropServices;

    [Guid("41063450-CAC6-41e0-8FC1-F55D6223D423"), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IBlfEvents
    {
        [DispId(1)]
        void BlfClosing(ref bool bCloseAllowed);
        [DispId(2)]
        void Connected(bool bSuccess);
        [DispId(3)]
        void CallTransferred(string CallerNum, string CalledNum);
        [DispId(4)]
        void MakeConsultCall(string DestNo, string firstname, string lastname);
        [DispId(5)]
        void FormActivated();
    }
}
