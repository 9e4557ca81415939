/*
 * Declares press methods for headset, base and ATD buttons, each taking that source's button
 * value.
 */
using Norsafen.Device.Common;

namespace Norsafen.Device.Virtual
{
    public interface IDeviceButton
    {
        void HeadsetButtonPress(HeadsetButton hsButton);
        void BaseButtonPress(BaseButton baseButton);
        void ATDButtonPress(ATDButton atdButton);
    }
}
