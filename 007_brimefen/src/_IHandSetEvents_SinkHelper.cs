/*
 * Receives _IHandSetEvents callbacks and forwards each one to the delegate stored for it, doing
 * nothing when that delegate is null.
 */
using System.Runtime.InteropServices;

namespace brimefen
{
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _IHandSetEvents_SinkHelper : _IHandSetEvents
    {
        public _IHandSetEvents_HookOffEventHandler m_HookOffDelegate;
        public _IHandSetEvents_HookOnEventHandler m_HookOnDelegate;
        public int m_dwCookie;

        public void HookOff()
        {
            if (m_HookOffDelegate != null)
            {
                m_HookOffDelegate();
                return;
            }
        }

        public void HookOn()
        {
            if (m_HookOnDelegate != null)
            {
                m_HookOnDelegate();
                return;
            }
        }

        /// <summary>
        /// Only this assembly can create sinks, and since the fields start cleared, no callback
        /// reaches a handler until a delegate is assigned.
        /// </summary>
        internal _IHandSetEvents_SinkHelper()
        {
            m_dwCookie = 0;
            m_HookOffDelegate = null;
            m_HookOnDelegate = null;
        }
    }
}
