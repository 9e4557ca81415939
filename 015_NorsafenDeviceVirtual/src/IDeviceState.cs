/*
 * Declares state-change methods for headset, base and ATD, each taking that source's state-change
 * value.
 */
using Norsafen.Device.Common;

namespace Norsafen.Device.Virtual
{
    public interface IDeviceState
    {
        void HeadsetStateChange(HeadsetStateChange hsState);
        void BaseStateChange(BaseStateChange baseState);
        void ATDStateChange(ATDStateChange atdState);
    }
}
