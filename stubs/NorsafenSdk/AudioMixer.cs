// Stand-in for the headset SDK's system sound mixer (Norsafen.Audio.Mixer), which no registry
// serves. The mixer attached by the device's name keeps its volume step and microphone mute in
// memory: no sound device is touched.
using System;

namespace Norsafen.Audio.Mixer
{
    public class AudioMixerEventArgs : EventArgs
    {
        public AudioMixerEventArgs(bool mute) { Mute = mute; }
        public bool Mute { get; private set; }
    }

    public interface IAudioMixer
    {
        void Attach(string deviceName);
        void IncrementVolume();
        void DecrementVolume();
        bool MicrophoneMute { get; set; }
        event EventHandler<AudioMixerEventArgs> MicrophoneMuteChanged;
    }

    public static class AudioMixerFactory
    {
        public static IAudioMixer Create()
        {
            return new MemoryMixer();
        }

        private class MemoryMixer : IAudioMixer
        {
            private bool _mute;
            private int _volume;
            public event EventHandler<AudioMixerEventArgs> MicrophoneMuteChanged;

            public void Attach(string deviceName) { }
            public void IncrementVolume() { _volume++; }
            public void DecrementVolume() { _volume--; }

            public bool MicrophoneMute
            {
                get { return _mute; }
                set
                {
                    _mute = value;
                    if (MicrophoneMuteChanged != null)
                        MicrophoneMuteChanged(this, new AudioMixerEventArgs(value));
                }
            }
        }
    }
}
