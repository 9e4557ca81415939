/*
 * Describes the dual COM interface that HandSetClass implements, so each method can be called
 * through the vtable or by its DispId via IDispatch.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace brimefen
{
    [Guid("6457F9F1-C75C-11D3-BA8B-0008C7EAB200")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    public interface IHandSet
    {
        [DispId(1)]
        void ReleaseCapture();
        [DispId(2)]
        void Capture(int hWnd, int port);

        /// <summary>
        /// SpecialName marks this as the getter of an indexed NamePortDevice property; the BStr
        /// result is marshaled to a string.
        /// </summary>
        [SpecialName]
        [DispId(5)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string get_NamePortDevice(short port);

        [DispId(6)]
        void OffHookHandset();
        [DispId(7)]
        void OnHookHandset();

        [DispId(10)]
        void CaptureExt(int hWnd, int port, int usbDevice);
        [DispId(12)]
        void NotifyRingingState(int incoming);
    }
}
