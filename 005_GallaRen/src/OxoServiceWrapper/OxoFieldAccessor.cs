/*
 * Sets a named public property on the wrapped object by reflection. For any version other than
 * VERSION_1, a request with omitIfPossible stores null instead of the given value. VERSION_1
 * always stores the given value.
 */
using System.Reflection;    // for PropertyInfo
using GallaRen.Service;

namespace GallaRen.OxoServiceWrapper {
    #region OxoFieldAccessor
    public class OxoFieldAccessor : FieldAccessor
    {
        public OxoFieldAccessor(OxoServiceVersion version) : base(version) {}

        public override void setFieldValue(string fieldName, object _value, bool omitIfPossible)
        {
            PropertyInfo property = m_inner.GetType().GetProperty(fieldName);
            // An unknown property name is never silently skipped; it raises
            // FieldNotPresentException.
            if (property == null)  {
                throw new GallaRen.Service.FieldNotPresentException();
            }
            else {
                // This uses ServiceVersion's overloaded !=, which compares the integer values
                // rather than the references.
                if (m_version != OxoServiceVersion.VERSION_1 && omitIfPossible) {
                    property.SetValue(m_inner, null, null);
                } else {
                    property.SetValue(m_inner, _value, null);
                }
            }
        }

        public OxoServiceVersion version
        {
            get { return (OxoServiceVersion) m_version; }
            set { m_version = value; }
        }
    }
    #endregion
}
