/*
 * Declares a Request event, with its empty event-args type and handler delegate, on a disposable
 * interface.
 */
using System;

using Norsafen.Device.Common;

namespace Norsafen.Device.Virtual
{
    public class HostRequestEventArgs : EventArgs
    {
    }

    public delegate void HostRequestHandler(object sender,HostRequestEventArgs e);

    public interface IHostRequest : IDisposable
    {
        event HostRequestHandler Request;
    }

}
