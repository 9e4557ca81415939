/*
 * Reads and writes named public properties of an arbitrary inner object by reflection, on behalf
 * of a service version. Reading is shared here. Every write funnels into the abstract
 * three-argument setFieldValue, where subclasses decide what omitIfPossible does. Only the string
 * setter lets callers pass that flag; the others always send false.
 */
namespace GallaRen.Service {
    using System;
    using System.Reflection;    // for PropertyInfo

    #region class FieldAccessor
    public abstract class FieldAccessor
    {
        /// <summary>
        /// This must be assigned before any get or set call, because both use m_inner.GetType().
        /// </summary>
        public object m_inner;   // dynamically assigned to inner objects

        protected ServiceVersion m_version;     // will be initialized in constructors

        public object getFieldValue(string fieldName)
        {
            PropertyInfo property = m_inner.GetType().GetProperty(fieldName);
            if (property == null)
            {
                throw new FieldNotPresentException();
            }

            // The boxed result is cast by the typed getters below, and unboxing needs the exact
            // type. An Int32 property read through getFieldValueLong throws InvalidCastException,
            // and a null value throws there as well.
            return property.GetValue(m_inner, null);
        }

        public string getFieldValueString(string fieldName) { return (string) getFieldValue(fieldName); }
        public Int64 getFieldValueLong(string fieldName) { return (Int64) getFieldValue(fieldName); }
        public DateTime getFieldValueDateTime(string fieldName) { return (DateTime) getFieldValue(fieldName); }

        public void setFieldValue(string fieldName, object _value)
        {
            setFieldValue(fieldName, _value, false);
        }
        public void setFieldValueString(string fieldName, string _value, bool omitIfPossible)
        {
            setFieldValue(fieldName, _value, omitIfPossible);
        }
        public void setFieldValueLong(string fieldName, Int64 _value)
        {
            setFieldValue(fieldName, _value, false);
        }
        public void setFieldValueBool(string fieldName, bool _value)
        {
            setFieldValue(fieldName, _value, false);
        }
        public void setFieldValueDateTime(string fieldName, DateTime _value)
        {
            setFieldValue(fieldName, _value, false);
        }
        public abstract void setFieldValue(string fieldName, object _value, bool omitIfPossible);

        protected FieldAccessor(ServiceVersion version)
        {
            m_version = version;
        }

    }
    #endregion
}
