/*
 * Base for status wrappers: subclasses set m_inner in their constructors, and code and label read
 * or write the proxy properties of the same names by reflection.
 */
using System;
using System.Reflection;

namespace GallaRen.Service
{
    public abstract class Status
    {
        private const String CODE  = "code";
        private const String LABEL = "label";

        public object m_inner;

        public Status()
        {
        }

        public int code
        {
            get
            {
                // The value is unboxed to int, so the proxy's code property must hold an int, and
                // any other type throws InvalidCastException.
                return (int)m_inner.GetType().GetProperty(CODE).GetValue(m_inner, null);
            }
            set
            {
                m_inner.GetType().GetProperty(CODE).SetValue(m_inner, value, null);
            }
        }

        public String label
        {
            get
            {
                return (String)m_inner.GetType().GetProperty(LABEL).GetValue(m_inner, null);
            }
            set
            {
                m_inner.GetType().GetProperty(LABEL).SetValue(m_inner, value, null);
            }
        }
    } // end of class
}
