// Stand-in for the IP set's Abers wrapper (AbersWrapperLib, a COM server of the IP phone's audio
// path, not to be had): it takes the DTMF digits that 004_ValtaZa CallItem sends into the audio
// stream and keeps them, with only the members CallItem calls.
using System;
using System.Collections.Generic;

namespace AbersWrapperLib
{
    public interface ComAbersWrapper
    {
        void Initialize(int mode);
        void SendDigit(uint digit);
    }

    public class ComAbersWrapperClass : ComAbersWrapper
    {
        private int m_mode = -1;
        private readonly List<uint> m_digits = new List<uint>();

        public void Initialize(int mode)
        {
            m_mode = mode;
            m_digits.Clear();
        }

        /// <summary>Digit codes 0-9, 10 (*), 11 (#) and 12-15 (A-D); the wrapper must be initialized.</summary>
        public void SendDigit(uint digit)
        {
            if (m_mode < 0) throw new InvalidOperationException("Abers wrapper not initialized");
            if (digit > 15) throw new ArgumentOutOfRangeException("digit");
            m_digits.Add(digit);
        }
    }
}
